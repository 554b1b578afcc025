' Handles the archive's source folder, destination folder and file name, set by a folder dialog or
' by drag-and-drop, and checks them before a run. StartFreigabe is the shared check: it turns
' invalid fields yellow and disables Button_Start. It runs here only when the destination text
' changes. It saves the full archive path in My_ArchivFile only when both folders exist. The
' file-name handler marks an existing archive in blue and unlocks the replace option.
Imports System.IO
Imports System.ComponentModel
Imports Ionic.Zip
Imports Ionic.Zlib
Partial Public Class CompressIT
    Inherits System.Windows.Forms.Form
#Region "Declaration"
    ''' <summary>
    ''' Written only by StartFreigabe once both folders exist, and never cleared there, so it keeps
    ''' the last valid path after inputs turn invalid. Shared, so all form instances see one value.
    ''' </summary>
    Private Shared My_ArchivFile As String
#End Region


    Private Sub ZielFolder_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZielFolder_Button.Click
        ' A successful run also reaches ErrorHandler, where an Err.Number of 0 means nothing
        ' failed.
        On Error GoTo ErrorHandler

        Dim f As New FolderBrowserDialog

        ' The dialog opens at the current destination if it exists, or else at the application's
        ' own folder.
        If Directory.Exists(ZielFolder_TextBox.Text) Then
            f.SelectedPath = ZielFolder_TextBox.Text
        Else
            f.SelectedPath = My.Application.Info.DirectoryPath
        End If

        If f.ShowDialog = DialogResult.OK Then
            ZielFolder_TextBox.Text = f.SelectedPath
        Else
            ' Cancel leaves the destination unchanged and returns before the handler.
            Exit Sub
        End If
ErrorHandler:
        If Err.Number = 0 Then Exit Sub

        ' Abort ends the sub with no further step, Retry runs the failing statement again, and
        ' Ignore goes on with the statement after it.
        Select Case MsgBox(My_ErrorInModul & " ZielFolder_Button" & " - " & My_ErrorNumber & ": " & Err.Number & "; " & My_ErrorDescription & ": " & Err.Description, MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical, My_ErrorInModul & " ZielFolder_Button")
            Case vbAbort

            Case vbRetry
                Resume
            Case vbIgnore
                Resume Next
        End Select
    End Sub
    Private Sub ZielFolder_TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZielFolder_TextBox.TextChanged
        ' Both arguments are passed on, but StartFreigabe reads only the form's controls.
        StartFreigabe("ZielFolder_TextBox_TextChanged", e)
    End Sub
    Private Sub ZIPFileName_TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZIPFileName_TextBox.TextChanged

        ' The path is folder, backslash, name. For "D:\out" and "a.zip", an existing
        ' "D:\out\a.zip" makes the name blue so the user can choose to replace it.
        If File.Exists(ZielFolder_TextBox.Text & "\" & ZIPFileName_TextBox.Text) Then
            ZIPFileName_TextBox.ForeColor = Color.Blue
            CheckBox_Replace.Enabled = True
        Else
            ZIPFileName_TextBox.ForeColor = Color.Black
            CheckBox_Replace.Enabled = False
        End If
    End Sub
    Private Sub StartFolder_TextBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles StartFolder_TextBox.DragDrop
        ' Only the first dropped item is used, and it is not checked to be a folder.
        Dim objDropedItems() As String = e.Data.GetData(DataFormats.FileDrop)
        StartFolder_TextBox.Text = objDropedItems(0)
    End Sub
    Private Sub StartFolder_TextBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles StartFolder_TextBox.DragEnter
        ' Only file-drop data is accepted, as a copy. None refuses the drop, so DragDrop does not
        ' run.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub ZielFolder_TextBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ZielFolder_TextBox.DragDrop
        Dim objDropedItems() As String = e.Data.GetData(DataFormats.FileDrop)
        ZielFolder_TextBox.Text = objDropedItems(0)
    End Sub
    Private Sub ZielFolder_TextBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ZielFolder_TextBox.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub ZIPFileName_TextBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ZIPFileName_TextBox.DragDrop
        Dim objDropedArcFile() As String = e.Data.GetData(DataFormats.FileDrop)
        ' LastIndexOf is zero-based and Left takes a count, so the folder stops before the last
        ' separator: "C:\a\b.zip" gives index 4 and folder "C:\a". The folder is set before the
        ' name so the existing-archive check below sees the new folder.
        ZielFolder_TextBox.Text = Strings.Left(objDropedArcFile(0), objDropedArcFile(0).LastIndexOf(Path.DirectorySeparatorChar))
        ' Mid is one-based, so index + 2 starts just after the separator: "C:\a\b.zip" gives
        ' "b.zip".
        ZIPFileName_TextBox.Text = Mid(objDropedArcFile(0), objDropedArcFile(0).LastIndexOf(Path.DirectorySeparatorChar) + 2)

    End Sub
    Private Sub ZIPFileName_TextBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ZIPFileName_TextBox.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub StartFreigabe(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Button_Start.Enabled = True
        ' The destination is colored only while the first tab of TabControl_Ziel is selected; on
        ' other tabs its color is left as is.
        If Directory.Exists(ZielFolder_TextBox.Text) And TabControl_Ziel.SelectedIndex = 0 Then ZielFolder_TextBox.BackColor = Color.White
        If Not Directory.Exists(ZielFolder_TextBox.Text) And TabControl_Ziel.SelectedIndex = 0 Then ZielFolder_TextBox.BackColor = Color.Yellow
        ' The split size must be numeric only when splitting is checked.
        If Not IsNumeric(SplitArchive_TextBox.Text) And CheckBox_SplitArchive.Checked Then
            SplitArchive_TextBox.BackColor = Color.Yellow
            Button_Start.Enabled = False
        Else
            SplitArchive_TextBox.BackColor = Color.White
        End If

        ' With "C:\src" and "D:\out" both present and name "a.zip", My_ArchivFile becomes
        ' "D:\out\a.zip".
        If Directory.Exists(StartFolder_TextBox.Text) And Directory.Exists(ZielFolder_TextBox.Text) Then
            My_ArchivFile = ZielFolder_TextBox.Text & "\" & ZIPFileName_TextBox.Text
            StartFolder_TextBox.BackColor = Color.White
        Else
            ' Only the start folder is colored here; a missing destination was colored above, on
            ' the first tab only.
            If Not Directory.Exists(StartFolder_TextBox.Text) Then StartFolder_TextBox.BackColor = Color.Yellow
            Button_Start.Enabled = False
        End If

    End Sub

End Class
