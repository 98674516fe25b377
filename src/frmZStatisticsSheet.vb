Imports System.Globalization

''' <summary>
''' Shows a report table. The status line follows the selection: the money sum of the selected
''' money cells, the selected cells and rows, the row and column counts and the current cell.
''' </summary>
Public Class frmZStatisticsSheet

    Public strLanguage_ZStatisticsSheet() As String

    Private Sub frmZStatisticsSheet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ZStatisticsSheet_Language(Me)
        frmSkin(Me)
        ' The callers size the sheet to its grid; it never gets smaller than the designer allows.
        Size = New Size(Math.Max(Width, MinimumSize.Width), Math.Max(Height, MinimumSize.Height))
        UpdateCounters()
    End Sub

    Private Sub dgvDataGrid_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDataGrid.SelectionChanged, dgvDataGrid.CurrentCellChanged
        UpdateCounters()
    End Sub

    Private Sub UpdateCounters()
        Dim Lang() As String = strLanguage_ZStatisticsSheet
        If Lang Is Nothing Then Exit Sub
        Dim Cells As List(Of DataGridViewCell) = dgvDataGrid.SelectedCells.Cast(Of DataGridViewCell).ToList
        lblMoneySum.Text = Lang(5) & String.Format("{0:n2}{1}", Cells.Sum(Function(c) MoneyValue(c.Value)), CurCurrencySymbol)
        lblSelectedCells.Text = Lang(6) & Cells.Count
        lblSelectedRows.Text = Lang(7) & Cells.Select(Function(c) c.RowIndex).Distinct.Count
        lblRowsCount.Text = Lang(12) & dgvDataGrid.RowCount
        lblColumnsCount.Text = Lang(13) & dgvDataGrid.ColumnCount
        lblCurRow.Text = Lang(14) & If(dgvDataGrid.CurrentCell Is Nothing, 0, dgvDataGrid.CurrentCell.RowIndex + 1)
        lblCurColumn.Text = Lang(15) & If(dgvDataGrid.CurrentCell Is Nothing, 0, dgvDataGrid.CurrentCell.ColumnIndex + 1)
    End Sub

    ''' <summary>
    ''' The amount of a money cell ("1,234.50€": a number followed by the currency symbol), else 0.
    ''' </summary>
    Private Function MoneyValue(ByVal Value As Object) As Double
        Dim Text As String = If(Value Is Nothing, "", Value.ToString)
        Dim Amount As Double = 0
        If CurCurrencySymbol <> "" AndAlso Text.EndsWith(CurCurrencySymbol) Then Double.TryParse(Text.Substring(0, Text.Length - CurCurrencySymbol.Length), NumberStyles.Number, CultureInfo.CurrentCulture, Amount)
        Return Amount
    End Function

End Class
