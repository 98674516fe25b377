''' <summary>
''' The waiters window: its edition check, the shifts kept in the database, and the statistics.
''' </summary>
<Collection("Program")>
Public Class WaitersTests

    ''' <summary>
    ''' Returns the project's default frmWaiters instance; after Close disposes it, the next call
    ''' creates a fresh form, which is why closing and showing again reloads its data.
    ''' </summary>
    Private Shared Function Window() As frmWaiters
        Return Ultra_PoS.My.MyProject.Forms.frmWaiters
    End Function

    ''' <summary>
    ''' Formats each shift as "WaiterID|begin|end|break", in ID order and to the minute, so that,
    ''' for example, waiter 5 from 10:00 to 22:00 with a 30 minute break compares as "5|day
    ''' 10:00|day 22:00|30".
    ''' </summary>
    Private Shared Function Shifts() As String()
        Return Query("SELECT WaiterID, strftime('%Y-%m-%d %H:%M', BeginTime), strftime('%Y-%m-%d %H:%M', EndTime), BreakTime FROM TableWaiters ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray
    End Function

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with no open waiters window
    ''' and with reset data.
    ''' </summary>
    Public Sub New()
        Run(Sub() If Application.OpenForms.OfType(Of frmWaiters).Any Then Window().Close())
        ResetData()
    End Sub

    <Fact>
    Public Sub TheServersButtonOpensTheWindowForEditions3And5Only()
        ' With the edition left at 0, the click only shows the unregistered message and opens
        ' nothing.
        Run(Sub() MainWindow().btnServerStat.PerformClick())
        WaitForMessage(Lang("frmMain", 78) & " (Unregistered)")
        Assert.False(Run(Function() Application.OpenForms.OfType(Of frmWaiters).Any))
        ' The test's own code gives the edition; no setting can.
        Run(Sub() EditionNum = 3)
        Try
            Run(Sub() MainWindow().btnServerStat.PerformClick())
            Assert.True(Run(Function() Window().Visible))
        Finally
            ' Restored even when an assertion fails, so later tests in the same collection do not
            ' run under edition 3.
            Run(Sub() EditionNum = 0)
        End Try
    End Sub

    <Fact>
    Public Sub ShiftsAreAddedChangedAndDeletedInTheDatabase()
        Run(Sub()
                Window().Show()
                Window().mniNewItem.PerformClick()
                Window().nudWaiterID.Value = 5
                Window().dtpBeginTime.Value = Today.AddHours(10)
                Window().dtpEndTime.Value = Today.AddHours(22)
                Window().nudBreakTime.Value = 30
                Window().mniSaveItem.PerformClick()
            End Sub)
        ' Waiting for the confirmation ensures the save has finished before the table is read.
        WaitForMessage(Lang("frmWaiters", 5))
        Dim Day As String = Today.ToString("yyyy-MM-dd")
        Assert.Equal({"5|" & Day & " 10:00|" & Day & " 22:00|30"}, Shifts())
        Run(Sub()
                Window().nudBreakTime.Value = 45
                Window().mniSaveItem.PerformClick()
            End Sub)
        ' Still one row, so saving an existing shift updates it instead of inserting a second one.
        Assert.Equal({"5|" & Day & " 10:00|" & Day & " 22:00|45"}, Shifts())
        Run(Sub() Window().mniDeleteItem.PerformClick())
        Assert.Empty(Shifts())
        ' A record last changed more than five days ago is locked for editing.
        Execute("INSERT INTO TableWaiters (WaiterID, BeginTime, EndTime, BreakTime, ModifiedOn) VALUES (7, '2012-07-08 10:00:00', '2012-07-08 18:00:00', 15, '2012-07-08 18:05:00')")
        ' Reopening reloads the shifts, so the old record is shown with editing disabled.
        Run(Sub() Window().Close())
        Run(Sub() Window().Show())
        Assert.Equal({True, False}, Run(Function() {Window().lblMessageEditingDisabled.Visible, Window().nudWaiterID.Enabled}))
    End Sub

    <Fact>
    Public Sub TheStatisticsShowTheWorkedTimeBreaksOrdersAndSalesOfAWaiter()
        LoadingTests.PutExampleZ()
        LoadingTests.LoadByHand()
        Execute("INSERT INTO TableWaiters (WaiterID, BeginTime, EndTime, BreakTime, ModifiedOn) VALUES (5, '2012-07-08 10:00:00', '2012-07-08 22:00:00', 30, '2012-07-08 22:05:00')")
        ' Counting the sheets first lets the wait below react only to a newly opened sheet.
        Dim SheetsBefore As Integer = Run(Function() Application.OpenForms.OfType(Of frmZStatisticsSheet).Count)
        Run(Sub()
                Window().Show()
                Window().rdbStatistics.Checked = True
                Window().nudStatWaiterID.Value = 5
                Window().dtpStatFromDate.Value = New Date(2012, 7, 8)
                ' The end at 23:59 covers the whole day of the shift.
                Window().dtpStatToDate.Value = New Date(2012, 7, 8, 23, 59, 0)
                Window().btnShowStatistics.PerformClick()
            End Sub)
        WaitUntil(Function() Application.OpenForms.OfType(Of frmZStatisticsSheet).Count > SheetsBefore)
        ' TrimEnd drops the separators left by empty trailing columns.
        Dim Rows() As String = Run(Function() CType(Application.OpenForms.OfType(Of frmZStatisticsSheet).Last.dgvDataGrid.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray).TrimEnd("|"c)).ToArray)
        Assert.Contains(Lang("frmWaiters", 23) & "|5", Rows)
        ' The 12 hours from 10:00 to 22:00 minus the 30 minute break give 11h30m.
        Assert.Contains(Lang("frmWaiters", 20) & "|11h30m", Rows)
        Assert.Contains(Lang("frmWaiters", 21) & "|0h30m", Rows)
        Assert.Contains(Lang("frmWaiters", 24) & "|2", Rows)
        ' Uses the current culture's n2 format, so it matches however the window formats the
        ' total.
        Assert.Contains(Lang("frmWaiters", 25) & "|" & String.Format("{0:n2}€", 24.8), Rows)
    End Sub

End Class
