''' <summary>
''' Lists the commands the main window's command box takes (frmHelp_Commands.lng) and how to use
''' them.
''' </summary>
Public Class frmHelp

    Public strLanguage_frmHelp() As String

    Private Sub frmHelp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frmHelp_Language(Me)
        frmSkin(Me)
        ReadFile(strLanguageFolders & CurrentLanguage & "\" & Me.Name & "_Commands.lng", txtCommandsHelp, "ReadToEnd", False, 1, False)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
