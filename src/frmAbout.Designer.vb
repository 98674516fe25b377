<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblProductName = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.lblTrademark = New System.Windows.Forms.Label()
        Me.lblAssemblyName = New System.Windows.Forms.Label()
        Me.lblDirectoryPath = New System.Windows.Forms.Label()
        Me.lblWorkingSet = New System.Windows.Forms.Label()
        Me.lblHash = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblLicense = New System.Windows.Forms.Label()
        Me.txtCredits = New System.Windows.Forms.TextBox()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(12, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(560, 13)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        '
        'lblProductName
        '
        Me.lblProductName.Location = New System.Drawing.Point(12, 30)
        Me.lblProductName.Name = "lblProductName"
        Me.lblProductName.Size = New System.Drawing.Size(560, 13)
        Me.lblProductName.TabIndex = 1
        Me.lblProductName.Text = "ProductName:"
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(12, 48)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(560, 13)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "Version:"
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Location = New System.Drawing.Point(12, 66)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(560, 13)
        Me.lblCompanyName.TabIndex = 3
        Me.lblCompanyName.Text = "CompanyName:"
        '
        'lblCopyright
        '
        Me.lblCopyright.Location = New System.Drawing.Point(12, 84)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(560, 13)
        Me.lblCopyright.TabIndex = 4
        Me.lblCopyright.Text = "Copyright:"
        '
        'lblTrademark
        '
        Me.lblTrademark.Location = New System.Drawing.Point(12, 102)
        Me.lblTrademark.Name = "lblTrademark"
        Me.lblTrademark.Size = New System.Drawing.Size(560, 13)
        Me.lblTrademark.TabIndex = 5
        Me.lblTrademark.Text = "Trademark:"
        '
        'lblAssemblyName
        '
        Me.lblAssemblyName.Location = New System.Drawing.Point(12, 120)
        Me.lblAssemblyName.Name = "lblAssemblyName"
        Me.lblAssemblyName.Size = New System.Drawing.Size(560, 13)
        Me.lblAssemblyName.TabIndex = 6
        Me.lblAssemblyName.Text = "AssemblyName:"
        '
        'lblDirectoryPath
        '
        Me.lblDirectoryPath.Location = New System.Drawing.Point(12, 138)
        Me.lblDirectoryPath.Name = "lblDirectoryPath"
        Me.lblDirectoryPath.Size = New System.Drawing.Size(560, 13)
        Me.lblDirectoryPath.TabIndex = 7
        Me.lblDirectoryPath.Text = "DirectoryPath:"
        '
        'lblWorkingSet
        '
        Me.lblWorkingSet.Location = New System.Drawing.Point(12, 156)
        Me.lblWorkingSet.Name = "lblWorkingSet"
        Me.lblWorkingSet.Size = New System.Drawing.Size(560, 13)
        Me.lblWorkingSet.TabIndex = 8
        Me.lblWorkingSet.Text = "WorkingSet:"
        '
        'lblHash
        '
        Me.lblHash.Location = New System.Drawing.Point(12, 174)
        Me.lblHash.Name = "lblHash"
        Me.lblHash.Size = New System.Drawing.Size(560, 13)
        Me.lblHash.TabIndex = 9
        Me.lblHash.Text = "Hash:"
        '
        'lblUser
        '
        Me.lblUser.Location = New System.Drawing.Point(12, 192)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(560, 13)
        Me.lblUser.TabIndex = 10
        Me.lblUser.Text = "User:"
        '
        'lblLicense
        '
        Me.lblLicense.Location = New System.Drawing.Point(12, 210)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(560, 13)
        Me.lblLicense.TabIndex = 11
        Me.lblLicense.Text = "License:"
        '
        'txtCredits
        '
        Me.txtCredits.Multiline = True
        Me.txtCredits.ReadOnly = True
        Me.txtCredits.TabStop = False
        Me.txtCredits.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCredits.Location = New System.Drawing.Point(12, 234)
        Me.txtCredits.Name = "txtCredits"
        Me.txtCredits.Size = New System.Drawing.Size(560, 120)
        Me.txtCredits.TabIndex = 12
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(497, 364)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(75, 23)
        Me.cmdExit.TabIndex = 13
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'frmAbout
        '
        Me.CancelButton = Me.cmdExit
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 399)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.txtCredits)
        Me.Controls.Add(Me.lblLicense)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.lblHash)
        Me.Controls.Add(Me.lblWorkingSet)
        Me.Controls.Add(Me.lblDirectoryPath)
        Me.Controls.Add(Me.lblAssemblyName)
        Me.Controls.Add(Me.lblTrademark)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblCompanyName)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblProductName)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "frmAbout"
        Me.Text = "About"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblTrademark As System.Windows.Forms.Label
    Friend WithEvents lblAssemblyName As System.Windows.Forms.Label
    Friend WithEvents lblDirectoryPath As System.Windows.Forms.Label
    Friend WithEvents lblWorkingSet As System.Windows.Forms.Label
    Friend WithEvents lblHash As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblLicense As System.Windows.Forms.Label
    Friend WithEvents txtCredits As System.Windows.Forms.TextBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
End Class
