Partial Class formMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Scheme0 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formMain))
        Me.GroupBoxMain = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.optCountryCodePlus = New Janus.Windows.EditControls.UIRadioButton()
        Me.VisualStyleManager1 = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.optCountryCodeOnly = New Janus.Windows.EditControls.UIRadioButton()
        Me.optCountryCode00 = New Janus.Windows.EditControls.UIRadioButton()
        Me.upDaysActivity = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.chkFromActivity = New Janus.Windows.EditControls.UICheckBox()
        Me.lblDaysinthfuture = New System.Windows.Forms.Label()
        Me.optAllContacts = New Janus.Windows.EditControls.UIRadioButton()
        Me.optCurrentContact = New Janus.Windows.EditControls.UIRadioButton()
        Me.cmdActivityUsers = New Janus.Windows.EditControls.UIButton()
        Me.chkAddBirthdayToDo = New Janus.Windows.EditControls.UICheckBox()
        Me.chkSuppressCountryCode = New Janus.Windows.EditControls.UICheckBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.comboOutlookFolderTask = New Janus.Windows.EditControls.UIComboBox()
        Me.comboOutlookFolderCalendar = New Janus.Windows.EditControls.UIComboBox()
        Me.cmdActivityTypes = New Janus.Windows.EditControls.UIButton()
        Me.optGroup = New Janus.Windows.EditControls.UIRadioButton()
        Me.ComboActivityDateEnd = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.labelActivityDateEnd = New System.Windows.Forms.Label()
        Me.udHistory = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.chkLastHistories = New Janus.Windows.EditControls.UICheckBox()
        Me.LabelEntriesHistory = New System.Windows.Forms.Label()
        Me.udNotes = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.chkLastNotes = New Janus.Windows.EditControls.UICheckBox()
        Me.LabelEntriesNotes = New System.Windows.Forms.Label()
        Me.optCurrentLookUp = New Janus.Windows.EditControls.UIRadioButton()
        Me.comboGroup = New Janus.Windows.EditControls.UIComboBox()
        Me.CheckBoxAddContacts = New Janus.Windows.EditControls.UICheckBox()
        Me.CheckboxLeadingZeros = New Janus.Windows.EditControls.UICheckBox()
        Me.ComboActivityDate = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.labelActivityDate = New System.Windows.Forms.Label()
        Me.CheckBoxAddActivities = New Janus.Windows.EditControls.UICheckBox()
        Me.ComboHistoryDate = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.LabelHistoryDate = New System.Windows.Forms.Label()
        Me.CheckBoxAddHistory = New Janus.Windows.EditControls.UICheckBox()
        Me.ComboNotesDate = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.cmdRefresh = New Janus.Windows.EditControls.UIButton()
        Me.LabelNotesDate = New System.Windows.Forms.Label()
        Me.CheckBoxAddNotes = New Janus.Windows.EditControls.UICheckBox()
        Me.CheckBoxSetMarks = New Janus.Windows.EditControls.UICheckBox()
        Me.ComboOutlookFolder = New Janus.Windows.EditControls.UIComboBox()
        Me.lblNFR = New System.Windows.Forms.Label()
        Me.cmdManual = New Janus.Windows.EditControls.UIButton()
        Me.cmdUpdate = New Janus.Windows.EditControls.UIButton()
        Me.cmdOutlookDelete = New Janus.Windows.EditControls.UIButton()
        Me.cmdOutlookExport = New Janus.Windows.EditControls.UIButton()
        Me.GridField = New Janus.Windows.GridEX.GridEX()
        Me.MainTab = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmdLangDeutsch = New Janus.Windows.EditControls.UIButton()
        Me.cmdLangEnglish = New Janus.Windows.EditControls.UIButton()
        Me.cmdProgressBreak = New Janus.Windows.EditControls.UIButton()
        Me.ProgressBarMain = New Janus.Windows.EditControls.UIProgressBar()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.cmdFieldSave = New Janus.Windows.EditControls.UIButton()
        Me.cmdFieldDefSave = New Janus.Windows.EditControls.UIButton()
        Me.cmdFieldLoad = New Janus.Windows.EditControls.UIButton()
        Me.UiTabPage5 = New Janus.Windows.UI.Tab.UITabPage()
        Me.cmdRegister = New Janus.Windows.EditControls.UIButton()
        Me.EditBoxRegKey = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.EditBoxRegName3 = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.EditBoxRegName2 = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.EditBoxRegName1 = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.LabelRegkey = New System.Windows.Forms.Label()
        Me.LabelRegName3 = New System.Windows.Forms.Label()
        Me.LabelRegName2 = New System.Windows.Forms.Label()
        Me.LabelRegName1 = New System.Windows.Forms.Label()
        Me.LabelRegistered = New System.Windows.Forms.Label()
        Me.UiTabPage6 = New Janus.Windows.UI.Tab.UITabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblKontakt = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.cmdMail = New Janus.Windows.EditControls.UIButton()
        Me.cmdHomePage = New Janus.Windows.EditControls.UIButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.linkeMail = New System.Windows.Forms.LinkLabel()
        Me.linkWebsite = New System.Windows.Forms.LinkLabel()
        Me.TimerProgress = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.TimerStart = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.GroupBoxMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxMain.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTab.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        Me.UiTabPage5.SuspendLayout()
        Me.UiTabPage6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBoxMain
        '
        Me.GroupBoxMain.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBoxMain.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.PanelInherit
        Me.GroupBoxMain.Controls.Add(Me.UiGroupBox1)
        Me.GroupBoxMain.Controls.Add(Me.upDaysActivity)
        Me.GroupBoxMain.Controls.Add(Me.chkFromActivity)
        Me.GroupBoxMain.Controls.Add(Me.lblDaysinthfuture)
        Me.GroupBoxMain.Controls.Add(Me.optAllContacts)
        Me.GroupBoxMain.Controls.Add(Me.optCurrentContact)
        Me.GroupBoxMain.Controls.Add(Me.cmdActivityUsers)
        Me.GroupBoxMain.Controls.Add(Me.chkAddBirthdayToDo)
        Me.GroupBoxMain.Controls.Add(Me.chkSuppressCountryCode)
        Me.GroupBoxMain.Controls.Add(Me.PictureBox4)
        Me.GroupBoxMain.Controls.Add(Me.PictureBox3)
        Me.GroupBoxMain.Controls.Add(Me.PictureBox2)
        Me.GroupBoxMain.Controls.Add(Me.comboOutlookFolderTask)
        Me.GroupBoxMain.Controls.Add(Me.comboOutlookFolderCalendar)
        Me.GroupBoxMain.Controls.Add(Me.cmdActivityTypes)
        Me.GroupBoxMain.Controls.Add(Me.optGroup)
        Me.GroupBoxMain.Controls.Add(Me.ComboActivityDateEnd)
        Me.GroupBoxMain.Controls.Add(Me.labelActivityDateEnd)
        Me.GroupBoxMain.Controls.Add(Me.udHistory)
        Me.GroupBoxMain.Controls.Add(Me.chkLastHistories)
        Me.GroupBoxMain.Controls.Add(Me.LabelEntriesHistory)
        Me.GroupBoxMain.Controls.Add(Me.udNotes)
        Me.GroupBoxMain.Controls.Add(Me.chkLastNotes)
        Me.GroupBoxMain.Controls.Add(Me.LabelEntriesNotes)
        Me.GroupBoxMain.Controls.Add(Me.optCurrentLookUp)
        Me.GroupBoxMain.Controls.Add(Me.comboGroup)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxAddContacts)
        Me.GroupBoxMain.Controls.Add(Me.CheckboxLeadingZeros)
        Me.GroupBoxMain.Controls.Add(Me.ComboActivityDate)
        Me.GroupBoxMain.Controls.Add(Me.labelActivityDate)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxAddActivities)
        Me.GroupBoxMain.Controls.Add(Me.ComboHistoryDate)
        Me.GroupBoxMain.Controls.Add(Me.LabelHistoryDate)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxAddHistory)
        Me.GroupBoxMain.Controls.Add(Me.ComboNotesDate)
        Me.GroupBoxMain.Controls.Add(Me.cmdRefresh)
        Me.GroupBoxMain.Controls.Add(Me.LabelNotesDate)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxAddNotes)
        Me.GroupBoxMain.Controls.Add(Me.CheckBoxSetMarks)
        Me.GroupBoxMain.Controls.Add(Me.ComboOutlookFolder)
        Me.GroupBoxMain.Controls.Add(Me.lblNFR)
        Me.GroupBoxMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxMain.ForeColor = System.Drawing.Color.Blue
        Me.GroupBoxMain.Icon = CType(resources.GetObject("GroupBoxMain.Icon"), System.Drawing.Icon)
        Me.GroupBoxMain.ImageSize = New System.Drawing.Size(32, 32)
        Me.GroupBoxMain.Location = New System.Drawing.Point(8, 12)
        Me.GroupBoxMain.Name = "GroupBoxMain"
        Me.GroupBoxMain.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.GroupBoxMain.Size = New System.Drawing.Size(616, 508)
        Me.GroupBoxMain.TabIndex = 0
        Me.GroupBoxMain.Text = "Outlook Kontakt Ordner wählen"
        Me.GroupBoxMain.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.VS2005
        Me.GroupBoxMain.VisualStyleManager = Me.VisualStyleManager1
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.UiGroupBox1.BorderColor = System.Drawing.Color.Transparent
        Me.UiGroupBox1.Controls.Add(Me.optCountryCodePlus)
        Me.UiGroupBox1.Controls.Add(Me.optCountryCodeOnly)
        Me.UiGroupBox1.Controls.Add(Me.optCountryCode00)
        Me.UiGroupBox1.Location = New System.Drawing.Point(24, 353)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.UiGroupBox1.Size = New System.Drawing.Size(560, 24)
        Me.UiGroupBox1.TabIndex = 39
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManager1
        '
        'optCountryCodePlus
        '
        Me.optCountryCodePlus.BackColor = System.Drawing.Color.Transparent
        Me.optCountryCodePlus.Checked = True
        Me.optCountryCodePlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCountryCodePlus.ForeColor = System.Drawing.Color.Black
        Me.optCountryCodePlus.Location = New System.Drawing.Point(4, 0)
        Me.optCountryCodePlus.Name = "optCountryCodePlus"
        Me.optCountryCodePlus.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.optCountryCodePlus.Size = New System.Drawing.Size(140, 23)
        Me.optCountryCodePlus.TabIndex = 0
        Me.optCountryCodePlus.TabStop = True
        Me.optCountryCodePlus.Text = "Ländervorwahl mit +"
        Me.optCountryCodePlus.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.optCountryCodePlus.VisualStyleManager = Me.VisualStyleManager1
        '
        'VisualStyleManager1
        '
        Scheme0.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        Scheme0.Name = "Scheme0"
        Scheme0.OfficeColorScheme = Janus.Windows.Common.OfficeColorScheme.Black
        Scheme0.OfficeCustomColor = System.Drawing.Color.Empty
        Scheme0.VisualStyle = Janus.Windows.Common.VisualStyle.Office2007
        Me.VisualStyleManager1.ColorSchemes.Add(Scheme0)
        '
        'optCountryCodeOnly
        '
        Me.optCountryCodeOnly.BackColor = System.Drawing.Color.Transparent
        Me.optCountryCodeOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCountryCodeOnly.ForeColor = System.Drawing.Color.Black
        Me.optCountryCodeOnly.Location = New System.Drawing.Point(336, 0)
        Me.optCountryCodeOnly.Name = "optCountryCodeOnly"
        Me.optCountryCodeOnly.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.optCountryCodeOnly.Size = New System.Drawing.Size(152, 23)
        Me.optCountryCodeOnly.TabIndex = 2
        Me.optCountryCodeOnly.Text = "Nur Ländervorwahl"
        Me.optCountryCodeOnly.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.optCountryCodeOnly.VisualStyleManager = Me.VisualStyleManager1
        '
        'optCountryCode00
        '
        Me.optCountryCode00.BackColor = System.Drawing.Color.Transparent
        Me.optCountryCode00.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCountryCode00.ForeColor = System.Drawing.Color.Black
        Me.optCountryCode00.Location = New System.Drawing.Point(160, 0)
        Me.optCountryCode00.Name = "optCountryCode00"
        Me.optCountryCode00.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.optCountryCode00.Size = New System.Drawing.Size(152, 23)
        Me.optCountryCode00.TabIndex = 1
        Me.optCountryCode00.Text = "Ländervorwahl mit 00"
        Me.optCountryCode00.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.optCountryCode00.VisualStyleManager = Me.VisualStyleManager1
        '
        'upDaysActivity
        '
        Me.upDaysActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.upDaysActivity.Location = New System.Drawing.Point(379, 426)
        Me.upDaysActivity.Maximum = 1000
        Me.upDaysActivity.Name = "upDaysActivity"
        Me.upDaysActivity.Size = New System.Drawing.Size(48, 21)
        Me.upDaysActivity.TabIndex = 27
        Me.upDaysActivity.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.upDaysActivity.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.upDaysActivity.VisualStyleManager = Me.VisualStyleManager1
        '
        'chkFromActivity
        '
        Me.chkFromActivity.BackColor = System.Drawing.Color.Transparent
        Me.chkFromActivity.Checked = True
        Me.chkFromActivity.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFromActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFromActivity.ForeColor = System.Drawing.Color.Black
        Me.chkFromActivity.Location = New System.Drawing.Point(176, 429)
        Me.chkFromActivity.Name = "chkFromActivity"
        Me.chkFromActivity.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.chkFromActivity.Size = New System.Drawing.Size(192, 16)
        Me.chkFromActivity.TabIndex = 26
        Me.chkFromActivity.Text = "oder vom aktuellen Datum bis  "
        Me.chkFromActivity.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.chkFromActivity.VisualStyleManager = Me.VisualStyleManager1
        '
        'lblDaysinthfuture
        '
        Me.lblDaysinthfuture.BackColor = System.Drawing.Color.Transparent
        Me.lblDaysinthfuture.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDaysinthfuture.ForeColor = System.Drawing.Color.Black
        Me.lblDaysinthfuture.Location = New System.Drawing.Point(440, 429)
        Me.lblDaysinthfuture.Name = "lblDaysinthfuture"
        Me.lblDaysinthfuture.Size = New System.Drawing.Size(144, 16)
        Me.lblDaysinthfuture.TabIndex = 28
        Me.lblDaysinthfuture.Text = "Tage in die Zukunft"
        '
        'optAllContacts
        '
        Me.optAllContacts.BackColor = System.Drawing.Color.Transparent
        Me.optAllContacts.Checked = True
        Me.optAllContacts.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAllContacts.ForeColor = System.Drawing.Color.Black
        Me.optAllContacts.Location = New System.Drawing.Point(32, 130)
        Me.optAllContacts.Name = "optAllContacts"
        Me.optAllContacts.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.optAllContacts.Size = New System.Drawing.Size(96, 23)
        Me.optAllContacts.TabIndex = 4
        Me.optAllContacts.TabStop = True
        Me.optAllContacts.Text = "Alle Kontakte"
        Me.optAllContacts.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.optAllContacts.VisualStyleManager = Me.VisualStyleManager1
        '
        'optCurrentContact
        '
        Me.optCurrentContact.BackColor = System.Drawing.Color.Transparent
        Me.optCurrentContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCurrentContact.ForeColor = System.Drawing.Color.Black
        Me.optCurrentContact.Location = New System.Drawing.Point(245, 130)
        Me.optCurrentContact.Name = "optCurrentContact"
        Me.optCurrentContact.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.optCurrentContact.Size = New System.Drawing.Size(118, 23)
        Me.optCurrentContact.TabIndex = 6
        Me.optCurrentContact.Text = "Aktueller Kontakt"
        Me.optCurrentContact.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.optCurrentContact.VisualStyleManager = Me.VisualStyleManager1
        '
        'cmdActivityUsers
        '
        Me.cmdActivityUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdActivityUsers.Icon = CType(resources.GetObject("cmdActivityUsers.Icon"), System.Drawing.Icon)
        Me.cmdActivityUsers.Location = New System.Drawing.Point(296, 453)
        Me.cmdActivityUsers.Name = "cmdActivityUsers"
        Me.cmdActivityUsers.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdActivityUsers.Size = New System.Drawing.Size(224, 21)
        Me.cmdActivityUsers.StateStyles.FormatStyle.ForeColor = System.Drawing.Color.Black
        Me.cmdActivityUsers.TabIndex = 29
        Me.cmdActivityUsers.Text = "Users"
        Me.cmdActivityUsers.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdActivityUsers.VisualStyleManager = Me.VisualStyleManager1
        '
        'chkAddBirthdayToDo
        '
        Me.chkAddBirthdayToDo.BackColor = System.Drawing.Color.Transparent
        Me.chkAddBirthdayToDo.Checked = True
        Me.chkAddBirthdayToDo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddBirthdayToDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddBirthdayToDo.ForeColor = System.Drawing.Color.Black
        Me.chkAddBirthdayToDo.Location = New System.Drawing.Point(28, 485)
        Me.chkAddBirthdayToDo.Name = "chkAddBirthdayToDo"
        Me.chkAddBirthdayToDo.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.chkAddBirthdayToDo.Size = New System.Drawing.Size(332, 16)
        Me.chkAddBirthdayToDo.TabIndex = 30
        Me.chkAddBirthdayToDo.Text = "Kontakt Geburtstag als Tätigkeit anlegen"
        Me.chkAddBirthdayToDo.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.chkAddBirthdayToDo.VisualStyleManager = Me.VisualStyleManager1
        '
        'chkSuppressCountryCode
        '
        Me.chkSuppressCountryCode.BackColor = System.Drawing.Color.Transparent
        Me.chkSuppressCountryCode.Checked = True
        Me.chkSuppressCountryCode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSuppressCountryCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSuppressCountryCode.ForeColor = System.Drawing.Color.Black
        Me.chkSuppressCountryCode.Location = New System.Drawing.Point(28, 335)
        Me.chkSuppressCountryCode.Name = "chkSuppressCountryCode"
        Me.chkSuppressCountryCode.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.chkSuppressCountryCode.Size = New System.Drawing.Size(268, 16)
        Me.chkSuppressCountryCode.TabIndex = 20
        Me.chkSuppressCountryCode.Text = "Ländervorwahlen unterdrücken"
        Me.chkSuppressCountryCode.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.chkSuppressCountryCode.VisualStyleManager = Me.VisualStyleManager1
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(8, 90)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 38
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(8, 67)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 37
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 41)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 36
        Me.PictureBox2.TabStop = False
        '
        'comboOutlookFolderTask
        '
        Me.comboOutlookFolderTask.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.comboOutlookFolderTask.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboOutlookFolderTask.ForeColor = System.Drawing.Color.Black
        Me.comboOutlookFolderTask.Location = New System.Drawing.Point(32, 89)
        Me.comboOutlookFolderTask.Name = "comboOutlookFolderTask"
        Me.comboOutlookFolderTask.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.comboOutlookFolderTask.Size = New System.Drawing.Size(544, 21)
        Me.comboOutlookFolderTask.TabIndex = 2
        Me.comboOutlookFolderTask.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.comboOutlookFolderTask.VisualStyleManager = Me.VisualStyleManager1
        '
        'comboOutlookFolderCalendar
        '
        Me.comboOutlookFolderCalendar.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.comboOutlookFolderCalendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboOutlookFolderCalendar.ForeColor = System.Drawing.Color.Black
        Me.comboOutlookFolderCalendar.Location = New System.Drawing.Point(32, 64)
        Me.comboOutlookFolderCalendar.Name = "comboOutlookFolderCalendar"
        Me.comboOutlookFolderCalendar.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.comboOutlookFolderCalendar.Size = New System.Drawing.Size(544, 21)
        Me.comboOutlookFolderCalendar.TabIndex = 1
        Me.comboOutlookFolderCalendar.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.comboOutlookFolderCalendar.VisualStyleManager = Me.VisualStyleManager1
        '
        'cmdActivityTypes
        '
        Me.cmdActivityTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdActivityTypes.Icon = CType(resources.GetObject("cmdActivityTypes.Icon"), System.Drawing.Icon)
        Me.cmdActivityTypes.Location = New System.Drawing.Point(48, 453)
        Me.cmdActivityTypes.Name = "cmdActivityTypes"
        Me.cmdActivityTypes.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdActivityTypes.Size = New System.Drawing.Size(232, 21)
        Me.cmdActivityTypes.StateStyles.FormatStyle.ForeColor = System.Drawing.Color.Black
        Me.cmdActivityTypes.TabIndex = 28
        Me.cmdActivityTypes.Text = "Typen"
        Me.cmdActivityTypes.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdActivityTypes.VisualStyleManager = Me.VisualStyleManager1
        '
        'optGroup
        '
        Me.optGroup.BackColor = System.Drawing.Color.Transparent
        Me.optGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGroup.ForeColor = System.Drawing.Color.Black
        Me.optGroup.Location = New System.Drawing.Point(368, 130)
        Me.optGroup.Name = "optGroup"
        Me.optGroup.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.optGroup.Size = New System.Drawing.Size(64, 23)
        Me.optGroup.TabIndex = 31
        Me.optGroup.Text = "Gruppe"
        Me.optGroup.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.optGroup.VisualStyleManager = Me.VisualStyleManager1
        '
        'ComboActivityDateEnd
        '
        Me.ComboActivityDateEnd.DropDownCalendar.OfficeColorScheme = Janus.Windows.CalendarCombo.OfficeColorScheme.Black
        Me.ComboActivityDateEnd.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.ComboActivityDateEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboActivityDateEnd.ForeColor = System.Drawing.Color.Black
        Me.ComboActivityDateEnd.Location = New System.Drawing.Point(414, 400)
        Me.ComboActivityDateEnd.Name = "ComboActivityDateEnd"
        Me.ComboActivityDateEnd.OfficeColorScheme = Janus.Windows.CalendarCombo.OfficeColorScheme.Black
        Me.ComboActivityDateEnd.ShowTodayButton = False
        Me.ComboActivityDateEnd.Size = New System.Drawing.Size(106, 21)
        Me.ComboActivityDateEnd.TabIndex = 25
        Me.ComboActivityDateEnd.Value = New Date(2007, 7, 20, 0, 0, 0, 0)
        Me.ComboActivityDateEnd.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.ComboActivityDateEnd.VisualStyleManager = Me.VisualStyleManager1
        '
        'labelActivityDateEnd
        '
        Me.labelActivityDateEnd.BackColor = System.Drawing.Color.Transparent
        Me.labelActivityDateEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelActivityDateEnd.ForeColor = System.Drawing.Color.Black
        Me.labelActivityDateEnd.Location = New System.Drawing.Point(294, 404)
        Me.labelActivityDateEnd.Name = "labelActivityDateEnd"
        Me.labelActivityDateEnd.Size = New System.Drawing.Size(104, 16)
        Me.labelActivityDateEnd.TabIndex = 24
        Me.labelActivityDateEnd.Text = "Tätigkeiten bis"
        '
        'udHistory
        '
        Me.udHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udHistory.Location = New System.Drawing.Point(414, 283)
        Me.udHistory.Maximum = 10000
        Me.udHistory.Name = "udHistory"
        Me.udHistory.Size = New System.Drawing.Size(48, 21)
        Me.udHistory.TabIndex = 18
        Me.udHistory.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.udHistory.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.udHistory.VisualStyleManager = Me.VisualStyleManager1
        '
        'chkLastHistories
        '
        Me.chkLastHistories.BackColor = System.Drawing.Color.Transparent
        Me.chkLastHistories.Checked = True
        Me.chkLastHistories.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLastHistories.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLastHistories.ForeColor = System.Drawing.Color.Black
        Me.chkLastHistories.Location = New System.Drawing.Point(294, 287)
        Me.chkLastHistories.Name = "chkLastHistories"
        Me.chkLastHistories.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.chkLastHistories.Size = New System.Drawing.Size(112, 16)
        Me.chkLastHistories.TabIndex = 17
        Me.chkLastHistories.Text = "oder die letzten"
        Me.chkLastHistories.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.chkLastHistories.VisualStyleManager = Me.VisualStyleManager1
        '
        'LabelEntriesHistory
        '
        Me.LabelEntriesHistory.BackColor = System.Drawing.Color.Transparent
        Me.LabelEntriesHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelEntriesHistory.ForeColor = System.Drawing.Color.Black
        Me.LabelEntriesHistory.Location = New System.Drawing.Point(478, 287)
        Me.LabelEntriesHistory.Name = "LabelEntriesHistory"
        Me.LabelEntriesHistory.Size = New System.Drawing.Size(65, 16)
        Me.LabelEntriesHistory.TabIndex = 26
        Me.LabelEntriesHistory.Text = "Einträge"
        '
        'udNotes
        '
        Me.udNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udNotes.Location = New System.Drawing.Point(414, 235)
        Me.udNotes.Maximum = 10000
        Me.udNotes.Name = "udNotes"
        Me.udNotes.Size = New System.Drawing.Size(48, 21)
        Me.udNotes.TabIndex = 14
        Me.udNotes.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.udNotes.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.udNotes.VisualStyleManager = Me.VisualStyleManager1
        '
        'chkLastNotes
        '
        Me.chkLastNotes.BackColor = System.Drawing.Color.Transparent
        Me.chkLastNotes.Checked = True
        Me.chkLastNotes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLastNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLastNotes.ForeColor = System.Drawing.Color.Black
        Me.chkLastNotes.Location = New System.Drawing.Point(294, 239)
        Me.chkLastNotes.Name = "chkLastNotes"
        Me.chkLastNotes.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.chkLastNotes.Size = New System.Drawing.Size(112, 16)
        Me.chkLastNotes.TabIndex = 13
        Me.chkLastNotes.Text = "oder die letzten"
        Me.chkLastNotes.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.chkLastNotes.VisualStyleManager = Me.VisualStyleManager1
        '
        'LabelEntriesNotes
        '
        Me.LabelEntriesNotes.BackColor = System.Drawing.Color.Transparent
        Me.LabelEntriesNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelEntriesNotes.ForeColor = System.Drawing.Color.Black
        Me.LabelEntriesNotes.Location = New System.Drawing.Point(478, 239)
        Me.LabelEntriesNotes.Name = "LabelEntriesNotes"
        Me.LabelEntriesNotes.Size = New System.Drawing.Size(65, 16)
        Me.LabelEntriesNotes.TabIndex = 23
        Me.LabelEntriesNotes.Text = "Einträge"
        '
        'optCurrentLookUp
        '
        Me.optCurrentLookUp.BackColor = System.Drawing.Color.Transparent
        Me.optCurrentLookUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCurrentLookUp.ForeColor = System.Drawing.Color.Black
        Me.optCurrentLookUp.Location = New System.Drawing.Point(131, 130)
        Me.optCurrentLookUp.Name = "optCurrentLookUp"
        Me.optCurrentLookUp.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.optCurrentLookUp.Size = New System.Drawing.Size(109, 23)
        Me.optCurrentLookUp.TabIndex = 5
        Me.optCurrentLookUp.Text = "Aktuelle Suche"
        Me.optCurrentLookUp.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.optCurrentLookUp.VisualStyleManager = Me.VisualStyleManager1
        '
        'comboGroup
        '
        Me.comboGroup.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.comboGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboGroup.ForeColor = System.Drawing.Color.Black
        Me.comboGroup.Location = New System.Drawing.Point(432, 130)
        Me.comboGroup.Name = "comboGroup"
        Me.comboGroup.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.comboGroup.Size = New System.Drawing.Size(144, 21)
        Me.comboGroup.TabIndex = 7
        Me.comboGroup.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.comboGroup.VisualStyleManager = Me.VisualStyleManager1
        '
        'CheckBoxAddContacts
        '
        Me.CheckBoxAddContacts.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAddContacts.Checked = True
        Me.CheckBoxAddContacts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAddContacts.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAddContacts.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxAddContacts.Location = New System.Drawing.Point(12, 165)
        Me.CheckBoxAddContacts.Name = "CheckBoxAddContacts"
        Me.CheckBoxAddContacts.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.CheckBoxAddContacts.Size = New System.Drawing.Size(564, 24)
        Me.CheckBoxAddContacts.TabIndex = 8
        Me.CheckBoxAddContacts.Text = "Act! Kontakte exportieren"
        Me.CheckBoxAddContacts.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.CheckBoxAddContacts.VisualStyleManager = Me.VisualStyleManager1
        '
        'CheckboxLeadingZeros
        '
        Me.CheckboxLeadingZeros.BackColor = System.Drawing.Color.Transparent
        Me.CheckboxLeadingZeros.Checked = True
        Me.CheckboxLeadingZeros.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckboxLeadingZeros.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckboxLeadingZeros.ForeColor = System.Drawing.Color.Black
        Me.CheckboxLeadingZeros.Location = New System.Drawing.Point(28, 311)
        Me.CheckboxLeadingZeros.Name = "CheckboxLeadingZeros"
        Me.CheckboxLeadingZeros.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.CheckboxLeadingZeros.Size = New System.Drawing.Size(332, 16)
        Me.CheckboxLeadingZeros.TabIndex = 19
        Me.CheckboxLeadingZeros.Text = "Führende Nullen in Ortsvorwahlen unterdrücken"
        Me.CheckboxLeadingZeros.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.CheckboxLeadingZeros.VisualStyleManager = Me.VisualStyleManager1
        '
        'ComboActivityDate
        '
        Me.ComboActivityDate.DropDownCalendar.OfficeColorScheme = Janus.Windows.CalendarCombo.OfficeColorScheme.Black
        Me.ComboActivityDate.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.ComboActivityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboActivityDate.ForeColor = System.Drawing.Color.Black
        Me.ComboActivityDate.Location = New System.Drawing.Point(176, 400)
        Me.ComboActivityDate.Name = "ComboActivityDate"
        Me.ComboActivityDate.OfficeColorScheme = Janus.Windows.CalendarCombo.OfficeColorScheme.Black
        Me.ComboActivityDate.ShowTodayButton = False
        Me.ComboActivityDate.Size = New System.Drawing.Size(104, 21)
        Me.ComboActivityDate.TabIndex = 23
        Me.ComboActivityDate.Value = New Date(2007, 7, 20, 0, 0, 0, 0)
        Me.ComboActivityDate.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.ComboActivityDate.VisualStyleManager = Me.VisualStyleManager1
        '
        'labelActivityDate
        '
        Me.labelActivityDate.BackColor = System.Drawing.Color.Transparent
        Me.labelActivityDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelActivityDate.ForeColor = System.Drawing.Color.Black
        Me.labelActivityDate.Location = New System.Drawing.Point(48, 404)
        Me.labelActivityDate.Name = "labelActivityDate"
        Me.labelActivityDate.Size = New System.Drawing.Size(126, 16)
        Me.labelActivityDate.TabIndex = 22
        Me.labelActivityDate.Text = "Tätigkeiten von"
        '
        'CheckBoxAddActivities
        '
        Me.CheckBoxAddActivities.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAddActivities.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAddActivities.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxAddActivities.ImageSize = New System.Drawing.Size(32, 32)
        Me.CheckBoxAddActivities.Location = New System.Drawing.Point(12, 380)
        Me.CheckBoxAddActivities.Name = "CheckBoxAddActivities"
        Me.CheckBoxAddActivities.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.CheckBoxAddActivities.Size = New System.Drawing.Size(252, 16)
        Me.CheckBoxAddActivities.TabIndex = 21
        Me.CheckBoxAddActivities.Text = "Act! Tätigkeiten  exportieren"
        Me.CheckBoxAddActivities.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.CheckBoxAddActivities.VisualStyleManager = Me.VisualStyleManager1
        '
        'ComboHistoryDate
        '
        Me.ComboHistoryDate.DropDownCalendar.OfficeColorScheme = Janus.Windows.CalendarCombo.OfficeColorScheme.Black
        Me.ComboHistoryDate.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.ComboHistoryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboHistoryDate.ForeColor = System.Drawing.Color.Black
        Me.ComboHistoryDate.Location = New System.Drawing.Point(176, 283)
        Me.ComboHistoryDate.Name = "ComboHistoryDate"
        Me.ComboHistoryDate.OfficeColorScheme = Janus.Windows.CalendarCombo.OfficeColorScheme.Black
        Me.ComboHistoryDate.ShowTodayButton = False
        Me.ComboHistoryDate.Size = New System.Drawing.Size(104, 21)
        Me.ComboHistoryDate.TabIndex = 16
        Me.ComboHistoryDate.Value = New Date(2007, 7, 20, 0, 0, 0, 0)
        Me.ComboHistoryDate.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.ComboHistoryDate.VisualStyleManager = Me.VisualStyleManager1
        '
        'LabelHistoryDate
        '
        Me.LabelHistoryDate.BackColor = System.Drawing.Color.Transparent
        Me.LabelHistoryDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHistoryDate.ForeColor = System.Drawing.Color.Black
        Me.LabelHistoryDate.Location = New System.Drawing.Point(48, 287)
        Me.LabelHistoryDate.Name = "LabelHistoryDate"
        Me.LabelHistoryDate.Size = New System.Drawing.Size(126, 16)
        Me.LabelHistoryDate.TabIndex = 15
        Me.LabelHistoryDate.Text = "Protokolle seit dem"
        '
        'CheckBoxAddHistory
        '
        Me.CheckBoxAddHistory.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAddHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAddHistory.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxAddHistory.ImageSize = New System.Drawing.Size(32, 32)
        Me.CheckBoxAddHistory.Location = New System.Drawing.Point(28, 263)
        Me.CheckBoxAddHistory.Name = "CheckBoxAddHistory"
        Me.CheckBoxAddHistory.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.CheckBoxAddHistory.Size = New System.Drawing.Size(328, 16)
        Me.CheckBoxAddHistory.TabIndex = 15
        Me.CheckBoxAddHistory.Text = "Act! Protokolle in den Kontakt Detailbereich  exportieren"
        Me.CheckBoxAddHistory.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.CheckBoxAddHistory.VisualStyleManager = Me.VisualStyleManager1
        '
        'ComboNotesDate
        '
        Me.ComboNotesDate.DropDownCalendar.OfficeColorScheme = Janus.Windows.CalendarCombo.OfficeColorScheme.Black
        Me.ComboNotesDate.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.ComboNotesDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboNotesDate.ForeColor = System.Drawing.Color.Black
        Me.ComboNotesDate.Location = New System.Drawing.Point(176, 235)
        Me.ComboNotesDate.Name = "ComboNotesDate"
        Me.ComboNotesDate.OfficeColorScheme = Janus.Windows.CalendarCombo.OfficeColorScheme.Black
        Me.ComboNotesDate.ShowTodayButton = False
        Me.ComboNotesDate.Size = New System.Drawing.Size(104, 21)
        Me.ComboNotesDate.TabIndex = 12
        Me.ComboNotesDate.Value = New Date(2007, 7, 20, 0, 0, 0, 0)
        Me.ComboNotesDate.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.ComboNotesDate.VisualStyleManager = Me.VisualStyleManager1
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Icon = CType(resources.GetObject("cmdRefresh.Icon"), System.Drawing.Icon)
        Me.cmdRefresh.Location = New System.Drawing.Point(584, 39)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdRefresh.Size = New System.Drawing.Size(24, 71)
        Me.cmdRefresh.TabIndex = 3
        Me.cmdRefresh.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdRefresh.VisualStyleManager = Me.VisualStyleManager1
        '
        'LabelNotesDate
        '
        Me.LabelNotesDate.BackColor = System.Drawing.Color.Transparent
        Me.LabelNotesDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNotesDate.ForeColor = System.Drawing.Color.Black
        Me.LabelNotesDate.Location = New System.Drawing.Point(48, 239)
        Me.LabelNotesDate.Name = "LabelNotesDate"
        Me.LabelNotesDate.Size = New System.Drawing.Size(120, 16)
        Me.LabelNotesDate.TabIndex = 11
        Me.LabelNotesDate.Text = "Notizen seit dem"
        '
        'CheckBoxAddNotes
        '
        Me.CheckBoxAddNotes.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAddNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAddNotes.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxAddNotes.ImageSize = New System.Drawing.Size(32, 32)
        Me.CheckBoxAddNotes.Location = New System.Drawing.Point(28, 215)
        Me.CheckBoxAddNotes.Name = "CheckBoxAddNotes"
        Me.CheckBoxAddNotes.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.CheckBoxAddNotes.Size = New System.Drawing.Size(328, 16)
        Me.CheckBoxAddNotes.TabIndex = 10
        Me.CheckBoxAddNotes.Text = "Act! Notizen in den Kontakt Detailbereich  exportieren"
        Me.CheckBoxAddNotes.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.CheckBoxAddNotes.VisualStyleManager = Me.VisualStyleManager1
        '
        'CheckBoxSetMarks
        '
        Me.CheckBoxSetMarks.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxSetMarks.Checked = True
        Me.CheckBoxSetMarks.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxSetMarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxSetMarks.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxSetMarks.Location = New System.Drawing.Point(28, 191)
        Me.CheckBoxSetMarks.Name = "CheckBoxSetMarks"
        Me.CheckBoxSetMarks.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.CheckBoxSetMarks.Size = New System.Drawing.Size(548, 18)
        Me.CheckBoxSetMarks.TabIndex = 9
        Me.CheckBoxSetMarks.Text = "Act! Herkunftskennzeichen in Kontakt Detailbereich setzen"
        Me.CheckBoxSetMarks.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.CheckBoxSetMarks.VisualStyleManager = Me.VisualStyleManager1
        '
        'ComboOutlookFolder
        '
        Me.ComboOutlookFolder.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.ComboOutlookFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboOutlookFolder.ForeColor = System.Drawing.Color.Black
        Me.ComboOutlookFolder.Location = New System.Drawing.Point(32, 39)
        Me.ComboOutlookFolder.Name = "ComboOutlookFolder"
        Me.ComboOutlookFolder.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.ComboOutlookFolder.Size = New System.Drawing.Size(544, 21)
        Me.ComboOutlookFolder.TabIndex = 0
        Me.ComboOutlookFolder.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.ComboOutlookFolder.VisualStyleManager = Me.VisualStyleManager1
        '
        'lblNFR
        '
        Me.lblNFR.BackColor = System.Drawing.Color.Transparent
        Me.lblNFR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNFR.ForeColor = System.Drawing.Color.Red
        Me.lblNFR.Location = New System.Drawing.Point(64, 17)
        Me.lblNFR.Name = "lblNFR"
        Me.lblNFR.Size = New System.Drawing.Size(512, 16)
        Me.lblNFR.TabIndex = 18
        Me.lblNFR.Text = "NFR-Lizenz - Nicht zum Weiterverkauf bestimmt"
        Me.lblNFR.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNFR.Visible = False
        '
        'cmdManual
        '
        Me.cmdManual.Icon = CType(resources.GetObject("cmdManual.Icon"), System.Drawing.Icon)
        Me.cmdManual.Location = New System.Drawing.Point(608, 8)
        Me.cmdManual.Name = "cmdManual"
        Me.cmdManual.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdManual.Size = New System.Drawing.Size(24, 24)
        Me.cmdManual.TabIndex = 2
        Me.cmdManual.Text = "Anleitung"
        Me.cmdManual.Visible = False
        Me.cmdManual.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdManual.VisualStyleManager = Me.VisualStyleManager1
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Icon = CType(resources.GetObject("cmdUpdate.Icon"), System.Drawing.Icon)
        Me.cmdUpdate.Location = New System.Drawing.Point(616, 32)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdUpdate.Size = New System.Drawing.Size(24, 24)
        Me.cmdUpdate.TabIndex = 3
        Me.cmdUpdate.Text = "Update"
        Me.cmdUpdate.Visible = False
        Me.cmdUpdate.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdUpdate.VisualStyleManager = Me.VisualStyleManager1
        '
        'cmdOutlookDelete
        '
        Me.cmdOutlookDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutlookDelete.Icon = CType(resources.GetObject("cmdOutlookDelete.Icon"), System.Drawing.Icon)
        Me.cmdOutlookDelete.Location = New System.Drawing.Point(8, 562)
        Me.cmdOutlookDelete.Name = "cmdOutlookDelete"
        Me.cmdOutlookDelete.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdOutlookDelete.Size = New System.Drawing.Size(312, 32)
        Me.cmdOutlookDelete.TabIndex = 3
        Me.cmdOutlookDelete.Text = "Act! Kontakte aus Outlook Ordner löschen"
        Me.cmdOutlookDelete.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdOutlookDelete.VisualStyleManager = Me.VisualStyleManager1
        '
        'cmdOutlookExport
        '
        Me.cmdOutlookExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutlookExport.Icon = CType(resources.GetObject("cmdOutlookExport.Icon"), System.Drawing.Icon)
        Me.cmdOutlookExport.Location = New System.Drawing.Point(328, 562)
        Me.cmdOutlookExport.Name = "cmdOutlookExport"
        Me.cmdOutlookExport.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdOutlookExport.Size = New System.Drawing.Size(296, 32)
        Me.cmdOutlookExport.TabIndex = 4
        Me.cmdOutlookExport.Text = "ACT! nach Outlook Export starten"
        Me.cmdOutlookExport.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdOutlookExport.VisualStyleManager = Me.VisualStyleManager1
        '
        'GridField
        '
        Me.GridField.GroupByBoxVisible = False
        Me.GridField.Location = New System.Drawing.Point(8, 8)
        Me.GridField.Name = "GridField"
        Me.GridField.OfficeColorScheme = Janus.Windows.GridEX.OfficeColorScheme.Black
        Me.GridField.Size = New System.Drawing.Size(618, 543)
        Me.GridField.TabIndex = 10
        Me.GridField.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridField.VisualStyleManager = Me.VisualStyleManager1
        '
        'MainTab
        '
        Me.MainTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTab.FirstTabOffset = 3
        Me.MainTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainTab.Location = New System.Drawing.Point(0, 0)
        Me.MainTab.Name = "MainTab"
        Me.MainTab.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.MainTab.Size = New System.Drawing.Size(634, 624)
        Me.MainTab.TabIndex = 11
        Me.MainTab.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2, Me.UiTabPage5, Me.UiTabPage6})
        Me.MainTab.TabsStateStyles.SelectedFormatStyle.FontBold = Janus.Windows.UI.TriState.[True]
        Me.MainTab.VisualStyle = Janus.Windows.UI.Tab.TabVisualStyle.Office2007
        Me.MainTab.VisualStyleManager = Me.VisualStyleManager1
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.lblStatus)
        Me.UiTabPage1.Controls.Add(Me.cmdLangDeutsch)
        Me.UiTabPage1.Controls.Add(Me.cmdLangEnglish)
        Me.UiTabPage1.Controls.Add(Me.cmdProgressBreak)
        Me.UiTabPage1.Controls.Add(Me.ProgressBarMain)
        Me.UiTabPage1.Controls.Add(Me.GroupBoxMain)
        Me.UiTabPage1.Controls.Add(Me.cmdOutlookDelete)
        Me.UiTabPage1.Controls.Add(Me.cmdOutlookExport)
        Me.UiTabPage1.Icon = CType(resources.GetObject("UiTabPage1.Icon"), System.Drawing.Icon)
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 23)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(632, 600)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Text = "ActLook"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(88, 530)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(464, 16)
        Me.lblStatus.TabIndex = 15
        Me.lblStatus.Text = "..."
        '
        'cmdLangDeutsch
        '
        Me.cmdLangDeutsch.Icon = CType(resources.GetObject("cmdLangDeutsch.Icon"), System.Drawing.Icon)
        Me.cmdLangDeutsch.Location = New System.Drawing.Point(8, 530)
        Me.cmdLangDeutsch.Name = "cmdLangDeutsch"
        Me.cmdLangDeutsch.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdLangDeutsch.Size = New System.Drawing.Size(32, 24)
        Me.cmdLangDeutsch.TabIndex = 0
        Me.cmdLangDeutsch.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdLangDeutsch.VisualStyleManager = Me.VisualStyleManager1
        '
        'cmdLangEnglish
        '
        Me.cmdLangEnglish.Icon = CType(resources.GetObject("cmdLangEnglish.Icon"), System.Drawing.Icon)
        Me.cmdLangEnglish.Location = New System.Drawing.Point(48, 530)
        Me.cmdLangEnglish.Name = "cmdLangEnglish"
        Me.cmdLangEnglish.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdLangEnglish.Size = New System.Drawing.Size(32, 24)
        Me.cmdLangEnglish.TabIndex = 1
        Me.cmdLangEnglish.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdLangEnglish.VisualStyleManager = Me.VisualStyleManager1
        '
        'cmdProgressBreak
        '
        Me.cmdProgressBreak.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProgressBreak.Icon = CType(resources.GetObject("cmdProgressBreak.Icon"), System.Drawing.Icon)
        Me.cmdProgressBreak.Location = New System.Drawing.Point(560, 530)
        Me.cmdProgressBreak.Name = "cmdProgressBreak"
        Me.cmdProgressBreak.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdProgressBreak.Size = New System.Drawing.Size(64, 24)
        Me.cmdProgressBreak.TabIndex = 2
        Me.cmdProgressBreak.Text = "Stop"
        Me.cmdProgressBreak.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdProgressBreak.VisualStyleManager = Me.VisualStyleManager1
        '
        'ProgressBarMain
        '
        Me.ProgressBarMain.Location = New System.Drawing.Point(88, 546)
        Me.ProgressBarMain.Name = "ProgressBarMain"
        Me.ProgressBarMain.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.ProgressBarMain.Size = New System.Drawing.Size(464, 8)
        Me.ProgressBarMain.TabIndex = 9
        Me.ProgressBarMain.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.ProgressBarMain.VisualStyleManager = Me.VisualStyleManager1
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.cmdFieldSave)
        Me.UiTabPage2.Controls.Add(Me.cmdFieldDefSave)
        Me.UiTabPage2.Controls.Add(Me.cmdFieldLoad)
        Me.UiTabPage2.Controls.Add(Me.GridField)
        Me.UiTabPage2.Icon = CType(resources.GetObject("UiTabPage2.Icon"), System.Drawing.Icon)
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 23)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(632, 600)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Text = "Feld-Zuweisung"
        '
        'cmdFieldSave
        '
        Me.cmdFieldSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFieldSave.Icon = CType(resources.GetObject("cmdFieldSave.Icon"), System.Drawing.Icon)
        Me.cmdFieldSave.Location = New System.Drawing.Point(426, 557)
        Me.cmdFieldSave.Name = "cmdFieldSave"
        Me.cmdFieldSave.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdFieldSave.Size = New System.Drawing.Size(200, 32)
        Me.cmdFieldSave.TabIndex = 13
        Me.cmdFieldSave.Text = "Speichern unter..."
        Me.cmdFieldSave.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdFieldSave.VisualStyleManager = Me.VisualStyleManager1
        '
        'cmdFieldDefSave
        '
        Me.cmdFieldDefSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFieldDefSave.Icon = CType(resources.GetObject("cmdFieldDefSave.Icon"), System.Drawing.Icon)
        Me.cmdFieldDefSave.Location = New System.Drawing.Point(217, 557)
        Me.cmdFieldDefSave.Name = "cmdFieldDefSave"
        Me.cmdFieldDefSave.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdFieldDefSave.Size = New System.Drawing.Size(200, 32)
        Me.cmdFieldDefSave.TabIndex = 12
        Me.cmdFieldDefSave.Text = "als Default speichern"
        Me.cmdFieldDefSave.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdFieldDefSave.VisualStyleManager = Me.VisualStyleManager1
        '
        'cmdFieldLoad
        '
        Me.cmdFieldLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFieldLoad.Icon = CType(resources.GetObject("cmdFieldLoad.Icon"), System.Drawing.Icon)
        Me.cmdFieldLoad.Location = New System.Drawing.Point(8, 557)
        Me.cmdFieldLoad.Name = "cmdFieldLoad"
        Me.cmdFieldLoad.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdFieldLoad.Size = New System.Drawing.Size(200, 32)
        Me.cmdFieldLoad.TabIndex = 11
        Me.cmdFieldLoad.Text = "Laden"
        Me.cmdFieldLoad.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdFieldLoad.VisualStyleManager = Me.VisualStyleManager1
        '
        'UiTabPage5
        '
        Me.UiTabPage5.Controls.Add(Me.cmdRegister)
        Me.UiTabPage5.Controls.Add(Me.EditBoxRegKey)
        Me.UiTabPage5.Controls.Add(Me.EditBoxRegName3)
        Me.UiTabPage5.Controls.Add(Me.EditBoxRegName2)
        Me.UiTabPage5.Controls.Add(Me.EditBoxRegName1)
        Me.UiTabPage5.Controls.Add(Me.LabelRegkey)
        Me.UiTabPage5.Controls.Add(Me.LabelRegName3)
        Me.UiTabPage5.Controls.Add(Me.LabelRegName2)
        Me.UiTabPage5.Controls.Add(Me.LabelRegName1)
        Me.UiTabPage5.Controls.Add(Me.LabelRegistered)
        Me.UiTabPage5.Icon = CType(resources.GetObject("UiTabPage5.Icon"), System.Drawing.Icon)
        Me.UiTabPage5.Location = New System.Drawing.Point(1, 23)
        Me.UiTabPage5.Name = "UiTabPage5"
        Me.UiTabPage5.Size = New System.Drawing.Size(634, 296)
        Me.UiTabPage5.TabStop = True
        Me.UiTabPage5.TabVisible = False
        Me.UiTabPage5.Text = "Registrierung"
        '
        'cmdRegister
        '
        Me.cmdRegister.Icon = CType(resources.GetObject("cmdRegister.Icon"), System.Drawing.Icon)
        Me.cmdRegister.Location = New System.Drawing.Point(456, 248)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdRegister.Size = New System.Drawing.Size(150, 24)
        Me.cmdRegister.TabIndex = 9
        Me.cmdRegister.Text = "Registrieren"
        Me.cmdRegister.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdRegister.VisualStyleManager = Me.VisualStyleManager1
        '
        'EditBoxRegKey
        '
        Me.EditBoxRegKey.Location = New System.Drawing.Point(304, 216)
        Me.EditBoxRegKey.Name = "EditBoxRegKey"
        Me.EditBoxRegKey.Size = New System.Drawing.Size(300, 21)
        Me.EditBoxRegKey.TabIndex = 8
        Me.EditBoxRegKey.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.EditBoxRegKey.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.EditBoxRegKey.VisualStyleManager = Me.VisualStyleManager1
        '
        'EditBoxRegName3
        '
        Me.EditBoxRegName3.Location = New System.Drawing.Point(304, 192)
        Me.EditBoxRegName3.Name = "EditBoxRegName3"
        Me.EditBoxRegName3.Size = New System.Drawing.Size(300, 21)
        Me.EditBoxRegName3.TabIndex = 7
        Me.EditBoxRegName3.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.EditBoxRegName3.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.EditBoxRegName3.VisualStyleManager = Me.VisualStyleManager1
        '
        'EditBoxRegName2
        '
        Me.EditBoxRegName2.Location = New System.Drawing.Point(304, 168)
        Me.EditBoxRegName2.Name = "EditBoxRegName2"
        Me.EditBoxRegName2.Size = New System.Drawing.Size(300, 21)
        Me.EditBoxRegName2.TabIndex = 6
        Me.EditBoxRegName2.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.EditBoxRegName2.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.EditBoxRegName2.VisualStyleManager = Me.VisualStyleManager1
        '
        'EditBoxRegName1
        '
        Me.EditBoxRegName1.Location = New System.Drawing.Point(304, 144)
        Me.EditBoxRegName1.Name = "EditBoxRegName1"
        Me.EditBoxRegName1.Size = New System.Drawing.Size(300, 21)
        Me.EditBoxRegName1.TabIndex = 5
        Me.EditBoxRegName1.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.EditBoxRegName1.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.EditBoxRegName1.VisualStyleManager = Me.VisualStyleManager1
        '
        'LabelRegkey
        '
        Me.LabelRegkey.BackColor = System.Drawing.Color.Transparent
        Me.LabelRegkey.Location = New System.Drawing.Point(240, 224)
        Me.LabelRegkey.Name = "LabelRegkey"
        Me.LabelRegkey.Size = New System.Drawing.Size(60, 16)
        Me.LabelRegkey.TabIndex = 4
        Me.LabelRegkey.Text = "Key ID :"
        '
        'LabelRegName3
        '
        Me.LabelRegName3.BackColor = System.Drawing.Color.Transparent
        Me.LabelRegName3.Location = New System.Drawing.Point(200, 192)
        Me.LabelRegName3.Name = "LabelRegName3"
        Me.LabelRegName3.Size = New System.Drawing.Size(60, 16)
        Me.LabelRegName3.TabIndex = 3
        Me.LabelRegName3.Text = "Name 3 :"
        '
        'LabelRegName2
        '
        Me.LabelRegName2.BackColor = System.Drawing.Color.Transparent
        Me.LabelRegName2.Location = New System.Drawing.Point(200, 176)
        Me.LabelRegName2.Name = "LabelRegName2"
        Me.LabelRegName2.Size = New System.Drawing.Size(60, 16)
        Me.LabelRegName2.TabIndex = 2
        Me.LabelRegName2.Text = "Name 2 :"
        '
        'LabelRegName1
        '
        Me.LabelRegName1.BackColor = System.Drawing.Color.Transparent
        Me.LabelRegName1.Location = New System.Drawing.Point(240, 152)
        Me.LabelRegName1.Name = "LabelRegName1"
        Me.LabelRegName1.Size = New System.Drawing.Size(60, 16)
        Me.LabelRegName1.TabIndex = 1
        Me.LabelRegName1.Text = "Name 1 :"
        '
        'LabelRegistered
        '
        Me.LabelRegistered.BackColor = System.Drawing.Color.Transparent
        Me.LabelRegistered.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelRegistered.Location = New System.Drawing.Point(304, 104)
        Me.LabelRegistered.Name = "LabelRegistered"
        Me.LabelRegistered.Size = New System.Drawing.Size(312, 34)
        Me.LabelRegistered.TabIndex = 0
        Me.LabelRegistered.Text = "unregistriert"
        '
        'UiTabPage6
        '
        Me.UiTabPage6.Controls.Add(Me.PictureBox1)
        Me.UiTabPage6.Controls.Add(Me.lblKontakt)
        Me.UiTabPage6.Controls.Add(Me.lblVersion)
        Me.UiTabPage6.Controls.Add(Me.cmdMail)
        Me.UiTabPage6.Controls.Add(Me.cmdHomePage)
        Me.UiTabPage6.Controls.Add(Me.Label2)
        Me.UiTabPage6.Controls.Add(Me.Label1)
        Me.UiTabPage6.Controls.Add(Me.linkeMail)
        Me.UiTabPage6.Controls.Add(Me.linkWebsite)
        Me.UiTabPage6.Controls.Add(Me.cmdManual)
        Me.UiTabPage6.Controls.Add(Me.cmdUpdate)
        Me.UiTabPage6.Icon = CType(resources.GetObject("UiTabPage6.Icon"), System.Drawing.Icon)
        Me.UiTabPage6.Location = New System.Drawing.Point(1, 23)
        Me.UiTabPage6.Name = "UiTabPage6"
        Me.UiTabPage6.Size = New System.Drawing.Size(632, 416)
        Me.UiTabPage6.TabStop = True
        Me.UiTabPage6.TabVisible = False
        Me.UiTabPage6.Text = "Information"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(162, 368)
        Me.PictureBox1.TabIndex = 21
        Me.PictureBox1.TabStop = False
        '
        'lblKontakt
        '
        Me.lblKontakt.BackColor = System.Drawing.Color.Transparent
        Me.lblKontakt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKontakt.Location = New System.Drawing.Point(191, 80)
        Me.lblKontakt.Name = "lblKontakt"
        Me.lblKontakt.Size = New System.Drawing.Size(408, 88)
        Me.lblKontakt.TabIndex = 20
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(375, 24)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(200, 19)
        Me.lblVersion.TabIndex = 19
        Me.lblVersion.Text = "(v. 0.0)"
        '
        'cmdMail
        '
        Me.cmdMail.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMail.Icon = CType(resources.GetObject("cmdMail.Icon"), System.Drawing.Icon)
        Me.cmdMail.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdMail.Location = New System.Drawing.Point(392, 368)
        Me.cmdMail.Name = "cmdMail"
        Me.cmdMail.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdMail.Size = New System.Drawing.Size(32, 32)
        Me.cmdMail.TabIndex = 18
        Me.cmdMail.TextHorizontalAlignment = Janus.Windows.EditControls.TextAlignment.Near
        Me.cmdMail.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdMail.VisualStyleManager = Me.VisualStyleManager1
        '
        'cmdHomePage
        '
        Me.cmdHomePage.Icon = CType(resources.GetObject("cmdHomePage.Icon"), System.Drawing.Icon)
        Me.cmdHomePage.ImageSize = New System.Drawing.Size(24, 24)
        Me.cmdHomePage.Location = New System.Drawing.Point(192, 368)
        Me.cmdHomePage.Name = "cmdHomePage"
        Me.cmdHomePage.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Black
        Me.cmdHomePage.Size = New System.Drawing.Size(32, 32)
        Me.cmdHomePage.TabIndex = 17
        Me.cmdHomePage.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.cmdHomePage.VisualStyleManager = Me.VisualStyleManager1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(191, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(336, 23)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "© 2005-7 Beispielsoft Max Muster"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(191, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 24)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "ActLook"
        '
        'linkeMail
        '
        Me.linkeMail.ActiveLinkColor = System.Drawing.Color.White
        Me.linkeMail.BackColor = System.Drawing.Color.Transparent
        Me.linkeMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkeMail.Location = New System.Drawing.Point(432, 376)
        Me.linkeMail.Name = "linkeMail"
        Me.linkeMail.Size = New System.Drawing.Size(176, 19)
        Me.linkeMail.TabIndex = 14
        Me.linkeMail.TabStop = True
        Me.linkeMail.Text = "info@beispielsoft.example"
        '
        'linkWebsite
        '
        Me.linkWebsite.ActiveLinkColor = System.Drawing.Color.White
        Me.linkWebsite.BackColor = System.Drawing.Color.Transparent
        Me.linkWebsite.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkWebsite.Location = New System.Drawing.Point(232, 376)
        Me.linkWebsite.Name = "linkWebsite"
        Me.linkWebsite.Size = New System.Drawing.Size(168, 25)
        Me.linkWebsite.TabIndex = 13
        Me.linkWebsite.TabStop = True
        Me.linkWebsite.Text = "www.beispielsoft.example"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.DefaultExt = "def"
        Me.OpenFileDialog.Filter = "Zuweisungs-Dateien|*.def|Alle Dateien|*.*"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.DefaultExt = "def"
        Me.SaveFileDialog.Filter = "Zuweisungs-Dateien|*.def|Alle Dateien|*.*"
        '
        'TimerStart
        '
        Me.TimerStart.Interval = 10
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'formMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(634, 624)
        Me.Controls.Add(Me.MainTab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "formMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ActLook"
        CType(Me.GroupBoxMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxMain.ResumeLayout(False)
        Me.GroupBoxMain.PerformLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTab.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        Me.UiTabPage2.ResumeLayout(False)
        Me.UiTabPage5.ResumeLayout(False)
        Me.UiTabPage5.PerformLayout()
        Me.UiTabPage6.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
