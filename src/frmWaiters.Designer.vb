<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWaiters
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWaiters))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnShowStatistics = New System.Windows.Forms.Button()
        Me.lblWaiterID = New System.Windows.Forms.Label()
        Me.mnuDatabase = New System.Windows.Forms.MenuStrip()
        Me.mniFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.mniPreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mniCurrentItem = New System.Windows.Forms.ToolStripTextBox()
        Me.mniItemsCount = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mniNextItem = New System.Windows.Forms.ToolStripButton()
        Me.mniLastItem = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mniNewItem = New System.Windows.Forms.ToolStripButton()
        Me.mniDeleteItem = New System.Windows.Forms.ToolStripButton()
        Me.mniSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.mniCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbDatabase = New System.Windows.Forms.GroupBox()
        Me.txtModifiedOn = New System.Windows.Forms.TextBox()
        Me.lblModifiedOn = New System.Windows.Forms.Label()
        Me.nudWaiterID = New System.Windows.Forms.NumericUpDown()
        Me.nudBreakTime = New System.Windows.Forms.NumericUpDown()
        Me.dtpEndTime = New System.Windows.Forms.DateTimePicker()
        Me.lblEndtime = New System.Windows.Forms.Label()
        Me.lblBreakTime = New System.Windows.Forms.Label()
        Me.dtpBeginTime = New System.Windows.Forms.DateTimePicker()
        Me.lblBeginTime = New System.Windows.Forms.Label()
        Me.gbStatistics = New System.Windows.Forms.GroupBox()
        Me.dtpStatToDate = New System.Windows.Forms.DateTimePicker()
        Me.nudStatWaiterID = New System.Windows.Forms.NumericUpDown()
        Me.lblStatToDate = New System.Windows.Forms.Label()
        Me.dtpStatFromDate = New System.Windows.Forms.DateTimePicker()
        Me.lblStatWaiterID = New System.Windows.Forms.Label()
        Me.lblStatFromDate = New System.Windows.Forms.Label()
        Me.rdbDatabase = New System.Windows.Forms.RadioButton()
        Me.rdbStatistics = New System.Windows.Forms.RadioButton()
        Me.lblMessageEditingDisabled = New System.Windows.Forms.Label()
        Me.mnuDatabase.SuspendLayout()
        Me.gbDatabase.SuspendLayout()
        CType(Me.nudWaiterID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBreakTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbStatistics.SuspendLayout()
        CType(Me.nudStatWaiterID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(12, 390)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(140, 23)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnShowStatistics
        '
        Me.btnShowStatistics.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowStatistics.Enabled = False
        Me.btnShowStatistics.Location = New System.Drawing.Point(250, 390)
        Me.btnShowStatistics.Name = "btnShowStatistics"
        Me.btnShowStatistics.Size = New System.Drawing.Size(140, 23)
        Me.btnShowStatistics.TabIndex = 2
        Me.btnShowStatistics.Text = "&Show Statistics"
        Me.btnShowStatistics.UseVisualStyleBackColor = True
        '
        'lblWaiterID
        '
        Me.lblWaiterID.AutoSize = True
        Me.lblWaiterID.Location = New System.Drawing.Point(21, 34)
        Me.lblWaiterID.Name = "lblWaiterID"
        Me.lblWaiterID.Size = New System.Drawing.Size(55, 13)
        Me.lblWaiterID.TabIndex = 5
        Me.lblWaiterID.Text = "Waiter ID:"
        '
        'mnuDatabase
        '
        Me.mnuDatabase.Enabled = False
        Me.mnuDatabase.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniFirstItem, Me.mniPreviousItem, Me.ToolStripSeparator1, Me.mniCurrentItem, Me.mniItemsCount, Me.ToolStripSeparator2, Me.mniNextItem, Me.mniLastItem, Me.ToolStripSeparator3, Me.mniNewItem, Me.mniDeleteItem, Me.mniSaveItem, Me.mniCancel})
        Me.mnuDatabase.Location = New System.Drawing.Point(0, 0)
        Me.mnuDatabase.Name = "mnuDatabase"
        Me.mnuDatabase.Size = New System.Drawing.Size(402, 27)
        Me.mnuDatabase.TabIndex = 3
        Me.mnuDatabase.Text = "MenuStrip1"
        '
        'mniFirstItem
        '
        Me.mniFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mniFirstItem.Image = CType(resources.GetObject("mniFirstItem.Image"), System.Drawing.Image)
        Me.mniFirstItem.Name = "mniFirstItem"
        Me.mniFirstItem.RightToLeftAutoMirrorImage = True
        Me.mniFirstItem.Size = New System.Drawing.Size(23, 20)
        Me.mniFirstItem.Text = "Move first"
        '
        'mniPreviousItem
        '
        Me.mniPreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mniPreviousItem.Image = CType(resources.GetObject("mniPreviousItem.Image"), System.Drawing.Image)
        Me.mniPreviousItem.Name = "mniPreviousItem"
        Me.mniPreviousItem.RightToLeftAutoMirrorImage = True
        Me.mniPreviousItem.Size = New System.Drawing.Size(23, 20)
        Me.mniPreviousItem.Text = "Move previous"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'mniCurrentItem
        '
        Me.mniCurrentItem.AccessibleName = "Position"
        Me.mniCurrentItem.AutoSize = False
        Me.mniCurrentItem.Name = "mniCurrentItem"
        Me.mniCurrentItem.Size = New System.Drawing.Size(50, 23)
        Me.mniCurrentItem.Text = "0"
        Me.mniCurrentItem.ToolTipText = "Current position"
        '
        'mniItemsCount
        '
        Me.mniItemsCount.Name = "mniItemsCount"
        Me.mniItemsCount.Size = New System.Drawing.Size(35, 20)
        Me.mniItemsCount.Text = "of {0}"
        Me.mniItemsCount.ToolTipText = "Total number of items"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'mniNextItem
        '
        Me.mniNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mniNextItem.Image = CType(resources.GetObject("mniNextItem.Image"), System.Drawing.Image)
        Me.mniNextItem.Name = "mniNextItem"
        Me.mniNextItem.RightToLeftAutoMirrorImage = True
        Me.mniNextItem.Size = New System.Drawing.Size(23, 20)
        Me.mniNextItem.Text = "Move next"
        '
        'mniLastItem
        '
        Me.mniLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mniLastItem.Image = CType(resources.GetObject("mniLastItem.Image"), System.Drawing.Image)
        Me.mniLastItem.Name = "mniLastItem"
        Me.mniLastItem.RightToLeftAutoMirrorImage = True
        Me.mniLastItem.Size = New System.Drawing.Size(23, 20)
        Me.mniLastItem.Text = "Move last"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'mniNewItem
        '
        Me.mniNewItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mniNewItem.Image = CType(resources.GetObject("mniNewItem.Image"), System.Drawing.Image)
        Me.mniNewItem.Name = "mniNewItem"
        Me.mniNewItem.RightToLeftAutoMirrorImage = True
        Me.mniNewItem.Size = New System.Drawing.Size(23, 20)
        Me.mniNewItem.Text = "Add new"
        '
        'mniDeleteItem
        '
        Me.mniDeleteItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mniDeleteItem.Image = CType(resources.GetObject("mniDeleteItem.Image"), System.Drawing.Image)
        Me.mniDeleteItem.Name = "mniDeleteItem"
        Me.mniDeleteItem.RightToLeftAutoMirrorImage = True
        Me.mniDeleteItem.Size = New System.Drawing.Size(23, 20)
        Me.mniDeleteItem.Text = "Delete"
        '
        'mniSaveItem
        '
        Me.mniSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.mniSaveItem.Image = CType(resources.GetObject("mniSaveItem.Image"), System.Drawing.Image)
        Me.mniSaveItem.Name = "mniSaveItem"
        Me.mniSaveItem.Size = New System.Drawing.Size(23, 20)
        Me.mniSaveItem.Text = "Save Data"
        '
        'mniCancel
        '
        Me.mniCancel.Name = "mniCancel"
        Me.mniCancel.Size = New System.Drawing.Size(55, 23)
        Me.mniCancel.Text = "&Cancel"
        Me.mniCancel.Visible = False
        '
        'gbDatabase
        '
        Me.gbDatabase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDatabase.BackColor = System.Drawing.Color.Transparent
        Me.gbDatabase.Controls.Add(Me.txtModifiedOn)
        Me.gbDatabase.Controls.Add(Me.lblModifiedOn)
        Me.gbDatabase.Controls.Add(Me.nudWaiterID)
        Me.gbDatabase.Controls.Add(Me.nudBreakTime)
        Me.gbDatabase.Controls.Add(Me.dtpEndTime)
        Me.gbDatabase.Controls.Add(Me.lblEndtime)
        Me.gbDatabase.Controls.Add(Me.lblBreakTime)
        Me.gbDatabase.Controls.Add(Me.dtpBeginTime)
        Me.gbDatabase.Controls.Add(Me.lblBeginTime)
        Me.gbDatabase.Controls.Add(Me.lblWaiterID)
        Me.gbDatabase.Enabled = False
        Me.gbDatabase.Location = New System.Drawing.Point(12, 68)
        Me.gbDatabase.Name = "gbDatabase"
        Me.gbDatabase.Size = New System.Drawing.Size(378, 172)
        Me.gbDatabase.TabIndex = 0
        Me.gbDatabase.TabStop = False
        '
        'txtModifiedOn
        '
        Me.txtModifiedOn.Location = New System.Drawing.Point(150, 136)
        Me.txtModifiedOn.Name = "txtModifiedOn"
        Me.txtModifiedOn.ReadOnly = True
        Me.txtModifiedOn.Size = New System.Drawing.Size(199, 20)
        Me.txtModifiedOn.TabIndex = 4
        Me.txtModifiedOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblModifiedOn
        '
        Me.lblModifiedOn.AutoSize = True
        Me.lblModifiedOn.Location = New System.Drawing.Point(21, 142)
        Me.lblModifiedOn.Name = "lblModifiedOn"
        Me.lblModifiedOn.Size = New System.Drawing.Size(67, 13)
        Me.lblModifiedOn.TabIndex = 9
        Me.lblModifiedOn.Text = "Modified On:"
        '
        'nudWaiterID
        '
        Me.nudWaiterID.Location = New System.Drawing.Point(150, 32)
        Me.nudWaiterID.Name = "nudWaiterID"
        Me.nudWaiterID.Size = New System.Drawing.Size(85, 20)
        Me.nudWaiterID.TabIndex = 0
        '
        'nudBreakTime
        '
        Me.nudBreakTime.Location = New System.Drawing.Point(150, 58)
        Me.nudBreakTime.Name = "nudBreakTime"
        Me.nudBreakTime.Size = New System.Drawing.Size(87, 20)
        Me.nudBreakTime.TabIndex = 1
        '
        'dtpEndTime
        '
        Me.dtpEndTime.Checked = False
        Me.dtpEndTime.CustomFormat = "dddd dd.MM.yyyy HH:mm"
        Me.dtpEndTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndTime.Location = New System.Drawing.Point(150, 109)
        Me.dtpEndTime.Name = "dtpEndTime"
        Me.dtpEndTime.Size = New System.Drawing.Size(199, 20)
        Me.dtpEndTime.TabIndex = 3
        '
        'lblEndtime
        '
        Me.lblEndtime.AutoSize = True
        Me.lblEndtime.Location = New System.Drawing.Point(21, 116)
        Me.lblEndtime.Name = "lblEndtime"
        Me.lblEndtime.Size = New System.Drawing.Size(55, 13)
        Me.lblEndtime.TabIndex = 8
        Me.lblEndtime.Text = "End Time:"
        '
        'lblBreakTime
        '
        Me.lblBreakTime.AutoSize = True
        Me.lblBreakTime.Location = New System.Drawing.Point(21, 60)
        Me.lblBreakTime.Name = "lblBreakTime"
        Me.lblBreakTime.Size = New System.Drawing.Size(109, 13)
        Me.lblBreakTime.TabIndex = 6
        Me.lblBreakTime.Text = "Break Time (minutes):"
        '
        'dtpBeginTime
        '
        Me.dtpBeginTime.Checked = False
        Me.dtpBeginTime.CustomFormat = "dddd dd.MM.yyyy HH:mm"
        Me.dtpBeginTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBeginTime.Location = New System.Drawing.Point(150, 84)
        Me.dtpBeginTime.Name = "dtpBeginTime"
        Me.dtpBeginTime.Size = New System.Drawing.Size(199, 20)
        Me.dtpBeginTime.TabIndex = 2
        '
        'lblBeginTime
        '
        Me.lblBeginTime.AutoSize = True
        Me.lblBeginTime.Location = New System.Drawing.Point(21, 90)
        Me.lblBeginTime.Name = "lblBeginTime"
        Me.lblBeginTime.Size = New System.Drawing.Size(58, 13)
        Me.lblBeginTime.TabIndex = 7
        Me.lblBeginTime.Text = "Start Time:"
        '
        'gbStatistics
        '
        Me.gbStatistics.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbStatistics.BackColor = System.Drawing.Color.Transparent
        Me.gbStatistics.Controls.Add(Me.dtpStatToDate)
        Me.gbStatistics.Controls.Add(Me.nudStatWaiterID)
        Me.gbStatistics.Controls.Add(Me.lblStatToDate)
        Me.gbStatistics.Controls.Add(Me.dtpStatFromDate)
        Me.gbStatistics.Controls.Add(Me.lblStatWaiterID)
        Me.gbStatistics.Controls.Add(Me.lblStatFromDate)
        Me.gbStatistics.Enabled = False
        Me.gbStatistics.Location = New System.Drawing.Point(12, 243)
        Me.gbStatistics.Name = "gbStatistics"
        Me.gbStatistics.Size = New System.Drawing.Size(378, 127)
        Me.gbStatistics.TabIndex = 1
        Me.gbStatistics.TabStop = False
        '
        'dtpStatToDate
        '
        Me.dtpStatToDate.Checked = False
        Me.dtpStatToDate.CustomFormat = "dddd dd.MM.yyyy HH:mm"
        Me.dtpStatToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStatToDate.Location = New System.Drawing.Point(150, 87)
        Me.dtpStatToDate.Name = "dtpStatToDate"
        Me.dtpStatToDate.Size = New System.Drawing.Size(199, 20)
        Me.dtpStatToDate.TabIndex = 2
        '
        'nudStatWaiterID
        '
        Me.nudStatWaiterID.Location = New System.Drawing.Point(150, 32)
        Me.nudStatWaiterID.Name = "nudStatWaiterID"
        Me.nudStatWaiterID.Size = New System.Drawing.Size(85, 20)
        Me.nudStatWaiterID.TabIndex = 0
        '
        'lblStatToDate
        '
        Me.lblStatToDate.AutoSize = True
        Me.lblStatToDate.Location = New System.Drawing.Point(21, 87)
        Me.lblStatToDate.Name = "lblStatToDate"
        Me.lblStatToDate.Size = New System.Drawing.Size(23, 13)
        Me.lblStatToDate.TabIndex = 5
        Me.lblStatToDate.Text = "To:"
        '
        'dtpStatFromDate
        '
        Me.dtpStatFromDate.Checked = False
        Me.dtpStatFromDate.CustomFormat = "dddd dd.MM.yyyy HH:mm"
        Me.dtpStatFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStatFromDate.Location = New System.Drawing.Point(150, 58)
        Me.dtpStatFromDate.Name = "dtpStatFromDate"
        Me.dtpStatFromDate.Size = New System.Drawing.Size(199, 20)
        Me.dtpStatFromDate.TabIndex = 1
        '
        'lblStatWaiterID
        '
        Me.lblStatWaiterID.AutoSize = True
        Me.lblStatWaiterID.Location = New System.Drawing.Point(21, 32)
        Me.lblStatWaiterID.Name = "lblStatWaiterID"
        Me.lblStatWaiterID.Size = New System.Drawing.Size(55, 13)
        Me.lblStatWaiterID.TabIndex = 3
        Me.lblStatWaiterID.Text = "Waiter ID:"
        '
        'lblStatFromDate
        '
        Me.lblStatFromDate.AutoSize = True
        Me.lblStatFromDate.Location = New System.Drawing.Point(21, 58)
        Me.lblStatFromDate.Name = "lblStatFromDate"
        Me.lblStatFromDate.Size = New System.Drawing.Size(33, 13)
        Me.lblStatFromDate.TabIndex = 4
        Me.lblStatFromDate.Text = "From:"
        '
        'rdbDatabase
        '
        Me.rdbDatabase.AutoSize = True
        Me.rdbDatabase.Checked = True
        Me.rdbDatabase.Location = New System.Drawing.Point(15, 66)
        Me.rdbDatabase.Name = "rdbDatabase"
        Me.rdbDatabase.Size = New System.Drawing.Size(74, 17)
        Me.rdbDatabase.TabIndex = 5
        Me.rdbDatabase.TabStop = True
        Me.rdbDatabase.Text = "Database:"
        Me.rdbDatabase.UseVisualStyleBackColor = True
        '
        'rdbStatistics
        '
        Me.rdbStatistics.AutoSize = True
        Me.rdbStatistics.Location = New System.Drawing.Point(15, 241)
        Me.rdbStatistics.Name = "rdbStatistics"
        Me.rdbStatistics.Size = New System.Drawing.Size(70, 17)
        Me.rdbStatistics.TabIndex = 6
        Me.rdbStatistics.Text = "Statistics:"
        Me.rdbStatistics.UseVisualStyleBackColor = True
        '
        'lblMessageEditingDisabled
        '
        Me.lblMessageEditingDisabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblMessageEditingDisabled.Location = New System.Drawing.Point(15, 27)
        Me.lblMessageEditingDisabled.Name = "lblMessageEditingDisabled"
        Me.lblMessageEditingDisabled.Size = New System.Drawing.Size(375, 36)
        Me.lblMessageEditingDisabled.TabIndex = 7
        Me.lblMessageEditingDisabled.Text = "This is an Old Record, therefore editing has been disabled to prevent unintention" & _
    "al data corruption."
        Me.lblMessageEditingDisabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessageEditingDisabled.Visible = False
        '
        'frmWaiters
        '
        Me.AcceptButton = Me.btnShowStatistics
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 425)
        Me.Controls.Add(Me.lblMessageEditingDisabled)
        Me.Controls.Add(Me.rdbStatistics)
        Me.Controls.Add(Me.rdbDatabase)
        Me.Controls.Add(Me.gbStatistics)
        Me.Controls.Add(Me.gbDatabase)
        Me.Controls.Add(Me.mnuDatabase)
        Me.Controls.Add(Me.btnShowStatistics)
        Me.Controls.Add(Me.btnClose)
        Me.Name = "frmWaiters"
        Me.Text = "Waiters"
        Me.mnuDatabase.ResumeLayout(False)
        Me.mnuDatabase.PerformLayout()
        Me.gbDatabase.ResumeLayout(False)
        Me.gbDatabase.PerformLayout()
        CType(Me.nudWaiterID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBreakTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbStatistics.ResumeLayout(False)
        Me.gbStatistics.PerformLayout()
        CType(Me.nudStatWaiterID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnShowStatistics As System.Windows.Forms.Button
    Friend WithEvents lblWaiterID As System.Windows.Forms.Label
    Friend WithEvents mnuDatabase As System.Windows.Forms.MenuStrip
    Friend WithEvents mniFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents mniPreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mniCurrentItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents mniItemsCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mniNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents mniLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mniNewItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents mniDeleteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents mniSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbDatabase As System.Windows.Forms.GroupBox
    Friend WithEvents dtpEndTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEndtime As System.Windows.Forms.Label
    Friend WithEvents lblBreakTime As System.Windows.Forms.Label
    Friend WithEvents dtpBeginTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblBeginTime As System.Windows.Forms.Label
    Friend WithEvents gbStatistics As System.Windows.Forms.GroupBox
    Friend WithEvents nudBreakTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStatWaiterID As System.Windows.Forms.Label
    Friend WithEvents nudStatWaiterID As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtpStatToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblStatToDate As System.Windows.Forms.Label
    Friend WithEvents dtpStatFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblStatFromDate As System.Windows.Forms.Label
    Friend WithEvents rdbDatabase As System.Windows.Forms.RadioButton
    Friend WithEvents rdbStatistics As System.Windows.Forms.RadioButton
    Friend WithEvents mniCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nudWaiterID As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblModifiedOn As System.Windows.Forms.Label
    Friend WithEvents txtModifiedOn As System.Windows.Forms.TextBox
    Friend WithEvents lblMessageEditingDisabled As System.Windows.Forms.Label
End Class
