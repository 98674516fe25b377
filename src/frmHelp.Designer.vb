<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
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
        Me.lblCommands = New System.Windows.Forms.Label()
        Me.txtCommandsHelp = New System.Windows.Forms.TextBox()
        Me.lblUsage = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCommands
        '
        Me.lblCommands.AutoSize = True
        Me.lblCommands.Location = New System.Drawing.Point(12, 9)
        Me.lblCommands.Name = "lblCommands"
        Me.lblCommands.TabIndex = 0
        Me.lblCommands.Text = "Commands:"
        '
        'txtCommandsHelp
        '
        Me.txtCommandsHelp.Multiline = True
        Me.txtCommandsHelp.ReadOnly = True
        Me.txtCommandsHelp.TabStop = False
        Me.txtCommandsHelp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCommandsHelp.Location = New System.Drawing.Point(12, 25)
        Me.txtCommandsHelp.Name = "txtCommandsHelp"
        Me.txtCommandsHelp.Size = New System.Drawing.Size(460, 230)
        Me.txtCommandsHelp.TabIndex = 1
        '
        'lblUsage
        '
        Me.lblUsage.Location = New System.Drawing.Point(12, 262)
        Me.lblUsage.Name = "lblUsage"
        Me.lblUsage.Size = New System.Drawing.Size(460, 56)
        Me.lblUsage.TabIndex = 2
        Me.lblUsage.Text = "Usage:"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(397, 326)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmHelp
        '
        Me.CancelButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 361)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblUsage)
        Me.Controls.Add(Me.txtCommandsHelp)
        Me.Controls.Add(Me.lblCommands)
        Me.Name = "frmHelp"
        Me.Text = "Help"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCommands As System.Windows.Forms.Label
    Friend WithEvents txtCommandsHelp As System.Windows.Forms.TextBox
    Friend WithEvents lblUsage As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
