Partial Class frmZStatisticsSelector
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.gbInfo = New System.Windows.Forms.GroupBox()
        Me.txtOrderNum = New System.Windows.Forms.TextBox()
        Me.lblCustomisationPreferences = New System.Windows.Forms.Label()
        Me.btnAddCustomisationItem = New System.Windows.Forms.Button()
        Me.btnDelCustomisationItem = New System.Windows.Forms.Button()
        Me.lsbCustomisationItems = New System.Windows.Forms.ListBox()
        Me.lblValueRange = New System.Windows.Forms.Label()
        Me.lblSingleValue = New System.Windows.Forms.Label()
        Me.txtValueRange = New System.Windows.Forms.TextBox()
        Me.nudSingleValue = New System.Windows.Forms.NumericUpDown()
        Me.lblCustomisationItem = New System.Windows.Forms.Label()
        Me.cbCustomisationItem = New System.Windows.Forms.ComboBox()
        Me.cbCustomerCard = New System.Windows.Forms.ComboBox()
        Me.lblCustomerCard = New System.Windows.Forms.Label()
        Me.chkExceptFor = New System.Windows.Forms.CheckBox()
        Me.gbReceiptTimePeriod = New System.Windows.Forms.GroupBox()
        Me.dtReceiptToDate = New System.Windows.Forms.DateTimePicker()
        Me.dtReceiptFromDate = New System.Windows.Forms.DateTimePicker()
        Me.lblReceiptToDate = New System.Windows.Forms.Label()
        Me.lblReceiptFromDate = New System.Windows.Forms.Label()
        Me.gbReceiptsPath = New System.Windows.Forms.GroupBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnRestoreZsPath = New System.Windows.Forms.Button()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtReceiptPath = New System.Windows.Forms.TextBox()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.fbdReceiptsPath = New System.Windows.Forms.FolderBrowserDialog()
        Me.chkReceiptTimePeriod = New System.Windows.Forms.CheckBox()
        Me.gbSource = New System.Windows.Forms.GroupBox()
        Me.rdbReceiptfiles = New System.Windows.Forms.RadioButton()
        Me.rdbDatabase = New System.Windows.Forms.RadioButton()
        Me.chkZTimePeriod = New System.Windows.Forms.CheckBox()
        Me.gbZTimePeriod = New System.Windows.Forms.GroupBox()
        Me.dtZToDate = New System.Windows.Forms.DateTimePicker()
        Me.lblZToDate = New System.Windows.Forms.Label()
        Me.dtZFromDate = New System.Windows.Forms.DateTimePicker()
        Me.lblZFromDate = New System.Windows.Forms.Label()
        Me.tmrFlash = New System.Windows.Forms.Timer(Me.components)
        Me.gbInfo.SuspendLayout()
        CType(Me.nudSingleValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbReceiptTimePeriod.SuspendLayout()
        Me.gbReceiptsPath.SuspendLayout()
        Me.gbSource.SuspendLayout()
        Me.gbZTimePeriod.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbInfo
        '
        Me.gbInfo.BackColor = System.Drawing.Color.Transparent
        Me.gbInfo.Controls.Add(Me.txtOrderNum)
        Me.gbInfo.Controls.Add(Me.lblCustomisationPreferences)
        Me.gbInfo.Controls.Add(Me.btnAddCustomisationItem)
        Me.gbInfo.Controls.Add(Me.btnDelCustomisationItem)
        Me.gbInfo.Controls.Add(Me.lsbCustomisationItems)
        Me.gbInfo.Controls.Add(Me.lblValueRange)
        Me.gbInfo.Controls.Add(Me.lblSingleValue)
        Me.gbInfo.Controls.Add(Me.txtValueRange)
        Me.gbInfo.Controls.Add(Me.nudSingleValue)
        Me.gbInfo.Controls.Add(Me.lblCustomisationItem)
        Me.gbInfo.Controls.Add(Me.cbCustomisationItem)
        Me.gbInfo.Controls.Add(Me.cbCustomerCard)
        Me.gbInfo.Controls.Add(Me.lblCustomerCard)
        Me.gbInfo.Controls.Add(Me.chkExceptFor)
        Me.gbInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.gbInfo.Location = New System.Drawing.Point(10, 178)
        Me.gbInfo.Name = "gbInfo"
        Me.gbInfo.Size = New System.Drawing.Size(636, 272)
        Me.gbInfo.TabIndex = 6
        Me.gbInfo.TabStop = False
        Me.gbInfo.Text = "Customisation:"
        '
        'txtOrderNum
        '
        Me.txtOrderNum.Location = New System.Drawing.Point(13, 87)
        Me.txtOrderNum.Name = "txtOrderNum"
        Me.txtOrderNum.Size = New System.Drawing.Size(289, 20)
        Me.txtOrderNum.TabIndex = 2
        Me.txtOrderNum.Visible = False
        '
        'lblCustomisationPreferences
        '
        Me.lblCustomisationPreferences.AutoSize = True
        Me.lblCustomisationPreferences.Location = New System.Drawing.Point(318, 28)
        Me.lblCustomisationPreferences.Name = "lblCustomisationPreferences"
        Me.lblCustomisationPreferences.Size = New System.Drawing.Size(191, 13)
        Me.lblCustomisationPreferences.TabIndex = 13
        Me.lblCustomisationPreferences.Text = "Your Customisation Preferences:"
        '
        'btnAddCustomisationItem
        '
        Me.btnAddCustomisationItem.Location = New System.Drawing.Point(13, 194)
        Me.btnAddCustomisationItem.Name = "btnAddCustomisationItem"
        Me.btnAddCustomisationItem.Size = New System.Drawing.Size(289, 23)
        Me.btnAddCustomisationItem.TabIndex = 5
        Me.btnAddCustomisationItem.Text = "&Add Customisation Item"
        Me.btnAddCustomisationItem.UseVisualStyleBackColor = True
        '
        'btnDelCustomisationItem
        '
        Me.btnDelCustomisationItem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelCustomisationItem.Location = New System.Drawing.Point(321, 232)
        Me.btnDelCustomisationItem.Name = "btnDelCustomisationItem"
        Me.btnDelCustomisationItem.Size = New System.Drawing.Size(301, 23)
        Me.btnDelCustomisationItem.TabIndex = 8
        Me.btnDelCustomisationItem.Text = "Delete &Customisation Item"
        Me.btnDelCustomisationItem.UseVisualStyleBackColor = True
        '
        'lsbCustomisationItems
        '
        Me.lsbCustomisationItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsbCustomisationItems.FormattingEnabled = True
        Me.lsbCustomisationItems.Location = New System.Drawing.Point(321, 47)
        Me.lsbCustomisationItems.Name = "lsbCustomisationItems"
        Me.lsbCustomisationItems.Size = New System.Drawing.Size(301, 173)
        Me.lsbCustomisationItems.TabIndex = 7
        '
        'lblValueRange
        '
        Me.lblValueRange.AutoSize = True
        Me.lblValueRange.Location = New System.Drawing.Point(12, 147)
        Me.lblValueRange.Name = "lblValueRange"
        Me.lblValueRange.Size = New System.Drawing.Size(84, 13)
        Me.lblValueRange.TabIndex = 11
        Me.lblValueRange.Text = "Value Range:"
        '
        'lblSingleValue
        '
        Me.lblSingleValue.AutoSize = True
        Me.lblSingleValue.Location = New System.Drawing.Point(12, 102)
        Me.lblSingleValue.Name = "lblSingleValue"
        Me.lblSingleValue.Size = New System.Drawing.Size(82, 13)
        Me.lblSingleValue.TabIndex = 10
        Me.lblSingleValue.Text = "Single Value:"
        '
        'txtValueRange
        '
        Me.txtValueRange.Location = New System.Drawing.Point(15, 163)
        Me.txtValueRange.Name = "txtValueRange"
        Me.txtValueRange.ReadOnly = True
        Me.txtValueRange.Size = New System.Drawing.Size(287, 20)
        Me.txtValueRange.TabIndex = 4
        '
        'nudSingleValue
        '
        Me.nudSingleValue.Location = New System.Drawing.Point(15, 119)
        Me.nudSingleValue.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.nudSingleValue.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudSingleValue.Name = "nudSingleValue"
        Me.nudSingleValue.Size = New System.Drawing.Size(287, 20)
        Me.nudSingleValue.TabIndex = 3
        Me.nudSingleValue.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'lblCustomisationItem
        '
        Me.lblCustomisationItem.AutoSize = True
        Me.lblCustomisationItem.Location = New System.Drawing.Point(10, 28)
        Me.lblCustomisationItem.Name = "lblCustomisationItem"
        Me.lblCustomisationItem.Size = New System.Drawing.Size(117, 13)
        Me.lblCustomisationItem.TabIndex = 9
        Me.lblCustomisationItem.Text = "Customisation Item:"
        '
        'cbCustomisationItem
        '
        Me.cbCustomisationItem.FormattingEnabled = True
        Me.cbCustomisationItem.Location = New System.Drawing.Point(13, 45)
        Me.cbCustomisationItem.Name = "cbCustomisationItem"
        Me.cbCustomisationItem.Size = New System.Drawing.Size(289, 21)
        Me.cbCustomisationItem.TabIndex = 0
        '
        'cbCustomerCard
        '
        Me.cbCustomerCard.FormattingEnabled = True
        Me.cbCustomerCard.Location = New System.Drawing.Point(163, 232)
        Me.cbCustomerCard.Name = "cbCustomerCard"
        Me.cbCustomerCard.Size = New System.Drawing.Size(139, 21)
        Me.cbCustomerCard.TabIndex = 6
        '
        'lblCustomerCard
        '
        Me.lblCustomerCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCustomerCard.AutoSize = True
        Me.lblCustomerCard.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblCustomerCard.Location = New System.Drawing.Point(12, 235)
        Me.lblCustomerCard.Name = "lblCustomerCard"
        Me.lblCustomerCard.Size = New System.Drawing.Size(123, 13)
        Me.lblCustomerCard.TabIndex = 12
        Me.lblCustomerCard.Text = "With Customer Card:"
        '
        'chkExceptFor
        '
        Me.chkExceptFor.AutoSize = True
        Me.chkExceptFor.Location = New System.Drawing.Point(13, 76)
        Me.chkExceptFor.Name = "chkExceptFor"
        Me.chkExceptFor.Size = New System.Drawing.Size(151, 17)
        Me.chkExceptFor.TabIndex = 1
        Me.chkExceptFor.Text = "Everything except for:"
        Me.chkExceptFor.UseVisualStyleBackColor = True
        '
        'gbReceiptTimePeriod
        '
        Me.gbReceiptTimePeriod.BackColor = System.Drawing.Color.Transparent
        Me.gbReceiptTimePeriod.Controls.Add(Me.dtReceiptToDate)
        Me.gbReceiptTimePeriod.Controls.Add(Me.dtReceiptFromDate)
        Me.gbReceiptTimePeriod.Controls.Add(Me.lblReceiptToDate)
        Me.gbReceiptTimePeriod.Controls.Add(Me.lblReceiptFromDate)
        Me.gbReceiptTimePeriod.Enabled = False
        Me.gbReceiptTimePeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.gbReceiptTimePeriod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gbReceiptTimePeriod.Location = New System.Drawing.Point(326, 87)
        Me.gbReceiptTimePeriod.Name = "gbReceiptTimePeriod"
        Me.gbReceiptTimePeriod.Size = New System.Drawing.Size(320, 75)
        Me.gbReceiptTimePeriod.TabIndex = 5
        Me.gbReceiptTimePeriod.TabStop = False
        '
        'dtReceiptToDate
        '
        Me.dtReceiptToDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtReceiptToDate.Checked = False
        Me.dtReceiptToDate.CustomFormat = "dddd   dd MMMM yyyy HH:mm"
        Me.dtReceiptToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.dtReceiptToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtReceiptToDate.Location = New System.Drawing.Point(70, 49)
        Me.dtReceiptToDate.Name = "dtReceiptToDate"
        Me.dtReceiptToDate.Size = New System.Drawing.Size(243, 20)
        Me.dtReceiptToDate.TabIndex = 1
        '
        'dtReceiptFromDate
        '
        Me.dtReceiptFromDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtReceiptFromDate.Checked = False
        Me.dtReceiptFromDate.CustomFormat = "dddd   dd MMMM yyyy HH:mm"
        Me.dtReceiptFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.dtReceiptFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtReceiptFromDate.Location = New System.Drawing.Point(70, 22)
        Me.dtReceiptFromDate.Name = "dtReceiptFromDate"
        Me.dtReceiptFromDate.Size = New System.Drawing.Size(243, 20)
        Me.dtReceiptFromDate.TabIndex = 0
        '
        'lblReceiptToDate
        '
        Me.lblReceiptToDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReceiptToDate.AutoSize = True
        Me.lblReceiptToDate.BackColor = System.Drawing.Color.Transparent
        Me.lblReceiptToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblReceiptToDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReceiptToDate.Location = New System.Drawing.Point(10, 51)
        Me.lblReceiptToDate.Name = "lblReceiptToDate"
        Me.lblReceiptToDate.Size = New System.Drawing.Size(26, 13)
        Me.lblReceiptToDate.TabIndex = 3
        Me.lblReceiptToDate.Text = "To:"
        '
        'lblReceiptFromDate
        '
        Me.lblReceiptFromDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReceiptFromDate.AutoSize = True
        Me.lblReceiptFromDate.BackColor = System.Drawing.Color.Transparent
        Me.lblReceiptFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblReceiptFromDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReceiptFromDate.Location = New System.Drawing.Point(10, 25)
        Me.lblReceiptFromDate.Name = "lblReceiptFromDate"
        Me.lblReceiptFromDate.Size = New System.Drawing.Size(38, 13)
        Me.lblReceiptFromDate.TabIndex = 2
        Me.lblReceiptFromDate.Text = "From:"
        '
        'gbReceiptsPath
        '
        Me.gbReceiptsPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbReceiptsPath.BackColor = System.Drawing.Color.Transparent
        Me.gbReceiptsPath.Controls.Add(Me.btnRefresh)
        Me.gbReceiptsPath.Controls.Add(Me.btnRestoreZsPath)
        Me.gbReceiptsPath.Controls.Add(Me.btnBrowse)
        Me.gbReceiptsPath.Controls.Add(Me.txtReceiptPath)
        Me.gbReceiptsPath.Enabled = False
        Me.gbReceiptsPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.gbReceiptsPath.Location = New System.Drawing.Point(10, 472)
        Me.gbReceiptsPath.Name = "gbReceiptsPath"
        Me.gbReceiptsPath.Size = New System.Drawing.Size(636, 85)
        Me.gbReceiptsPath.TabIndex = 7
        Me.gbReceiptsPath.TabStop = False
        Me.gbReceiptsPath.Text = "Receipts' Path:"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRefresh.Location = New System.Drawing.Point(452, 51)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(170, 23)
        Me.btnRefresh.TabIndex = 2
        Me.btnRefresh.Text = "Re&fresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnRestoreZsPath
        '
        Me.btnRestoreZsPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnRestoreZsPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRestoreZsPath.Location = New System.Drawing.Point(22, 51)
        Me.btnRestoreZsPath.Name = "btnRestoreZsPath"
        Me.btnRestoreZsPath.Size = New System.Drawing.Size(170, 23)
        Me.btnRestoreZsPath.TabIndex = 3
        Me.btnRestoreZsPath.Text = "&Restore Original"
        Me.btnRestoreZsPath.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBrowse.Location = New System.Drawing.Point(594, 23)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(28, 23)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtReceiptPath
        '
        Me.txtReceiptPath.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReceiptPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtReceiptPath.Location = New System.Drawing.Point(22, 25)
        Me.txtReceiptPath.Name = "txtReceiptPath"
        Me.txtReceiptPath.Size = New System.Drawing.Size(573, 20)
        Me.txtReceiptPath.TabIndex = 0
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Location = New System.Drawing.Point(34, 563)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(116, 23)
        Me.btnNext.TabIndex = 0
        Me.btnNext.Text = "&Show Statistics"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(518, 563)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(116, 23)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'chkReceiptTimePeriod
        '
        Me.chkReceiptTimePeriod.AutoSize = True
        Me.chkReceiptTimePeriod.BackColor = System.Drawing.Color.Transparent
        Me.chkReceiptTimePeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkReceiptTimePeriod.Location = New System.Drawing.Point(326, 86)
        Me.chkReceiptTimePeriod.Name = "chkReceiptTimePeriod"
        Me.chkReceiptTimePeriod.Size = New System.Drawing.Size(141, 17)
        Me.chkReceiptTimePeriod.TabIndex = 4
        Me.chkReceiptTimePeriod.Text = "&Order's Time Period:"
        Me.chkReceiptTimePeriod.UseVisualStyleBackColor = False
        '
        'gbSource
        '
        Me.gbSource.Controls.Add(Me.rdbReceiptfiles)
        Me.gbSource.Controls.Add(Me.rdbDatabase)
        Me.gbSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.gbSource.Location = New System.Drawing.Point(10, 33)
        Me.gbSource.Name = "gbSource"
        Me.gbSource.Size = New System.Drawing.Size(636, 48)
        Me.gbSource.TabIndex = 1
        Me.gbSource.TabStop = False
        Me.gbSource.Text = "Source:"
        '
        'rdbReceiptfiles
        '
        Me.rdbReceiptfiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbReceiptfiles.AutoSize = True
        Me.rdbReceiptfiles.Enabled = False
        Me.rdbReceiptfiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.rdbReceiptfiles.Location = New System.Drawing.Point(327, 19)
        Me.rdbReceiptfiles.Name = "rdbReceiptfiles"
        Me.rdbReceiptfiles.Size = New System.Drawing.Size(99, 17)
        Me.rdbReceiptfiles.TabIndex = 1
        Me.rdbReceiptfiles.Text = "R&eceipt Files"
        Me.rdbReceiptfiles.UseVisualStyleBackColor = True
        '
        'rdbDatabase
        '
        Me.rdbDatabase.AutoSize = True
        Me.rdbDatabase.Checked = True
        Me.rdbDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.rdbDatabase.Location = New System.Drawing.Point(20, 19)
        Me.rdbDatabase.Name = "rdbDatabase"
        Me.rdbDatabase.Size = New System.Drawing.Size(79, 17)
        Me.rdbDatabase.TabIndex = 0
        Me.rdbDatabase.TabStop = True
        Me.rdbDatabase.Text = "&Database"
        Me.rdbDatabase.UseVisualStyleBackColor = True
        '
        'chkZTimePeriod
        '
        Me.chkZTimePeriod.AutoSize = True
        Me.chkZTimePeriod.BackColor = System.Drawing.Color.Transparent
        Me.chkZTimePeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkZTimePeriod.Location = New System.Drawing.Point(10, 87)
        Me.chkZTimePeriod.Name = "chkZTimePeriod"
        Me.chkZTimePeriod.Size = New System.Drawing.Size(118, 17)
        Me.chkZTimePeriod.TabIndex = 2
        Me.chkZTimePeriod.Text = "Z's Time Period:"
        Me.chkZTimePeriod.UseVisualStyleBackColor = False
        '
        'gbZTimePeriod
        '
        Me.gbZTimePeriod.BackColor = System.Drawing.Color.Transparent
        Me.gbZTimePeriod.Controls.Add(Me.dtZToDate)
        Me.gbZTimePeriod.Controls.Add(Me.lblZToDate)
        Me.gbZTimePeriod.Controls.Add(Me.dtZFromDate)
        Me.gbZTimePeriod.Controls.Add(Me.lblZFromDate)
        Me.gbZTimePeriod.Enabled = False
        Me.gbZTimePeriod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.gbZTimePeriod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gbZTimePeriod.Location = New System.Drawing.Point(10, 87)
        Me.gbZTimePeriod.Name = "gbZTimePeriod"
        Me.gbZTimePeriod.Size = New System.Drawing.Size(302, 75)
        Me.gbZTimePeriod.TabIndex = 3
        Me.gbZTimePeriod.TabStop = False
        '
        'dtZToDate
        '
        Me.dtZToDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtZToDate.Checked = False
        Me.dtZToDate.CustomFormat = "dddd   dd MMMM yyyy"
        Me.dtZToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.dtZToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtZToDate.Location = New System.Drawing.Point(66, 48)
        Me.dtZToDate.Name = "dtZToDate"
        Me.dtZToDate.Size = New System.Drawing.Size(222, 20)
        Me.dtZToDate.TabIndex = 1
        '
        'lblZToDate
        '
        Me.lblZToDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblZToDate.AutoSize = True
        Me.lblZToDate.BackColor = System.Drawing.Color.Transparent
        Me.lblZToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblZToDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZToDate.Location = New System.Drawing.Point(10, 51)
        Me.lblZToDate.Name = "lblZToDate"
        Me.lblZToDate.Size = New System.Drawing.Size(26, 13)
        Me.lblZToDate.TabIndex = 3
        Me.lblZToDate.Text = "To:"
        '
        'dtZFromDate
        '
        Me.dtZFromDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtZFromDate.Checked = False
        Me.dtZFromDate.CustomFormat = "dddd   dd MMMM yyyy"
        Me.dtZFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.dtZFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtZFromDate.Location = New System.Drawing.Point(66, 22)
        Me.dtZFromDate.Name = "dtZFromDate"
        Me.dtZFromDate.Size = New System.Drawing.Size(222, 20)
        Me.dtZFromDate.TabIndex = 0
        '
        'lblZFromDate
        '
        Me.lblZFromDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblZFromDate.AutoSize = True
        Me.lblZFromDate.BackColor = System.Drawing.Color.Transparent
        Me.lblZFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblZFromDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZFromDate.Location = New System.Drawing.Point(10, 25)
        Me.lblZFromDate.Name = "lblZFromDate"
        Me.lblZFromDate.Size = New System.Drawing.Size(38, 13)
        Me.lblZFromDate.TabIndex = 2
        Me.lblZFromDate.Text = "From:"
        '
        'tmrFlash
        '
        Me.tmrFlash.Interval = 550
        '
        'frmZStatisticsSelector
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(655, 592)
        Me.Controls.Add(Me.chkReceiptTimePeriod)
        Me.Controls.Add(Me.chkZTimePeriod)
        Me.Controls.Add(Me.gbSource)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.gbZTimePeriod)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.gbReceiptsPath)
        Me.Controls.Add(Me.gbReceiptTimePeriod)
        Me.Controls.Add(Me.gbInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmZStatisticsSelector"
        Me.Opacity = 0R
        Me.ShowInTaskbar = False
        Me.Text = "Z Statistics Selector"
        Me.gbInfo.ResumeLayout(False)
        Me.gbInfo.PerformLayout()
        CType(Me.nudSingleValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbReceiptTimePeriod.ResumeLayout(False)
        Me.gbReceiptTimePeriod.PerformLayout()
        Me.gbReceiptsPath.ResumeLayout(False)
        Me.gbReceiptsPath.PerformLayout()
        Me.gbSource.ResumeLayout(False)
        Me.gbSource.PerformLayout()
        Me.gbZTimePeriod.ResumeLayout(False)
        Me.gbZTimePeriod.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gbInfo As System.Windows.Forms.GroupBox
    Friend WithEvents gbReceiptTimePeriod As System.Windows.Forms.GroupBox
    Friend WithEvents dtReceiptToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblReceiptToDate As System.Windows.Forms.Label
    Friend WithEvents dtReceiptFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblReceiptFromDate As System.Windows.Forms.Label
    Friend WithEvents gbReceiptsPath As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtReceiptPath As System.Windows.Forms.TextBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents fbdReceiptsPath As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnRestoreZsPath As System.Windows.Forms.Button
    Friend WithEvents chkReceiptTimePeriod As System.Windows.Forms.CheckBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents gbSource As System.Windows.Forms.GroupBox
    Friend WithEvents rdbReceiptfiles As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDatabase As System.Windows.Forms.RadioButton
    Friend WithEvents nudSingleValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCustomerCard As System.Windows.Forms.Label
    Friend WithEvents cbCustomerCard As System.Windows.Forms.ComboBox
    Friend WithEvents chkZTimePeriod As System.Windows.Forms.CheckBox
    Friend WithEvents gbZTimePeriod As System.Windows.Forms.GroupBox
    Friend WithEvents dtZToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblZToDate As System.Windows.Forms.Label
    Friend WithEvents dtZFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblZFromDate As System.Windows.Forms.Label
    Friend WithEvents txtValueRange As System.Windows.Forms.TextBox
    Friend WithEvents lblValueRange As System.Windows.Forms.Label
    Friend WithEvents lblSingleValue As System.Windows.Forms.Label
    Friend WithEvents chkExceptFor As System.Windows.Forms.CheckBox
    Friend WithEvents tmrFlash As System.Windows.Forms.Timer
    Friend WithEvents lblCustomisationItem As System.Windows.Forms.Label
    Friend WithEvents cbCustomisationItem As System.Windows.Forms.ComboBox
    Friend WithEvents lsbCustomisationItems As System.Windows.Forms.ListBox
    Friend WithEvents btnDelCustomisationItem As System.Windows.Forms.Button
    Friend WithEvents btnAddCustomisationItem As System.Windows.Forms.Button
    Friend WithEvents lblCustomisationPreferences As System.Windows.Forms.Label
    Friend WithEvents txtOrderNum As System.Windows.Forms.TextBox
End Class
