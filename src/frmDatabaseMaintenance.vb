''' <summary>
''' Empties the database (all tables but the protected ones, or one table) and compacts it.
''' </summary>
Public Class frmDatabaseMaintenance

    Public strLanguage_DatabaseMaintenance() As String

    Private Sub frmDatabaseMaintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DatabaseMaintenance_Language(Me)
        frmSkin(Me)
        ' The list is filled once at load. With no tables nothing is selected, cbTables.Text stays
        ' empty, and the single-table button does nothing.
        cbTables.Items.AddRange(DataBaseTables.ToArray)
        If cbTables.Items.Count > 0 Then cbTables.SelectedIndex = 0
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        ' Any answer but Yes leaves the database as it is.
        If MsgBox(strLanguage_DatabaseMaintenance(7), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
        Try
            ' ProtectedTables goes in as the second array, kept apart from the full table list
            ' passed first.
            CleanDatabase(DataBaseTables.ToArray, ProtectedTables.ToArray, DataBaseFile, DataBasePass, False)
            MsgBox(strLanguage_DatabaseMaintenance(8), MsgBoxStyle.Information)
        Catch ex As Exception
            ' On failure the success message is skipped and the exception goes to CreateCrushFile
            ' instead.
            CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub btnClearSingleTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSingleTable.Click
        Dim Table As String = cbTables.Text
        ' OrElse stops at an empty name, so no question is shown when no table is chosen.
        If Table = "" OrElse MsgBox(strLanguage_DatabaseMaintenance(9) & Table, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
        Try
            ' Only the chosen table is passed, with an empty protected list.
            CleanDatabase({Table}, {}, DataBaseFile, DataBasePass, False)
            MsgBox(strLanguage_DatabaseMaintenance(10) & Table, MsgBoxStyle.Information)
        Catch ex As Exception
            CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub btnCompactDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompactDB.Click
        ' Success is read from the Boolean result, so this handler has no Try block around the
        ' call.
        If CompactAccessDB(DataBaseFile, dbProvider, DatabaseIDType, DataBasePass, True) Then
            MsgBox(strLanguage_DatabaseMaintenance(11), MsgBoxStyle.Information)
        Else
            MsgBox(strLanguage_DatabaseMaintenance(12), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
