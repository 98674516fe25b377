<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The default instance (My.Forms.frmMain) is the main form the program runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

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
        Me.components = New System.ComponentModel.Container()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mniFileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniOpenSettingsFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mniExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniActionsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniDatabaseMaintenance = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniShowPresentation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniShowWelcomeScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mniSuggestOrComplain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniDirectoriesMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniProgramsDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniDatabaseDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniZdir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAlreadyLoadedZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniExtrasDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniLanguageDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniSettingsDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniSkinDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniProgramDocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniLinksMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniProgramWebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniProgrammerWebsite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniCompanySite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniRegistrationMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniRevokeRegistration = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mniShowExpirationDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniHelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniCredits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniEULA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniChangeLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mniAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbCommands = New System.Windows.Forms.GroupBox()
        Me.txtCommands = New System.Windows.Forms.TextBox()
        Me.cmdGo = New System.Windows.Forms.Button()
        Me.lblUnknownCmd = New System.Windows.Forms.Label()
        Me.gbFunctions = New System.Windows.Forms.GroupBox()
        Me.btnLoadReceiptToDB = New System.Windows.Forms.Button()
        Me.cmdLoadAllZs = New System.Windows.Forms.Button()
        Me.cmdLastAutoload = New System.Windows.Forms.Button()
        Me.btnDatabaseMaintenance = New System.Windows.Forms.Button()
        Me.cmdSettings = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdExpirationDate = New System.Windows.Forms.Button()
        Me.btnServerStat = New System.Windows.Forms.Button()
        Me.pbAutoLoad = New System.Windows.Forms.ProgressBar()
        Me.btnStatZToday = New System.Windows.Forms.Button()
        Me.lblStatZToday = New System.Windows.Forms.Label()
        Me.pbStatZToday = New System.Windows.Forms.ProgressBar()
        Me.btnGeneralStatistics = New System.Windows.Forms.Button()
        Me.lblStatGeneral = New System.Windows.Forms.Label()
        Me.pbStatGeneral = New System.Windows.Forms.ProgressBar()
        Me.btnStatZTotal = New System.Windows.Forms.Button()
        Me.lblStatZTotal = New System.Windows.Forms.Label()
        Me.pbStatZTotal = New System.Windows.Forms.ProgressBar()
        Me.btnProductsStat = New System.Windows.Forms.Button()
        Me.lblProductsStat = New System.Windows.Forms.Label()
        Me.pbProductsStat = New System.Windows.Forms.ProgressBar()
        Me.btnFreeProductStat = New System.Windows.Forms.Button()
        Me.lblFreeProductStat = New System.Windows.Forms.Label()
        Me.pbFreeProductStat = New System.Windows.Forms.ProgressBar()
        Me.btnOrderStat = New System.Windows.Forms.Button()
        Me.lblOrderStat = New System.Windows.Forms.Label()
        Me.pbOrderStat = New System.Windows.Forms.ProgressBar()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.tmrUnknownCmd = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoLoadCheckTime = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoLoadAll_Z = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoloadTomorrowNow = New System.Windows.Forms.Timer(Me.components)
        Me.mnuMain.SuspendLayout()
        Me.gbCommands.SuspendLayout()
        Me.gbFunctions.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFileMenu, Me.mniActionsMenu, Me.mniDirectoriesMenu, Me.mniLinksMenu, Me.mniRegistrationMenu, Me.mniHelpMenu})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(560, 24)
        Me.mnuMain.TabIndex = 0
        '
        'mniFileMenu
        '
        Me.mniFileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniSettings, Me.mniOpenSettingsFile, Me.ToolStripMenuItem1, Me.mniExit})
        Me.mniFileMenu.Name = "mniFileMenu"
        Me.mniFileMenu.Text = "&File"
        '
        'mniSettings
        '
        Me.mniSettings.Name = "mniSettings"
        Me.mniSettings.Text = "&Settings"
        '
        'mniOpenSettingsFile
        '
        Me.mniOpenSettingsFile.Name = "mniOpenSettingsFile"
        Me.mniOpenSettingsFile.Text = "&Open settings file"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'mniExit
        '
        Me.mniExit.Name = "mniExit"
        Me.mniExit.Text = "E&xit"
        '
        'mniActionsMenu
        '
        Me.mniActionsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniDatabaseMaintenance, Me.mniShowPresentation, Me.mniShowWelcomeScreen, Me.ToolStripMenuItem2, Me.mniSuggestOrComplain})
        Me.mniActionsMenu.Name = "mniActionsMenu"
        Me.mniActionsMenu.Text = "&Actions"
        '
        'mniDatabaseMaintenance
        '
        Me.mniDatabaseMaintenance.Name = "mniDatabaseMaintenance"
        Me.mniDatabaseMaintenance.Text = "&Database maintenance"
        '
        'mniShowPresentation
        '
        Me.mniShowPresentation.Name = "mniShowPresentation"
        Me.mniShowPresentation.Text = "Show &presentation"
        '
        'mniShowWelcomeScreen
        '
        Me.mniShowWelcomeScreen.Name = "mniShowWelcomeScreen"
        Me.mniShowWelcomeScreen.Text = "Show &welcome screen"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        '
        'mniSuggestOrComplain
        '
        Me.mniSuggestOrComplain.Name = "mniSuggestOrComplain"
        Me.mniSuggestOrComplain.Text = "Suggestion or &complaint"
        '
        'mniDirectoriesMenu
        '
        Me.mniDirectoriesMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniProgramsDir, Me.mniDatabaseDir, Me.mniZdir, Me.mniAlreadyLoadedZ, Me.mniExtrasDir, Me.mniLanguageDir, Me.mniSettingsDir, Me.mniSkinDir, Me.mniProgramDocuments})
        Me.mniDirectoriesMenu.Name = "mniDirectoriesMenu"
        Me.mniDirectoriesMenu.Text = "&Directories"
        '
        'mniProgramsDir
        '
        Me.mniProgramsDir.Name = "mniProgramsDir"
        Me.mniProgramsDir.Text = "&Program"
        '
        'mniDatabaseDir
        '
        Me.mniDatabaseDir.Name = "mniDatabaseDir"
        Me.mniDatabaseDir.Text = "&Database"
        '
        'mniZdir
        '
        Me.mniZdir.Name = "mniZdir"
        Me.mniZdir.Text = "&Z"
        '
        'mniAlreadyLoadedZ
        '
        Me.mniAlreadyLoadedZ.Name = "mniAlreadyLoadedZ"
        Me.mniAlreadyLoadedZ.Text = "&Already loaded Z"
        '
        'mniExtrasDir
        '
        Me.mniExtrasDir.Name = "mniExtrasDir"
        Me.mniExtrasDir.Text = "&Extras"
        '
        'mniLanguageDir
        '
        Me.mniLanguageDir.Name = "mniLanguageDir"
        Me.mniLanguageDir.Text = "&Language"
        '
        'mniSettingsDir
        '
        Me.mniSettingsDir.Name = "mniSettingsDir"
        Me.mniSettingsDir.Text = "&Settings"
        '
        'mniSkinDir
        '
        Me.mniSkinDir.Name = "mniSkinDir"
        Me.mniSkinDir.Text = "S&kin"
        '
        'mniProgramDocuments
        '
        Me.mniProgramDocuments.Name = "mniProgramDocuments"
        Me.mniProgramDocuments.Text = "D&ocuments"
        '
        'mniLinksMenu
        '
        Me.mniLinksMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniProgramWebsite, Me.mniProgrammerWebsite, Me.mniCompanySite})
        Me.mniLinksMenu.Visible = False
        Me.mniLinksMenu.Name = "mniLinksMenu"
        Me.mniLinksMenu.Text = "&Links"
        '
        'mniProgramWebsite
        '
        Me.mniProgramWebsite.Visible = False
        Me.mniProgramWebsite.Name = "mniProgramWebsite"
        Me.mniProgramWebsite.Text = "&Program website"
        '
        'mniProgrammerWebsite
        '
        Me.mniProgrammerWebsite.Visible = False
        Me.mniProgrammerWebsite.Name = "mniProgrammerWebsite"
        Me.mniProgrammerWebsite.Text = "P&rogrammer website"
        '
        'mniCompanySite
        '
        Me.mniCompanySite.Visible = False
        Me.mniCompanySite.Name = "mniCompanySite"
        Me.mniCompanySite.Text = "&Company website"
        '
        'mniRegistrationMenu
        '
        Me.mniRegistrationMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniRegister, Me.mniRevokeRegistration, Me.ToolStripMenuItem4, Me.mniShowExpirationDate})
        Me.mniRegistrationMenu.Name = "mniRegistrationMenu"
        Me.mniRegistrationMenu.Text = "&Registration"
        '
        'mniRegister
        '
        Me.mniRegister.Name = "mniRegister"
        Me.mniRegister.Text = "&Register"
        '
        'mniRevokeRegistration
        '
        Me.mniRevokeRegistration.Name = "mniRevokeRegistration"
        Me.mniRevokeRegistration.Text = "Re&voke registration"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        '
        'mniShowExpirationDate
        '
        Me.mniShowExpirationDate.Name = "mniShowExpirationDate"
        Me.mniShowExpirationDate.Text = "Show &expiration date"
        '
        'mniHelpMenu
        '
        Me.mniHelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniHelp, Me.mniCredits, Me.mniEULA, Me.mniChangeLog, Me.ToolStripMenuItem3, Me.mniAbout})
        Me.mniHelpMenu.Name = "mniHelpMenu"
        Me.mniHelpMenu.Text = "&Help"
        '
        'mniHelp
        '
        Me.mniHelp.Name = "mniHelp"
        Me.mniHelp.Text = "&Help"
        '
        'mniCredits
        '
        Me.mniCredits.Name = "mniCredits"
        Me.mniCredits.Text = "&Credits"
        '
        'mniEULA
        '
        Me.mniEULA.Name = "mniEULA"
        Me.mniEULA.Text = "&EULA"
        '
        'mniChangeLog
        '
        Me.mniChangeLog.Name = "mniChangeLog"
        Me.mniChangeLog.Text = "Change &log"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        '
        'mniAbout
        '
        Me.mniAbout.Name = "mniAbout"
        Me.mniAbout.Text = "&About"
        '
        'gbCommands
        '
        Me.gbCommands.Controls.Add(Me.txtCommands)
        Me.gbCommands.Controls.Add(Me.cmdGo)
        Me.gbCommands.Controls.Add(Me.lblUnknownCmd)
        Me.gbCommands.Location = New System.Drawing.Point(12, 32)
        Me.gbCommands.Name = "gbCommands"
        Me.gbCommands.Size = New System.Drawing.Size(536, 70)
        Me.gbCommands.TabIndex = 38
        Me.gbCommands.Text = "Commands:"
        '
        'txtCommands
        '
        Me.txtCommands.Location = New System.Drawing.Point(10, 19)
        Me.txtCommands.Name = "txtCommands"
        Me.txtCommands.Size = New System.Drawing.Size(440, 20)
        Me.txtCommands.TabIndex = 39
        '
        'cmdGo
        '
        Me.cmdGo.Location = New System.Drawing.Point(456, 17)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.Size = New System.Drawing.Size(70, 23)
        Me.cmdGo.TabIndex = 40
        Me.cmdGo.Text = "&Go"
        Me.cmdGo.UseVisualStyleBackColor = True
        '
        'lblUnknownCmd
        '
        Me.lblUnknownCmd.Visible = False
        Me.lblUnknownCmd.Location = New System.Drawing.Point(10, 46)
        Me.lblUnknownCmd.Name = "lblUnknownCmd"
        Me.lblUnknownCmd.Size = New System.Drawing.Size(516, 16)
        Me.lblUnknownCmd.TabIndex = 41
        Me.lblUnknownCmd.Text = "Unknown command!"
        '
        'gbFunctions
        '
        Me.gbFunctions.Controls.Add(Me.btnLoadReceiptToDB)
        Me.gbFunctions.Controls.Add(Me.cmdLoadAllZs)
        Me.gbFunctions.Controls.Add(Me.cmdLastAutoload)
        Me.gbFunctions.Controls.Add(Me.btnDatabaseMaintenance)
        Me.gbFunctions.Controls.Add(Me.cmdSettings)
        Me.gbFunctions.Controls.Add(Me.cmdHelp)
        Me.gbFunctions.Controls.Add(Me.cmdExpirationDate)
        Me.gbFunctions.Controls.Add(Me.btnServerStat)
        Me.gbFunctions.Controls.Add(Me.pbAutoLoad)
        Me.gbFunctions.Controls.Add(Me.btnStatZToday)
        Me.gbFunctions.Controls.Add(Me.lblStatZToday)
        Me.gbFunctions.Controls.Add(Me.pbStatZToday)
        Me.gbFunctions.Controls.Add(Me.btnGeneralStatistics)
        Me.gbFunctions.Controls.Add(Me.lblStatGeneral)
        Me.gbFunctions.Controls.Add(Me.pbStatGeneral)
        Me.gbFunctions.Controls.Add(Me.btnStatZTotal)
        Me.gbFunctions.Controls.Add(Me.lblStatZTotal)
        Me.gbFunctions.Controls.Add(Me.pbStatZTotal)
        Me.gbFunctions.Controls.Add(Me.btnProductsStat)
        Me.gbFunctions.Controls.Add(Me.lblProductsStat)
        Me.gbFunctions.Controls.Add(Me.pbProductsStat)
        Me.gbFunctions.Controls.Add(Me.btnFreeProductStat)
        Me.gbFunctions.Controls.Add(Me.lblFreeProductStat)
        Me.gbFunctions.Controls.Add(Me.pbFreeProductStat)
        Me.gbFunctions.Controls.Add(Me.btnOrderStat)
        Me.gbFunctions.Controls.Add(Me.lblOrderStat)
        Me.gbFunctions.Controls.Add(Me.pbOrderStat)
        Me.gbFunctions.Location = New System.Drawing.Point(12, 108)
        Me.gbFunctions.Name = "gbFunctions"
        Me.gbFunctions.Size = New System.Drawing.Size(536, 282)
        Me.gbFunctions.TabIndex = 42
        Me.gbFunctions.Text = "Functions:"
        '
        'btnLoadReceiptToDB
        '
        Me.btnLoadReceiptToDB.Location = New System.Drawing.Point(10, 20)
        Me.btnLoadReceiptToDB.Name = "btnLoadReceiptToDB"
        Me.btnLoadReceiptToDB.Size = New System.Drawing.Size(200, 26)
        Me.btnLoadReceiptToDB.TabIndex = 43
        Me.btnLoadReceiptToDB.Text = "&Load receipts"
        Me.btnLoadReceiptToDB.UseVisualStyleBackColor = True
        '
        'cmdLoadAllZs
        '
        Me.cmdLoadAllZs.Location = New System.Drawing.Point(10, 52)
        Me.cmdLoadAllZs.Name = "cmdLoadAllZs"
        Me.cmdLoadAllZs.Size = New System.Drawing.Size(200, 26)
        Me.cmdLoadAllZs.TabIndex = 44
        Me.cmdLoadAllZs.Text = "Load all &Zs"
        Me.cmdLoadAllZs.UseVisualStyleBackColor = True
        '
        'cmdLastAutoload
        '
        Me.cmdLastAutoload.Location = New System.Drawing.Point(10, 84)
        Me.cmdLastAutoload.Name = "cmdLastAutoload"
        Me.cmdLastAutoload.Size = New System.Drawing.Size(200, 26)
        Me.cmdLastAutoload.TabIndex = 45
        Me.cmdLastAutoload.Text = "Last auto&load"
        Me.cmdLastAutoload.UseVisualStyleBackColor = True
        '
        'btnDatabaseMaintenance
        '
        Me.btnDatabaseMaintenance.Location = New System.Drawing.Point(10, 116)
        Me.btnDatabaseMaintenance.Name = "btnDatabaseMaintenance"
        Me.btnDatabaseMaintenance.Size = New System.Drawing.Size(200, 26)
        Me.btnDatabaseMaintenance.TabIndex = 46
        Me.btnDatabaseMaintenance.Text = "Database &maintenance"
        Me.btnDatabaseMaintenance.UseVisualStyleBackColor = True
        '
        'cmdSettings
        '
        Me.cmdSettings.Location = New System.Drawing.Point(10, 148)
        Me.cmdSettings.Name = "cmdSettings"
        Me.cmdSettings.Size = New System.Drawing.Size(200, 26)
        Me.cmdSettings.TabIndex = 47
        Me.cmdSettings.Text = "&Settings"
        Me.cmdSettings.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(10, 180)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(200, 26)
        Me.cmdHelp.TabIndex = 48
        Me.cmdHelp.Text = "&Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdExpirationDate
        '
        Me.cmdExpirationDate.Location = New System.Drawing.Point(10, 212)
        Me.cmdExpirationDate.Name = "cmdExpirationDate"
        Me.cmdExpirationDate.Size = New System.Drawing.Size(200, 26)
        Me.cmdExpirationDate.TabIndex = 49
        Me.cmdExpirationDate.Text = "&Expiration date"
        Me.cmdExpirationDate.UseVisualStyleBackColor = True
        '
        'btnServerStat
        '
        Me.btnServerStat.Location = New System.Drawing.Point(10, 244)
        Me.btnServerStat.Name = "btnServerStat"
        Me.btnServerStat.Size = New System.Drawing.Size(200, 26)
        Me.btnServerStat.TabIndex = 50
        Me.btnServerStat.Text = "Se&rvers"
        Me.btnServerStat.UseVisualStyleBackColor = True
        '
        'pbAutoLoad
        '
        Me.pbAutoLoad.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbAutoLoad.Visible = False
        Me.pbAutoLoad.Location = New System.Drawing.Point(216, 58)
        Me.pbAutoLoad.Name = "pbAutoLoad"
        Me.pbAutoLoad.Size = New System.Drawing.Size(44, 14)
        Me.pbAutoLoad.TabIndex = 51
        '
        'btnStatZToday
        '
        Me.btnStatZToday.Location = New System.Drawing.Point(276, 20)
        Me.btnStatZToday.Name = "btnStatZToday"
        Me.btnStatZToday.Size = New System.Drawing.Size(180, 26)
        Me.btnStatZToday.TabIndex = 52
        Me.btnStatZToday.Text = "&Today"
        Me.btnStatZToday.UseVisualStyleBackColor = True
        '
        'lblStatZToday
        '
        Me.lblStatZToday.Visible = False
        Me.lblStatZToday.Location = New System.Drawing.Point(458, 26)
        Me.lblStatZToday.Name = "lblStatZToday"
        Me.lblStatZToday.Size = New System.Drawing.Size(22, 13)
        Me.lblStatZToday.TabIndex = 53
        Me.lblStatZToday.Text = "0"
        '
        'pbStatZToday
        '
        Me.pbStatZToday.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbStatZToday.Visible = False
        Me.pbStatZToday.Location = New System.Drawing.Point(482, 26)
        Me.pbStatZToday.Name = "pbStatZToday"
        Me.pbStatZToday.Size = New System.Drawing.Size(44, 14)
        Me.pbStatZToday.TabIndex = 54
        '
        'btnGeneralStatistics
        '
        Me.btnGeneralStatistics.Location = New System.Drawing.Point(276, 52)
        Me.btnGeneralStatistics.Name = "btnGeneralStatistics"
        Me.btnGeneralStatistics.Size = New System.Drawing.Size(180, 26)
        Me.btnGeneralStatistics.TabIndex = 55
        Me.btnGeneralStatistics.Text = "&General"
        Me.btnGeneralStatistics.UseVisualStyleBackColor = True
        '
        'lblStatGeneral
        '
        Me.lblStatGeneral.Visible = False
        Me.lblStatGeneral.Location = New System.Drawing.Point(458, 58)
        Me.lblStatGeneral.Name = "lblStatGeneral"
        Me.lblStatGeneral.Size = New System.Drawing.Size(22, 13)
        Me.lblStatGeneral.TabIndex = 56
        Me.lblStatGeneral.Text = "0"
        '
        'pbStatGeneral
        '
        Me.pbStatGeneral.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbStatGeneral.Visible = False
        Me.pbStatGeneral.Location = New System.Drawing.Point(482, 58)
        Me.pbStatGeneral.Name = "pbStatGeneral"
        Me.pbStatGeneral.Size = New System.Drawing.Size(44, 14)
        Me.pbStatGeneral.TabIndex = 57
        '
        'btnStatZTotal
        '
        Me.btnStatZTotal.Location = New System.Drawing.Point(276, 84)
        Me.btnStatZTotal.Name = "btnStatZTotal"
        Me.btnStatZTotal.Size = New System.Drawing.Size(180, 26)
        Me.btnStatZTotal.TabIndex = 58
        Me.btnStatZTotal.Text = "T&otal"
        Me.btnStatZTotal.UseVisualStyleBackColor = True
        '
        'lblStatZTotal
        '
        Me.lblStatZTotal.Visible = False
        Me.lblStatZTotal.Location = New System.Drawing.Point(458, 90)
        Me.lblStatZTotal.Name = "lblStatZTotal"
        Me.lblStatZTotal.Size = New System.Drawing.Size(22, 13)
        Me.lblStatZTotal.TabIndex = 59
        Me.lblStatZTotal.Text = "0"
        '
        'pbStatZTotal
        '
        Me.pbStatZTotal.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbStatZTotal.Visible = False
        Me.pbStatZTotal.Location = New System.Drawing.Point(482, 90)
        Me.pbStatZTotal.Name = "pbStatZTotal"
        Me.pbStatZTotal.Size = New System.Drawing.Size(44, 14)
        Me.pbStatZTotal.TabIndex = 60
        '
        'btnProductsStat
        '
        Me.btnProductsStat.Location = New System.Drawing.Point(276, 116)
        Me.btnProductsStat.Name = "btnProductsStat"
        Me.btnProductsStat.Size = New System.Drawing.Size(180, 26)
        Me.btnProductsStat.TabIndex = 61
        Me.btnProductsStat.Text = "&Products"
        Me.btnProductsStat.UseVisualStyleBackColor = True
        '
        'lblProductsStat
        '
        Me.lblProductsStat.Visible = False
        Me.lblProductsStat.Location = New System.Drawing.Point(458, 122)
        Me.lblProductsStat.Name = "lblProductsStat"
        Me.lblProductsStat.Size = New System.Drawing.Size(22, 13)
        Me.lblProductsStat.TabIndex = 62
        Me.lblProductsStat.Text = "0"
        '
        'pbProductsStat
        '
        Me.pbProductsStat.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbProductsStat.Visible = False
        Me.pbProductsStat.Location = New System.Drawing.Point(482, 122)
        Me.pbProductsStat.Name = "pbProductsStat"
        Me.pbProductsStat.Size = New System.Drawing.Size(44, 14)
        Me.pbProductsStat.TabIndex = 63
        '
        'btnFreeProductStat
        '
        Me.btnFreeProductStat.Location = New System.Drawing.Point(276, 148)
        Me.btnFreeProductStat.Name = "btnFreeProductStat"
        Me.btnFreeProductStat.Size = New System.Drawing.Size(180, 26)
        Me.btnFreeProductStat.TabIndex = 64
        Me.btnFreeProductStat.Text = "&Free products"
        Me.btnFreeProductStat.UseVisualStyleBackColor = True
        '
        'lblFreeProductStat
        '
        Me.lblFreeProductStat.Visible = False
        Me.lblFreeProductStat.Location = New System.Drawing.Point(458, 154)
        Me.lblFreeProductStat.Name = "lblFreeProductStat"
        Me.lblFreeProductStat.Size = New System.Drawing.Size(22, 13)
        Me.lblFreeProductStat.TabIndex = 65
        Me.lblFreeProductStat.Text = "0"
        '
        'pbFreeProductStat
        '
        Me.pbFreeProductStat.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbFreeProductStat.Visible = False
        Me.pbFreeProductStat.Location = New System.Drawing.Point(482, 154)
        Me.pbFreeProductStat.Name = "pbFreeProductStat"
        Me.pbFreeProductStat.Size = New System.Drawing.Size(44, 14)
        Me.pbFreeProductStat.TabIndex = 66
        '
        'btnOrderStat
        '
        Me.btnOrderStat.Location = New System.Drawing.Point(276, 180)
        Me.btnOrderStat.Name = "btnOrderStat"
        Me.btnOrderStat.Size = New System.Drawing.Size(180, 26)
        Me.btnOrderStat.TabIndex = 67
        Me.btnOrderStat.Text = "O&rders"
        Me.btnOrderStat.UseVisualStyleBackColor = True
        '
        'lblOrderStat
        '
        Me.lblOrderStat.Visible = False
        Me.lblOrderStat.Location = New System.Drawing.Point(458, 186)
        Me.lblOrderStat.Name = "lblOrderStat"
        Me.lblOrderStat.Size = New System.Drawing.Size(22, 13)
        Me.lblOrderStat.TabIndex = 68
        Me.lblOrderStat.Text = "0"
        '
        'pbOrderStat
        '
        Me.pbOrderStat.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.pbOrderStat.Visible = False
        Me.pbOrderStat.Location = New System.Drawing.Point(482, 186)
        Me.pbOrderStat.Name = "pbOrderStat"
        Me.pbOrderStat.Size = New System.Drawing.Size(44, 14)
        Me.pbOrderStat.TabIndex = 69
        '
        'lblHelp
        '
        Me.lblHelp.Visible = False
        Me.lblHelp.Location = New System.Drawing.Point(12, 396)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(440, 13)
        Me.lblHelp.TabIndex = 70
        Me.lblHelp.Text = ""
        '
        'lblState
        '
        Me.lblState.Visible = False
        Me.lblState.Location = New System.Drawing.Point(12, 412)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(440, 13)
        Me.lblState.TabIndex = 71
        Me.lblState.Text = ""
        '
        'lblCompany
        '
        Me.lblCompany.Location = New System.Drawing.Point(12, 430)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(440, 13)
        Me.lblCompany.TabIndex = 72
        Me.lblCompany.Text = ""
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(473, 426)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 73
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'tmrUnknownCmd
        '
        Me.tmrUnknownCmd.Interval = 1
        '
        'tmrAutoLoadCheckTime
        '
        Me.tmrAutoLoadCheckTime.Interval = 30000
        '
        'tmrAutoLoadAll_Z
        '
        Me.tmrAutoLoadAll_Z.Interval = 500
        '
        'tmrAutoloadTomorrowNow
        '
        Me.tmrAutoloadTomorrowNow.Interval = 1000
        '
        'frmMain
        '
        Me.AcceptButton = Me.cmdGo
        Me.CancelButton = Me.btnExit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 455)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.gbFunctions)
        Me.Controls.Add(Me.gbCommands)
        Me.Controls.Add(Me.mnuMain)
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmMain"
        Me.Text = "Ultra PoS"
        Me.gbFunctions.ResumeLayout(False)
        Me.gbFunctions.PerformLayout()
        Me.gbCommands.ResumeLayout(False)
        Me.gbCommands.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mniDatabaseMaintenance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniShowExpirationDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mniSuggestOrComplain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniOpenSettingsFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniExtrasDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniLanguageDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniSettingsDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniSkinDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnServerStat As System.Windows.Forms.Button
    Friend WithEvents mniCompanySite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniProgramDocuments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mniFileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mniExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniActionsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniShowPresentation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniShowWelcomeScreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mniDirectoriesMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniProgramsDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniDatabaseDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniZdir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAlreadyLoadedZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniLinksMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniProgramWebsite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniProgrammerWebsite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniRegistrationMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniRegister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniRevokeRegistration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniHelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniCredits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniEULA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniChangeLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mniAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbCommands As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGo As System.Windows.Forms.Button
    Friend WithEvents gbFunctions As System.Windows.Forms.GroupBox
    Friend WithEvents cmdLastAutoload As System.Windows.Forms.Button
    Friend WithEvents btnDatabaseMaintenance As System.Windows.Forms.Button
    Friend WithEvents cmdSettings As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdExpirationDate As System.Windows.Forms.Button
    Friend WithEvents btnStatZToday As System.Windows.Forms.Button
    Friend WithEvents btnGeneralStatistics As System.Windows.Forms.Button
    Friend WithEvents btnStatZTotal As System.Windows.Forms.Button
    Friend WithEvents btnProductsStat As System.Windows.Forms.Button
    Friend WithEvents btnFreeProductStat As System.Windows.Forms.Button
    Friend WithEvents btnOrderStat As System.Windows.Forms.Button
End Class
