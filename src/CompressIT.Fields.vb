' Declares the CompressIT form's controls, the run state shared by the whole form, and the German
' texts for messages, log entries, status lines and archive comments, plus two small event
' handlers. The controls are declared WithEvents, so handlers anywhere in the partial class can
' attach to them with Handles clauses, as the two handlers here do for Menue_Info and for the form
' itself. The counters, the zipped-file set and the ZipFile instance are Shared, so they belong to
' the type rather than to one form instance and keep their values until they are assigned again.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO.Directory
Imports System.IO.Path
Imports Ionic.Zip

Partial Public Class CompressIT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Friend access makes each control reachable from any code in the same assembly, not only from
    ''' this form.
    ''' </summary>
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents Menue_Datei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menue_Beenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menue_Hilfe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menue_Hilfe_Hilfe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menue_Info As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Button_Start As System.Windows.Forms.Button
    Friend WithEvents StartFolder_Label As System.Windows.Forms.Label
    Friend WithEvents StartFolder_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox_SubFolder As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_DeleteFiles As System.Windows.Forms.CheckBox
    Friend WithEvents Optionen As System.Windows.Forms.GroupBox
    Friend WithEvents Label_Path As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox_Path As System.Windows.Forms.CheckedListBox
    Friend WithEvents DateTimePicker_Created As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker_LastAccess As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker_LastModify As System.Windows.Forms.DateTimePicker
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FileOptionen As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox_DateCreated As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_DateLastAccess As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_DateLastModify As System.Windows.Forms.CheckBox
    Friend WithEvents StartFolder_Button As System.Windows.Forms.Button
    Friend WithEvents ZielFolder_Button As System.Windows.Forms.Button
    Friend WithEvents ZielFolder_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents ZielFolder_Label As System.Windows.Forms.Label
    Friend WithEvents CheckBox_RecycleBin As System.Windows.Forms.CheckBox
    Friend WithEvents SuchString_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents SuchString_Label As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBar_Label As System.Windows.Forms.Label
    Friend WithEvents CheckBox_DeleteUnusedFolders As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_SplitArchive As System.Windows.Forms.CheckBox
    Friend WithEvents SplitArchive_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents SplitArchive_Label As System.Windows.Forms.Label
    Friend WithEvents ZIPFileName_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents ZIPFileName_Label As System.Windows.Forms.Label
    Friend WithEvents Menue_KommandozeilenParameter As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' TabControl_Ziel holds the two pages declared below it, TabPage_Folder and
    ''' TabPage_SingleFiles.
    ''' </summary>
    Friend WithEvents TabControl_Ziel As System.Windows.Forms.TabControl
    Friend WithEvents TabPage_Folder As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_SingleFiles As System.Windows.Forms.TabPage
    Friend WithEvents Search_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SingleZip_Label As System.Windows.Forms.Label
    Friend WithEvents SingleZIP_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox_Replace As System.Windows.Forms.CheckBox

    '  ############## Globale Variablen #################
    Private Shared My_AutoQuit As Boolean = False                  'Merker für automatischen Start
    ''' <summary>
    ''' Starts as True, so log writing is on unless something sets it to False.
    ''' </summary>
    Private Shared Create_LogFile As Boolean = True                'Kennzeichen: Logbuch schreiben?    
    ''' <summary>
    ''' My_FileCount and My_FileCountFound both start at zero and carry the same description, so go
    ''' by their uses rather than the remark when telling them apart.
    ''' </summary>
    Private Shared My_FileCount As Integer = 0                     'Anzahl gefundener Files
    Private Shared My_FileCountFound As Integer = 0                'Anzahl gefundener Files
    ''' <summary>
    ''' Starts at zero like the two counters above it; being Shared, it holds its last value until
    ''' it is reset.
    ''' </summary>
    Private Shared My_FileCountZipped As Integer = 0               'Anzahl gezippter Files
    ''' <summary>
    ''' The files put into an archive in this run. Only these may be deleted afterwards.
    ''' </summary>
    Private Shared My_FilesZipped As New System.Collections.Generic.HashSet(Of String)

    ''' <summary>
    ''' One DotNetZip archive object is created when the type initializes and is shared by every
    ''' instance of the form. It is not recreated here, so any entries or settings put on it stay
    ''' until code replaces or clears it.
    ''' </summary>
    Private Shared My_Zipper As New Ionic.Zip.ZipFile

    '  ####################################################
    '  Texte für MsgBox's und Statusmeldungen
    '  ####################################################

    Private Shared My_ErrorInModul As String = "Fehler im Modul"
    ''' <summary>
    ''' This label and the description label below are German captions for the parts of an error
    ''' report.
    ''' </summary>
    Private Shared My_ErrorNumber As String = "Fehlernummer"
    Private Shared My_ErrorDescription As String = "Fehler-Beschreibung"

    ''' <summary>
    ''' The log texts from here to the automatic-start text are German phrases for each logged step.
    ''' </summary>
    Private Shared My_LogFileCreate_Text As String = "Erstelle das Archiv"
    Private Shared My_LogFileCreated_Text As String = "Erstellung der Archivdatei beendet"
    Private Shared My_LogFileWrite_Text As String = "Schreibe"
    Private Shared My_LogFileDeleted_Text As String = "Aktuell zu löschende Datei"
    Private Shared My_LogFileCompressed_Text As String = "Aktuell zu packende Datei"
    Private Shared My_LogFileAutomaticStart_Text As String = "Automatischer Lauf gestartet"

    Private Shared My_Status_Running As String = "Start der Kompression bitte warten..."

    Private Shared My_ProgressBarFileFind_Text As String = "Einlesen der Dateien für die Komprimierung..."

    ''' <summary>
    ''' The sentence ends without its verb. The two texts that follow are the verbs that complete it
    ''' for an updated or a newly created archive.
    ''' </summary>
    Private Shared My_ZipComment_Text As String = "Dieses Archiv wurde durch das Programm CompressIT"
    Private Shared My_ZipCommentUpdate_Text As String = "aktualisiert"
    Private Shared My_ZipCommentCreate_Text As String = "erstellt"

    Private Shared My_StatusDeleteFiles_Text As String = "Die komprimierten Dateien werden gelöscht..."
    Private Shared My_StatusDeleteFolder_Text As String = "Nicht mehr verwendete komprimierte Verzeichnisse werden gelöscht..."
    Private Shared My_StatusDeleteFolder1_Text As String = "Aktuell zu löschendes Verzeichnis"

    ''' <summary>
    ''' These two pieces read like the middle and end of a count sentence, with numbers placed
    ''' before and between them.
    ''' </summary>
    Private Shared My_LogFileVon_Text As String = "von"
    Private Shared My_LogFileZipped_Text As String = "durchsuchten Dateien wurden gezippt."

    Private Shared My_StatusReady_Text As String = "Bereit..."
    Private Shared My_StatusAutorunExit_Text As String = "Automatischer Lauf beendet >>> Programm wird geschlossen."

    ''' <summary>
    ''' The size error is paired with the hint below, which points the user to the split option that
    ''' CheckBox_SplitArchive offers.
    ''' </summary>
    Private Shared My_ErrorFileSize_Text As String = "Fehler bei der Erstellung des ZIP-Archives. Die Dateigrösse überschreitet die zulässige maximale Grösse."
    Private Shared My_ErrorFileOptionSplit_Text As String = "Bitte benutzen Sie die Option 'Archiv teilen'."

    ''' <summary>
    ''' My.Forms.AboutBox returns the project's default instance and creates a new one if the
    ''' previous one was disposed. Show opens it without blocking, so the main form stays usable
    ''' while it is open.
    ''' </summary>
    Private Sub Menue_Info_Click(sender As System.Object, e As System.EventArgs) Handles Menue_Info.Click
        '   Starte Info-Screen
        '  #######################################################
        My.Forms.AboutBox.Show()
    End Sub


    ''' <summary>
    ''' Activated fires every time the form becomes the active window, not only after a restore from
    ''' the taskbar. Refresh invalidates the form and its child controls and repaints them at once.
    ''' </summary>
    Private Sub CompressIT_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        '  ########################################################
        '   Refresh, falls Programm geminimiert wurde und dann wieder aktiviert wird
        '  ########################################################
        Refresh()
    End Sub

End Class
