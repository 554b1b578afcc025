Public Class FolderArchiveTests

    <Fact>
    Public Sub EachFolderGetsAnArchiveOfItsOwnFiles()
        Dim folder As String = NewFolder()
        OldFile(Path.Combine(folder, "a.txt"))
        OldFile(Path.Combine(folder, "sub", "c.txt"))
        OldFile(Path.Combine(folder, "sub", "deep", "d.txt"))
        Dim form As CompressIT = ShowMainForm()
        Try
            form.StartFolder_TextBox.Text = folder
            form.CheckBox_SubFolder.Checked = True
            form.TabControl_Ziel.SelectedIndex = 1
            form.SingleZIP_ComboBox.SelectedIndex = 1
            ClickStart(form)
        Finally
            form.Close()
        End Try
        Assert.Equal({"a.txt"}, Entries(Path.Combine(folder, Path.GetFileName(folder) & ".zip")))
        Assert.Equal({"c.txt"}, Entries(Path.Combine(folder, "sub", "sub.zip")))
        Assert.Equal({"d.txt"}, Entries(Path.Combine(folder, "sub", "deep", "deep.zip")))
    End Sub

End Class
