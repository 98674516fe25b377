''' <summary>
''' Edits waiter shift records (waiter ID, start, end, break minutes, last-modified time) through an
''' OleDb data adapter, and builds a per-waiter statistics sheet from those shifts and from purchase
''' rows. ConnectToDatabasesAndLoadTables fills both in-memory tables over the shared
''' OleDbConnection, and it is rerun after each save or delete so that WaiRowCount and the row
''' positions match the database again. The navigation handlers move LastAccessedItem and call
''' NavigateRecords, which copies that row into the editing controls. New, save, cancel and delete
''' all act on the row at LastAccessedItem. The statistics button filters shifts and purchases by
''' date range and waiter, fills dtReport through ApplyGeneralInfo and CalcNumberOfOrders, and shows
''' it in a fresh frmZStatisticsSheet.
''' </summary>
Public Class frmWaiters
    ''' <summary>
    ''' Indexed text table for captions and messages; each MsgBox and report label reads a fixed
    ''' index from it.
    ''' </summary>
    Public strLanguage_Waiters() As String
    ''' <summary>
    ''' Row index in the waiters table that save, cancel and delete act on. It stays -1 until
    ''' NavigateRecords or mniNewItem sets it.
    ''' </summary>
    Private LastAccessedItem As Integer = -1
    ''' <summary>
    ''' Sheet that receives the next report. It is replaced right after it is shown, so each click
    ''' opens its own window.
    ''' </summary>
    Private frmNewSheet As New frmZStatisticsSheet
    Public dtReport As New DataTable("Report")
    ''' <summary>
    ''' Row buffer that ApplyGeneralInfo fills for the period row before adding it to dtReport.
    ''' </summary>
    Public drLine As DataRow

    'Database Varables
    Private MainConnectionString As String
    'Waiters
    Private WaiDataSet As New DataSet
    ''' <summary>
    ''' Generates the insert, update and delete commands from the adapter's SELECT, so that
    ''' WaiDataAdapter.Update can write changed rows back.
    ''' </summary>
    Private WaiCommandBuilding As OleDb.OleDbCommandBuilder
    Private WaiDataAdapter As OleDb.OleDbDataAdapter
    Private WaiSelectionStr As String
    ''' <summary>
    ''' Cached row count used as the navigation bound. It is set on each load and after cancel or
    ''' delete, and a row added by mniNewItem is not counted until the next reload.
    ''' </summary>
    Private WaiRowCount As Integer
    ''' <summary>
    ''' Deferred query, so each enumeration re-reads the shift table and the current statistics
    ''' picker values.
    ''' </summary>
    Private WaiterItems As EnumerableRowCollection(Of DataRow)
    'Purchases----------------------------
    Private PurchDataSet As New DataSet
    Private PurchCommandBuilding As OleDb.OleDbCommandBuilder
    Private PurchDataAdapter As OleDb.OleDbDataAdapter
    Private PurchSelectionStr As String
    Private PurchRowCount As Integer
    ''' <summary>
    ''' Deferred purchase query, filtered the same way as WaiterItems; CalcNumberOfOrders and the
    ''' sales total enumerate it again.
    ''' </summary>
    Private PurchProducts As EnumerableRowCollection(Of DataRow)
    '------------------------------------
    Private Sub ConnectToDatabasesAndLoadTables(Optional ByVal StoreNum As Integer = -1)
        ' Any failure while loading writes a crash file and closes the form, so the handlers never
        ' run against half-filled tables.
        Try
            Try
                ' The connection is shared, and it may be open or already closed here. Errors from
                ' closing are discarded so that a reload can always start from a closed state.
                OleDbConnection.Close()
            Catch ex As Exception
            End Try
            LoadDatabaseTableNames()
            LoadDatabaseTableItemsNames(strLanguage_Waiters(2) + vbNewLine + strLanguage_Waiters(3))
            MainConnectionString = LoadDBConnectionString(DatabaseIDType, DataBaseFile, DataBasePass, dbSource, dbProvider)
            OleDbConnection.ConnectionString = MainConnectionString
            OleDbConnection.Open()
            'Waiters
            WaiDataSet.Clear()
            ' No space is inserted before FROM, so DbWaiFieldsToSelect must supply the separator
            ' itself.
            WaiSelectionStr = "SELECT " & DbWaiFieldsToSelect & "FROM " & DataBaseTables(DataBaseTablesNum.TableWaiters)
            WaiDataAdapter = New OleDb.OleDbDataAdapter(WaiSelectionStr, OleDbConnection)
            ' Clear comes first so that a reload replaces the rows instead of appending a second
            ' copy of every shift.
            WaiDataAdapter.Fill(WaiDataSet, DataBaseTables(DataBaseTablesNum.TableWaiters))
            ' The builder is tied to this adapter's SELECT; the later Update calls depend on it.
            WaiCommandBuilding = New OleDb.OleDbCommandBuilder(WaiDataAdapter)
            WaiRowCount = WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows.Count
            'Purchases
            PurchDataSet.Clear()
            PurchSelectionStr = "SELECT " & DbPurchFieldsToSelect & "FROM " & DataBaseTables(DataBaseTablesNum.TablePurchased)
            PurchDataAdapter = New OleDb.OleDbDataAdapter(PurchSelectionStr, OleDbConnection)
            PurchDataAdapter.Fill(PurchDataSet, DataBaseTables(DataBaseTablesNum.TablePurchased))
            PurchCommandBuilding = New OleDb.OleDbCommandBuilder(PurchDataAdapter)
            PurchRowCount = PurchDataSet.Tables(DataBaseTables(DataBaseTablesNum.TablePurchased)).Rows.Count
            ' The data sets stay filled after the connection closes. All browsing and statistics
            ' work on these in-memory copies until the next reload.
            OleDbConnection.Close()
            mniItemsCount.Text = strLanguage_Waiters(4) + WaiRowCount.ToString
        Catch ex As Exception
            CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
            Me.Close()
        End Try
    End Sub

    Private Sub frmWaiters_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Suppresses the begin/end picker handlers while the defaults below are set, so they do
        ' not shift each other during load.
        isInitializing = True
        Waiters_Language(Me)
        frmSkin(Me)
        '....................Connects everything
        ConnectToDatabasesAndLoadTables()
        dtpBeginTime.Value = Today
        dtpStatFromDate.Value = Today
        ' 23:59 on today, so the default range covers the whole current day.
        dtpEndTime.Value = Today.AddHours(23).AddMinutes(59)
        dtpStatToDate.Value = Today.AddHours(23).AddMinutes(59)
        txtModifiedOn.Text = ""

        ' An empty table leaves the controls blank and LastAccessedItem at -1.
        If WaiRowCount > 0 Then
            NavigateRecords(0)
        End If
        isInitializing = False
    End Sub

    Private Sub btnShowStatistics_Click(sender As Object, e As EventArgs) Handles btnShowStatistics.Click
        Dim TotalTimeDiff As TimeSpan = TimeSpan.FromMilliseconds(0)
        Dim TotalBreak As Long = 0
        dtReport = New DataTable
        ' A shift counts only when it lies entirely inside the range: it starts at or after From
        ' and ends at or before To. A shift that crosses either edge is left out.
        WaiterItems = From item In WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)) _
          Where CDate(item(glbWaiStartTime)) >= dtpStatFromDate.Value AndAlso CDate(item(glbWaiEndtime)) <= dtpStatToDate.Value AndAlso CInt(item(glbWaiWaiterID)) = Convert.ToInt32(nudStatWaiterID.Value) Select item
        ' Purchases are matched by their single order time, so they can fall in the range even
        ' when their shift does not.
        PurchProducts = From itemPurch In PurchDataSet.Tables(DataBaseTables(DataBaseTablesNum.TablePurchased)) _
         Where CDate(itemPurch(glbPurchOrderDateTime)) >= dtpStatFromDate.Value AndAlso CDate(itemPurch(glbPurchOrderDateTime)) <= dtpStatToDate.Value AndAlso CInt(itemPurch(glbPurchWaiter)) = Convert.ToInt32(nudStatWaiterID.Value) Select itemPurch

        For Each Shift In WaiterItems
            ' Durations add up across shifts. For example, 08:00–16:00 and 17:00–21:30 give
            ' 12h30m. Break minutes are summed separately as a Long.
            TotalTimeDiff += CDate(Shift(glbWaiEndtime)) - CDate(Shift(glbWaiStartTime))
            TotalBreak += CLng(Shift(glbWaiBreakTime))
        Next
        ' Count enumerates the query again. With no matching shift, only a message is shown and
        ' dtReport stays empty.
        If WaiterItems.Count > 0 Then
            ' With the example above and breaks of 30 and 15 minutes, 45 minutes are taken off to
            ' give 11h45m worked.
            Dim TotWithoutBreak As TimeSpan = TotalTimeDiff.Subtract(TimeSpan.FromMinutes(TotalBreak))
            ' The waiter filter is applied again on rows that PurchProducts already restricts to
            ' this waiter. FullPrice values are summed as Double.
            Dim TotalSales As Double = PurchProducts.Where(Function(Purchase) CInt(Purchase(glbPurchWaiter)) = Convert.ToInt32(nudStatWaiterID.Value)).Sum(Function(Purchase) CDbl(Purchase(glbPurchFullPrice)))
            ' Runs inside the non-empty branch, so the Min and Max there always have at least one
            ' shift.
            ApplyGeneralInfo()
            AddColumnsToDatatable(dtReport, 4)
            AddLinesToDatatable(dtReport, 1)
            AddRowToDatatable(dtReport, {strLanguage_Waiters(23), Convert.ToInt32(nudStatWaiterID.Value).ToString})
            AddLinesToDatatable(dtReport, 1)
            AddRowToDatatable(dtReport, {strLanguage_Waiters(20), GetTimeDifference(TotWithoutBreak)})
            AddRowToDatatable(dtReport, {strLanguage_Waiters(21), GetTimeDifference(TimeSpan.FromMinutes(TotalBreak))})
            CalcNumberOfOrders()
            AddRowToDatatable(dtReport, {strLanguage_Waiters(25), String.Format("{0:n2}{1}", TotalSales, CurCurrencySymbol)})
            ' Row 3 is the period row added by ApplyGeneralInfo, after the three address rows. The
            ' label and today's date are written beside it, which needs the columns added by the
            ' earlier calls.
            dtReport.Rows(3)(3) = strLanguage_Waiters(22)
            dtReport.Rows(3)(4) = Today.ToLongDateString
            frmNewSheet.dgvDataGrid.DataSource = dtReport
            ' Height is set before width because ResizeFormWidth compares the rows' height with
            ' the form's new height.
            ResizeFormHeight(frmNewSheet)
            ResizeFormWidth(frmNewSheet)
            frmNewSheet.Show()
            ' The shown sheet keeps its own reference; the field gets a new instance for the next
            ' report.
            frmNewSheet = New frmZStatisticsSheet
        Else
            MsgBox(strLanguage_Waiters(18), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub ClearTexts()
        ' Clearing Text leaves the numeric boxes blank. mniSaveItem relies on this to refuse a
        ' save until both fields are filled again.
        nudBreakTime.Text = String.Empty
        nudWaiterID.Text = String.Empty
        dtpBeginTime.Value = Today
        ' Begin and end are equal after this, which mniSaveItem also treats as not filled in.
        dtpEndTime.Value = Today
        txtModifiedOn.Text = ""
    End Sub

    ''' <summary>
    ''' Copies one shift row into the editing controls. Index must be a valid row of the waiters
    ''' table, and the time fields must convert with CDate.
    ''' </summary>
    Private Sub NavigateRecords(ByVal Index As Integer)
        nudWaiterID.Text = WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(Index).Item(glbWaiWaiterID).ToString
        ' Value is set, then Text, so the box shows the stored number as written.
        nudBreakTime.Value = CInt(WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(Index).Item(glbWaiBreakTime))
        nudBreakTime.Text = WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(Index).Item(glbWaiBreakTime).ToString
        dtpBeginTime.Value = CDate(WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(Index).Item(glbWaiStartTime))
        dtpEndTime.Value = CDate(WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(Index).Item(glbWaiEndtime))
        Dim LastModified As Date = CDate(WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(Index).Item(glbWaiModifiedOn))
        txtModifiedOn.Text = LastModified.ToLongDateString + " " + LastModified.ToShortTimeString
        'disable editing if it's a big difference
        If LastModified.AddDays(5) < Today Then
            DisableEditing()
            lblMessageEditingDisabled.Visible = True
        Else
            EnableEditing()
            lblMessageEditingDisabled.Visible = False
        End If

        ' Keeps the position used by next, previous, save and delete in step with what is shown.
        LastAccessedItem = Index
        ' Shows the position counted from 1, while the index is counted from 0.
        mniCurrentItem.Text = (Index + 1).ToString

    End Sub

    ''' <summary>
    ''' Adds the report header: user name, street, and zip with city in the third column, then the
    ''' covered period.
    ''' </summary>
    Private Sub ApplyGeneralInfo(Optional ByVal StoreNum As Integer = -1)
        AddColumnsToDatatable(dtReport, 2)
        AddRowToDatatable(dtReport, {"", "", UserName})
        AddRowToDatatable(dtReport, {"", "", UserStreetAddress})
        AddRowToDatatable(dtReport, {"", "", UserZipCode + " " + UserCity})
        ' The period runs from the earliest start to the latest end among the matching shifts.
        Dim MinDate As Date = CDate((From Shift In WaiterItems Select Shift(glbWaiStartTime)).Min)
        Dim MaxDate As Date = CDate((From Shift In WaiterItems Select Shift(glbWaiEndtime)).Max)
        drLine = dtReport.NewRow
        drLine(0) = strLanguage_Waiters(19)
        ' When both ends fall on the same day, one date is shown instead of a range.
        If MinDate.ToShortDateString = MaxDate.ToShortDateString Then
            drLine(1) = MinDate.ToShortDateString
        Else
            drLine(1) = MinDate.ToShortDateString + " - " + MaxDate.ToShortDateString
        End If
        dtReport.Rows.Add(drLine)
    End Sub

    ''' <summary>
    ''' Counts orders as distinct order timestamps within each store and cash register, then adds
    ''' the row. For example, store 1, register 2 with rows at 10:00, 10:00 and 10:05 counts 2.
    ''' Register 3 of that store with one 10:00 row counts 1. The total is 3.
    ''' </summary>
    Private Sub CalcNumberOfOrders()
        Dim NumOfOrders As Integer
        AddColumnsToDatatable(dtReport, 2)
        AddLinesToDatatable(dtReport, 1)
        ' With no purchases in range this array is empty, every loop below is skipped, and the row
        ' shows 0.
        Dim StoreNum = (From prods In PurchProducts Select prods(glbPurchStoreNum)).Distinct.ToArray
        Dim CashRegNum(StoreNum.Count - 1)() As Object
        Dim PurchasesPerStore(StoreNum.Count - 1) As IEnumerable(Of DataRow)

        For StoreIndex = 0 To (StoreNum.Count - 1)
            ' Store and register values are compared as strings, so a value stored as a number and
            ' as text still groups together. The query is read after this loop, so it keeps its own
            ' copy of the index.
            Dim StoreIndexCopy = StoreIndex
            PurchasesPerStore(StoreIndex) = PurchProducts.Where(Function(prods) prods(glbPurchStoreNum).ToString = StoreNum(StoreIndexCopy).ToString)
        Next

        '-Preparation - getting all cash register numbers
        ReDim Preserve CashRegNum(StoreNum.Count - 1)
        For StoreIndex = 0 To (StoreNum.Count - 1)
            ' Lists the distinct register values found in each store's purchases.
            CashRegNum(StoreIndex) = (From Prods In PurchasesPerStore(StoreIndex) Select Prods(glbPurchCashRegisterNum)).Distinct.ToArray
        Next
        Dim CashRegNums(StoreNum.Count - 1)() As IEnumerable(Of DataRow)
        For StoreIndex = 0 To (StoreNum.Count - 1)
            ReDim Preserve CashRegNums(StoreIndex)(CashRegNum(StoreIndex).Length - 1)
            For CashRegIndex = 0 To (CashRegNum(StoreIndex).Length - 1)
                Dim StoreIndexCopy = StoreIndex, CashRegIndexCopy = CashRegIndex
                ' The source sequence is read when the query is created; only the Where uses the
                ' index copies.
                CashRegNums(StoreIndex)(CashRegIndex) = From Prods In PurchasesPerStore(StoreIndex) Where Prods(glbPurchCashRegisterNum).ToString = CashRegNum(StoreIndexCopy)(CashRegIndexCopy).ToString
            Next

        Next
        Dim CashRegNumsDistinct(StoreNum.Count - 1)()() As Object
        For StoreIndex = 0 To (StoreNum.Count - 1)
            ReDim Preserve CashRegNumsDistinct(StoreIndex)(CashRegNum(StoreIndex).Length - 1)
            For CashRegIndex = 0 To (CashRegNum(StoreIndex).Length - 1)
                ' Each group already holds rows of one register value, so this layer lists the
                ' distinct values within that group.
                CashRegNumsDistinct(StoreIndex)(CashRegIndex) = (From Prods In CashRegNums(StoreIndex)(CashRegIndex) Select Prods(glbPurchCashRegisterNum)).Distinct.ToArray
            Next
        Next
        Dim GetLists()()() As List(Of DataRow)
        ReDim GetLists(StoreNum.Count - 1)

        For StoreIndex = 0 To (StoreNum.Count - 1)
            ReDim Preserve GetLists(StoreIndex)(CashRegNumsDistinct(StoreIndex).Length - 1)

            For CashRegIndex = 0 To (CashRegNumsDistinct(StoreIndex).Length - 1)
                ReDim Preserve GetLists(StoreIndex)(CashRegIndex)(CashRegNumsDistinct(StoreIndex)(CashRegIndex).Length - 1)
                For MultipleOrdIndex = 0 To (CashRegNumsDistinct(StoreIndex)(CashRegIndex).Length - 1)
                    ' ToList runs the filter at once, so capturing the loop variables directly is
                    ' harmless here.
                    GetLists(StoreIndex)(CashRegIndex)(MultipleOrdIndex) = CashRegNums(StoreIndex)(CashRegIndex).Where _
                    (Function(Prods) Prods(glbPurchCashRegisterNum).ToString = CashRegNumsDistinct(StoreIndex)(CashRegIndex)(MultipleOrdIndex).ToString).ToList
                Next
            Next
        Next

        For StoreIndex = 0 To (GetLists.Length - 1)
            For CashRegIndex = 0 To (GetLists(StoreIndex).Length - 1)
                For OrderIndex = 0 To (GetLists(StoreIndex)(CashRegIndex).Count - 1)
                    ' Rows sharing an order time at the same store and register count as one
                    ' order.
                    NumOfOrders += (From Prod In GetLists(StoreIndex)(CashRegIndex)(OrderIndex) Select Prod(glbPurchOrderDateTime)).Distinct.Count
                Next
            Next

        Next
        AddRowToDatatable(dtReport, {strLanguage_Waiters(24), NumOfOrders.ToString})
    End Sub

    ''' <summary>
    ''' Enables the record editor and its menu only while database mode is selected.
    ''' </summary>
    Private Sub rdbDatabase_CheckedChanged(sender As Object, e As EventArgs) Handles rdbDatabase.CheckedChanged
        If rdbDatabase.Checked Then
            gbDatabase.Enabled = True
            mnuDatabase.Enabled = True
            nudWaiterID.Focus()
        Else
            gbDatabase.Enabled = False
            mnuDatabase.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enables the statistics inputs and the report button only while statistics mode is selected.
    ''' </summary>
    Private Sub rdbStatistics_CheckedChanged(sender As Object, e As EventArgs) Handles rdbStatistics.CheckedChanged
        If rdbStatistics.Checked Then
            gbStatistics.Enabled = True
            btnShowStatistics.Enabled = True
            nudStatWaiterID.Focus()
        Else
            gbStatistics.Enabled = False
            btnShowStatistics.Enabled = False
        End If
    End Sub

    Private Sub ResizeFormWidth(ByVal frm As frmZStatisticsSheet)
        Dim NewWidth As Integer
        With frm
            ' When the rows are taller than the form, a larger margin is added to the total column
            ' width. For example, 600 becomes 656 instead of 639.
            If .dgvDataGrid.Rows.GetRowsHeight(DataGridViewElementStates.None) > .Height Then
                NewWidth = .dgvDataGrid.Columns.GetColumnsWidth(DataGridViewElementStates.None) + 56
            Else
                NewWidth = .dgvDataGrid.Columns.GetColumnsWidth(DataGridViewElementStates.None) + 39
            End If
            ' The width is capped at the screen width.
            If NewWidth < My.Computer.Screen.Bounds.Width Then
                .Width = NewWidth
            Else
                .Width = My.Computer.Screen.Bounds.Width
            End If
        End With
    End Sub

    Private Sub ResizeFormHeight(ByVal frm As frmZStatisticsSheet)
        Dim NewHeight As Integer
        With frm
            ' Total row height plus a fixed margin sets the height, capped at the screen height.
            ' The width is kept.
            NewHeight = .dgvDataGrid.Rows.GetRowsHeight(DataGridViewElementStates.None) + 93
            If NewHeight <= My.Computer.Screen.Bounds.Height Then
                .Size = New Size(.Size.Width, NewHeight)
            Else
                .Size = New Size(.Size.Width, My.Computer.Screen.Bounds.Height)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Switches the toolbar into add mode: only cancel and save stay usable, so LastAccessedItem
    ''' cannot move away from the new row.
    ''' </summary>
    Private Sub mniNewItem_Click(sender As Object, e As EventArgs) Handles mniNewItem.Click
        mniCancel.Visible = True
        mniCurrentItem.ReadOnly = True
        mniDeleteItem.Visible = False
        mniFirstItem.Visible = False
        mniLastItem.Visible = False
        mniNewItem.Visible = False
        mniNextItem.Visible = False
        mniPreviousItem.Visible = False
        ToolStripSeparator2.Visible = False

        ClearTexts()
        EnableEditing()
        ' The blank row exists only in memory until save sends it through Update. WaiRowCount does
        ' not include it.
        Dim NewDataRow As DataRow = WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).NewRow
        WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows.Add(NewDataRow)
        ' Points save and cancel at the row just added.
        LastAccessedItem = WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows.Count - 1
    End Sub

    ''' <summary>
    ''' True only while the form loads. The shift pickers ignore changes during that time; the
    ''' statistics pickers are not guarded.
    ''' </summary>
    Private isInitializing As Boolean

    Private Sub mniSaveItem_Click(sender As Object, e As EventArgs) Handles mniSaveItem.Click
        If WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows.Count > 0 Then
            ' A save needs both numeric boxes filled and a begin time that differs from the end
            ' time. ClearTexts leaves all three unmet.
            If nudWaiterID.Text <> "" AndAlso nudBreakTime.Text <> "" AndAlso dtpBeginTime.Value <> dtpEndTime.Value Then
                ' Only Yes writes anything. No and Cancel leave the row and the controls as they
                ' are.
                If MsgBox(strLanguage_Waiters(8) & vbNewLine & strLanguage_Waiters(9) & nudWaiterID.Value & vbNewLine &
                          strLanguage_Waiters(10) & dtpBeginTime.Value.ToString & vbNewLine &
                          strLanguage_Waiters(11) & dtpEndTime.Value.ToString & vbNewLine &
                          strLanguage_Waiters(12) & nudBreakTime.Value & strLanguage_Waiters(13) & vbNewLine & vbNewLine &
                          strLanguage_Waiters(14), MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                    WaiCommandBuilding = New OleDb.OleDbCommandBuilder(WaiDataAdapter)
                    ' The values go into the row at LastAccessedItem. That is either the row added
                    ' by mniNewItem or the record being shown.
                    WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(LastAccessedItem).Item(glbWaiWaiterID) = nudWaiterID.Value
                    WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(LastAccessedItem).Item(glbWaiStartTime) = dtpBeginTime.Value
                    WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(LastAccessedItem).Item(glbWaiEndtime) = dtpEndTime.Value

                    WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(LastAccessedItem).Item(glbWaiBreakTime) = nudBreakTime.Value
                    ' Stamps the local time. NavigateRecords uses it for the five-day edit lock.
                    WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(LastAccessedItem).Item(glbWaiModifiedOn) = My.Computer.Clock.LocalTime

                    ' Sends the insert or update for this table through the builder's commands.
                    WaiDataAdapter.Update(WaiDataSet, DataBaseTables(DataBaseTablesNum.TableWaiters))


                    mniCancel.Visible = False
                    mniCurrentItem.ReadOnly = False
                    mniDeleteItem.Visible = True
                    mniFirstItem.Visible = True
                    mniLastItem.Visible = True
                    mniNewItem.Visible = True
                    mniNextItem.Visible = True
                    mniPreviousItem.Visible = True
                    ToolStripSeparator2.Visible = True

                    ClearTexts()

                    ' The reload refreshes WaiRowCount and the row order from the database before
                    ' the last row is shown.
                    ConnectToDatabasesAndLoadTables()

                    If WaiRowCount > 0 Then
                        NavigateRecords(WaiRowCount - 1)
                    Else
                        mniCurrentItem.Text = "0"
                    End If

                    MsgBox(strLanguage_Waiters(5), MsgBoxStyle.Information)
                End If
            Else
                MsgBox(strLanguage_Waiters(15), MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    Private Sub mniNextItem_Click(sender As Object, e As EventArgs) Handles mniNextItem.Click
        ' Stops at the last row. With an empty table the message is shown instead.
        If LastAccessedItem <> WaiRowCount - 1 AndAlso WaiRowCount > 0 Then
            LastAccessedItem += 1
            NavigateRecords(LastAccessedItem)
        Else
            MsgBox(strLanguage_Waiters(6), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub mniPreviousItem_Click(sender As Object, e As EventArgs) Handles mniPreviousItem.Click
        ' Stops at row 0, and also while LastAccessedItem is still -1 on an empty table.
        If LastAccessedItem <> 0 AndAlso WaiRowCount > 0 Then
            LastAccessedItem -= 1
            NavigateRecords(LastAccessedItem)
        Else
            MsgBox(strLanguage_Waiters(7), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub mniFirstItem_Click(sender As Object, e As EventArgs) Handles mniFirstItem.Click
        If WaiRowCount > 0 Then
            NavigateRecords(0)
        End If
    End Sub

    Private Sub mniLastItem_Click(sender As Object, e As EventArgs) Handles mniLastItem.Click
        If WaiRowCount > 0 Then
            NavigateRecords(WaiRowCount - 1)
        End If
    End Sub

    Private Sub mniCancel_Click(sender As Object, e As EventArgs) Handles mniCancel.Click
        mniCancel.Visible = False
        mniCurrentItem.ReadOnly = False
        mniDeleteItem.Visible = True
        mniFirstItem.Visible = True
        mniLastItem.Visible = True
        mniNewItem.Visible = True
        mniNextItem.Visible = True
        mniPreviousItem.Visible = True
        ToolStripSeparator2.Visible = True

        ' Removes the unsaved row added by mniNewItem. A newly added row is removed from the table
        ' outright, so Update has nothing to send for it.
        WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(LastAccessedItem).Delete()
        WaiRowCount = WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows.Count
        ' Writes back any other pending changes in the table.
        WaiDataAdapter.Update(WaiDataSet, DataBaseTables(DataBaseTablesNum.TableWaiters))

        ClearTexts()

        If WaiRowCount > 0 Then
            NavigateRecords(0)
        Else
            mniCurrentItem.Text = "0"
        End If
    End Sub

    Private Sub DisableEditing()
        nudWaiterID.Enabled = False
        nudBreakTime.Enabled = False
        dtpBeginTime.Enabled = False
        dtpEndTime.Enabled = False
    End Sub

    Private Sub EnableEditing()
        nudWaiterID.Enabled = True
        nudBreakTime.Enabled = True
        dtpBeginTime.Enabled = True
        dtpEndTime.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps begin at or before end. Moving begin past end to exactly midnight sets end to 23:59 of
    ''' that day; any other time sets end equal to begin. The new end no longer triggers the other
    ''' handler's correction, so the two handlers do not ping-pong.
    ''' </summary>
    Private Sub dtpStartTime_ValueChanged(sender As Object, e As EventArgs) Handles dtpBeginTime.ValueChanged
        If isInitializing = False Then
            If dtpBeginTime.Value > dtpEndTime.Value Then
                If dtpBeginTime.Value.Hour = 0 AndAlso dtpBeginTime.Value.Minute = 0 Then
                    dtpEndTime.Value = dtpBeginTime.Value.AddHours(23).AddMinutes(59)
                Else
                    dtpEndTime.Value = dtpBeginTime.Value
                End If
            End If
        End If
    End Sub

    Private Sub dtpEndTime_ValueChanged(sender As Object, e As EventArgs) Handles dtpEndTime.ValueChanged
        If isInitializing = False Then
            If dtpEndTime.Value < dtpBeginTime.Value Then
                If dtpEndTime.Value.Hour = 23 AndAlso dtpEndTime.Value.Minute = 59 Then
                    ' 1439 minutes is 23 hours 59 minutes, so an end of 23:59 pulls begin back to
                    ' 00:00 of the same day.
                    dtpBeginTime.Value = dtpEndTime.Value.Subtract(TimeSpan.FromMinutes(1439))
                Else
                    dtpBeginTime.Value = dtpEndTime.Value
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same rule as the shift pickers, applied to the statistics range, with no isInitializing
    ''' guard.
    ''' </summary>
    Private Sub dtpStatFromDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpStatFromDate.ValueChanged
        If dtpStatFromDate.Value > dtpStatToDate.Value Then
            If dtpStatFromDate.Value.Hour = 0 AndAlso dtpStatFromDate.Value.Minute = 0 Then
                dtpStatToDate.Value = dtpStatFromDate.Value.AddHours(23).AddMinutes(59)
            Else
                dtpStatToDate.Value = dtpStatFromDate.Value
            End If
        End If
    End Sub

    Private Sub dtpStatToDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpStatToDate.ValueChanged
        If dtpStatToDate.Value < dtpStatFromDate.Value Then
            If dtpStatToDate.Value.Hour = 23 AndAlso dtpStatToDate.Value.Minute = 59 Then
                ' An end of 23:59 sets From to 00:00 of that day, giving a whole-day range.
                dtpStatFromDate.Value = dtpStatToDate.Value.Subtract(TimeSpan.FromMinutes(1439))
            Else
                dtpStatFromDate.Value = dtpStatToDate.Value
            End If
        End If
    End Sub

    Private Sub mniDeleteItem_Click(sender As Object, e As EventArgs) Handles mniDeleteItem.Click
        If WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows.Count > 0 Then
            If MsgBox(strLanguage_Waiters(8) & vbNewLine & strLanguage_Waiters(9) & nudWaiterID.Value & vbNewLine &
                      strLanguage_Waiters(10) & dtpBeginTime.Value.ToString & vbNewLine &
                      strLanguage_Waiters(11) & dtpEndTime.Value.ToString & vbNewLine &
                      strLanguage_Waiters(12) & nudBreakTime.Value & strLanguage_Waiters(13) & vbNewLine & vbNewLine &
                      strLanguage_Waiters(14), MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                WaiCommandBuilding = New OleDb.OleDbCommandBuilder(WaiDataAdapter)
                ' Marks the shown row deleted. Update then sends the DELETE through the builder's
                ' command.
                WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows(LastAccessedItem).Delete()
                WaiRowCount = WaiDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableWaiters)).Rows.Count
                WaiDataAdapter.Update(WaiDataSet, DataBaseTables(DataBaseTablesNum.TableWaiters))

                ' Moves to the previous row so the view stays near the deleted one. Deleting row 0
                ' gives -1, which is raised back to 0.
                LastAccessedItem -= 1
                If LastAccessedItem = -1 Then
                    LastAccessedItem = 0
                End If

                'manually load
                ConnectToDatabasesAndLoadTables()

                ClearTexts()
                If WaiRowCount > 0 Then
                    ' Uses the adjusted index after the reload. For example, deleting row 4 of 5
                    ' shows the new row 3.
                    NavigateRecords(LastAccessedItem)
                Else
                    mniCurrentItem.Text = "0"
                End If
            End If
        Else
            MsgBox(strLanguage_Waiters(17), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub nudWaiterID_GotFocus(sender As Object, e As EventArgs) Handles nudWaiterID.GotFocus
        ' Puts the caret after the last character with nothing selected.
        nudWaiterID.Select(nudWaiterID.Text.Length, 0)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
