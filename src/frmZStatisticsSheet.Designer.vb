<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZStatisticsSheet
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
        Me.dgvDataGrid = New System.Windows.Forms.DataGridView()
        Me.ssSheet = New System.Windows.Forms.StatusStrip()
        Me.lblMoneySum = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSelectedCells = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSelectedRows = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblRowsCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblColumnsCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblCurRow = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblCurColumn = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.dgvDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ssSheet.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvDataGrid
        '
        Me.dgvDataGrid.AllowUserToAddRows = False
        Me.dgvDataGrid.AllowUserToDeleteRows = False
        Me.dgvDataGrid.ReadOnly = True
        Me.dgvDataGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvDataGrid.Name = "dgvDataGrid"
        Me.dgvDataGrid.TabIndex = 0
        '
        'ssSheet
        '
        Me.ssSheet.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblMoneySum, Me.lblSelectedCells, Me.lblSelectedRows, Me.lblRowsCount, Me.lblColumnsCount, Me.lblCurRow, Me.lblCurColumn})
        Me.ssSheet.Name = "ssSheet"
        Me.ssSheet.TabIndex = 1
        '
        'lblMoneySum
        '
        Me.lblMoneySum.Name = "lblMoneySum"
        Me.lblMoneySum.Text = "Sum: 0"
        '
        'lblSelectedCells
        '
        Me.lblSelectedCells.Name = "lblSelectedCells"
        Me.lblSelectedCells.Text = "Cells: 0"
        '
        'lblSelectedRows
        '
        Me.lblSelectedRows.Name = "lblSelectedRows"
        Me.lblSelectedRows.Text = "Rows: 0"
        '
        'lblRowsCount
        '
        Me.lblRowsCount.Name = "lblRowsCount"
        Me.lblRowsCount.Text = "Row count: 0"
        '
        'lblColumnsCount
        '
        Me.lblColumnsCount.Name = "lblColumnsCount"
        Me.lblColumnsCount.Text = "Column count: 0"
        '
        'lblCurRow
        '
        Me.lblCurRow.Name = "lblCurRow"
        Me.lblCurRow.Text = "Row: 0"
        '
        'lblCurColumn
        '
        Me.lblCurColumn.Name = "lblCurColumn"
        Me.lblCurColumn.Text = "Column: 0"
        '
        'frmZStatisticsSheet
        '
        Me.MinimumSize = New System.Drawing.Size(480, 320)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 361)
        Me.Controls.Add(Me.dgvDataGrid)
        Me.Controls.Add(Me.ssSheet)
        Me.Name = "frmZStatisticsSheet"
        Me.Text = "Statistics"
        Me.ssSheet.ResumeLayout(False)
        Me.ssSheet.PerformLayout()
        CType(Me.dgvDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvDataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ssSheet As System.Windows.Forms.StatusStrip
    Friend WithEvents lblMoneySum As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblSelectedCells As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblSelectedRows As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblRowsCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblColumnsCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblCurRow As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblCurColumn As System.Windows.Forms.ToolStripStatusLabel
End Class
