''' <summary>
''' Registers the program: the key is checked against the account name, then the account on-line;
''' only then is the user stored. It is used through its default instance (Register_Language
''' works on that one).
''' </summary>
Public Class frmRegister

    Public strLanguage_Register() As String

    Private Sub frmRegister_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Register_Language(Me)
        frmSkin(Me)
        cbEdition.Items.Clear()
        For i As Integer = 1 To EditionsNames.Length - 1
            cbEdition.Items.Add(EditionsNames(i))
        Next
        cbEdition.SelectedIndex = Math.Max(EditionNum, 1) - 1
        lblAlreadyRegistered.Visible = SerialNumber <> ""
        lblAlreadyRegistered.Text &= " " & UserName
        txtAccName.Text = UserName
        txtStreetAddress.Text = UserStreetAddress
        txtZipCode.Text = UserZipCode
        txtCity.Text = UserCity
        txtCountry.Text = UserCountry
        txtEmail.Text = UserEmail
        txtLandline.Text = UserLandline
        txtMobile.Text = UserMobile
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Dim Lang() As String = strLanguage_Register
        Dim Edition As Integer, KeyBody As String = "", HasExpiry As Boolean, HasEdition As Boolean
        If Not Engine3Validator(txtRegCode.Text.Trim, KeyBody, txtAccName.Text.Trim, MinUserNameLength, MaxUserNameLength, UserNameLengthToHex, Edition, cbEdition.SelectedIndex + 1, HasExpiry, HasEdition, EditionNumMultiplicator, IniChars, MidChars, EndChars) Then
            MsgBox(Lang(5), MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' The on-line check compares the stored globals, so they hold the new account while it runs
        ' and go back when it refuses.
        Dim OldUserName As String = UserName, OldSerialNumber As String = SerialNumber
        UserName = txtAccName.Text.Trim
        SerialNumber = txtRegCode.Text.Trim
        Dim Accepted As Boolean = doesOnlineLicenseCheckOut(False)
        frmMain.Enabled = True
        If Not Accepted Then
            UserName = OldUserName
            SerialNumber = OldSerialNumber
            MsgBox(Lang(6), MsgBoxStyle.Critical)
            Exit Sub
        End If
        EditionNum = Edition
        HasEditionNum = HasEdition
        HasExpirationDate = HasExpiry
        UserStreetAddress = txtStreetAddress.Text
        UserZipCode = txtZipCode.Text
        UserCity = txtCity.Text
        UserCountry = txtCountry.Text
        UserEmail = txtEmail.Text
        UserLandline = txtLandline.Text
        UserMobile = txtMobile.Text
        SaveUserInfoToRegistry()
        SendRegistrationEmail("", UserLandline, UserMobile, False)
        MsgBox(Lang(7), MsgBoxStyle.Information)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
