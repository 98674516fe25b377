<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tcSettings = New System.Windows.Forms.TabControl()
        Me.tpGeneral = New System.Windows.Forms.TabPage()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.cbLanguage = New System.Windows.Forms.ComboBox()
        Me.lblSkin = New System.Windows.Forms.Label()
        Me.cbSkin = New System.Windows.Forms.ComboBox()
        Me.lblCheckForNewVersion = New System.Windows.Forms.Label()
        Me.chkCheckForNewVersion = New System.Windows.Forms.CheckBox()
        Me.lblStartWithWin = New System.Windows.Forms.Label()
        Me.chkStartWithWin = New System.Windows.Forms.CheckBox()
        Me.lblDelayTime = New System.Windows.Forms.Label()
        Me.nudDelayTime = New System.Windows.Forms.NumericUpDown()
        Me.lblSecs = New System.Windows.Forms.Label()
        Me.lblShowStartupForm = New System.Windows.Forms.Label()
        Me.chkShowStartupForm = New System.Windows.Forms.CheckBox()
        Me.tpDatabase = New System.Windows.Forms.TabPage()
        Me.lblDBtype = New System.Windows.Forms.Label()
        Me.cbDBtype = New System.Windows.Forms.ComboBox()
        Me.lblAccessType = New System.Windows.Forms.Label()
        Me.cbAccessType = New System.Windows.Forms.ComboBox()
        Me.lblDBpass = New System.Windows.Forms.Label()
        Me.txtDBpass = New System.Windows.Forms.TextBox()
        Me.lblDBFile = New System.Windows.Forms.Label()
        Me.txtDBFile = New System.Windows.Forms.TextBox()
        Me.lblSplitDbEveryMonth = New System.Windows.Forms.Label()
        Me.chkSplitDbEveryMonth = New System.Windows.Forms.CheckBox()
        Me.lblDatabaseTables = New System.Windows.Forms.Label()
        Me.txtDatabaseTables = New System.Windows.Forms.TextBox()
        Me.tpLoadToDatabase = New System.Windows.Forms.TabPage()
        Me.lblReceiptsPath = New System.Windows.Forms.Label()
        Me.txtReceiptsPath = New System.Windows.Forms.TextBox()
        Me.lblZFileExtension = New System.Windows.Forms.Label()
        Me.txtZFileExtension = New System.Windows.Forms.TextBox()
        Me.lblRemZPath = New System.Windows.Forms.Label()
        Me.chkRemZPath = New System.Windows.Forms.CheckBox()
        Me.lblMoveZAfterLoad = New System.Windows.Forms.Label()
        Me.chkMoveZAfterLoad = New System.Windows.Forms.CheckBox()
        Me.chkAutoLoad = New System.Windows.Forms.CheckBox()
        Me.txtAutoLoadHour = New System.Windows.Forms.TextBox()
        Me.lblUseTimePeriod = New System.Windows.Forms.Label()
        Me.chkUseTimePeriod = New System.Windows.Forms.CheckBox()
        Me.lblShowFormOnAutoload = New System.Windows.Forms.Label()
        Me.chkShowFormOnAutoload = New System.Windows.Forms.CheckBox()
        Me.lblAlreadyLoadedZpath = New System.Windows.Forms.Label()
        Me.txtAlreadyLoadedZpath = New System.Windows.Forms.TextBox()
        Me.lblAlwaysIgnoreUploadedFiles = New System.Windows.Forms.Label()
        Me.chkAlwaysIgnoreUploadedFiles = New System.Windows.Forms.CheckBox()
        Me.tpReports = New System.Windows.Forms.TabPage()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.cbCurrency = New System.Windows.Forms.ComboBox()
        Me.lblPOSType = New System.Windows.Forms.Label()
        Me.cbPOSType = New System.Windows.Forms.ComboBox()
        Me.gbCommands = New System.Windows.Forms.GroupBox()
        Me.cmdCurrent = New System.Windows.Forms.Button()
        Me.cmdDefault = New System.Windows.Forms.Button()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.tcSettings.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        CType(Me.nudDelayTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDatabase.SuspendLayout()
        Me.tpLoadToDatabase.SuspendLayout()
        Me.tpReports.SuspendLayout()
        Me.gbCommands.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcSettings
        '
        Me.tcSettings.Controls.Add(Me.tpGeneral)
        Me.tcSettings.Controls.Add(Me.tpDatabase)
        Me.tcSettings.Controls.Add(Me.tpLoadToDatabase)
        Me.tcSettings.Controls.Add(Me.tpReports)
        Me.tcSettings.Location = New System.Drawing.Point(12, 12)
        Me.tcSettings.Name = "tcSettings"
        Me.tcSettings.Size = New System.Drawing.Size(560, 300)
        Me.tcSettings.TabIndex = 0
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.lblLanguage)
        Me.tpGeneral.Controls.Add(Me.cbLanguage)
        Me.tpGeneral.Controls.Add(Me.lblSkin)
        Me.tpGeneral.Controls.Add(Me.cbSkin)
        Me.tpGeneral.Controls.Add(Me.lblCheckForNewVersion)
        Me.tpGeneral.Controls.Add(Me.chkCheckForNewVersion)
        Me.tpGeneral.Controls.Add(Me.lblStartWithWin)
        Me.tpGeneral.Controls.Add(Me.chkStartWithWin)
        Me.tpGeneral.Controls.Add(Me.lblDelayTime)
        Me.tpGeneral.Controls.Add(Me.nudDelayTime)
        Me.tpGeneral.Controls.Add(Me.lblSecs)
        Me.tpGeneral.Controls.Add(Me.lblShowStartupForm)
        Me.tpGeneral.Controls.Add(Me.chkShowStartupForm)
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Size = New System.Drawing.Size(552, 274)
        Me.tpGeneral.TabIndex = 1
        Me.tpGeneral.Text = "General"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(12, 15)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.TabIndex = 2
        Me.lblLanguage.Text = "Language:"
        '
        'cbLanguage
        '
        Me.cbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLanguage.Location = New System.Drawing.Point(260, 12)
        Me.cbLanguage.Name = "cbLanguage"
        Me.cbLanguage.Size = New System.Drawing.Size(280, 21)
        Me.cbLanguage.TabIndex = 3
        '
        'lblSkin
        '
        Me.lblSkin.AutoSize = True
        Me.lblSkin.Location = New System.Drawing.Point(12, 43)
        Me.lblSkin.Name = "lblSkin"
        Me.lblSkin.TabIndex = 4
        Me.lblSkin.Text = "Skin:"
        '
        'cbSkin
        '
        Me.cbSkin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSkin.Location = New System.Drawing.Point(260, 40)
        Me.cbSkin.Name = "cbSkin"
        Me.cbSkin.Size = New System.Drawing.Size(280, 21)
        Me.cbSkin.TabIndex = 5
        '
        'lblCheckForNewVersion
        '
        Me.lblCheckForNewVersion.AutoSize = True
        Me.lblCheckForNewVersion.Location = New System.Drawing.Point(12, 71)
        Me.lblCheckForNewVersion.Name = "lblCheckForNewVersion"
        Me.lblCheckForNewVersion.TabIndex = 6
        Me.lblCheckForNewVersion.Text = "Check for a new version at start:"
        '
        'chkCheckForNewVersion
        '
        Me.chkCheckForNewVersion.Location = New System.Drawing.Point(260, 70)
        Me.chkCheckForNewVersion.Name = "chkCheckForNewVersion"
        Me.chkCheckForNewVersion.Size = New System.Drawing.Size(20, 17)
        Me.chkCheckForNewVersion.TabIndex = 7
        Me.chkCheckForNewVersion.UseVisualStyleBackColor = True
        '
        'lblStartWithWin
        '
        Me.lblStartWithWin.AutoSize = True
        Me.lblStartWithWin.Location = New System.Drawing.Point(12, 99)
        Me.lblStartWithWin.Name = "lblStartWithWin"
        Me.lblStartWithWin.TabIndex = 8
        Me.lblStartWithWin.Text = "Start with Windows:"
        '
        'chkStartWithWin
        '
        Me.chkStartWithWin.Location = New System.Drawing.Point(260, 98)
        Me.chkStartWithWin.Name = "chkStartWithWin"
        Me.chkStartWithWin.Size = New System.Drawing.Size(20, 17)
        Me.chkStartWithWin.TabIndex = 9
        Me.chkStartWithWin.UseVisualStyleBackColor = True
        '
        'lblDelayTime
        '
        Me.lblDelayTime.AutoSize = True
        Me.lblDelayTime.Location = New System.Drawing.Point(12, 127)
        Me.lblDelayTime.Name = "lblDelayTime"
        Me.lblDelayTime.TabIndex = 10
        Me.lblDelayTime.Text = "Delay time:"
        '
        'nudDelayTime
        '
        Me.nudDelayTime.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.nudDelayTime.Location = New System.Drawing.Point(260, 124)
        Me.nudDelayTime.Name = "nudDelayTime"
        Me.nudDelayTime.Size = New System.Drawing.Size(60, 20)
        Me.nudDelayTime.TabIndex = 11
        '
        'lblSecs
        '
        Me.lblSecs.AutoSize = True
        Me.lblSecs.Location = New System.Drawing.Point(326, 127)
        Me.lblSecs.Name = "lblSecs"
        Me.lblSecs.TabIndex = 12
        Me.lblSecs.Text = "seconds"
        '
        'lblShowStartupForm
        '
        Me.lblShowStartupForm.AutoSize = True
        Me.lblShowStartupForm.Location = New System.Drawing.Point(12, 155)
        Me.lblShowStartupForm.Name = "lblShowStartupForm"
        Me.lblShowStartupForm.TabIndex = 13
        Me.lblShowStartupForm.Text = "Show the start-up form:"
        '
        'chkShowStartupForm
        '
        Me.chkShowStartupForm.Location = New System.Drawing.Point(260, 154)
        Me.chkShowStartupForm.Name = "chkShowStartupForm"
        Me.chkShowStartupForm.Size = New System.Drawing.Size(20, 17)
        Me.chkShowStartupForm.TabIndex = 14
        Me.chkShowStartupForm.UseVisualStyleBackColor = True
        '
        'tpDatabase
        '
        Me.tpDatabase.Controls.Add(Me.lblDBtype)
        Me.tpDatabase.Controls.Add(Me.cbDBtype)
        Me.tpDatabase.Controls.Add(Me.lblAccessType)
        Me.tpDatabase.Controls.Add(Me.cbAccessType)
        Me.tpDatabase.Controls.Add(Me.lblDBpass)
        Me.tpDatabase.Controls.Add(Me.txtDBpass)
        Me.tpDatabase.Controls.Add(Me.lblDBFile)
        Me.tpDatabase.Controls.Add(Me.txtDBFile)
        Me.tpDatabase.Controls.Add(Me.lblSplitDbEveryMonth)
        Me.tpDatabase.Controls.Add(Me.chkSplitDbEveryMonth)
        Me.tpDatabase.Controls.Add(Me.lblDatabaseTables)
        Me.tpDatabase.Controls.Add(Me.txtDatabaseTables)
        Me.tpDatabase.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDatabase.Location = New System.Drawing.Point(4, 22)
        Me.tpDatabase.Name = "tpDatabase"
        Me.tpDatabase.Size = New System.Drawing.Size(552, 274)
        Me.tpDatabase.TabIndex = 15
        Me.tpDatabase.Text = "Database"
        Me.tpDatabase.UseVisualStyleBackColor = True
        '
        'lblDBtype
        '
        Me.lblDBtype.AutoSize = True
        Me.lblDBtype.Location = New System.Drawing.Point(12, 15)
        Me.lblDBtype.Name = "lblDBtype"
        Me.lblDBtype.TabIndex = 16
        Me.lblDBtype.Text = "Database type:"
        '
        'cbDBtype
        '
        Me.cbDBtype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDBtype.Location = New System.Drawing.Point(260, 12)
        Me.cbDBtype.Name = "cbDBtype"
        Me.cbDBtype.Size = New System.Drawing.Size(280, 21)
        Me.cbDBtype.TabIndex = 17
        '
        'lblAccessType
        '
        Me.lblAccessType.AutoSize = True
        Me.lblAccessType.Location = New System.Drawing.Point(12, 43)
        Me.lblAccessType.Name = "lblAccessType"
        Me.lblAccessType.TabIndex = 18
        Me.lblAccessType.Text = "Access type:"
        '
        'cbAccessType
        '
        Me.cbAccessType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAccessType.Location = New System.Drawing.Point(260, 40)
        Me.cbAccessType.Name = "cbAccessType"
        Me.cbAccessType.Size = New System.Drawing.Size(280, 21)
        Me.cbAccessType.TabIndex = 19
        '
        'lblDBpass
        '
        Me.lblDBpass.AutoSize = True
        Me.lblDBpass.Location = New System.Drawing.Point(12, 71)
        Me.lblDBpass.Name = "lblDBpass"
        Me.lblDBpass.TabIndex = 20
        Me.lblDBpass.Text = "Database password:"
        '
        'txtDBpass
        '
        Me.txtDBpass.Location = New System.Drawing.Point(260, 68)
        Me.txtDBpass.Name = "txtDBpass"
        Me.txtDBpass.Size = New System.Drawing.Size(280, 20)
        Me.txtDBpass.TabIndex = 21
        '
        'lblDBFile
        '
        Me.lblDBFile.AutoSize = True
        Me.lblDBFile.Location = New System.Drawing.Point(12, 99)
        Me.lblDBFile.Name = "lblDBFile"
        Me.lblDBFile.TabIndex = 22
        Me.lblDBFile.Text = "Database file:"
        '
        'txtDBFile
        '
        Me.txtDBFile.Location = New System.Drawing.Point(260, 96)
        Me.txtDBFile.Name = "txtDBFile"
        Me.txtDBFile.Size = New System.Drawing.Size(280, 20)
        Me.txtDBFile.TabIndex = 23
        '
        'lblSplitDbEveryMonth
        '
        Me.lblSplitDbEveryMonth.AutoSize = True
        Me.lblSplitDbEveryMonth.Location = New System.Drawing.Point(12, 127)
        Me.lblSplitDbEveryMonth.Name = "lblSplitDbEveryMonth"
        Me.lblSplitDbEveryMonth.TabIndex = 24
        Me.lblSplitDbEveryMonth.Text = "Split the database every month:"
        '
        'chkSplitDbEveryMonth
        '
        Me.chkSplitDbEveryMonth.Location = New System.Drawing.Point(260, 126)
        Me.chkSplitDbEveryMonth.Name = "chkSplitDbEveryMonth"
        Me.chkSplitDbEveryMonth.Size = New System.Drawing.Size(20, 17)
        Me.chkSplitDbEveryMonth.TabIndex = 25
        Me.chkSplitDbEveryMonth.UseVisualStyleBackColor = True
        '
        'lblDatabaseTables
        '
        Me.lblDatabaseTables.AutoSize = True
        Me.lblDatabaseTables.Location = New System.Drawing.Point(12, 155)
        Me.lblDatabaseTables.Name = "lblDatabaseTables"
        Me.lblDatabaseTables.TabIndex = 26
        Me.lblDatabaseTables.Text = "Database tables:"
        '
        'txtDatabaseTables
        '
        Me.txtDatabaseTables.Location = New System.Drawing.Point(260, 152)
        Me.txtDatabaseTables.Name = "txtDatabaseTables"
        Me.txtDatabaseTables.Size = New System.Drawing.Size(280, 20)
        Me.txtDatabaseTables.TabIndex = 27
        '
        'tpLoadToDatabase
        '
        Me.tpLoadToDatabase.Controls.Add(Me.lblReceiptsPath)
        Me.tpLoadToDatabase.Controls.Add(Me.txtReceiptsPath)
        Me.tpLoadToDatabase.Controls.Add(Me.lblZFileExtension)
        Me.tpLoadToDatabase.Controls.Add(Me.txtZFileExtension)
        Me.tpLoadToDatabase.Controls.Add(Me.lblRemZPath)
        Me.tpLoadToDatabase.Controls.Add(Me.chkRemZPath)
        Me.tpLoadToDatabase.Controls.Add(Me.lblMoveZAfterLoad)
        Me.tpLoadToDatabase.Controls.Add(Me.chkMoveZAfterLoad)
        Me.tpLoadToDatabase.Controls.Add(Me.chkAutoLoad)
        Me.tpLoadToDatabase.Controls.Add(Me.txtAutoLoadHour)
        Me.tpLoadToDatabase.Controls.Add(Me.lblUseTimePeriod)
        Me.tpLoadToDatabase.Controls.Add(Me.chkUseTimePeriod)
        Me.tpLoadToDatabase.Controls.Add(Me.lblShowFormOnAutoload)
        Me.tpLoadToDatabase.Controls.Add(Me.chkShowFormOnAutoload)
        Me.tpLoadToDatabase.Controls.Add(Me.lblAlreadyLoadedZpath)
        Me.tpLoadToDatabase.Controls.Add(Me.txtAlreadyLoadedZpath)
        Me.tpLoadToDatabase.Controls.Add(Me.lblAlwaysIgnoreUploadedFiles)
        Me.tpLoadToDatabase.Controls.Add(Me.chkAlwaysIgnoreUploadedFiles)
        Me.tpLoadToDatabase.Padding = New System.Windows.Forms.Padding(3)
        Me.tpLoadToDatabase.Location = New System.Drawing.Point(4, 22)
        Me.tpLoadToDatabase.Name = "tpLoadToDatabase"
        Me.tpLoadToDatabase.Size = New System.Drawing.Size(552, 274)
        Me.tpLoadToDatabase.TabIndex = 28
        Me.tpLoadToDatabase.Text = "Load to database"
        Me.tpLoadToDatabase.UseVisualStyleBackColor = True
        '
        'lblReceiptsPath
        '
        Me.lblReceiptsPath.AutoSize = True
        Me.lblReceiptsPath.Location = New System.Drawing.Point(12, 15)
        Me.lblReceiptsPath.Name = "lblReceiptsPath"
        Me.lblReceiptsPath.TabIndex = 29
        Me.lblReceiptsPath.Text = "Receipts path:"
        '
        'txtReceiptsPath
        '
        Me.txtReceiptsPath.Location = New System.Drawing.Point(260, 12)
        Me.txtReceiptsPath.Name = "txtReceiptsPath"
        Me.txtReceiptsPath.Size = New System.Drawing.Size(280, 20)
        Me.txtReceiptsPath.TabIndex = 30
        '
        'lblZFileExtension
        '
        Me.lblZFileExtension.AutoSize = True
        Me.lblZFileExtension.Location = New System.Drawing.Point(12, 43)
        Me.lblZFileExtension.Name = "lblZFileExtension"
        Me.lblZFileExtension.TabIndex = 31
        Me.lblZFileExtension.Text = "Z file extensions:"
        '
        'txtZFileExtension
        '
        Me.txtZFileExtension.Location = New System.Drawing.Point(260, 40)
        Me.txtZFileExtension.Name = "txtZFileExtension"
        Me.txtZFileExtension.Size = New System.Drawing.Size(280, 20)
        Me.txtZFileExtension.TabIndex = 32
        '
        'lblRemZPath
        '
        Me.lblRemZPath.AutoSize = True
        Me.lblRemZPath.Location = New System.Drawing.Point(12, 71)
        Me.lblRemZPath.Name = "lblRemZPath"
        Me.lblRemZPath.TabIndex = 33
        Me.lblRemZPath.Text = "Remember the Z path:"
        '
        'chkRemZPath
        '
        Me.chkRemZPath.Location = New System.Drawing.Point(260, 70)
        Me.chkRemZPath.Name = "chkRemZPath"
        Me.chkRemZPath.Size = New System.Drawing.Size(20, 17)
        Me.chkRemZPath.TabIndex = 34
        Me.chkRemZPath.UseVisualStyleBackColor = True
        '
        'lblMoveZAfterLoad
        '
        Me.lblMoveZAfterLoad.AutoSize = True
        Me.lblMoveZAfterLoad.Location = New System.Drawing.Point(12, 99)
        Me.lblMoveZAfterLoad.Name = "lblMoveZAfterLoad"
        Me.lblMoveZAfterLoad.TabIndex = 35
        Me.lblMoveZAfterLoad.Text = "Move Z after load:"
        '
        'chkMoveZAfterLoad
        '
        Me.chkMoveZAfterLoad.Location = New System.Drawing.Point(260, 98)
        Me.chkMoveZAfterLoad.Name = "chkMoveZAfterLoad"
        Me.chkMoveZAfterLoad.Size = New System.Drawing.Size(20, 17)
        Me.chkMoveZAfterLoad.TabIndex = 36
        Me.chkMoveZAfterLoad.UseVisualStyleBackColor = True
        '
        'chkAutoLoad
        '
        Me.chkAutoLoad.AutoSize = True
        Me.chkAutoLoad.Location = New System.Drawing.Point(12, 126)
        Me.chkAutoLoad.Name = "chkAutoLoad"
        Me.chkAutoLoad.TabIndex = 37
        Me.chkAutoLoad.Text = "Auto-load at (HHmm):"
        Me.chkAutoLoad.UseVisualStyleBackColor = True
        '
        'txtAutoLoadHour
        '
        Me.txtAutoLoadHour.Location = New System.Drawing.Point(260, 124)
        Me.txtAutoLoadHour.Name = "txtAutoLoadHour"
        Me.txtAutoLoadHour.Size = New System.Drawing.Size(280, 20)
        Me.txtAutoLoadHour.TabIndex = 38
        '
        'lblUseTimePeriod
        '
        Me.lblUseTimePeriod.AutoSize = True
        Me.lblUseTimePeriod.Location = New System.Drawing.Point(12, 155)
        Me.lblUseTimePeriod.Name = "lblUseTimePeriod"
        Me.lblUseTimePeriod.TabIndex = 39
        Me.lblUseTimePeriod.Text = "Use a time period:"
        '
        'chkUseTimePeriod
        '
        Me.chkUseTimePeriod.Location = New System.Drawing.Point(260, 154)
        Me.chkUseTimePeriod.Name = "chkUseTimePeriod"
        Me.chkUseTimePeriod.Size = New System.Drawing.Size(20, 17)
        Me.chkUseTimePeriod.TabIndex = 40
        Me.chkUseTimePeriod.UseVisualStyleBackColor = True
        '
        'lblShowFormOnAutoload
        '
        Me.lblShowFormOnAutoload.AutoSize = True
        Me.lblShowFormOnAutoload.Location = New System.Drawing.Point(12, 183)
        Me.lblShowFormOnAutoload.Name = "lblShowFormOnAutoload"
        Me.lblShowFormOnAutoload.TabIndex = 41
        Me.lblShowFormOnAutoload.Text = "Show the load window during auto-load:"
        '
        'chkShowFormOnAutoload
        '
        Me.chkShowFormOnAutoload.Location = New System.Drawing.Point(260, 182)
        Me.chkShowFormOnAutoload.Name = "chkShowFormOnAutoload"
        Me.chkShowFormOnAutoload.Size = New System.Drawing.Size(20, 17)
        Me.chkShowFormOnAutoload.TabIndex = 42
        Me.chkShowFormOnAutoload.UseVisualStyleBackColor = True
        '
        'lblAlreadyLoadedZpath
        '
        Me.lblAlreadyLoadedZpath.AutoSize = True
        Me.lblAlreadyLoadedZpath.Location = New System.Drawing.Point(12, 211)
        Me.lblAlreadyLoadedZpath.Name = "lblAlreadyLoadedZpath"
        Me.lblAlreadyLoadedZpath.TabIndex = 43
        Me.lblAlreadyLoadedZpath.Text = "Already loaded path:"
        '
        'txtAlreadyLoadedZpath
        '
        Me.txtAlreadyLoadedZpath.Location = New System.Drawing.Point(260, 208)
        Me.txtAlreadyLoadedZpath.Name = "txtAlreadyLoadedZpath"
        Me.txtAlreadyLoadedZpath.Size = New System.Drawing.Size(280, 20)
        Me.txtAlreadyLoadedZpath.TabIndex = 44
        '
        'lblAlwaysIgnoreUploadedFiles
        '
        Me.lblAlwaysIgnoreUploadedFiles.AutoSize = True
        Me.lblAlwaysIgnoreUploadedFiles.Location = New System.Drawing.Point(12, 239)
        Me.lblAlwaysIgnoreUploadedFiles.Name = "lblAlwaysIgnoreUploadedFiles"
        Me.lblAlwaysIgnoreUploadedFiles.TabIndex = 45
        Me.lblAlwaysIgnoreUploadedFiles.Text = "Always ignore already loaded files:"
        '
        'chkAlwaysIgnoreUploadedFiles
        '
        Me.chkAlwaysIgnoreUploadedFiles.Location = New System.Drawing.Point(260, 238)
        Me.chkAlwaysIgnoreUploadedFiles.Name = "chkAlwaysIgnoreUploadedFiles"
        Me.chkAlwaysIgnoreUploadedFiles.Size = New System.Drawing.Size(20, 17)
        Me.chkAlwaysIgnoreUploadedFiles.TabIndex = 46
        Me.chkAlwaysIgnoreUploadedFiles.UseVisualStyleBackColor = True
        '
        'tpReports
        '
        Me.tpReports.Controls.Add(Me.lblCurrency)
        Me.tpReports.Controls.Add(Me.cbCurrency)
        Me.tpReports.Controls.Add(Me.lblPOSType)
        Me.tpReports.Controls.Add(Me.cbPOSType)
        Me.tpReports.Padding = New System.Windows.Forms.Padding(3)
        Me.tpReports.Location = New System.Drawing.Point(4, 22)
        Me.tpReports.Name = "tpReports"
        Me.tpReports.Size = New System.Drawing.Size(552, 274)
        Me.tpReports.TabIndex = 47
        Me.tpReports.Text = "Reports"
        Me.tpReports.UseVisualStyleBackColor = True
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.Location = New System.Drawing.Point(12, 15)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.TabIndex = 48
        Me.lblCurrency.Text = "Currency:"
        '
        'cbCurrency
        '
        Me.cbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCurrency.Location = New System.Drawing.Point(260, 12)
        Me.cbCurrency.Name = "cbCurrency"
        Me.cbCurrency.Size = New System.Drawing.Size(280, 21)
        Me.cbCurrency.TabIndex = 49
        '
        'lblPOSType
        '
        Me.lblPOSType.AutoSize = True
        Me.lblPOSType.Location = New System.Drawing.Point(12, 43)
        Me.lblPOSType.Name = "lblPOSType"
        Me.lblPOSType.TabIndex = 50
        Me.lblPOSType.Text = "POS type:"
        '
        'cbPOSType
        '
        Me.cbPOSType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPOSType.Location = New System.Drawing.Point(260, 40)
        Me.cbPOSType.Name = "cbPOSType"
        Me.cbPOSType.Size = New System.Drawing.Size(280, 21)
        Me.cbPOSType.TabIndex = 51
        '
        'gbCommands
        '
        Me.gbCommands.Controls.Add(Me.cmdCurrent)
        Me.gbCommands.Controls.Add(Me.cmdDefault)
        Me.gbCommands.Controls.Add(Me.cmdApply)
        Me.gbCommands.Controls.Add(Me.cmdExit)
        Me.gbCommands.Location = New System.Drawing.Point(12, 318)
        Me.gbCommands.Name = "gbCommands"
        Me.gbCommands.Size = New System.Drawing.Size(560, 52)
        Me.gbCommands.TabIndex = 52
        Me.gbCommands.Text = "Commands:"
        '
        'cmdCurrent
        '
        Me.cmdCurrent.Location = New System.Drawing.Point(10, 18)
        Me.cmdCurrent.Name = "cmdCurrent"
        Me.cmdCurrent.Size = New System.Drawing.Size(75, 23)
        Me.cmdCurrent.TabIndex = 53
        Me.cmdCurrent.Text = "&Current"
        Me.cmdCurrent.UseVisualStyleBackColor = True
        '
        'cmdDefault
        '
        Me.cmdDefault.Location = New System.Drawing.Point(91, 18)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.Size = New System.Drawing.Size(75, 23)
        Me.cmdDefault.TabIndex = 54
        Me.cmdDefault.Text = "&Default"
        Me.cmdDefault.UseVisualStyleBackColor = True
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(394, 18)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(75, 23)
        Me.cmdApply.TabIndex = 55
        Me.cmdApply.Text = "&Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(475, 18)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(75, 23)
        Me.cmdExit.TabIndex = 56
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'frmSettings
        '
        Me.CancelButton = Me.cmdExit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 382)
        Me.Controls.Add(Me.gbCommands)
        Me.Controls.Add(Me.tcSettings)
        Me.Name = "frmSettings"
        Me.Text = "Settings"
        Me.gbCommands.ResumeLayout(False)
        Me.gbCommands.PerformLayout()
        Me.tpReports.ResumeLayout(False)
        Me.tpReports.PerformLayout()
        Me.tpLoadToDatabase.ResumeLayout(False)
        Me.tpLoadToDatabase.PerformLayout()
        Me.tpDatabase.ResumeLayout(False)
        Me.tpDatabase.PerformLayout()
        CType(Me.nudDelayTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        Me.tcSettings.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tcSettings As System.Windows.Forms.TabControl
    Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents cbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblSkin As System.Windows.Forms.Label
    Friend WithEvents cbSkin As System.Windows.Forms.ComboBox
    Friend WithEvents lblCheckForNewVersion As System.Windows.Forms.Label
    Friend WithEvents chkCheckForNewVersion As System.Windows.Forms.CheckBox
    Friend WithEvents lblStartWithWin As System.Windows.Forms.Label
    Friend WithEvents chkStartWithWin As System.Windows.Forms.CheckBox
    Friend WithEvents lblDelayTime As System.Windows.Forms.Label
    Friend WithEvents nudDelayTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSecs As System.Windows.Forms.Label
    Friend WithEvents lblShowStartupForm As System.Windows.Forms.Label
    Friend WithEvents chkShowStartupForm As System.Windows.Forms.CheckBox
    Friend WithEvents tpDatabase As System.Windows.Forms.TabPage
    Friend WithEvents lblDBtype As System.Windows.Forms.Label
    Friend WithEvents cbDBtype As System.Windows.Forms.ComboBox
    Friend WithEvents lblAccessType As System.Windows.Forms.Label
    Friend WithEvents cbAccessType As System.Windows.Forms.ComboBox
    Friend WithEvents lblDBpass As System.Windows.Forms.Label
    Friend WithEvents txtDBpass As System.Windows.Forms.TextBox
    Friend WithEvents lblDBFile As System.Windows.Forms.Label
    Friend WithEvents txtDBFile As System.Windows.Forms.TextBox
    Friend WithEvents lblSplitDbEveryMonth As System.Windows.Forms.Label
    Friend WithEvents chkSplitDbEveryMonth As System.Windows.Forms.CheckBox
    Friend WithEvents lblDatabaseTables As System.Windows.Forms.Label
    Friend WithEvents txtDatabaseTables As System.Windows.Forms.TextBox
    Friend WithEvents tpLoadToDatabase As System.Windows.Forms.TabPage
    Friend WithEvents lblReceiptsPath As System.Windows.Forms.Label
    Friend WithEvents txtReceiptsPath As System.Windows.Forms.TextBox
    Friend WithEvents lblZFileExtension As System.Windows.Forms.Label
    Friend WithEvents txtZFileExtension As System.Windows.Forms.TextBox
    Friend WithEvents lblRemZPath As System.Windows.Forms.Label
    Friend WithEvents chkRemZPath As System.Windows.Forms.CheckBox
    Friend WithEvents lblMoveZAfterLoad As System.Windows.Forms.Label
    Friend WithEvents chkMoveZAfterLoad As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoLoad As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoLoadHour As System.Windows.Forms.TextBox
    Friend WithEvents lblUseTimePeriod As System.Windows.Forms.Label
    Friend WithEvents chkUseTimePeriod As System.Windows.Forms.CheckBox
    Friend WithEvents lblShowFormOnAutoload As System.Windows.Forms.Label
    Friend WithEvents chkShowFormOnAutoload As System.Windows.Forms.CheckBox
    Friend WithEvents lblAlreadyLoadedZpath As System.Windows.Forms.Label
    Friend WithEvents txtAlreadyLoadedZpath As System.Windows.Forms.TextBox
    Friend WithEvents lblAlwaysIgnoreUploadedFiles As System.Windows.Forms.Label
    Friend WithEvents chkAlwaysIgnoreUploadedFiles As System.Windows.Forms.CheckBox
    Friend WithEvents tpReports As System.Windows.Forms.TabPage
    Friend WithEvents lblCurrency As System.Windows.Forms.Label
    Friend WithEvents cbCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents lblPOSType As System.Windows.Forms.Label
    Friend WithEvents cbPOSType As System.Windows.Forms.ComboBox
    Friend WithEvents gbCommands As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCurrent As System.Windows.Forms.Button
    Friend WithEvents cmdDefault As System.Windows.Forms.Button
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
End Class
