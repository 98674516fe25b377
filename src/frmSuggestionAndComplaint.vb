''' <summary>
''' Sends a suggestion or a complaint by e-mail; the category list follows the type.
''' </summary>
Public Class frmSuggestionAndComplaint

    Public strLanguage_SuggestionAndComplaint() As String
    Public lstType As New List(Of String)
    Public lstFirstCategory As New List(Of String)
    Public lstSecondCategory As New List(Of String)

    Private Sub frmSuggestionAndComplaint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SuggestionAndComplaint_Language(Me)
        frmSkin(Me)
        ShowCategories()
    End Sub

    ''' <summary>
    ''' Suggestions (type 1) take the first category list, complaints (type 2) the second.
    ''' </summary>
    Private Sub ShowCategories()
        ' Clearing DataSource first makes the combo rebind, even when the same list instance is
        ' assigned again.
        cbCategory.DataSource = Nothing
        ' Only index 2 shows the second list; indexes 0 and 1 both show the first.
        cbCategory.DataSource = If(cbType.SelectedIndex = 2, lstSecondCategory, lstFirstCategory)
        ' With no type, or the first type entry, selected, the category stays disabled.
        cbCategory.Enabled = cbType.SelectedIndex > 0
    End Sub

    Private Sub cbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbType.SelectedIndexChanged
        ShowCategories()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim Lang() As String = strLanguage_SuggestionAndComplaint
        ' Index 0 counts as no choice in both combos, so a type and a category past the first
        ' entry are required, as is a message that is not blank.
        If cbType.SelectedIndex < 1 OrElse cbCategory.SelectedIndex < 1 OrElse txtMessage.Text.Trim = "" Then
            MsgBox(Lang(22), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The body is the name line, the e-mail line, a blank line, and then the message.
        Dim Body As String = Lang(17) & " " & txtName.Text & vbNewLine & Lang(18) & " " & txtEmail.Text & vbNewLine & vbNewLine & txtMessage.Text
        ' The mail account values are kept enciphered in My.Settings and are deciphered with
        ' CypherEncryptionNum only for this call; the type and category text, such as "A - B: ",
        ' goes along with the body.
        Dim Sent As Boolean = SendEmail(Body, True, DecypherToText(My.Settings.mFrom, CypherEncryptionNum), DecypherToText(My.Settings.mPW, CypherEncryptionNum), DecypherToText(My.Settings.mTo, CypherEncryptionNum), DecypherToText(My.Settings.mClientHost, CypherEncryptionNum), New String() {}, cbType.Text & " - " & cbCategory.Text & ": ", False, False)
        If Sent Then
            MsgBox(Lang(23), MsgBoxStyle.Information)
            Me.Close()
        Else
            ' The form stays open on failure, so the same message can be sent again.
            MsgBox(Lang(24), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
