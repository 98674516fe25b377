<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSkinCreator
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
        Me.gbSkins = New System.Windows.Forms.GroupBox()
        Me.btnNewSkin = New System.Windows.Forms.Button()
        Me.btnRename = New System.Windows.Forms.Button()
        Me.btnDelSkin = New System.Windows.Forms.Button()
        Me.gbItems = New System.Windows.Forms.GroupBox()
        Me.lblSelForm = New System.Windows.Forms.Label()
        Me.lblSelControl = New System.Windows.Forms.Label()
        Me.gbActions = New System.Windows.Forms.GroupBox()
        Me.lblSplashScreenImage = New System.Windows.Forms.Label()
        Me.lblImage = New System.Windows.Forms.Label()
        Me.lblBigImage = New System.Windows.Forms.Label()
        Me.lblCtrlImage = New System.Windows.Forms.Label()
        Me.lblForeColour = New System.Windows.Forms.Label()
        Me.lblBackColour = New System.Windows.Forms.Label()
        Me.gbCommands = New System.Windows.Forms.GroupBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.gbSkins.SuspendLayout()
        Me.gbItems.SuspendLayout()
        Me.gbActions.SuspendLayout()
        Me.gbCommands.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSkins
        '
        Me.gbSkins.Controls.Add(Me.btnNewSkin)
        Me.gbSkins.Controls.Add(Me.btnRename)
        Me.gbSkins.Controls.Add(Me.btnDelSkin)
        Me.gbSkins.Location = New System.Drawing.Point(12, 12)
        Me.gbSkins.Name = "gbSkins"
        Me.gbSkins.Size = New System.Drawing.Size(200, 120)
        Me.gbSkins.TabIndex = 0
        Me.gbSkins.Text = "Skins:"
        '
        'btnNewSkin
        '
        Me.btnNewSkin.Location = New System.Drawing.Point(10, 20)
        Me.btnNewSkin.Name = "btnNewSkin"
        Me.btnNewSkin.Size = New System.Drawing.Size(180, 23)
        Me.btnNewSkin.TabIndex = 1
        Me.btnNewSkin.Text = "&New"
        Me.btnNewSkin.UseVisualStyleBackColor = True
        '
        'btnRename
        '
        Me.btnRename.Location = New System.Drawing.Point(10, 52)
        Me.btnRename.Name = "btnRename"
        Me.btnRename.Size = New System.Drawing.Size(180, 23)
        Me.btnRename.TabIndex = 2
        Me.btnRename.Text = "&Rename"
        Me.btnRename.UseVisualStyleBackColor = True
        '
        'btnDelSkin
        '
        Me.btnDelSkin.Location = New System.Drawing.Point(10, 84)
        Me.btnDelSkin.Name = "btnDelSkin"
        Me.btnDelSkin.Size = New System.Drawing.Size(180, 23)
        Me.btnDelSkin.TabIndex = 3
        Me.btnDelSkin.Text = "&Delete"
        Me.btnDelSkin.UseVisualStyleBackColor = True
        '
        'gbItems
        '
        Me.gbItems.Controls.Add(Me.lblSelForm)
        Me.gbItems.Controls.Add(Me.lblSelControl)
        Me.gbItems.Location = New System.Drawing.Point(218, 12)
        Me.gbItems.Name = "gbItems"
        Me.gbItems.Size = New System.Drawing.Size(254, 120)
        Me.gbItems.TabIndex = 4
        Me.gbItems.Text = "Items:"
        '
        'lblSelForm
        '
        Me.lblSelForm.AutoSize = True
        Me.lblSelForm.Location = New System.Drawing.Point(10, 24)
        Me.lblSelForm.Name = "lblSelForm"
        Me.lblSelForm.TabIndex = 5
        Me.lblSelForm.Text = "Form:"
        '
        'lblSelControl
        '
        Me.lblSelControl.AutoSize = True
        Me.lblSelControl.Location = New System.Drawing.Point(10, 56)
        Me.lblSelControl.Name = "lblSelControl"
        Me.lblSelControl.TabIndex = 6
        Me.lblSelControl.Text = "Control:"
        '
        'gbActions
        '
        Me.gbActions.Controls.Add(Me.lblSplashScreenImage)
        Me.gbActions.Controls.Add(Me.lblImage)
        Me.gbActions.Controls.Add(Me.lblBigImage)
        Me.gbActions.Controls.Add(Me.lblCtrlImage)
        Me.gbActions.Controls.Add(Me.lblForeColour)
        Me.gbActions.Controls.Add(Me.lblBackColour)
        Me.gbActions.Location = New System.Drawing.Point(12, 138)
        Me.gbActions.Name = "gbActions"
        Me.gbActions.Size = New System.Drawing.Size(460, 150)
        Me.gbActions.TabIndex = 7
        Me.gbActions.Text = "Actions:"
        '
        'lblSplashScreenImage
        '
        Me.lblSplashScreenImage.AutoSize = True
        Me.lblSplashScreenImage.Location = New System.Drawing.Point(10, 22)
        Me.lblSplashScreenImage.Name = "lblSplashScreenImage"
        Me.lblSplashScreenImage.TabIndex = 8
        Me.lblSplashScreenImage.Text = "Splash screen image:"
        '
        'lblImage
        '
        Me.lblImage.AutoSize = True
        Me.lblImage.Location = New System.Drawing.Point(10, 44)
        Me.lblImage.Name = "lblImage"
        Me.lblImage.TabIndex = 9
        Me.lblImage.Text = "Image:"
        '
        'lblBigImage
        '
        Me.lblBigImage.AutoSize = True
        Me.lblBigImage.Location = New System.Drawing.Point(10, 66)
        Me.lblBigImage.Name = "lblBigImage"
        Me.lblBigImage.TabIndex = 10
        Me.lblBigImage.Text = "Big image:"
        '
        'lblCtrlImage
        '
        Me.lblCtrlImage.AutoSize = True
        Me.lblCtrlImage.Location = New System.Drawing.Point(10, 88)
        Me.lblCtrlImage.Name = "lblCtrlImage"
        Me.lblCtrlImage.TabIndex = 11
        Me.lblCtrlImage.Text = "Control image:"
        '
        'lblForeColour
        '
        Me.lblForeColour.AutoSize = True
        Me.lblForeColour.Location = New System.Drawing.Point(240, 22)
        Me.lblForeColour.Name = "lblForeColour"
        Me.lblForeColour.TabIndex = 12
        Me.lblForeColour.Text = "Fore colour:"
        '
        'lblBackColour
        '
        Me.lblBackColour.AutoSize = True
        Me.lblBackColour.Location = New System.Drawing.Point(240, 44)
        Me.lblBackColour.Name = "lblBackColour"
        Me.lblBackColour.TabIndex = 13
        Me.lblBackColour.Text = "Back colour:"
        '
        'gbCommands
        '
        Me.gbCommands.Controls.Add(Me.btnApply)
        Me.gbCommands.Controls.Add(Me.btnClose)
        Me.gbCommands.Location = New System.Drawing.Point(12, 294)
        Me.gbCommands.Name = "gbCommands"
        Me.gbCommands.Size = New System.Drawing.Size(460, 52)
        Me.gbCommands.TabIndex = 14
        Me.gbCommands.Text = "Commands:"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(290, 18)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 15
        Me.btnApply.Text = "&Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(371, 18)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 16
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmSkinCreator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 358)
        Me.Controls.Add(Me.gbCommands)
        Me.Controls.Add(Me.gbActions)
        Me.Controls.Add(Me.gbItems)
        Me.Controls.Add(Me.gbSkins)
        Me.Name = "frmSkinCreator"
        Me.Text = "Skin Creator"
        Me.gbCommands.ResumeLayout(False)
        Me.gbCommands.PerformLayout()
        Me.gbActions.ResumeLayout(False)
        Me.gbActions.PerformLayout()
        Me.gbItems.ResumeLayout(False)
        Me.gbItems.PerformLayout()
        Me.gbSkins.ResumeLayout(False)
        Me.gbSkins.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbSkins As System.Windows.Forms.GroupBox
    Friend WithEvents btnNewSkin As System.Windows.Forms.Button
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents btnDelSkin As System.Windows.Forms.Button
    Friend WithEvents gbItems As System.Windows.Forms.GroupBox
    Friend WithEvents lblSelForm As System.Windows.Forms.Label
    Friend WithEvents lblSelControl As System.Windows.Forms.Label
    Friend WithEvents gbActions As System.Windows.Forms.GroupBox
    Friend WithEvents lblSplashScreenImage As System.Windows.Forms.Label
    Friend WithEvents lblImage As System.Windows.Forms.Label
    Friend WithEvents lblBigImage As System.Windows.Forms.Label
    Friend WithEvents lblCtrlImage As System.Windows.Forms.Label
    Friend WithEvents lblForeColour As System.Windows.Forms.Label
    Friend WithEvents lblBackColour As System.Windows.Forms.Label
    Friend WithEvents gbCommands As System.Windows.Forms.GroupBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
