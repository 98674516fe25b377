Partial Class frmLoadReceiptToDB
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblStoreNum = New System.Windows.Forms.Label()
        Me.cbStoreNum = New System.Windows.Forms.ComboBox()
        Me.cbBoxNum = New System.Windows.Forms.ComboBox()
        Me.lblBoxNum = New System.Windows.Forms.Label()
        Me.lblZlvl = New System.Windows.Forms.Label()
        Me.cbZlvl = New System.Windows.Forms.ComboBox()
        Me.gbInfo = New System.Windows.Forms.GroupBox()
        Me.gbTimePeriod = New System.Windows.Forms.GroupBox()
        Me.dtToDate = New System.Windows.Forms.DateTimePicker()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.dtFromDate = New System.Windows.Forms.DateTimePicker()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.gbReceiptsPath = New System.Windows.Forms.GroupBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnRestoreZsPath = New System.Windows.Forms.Button()
        Me.rdbNoRemPath = New System.Windows.Forms.RadioButton()
        Me.rdbYesRemPath = New System.Windows.Forms.RadioButton()
        Me.lblRemPath = New System.Windows.Forms.Label()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtReceiptPath = New System.Windows.Forms.TextBox()
        Me.btnLoadReceiptToDB = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.fbdReceiptsPath = New System.Windows.Forms.FolderBrowserDialog()
        Me.gbSettings = New System.Windows.Forms.GroupBox()
        Me.cbDBtype = New System.Windows.Forms.ComboBox()
        Me.lblDBtype = New System.Windows.Forms.Label()
        Me.rdbNoMoveZ = New System.Windows.Forms.RadioButton()
        Me.lblMoveZtoTranfered = New System.Windows.Forms.Label()
        Me.rdbYesMoveZ = New System.Windows.Forms.RadioButton()
        Me.chkTimePeriod = New System.Windows.Forms.CheckBox()
        Me.pbFileProgress = New System.Windows.Forms.ProgressBar()
        Me.pbOverallProgress = New System.Windows.Forms.ProgressBar()
        Me.lblOverallProgress = New System.Windows.Forms.Label()
        Me.lblFileProgress = New System.Windows.Forms.Label()
        Me.lblpbOverallProgress = New System.Windows.Forms.Label()
        Me.lblpbFileProgress = New System.Windows.Forms.Label()
        Me.fswFiles = New System.IO.FileSystemWatcher()
        Me.bgwLoadZtoDB = New System.ComponentModel.BackgroundWorker()
        Me.lblCurrentlyWorkingOn = New System.Windows.Forms.Label()
        Me.lblCurrentFile = New System.Windows.Forms.Label()
        Me.btnClearDatabase = New System.Windows.Forms.Button()
        Me.tmrAutoClose = New System.Windows.Forms.Timer(Me.components)
        Me.gbInfo.SuspendLayout()
        Me.gbTimePeriod.SuspendLayout()
        Me.gbReceiptsPath.SuspendLayout()
        Me.gbSettings.SuspendLayout()
        CType(Me.fswFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'lblStoreNum
        Me.lblStoreNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStoreNum.AutoSize = True
        Me.lblStoreNum.BackColor = System.Drawing.Color.Transparent
        Me.lblStoreNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblStoreNum.Location = New System.Drawing.Point(19, 36)
        Me.lblStoreNum.Name = "lblStoreNum"
        Me.lblStoreNum.Size = New System.Drawing.Size(88, 13)
        Me.lblStoreNum.TabIndex = 0
        Me.lblStoreNum.Text = "Store Number:"
        'cbStoreNum
        Me.cbStoreNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbStoreNum.FormattingEnabled = True
        Me.cbStoreNum.Location = New System.Drawing.Point(208, 33)
        Me.cbStoreNum.Name = "cbStoreNum"
        Me.cbStoreNum.Size = New System.Drawing.Size(238, 21)
        Me.cbStoreNum.TabIndex = 1
        'cbBoxNum
        Me.cbBoxNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbBoxNum.FormattingEnabled = True
        Me.cbBoxNum.Location = New System.Drawing.Point(208, 64)
        Me.cbBoxNum.Name = "cbBoxNum"
        Me.cbBoxNum.Size = New System.Drawing.Size(238, 21)
        Me.cbBoxNum.TabIndex = 3
        'lblBoxNum
        Me.lblBoxNum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBoxNum.AutoSize = True
        Me.lblBoxNum.BackColor = System.Drawing.Color.Transparent
        Me.lblBoxNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblBoxNum.Location = New System.Drawing.Point(19, 67)
        Me.lblBoxNum.Name = "lblBoxNum"
        Me.lblBoxNum.Size = New System.Drawing.Size(137, 13)
        Me.lblBoxNum.TabIndex = 2
        Me.lblBoxNum.Text = "Cash Register Number:"
        'lblZlvl
        Me.lblZlvl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblZlvl.AutoSize = True
        Me.lblZlvl.BackColor = System.Drawing.Color.Transparent
        Me.lblZlvl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblZlvl.Location = New System.Drawing.Point(19, 98)
        Me.lblZlvl.Name = "lblZlvl"
        Me.lblZlvl.Size = New System.Drawing.Size(63, 13)
        Me.lblZlvl.TabIndex = 4
        Me.lblZlvl.Text = "Z's Level:"
        'cbZlvl
        Me.cbZlvl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbZlvl.FormattingEnabled = True
        Me.cbZlvl.Location = New System.Drawing.Point(208, 95)
        Me.cbZlvl.Name = "cbZlvl"
        Me.cbZlvl.Size = New System.Drawing.Size(238, 21)
        Me.cbZlvl.TabIndex = 5
        'gbInfo
        Me.gbInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbInfo.BackColor = System.Drawing.Color.Transparent
        Me.gbInfo.Controls.Add(Me.lblStoreNum)
        Me.gbInfo.Controls.Add(Me.cbZlvl)
        Me.gbInfo.Controls.Add(Me.cbStoreNum)
        Me.gbInfo.Controls.Add(Me.lblZlvl)
        Me.gbInfo.Controls.Add(Me.lblBoxNum)
        Me.gbInfo.Controls.Add(Me.cbBoxNum)
        Me.gbInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.gbInfo.Location = New System.Drawing.Point(50, 44)
        Me.gbInfo.Name = "gbInfo"
        Me.gbInfo.Size = New System.Drawing.Size(467, 139)
        Me.gbInfo.TabIndex = 6
        Me.gbInfo.TabStop = False
        Me.gbInfo.Text = "Information:"
        'gbTimePeriod
        Me.gbTimePeriod.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbTimePeriod.BackColor = System.Drawing.Color.Transparent
        Me.gbTimePeriod.Controls.Add(Me.dtToDate)
        Me.gbTimePeriod.Controls.Add(Me.lblToDate)
        Me.gbTimePeriod.Controls.Add(Me.dtFromDate)
        Me.gbTimePeriod.Controls.Add(Me.lblFromDate)
        Me.gbTimePeriod.Enabled = False
        Me.gbTimePeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.gbTimePeriod.Location = New System.Drawing.Point(50, 189)
        Me.gbTimePeriod.Name = "gbTimePeriod"
        Me.gbTimePeriod.Size = New System.Drawing.Size(467, 98)
        Me.gbTimePeriod.TabIndex = 7
        Me.gbTimePeriod.TabStop = False
        'dtToDate
        Me.dtToDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtToDate.CustomFormat = "dddd   dd MMMM yyyy"
        Me.dtToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.dtToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtToDate.Location = New System.Drawing.Point(208, 56)
        Me.dtToDate.Name = "dtToDate"
        Me.dtToDate.Size = New System.Drawing.Size(238, 20)
        Me.dtToDate.TabIndex = 4
        Me.dtToDate.Value = New Date(2012, 7, 8, 0, 0, 0, 0)
        'lblToDate
        Me.lblToDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblToDate.AutoSize = True
        Me.lblToDate.BackColor = System.Drawing.Color.Transparent
        Me.lblToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblToDate.Location = New System.Drawing.Point(19, 62)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(26, 13)
        Me.lblToDate.TabIndex = 3
        Me.lblToDate.Text = "To:"
        'dtFromDate
        Me.dtFromDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtFromDate.CustomFormat = "dddd   dd MMMM yyyy"
        Me.dtFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.dtFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtFromDate.Location = New System.Drawing.Point(208, 26)
        Me.dtFromDate.Name = "dtFromDate"
        Me.dtFromDate.Size = New System.Drawing.Size(238, 20)
        Me.dtFromDate.TabIndex = 2
        Me.dtFromDate.Value = New Date(2012, 7, 8, 0, 0, 0, 0)
        'lblFromDate
        Me.lblFromDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblFromDate.Location = New System.Drawing.Point(19, 32)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(38, 13)
        Me.lblFromDate.TabIndex = 0
        Me.lblFromDate.Text = "From:"
        'gbReceiptsPath
        Me.gbReceiptsPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbReceiptsPath.BackColor = System.Drawing.Color.Transparent
        Me.gbReceiptsPath.Controls.Add(Me.btnRefresh)
        Me.gbReceiptsPath.Controls.Add(Me.btnRestoreZsPath)
        Me.gbReceiptsPath.Controls.Add(Me.rdbNoRemPath)
        Me.gbReceiptsPath.Controls.Add(Me.rdbYesRemPath)
        Me.gbReceiptsPath.Controls.Add(Me.lblRemPath)
        Me.gbReceiptsPath.Controls.Add(Me.btnBrowse)
        Me.gbReceiptsPath.Controls.Add(Me.txtReceiptPath)
        Me.gbReceiptsPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.gbReceiptsPath.Location = New System.Drawing.Point(50, 293)
        Me.gbReceiptsPath.Name = "gbReceiptsPath"
        Me.gbReceiptsPath.Size = New System.Drawing.Size(467, 129)
        Me.gbReceiptsPath.TabIndex = 8
        Me.gbReceiptsPath.TabStop = False
        Me.gbReceiptsPath.Text = "Receipts' Path:"
        'btnRefresh
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRefresh.Location = New System.Drawing.Point(188, 90)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(97, 23)
        Me.btnRefresh.TabIndex = 7
        Me.btnRefresh.Text = "Re&fresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        'btnRestoreZsPath
        Me.btnRestoreZsPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnRestoreZsPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRestoreZsPath.Location = New System.Drawing.Point(23, 90)
        Me.btnRestoreZsPath.Name = "btnRestoreZsPath"
        Me.btnRestoreZsPath.Size = New System.Drawing.Size(121, 23)
        Me.btnRestoreZsPath.TabIndex = 6
        Me.btnRestoreZsPath.Text = "&Restore Original"
        Me.btnRestoreZsPath.UseVisualStyleBackColor = True
        'rdbNoRemPath
        Me.rdbNoRemPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdbNoRemPath.AutoSize = True
        Me.rdbNoRemPath.Checked = True
        Me.rdbNoRemPath.Location = New System.Drawing.Point(400, 74)
        Me.rdbNoRemPath.Name = "rdbNoRemPath"
        Me.rdbNoRemPath.Size = New System.Drawing.Size(41, 17)
        Me.rdbNoRemPath.TabIndex = 5
        Me.rdbNoRemPath.TabStop = True
        Me.rdbNoRemPath.Text = "&No"
        Me.rdbNoRemPath.UseVisualStyleBackColor = True
        'rdbYesRemPath
        Me.rdbYesRemPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdbYesRemPath.AutoSize = True
        Me.rdbYesRemPath.Location = New System.Drawing.Point(400, 55)
        Me.rdbYesRemPath.Name = "rdbYesRemPath"
        Me.rdbYesRemPath.Size = New System.Drawing.Size(46, 17)
        Me.rdbYesRemPath.TabIndex = 4
        Me.rdbYesRemPath.Text = "&Yes"
        Me.rdbYesRemPath.UseVisualStyleBackColor = True
        'lblRemPath
        Me.lblRemPath.AutoSize = True
        Me.lblRemPath.Location = New System.Drawing.Point(185, 64)
        Me.lblRemPath.Name = "lblRemPath"
        Me.lblRemPath.Size = New System.Drawing.Size(100, 13)
        Me.lblRemPath.TabIndex = 3
        Me.lblRemPath.Text = "Remember Path:"
        'btnBrowse
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowse.Location = New System.Drawing.Point(22, 61)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(122, 23)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "&Change Path"
        Me.btnBrowse.UseVisualStyleBackColor = True
        'txtReceiptPath
        Me.txtReceiptPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReceiptPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtReceiptPath.Location = New System.Drawing.Point(22, 25)
        Me.txtReceiptPath.Name = "txtReceiptPath"
        Me.txtReceiptPath.Size = New System.Drawing.Size(424, 20)
        Me.txtReceiptPath.TabIndex = 1
        'btnLoadReceiptToDB
        Me.btnLoadReceiptToDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoadReceiptToDB.Location = New System.Drawing.Point(50, 596)
        Me.btnLoadReceiptToDB.Name = "btnLoadReceiptToDB"
        Me.btnLoadReceiptToDB.Size = New System.Drawing.Size(174, 23)
        Me.btnLoadReceiptToDB.TabIndex = 3
        Me.btnLoadReceiptToDB.Text = "&Load to Database"
        Me.btnLoadReceiptToDB.UseVisualStyleBackColor = True
        'btnExit
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(411, 596)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(106, 23)
        Me.btnExit.TabIndex = 9
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        'gbSettings
        Me.gbSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbSettings.BackColor = System.Drawing.Color.Transparent
        Me.gbSettings.Controls.Add(Me.cbDBtype)
        Me.gbSettings.Controls.Add(Me.lblDBtype)
        Me.gbSettings.Controls.Add(Me.rdbNoMoveZ)
        Me.gbSettings.Controls.Add(Me.lblMoveZtoTranfered)
        Me.gbSettings.Controls.Add(Me.rdbYesMoveZ)
        Me.gbSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.gbSettings.Location = New System.Drawing.Point(50, 428)
        Me.gbSettings.Name = "gbSettings"
        Me.gbSettings.Size = New System.Drawing.Size(467, 87)
        Me.gbSettings.TabIndex = 7
        Me.gbSettings.TabStop = False
        Me.gbSettings.Text = "Settings:"
        'cbDBtype
        Me.cbDBtype.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbDBtype.Enabled = False
        Me.cbDBtype.FormattingEnabled = True
        Me.cbDBtype.Items.AddRange(New Object() {"SQL", "Access"})
        Me.cbDBtype.Location = New System.Drawing.Point(230, 54)
        Me.cbDBtype.Name = "cbDBtype"
        Me.cbDBtype.Size = New System.Drawing.Size(216, 21)
        Me.cbDBtype.TabIndex = 6
        'lblDBtype
        Me.lblDBtype.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDBtype.AutoSize = True
        Me.lblDBtype.BackColor = System.Drawing.Color.Transparent
        Me.lblDBtype.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblDBtype.Location = New System.Drawing.Point(19, 57)
        Me.lblDBtype.Name = "lblDBtype"
        Me.lblDBtype.Size = New System.Drawing.Size(97, 13)
        Me.lblDBtype.TabIndex = 9
        Me.lblDBtype.Text = "Database Type:"
        'rdbNoMoveZ
        Me.rdbNoMoveZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdbNoMoveZ.AutoSize = True
        Me.rdbNoMoveZ.Checked = True
        Me.rdbNoMoveZ.Location = New System.Drawing.Point(400, 32)
        Me.rdbNoMoveZ.Name = "rdbNoMoveZ"
        Me.rdbNoMoveZ.Size = New System.Drawing.Size(41, 17)
        Me.rdbNoMoveZ.TabIndex = 8
        Me.rdbNoMoveZ.TabStop = True
        Me.rdbNoMoveZ.Text = "N&o"
        Me.rdbNoMoveZ.UseVisualStyleBackColor = True
        'lblMoveZtoTranfered
        Me.lblMoveZtoTranfered.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMoveZtoTranfered.AutoSize = True
        Me.lblMoveZtoTranfered.BackColor = System.Drawing.Color.Transparent
        Me.lblMoveZtoTranfered.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblMoveZtoTranfered.Location = New System.Drawing.Point(19, 25)
        Me.lblMoveZtoTranfered.Name = "lblMoveZtoTranfered"
        Me.lblMoveZtoTranfered.Size = New System.Drawing.Size(185, 13)
        Me.lblMoveZtoTranfered.TabIndex = 0
        Me.lblMoveZtoTranfered.Text = "Move Z to ""Loaded"" after load:"
        'rdbYesMoveZ
        Me.rdbYesMoveZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdbYesMoveZ.AutoSize = True
        Me.rdbYesMoveZ.Location = New System.Drawing.Point(400, 12)
        Me.rdbYesMoveZ.Name = "rdbYesMoveZ"
        Me.rdbYesMoveZ.Size = New System.Drawing.Size(46, 17)
        Me.rdbYesMoveZ.TabIndex = 7
        Me.rdbYesMoveZ.Text = "Y&es"
        Me.rdbYesMoveZ.UseVisualStyleBackColor = True
        'chkTimePeriod
        Me.chkTimePeriod.AutoSize = True
        Me.chkTimePeriod.BackColor = System.Drawing.Color.Transparent
        Me.chkTimePeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkTimePeriod.Location = New System.Drawing.Point(46, 189)
        Me.chkTimePeriod.Name = "chkTimePeriod"
        Me.chkTimePeriod.Size = New System.Drawing.Size(97, 17)
        Me.chkTimePeriod.TabIndex = 15
        Me.chkTimePeriod.Text = "Time Period:"
        Me.chkTimePeriod.UseVisualStyleBackColor = False
        'pbFileProgress
        Me.pbFileProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbFileProgress.Location = New System.Drawing.Point(148, 547)
        Me.pbFileProgress.Name = "pbFileProgress"
        Me.pbFileProgress.Size = New System.Drawing.Size(321, 23)
        Me.pbFileProgress.TabIndex = 22
        Me.pbFileProgress.Visible = False
        'pbOverallProgress
        Me.pbOverallProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbOverallProgress.Location = New System.Drawing.Point(148, 523)
        Me.pbOverallProgress.Name = "pbOverallProgress"
        Me.pbOverallProgress.Size = New System.Drawing.Size(321, 23)
        Me.pbOverallProgress.TabIndex = 23
        Me.pbOverallProgress.Visible = False
        'lblOverallProgress
        Me.lblOverallProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblOverallProgress.AutoSize = True
        Me.lblOverallProgress.BackColor = System.Drawing.Color.Transparent
        Me.lblOverallProgress.Location = New System.Drawing.Point(52, 523)
        Me.lblOverallProgress.Name = "lblOverallProgress"
        Me.lblOverallProgress.Size = New System.Drawing.Size(87, 13)
        Me.lblOverallProgress.TabIndex = 24
        Me.lblOverallProgress.Text = "Overall Progress:"
        Me.lblOverallProgress.Visible = False
        'lblFileProgress
        Me.lblFileProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFileProgress.AutoSize = True
        Me.lblFileProgress.BackColor = System.Drawing.Color.Transparent
        Me.lblFileProgress.Location = New System.Drawing.Point(52, 547)
        Me.lblFileProgress.Name = "lblFileProgress"
        Me.lblFileProgress.Size = New System.Drawing.Size(70, 13)
        Me.lblFileProgress.TabIndex = 25
        Me.lblFileProgress.Text = "File Progress:"
        Me.lblFileProgress.Visible = False
        'lblpbOverallProgress
        Me.lblpbOverallProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblpbOverallProgress.AutoSize = True
        Me.lblpbOverallProgress.BackColor = System.Drawing.Color.Transparent
        Me.lblpbOverallProgress.Location = New System.Drawing.Point(475, 529)
        Me.lblpbOverallProgress.Name = "lblpbOverallProgress"
        Me.lblpbOverallProgress.Size = New System.Drawing.Size(39, 13)
        Me.lblpbOverallProgress.TabIndex = 28
        Me.lblpbOverallProgress.Text = "XXX %"
        Me.lblpbOverallProgress.Visible = False
        'lblpbFileProgress
        Me.lblpbFileProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblpbFileProgress.AutoSize = True
        Me.lblpbFileProgress.BackColor = System.Drawing.Color.Transparent
        Me.lblpbFileProgress.Location = New System.Drawing.Point(475, 551)
        Me.lblpbFileProgress.Name = "lblpbFileProgress"
        Me.lblpbFileProgress.Size = New System.Drawing.Size(39, 13)
        Me.lblpbFileProgress.TabIndex = 29
        Me.lblpbFileProgress.Text = "XXX %"
        Me.lblpbFileProgress.Visible = False
        'fswFiles
        Me.fswFiles.EnableRaisingEvents = True
        Me.fswFiles.SynchronizingObject = Me
        'bgwLoadZtoDB
        Me.bgwLoadZtoDB.WorkerReportsProgress = True
        Me.bgwLoadZtoDB.WorkerSupportsCancellation = True
        'lblCurrentlyWorkingOn
        Me.lblCurrentlyWorkingOn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentlyWorkingOn.AutoSize = True
        Me.lblCurrentlyWorkingOn.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentlyWorkingOn.Location = New System.Drawing.Point(52, 573)
        Me.lblCurrentlyWorkingOn.Name = "lblCurrentlyWorkingOn"
        Me.lblCurrentlyWorkingOn.Size = New System.Drawing.Size(109, 13)
        Me.lblCurrentlyWorkingOn.TabIndex = 30
        Me.lblCurrentlyWorkingOn.Text = "Currently Working on:"
        Me.lblCurrentlyWorkingOn.Visible = False
        'lblCurrentFile
        Me.lblCurrentFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentFile.AutoSize = True
        Me.lblCurrentFile.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentFile.Location = New System.Drawing.Point(156, 573)
        Me.lblCurrentFile.Name = "lblCurrentFile"
        Me.lblCurrentFile.Size = New System.Drawing.Size(16, 13)
        Me.lblCurrentFile.TabIndex = 31
        Me.lblCurrentFile.Text = "..."
        Me.lblCurrentFile.Visible = False
        'btnClearDatabase
        Me.btnClearDatabase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClearDatabase.Location = New System.Drawing.Point(230, 596)
        Me.btnClearDatabase.Name = "btnClearDatabase"
        Me.btnClearDatabase.Size = New System.Drawing.Size(175, 23)
        Me.btnClearDatabase.TabIndex = 32
        Me.btnClearDatabase.Text = "&Clear Database"
        Me.btnClearDatabase.UseVisualStyleBackColor = True
        'tmrAutoClose
        Me.tmrAutoClose.Interval = 10
        'frmLoadReceiptToDB
        Me.AcceptButton = Me.btnLoadReceiptToDB
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(561, 627)
        Me.Controls.Add(Me.btnLoadReceiptToDB)
        Me.Controls.Add(Me.btnClearDatabase)
        Me.Controls.Add(Me.lblCurrentFile)
        Me.Controls.Add(Me.lblCurrentlyWorkingOn)
        Me.Controls.Add(Me.lblpbFileProgress)
        Me.Controls.Add(Me.lblpbOverallProgress)
        Me.Controls.Add(Me.lblFileProgress)
        Me.Controls.Add(Me.lblOverallProgress)
        Me.Controls.Add(Me.pbOverallProgress)
        Me.Controls.Add(Me.pbFileProgress)
        Me.Controls.Add(Me.chkTimePeriod)
        Me.Controls.Add(Me.gbSettings)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.gbReceiptsPath)
        Me.Controls.Add(Me.gbTimePeriod)
        Me.Controls.Add(Me.gbInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmLoadReceiptToDB"
        Me.Text = "Receipt - Load into database"
        Me.gbInfo.ResumeLayout(False)
        Me.gbInfo.PerformLayout()
        Me.gbTimePeriod.ResumeLayout(False)
        Me.gbTimePeriod.PerformLayout()
        Me.gbReceiptsPath.ResumeLayout(False)
        Me.gbReceiptsPath.PerformLayout()
        Me.gbSettings.ResumeLayout(False)
        Me.gbSettings.PerformLayout()
        CType(Me.fswFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
