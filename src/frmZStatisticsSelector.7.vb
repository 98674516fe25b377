Partial Public Class frmZStatisticsSelector
    Inherits System.Windows.Forms.Form

    Private Sub CaseGeneralDB()
    End Sub

    Private Sub CaseTodayDB()
    End Sub

    Private Sub CaseTotalDB()
    End Sub

    Private Sub CaseProductDB()
    End Sub

    Private Sub CaseFreeProductDB()
    End Sub

    Private Sub CaseOrderDB()
    End Sub

End Class
