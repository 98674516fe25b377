''' <summary>
''' Loads this form's language strings, then applies the skin, when it opens.
''' </summary>
Public Class frmPleaseWait

    Public strLanguage_PleaseWait() As String

    Private Sub frmPleaseWait_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PleaseWait_Language(Me)
        frmSkin(Me)
    End Sub

End Class
