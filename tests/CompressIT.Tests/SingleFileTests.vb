''' <summary>
''' Runs the form on its second tab, where SingleZIP_ComboBox chooses how files are split into
''' archives. The archives are written next to their sources. PackEach sets the search folder, the
''' subfolder option, the tab and the choice, then starts a run. Choice 0 is expected to give one
''' archive per file, and choice 1 one archive per folder.
''' </summary>
Public Class SingleFileTests

    Private Shared Sub PackEach(ByVal folder As String, ByVal choice As Integer, Optional ByVal subFolders As Boolean = True)
        WithMainForm(Sub(form)
                         form.StartFolder_TextBox.Text = folder
                         form.CheckBox_SubFolder.Checked = subFolders
                         ' The tab is selected before the combo box is set, and no ZielFolder is
                         ' entered, because these archives are expected beside the source files.
                         form.TabControl_Ziel.SelectedIndex = 1
                         form.SingleZIP_ComboBox.SelectedIndex = choice
                         ClickStart(form)
                     End Sub)
    End Sub

    <Fact>
    Public Sub OneArchivePerFileHoldsThatFileAloneAndSkipsNewFiles()
        Dim folder As String = NewFolder()
        OldFile(Path.Combine(folder, "b.log"))
        OldFile(Path.Combine(folder, "a.txt"))
        OldFile(Path.Combine(folder, "sub", "c.txt"))
        ' This file is written directly rather than through OldFile, and the test expects no
        ' archive for it.
        File.WriteAllText(Path.Combine(folder, "new.txt"), "neu")
        PackEach(folder, 0)
        Assert.Equal({"a.txt"}, Entries(Path.Combine(folder, "a.txt.zip")))
        Assert.Equal({"b.log"}, Entries(Path.Combine(folder, "b.log.zip")))
        Assert.Equal({"c.txt"}, Entries(Path.Combine(folder, "sub", "c.txt.zip")))
        Assert.False(File.Exists(Path.Combine(folder, "new.txt.zip")))

        ' This second run uses a fresh folder with subfolders turned off, so only the top-level
        ' files are packed.
        folder = NewFolder()
        OldFile(Path.Combine(folder, "b.log"))
        OldFile(Path.Combine(folder, "a.txt"))
        PackEach(folder, 0, False)
        Assert.Equal({"a.txt"}, Entries(Path.Combine(folder, "a.txt.zip")))
        Assert.Equal({"b.log"}, Entries(Path.Combine(folder, "b.log.zip")))
    End Sub

    <Fact>
    Public Sub EachFolderGetsAnArchiveOfItsOwnFiles()
        Dim folder As String = NewFolder()
        OldFile(Path.Combine(folder, "a.txt"))
        OldFile(Path.Combine(folder, "sub", "c.txt"))
        OldFile(Path.Combine(folder, "sub", "deep", "d.txt"))
        PackEach(folder, 1)
        ' The top folder's archive is named after the folder itself. For example, folder ...\x
        ' gets x.zip inside it, holding only a.txt. Each subfolder's files go into that
        ' subfolder's own archive, not into its parent's.
        Assert.Equal({"a.txt"}, Entries(Path.Combine(folder, Path.GetFileName(folder) & ".zip")))
        Assert.Equal({"c.txt"}, Entries(Path.Combine(folder, "sub", "sub.zip")))
        Assert.Equal({"d.txt"}, Entries(Path.Combine(folder, "sub", "deep", "deep.zip")))
    End Sub

End Class
