Public Class ArchiveTests

    Private Shared Sub Pack(ByVal folder As String, ByVal replace As Boolean)
        Dim form As CompressIT = ShowMainForm()
        Try
            form.StartFolder_TextBox.Text = folder
            form.ZielFolder_TextBox.Text = folder
            form.ZIPFileName_TextBox.Text = "x.zip"
            form.CheckBox_Replace.Checked = replace
            ClickStart(form)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub OneArchiveHoldsTheOldFilesWithCommentAndCounts()
        Dim folder As String = NewFolder()
        Dim target As String = NewFolder()
        OldFile(Path.Combine(folder, "a.txt"))
        OldFile(Path.Combine(folder, "b.log"))
        OldFile(Path.Combine(folder, "sub", "c.txt"))
        File.WriteAllText(Path.Combine(folder, "new.txt"), "neu")
        Dim form As CompressIT = ShowMainForm()
        Try
            form.StartFolder_TextBox.Text = folder
            form.SuchString_TextBox.Text = "*.txt"
            form.ZielFolder_TextBox.Text = target
            form.ZIPFileName_TextBox.Text = "t.zip"
            Assert.Equal(Color.Black, form.ZIPFileName_TextBox.ForeColor)
            ClickStart(form)
            Assert.Equal("1 von 2 durchsuchten Dateien wurden gezippt.", form.StatusLabel.Text)
            Assert.Equal(Color.Blue, form.ZIPFileName_TextBox.ForeColor)
            Assert.True(form.CheckBox_Replace.Enabled)
        Finally
            form.Close()
        End Try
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
        File.SetLastWriteTime(Path.Combine(folder, "x.zip"), Now.AddDays(-70))
        Pack(folder, False)
        Assert.Equal({"a.txt", "b.txt"}, Entries(Path.Combine(folder, "x.zip")))
        File.SetLastWriteTime(Path.Combine(folder, "x.zip"), Now.AddDays(-70))
        Pack(folder, True)
        Assert.Equal({"b.txt"}, Entries(Path.Combine(folder, "x.zip")))
    End Sub

    <Fact>
    Public Sub ReplaceCaptionFollowsTheTab()
        Dim form As CompressIT = ShowMainForm()
        Try
            Assert.Equal("Bestehendes Archiv ersetzen", form.CheckBox_Replace.Text)
            form.TabControl_Ziel.SelectedIndex = 1
            Application.DoEvents()
            Assert.Equal("Bestehende Archive ersetzen", form.CheckBox_Replace.Text)
            form.TabControl_Ziel.SelectedIndex = 0
            Application.DoEvents()
            Assert.Equal("Bestehendes Archiv ersetzen", form.CheckBox_Replace.Text)
        Finally
            form.Close()
        End Try
    End Sub

End Class
