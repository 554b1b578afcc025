Imports System
Imports System.IO
Imports System.Text
Imports Ionic.Zip
Imports Ionic.Zlib
Imports VB = Microsoft.VisualBasic

Partial Public Class CompressIT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend and Shared so the help form can read it through the class name. It stays unset until
    ''' a language file is loaded.
    ''' </summary>
    Friend Shared My_CommandlineHelp_Text As String

    ''' <summary>
    ''' Adds one file to My_Zipper. Nothing reaches the disk until the archive is saved.
    ''' </summary>
    Private Sub CurrentFileZipper(ByVal My_FileToZip As String)

        '-----------------------------------------------------------------
        'Zippen einer Datei einschl. Fortschrittsanzeige abhängig von den eingestellten Optionen
        '-----------------------------------------------------------------
        'Parameter:     My_FileToZip - komplette Pfadangabe der zu zippenden Datei
        '
        'Übergabe:      keine
        '-----------------------------------------------------------------

        On Error GoTo L9_CurrentFileZipper

        ' Logging and counting come before the archive update, so a file whose update failed and
        ' was ignored is still logged and counted. Retry reruns only the failing statement, so the
        ' file is still counted once.
        WriteLogFile(Now() & " - " & My_LogFileCompressed_Text & ": " & My_FileToZip)

        'Alle zu zippenden Dateien werden gezählt - für Ausnahmefälle in denen sie Summe irgendwie verloren geht
        My_FileCountZipped = My_FileCountZipped + 1

        ' Item 0 of the checkbox list means full paths and item 1 means relative paths. Anything
        ' else, item 2 or nothing checked, puts files in the archive root. If several items are
        ' checked, the lower index wins. UpdateFile replaces an entry of the same name, so in root
        ' mode two files with one name from different folders leave only the last one. For
        ' relative mode the start folder text must prefix the file path without a trailing
        ' backslash. Example: "C:\Data" has length 7, so Mid from position 9 of
        ' "C:\Data\Sub\a.txt" gives "Sub\a.txt". The text before its last separator, "Sub",
        ' becomes the folder inside the archive.
        If CheckedListBox_Path.GetItemCheckState(0) = CheckState.Checked Then

            'Komplette Pfadangabe soll für die Zip-Datei verwendet werden
            'Die Datei wird in der ZIP-Datei also inklusive ihrem vorhandenen Pfad
            'abgelegt - es ist quasi wie beim normalen Zippen

            My_Zipper.UpdateFile(My_FileToZip)
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------

        ElseIf CheckedListBox_Path.GetItemCheckState(1) = CheckState.Checked Then

            'Relative Pfadangabe soll für die Zip-Datei verwendet werden
            'Die Datei wird in der ZIP-Datei also inklusive des vom Startpfad relativen
            'vorhandenen Pfades abgelegt

            If InStr(Mid(My_FileToZip, StartFolder_TextBox.Text.Length + 2), Path.DirectorySeparatorChar) <> 0 Then

                'In der Datei ist noch ein Pfad versteckt, also muss dieser mit angegeben werden

                My_Zipper.UpdateFile(My_FileToZip, VB.Left(Mid(My_FileToZip, StartFolder_TextBox.Text.Length + 2), Mid(My_FileToZip, StartFolder_TextBox.Text.Length + 2).LastIndexOf(Path.DirectorySeparatorChar)))

            Else

                'In der FDatei ist kein Pfad mehr drin - sie liegt also direkt unter dem übergebenen Startpfad

                My_Zipper.UpdateFile(My_FileToZip, "")

            End If

            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------

        Else

            'Keine Pfadangabe soll für die für Zip-Datei verwendet werden - alle Dateien
            'werden direkt im Root der Archiv-Datei abgelegt

            ' A file of the same name packed before in this run is replaced here. It is then no
            ' longer in the archive, so it must not be deleted.
            If My_Zipper(Path.GetFileName(My_FileToZip)) IsNot Nothing AndAlso My_Zipper(Path.GetFileName(My_FileToZip)).Source = ZipEntrySource.FileSystem Then
                For Each My_ZippedFile As String In My_FilesZipped.ToArray
                    If String.Compare(Path.GetFileName(My_ZippedFile), Path.GetFileName(My_FileToZip), True) = 0 Then My_FilesZipped.Remove(My_ZippedFile)
                Next
            End If
            My_Zipper.UpdateFile(My_FileToZip, "")

        End If
        My_FilesZipped.Add(My_FileToZip)

' There is no Exit Sub before this label, so the normal path reaches it too, and Err.Number = 0
' marks success.
L9_CurrentFileZipper:

        ' Retry reruns the failing statement, and Ignore continues after it. Abort falls out of the
        ' Select and ends the sub. The other handlers in this class work the same way.
        If Err.Number <> 0 Then
            Select Case MsgBox(My_ErrorInModul & " CurrentFileZipper " & My_ErrorNumber & ": " & Err.Number & "; " & My_ErrorDescription & ": " & Err.Description, MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical, My_ErrorInModul & " CurrentFileZipper")
                Case MsgBoxResult.Retry
                    Resume
                Case MsgBoxResult.Ignore
                    Resume Next
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Files added to My_Zipper are read only when it is saved, so a file deleted before then
    ''' leaves nothing to compress. The log line comes before the deletion, so it records the
    ''' attempt even if the deletion fails.
    ''' </summary>
    Private Sub CurrentFileDeleter(ByVal My_FileToDelete As String)

        '----------------------------------------------------------------
        'Löschen einer Datei
        'in das Recycle-Bin oder direkt - in den Papierkorb oder physikalisch
        '----------------------------------------------------------------
        'Parameter:     My_FileToDelete - komplette Pfadangabe der zu löschenden Datei
        '
        'Übergabe:      keine
        '----------------------------------------------------------------

        On Error GoTo L9_CurrentFileDeleter

        WriteLogFile(Now & " - " & My_LogFileDeleted_Text & ": " & My_FileToDelete)
        ' The File.Exists checks turn an already missing file into a silent no-op instead of an
        ' error.
        If CheckBox_RecycleBin.Checked = True Then
            If File.Exists(My_FileToDelete) Then
                FileIO.FileSystem.DeleteFile(My_FileToDelete, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
            End If
        Else
            If File.Exists(My_FileToDelete) Then
                FileIO.FileSystem.DeleteFile(My_FileToDelete, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
        End If

L9_CurrentFileDeleter:

        If Err.Number <> 0 Then
            Select Case MsgBox(My_ErrorInModul & " CurrentFileDeleter " & My_ErrorNumber & ": " & Err.Number & "; " & My_ErrorDescription & ": " & Err.Description, MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical, My_ErrorInModul & " CurrentFileDeleter")
                Case MsgBoxResult.Retry
                    Resume
                Case MsgBoxResult.Ignore
                    Resume Next
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Opens, appends one line and closes on every call, so the file is not held open between
    ''' entries. The output is UTF-16 (Encoding.Unicode) in the program folder. There is no handler
    ''' here, so an error surfaces in the caller's error dialog.
    ''' </summary>
    Private Sub WriteLogFile(ByVal Log_Text As String)

        '----------------------------------------------------------------
        'Schreibt Eintrag in die Log-Datei
        '----------------------------------------------------------------
        'Parameter:     Log_Text - Text, der in die Log-Datei eingetragen werden soll
        '
        'Übergabe:      keine
        '----------------------------------------------------------------

        If Create_LogFile = True Then

            Dim My_LogFile As IO.TextWriter

            My_LogFile = FileIO.FileSystem.OpenTextFileWriter(My.Application.Info.DirectoryPath & "\CompressIT.log", True, System.Text.Encoding.Unicode)

            My_LogFile.WriteLine(Log_Text)

            My_LogFile.Close()

        End If

    End Sub

    ''' <summary>
    ''' Start and end of each archive go to the log. Each entry updates the label and the log, and
    ''' byte progress drives the bar.
    ''' </summary>
    Private Sub My_SaveProgress(ByVal sender As Object, ByVal e As SaveProgressEventArgs)

        '-------------------------------------------------------------------------------
        'Setzt die Nachrichten für die ProgressBar und das Log-File
        '-------------------------------------------------------------------------------
        'Parameter:     sender - unveränderte Übernahme des Sender-Objektes
        '               e - unveränderte Übernahme der Fortschrittsinformationen (SaveProgressEventArgs)
        'Übergabe:      keine
        '-------------------------------------------------------------------------------

        On Error GoTo L9_My_SaveProgress

        If e.EventType = ZipProgressEventType.Saving_Started Then 'Start des Zippens
            WriteLogFile(Now() & " - " & My_LogFileCreate_Text & ": " & e.ArchiveName)
        ElseIf e.EventType = ZipProgressEventType.Saving_Completed Then 'Ende des Zippens
            WriteLogFile(Now() & " - " & My_LogFileCreated_Text & ": " & e.ArchiveName)
        ElseIf e.EventType = ZipProgressEventType.Saving_BeforeWriteEntry Then 'Vor der Komprimierung jedes Eintrages der Senkungsoperation
            ' For the single-file target with the first combo entry, the entry count is left out.
            ' Otherwise EntriesSaved + 1 turns the finished entries into the number of the one
            ' being written: with 2 of 10 saved, it shows (3/10).
            If TabControl_Ziel.SelectedIndex = 1 And SingleZIP_ComboBox.SelectedIndex = 0 Then
                WriteLogFile(Now() & " > " & My_LogFileWrite_Text & ": " & e.CurrentEntry.FileName)
                ProgressBar_Label.Text = My_LogFileWrite_Text & ": " & e.CurrentEntry.FileName
            Else
                WriteLogFile(Now() & " > " & My_LogFileWrite_Text & ": " & e.CurrentEntry.FileName & " (" & (e.EntriesSaved + 1) & "/" & e.EntriesTotal & ")")
                ProgressBar_Label.Text = My_LogFileWrite_Text & ": " & e.CurrentEntry.FileName & " (" & (e.EntriesSaved + 1) & "/" & e.EntriesTotal & ")"
            End If
            ' Repaints at once instead of waiting for the message loop, so the new label text
            ' shows before the entry is compressed.
            Me.Refresh()
        ElseIf e.EventType = ZipProgressEventType.Saving_EntryBytesRead Then 'Fortschritt beim Lesen der Bytes des aktuellen Eintrages
            ' This is the percentage of the current entry. For 512 of 2048 bytes, 512 / 20.48 =
            ' 25. CType rounds to the nearest integer.
            ProgressBar.Value = CType(((e.BytesTransferred / (0.01 * e.TotalBytesToTransfer))), Integer)
        End If

L9_My_SaveProgress:

        If Err.Number <> 0 Then
            Select Case MsgBox(My_ErrorInModul & " SaveProgress " & My_ErrorNumber & ": " & Err.Number & "; " & My_ErrorDescription & ": " & Err.Description, MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical, My_ErrorInModul & " SaveProgress")
                Case MsgBoxResult.Retry
                    Resume
                Case MsgBoxResult.Ignore
                    Resume Next
            End Select
        End If

    End Sub

    ''' <summary>
    ''' The language file is positional: each ReadLine fills the next text in exactly this order, 81
    ''' lines in all. A line added or removed shifts every later text, so all language files must
    ''' change in step with this list. A shorter file makes ReadLine return Nothing for the
    ''' remaining texts.
    ''' </summary>
    Private Sub LoadSprachdatei(ByVal My_Sprachdatei As String)

        '----------------------------------------------------------------
        'Holt die Texte aus der Sprachdatei
        '----------------------------------------------------------------
        'Parameter:     My_Sprachdatei - Pfad und Dateiname der zu verwendenden Sprachdatei
        '
        'Übergabe:      keine
        '----------------------------------------------------------------

        Dim My_Sprachdatei_Reader As IO.StreamReader

        Dim My_Index As Integer

        My_Sprachdatei_Reader = FileIO.FileSystem.OpenTextFileReader(My_Sprachdatei)

        Using My_Sprachdatei_Reader
        With My_Sprachdatei_Reader

            Menue_Datei.Text = .ReadLine
            Menue_Beenden.Text = .ReadLine

            Menue_Hilfe.Text = .ReadLine
            Menue_Hilfe_Hilfe.Text = .ReadLine
            Menue_KommandozeilenParameter.Text = .ReadLine
            Menue_Info.Text = .ReadLine

            Search_GroupBox.Text = .ReadLine
            StartFolder_Label.Text = .ReadLine
            SuchString_Label.Text = .ReadLine

            TabPage_Folder.Text = .ReadLine
            TabPage_SingleFiles.Text = .ReadLine

            ZielFolder_Label.Text = .ReadLine
            ZIPFileName_Label.Text = .ReadLine
            Optionen.Text = .ReadLine
            CheckBox_SubFolder.Text = .ReadLine
            CheckBox_DeleteFiles.Text = .ReadLine
            CheckBox_RecycleBin.Text = .ReadLine
            CheckBox_DeleteUnusedFolders.Text = .ReadLine
            CheckBox_SplitArchive.Text = .ReadLine

            Label_Path.Text = .ReadLine

            ' These items must already exist. Their order matches CurrentFileZipper: 0 full, 1
            ' relative, 2 no paths.
            CheckedListBox_Path.Items(0) = .ReadLine
            CheckedListBox_Path.Items(1) = .ReadLine
            CheckedListBox_Path.Items(2) = .ReadLine

            FileOptionen.Text = .ReadLine

            CheckBox_DateLastModify.Text = .ReadLine
            CheckBox_DateLastAccess.Text = .ReadLine
            CheckBox_DateCreated.Text = .ReadLine

            Button_Start.Text = .ReadLine

            ProgressBar_Label.Text = .ReadLine

            StatusLabel.Text = .ReadLine

            CheckBox_Replace.Text = .ReadLine
            ' Keeps both captions of the replace checkbox: the one just set and the alternative
            ' from the next line.
            My_CheckBox_Replace_Text0 = CheckBox_Replace.Text
            My_CheckBox_Replace_Text1 = .ReadLine

            SingleZip_Label.Text = .ReadLine

            SingleZIP_ComboBox.Items(0) = .ReadLine
            SingleZIP_ComboBox.Items(1) = .ReadLine

            My_ErrorInModul = .ReadLine
            My_ErrorNumber = .ReadLine
            My_ErrorDescription = .ReadLine

            My_LogFileCreate_Text = .ReadLine
            My_LogFileCreated_Text = .ReadLine
            My_LogFileWrite_Text = .ReadLine
            My_LogFileDeleted_Text = .ReadLine
            My_LogFileCompressed_Text = .ReadLine
            My_LogFileAutomaticStart_Text = .ReadLine

            My_Status_Running = .ReadLine
            My_ProgressBarFileFind_Text = .ReadLine
            My_ZipComment_Text = .ReadLine
            My_ZipCommentUpdate_Text = .ReadLine
            My_ZipCommentCreate_Text = .ReadLine

            My_StatusDeleteFiles_Text = .ReadLine
            My_StatusDeleteFolder_Text = .ReadLine
            My_StatusDeleteFolder1_Text = .ReadLine

            My_LogFileVon_Text = .ReadLine
            My_LogFileZipped_Text = .ReadLine
            My_StatusReady_Text = .ReadLine
            My_StatusAutorunExit_Text = .ReadLine
            My_ErrorFileSize_Text = .ReadLine

            My_ErrorFileOptionSplit_Text = .ReadLine

            ' The help text is this line plus 22 more joined with CRLF, 23 lines in all. That is
            ' the same count as the built-in fallback in CompressIT_CommandlineParameter.
            My_CommandlineHelp_Text = .ReadLine
            For My_Index = 0 To 21
                My_CommandlineHelp_Text = My_CommandlineHelp_Text & vbCrLf & My_Sprachdatei_Reader.ReadLine
            Next My_Index

            .Close()
        End With
        End Using

    End Sub

End Class
