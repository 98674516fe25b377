''' <summary>
''' The welcome screen: shown on the first run and from the Actions menu.
''' </summary>
Public Class frmFirstTime

    Public strLanguage_FirstTime() As String

    Private Sub frmFirstTime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FirstTime_Language(Me)
        frmSkin(Me)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.Close()
    End Sub

End Class
