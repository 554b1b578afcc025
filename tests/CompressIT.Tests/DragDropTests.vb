Imports System.Reflection

Public Class DragDropTests

    ''' <summary>
    ''' Builds a FileDrop payload with one path and calls the protected Control.OnDragDrop through
    ''' reflection. This raises the box's DragDrop event as a real drop would.
    ''' </summary>
    Private Shared Sub Drop(ByVal box As TextBox, ByVal dropped As String)
        Dim data As New DataObject(DataFormats.FileDrop, New String() {dropped})
        Dim args As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {args})
    End Sub

    <Fact>
    Public Sub DroppedFoldersAndArchiveFillTheBoxes()
        Dim folder As String = NewFolder()
        Dim target As String = NewFolder()
        WithMainForm(Sub(form)
                         Drop(form.StartFolder_TextBox, folder)
                         Drop(form.ZielFolder_TextBox, folder)
                         Assert.Equal(folder, form.StartFolder_TextBox.Text)
                         Assert.Equal(folder, form.ZielFolder_TextBox.Text)
                         ' A dropped archive path is split: its folder goes into the target box,
                         ' replacing the folder dropped before, and its file name goes into the
                         ' name box.
                         Drop(form.ZIPFileName_TextBox, Path.Combine(target, "alt.zip"))
                         Assert.Equal(target, form.ZielFolder_TextBox.Text)
                         Assert.Equal("alt.zip", form.ZIPFileName_TextBox.Text)
                     End Sub)
    End Sub

End Class
