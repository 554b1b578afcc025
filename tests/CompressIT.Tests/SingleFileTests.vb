Public Class SingleFileTests

    <Fact>
    Public Sub OneArchivePerFileHoldsThatFileAloneAndSkipsNewFiles()
        Dim folder As String = NewFolder()
        OldFile(Path.Combine(folder, "b.log"))
        OldFile(Path.Combine(folder, "a.txt"))
        OldFile(Path.Combine(folder, "sub", "c.txt"))
        File.WriteAllText(Path.Combine(folder, "new.txt"), "neu")
        Dim form As CompressIT = ShowMainForm()
        Try
            form.StartFolder_TextBox.Text = folder
            form.CheckBox_SubFolder.Checked = True
            form.TabControl_Ziel.SelectedIndex = 1
            form.SingleZIP_ComboBox.SelectedIndex = 0
            ClickStart(form)
        Finally
            form.Close()
        End Try
        Assert.Equal({"a.txt"}, Entries(Path.Combine(folder, "a.txt.zip")))
        Assert.Equal({"b.log"}, Entries(Path.Combine(folder, "b.log.zip")))
        Assert.Equal({"c.txt"}, Entries(Path.Combine(folder, "sub", "c.txt.zip")))
        Assert.False(File.Exists(Path.Combine(folder, "new.txt.zip")))
    End Sub

End Class
