''' <summary>
''' Checks that the path list lets only one item be checked at a time, and that each of its three
''' modes names zip entries differently. Item 0 keeps the folder path without its drive root, item 1
''' keeps the path relative to the start folder, and item 2 keeps only the file name.
''' </summary>
Public Class PathModeTests

    <Fact>
    Public Sub PathListBehavesLikeRadioButtons()
        WithMainForm(Sub(form)
                         ' Clicking 0, 1, 2 and then 0 again shows two things: after each click
                         ' only the clicked item stays checked, and an item that was unchecked
                         ' earlier can be checked again.
                         For Each clicked As Integer In {0, 1, 2, 0}
                             ClickItem(form.CheckedListBox_Path, clicked)
                             For item As Integer = 0 To 2
                                 Assert.Equal(item = clicked, form.CheckedListBox_Path.GetItemChecked(item))
                             Next
                         Next
                     End Sub)
    End Sub

    <Fact>
    Public Sub PathModesStoreFullRelativeOrNoPaths()
        Dim folder As String = NewFolder()
        Dim target As String = NewFolder()
        OldFile(Path.Combine(folder, "sub", "c.txt"))
        ' Each run writes an archive named after its mode, so all three results end up side by
        ' side in the target folder.
        For Each item As Integer In {0, 1, 2}
            Dim mode As Integer = item
            WithMainForm(Sub(form)
                             form.StartFolder_TextBox.Text = folder
                             form.ZielFolder_TextBox.Text = target
                             form.ZIPFileName_TextBox.Text = mode & ".zip"
                             form.CheckBox_SubFolder.Checked = True
                             ClickItem(form.CheckedListBox_Path, mode)
                             ClickStart(form)
                         End Sub)
        Next
        ' Example: for folder C:\tmp\x the root "C:\" is cut off, leaving "tmp/x". Backslashes
        ' become forward slashes because the expected entry names use "/".
        Dim full As String = folder.Substring(Path.GetPathRoot(folder).Length).Replace("\", "/")
        Assert.Equal({full & "/sub/c.txt"}, Entries(Path.Combine(target, "0.zip")))
        Assert.Equal({"sub/c.txt"}, Entries(Path.Combine(target, "1.zip")))
        Assert.Equal({"c.txt"}, Entries(Path.Combine(target, "2.zip")))
    End Sub

End Class
