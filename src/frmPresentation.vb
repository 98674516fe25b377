Imports System.IO

''' <summary>
''' Pages through the text files of the language's Presentation folder, in name order.
''' </summary>
Public Class frmPresentation

    Public strLanguage_Presentation() As String
    ''' <summary>
    ''' The window title.
    ''' </summary>
    Public MeText As String = My.Application.Info.Title
    ''' <summary>
    ''' Starts as an empty array, so ShowPage and the button bounds still work when the folder is
    ''' missing or holds no .txt files.
    ''' </summary>
    Private Pages As String() = {}
    Private PageIndex As Integer

    Private Sub frmPresentation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Presentation_Language(Me)
        frmSkin(Me)
        ' Every file comes from the same folder, so sorting the full paths gives name order.
        If Directory.Exists(strPresentation) Then Pages = Directory.GetFiles(strPresentation, "*.txt").OrderBy(Function(f) f).ToArray
        ShowPage(0)
    End Sub

    Private Sub ShowPage(ByVal Index As Integer)
        PageIndex = Index
        ' With no pages the index stays 0, so Previous (0 > 0) and Next (0 < -1) both end up
        ' disabled.
        If Pages.Length = 0 Then
            txtPage.Text = strLanguage_Presentation(5)
        Else
            ReadFile(Pages(Index), txtPage, "ReadToEnd", False, 1, False)
            ' For the third of five files this shows strLanguage_Presentation(3), then 3, then
            ' strLanguage_Presentation(4), then 5.
            lblPage.Text = strLanguage_Presentation(3) & (Index + 1) & strLanguage_Presentation(4) & Pages.Length
        End If
        ' Previous and Next only step by one, so these bounds keep PageIndex inside the Pages
        ' array.
        btnPrevious.Enabled = Index > 0
        btnNext.Enabled = Index < Pages.Length - 1
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        ShowPage(PageIndex - 1)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ShowPage(PageIndex + 1)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
