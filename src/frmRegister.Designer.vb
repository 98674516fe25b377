<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegister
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
        Me.lblAlreadyRegistered = New System.Windows.Forms.Label()
        Me.lblAccName = New System.Windows.Forms.Label()
        Me.txtAccName = New System.Windows.Forms.TextBox()
        Me.lblRegCode = New System.Windows.Forms.Label()
        Me.txtRegCode = New System.Windows.Forms.TextBox()
        Me.lblEdition = New System.Windows.Forms.Label()
        Me.cbEdition = New System.Windows.Forms.ComboBox()
        Me.lblStreetAddress = New System.Windows.Forms.Label()
        Me.txtStreetAddress = New System.Windows.Forms.TextBox()
        Me.lblZipCode = New System.Windows.Forms.Label()
        Me.txtZipCode = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblLandline = New System.Windows.Forms.Label()
        Me.txtLandline = New System.Windows.Forms.TextBox()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.txtAssurance = New System.Windows.Forms.TextBox()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblAlreadyRegistered
        '
        Me.lblAlreadyRegistered.Location = New System.Drawing.Point(12, 9)
        Me.lblAlreadyRegistered.Name = "lblAlreadyRegistered"
        Me.lblAlreadyRegistered.Size = New System.Drawing.Size(460, 13)
        Me.lblAlreadyRegistered.TabIndex = 0
        Me.lblAlreadyRegistered.Text = ""
        '
        'lblAccName
        '
        Me.lblAccName.AutoSize = True
        Me.lblAccName.Location = New System.Drawing.Point(12, 35)
        Me.lblAccName.Name = "lblAccName"
        Me.lblAccName.TabIndex = 1
        Me.lblAccName.Text = "Account name:"
        '
        'txtAccName
        '
        Me.txtAccName.Location = New System.Drawing.Point(140, 32)
        Me.txtAccName.Name = "txtAccName"
        Me.txtAccName.Size = New System.Drawing.Size(332, 20)
        Me.txtAccName.TabIndex = 2
        '
        'lblRegCode
        '
        Me.lblRegCode.AutoSize = True
        Me.lblRegCode.Location = New System.Drawing.Point(12, 61)
        Me.lblRegCode.Name = "lblRegCode"
        Me.lblRegCode.TabIndex = 3
        Me.lblRegCode.Text = "Registration code:"
        '
        'txtRegCode
        '
        Me.txtRegCode.Location = New System.Drawing.Point(140, 58)
        Me.txtRegCode.Name = "txtRegCode"
        Me.txtRegCode.Size = New System.Drawing.Size(332, 20)
        Me.txtRegCode.TabIndex = 4
        '
        'lblEdition
        '
        Me.lblEdition.AutoSize = True
        Me.lblEdition.Location = New System.Drawing.Point(12, 87)
        Me.lblEdition.Name = "lblEdition"
        Me.lblEdition.TabIndex = 5
        Me.lblEdition.Text = "Edition:"
        '
        'cbEdition
        '
        Me.cbEdition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEdition.Location = New System.Drawing.Point(140, 84)
        Me.cbEdition.Name = "cbEdition"
        Me.cbEdition.Size = New System.Drawing.Size(332, 21)
        Me.cbEdition.TabIndex = 6
        '
        'lblStreetAddress
        '
        Me.lblStreetAddress.AutoSize = True
        Me.lblStreetAddress.Location = New System.Drawing.Point(12, 113)
        Me.lblStreetAddress.Name = "lblStreetAddress"
        Me.lblStreetAddress.TabIndex = 7
        Me.lblStreetAddress.Text = "Street address:"
        '
        'txtStreetAddress
        '
        Me.txtStreetAddress.Location = New System.Drawing.Point(140, 110)
        Me.txtStreetAddress.Name = "txtStreetAddress"
        Me.txtStreetAddress.Size = New System.Drawing.Size(332, 20)
        Me.txtStreetAddress.TabIndex = 8
        '
        'lblZipCode
        '
        Me.lblZipCode.AutoSize = True
        Me.lblZipCode.Location = New System.Drawing.Point(12, 139)
        Me.lblZipCode.Name = "lblZipCode"
        Me.lblZipCode.TabIndex = 9
        Me.lblZipCode.Text = "Zip code:"
        '
        'txtZipCode
        '
        Me.txtZipCode.Location = New System.Drawing.Point(140, 136)
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(332, 20)
        Me.txtZipCode.TabIndex = 10
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(12, 165)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.TabIndex = 11
        Me.lblCity.Text = "City:"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(140, 162)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(332, 20)
        Me.txtCity.TabIndex = 12
        '
        'lblCountry
        '
        Me.lblCountry.AutoSize = True
        Me.lblCountry.Location = New System.Drawing.Point(12, 191)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.TabIndex = 13
        Me.lblCountry.Text = "Country:"
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(140, 188)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(332, 20)
        Me.txtCountry.TabIndex = 14
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(12, 217)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.TabIndex = 15
        Me.lblEmail.Text = "E-mail:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(140, 214)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(332, 20)
        Me.txtEmail.TabIndex = 16
        '
        'lblLandline
        '
        Me.lblLandline.AutoSize = True
        Me.lblLandline.Location = New System.Drawing.Point(12, 243)
        Me.lblLandline.Name = "lblLandline"
        Me.lblLandline.TabIndex = 17
        Me.lblLandline.Text = "Landline:"
        '
        'txtLandline
        '
        Me.txtLandline.Location = New System.Drawing.Point(140, 240)
        Me.txtLandline.Name = "txtLandline"
        Me.txtLandline.Size = New System.Drawing.Size(332, 20)
        Me.txtLandline.TabIndex = 18
        '
        'lblMobile
        '
        Me.lblMobile.AutoSize = True
        Me.lblMobile.Location = New System.Drawing.Point(12, 269)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.TabIndex = 19
        Me.lblMobile.Text = "Mobile:"
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(140, 266)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(332, 20)
        Me.txtMobile.TabIndex = 20
        '
        'txtAssurance
        '
        Me.txtAssurance.Multiline = True
        Me.txtAssurance.ReadOnly = True
        Me.txtAssurance.TabStop = False
        Me.txtAssurance.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAssurance.Location = New System.Drawing.Point(12, 298)
        Me.txtAssurance.Name = "txtAssurance"
        Me.txtAssurance.Size = New System.Drawing.Size(460, 70)
        Me.txtAssurance.TabIndex = 21
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(316, 378)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(75, 23)
        Me.btnRegister.TabIndex = 22
        Me.btnRegister.Text = "&Register"
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(397, 378)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmRegister
        '
        Me.AcceptButton = Me.btnRegister
        Me.CancelButton = Me.btnCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 413)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.txtAssurance)
        Me.Controls.Add(Me.txtMobile)
        Me.Controls.Add(Me.lblMobile)
        Me.Controls.Add(Me.txtLandline)
        Me.Controls.Add(Me.lblLandline)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.txtZipCode)
        Me.Controls.Add(Me.lblZipCode)
        Me.Controls.Add(Me.txtStreetAddress)
        Me.Controls.Add(Me.lblStreetAddress)
        Me.Controls.Add(Me.cbEdition)
        Me.Controls.Add(Me.lblEdition)
        Me.Controls.Add(Me.txtRegCode)
        Me.Controls.Add(Me.lblRegCode)
        Me.Controls.Add(Me.txtAccName)
        Me.Controls.Add(Me.lblAccName)
        Me.Controls.Add(Me.lblAlreadyRegistered)
        Me.Name = "frmRegister"
        Me.Text = "Registration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAlreadyRegistered As System.Windows.Forms.Label
    Friend WithEvents lblAccName As System.Windows.Forms.Label
    Friend WithEvents txtAccName As System.Windows.Forms.TextBox
    Friend WithEvents lblRegCode As System.Windows.Forms.Label
    Friend WithEvents txtRegCode As System.Windows.Forms.TextBox
    Friend WithEvents lblEdition As System.Windows.Forms.Label
    Friend WithEvents cbEdition As System.Windows.Forms.ComboBox
    Friend WithEvents lblStreetAddress As System.Windows.Forms.Label
    Friend WithEvents txtStreetAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblZipCode As System.Windows.Forms.Label
    Friend WithEvents txtZipCode As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblLandline As System.Windows.Forms.Label
    Friend WithEvents txtLandline As System.Windows.Forms.TextBox
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents txtAssurance As System.Windows.Forms.TextBox
    Friend WithEvents btnRegister As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
