' Sets up the main form when it is first shown and keeps its option controls consistent with each
' other. On Shown it loads a language file only when exactly one lies beside the program, fills in
' defaults, and then reads the command line. Command-line tokens are split on spaces, rejoined so
' that switch values may contain spaces, and applied left to right to the controls, so a later
' switch overrides an earlier one. The checkbox, list, tab and combo handlers enable or disable
' dependent controls and keep one path mode checked. Several of them end by calling StartFreigabe.
' After parsing, /Q together with an enabled Start button starts the run at once.
Imports System.IO
Imports System.IO.Path
Imports System.IO.Compression
Imports Ionic.Zip
Partial Public Class CompressIT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Singular and plural captions for CheckBox_Replace. The folder tab shows the singular text
    ''' and the single-files tab shows the plural text when they are entered.
    ''' </summary>
    Private Shared My_CheckBox_Replace_Text0 As String = "Bestehendes Archiv ersetzen"      'strings need to translate
    Private Shared My_CheckBox_Replace_Text1 As String = "Bestehende Archive ersetzen"      '     "       "       "

    '###############################################################################################################################################################
    ' Aktivitäten beim Start
    '###############################################################################################################################################################
    Private Sub CompressIT_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Command-line tokens, first split on single spaces and then merged back so each switch
        ' carries its full value.
        Dim Teil() As String
        Dim I As Integer

        'soll nur testen ob eine Sprachdatei vorhanden ist, sonst wird die Standard, oben eingestellte geladen
        If Directory.GetFiles(My.Application.Info.DirectoryPath, "*.lng", SearchOption.TopDirectoryOnly).Count = 1 Then
            For Each FoundFile In Directory.GetFiles(My.Application.Info.DirectoryPath, "*.lng", SearchOption.TopDirectoryOnly)
                LoadSprachdatei(FoundFile)
            Next
        End If

        ' Defaults are set before parsing so that any switch can override them.
        CheckedListBox_Path.SetItemCheckState(2, CheckState.Checked)   'Standard wird LW und Pfade
        ' All three date filters default to one month before now. The date switches later replace
        ' these values.
        DateTimePicker_Created.Value = Now.AddMonths(-1)
        DateTimePicker_LastAccess.Value = Now.AddMonths(-1)
        DateTimePicker_LastModify.Value = Now.AddMonths(-1)
        ZielFolder_TextBox.Text = My.Application.Info.DirectoryPath

        ' Only spaces separate the tokens. Quote characters are kept as part of the text and are
        ' not removed here.
        Teil = Split(Command(), " ")  'Kommandozeile trennen und evtl. vorhandene Sting in Anführungszeichen zusammenführen

        ' Only the first token is tested for help. The loop below still runs, and "/?" matches no
        ' switch, so it changes nothing else.
        If Teil(0) = "/?" Or Teil(0).ToUpper = "/HELP" Then CompressIT_CommandlineParameter.Show()

        If Command() <> "" Then
            ' The loop runs backwards so that a value with several spaces builds up step by step.
            ' For example, "/N:a b c" splits into "/N:a", "b", "c". At I=2, "b c" is formed, and
            ' at I=1 the first token becomes "/N:a b c". Leftover pieces such as "b c" match no
            ' switch and are ignored.
            For I = Teil.Length - 1 To 0 Step -1
                If I > 0 AndAlso Strings.Left(Teil(I), 1).ToUpper <> "/" Then Teil(I - 1) = Teil(I - 1) & " " & Teil(I)
            Next

            ' Every switch is read as "/X", one separator character, then the value from character
            ' 4. The separator can be any character, for example ":". The letter test is
            ' case-insensitive.
            For I = 0 To Teil.Length - 1
                ' For date switches, character 4 is the unit (H, D, M or Y) and the number starts
                ' at character 5. For example, "/A:D7" sets last access to now minus 7 days. An
                ' unknown unit letter leaves the picker unchanged.
                If Strings.Left(Teil(I), 2).ToUpper = "/A" And IsNumeric(Strings.Mid(Teil(I), 5)) Then
                    If Strings.Mid(Teil(I), 4, 1).ToUpper = "H" Then
                        ' The date switches /A, /E and /M change only the picker value. The
                        ' checkbox that enables each date filter is left as it is. A date switch
                        ' without a number is ignored.
                        DateTimePicker_LastAccess.Value = Now.AddHours(-CDbl(Strings.Mid(Teil(I), 5)))
                    ElseIf Strings.Mid(Teil(I), 4, 1).ToUpper = "D" Then
                        DateTimePicker_LastAccess.Value = Now.AddDays(-CDbl(Strings.Mid(Teil(I), 5)))
                    ElseIf Strings.Mid(Teil(I), 4, 1).ToUpper = "M" Then
                        DateTimePicker_LastAccess.Value = Now.AddMonths(-CDbl(Strings.Mid(Teil(I), 5)))
                    ElseIf Strings.Mid(Teil(I), 4, 1).ToUpper = "Y" Then
                        DateTimePicker_LastAccess.Value = Now.AddYears(-CDbl(Strings.Mid(Teil(I), 5)))
                    End If

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/C" Then
                    ' /C checks item 0 alone, and /R checks item 1 alone. Because switches apply
                    ' in order, "/C /R" ends with item 1 checked.
                    CheckedListBox_Path.SetItemCheckState(0, CheckState.Checked)
                    CheckedListBox_Path.SetItemCheckState(1, CheckState.Unchecked)
                    CheckedListBox_Path.SetItemCheckState(2, CheckState.Unchecked)

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/D" Then
                    ' Only Y or N changes the box. Any other value leaves the current state. /L,
                    ' /P and /U work the same way.
                    If Strings.Mid(Teil(I), 4).ToUpper = "Y" Then CheckBox_DeleteFiles.Checked = True
                    If Strings.Mid(Teil(I), 4).ToUpper = "N" Then CheckBox_DeleteFiles.Checked = False

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/E" And IsNumeric(Strings.Mid(Teil(I), 5)) Then
                    If Strings.Mid(Teil(I), 4, 1).ToUpper = "H" Then
                        ' /E sets the created date and /M sets the last-modified date. Both use
                        ' the same unit and number layout as /A.
                        DateTimePicker_Created.Value = Now.AddHours(-CDbl(Strings.Mid(Teil(I), 5)))
                    ElseIf Strings.Mid(Teil(I), 4, 1).ToUpper = "D" Then
                        DateTimePicker_Created.Value = Now.AddDays(-CDbl(Strings.Mid(Teil(I), 5)))
                    ElseIf Strings.Mid(Teil(I), 4, 1).ToUpper = "M" Then
                        DateTimePicker_Created.Value = Now.AddMonths(-CDbl(Strings.Mid(Teil(I), 5)))
                    ElseIf Strings.Mid(Teil(I), 4, 1).ToUpper = "Y" Then
                        DateTimePicker_Created.Value = Now.AddYears(-CDbl(Strings.Mid(Teil(I), 5)))
                    End If

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/L" Then
                    If Strings.Mid(Teil(I), 4).ToUpper = "Y" Then CheckBox_DeleteUnusedFolders.Checked = True
                    If Strings.Mid(Teil(I), 4).ToUpper = "N" Then CheckBox_DeleteUnusedFolders.Checked = False

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/M" And IsNumeric(Strings.Mid(Teil(I), 5)) Then
                    If Strings.Mid(Teil(I), 4, 1).ToUpper = "H" Then
                        DateTimePicker_LastModify.Value = Now.AddHours(-CDbl(Strings.Mid(Teil(I), 5)))
                    ElseIf Strings.Mid(Teil(I), 4, 1).ToUpper = "D" Then
                        DateTimePicker_LastModify.Value = Now.AddDays(-CDbl(Strings.Mid(Teil(I), 5)))
                    ElseIf Strings.Mid(Teil(I), 4, 1).ToUpper = "M" Then
                        DateTimePicker_LastModify.Value = Now.AddMonths(-CDbl(Strings.Mid(Teil(I), 5)))
                    ElseIf Strings.Mid(Teil(I), 4, 1).ToUpper = "Y" Then
                        DateTimePicker_LastModify.Value = Now.AddYears(-CDbl(Strings.Mid(Teil(I), 5)))
                    End If

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/N" Then
                    ' The archive name is taken as given, including any spaces merged in above.
                    ZIPFileName_TextBox.Text = Strings.Mid(Teil(I), 4)

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/P" Then
                    If Strings.Mid(Teil(I), 4).ToUpper = "Y" Then CheckBox_RecycleBin.Checked = True
                    If Strings.Mid(Teil(I), 4).ToUpper = "N" Then CheckBox_RecycleBin.Checked = False

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/Q" Then
                    ' Remembered here but only acted on after all switches are applied.
                    My_AutoQuit = True

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/R" Then
                    CheckedListBox_Path.SetItemCheckState(0, CheckState.Unchecked)
                    CheckedListBox_Path.SetItemCheckState(1, CheckState.Checked)
                    CheckedListBox_Path.SetItemCheckState(2, CheckState.Unchecked)

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/S" Then
                    SuchString_TextBox.Text = Strings.Mid(Teil(I), 4)
                    ' An empty search value falls back to all files.
                    If SuchString_TextBox.Text = "" Then SuchString_TextBox.Text = "*.*"

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/T" Then
                    ' /T always turns splitting on. The size text is replaced only when the value
                    ' is numeric, so "/T" alone keeps the current size.
                    CheckBox_SplitArchive.Checked = True
                    If IsNumeric(Strings.Mid(Teil(I), 4)) Then SplitArchive_TextBox.Text = Strings.Mid(Teil(I), 4)

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/U" Then
                    If Strings.Mid(Teil(I), 4).ToUpper = "Y" Then CheckBox_SubFolder.Checked = True
                    If Strings.Mid(Teil(I), 4).ToUpper = "N" Then CheckBox_SubFolder.Checked = False

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/V" And Directory.Exists(Strings.Mid(Teil(I), 4)) Then
                    StartFolder_TextBox.Text = Strings.Mid(Teil(I), 4)

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/Z" Then
                    ' An existing directory wins over the keywords. A relative "single" folder in
                    ' the current directory is therefore taken as a path.
                    If Directory.Exists(Strings.Mid(Teil(I), 4)) Then
                        ZielFolder_TextBox.Text = Strings.Mid(Teil(I), 4)
                    ElseIf Strings.Mid(Teil(I), 4).ToUpper = "SINGLE" Then
                        ' Selecting the single-files tab runs
                        ' TabControl_Ziel_SelectedIndexChanged, which forces path item 2. A later
                        ' /C or /R can still override that.
                        TabControl_Ziel.SelectedIndex = 1
                        SingleZIP_ComboBox.SelectedIndex = 0
                    ElseIf Strings.Mid(Teil(I), 4).ToUpper = "FOLDER" Then
                        TabControl_Ziel.SelectedIndex = 1
                        SingleZIP_ComboBox.SelectedIndex = 1
                    End If

                ElseIf Strings.Left(Teil(I), 2).ToUpper = "/0" Then
                    ' /0 turns off the log file for this run.
                    Create_LogFile = False
                End If
            Next I
            ' StartFreigabe is called after all switches are applied, and only then is
            ' Button_Start.Enabled read for the auto-start test.
            Call StartFreigabe("Kommandozeilenparameter", e)
            ' Auto-start needs both /Q and an enabled Start button. Without a command line,
            ' neither this nor the parsing runs.
            If My_AutoQuit = True And Button_Start.Enabled = True Then Button_Start_Click("Auto-Start", e)
        End If

    End Sub

    '###############################################################################################################################################################
    ' Checkboxen und Start
    '###############################################################################################################################################################
    Private Sub CheckBox_DateCreated_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_DateCreated.CheckedChanged

        ' The picker can be edited only while its date filter is switched on. The next two
        ' handlers follow the same pattern.
        If CheckBox_DateCreated.Checked = True Then
            DateTimePicker_Created.Enabled = True
        Else
            DateTimePicker_Created.Enabled = False
        End If

    End Sub

    Private Sub CheckBox_DateLastAccess_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_DateLastAccess.CheckedChanged

        If CheckBox_DateLastAccess.Checked = True Then
            DateTimePicker_LastAccess.Enabled = True
        Else
            DateTimePicker_LastAccess.Enabled = False
        End If

    End Sub

    Private Sub CheckBox_DateLastModify_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_DateLastModify.CheckedChanged

        If CheckBox_DateLastModify.Checked = True Then
            DateTimePicker_LastModify.Enabled = True
        Else
            DateTimePicker_LastModify.Enabled = False
        End If

    End Sub

    Private Sub CheckBox_DeleteFiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_DeleteFiles.CheckedChanged

        ' The recycle-bin option only matters when files are deleted. Removing emptied folders is
        ' offered only on the folder tab (index 0).
        If CheckBox_DeleteFiles.Checked = True Then
            CheckBox_RecycleBin.Enabled = True
            If TabControl_Ziel.SelectedIndex = 0 Then
                CheckBox_DeleteUnusedFolders.Enabled = True
            ElseIf TabControl_Ziel.SelectedIndex = 1 Then
                CheckBox_DeleteUnusedFolders.Enabled = False        'wird schon in Ziel abgehandelt
            End If
        Else
            CheckBox_RecycleBin.Enabled = False
            CheckBox_DeleteUnusedFolders.Enabled = False
        End If

    End Sub

    Private Sub CheckBox_SplitArchive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_SplitArchive.CheckedChanged

        ' The size box and its label follow the checkbox. StartFreigabe then runs again with the
        ' new split setting.
        If CheckBox_SplitArchive.Checked = True Then
            SplitArchive_TextBox.Enabled = True
            SplitArchive_Label.Enabled = True
        Else
            SplitArchive_TextBox.Enabled = False
            SplitArchive_Label.Enabled = False
        End If

        Call StartFreigabe("SplitArchive", e)

    End Sub

    Private Sub CheckBox_SubFolder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_SubFolder.CheckedChanged

        ' When subfolders are switched on while item 2 is checked on the folder tab, the choice
        ' moves to item 1. If item 0 is checked, it is left alone.
        If CheckBox_SubFolder.Checked = True And CheckedListBox_Path.GetItemCheckState(2) = CheckState.Checked And TabControl_Ziel.SelectedIndex = 0 Then
            CheckedListBox_Path.SetItemCheckState(0, CheckState.Unchecked)           'eingeschaltet, Ordner und Unterordner
            CheckedListBox_Path.SetItemCheckState(1, CheckState.Checked)
            CheckedListBox_Path.SetItemCheckState(2, CheckState.Unchecked)
        End If

    End Sub

    '###############################################################################################################################################################
    ' CheckedList Path
    '###############################################################################################################################################################
    Private Sub CheckedListBox_Path_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox_Path.SelectedIndexChanged

        ' The selected item ends up checked and the other two clear.
        If sender.SelectedItem = CheckedListBox_Path.Items(0) Then
            CheckedListBox_Path.SetItemCheckState(0, CheckState.Checked)           'Ordner und Unterordner
            CheckedListBox_Path.SetItemCheckState(1, CheckState.Unchecked)
            CheckedListBox_Path.SetItemCheckState(2, CheckState.Unchecked)
        ElseIf sender.SelectedItem = CheckedListBox_Path.Items(1) Then
            CheckedListBox_Path.SetItemCheckState(0, CheckState.Unchecked)
            CheckedListBox_Path.SetItemCheckState(1, CheckState.Checked)
            CheckedListBox_Path.SetItemCheckState(2, CheckState.Unchecked)
        ElseIf sender.SelectedItem = CheckedListBox_Path.Items(2) Then
            CheckedListBox_Path.SetItemCheckState(0, CheckState.Unchecked)
            CheckedListBox_Path.SetItemCheckState(1, CheckState.Unchecked)
            CheckedListBox_Path.SetItemCheckState(2, CheckState.Checked)
        End If

    End Sub

    Private Sub CheckedListBox_Path_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CheckedListBox_Path.MouseClick

        ' Only the other two items are cleared here. The clicked item keeps whatever state the
        ' list box itself gave it.
        If sender.SelectedItem = CheckedListBox_Path.Items(0) Then
            CheckedListBox_Path.SetItemCheckState(1, CheckState.Unchecked)
            CheckedListBox_Path.SetItemCheckState(2, CheckState.Unchecked)
        ElseIf sender.SelectedItem = CheckedListBox_Path.Items(1) Then
            CheckedListBox_Path.SetItemCheckState(0, CheckState.Unchecked)
            CheckedListBox_Path.SetItemCheckState(2, CheckState.Unchecked)
        ElseIf sender.SelectedItem = CheckedListBox_Path.Items(2) Then
            CheckedListBox_Path.SetItemCheckState(0, CheckState.Unchecked)
            CheckedListBox_Path.SetItemCheckState(1, CheckState.Unchecked)
        End If

    End Sub

    '###############################################################################################################################################################
    ' Menue Aktivitäten
    '###############################################################################################################################################################
    Private Sub Menue_Beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menue_Beenden.Click

        ' Closing the form ends the program through the normal form-closing path.
        Close()

    End Sub

    Private Sub Menue_Hilfe_Hilfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menue_Hilfe_Hilfe.Click

        ' Opens the online help page with the shell's default handler for the address.
        Process.Start("http://www.tool-author.example/compressit.htm")

    End Sub

    Private Sub Menue_KommandozeilenParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menue_KommandozeilenParameter.Click

        ' Shows the same parameter help form that "/?" or "/HELP" opens at start-up.
        CompressIT_CommandlineParameter.Show()

    End Sub

    '###############################################################################################################################################################
    ' ComboBox SingleZIP
    '###############################################################################################################################################################
    Private Sub SingleZIP_ComboBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SingleZIP_ComboBox.TextChanged

        ' Index 0 or 1 is a valid choice. Setting CheckedListBox_Path.SelectedIndex runs its
        ' SelectedIndexChanged handler, which checks item 2 alone. Any other index, such as -1
        ' when no entry is chosen, turns the box yellow as a warning.
        If SingleZIP_ComboBox.SelectedIndex = 0 Or SingleZIP_ComboBox.SelectedIndex = 1 Then
            CheckedListBox_Path.SelectedIndex = 2     'nur Dateien komprimieren macht sonst keinen Sinn
            SingleZIP_ComboBox.BackColor = Color.White
        Else
            SingleZIP_ComboBox.BackColor = Color.Yellow
        End If

    End Sub

    '###############################################################################################################################################################
    ' TextBox SplitArchive
    '###############################################################################################################################################################
    Private Sub SplitArchive_TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitArchive_TextBox.TextChanged

        'soll überprüfen ob nur Zahlen eingegeben wurden
        Call StartFreigabe("SplitArchive", e)

    End Sub

    '###############################################################################################################################################################
    ' TextButton Start Folder
    '###############################################################################################################################################################
    Private Sub StartFolder_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartFolder_Button.Click

        ' Any runtime error jumps to Err_Handler. After a successful choice, control also falls
        ' through into it, where Err.Number is 0, so nothing happens.
        On Error GoTo Err_Handler
        Dim MyFolderDialog As New System.Windows.Forms.FolderBrowserDialog
        Dim MyMsgBoxResult As MsgBoxResult


        ' The dialog opens at the current start folder when it exists, otherwise at the program's
        ' folder.
        If Directory.Exists(StartFolder_TextBox.Text) Then
            MyFolderDialog.SelectedPath = StartFolder_TextBox.Text
        Else
            MyFolderDialog.SelectedPath = My.Application.Info.DirectoryPath
        End If

        If MyFolderDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            StartFolder_TextBox.Text = MyFolderDialog.SelectedPath
        Else
            ' On cancel the method returns before the handler, leaving the text unchanged.
            Exit Sub
        End If

Err_Handler:
        ' Retry runs the failing statement again and Ignore continues after it. Abort, or closing
        ' the box, ends the method.
        If Err.Number <> 0 Then
            MyMsgBoxResult = MsgBox(My_ErrorInModul & " StartFolder_Button - " & My_ErrorNumber & ": " & Err.Number & "; " & My_ErrorDescription & ": " & Err.Description, MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Critical, My_ErrorInModul & " StartFolder_Button")
            If MyMsgBoxResult = MsgBoxResult.Retry Then Resume
            If MyMsgBoxResult = MsgBoxResult.Ignore Then Resume Next
        End If

    End Sub

    Private Sub StartFolder_TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartFolder_TextBox.TextChanged

        ' Every edit of the start folder, including one made by /V, runs StartFreigabe.
        Call StartFreigabe("StartFolder_TextBox_TextChanged", e)

    End Sub
    '###############################################################################################################################################################
    ' TabPage Single
    '###############################################################################################################################################################
    Private Sub TabControl_Ziel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl_Ziel.SelectedIndexChanged

        ' The combo handler is called directly so that the colour and forced path item are
        ' refreshed whenever the tab changes.
        Call SingleZIP_ComboBox_TextChanged("TabControl_Ziel_SelectedIndexChanged", e)

        If TabControl_Ziel.SelectedIndex = 0 Then                                   'Folder ist gewählt
            ' Folder cleanup is re-enabled only when deleting files is on, matching
            ' CheckBox_DeleteFiles_CheckedChanged.
            If CheckBox_DeleteFiles.Checked = True Then CheckBox_DeleteUnusedFolders.Enabled = True
            If CheckBox_SubFolder.Checked = True Then
                CheckedListBox_Path.SetItemCheckState(0, CheckState.Unchecked)           'eingeschaltet, Ordner und Unterordner
                CheckedListBox_Path.SetItemCheckState(1, CheckState.Checked)
                CheckedListBox_Path.SetItemCheckState(2, CheckState.Unchecked)
            End If
        ElseIf TabControl_Ziel.SelectedIndex = 1 Then                               'Single ist gewählt, erzwingen (nicht erlaubt)
            CheckBox_DeleteUnusedFolders.Enabled = False                            'wird bei SINGLE sowieso nicht gebraucht
            ' The single-files tab always forces item 2 alone, whatever the command line or user
            ' chose before.
            CheckedListBox_Path.SetItemCheckState(0, CheckState.Unchecked)
            CheckedListBox_Path.SetItemCheckState(1, CheckState.Unchecked)
            CheckedListBox_Path.SetItemCheckState(2, CheckState.Checked)
        End If

        ' StartFreigabe runs last, after the tab-specific changes above have been made.
        Call StartFreigabe("TabControl_Ziel_SelectedIndexChanged", e)

    End Sub
    Private Sub TabPage_SingleFiles_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage_SingleFiles.Enter

        ' Replacing existing archives is always offered on the single-files tab.
        CheckBox_Replace.Enabled = True
        CheckBox_Replace.Text = My_CheckBox_Replace_Text1

    End Sub
    Private Sub TabPage_Folder_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage_Folder.Enter

        ' ZIPFileName_TextBox_TextChanged is called directly so that the folder tab applies the
        ' current archive name before the caption is changed.
        Call ZIPFileName_TextBox_TextChanged("TabPageChanged", e)
        CheckBox_Replace.Text = My_CheckBox_Replace_Text0

    End Sub
End Class
