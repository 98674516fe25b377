<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDatabaseMaintenance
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
        Me.gbMaintenanceOptions = New System.Windows.Forms.GroupBox()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.cbTables = New System.Windows.Forms.ComboBox()
        Me.btnClearSingleTable = New System.Windows.Forms.Button()
        Me.btnCompactDB = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.gbMaintenanceOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbMaintenanceOptions
        '
        Me.gbMaintenanceOptions.Controls.Add(Me.btnClearAll)
        Me.gbMaintenanceOptions.Controls.Add(Me.cbTables)
        Me.gbMaintenanceOptions.Controls.Add(Me.btnClearSingleTable)
        Me.gbMaintenanceOptions.Controls.Add(Me.btnCompactDB)
        Me.gbMaintenanceOptions.Location = New System.Drawing.Point(12, 12)
        Me.gbMaintenanceOptions.Name = "gbMaintenanceOptions"
        Me.gbMaintenanceOptions.Size = New System.Drawing.Size(360, 120)
        Me.gbMaintenanceOptions.TabIndex = 0
        Me.gbMaintenanceOptions.Text = "Maintenance options:"
        '
        'btnClearAll
        '
        Me.btnClearAll.Location = New System.Drawing.Point(10, 20)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(150, 23)
        Me.btnClearAll.TabIndex = 1
        Me.btnClearAll.Text = "Clear &all tables"
        Me.btnClearAll.UseVisualStyleBackColor = True
        '
        'cbTables
        '
        Me.cbTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTables.Location = New System.Drawing.Point(170, 52)
        Me.cbTables.Name = "cbTables"
        Me.cbTables.Size = New System.Drawing.Size(180, 21)
        Me.cbTables.TabIndex = 2
        '
        'btnClearSingleTable
        '
        Me.btnClearSingleTable.Location = New System.Drawing.Point(10, 50)
        Me.btnClearSingleTable.Name = "btnClearSingleTable"
        Me.btnClearSingleTable.Size = New System.Drawing.Size(150, 23)
        Me.btnClearSingleTable.TabIndex = 3
        Me.btnClearSingleTable.Text = "Clear &single table"
        Me.btnClearSingleTable.UseVisualStyleBackColor = True
        '
        'btnCompactDB
        '
        Me.btnCompactDB.Location = New System.Drawing.Point(10, 82)
        Me.btnCompactDB.Name = "btnCompactDB"
        Me.btnCompactDB.Size = New System.Drawing.Size(150, 23)
        Me.btnCompactDB.TabIndex = 4
        Me.btnCompactDB.Text = "C&ompact database"
        Me.btnCompactDB.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(297, 142)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'frmDatabaseMaintenance
        '
        Me.CancelButton = Me.btnExit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 177)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.gbMaintenanceOptions)
        Me.Name = "frmDatabaseMaintenance"
        Me.Text = "Database Maintenance"
        Me.gbMaintenanceOptions.ResumeLayout(False)
        Me.gbMaintenanceOptions.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbMaintenanceOptions As System.Windows.Forms.GroupBox
    Friend WithEvents btnClearAll As System.Windows.Forms.Button
    Friend WithEvents cbTables As System.Windows.Forms.ComboBox
    Friend WithEvents btnClearSingleTable As System.Windows.Forms.Button
    Friend WithEvents btnCompactDB As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
