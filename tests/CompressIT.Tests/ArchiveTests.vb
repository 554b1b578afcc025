''' <summary>
''' Drives the main form as a user would and reads back the ZIP archives it writes with DotNetZip.
''' The tests cover which files get packed, the archive comment, update against replace, split
''' segments, deletion of packed files, and one archive per file. Each test builds fresh temporary
''' folders whose files OldFile and BigOldFile backdate past the form's default one-month date
''' filter. It then fills the boxes inside WithMainForm and presses Start through ClickStart.
''' Archives are opened only after WithMainForm has closed the form.
''' </summary>
Public Class ArchiveTests

    ''' <summary>
    ''' Packs the folder into x.zip inside that same folder and leaves the other boxes at their
    ''' defaults. Only files older than the default date filter qualify. The replace box decides
    ''' whether entries already in x.zip are kept.
    ''' </summary>
    Private Shared Sub Pack(ByVal folder As String, ByVal replace As Boolean)
        WithMainForm(Sub(form)
                         form.StartFolder_TextBox.Text = folder
                         form.ZielFolder_TextBox.Text = folder
                         form.ZIPFileName_TextBox.Text = "x.zip"
                         form.CheckBox_Replace.Checked = replace
                         ClickStart(form)
                     End Sub)
    End Sub

    <Fact>
    Public Sub OneArchiveHoldsTheOldFilesWithCommentAndCounts()
        Dim folder As String = NewFolder()
        Dim target As String = NewFolder()
        OldFile(Path.Combine(folder, "a.txt"))
        OldFile(Path.Combine(folder, "b.log"))
        OldFile(Path.Combine(folder, "sub", "c.txt"))
        File.WriteAllText(Path.Combine(folder, "new.txt"), "neu")
        WithMainForm(Sub(form)
                         form.StartFolder_TextBox.Text = folder
                         form.SuchString_TextBox.Text = "*.txt"
                         form.ZielFolder_TextBox.Text = target
                         form.ZIPFileName_TextBox.Text = "t.zip"
                         Assert.Equal(Color.Black, form.ZIPFileName_TextBox.ForeColor)
                         ClickStart(form)
                         ' Worked case: subfolders are off by default and the pattern is *.txt, so
                         ' only a.txt and new.txt are searched, giving 2. new.txt was just written
                         ' and fails the date filter, so 1 is packed. b.log and sub\c.txt are
                         ' never searched.
                         Assert.Equal("1 von 2 durchsuchten Dateien wurden gezippt.", form.StatusLabel.Text)
                         Assert.Equal(Color.Blue, form.ZIPFileName_TextBox.ForeColor)
                         Assert.True(form.CheckBox_Replace.Enabled)
                     End Sub)
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(Path.Combine(target, "t.zip"))
            Assert.Equal({"a.txt"}, zip.EntryFileNames.ToArray())
            Assert.StartsWith("Dieses Archiv wurde durch das Programm CompressIT erstellt", zip.Comment)
            Assert.EndsWith(vbCrLf & "Zu durchsuchendes Verzeichnis: " & folder, zip.Comment)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateKeepsOldEntriesReplaceDropsThemAndTheArchiveNeverHoldsItself()
        Dim folder As String = NewFolder()
        OldFile(Path.Combine(folder, "a.txt"))
        Pack(folder, False)
        File.Delete(Path.Combine(folder, "a.txt"))
        OldFile(Path.Combine(folder, "b.txt"))
        ' Backdating x.zip lets it pass the date filter. Its absence from the entries therefore
        ' shows the run leaves out its own archive for some reason other than its date.
        File.SetLastWriteTime(Path.Combine(folder, "x.zip"), Now.AddDays(-70))
        Pack(folder, False)
        ' Without replace the second run adds b.txt and keeps the entry a.txt, even though that
        ' file is already deleted.
        Assert.Equal({"a.txt", "b.txt"}, Entries(Path.Combine(folder, "x.zip")))
        File.SetLastWriteTime(Path.Combine(folder, "x.zip"), Now.AddDays(-70))
        Pack(folder, True)
        Assert.Equal({"b.txt"}, Entries(Path.Combine(folder, "x.zip")))
    End Sub

    <Fact>
    Public Sub ReplaceCaptionFollowsTheTab()
        WithMainForm(Sub(form)
                         Assert.Equal("Bestehendes Archiv ersetzen", form.CheckBox_Replace.Text)
                         form.TabControl_Ziel.SelectedIndex = 1
                         Application.DoEvents()
                         Assert.Equal("Bestehende Archive ersetzen", form.CheckBox_Replace.Text)
                         form.TabControl_Ziel.SelectedIndex = 0
                         Application.DoEvents()
                         Assert.Equal("Bestehendes Archiv ersetzen", form.CheckBox_Replace.Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub SplitArchiveWritesSegmentsOfTheGivenSize()
        Dim folder As String = NewFolder()
        Dim target As String = NewFolder()
        ' 150 KB of random bytes barely compresses, so a 64 KB segment size gives two full
        ' segments, t.z01 and t.z02, and the rest in t.zip. The size box counts kilobytes: 64
        ' becomes 65 536 bytes.
        BigOldFile(Path.Combine(folder, "gross.bin"))
        WithMainForm(Sub(form)
                         form.StartFolder_TextBox.Text = folder
                         form.ZielFolder_TextBox.Text = target
                         form.ZIPFileName_TextBox.Text = "t.zip"
                         form.CheckBox_SplitArchive.Checked = True
                         form.SplitArchive_TextBox.Text = "64"
                         ClickStart(form)
                         ' A size too large for a segment raises an error; Abort ends the run and
                         ' gives the Start button back.
                         form.SplitArchive_TextBox.Text = "3000000"
                         ' The answer must be armed before the click, because the modal error box
                         ' blocks inside PerformClick. The timer then answers it from the dialog's
                         ' own message loop.
                         AnswerDialog(DialogResult.Abort)
                         ClickStart(form)
                         Assert.True(form.Button_Start.Visible And form.Button_Start.Enabled)
                         Assert.False(form.ProgressBar.Visible)
                     End Sub)
        ' The aborted run adds no file names, so only the first run's three parts are listed.
        Assert.Equal({"t.z01", "t.z02", "t.zip"}, FileNames(Directory.GetFiles(target)))
        Assert.Equal(64 * 1024, New FileInfo(Path.Combine(target, "t.z01")).Length)
        Assert.Equal({"gross.bin"}, Entries(Path.Combine(target, "t.zip")))
    End Sub

    <Fact>
    Public Sub DeleteRemovesThePackedFilesAndEmptyFolders()
        Dim folder As String = NewFolder()
        Dim target As String = NewFolder()
        OldFile(Path.Combine(folder, "a.txt"))
        OldFile(Path.Combine(folder, "sub", "c.txt"))
        File.WriteAllText(Path.Combine(Directory.CreateDirectory(Path.Combine(folder, "neu")).FullName, "new.txt"), "neu")
        WithMainForm(Sub(form)
                         form.StartFolder_TextBox.Text = folder
                         form.ZielFolder_TextBox.Text = target
                         form.ZIPFileName_TextBox.Text = "t.zip"
                         form.CheckBox_SubFolder.Checked = True
                         form.CheckBox_DeleteFiles.Checked = True
                         form.CheckBox_RecycleBin.Checked = False
                         form.CheckBox_DeleteUnusedFolders.Checked = True
                         ClickStart(form)
                     End Sub)
        Assert.Equal({"a.txt", "sub/c.txt"}, Entries(Path.Combine(target, "t.zip")))
        ' Only the unpacked file remains. a.txt and sub\c.txt were deleted with the recycle-bin
        ' box off, and sub was then empty and removed. neu still holds new.txt and stays.
        Assert.Equal({Path.Combine(folder, "neu", "new.txt")}, Directory.GetFiles(folder, "*", SearchOption.AllDirectories))
        Assert.False(Directory.Exists(Path.Combine(folder, "sub")))
    End Sub

    <Fact>
    Public Sub DeleteSparesNewArchivesTheirSegmentsAndAFileReplacedByOneOfTheSameName()
        Dim folder As String = NewFolder()
        OldFile(Path.Combine(folder, "a.txt"))
        OldFile(Path.Combine(folder, "b.txt"))
        WithMainForm(Sub(form)
                         form.StartFolder_TextBox.Text = folder
                         form.TabControl_Ziel.SelectedIndex = 1
                         ' On tab 1 with the combo box's first entry, each file gets its own
                         ' archive named after it in the start folder. The date filter is off, so
                         ' archives written during the run would qualify by date.
                         form.SingleZIP_ComboBox.SelectedIndex = 0
                         form.CheckBox_DateLastModify.Checked = False
                         form.CheckBox_DeleteFiles.Checked = True
                         form.CheckBox_RecycleBin.Checked = False
                         ClickStart(form)
                     End Sub)
        ' Both source files were deleted, while neither new archive was packed again or deleted.
        Assert.Equal({"a.txt.zip", "b.txt.zip"}, FileNames(Directory.GetFiles(folder)))

        ' One split archive inside the start folder, files stored without paths.
        folder = NewFolder()
        OldFile(Path.Combine(folder, "p", "x.txt"))
        OldFile(Path.Combine(folder, "q", "x.txt"))
        BigOldFile(Path.Combine(folder, "gross.bin"))
        WithMainForm(Sub(form)
                         form.StartFolder_TextBox.Text = folder
                         form.ZielFolder_TextBox.Text = folder
                         form.ZIPFileName_TextBox.Text = "t.zip"
                         form.CheckBox_SubFolder.Checked = True
                         ClickItem(form.CheckedListBox_Path, 2)
                         form.CheckBox_SplitArchive.Checked = True
                         form.SplitArchive_TextBox.Text = "64"
                         form.CheckBox_DateLastModify.Checked = False
                         form.CheckBox_DeleteFiles.Checked = True
                         form.CheckBox_RecycleBin.Checked = False
                         ClickStart(form)
                     End Sub)
        Dim left As String() = Directory.GetFiles(folder, "*", SearchOption.AllDirectories)
        ' Left on disk are the new archive's three parts and one x.txt. Even with the date filter
        ' off, the parts were neither packed nor deleted.
        Assert.Equal({"t.z01", "t.z02", "t.zip", "x.txt"}, FileNames(left))
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(Path.Combine(folder, "t.zip"))
            Assert.Equal({"gross.bin", "x.txt"}, zip.EntryFileNames.OrderBy(Function(f) f).ToArray())
            Dim packed As New MemoryStream()
            zip("x.txt").Extract(packed)
            ' OldFile writes each file's own path as its content, so p\x.txt and q\x.txt differ.
            ' The x.txt still on disk is not the one in the archive, so a file whose entry was
            ' overwritten by a same-named file is kept rather than deleted.
            Assert.NotEqual(File.ReadAllText(left.Single(Function(f) f.EndsWith("x.txt"))), Text.Encoding.UTF8.GetString(packed.ToArray()))
        End Using
    End Sub

End Class
