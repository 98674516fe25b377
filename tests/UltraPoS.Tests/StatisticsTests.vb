''' <summary>
''' The six report kinds and the filters, on a database filled by loading the example Z file
''' (store 1, register 2, Z 42 of 8 July 2012; the figures are worked out by hand from its lines).
''' </summary>
<Collection("Program")>
Public Class StatisticsTests

    ''' <summary>
    ''' Midnight of the example Z's day. ReceiptsOfTheDay stretches it to 23:59.
    ''' </summary>
    Private Shared ReadOnly Day As New Date(2012, 7, 8)

    Private Shared Function Money(ByVal Amount As Double) As String
        ' The "n2" format uses the current culture's group separators and two decimals; under
        ' English, 1234.5 gives "1,234.50€".
        Return String.Format("{0:n2}€", Amount)
    End Function

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts with no sheet or selector
    ''' open and with the example Z loaded into a fresh database. The forms are copied with ToArray
    ''' first, because closing them changes OpenForms.
    ''' </summary>
    Public Sub New()
        Run(Sub()
                For Each Window As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is frmZStatisticsSheet OrElse TypeOf f Is frmZStatisticsSelector).ToArray
                    Window.Close()
                Next
            End Sub)
        ResetData()
        LoadingTests.PutExampleZ()
        LoadingTests.LoadByHand()
    End Sub

    Private Shared Function LastSheetRows() As String()
        Dim Sheet As frmZStatisticsSheet = Application.OpenForms.OfType(Of frmZStatisticsSheet).Last
        ' The cells of each row are joined with "|" and trailing bars are trimmed. A title row
        ' therefore reads "Z report of the day", while empty cells in the middle stay, as in
        ' "Order total:|||6.80€".
        Return CType(Sheet.dgvDataGrid.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray).TrimEnd("|"c)).ToArray
    End Function

    ''' <summary>
    ''' Opens a report's selector from its main window button, lets Prepare set its filters, shows
    ''' the report and gives the rows of its sheet; none when the selector finds no receipts.
    ''' </summary>
    Private Shared Function Report(ByVal Button As Func(Of frmMain, Button), Optional ByVal Prepare As Action(Of frmZStatisticsSelector) = Nothing) As String()
        ' Both counts are taken before the click, so the wait below reacts only to a sheet or
        ' message box that this report made.
        Dim SheetsBefore As Integer = Run(Function() Application.OpenForms.OfType(Of frmZStatisticsSheet).Count)
        Dim MessagesBefore As Integer = Messages.Count
        Run(Sub() Button(MainWindow()).PerformClick())
        Run(Sub()
                Dim Selector As frmZStatisticsSelector = Application.OpenForms.OfType(Of frmZStatisticsSelector).Last
                ' Prepare runs on the program's thread, before Next, on the newest selector.
                If Prepare IsNot Nothing Then Prepare(Selector)
                Selector.btnNext.PerformClick()
            End Sub)
        ' A new message box instead of a sheet means the selector found no receipts, and the
        ' result is then an empty array.
        WaitUntil(Function() Application.OpenForms.OfType(Of frmZStatisticsSheet).Count > SheetsBefore OrElse Messages.Count > MessagesBefore)
        If Messages.Count > MessagesBefore Then Return New String() {}
        Return Run(AddressOf LastSheetRows)
    End Function

    Private Shared Sub ReceiptsOfTheDay(ByVal Selector As frmZStatisticsSelector)
        Selector.dtReceiptFromDate.Value = Day
        ' 1439 minutes is 23:59 of the same day, so the range covers the whole day.
        Selector.dtReceiptToDate.Value = Day.AddMinutes(1439)
    End Sub

    ' The prices include VAT: 14.30 at 20% holds 2.38 of it, 25.00 at 10% holds 2.27.
    Private Shared ReadOnly VATRows As String() = {"0%|" & Money(0) & "|" & Money(0) & "|" & Money(0),
                                                   "20%|" & Money(11.92) & "|" & Money(2.38) & "|" & Money(14.3),
                                                   "10%|" & Money(22.73) & "|" & Money(2.27) & "|" & Money(25)}

    Private Shared Sub AssertTakings(ByVal Rows As String())
        ' The totals are rounded from the unrounded sums: 14.30/1.2 = 11.917 and 25/1.1 = 22.727
        ' give a net total of 34.644, shown as 34.64, although the rounded rows add up to 34.65.
        ' Likewise 2.383 + 2.273 = 4.656 gives 4.66 of VAT. The payments add up as 24.80 + 0 +
        ' 7.50 + 7.00 = 39.30.
        Assert.Contains("Total:|" & Money(34.64) & "|" & Money(4.66) & "|" & Money(39.3), Rows)
        Assert.Contains("Cash:|" & Money(24.8), Rows)
        Assert.Contains("EC card:|" & Money(0), Rows)
        Assert.Contains("Gift coupon:|" & Money(7.5), Rows)
        Assert.Contains("Customer account and other:|" & Money(7), Rows)
        Assert.Contains("Total takings:|" & Money(39.3), Rows)
        Assert.Contains("Discounts:|" & Money(3.5), Rows)
        Assert.Contains("Deleted items:|" & Money(6), Rows)
        Assert.Contains("Returned items:|" & Money(2.5), Rows)
        Assert.Contains("Number of servers:|3", Rows)
    End Sub

    <Fact>
    Public Sub TheTodayReportShowsTheZOfTheTypedDayAndItsSelectorCloses()
        OnDialog = Function(Window)
                       Dim Box As dlgTypeBox = TryCast(Window, dlgTypeBox)
                       If Box Is Nothing Then Return False
                       ' The day is typed in the dd.MM.yyyy form.
                       Box.txtInput.Text = "08.07.2012"
                       Box.OK_Button.PerformClick()
                       Return True
                   End Function
        Run(Sub() MainWindow().btnStatZToday.PerformClick())
        ' The counter and progress bar of the Today button come down when its selector closes.
        WaitUntil(Function() Application.OpenForms.OfType(Of frmZStatisticsSheet).Any AndAlso Not MainWindow().pbStatZToday.Visible)
        Dim Rows() As String = Run(AddressOf LastSheetRows)
        Assert.Contains("Z report of the day", Rows)
        Assert.Contains("Z number:|42", Rows)
        For Each Row As String In VATRows
            Assert.Contains(Row, Rows)
        Next
        AssertTakings(Rows)
        ' The progress bar must stay hidden once the sheet has come up.
        Assert.False(Run(Function() MainWindow().pbStatZToday.Visible))
        ' The sheet's grid ends above its status line, so its last row can be reached.
        Assert.True(Run(Function() Application.OpenForms.OfType(Of frmZStatisticsSheet).Last.dgvDataGrid.Bottom <= Application.OpenForms.OfType(Of frmZStatisticsSheet).Last.ssSheet.Top))
    End Sub

    <Fact>
    Public Sub TheTotalReportShowsEveryZOfThePeriod()
        Dim Rows() As String = Report(Function(Main) Main.btnStatZTotal, Sub(Selector)
                                                                           ' The period runs from three days before the Z's day
                                                                           ' to the day itself.
                                                                           Selector.dtZFromDate.Value = Day.AddDays(-3)
                                                                           Selector.dtZToDate.Value = Day
                                                                       End Sub)
        Assert.Contains("Z report of the period", Rows)
        ' Exactly two rows start with "20%".
        Assert.Equal(2, Rows.Count(Function(r) r.StartsWith("20%")))
        AssertTakings(Rows)
    End Sub

    <Fact>
    Public Sub TheGeneralReportSumsPerVATAndPaymentMethod()
        ' With no Prepare, the selector's own default filters are used.
        Dim Rows() As String = Report(Function(Main) Main.btnGeneralStatistics)
        Assert.Contains("General statistics", Rows)
        For Each Row As String In VATRows
            Assert.Contains(Row, Rows)
        Next
        AssertTakings(Rows)
        ' Without a VAT column for the discounts their query gets no other clause.
        Dim Ini As String = Root & "Settings/TableDiscounts.ini"
        Dim Lines() As String = File.ReadAllLines(Ini)
        ' ResetData copies only Settings.ini, so Finally has to write this file back, or later
        ' tests would read it without its VAT lines.
        File.WriteAllLines(Ini, Lines.Where(Function(Line) Not Line.StartsWith("VAT=")))
        Try
            Assert.Contains("Discounts:|" & Money(3.5), Report(Function(Main) Main.btnGeneralStatistics))
        Finally
            File.WriteAllLines(Ini, Lines)
        End Try
    End Sub

    <Fact>
    Public Sub TheProductsReportHasOneRowPerProduct()
        Dim Rows() As String = Report(Function(Main) Main.btnProductsStat, AddressOf ReceiptsOfTheDay)
        Dim Products() As String = Rows.SkipWhile(Function(r) r <> "Product ID|Product name|Quantity|Amount").ToArray
        ' The quantities add up as 5+1+1+1+1+1 = 10, and the amounts as 12.50+1.80+7+0+10.80+7.20
        ' = 39.30, the day's takings. The products come in ID order.
        Assert.Equal({"Product ID|Product name|Quantity|Amount", "12|COCA COLA|5|" & Money(12.5), "15|CHIPS|1|" & Money(1.8), "20|BURGER|1|" & Money(7),
                      "31|WATER|1|" & Money(0), "40|PIZZA|1|" & Money(10.8), "42|PASTA|1|" & Money(7.2), "Total:||10|" & Money(39.3)}, Products)
    End Sub

    <Fact>
    Public Sub TheFreeProductsReportListsTheFreeItemsPerKind()
        Dim Rows() As String = Report(Function(Main) Main.btnFreeProductStat, AddressOf ReceiptsOfTheDay)
        ' Text 57 of the main window's language file names the free product kind that is expected.
        Dim Kind3 As String = Lang("frmMain", 57)
        Assert.Contains("Free product kind:|" & Kind3, Rows)
        Assert.Contains("31|WATER|1|" & Money(0), Rows)
        ' Product 12 is paid for, so it must be absent from the free list.
        Assert.DoesNotContain(Rows, Function(r) r.StartsWith("12|"))
        Assert.Contains("Free items in all:|1", Rows)
    End Sub

    <Fact>
    Public Sub TheOrdersReportHasOneBlockPerOrder()
        Dim Rows() As String = Report(Function(Main) Main.btnOrderStat, AddressOf ReceiptsOfTheDay)
        ' The four order totals come in this order and add up as 6.80+7+7.50+18 = 39.30.
        Assert.Equal({"Order total:|||" & Money(6.8), "Order total:|||" & Money(7), "Order total:|||" & Money(7.5), "Order total:|||" & Money(18)},
                     Rows.Where(Function(r) r.StartsWith("Order total:")))
        Assert.Contains("Serial number:|00000004", Rows)
        Assert.Contains("|3|12 COCA COLA|" & Money(7.5), Rows)
        Assert.Contains("Customer account:|105|Firm:", Rows)
    End Sub

    ''' <summary>
    ''' The product IDs of a products report of the day with the filters Prepare sets.
    ''' </summary>
    Private Shared Function ProductIDs(ByVal Prepare As Action(Of frmZStatisticsSelector)) As String()
        Return Report(Function(Main) Main.btnProductsStat, Sub(Selector)
                                                               ReceiptsOfTheDay(Selector)
                                                               Prepare(Selector)
                                                           End Sub).SkipWhile(Function(r) r <> "Product ID|Product name|Quantity|Amount").Skip(1).Select(Function(r) r.Split("|"c)(0)).Where(Function(ID) ID <> "Total:").ToArray
    End Function

    Private Shared Sub SingleValue(ByVal Selector As frmZStatisticsSelector, ByVal Slot As Integer, ByVal Value As Integer)
        ' Slot picks the kind of filter in the list, and Value its single number; the Add button
        ' puts it in the filter list.
        Selector.cbCustomisationItem.SelectedIndex = Slot
        Selector.nudSingleValue.Value = Value
        Selector.btnAddCustomisationItem.PerformClick()
    End Sub

    <Fact>
    Public Sub AStoreARangeAndATimePeriodChangeTheRows()
        ' Slot 0 with 2 finds no receipts, and with 1 finds all six products, which fits the
        ' example Z being from store 1.
        Assert.Empty(ProductIDs(Sub(Selector) SingleValue(Selector, 0, 2)))
        Assert.Equal({"12", "15", "20", "31", "40", "42"}, ProductIDs(Sub(Selector) SingleValue(Selector, 0, 1)))
        ' The only filter removed again leaves the list empty and every store in the report.
        Assert.Equal({"12", "15", "20", "31", "40", "42"}, ProductIDs(Sub(Selector)
                                                                          SingleValue(Selector, 0, 2)
                                                                          Selector.lsbCustomisationItems.SelectedIndex = 0
                                                                          Selector.btnDelCustomisationItem.PerformClick()
                                                                          Assert.Equal(0, Selector.lsbCustomisationItems.Items.Count)
                                                                      End Sub))
        ' Value ranges are open to registered editions; the test's own code gives one.
        Run(Sub() EditionNum = 3)
        ' The lambda captures Typed, so changing it later changes what the next type box receives.
        Dim Typed As String = "12-20"
        OnDialog = Function(Window)
                       Dim Box As dlgTypeBox = TryCast(Window, dlgTypeBox)
                       If Box Is Nothing Then Return False
                       Box.txtInput.Text = Typed
                       Box.OK_Button.PerformClick()
                       Return True
                   End Function
        Dim ProductRange As Action(Of frmZStatisticsSelector) = Sub(Selector)
                                                                    Selector.cbCustomisationItem.SelectedIndex = 4
                                                                    ' Control.OnClick is protected, so it is called
                                                                    ' through reflection. It raises the range box's
                                                                    ' Click event, which opens the type box that
                                                                    ' OnDialog answers.
                                                                    GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Selector.txtValueRange, {EventArgs.Empty})
                                                                    Selector.btnAddCustomisationItem.PerformClick()
                                                                End Sub
        Try
            ' The range 12-20 includes both ends, so it keeps 12, 15 and 20 of the six IDs.
            Assert.Equal({"12", "15", "20"}, ProductIDs(ProductRange))
            ' A range that cannot be read is refused; the selector stays open without the filter.
            Typed = "20-12"
            Run(Sub() MainWindow().btnProductsStat.PerformClick())
            Run(Sub()
                    Dim Selector As frmZStatisticsSelector = Application.OpenForms.OfType(Of frmZStatisticsSelector).Last
                    ProductRange(Selector)
                    Assert.True(Selector.Visible)
                    Assert.Equal(0, Selector.lsbCustomisationItems.Items.Count)
                    Selector.Close()
                End Sub)
            ' Text 100 is the message box that refuses the reversed range.
            WaitForMessage(Lang("frmZStatisticsSelector", 100))
        Finally
            ' The edition number goes back to 0 even when an assertion fails, so later tests run
            ' unregistered.
            Run(Sub() EditionNum = 0)
        End Try
        ' The receipts between 12:00 and 13:00 are the first order's.
        Assert.Equal({"12", "15"}, ProductIDs(Sub(Selector)
                                                  Selector.dtReceiptFromDate.Value = Day.AddHours(12)
                                                  Selector.dtReceiptToDate.Value = Day.AddHours(13)
                                              End Sub))
    End Sub

End Class
