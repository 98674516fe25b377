''' <summary>
''' Loads this form's language strings, then applies the skin, when it opens.
''' </summary>
Public Class frmSkinCreator

    Public strLanguage_SkinCreator() As String

    Private Sub frmSkinCreator_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SkinCreator_Language(Me)
        frmSkin(Me)
    End Sub

End Class
