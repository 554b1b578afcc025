Partial Public Class CompressIT
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CompressIT))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.Menue_Datei = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menue_Beenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menue_Hilfe = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menue_Hilfe_Hilfe = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menue_KommandozeilenParameter = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menue_Info = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.StartFolder_TextBox = New System.Windows.Forms.TextBox()
        Me.StartFolder_Button = New System.Windows.Forms.Button()
        Me.ZielFolder_Button = New System.Windows.Forms.Button()
        Me.ZielFolder_TextBox = New System.Windows.Forms.TextBox()
        Me.Button_Start = New System.Windows.Forms.Button()
        Me.CheckBox_SubFolder = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DeleteFiles = New System.Windows.Forms.CheckBox()
        Me.CheckBox_RecycleBin = New System.Windows.Forms.CheckBox()
        Me.FileOptionen = New System.Windows.Forms.GroupBox()
        Me.CheckBox_DateCreated = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DateLastAccess = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker_Created = New System.Windows.Forms.DateTimePicker()
        Me.CheckBox_DateLastModify = New System.Windows.Forms.CheckBox()
        Me.DateTimePicker_LastModify = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker_LastAccess = New System.Windows.Forms.DateTimePicker()
        Me.CheckedListBox_Path = New System.Windows.Forms.CheckedListBox()
        Me.SuchString_TextBox = New System.Windows.Forms.TextBox()
        Me.CheckBox_SplitArchive = New System.Windows.Forms.CheckBox()
        Me.CheckBox_DeleteUnusedFolders = New System.Windows.Forms.CheckBox()
        Me.SplitArchive_TextBox = New System.Windows.Forms.TextBox()
        Me.ZIPFileName_TextBox = New System.Windows.Forms.TextBox()
        Me.CheckBox_Replace = New System.Windows.Forms.CheckBox()
        Me.StartFolder_Label = New System.Windows.Forms.Label()
        Me.Optionen = New System.Windows.Forms.GroupBox()
        Me.SplitArchive_Label = New System.Windows.Forms.Label()
        Me.Label_Path = New System.Windows.Forms.Label()
        Me.ZielFolder_Label = New System.Windows.Forms.Label()
        Me.SuchString_Label = New System.Windows.Forms.Label()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar_Label = New System.Windows.Forms.Label()
        Me.ZIPFileName_Label = New System.Windows.Forms.Label()
        Me.TabControl_Ziel = New System.Windows.Forms.TabControl()
        Me.TabPage_Folder = New System.Windows.Forms.TabPage()
        Me.TabPage_SingleFiles = New System.Windows.Forms.TabPage()
        Me.SingleZip_Label = New System.Windows.Forms.Label()
        Me.SingleZIP_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Search_GroupBox = New System.Windows.Forms.GroupBox()
        Me.MenuStrip.SuspendLayout
        Me.StatusStrip.SuspendLayout
        Me.FileOptionen.SuspendLayout
        Me.Optionen.SuspendLayout
        Me.TabControl_Ziel.SuspendLayout
        Me.TabPage_Folder.SuspendLayout
        Me.TabPage_SingleFiles.SuspendLayout
        Me.Search_GroupBox.SuspendLayout
        Me.SuspendLayout
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menue_Datei, Me.Menue_Hilfe})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(494, 24)
        Me.MenuStrip.TabIndex = 0
        Me.MenuStrip.Text = "MenuStrip"
        '
        'Menue_Datei
        '
        Me.Menue_Datei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menue_Beenden})
        Me.Menue_Datei.Name = "Menue_Datei"
        Me.Menue_Datei.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D),System.Windows.Forms.Keys)
        Me.Menue_Datei.Size = New System.Drawing.Size(43, 20)
        Me.Menue_Datei.Text = "&Datei"
        '
        'Menue_Beenden
        '
        Me.Menue_Beenden.Name = "Menue_Beenden"
        Me.Menue_Beenden.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.B),System.Windows.Forms.Keys)
        Me.Menue_Beenden.Size = New System.Drawing.Size(150, 22)
        Me.Menue_Beenden.Text = "&Beenden"
        '
        'Menue_Hilfe
        '
        Me.Menue_Hilfe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menue_Hilfe_Hilfe, Me.Menue_KommandozeilenParameter, Me.Menue_Info})
        Me.Menue_Hilfe.Name = "Menue_Hilfe"
        Me.Menue_Hilfe.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H),System.Windows.Forms.Keys)
        Me.Menue_Hilfe.Size = New System.Drawing.Size(40, 20)
        Me.Menue_Hilfe.Text = "&Hilfe"
        '
        'Menue_Hilfe_Hilfe
        '
        Me.Menue_Hilfe_Hilfe.Name = "Menue_Hilfe_Hilfe"
        Me.Menue_Hilfe_Hilfe.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.Menue_Hilfe_Hilfe.Size = New System.Drawing.Size(208, 22)
        Me.Menue_Hilfe_Hilfe.Text = "Hilfe"
        '
        'Menue_KommandozeilenParameter
        '
        Me.Menue_KommandozeilenParameter.Name = "Menue_KommandozeilenParameter"
        Me.Menue_KommandozeilenParameter.Size = New System.Drawing.Size(208, 22)
        Me.Menue_KommandozeilenParameter.Text = "Kommandozeilen-Parameter"
        '
        'Menue_Info
        '
        Me.Menue_Info.Name = "Menue_Info"
        Me.Menue_Info.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.I),System.Windows.Forms.Keys)
        Me.Menue_Info.Size = New System.Drawing.Size(208, 22)
        Me.Menue_Info.Text = "&Info"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 533)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(494, 22)
        Me.StatusStrip.TabIndex = 1
        Me.StatusStrip.Text = "StatusStrip"
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(44, 17)
        Me.StatusLabel.Text = "Bereit..."
        '
        'StartFolder_TextBox
        '
        Me.StartFolder_TextBox.AllowDrop = true
        Me.StartFolder_TextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.StartFolder_TextBox.Location = New System.Drawing.Point(9, 40)
        Me.StartFolder_TextBox.Name = "StartFolder_TextBox"
        Me.StartFolder_TextBox.Size = New System.Drawing.Size(425, 20)
        Me.StartFolder_TextBox.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.StartFolder_TextBox, "Auswahl des zu durchsuchenden Verzeichnisses für die Komprimierung")
        '
        'StartFolder_Button
        '
        Me.StartFolder_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.StartFolder_Button.Image = CType(resources.GetObject("StartFolder_Button.Image"),System.Drawing.Image)
        Me.StartFolder_Button.Location = New System.Drawing.Point(440, 39)
        Me.StartFolder_Button.Name = "StartFolder_Button"
        Me.StartFolder_Button.Size = New System.Drawing.Size(20, 22)
        Me.StartFolder_Button.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.StartFolder_Button, "Auswahl des zu durchsuchenden Verzeichnisses für die Komprimierung")
        Me.StartFolder_Button.UseVisualStyleBackColor = true
        '
        'ZielFolder_Button
        '
        Me.ZielFolder_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ZielFolder_Button.Image = CType(resources.GetObject("ZielFolder_Button.Image"),System.Drawing.Image)
        Me.ZielFolder_Button.Location = New System.Drawing.Point(436, 19)
        Me.ZielFolder_Button.Name = "ZielFolder_Button"
        Me.ZielFolder_Button.Size = New System.Drawing.Size(20, 22)
        Me.ZielFolder_Button.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.ZielFolder_Button, "Auswahl des Verzeichnisses für die komprimierten Daten")
        Me.ZielFolder_Button.UseVisualStyleBackColor = true
        '
        'ZielFolder_TextBox
        '
        Me.ZielFolder_TextBox.AllowDrop = true
        Me.ZielFolder_TextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ZielFolder_TextBox.Location = New System.Drawing.Point(5, 20)
        Me.ZielFolder_TextBox.Name = "ZielFolder_TextBox"
        Me.ZielFolder_TextBox.Size = New System.Drawing.Size(425, 20)
        Me.ZielFolder_TextBox.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.ZielFolder_TextBox, "Auswahl des Verzeichnisses für die komprimierten Daten")
        '
        'Button_Start
        '
        Me.Button_Start.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Button_Start.Enabled = false
        Me.Button_Start.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Button_Start.Location = New System.Drawing.Point(12, 503)
        Me.Button_Start.Name = "Button_Start"
        Me.Button_Start.Size = New System.Drawing.Size(470, 25)
        Me.Button_Start.TabIndex = 20
        Me.Button_Start.Text = "Start"
        Me.ToolTip.SetToolTip(Me.Button_Start, "Diese Schatfläche startet die Ausführung der Komprimierung.")
        Me.Button_Start.UseVisualStyleBackColor = true
        '
        'CheckBox_SubFolder
        '
        Me.CheckBox_SubFolder.AutoSize = true
        Me.CheckBox_SubFolder.Location = New System.Drawing.Point(9, 19)
        Me.CheckBox_SubFolder.Name = "CheckBox_SubFolder"
        Me.CheckBox_SubFolder.Size = New System.Drawing.Size(189, 18)
        Me.CheckBox_SubFolder.TabIndex = 7
        Me.CheckBox_SubFolder.Text = "Unterverzeichnisse einschliessen"
        Me.ToolTip.SetToolTip(Me.CheckBox_SubFolder, "Wenn dieses Feld markiert ist werden alle im zu durchsuchenden Verzeichnis enthal"& _ 
                "tenen Unterverzeichnisse durchsucht.")
        Me.CheckBox_SubFolder.UseVisualStyleBackColor = true
        '
        'CheckBox_DeleteFiles
        '
        Me.CheckBox_DeleteFiles.AutoSize = true
        Me.CheckBox_DeleteFiles.Location = New System.Drawing.Point(9, 43)
        Me.CheckBox_DeleteFiles.Name = "CheckBox_DeleteFiles"
        Me.CheckBox_DeleteFiles.Size = New System.Drawing.Size(223, 18)
        Me.CheckBox_DeleteFiles.TabIndex = 8
        Me.CheckBox_DeleteFiles.Text = "Dateien nach der Komprimierung löschen"
        Me.ToolTip.SetToolTip(Me.CheckBox_DeleteFiles, "Wenn dieses Feld aktiviert ist werden nach der Komprimierung die komprimierten Da"& _ 
                "teien vom Datenträger gelöscht.")
        Me.CheckBox_DeleteFiles.UseVisualStyleBackColor = true
        '
        'CheckBox_RecycleBin
        '
        Me.CheckBox_RecycleBin.AutoSize = true
        Me.CheckBox_RecycleBin.Checked = true
        Me.CheckBox_RecycleBin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_RecycleBin.Enabled = false
        Me.CheckBox_RecycleBin.Location = New System.Drawing.Point(37, 67)
        Me.CheckBox_RecycleBin.Name = "CheckBox_RecycleBin"
        Me.CheckBox_RecycleBin.Size = New System.Drawing.Size(125, 18)
        Me.CheckBox_RecycleBin.TabIndex = 9
        Me.CheckBox_RecycleBin.Text = "Papierkorb benutzen"
        Me.ToolTip.SetToolTip(Me.CheckBox_RecycleBin, "Wenn dieses Feld markiert ist wird für den Löschprozess der komprimierten Dateien"& _ 
                " der Papierkorb verwendet.")
        Me.CheckBox_RecycleBin.UseVisualStyleBackColor = true
        '
        'FileOptionen
        '
        Me.FileOptionen.Controls.Add(Me.CheckBox_DateCreated)
        Me.FileOptionen.Controls.Add(Me.CheckBox_DateLastAccess)
        Me.FileOptionen.Controls.Add(Me.DateTimePicker_Created)
        Me.FileOptionen.Controls.Add(Me.CheckBox_DateLastModify)
        Me.FileOptionen.Controls.Add(Me.DateTimePicker_LastModify)
        Me.FileOptionen.Controls.Add(Me.DateTimePicker_LastAccess)
        Me.FileOptionen.Location = New System.Drawing.Point(251, 10)
        Me.FileOptionen.Name = "FileOptionen"
        Me.FileOptionen.Size = New System.Drawing.Size(213, 146)
        Me.FileOptionen.TabIndex = 17
        Me.FileOptionen.TabStop = false
        Me.FileOptionen.Text = "Datei-Optionen"
        Me.ToolTip.SetToolTip(Me.FileOptionen, "In diesem Bereich kann festgelegt werden ob und ab welchem Alter eine Datei komp"& _ 
                "rimiert wird.")
        '
        'CheckBox_DateCreated
        '
        Me.CheckBox_DateCreated.AutoSize = true
        Me.CheckBox_DateCreated.Location = New System.Drawing.Point(6, 99)
        Me.CheckBox_DateCreated.Name = "CheckBox_DateCreated"
        Me.CheckBox_DateCreated.Size = New System.Drawing.Size(150, 18)
        Me.CheckBox_DateCreated.TabIndex = 18
        Me.CheckBox_DateCreated.Text = "Erstellungsdatum vor dem"
        Me.ToolTip.SetToolTip(Me.CheckBox_DateCreated, "In diesem Bereich kann festgelegt werden ob und ab welchem Alter eine Datei komp"& _ 
                "rimiert wird.")
        Me.CheckBox_DateCreated.UseVisualStyleBackColor = true
        '
        'CheckBox_DateLastAccess
        '
        Me.CheckBox_DateLastAccess.AutoSize = true
        Me.CheckBox_DateLastAccess.Location = New System.Drawing.Point(6, 59)
        Me.CheckBox_DateLastAccess.Name = "CheckBox_DateLastAccess"
        Me.CheckBox_DateLastAccess.Size = New System.Drawing.Size(138, 18)
        Me.CheckBox_DateLastAccess.TabIndex = 16
        Me.CheckBox_DateLastAccess.Text = "Letzter Zugriff vor dem"
        Me.ToolTip.SetToolTip(Me.CheckBox_DateLastAccess, "In diesem Bereich kann festgelegt werden ob und ab welchem Alter eine Datei komp"& _ 
                "rimiert wird.")
        Me.CheckBox_DateLastAccess.UseVisualStyleBackColor = true
        '
        'DateTimePicker_Created
        '
        Me.DateTimePicker_Created.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker_Created.Enabled = false
        Me.DateTimePicker_Created.Location = New System.Drawing.Point(6, 117)
        Me.DateTimePicker_Created.Name = "DateTimePicker_Created"
        Me.DateTimePicker_Created.Size = New System.Drawing.Size(200, 20)
        Me.DateTimePicker_Created.TabIndex = 19
        Me.ToolTip.SetToolTip(Me.DateTimePicker_Created, "In diesem Bereich kann festgelegt werden ob und ab welchem Alter eine Datei komp"& _ 
                "rimiert wird.")
        '
        'CheckBox_DateLastModify
        '
        Me.CheckBox_DateLastModify.AutoSize = true
        Me.CheckBox_DateLastModify.Checked = true
        Me.CheckBox_DateLastModify.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox_DateLastModify.Location = New System.Drawing.Point(6, 19)
        Me.CheckBox_DateLastModify.Name = "CheckBox_DateLastModify"
        Me.CheckBox_DateLastModify.Size = New System.Drawing.Size(151, 18)
        Me.CheckBox_DateLastModify.TabIndex = 14
        Me.CheckBox_DateLastModify.Text = "Änderungsdatum vor dem"
        Me.ToolTip.SetToolTip(Me.CheckBox_DateLastModify, "In diesem Bereich kann festgelegt werden ob und ab welchem Alter eine Datei komp"& _ 
                "rimiert wird.")
        Me.CheckBox_DateLastModify.UseVisualStyleBackColor = true
        '
        'DateTimePicker_LastModify
        '
        Me.DateTimePicker_LastModify.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker_LastModify.Location = New System.Drawing.Point(6, 37)
        Me.DateTimePicker_LastModify.Name = "DateTimePicker_LastModify"
        Me.DateTimePicker_LastModify.Size = New System.Drawing.Size(200, 20)
        Me.DateTimePicker_LastModify.TabIndex = 15
        Me.ToolTip.SetToolTip(Me.DateTimePicker_LastModify, "In diesem Bereich kann festgelegt werden ob und ab welchem Alter eine Datei komp"& _ 
                "rimiert wird.")
        '
        'DateTimePicker_LastAccess
        '
        Me.DateTimePicker_LastAccess.DropDownAlign = System.Windows.Forms.LeftRightAlignment.Right
        Me.DateTimePicker_LastAccess.Enabled = false
        Me.DateTimePicker_LastAccess.Location = New System.Drawing.Point(6, 77)
        Me.DateTimePicker_LastAccess.Name = "DateTimePicker_LastAccess"
        Me.DateTimePicker_LastAccess.Size = New System.Drawing.Size(200, 20)
        Me.DateTimePicker_LastAccess.TabIndex = 17
        Me.ToolTip.SetToolTip(Me.DateTimePicker_LastAccess, "In diesem Bereich kann festgelegt werden ob und ab welchem Alter eine Datei komp"& _ 
                "rimiert wird.")
        '
        'CheckedListBox_Path
        '
        Me.CheckedListBox_Path.BackColor = System.Drawing.SystemColors.Control
        Me.CheckedListBox_Path.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CheckedListBox_Path.CheckOnClick = true
        Me.CheckedListBox_Path.FormattingEnabled = true
        Me.CheckedListBox_Path.Items.AddRange(New Object() {"Vollständig", "Relativ", "Keine"})
        Me.CheckedListBox_Path.Location = New System.Drawing.Point(9, 153)
        Me.CheckedListBox_Path.Name = "CheckedListBox_Path"
        Me.CheckedListBox_Path.Size = New System.Drawing.Size(84, 45)
        Me.CheckedListBox_Path.TabIndex = 13
        Me.CheckedListBox_Path.ThreeDCheckBoxes = true
        Me.ToolTip.SetToolTip(Me.CheckedListBox_Path, "Hier kann ausgewählt werden in welcher Form die Pfadangaben der komprimierten Dat"& _ 
                "eien in das ZIP-Archiv geschrieben werden.")
        '
        'SuchString_TextBox
        '
        Me.SuchString_TextBox.AllowDrop = true
        Me.SuchString_TextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SuchString_TextBox.Location = New System.Drawing.Point(9, 80)
        Me.SuchString_TextBox.Name = "SuchString_TextBox"
        Me.SuchString_TextBox.Size = New System.Drawing.Size(451, 20)
        Me.SuchString_TextBox.TabIndex = 3
        Me.SuchString_TextBox.Text = "*.*"
        Me.ToolTip.SetToolTip(Me.SuchString_TextBox, "Auswahl der zu verarbeitenden Dateien.")
        '
        'CheckBox_SplitArchive
        '
        Me.CheckBox_SplitArchive.AutoSize = true
        Me.CheckBox_SplitArchive.Location = New System.Drawing.Point(9, 115)
        Me.CheckBox_SplitArchive.Name = "CheckBox_SplitArchive"
        Me.CheckBox_SplitArchive.Size = New System.Drawing.Size(86, 18)
        Me.CheckBox_SplitArchive.TabIndex = 11
        Me.CheckBox_SplitArchive.Text = "Archiv teilen"
        Me.ToolTip.SetToolTip(Me.CheckBox_SplitArchive, "Wenn dieses Feld markiert ist wird das Archiv wenn es eine bestimmte Grösse erre"& _ 
                "icht geteilt.")
        Me.CheckBox_SplitArchive.UseVisualStyleBackColor = true
        '
        'CheckBox_DeleteUnusedFolders
        '
        Me.CheckBox_DeleteUnusedFolders.AutoSize = true
        Me.CheckBox_DeleteUnusedFolders.Enabled = false
        Me.CheckBox_DeleteUnusedFolders.Location = New System.Drawing.Point(37, 91)
        Me.CheckBox_DeleteUnusedFolders.Name = "CheckBox_DeleteUnusedFolders"
        Me.CheckBox_DeleteUnusedFolders.Size = New System.Drawing.Size(168, 18)
        Me.CheckBox_DeleteUnusedFolders.TabIndex = 10
        Me.CheckBox_DeleteUnusedFolders.Text = "Leere Verzeichnisse löschen"
        Me.ToolTip.SetToolTip(Me.CheckBox_DeleteUnusedFolders, "Wenn dieses Feld markiert ist werden Verzeichnisse welche keine Dateien enthalte"& _ 
                "n gelöscht.")
        Me.CheckBox_DeleteUnusedFolders.UseVisualStyleBackColor = true
        '
        'SplitArchive_TextBox
        '
        Me.SplitArchive_TextBox.Enabled = false
        Me.SplitArchive_TextBox.Location = New System.Drawing.Point(98, 113)
        Me.SplitArchive_TextBox.Name = "SplitArchive_TextBox"
        Me.SplitArchive_TextBox.Size = New System.Drawing.Size(68, 20)
        Me.SplitArchive_TextBox.TabIndex = 12
        Me.SplitArchive_TextBox.Text = "524288"
        Me.SplitArchive_TextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip.SetToolTip(Me.SplitArchive_TextBox, "Angabe zur Grösse der zu Erstellenden Teile des Archives.")
        '
        'ZIPFileName_TextBox
        '
        Me.ZIPFileName_TextBox.AllowDrop = true
        Me.ZIPFileName_TextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ZIPFileName_TextBox.Location = New System.Drawing.Point(5, 60)
        Me.ZIPFileName_TextBox.Name = "ZIPFileName_TextBox"
        Me.ZIPFileName_TextBox.Size = New System.Drawing.Size(451, 20)
        Me.ZIPFileName_TextBox.TabIndex = 6
        Me.ZIPFileName_TextBox.Text = "CompressIT_Archiv.zip"
        Me.ToolTip.SetToolTip(Me.ZIPFileName_TextBox, "Angabe des Dateinamens des zu erstellenden Archives.")
        '
        'CheckBox_Replace
        '
        Me.CheckBox_Replace.AutoSize = true
        Me.CheckBox_Replace.Location = New System.Drawing.Point(257, 180)
        Me.CheckBox_Replace.Name = "CheckBox_Replace"
        Me.CheckBox_Replace.Size = New System.Drawing.Size(171, 18)
        Me.CheckBox_Replace.TabIndex = 22
        Me.CheckBox_Replace.Text = "Bestehendes Archiv ersetzen"
        Me.ToolTip.SetToolTip(Me.CheckBox_Replace, "Wenn dieses Feld markiert ist werden bestehende Archivdateien ersetzt. Ansonsten "& _ 
                "werden die Dateien zu dem bestehenden Archiv hinzugefügt.")
        Me.CheckBox_Replace.UseVisualStyleBackColor = true
        '
        'StartFolder_Label
        '
        Me.StartFolder_Label.AutoSize = true
        Me.StartFolder_Label.Location = New System.Drawing.Point(6, 23)
        Me.StartFolder_Label.Name = "StartFolder_Label"
        Me.StartFolder_Label.Size = New System.Drawing.Size(166, 14)
        Me.StartFolder_Label.TabIndex = 3
        Me.StartFolder_Label.Text = "Zu durchsuchendes Verzeichnis"
        '
        'Optionen
        '
        Me.Optionen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Optionen.Controls.Add(Me.CheckBox_Replace)
        Me.Optionen.Controls.Add(Me.SplitArchive_Label)
        Me.Optionen.Controls.Add(Me.SplitArchive_TextBox)
        Me.Optionen.Controls.Add(Me.CheckBox_DeleteUnusedFolders)
        Me.Optionen.Controls.Add(Me.CheckBox_SplitArchive)
        Me.Optionen.Controls.Add(Me.CheckBox_RecycleBin)
        Me.Optionen.Controls.Add(Me.FileOptionen)
        Me.Optionen.Controls.Add(Me.Label_Path)
        Me.Optionen.Controls.Add(Me.CheckedListBox_Path)
        Me.Optionen.Controls.Add(Me.CheckBox_SubFolder)
        Me.Optionen.Controls.Add(Me.CheckBox_DeleteFiles)
        Me.Optionen.Location = New System.Drawing.Point(12, 291)
        Me.Optionen.Name = "Optionen"
        Me.Optionen.Size = New System.Drawing.Size(470, 206)
        Me.Optionen.TabIndex = 8
        Me.Optionen.TabStop = false
        Me.Optionen.Text = "Optionen"
        '
        'SplitArchive_Label
        '
        Me.SplitArchive_Label.AutoSize = true
        Me.SplitArchive_Label.Enabled = false
        Me.SplitArchive_Label.Location = New System.Drawing.Point(172, 116)
        Me.SplitArchive_Label.Name = "SplitArchive_Label"
        Me.SplitArchive_Label.Size = New System.Drawing.Size(19, 14)
        Me.SplitArchive_Label.TabIndex = 21
        Me.SplitArchive_Label.Text = "kB"
        '
        'Label_Path
        '
        Me.Label_Path.AutoSize = true
        Me.Label_Path.Location = New System.Drawing.Point(9, 136)
        Me.Label_Path.Name = "Label_Path"
        Me.Label_Path.Size = New System.Drawing.Size(71, 14)
        Me.Label_Path.TabIndex = 10
        Me.Label_Path.Text = "Pfadangaben"
        '
        'ZielFolder_Label
        '
        Me.ZielFolder_Label.AutoSize = true
        Me.ZielFolder_Label.Location = New System.Drawing.Point(2, 3)
        Me.ZielFolder_Label.Name = "ZielFolder_Label"
        Me.ZielFolder_Label.Size = New System.Drawing.Size(80, 14)
        Me.ZielFolder_Label.TabIndex = 10
        Me.ZielFolder_Label.Text = "Zielverzeichnis"
        '
        'SuchString_Label
        '
        Me.SuchString_Label.AutoSize = true
        Me.SuchString_Label.Location = New System.Drawing.Point(6, 63)
        Me.SuchString_Label.Name = "SuchString_Label"
        Me.SuchString_Label.Size = New System.Drawing.Size(82, 14)
        Me.SuchString_Label.TabIndex = 13
        Me.SuchString_Label.Text = "Dateisuchstring"
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(12, 518)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(470, 10)
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar.TabIndex = 15
        Me.ProgressBar.Visible = false
        '
        'ProgressBar_Label
        '
        Me.ProgressBar_Label.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.ProgressBar_Label.AutoSize = true
        Me.ProgressBar_Label.Location = New System.Drawing.Point(12, 501)
        Me.ProgressBar_Label.Name = "ProgressBar_Label"
        Me.ProgressBar_Label.Size = New System.Drawing.Size(44, 14)
        Me.ProgressBar_Label.TabIndex = 16
        Me.ProgressBar_Label.Text = "Bereit..."
        Me.ProgressBar_Label.Visible = false
        '
        'ZIPFileName_Label
        '
        Me.ZIPFileName_Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ZIPFileName_Label.AutoSize = true
        Me.ZIPFileName_Label.Location = New System.Drawing.Point(2, 43)
        Me.ZIPFileName_Label.Name = "ZIPFileName_Label"
        Me.ZIPFileName_Label.Size = New System.Drawing.Size(221, 14)
        Me.ZIPFileName_Label.TabIndex = 18
        Me.ZIPFileName_Label.Text = "Dateiname des zu erstellenden ZIP-Archives"
        '
        'TabControl_Ziel
        '
        Me.TabControl_Ziel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TabControl_Ziel.Controls.Add(Me.TabPage_Folder)
        Me.TabControl_Ziel.Controls.Add(Me.TabPage_SingleFiles)
        Me.TabControl_Ziel.Location = New System.Drawing.Point(12, 165)
        Me.TabControl_Ziel.Name = "TabControl_Ziel"
        Me.TabControl_Ziel.SelectedIndex = 0
        Me.TabControl_Ziel.Size = New System.Drawing.Size(470, 120)
        Me.TabControl_Ziel.TabIndex = 4
        '
        'TabPage_Folder
        '
        Me.TabPage_Folder.Controls.Add(Me.ZIPFileName_TextBox)
        Me.TabPage_Folder.Controls.Add(Me.ZielFolder_Label)
        Me.TabPage_Folder.Controls.Add(Me.ZIPFileName_Label)
        Me.TabPage_Folder.Controls.Add(Me.ZielFolder_TextBox)
        Me.TabPage_Folder.Controls.Add(Me.ZielFolder_Button)
        Me.TabPage_Folder.Location = New System.Drawing.Point(4, 23)
        Me.TabPage_Folder.Name = "TabPage_Folder"
        Me.TabPage_Folder.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Folder.Size = New System.Drawing.Size(462, 93)
        Me.TabPage_Folder.TabIndex = 0
        Me.TabPage_Folder.Text = "Archiv mit allen Dateien"
        Me.TabPage_Folder.UseVisualStyleBackColor = true
        '
        'TabPage_SingleFiles
        '
        Me.TabPage_SingleFiles.Controls.Add(Me.SingleZip_Label)
        Me.TabPage_SingleFiles.Controls.Add(Me.SingleZIP_ComboBox)
        Me.TabPage_SingleFiles.Location = New System.Drawing.Point(4, 23)
        Me.TabPage_SingleFiles.Name = "TabPage_SingleFiles"
        Me.TabPage_SingleFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_SingleFiles.Size = New System.Drawing.Size(462, 93)
        Me.TabPage_SingleFiles.TabIndex = 1
        Me.TabPage_SingleFiles.Text = "Einzelne ZIP-Dateien erstellen"
        Me.TabPage_SingleFiles.UseVisualStyleBackColor = true
        '
        'SingleZip_Label
        '
        Me.SingleZip_Label.AutoSize = true
        Me.SingleZip_Label.Location = New System.Drawing.Point(2, 3)
        Me.SingleZip_Label.Name = "SingleZip_Label"
        Me.SingleZip_Label.Size = New System.Drawing.Size(123, 14)
        Me.SingleZip_Label.TabIndex = 1
        Me.SingleZip_Label.Text = "Art der Archiverstellung"
        '
        'SingleZIP_ComboBox
        '
        Me.SingleZIP_ComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SingleZIP_ComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.SingleZIP_ComboBox.FormattingEnabled = true
        Me.SingleZIP_ComboBox.Items.AddRange(New Object() {"Ein Archiv für jede Datei (Dateiname.Dateierweiterung.zip)", "Ein Archiv für jedes Verzeichnis (Verzeichnisname.zip)"})
        Me.SingleZIP_ComboBox.Location = New System.Drawing.Point(2, 20)
        Me.SingleZIP_ComboBox.Name = "SingleZIP_ComboBox"
        Me.SingleZIP_ComboBox.Size = New System.Drawing.Size(451, 22)
        Me.SingleZIP_ComboBox.TabIndex = 4
        Me.SingleZIP_ComboBox.Text = "Ein Archiv für jede Datei (Dateiname.Dateierweiterung.zip)"
        '
        'Search_GroupBox
        '
        Me.Search_GroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Search_GroupBox.Controls.Add(Me.StartFolder_Label)
        Me.Search_GroupBox.Controls.Add(Me.StartFolder_TextBox)
        Me.Search_GroupBox.Controls.Add(Me.StartFolder_Button)
        Me.Search_GroupBox.Controls.Add(Me.SuchString_Label)
        Me.Search_GroupBox.Controls.Add(Me.SuchString_TextBox)
        Me.Search_GroupBox.Location = New System.Drawing.Point(12, 35)
        Me.Search_GroupBox.Name = "Search_GroupBox"
        Me.Search_GroupBox.Size = New System.Drawing.Size(470, 120)
        Me.Search_GroupBox.TabIndex = 22
        Me.Search_GroupBox.TabStop = false
        Me.Search_GroupBox.Text = "Suchoptionen"
        '
        'CompressIT
        '
        Me.AcceptButton = Me.Button_Start
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 14!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 555)
        Me.Controls.Add(Me.Search_GroupBox)
        Me.Controls.Add(Me.TabControl_Ziel)
        Me.Controls.Add(Me.ProgressBar_Label)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.Optionen)
        Me.Controls.Add(Me.Button_Start)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.MinimumSize = New System.Drawing.Size(502, 495)
        Me.Name = "CompressIT"
        Me.Text = "CompressIT"
        Me.MenuStrip.ResumeLayout(false)
        Me.MenuStrip.PerformLayout
        Me.StatusStrip.ResumeLayout(false)
        Me.StatusStrip.PerformLayout
        Me.FileOptionen.ResumeLayout(false)
        Me.FileOptionen.PerformLayout
        Me.Optionen.ResumeLayout(false)
        Me.Optionen.PerformLayout
        Me.TabControl_Ziel.ResumeLayout(false)
        Me.TabPage_Folder.ResumeLayout(false)
        Me.TabPage_Folder.PerformLayout
        Me.TabPage_SingleFiles.ResumeLayout(false)
        Me.TabPage_SingleFiles.PerformLayout
        Me.Search_GroupBox.ResumeLayout(false)
        Me.Search_GroupBox.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
End Class
