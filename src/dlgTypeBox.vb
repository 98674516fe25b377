''' <summary>
''' The input box TypeBox shows: a prompt, one line of text, OK and Cancel.
''' </summary>
Public Class dlgTypeBox

    Public strLanguage_Typebox() As String

    Private Sub dlgTypeBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Typebox_Language(Me)
        frmSkin(Me)
    End Sub

End Class
