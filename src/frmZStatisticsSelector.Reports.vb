Partial Public Class frmZStatisticsSelector
    Inherits System.Windows.Forms.Form

#Region "Reports"

    ''' <summary>
    ''' The steps every report takes, as the waiters' report does: the rows loaded with the current
    ''' filters (a form that the loading closed stops here), a fresh report table with its header
    ''' and title, the report's own body, then the sheet bound, sized and shown.
    ''' </summary>
    Private Sub ShowReport(ByVal Title As String, ByVal Body As Action)
        ConnectToDatabasesAndLoadTables()
        If IsDisposed Then Exit Sub
        If PurchRowCount = 0 Then
            MsgBox(strLanguage_ZStatisticsSelector(52), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        dtReport = New DataTable("Report")
        ApplyGeneralInfo()
        AddLinesToDatatable(dtReport, 1)
        AddRowToDatatable(dtReport, Title)
        Body()
        ' The VAT check of the body closes the form when a VAT number is not configured.
        If IsDisposed Then Exit Sub
        frmNewSheet.dgvDataGrid.DataSource = dtReport
        ResizeFormHeight(frmNewSheet)
        ResizeFormWidth(frmNewSheet)
        frmNewSheet.Show()
        SheetCount += 1
    End Sub

    ''' <summary>
    ''' An amount with two decimals and the current currency symbol, as the VAT rows show it.
    ''' </summary>
    Private Function Money(ByVal Amount As Double) As String
        Return String.Format("{0:n2}{1}", Amount, CurCurrencySymbol)
    End Function

    ''' <summary>
    ''' The VAT included in a gross amount at a percent: 120.00 at 20 holds 20.00. The Z report and
    ''' the General report both take their tax column from here.
    ''' </summary>
    Private Function TaxIncluded(ByVal Gross As Double, ByVal Percent As Integer) As Double
        Return Gross * Percent / (100 + Percent)
    End Function

    ''' <summary>
    ''' The Z report of the chosen day: per store, register, Z number and VAT, then the takings.
    ''' The selector itself is invisible, so it closes once its sheet is shown.
    ''' </summary>
    Private Sub CaseTodayDB()
        ShowReport(strLanguage_ZStatisticsSelector(13), AddressOf ZReport)
        If Opacity = 0 AndAlso Not IsDisposed Then BeginInvoke(New MethodInvoker(AddressOf Close))
    End Sub

    ''' <summary>
    ''' The Z report of the chosen Z-date period.
    ''' </summary>
    Private Sub CaseTotalDB()
        ShowReport(strLanguage_ZStatisticsSelector(14), AddressOf ZReport)
    End Sub

    Private Sub ZReport()
        CalcPerStorePerPOSPerZNumPerVAT()
        If IsDisposed Then Exit Sub
        AddTakings()
    End Sub

    ''' <summary>
    ''' Everything the filters select, per VAT and per payment method.
    ''' </summary>
    Private Sub CaseGeneralDB()
        ShowReport(strLanguage_ZStatisticsSelector(15), Sub()
                                                            AddVATSummary()
                                                            If Not IsDisposed Then AddTakings()
                                                        End Sub)
    End Sub

    ''' <summary>
    ''' Gross, tax and net per VAT number over all selected rows, and their total. The tax is the
    ''' VAT included in the gross, as in the Z report.
    ''' </summary>
    Private Sub AddVATSummary()
        Dim NetSum, TaxSum, GrossSum As Double
        AddLinesToDatatable(dtReport, 1)
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(57), strLanguage_ZStatisticsSelector(103), strLanguage_ZStatisticsSelector(99), strLanguage_ZStatisticsSelector(98))
        VATNumsDistinct = (From Products In PurchProducts Select Products(glbPurchVAT)).Distinct.ToArray
        Array.Sort(VATNumsDistinct)
        ReDim VAT_PricesPerVAT(VATNumsDistinct.Length - 1)
        For v As Integer = 0 To VATNumsDistinct.Length - 1
            Dim VATNum As Object = VATNumsDistinct(v)
            Dim VATIndex As Integer = Array.IndexOf(CurVAT_IDs, CStr(VATNum))
            If VATIndex = -1 Then
                MsgBox(strLanguage_ZStatisticsSelector(49), MsgBoxStyle.Critical)
                frmSettings.Show()
                Me.Close()
                Exit Sub
            End If
            VAT_PricesPerVAT(v) = PurchProducts.Where(Function(Products) Products(glbPurchVAT) = VATNum).Sum(Function(Products) CDbl(Products(glbPurchFullPrice)))
            Dim Tax As Double = TaxIncluded(VAT_PricesPerVAT(v), CurVAT_Percents(VATIndex))
            NetSum += VAT_PricesPerVAT(v) - Tax
            TaxSum += Tax
            GrossSum += VAT_PricesPerVAT(v)
            AddRowToDatatable(dtReport, CurVAT_Percents(VATIndex) & "%", Money(VAT_PricesPerVAT(v) - Tax), Money(Tax), Money(VAT_PricesPerVAT(v)))
        Next
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(72), Money(NetSum), Money(TaxSum), Money(GrossSum))
    End Sub

    ''' <summary>
    ''' The takings per payment method (cash, EC card and gift coupon by their numbers of this POS
    ''' kind, the rest being customer accounts and other methods), the discounts, the deleted and
    ''' returned money, and the number of servers.
    ''' </summary>
    Private Sub AddTakings()
        Dim Sum = Function(Rows As IEnumerable(Of DataRow), Column As String) Rows.Sum(Function(Row) CDbl(Row(Column)))
        ProdsPaidInCash = From Products In PurchProducts Where CInt(Products(glbPurchPaymentMethod)) = CurIPaidInCash
        ProdsPaidByEcCard = From Products In PurchProducts Where CInt(Products(glbPurchPaymentMethod)) = CurIPaidByEcCard
        ProdsPaidByGiftCoupon = From Products In PurchProducts Where CInt(Products(glbPurchPaymentMethod)) = CurIPaidByGiftCoupon
        ProdsInCustomerAcc = From Products In PurchProducts Where Not {CurIPaidInCash, CurIPaidByEcCard, CurIPaidByGiftCoupon}.Contains(CInt(Products(glbPurchPaymentMethod)))
        CashMoney = Sum(ProdsPaidInCash, glbPurchFullPrice)
        EcCardMoney = Sum(ProdsPaidByEcCard, glbPurchFullPrice)
        GiftCouponMoney = Sum(ProdsPaidByGiftCoupon, glbPurchFullPrice)
        OtherPaymentMethodsMoney = Sum(ProdsInCustomerAcc, glbPurchFullPrice)
        TotalProdsMoney = Sum(PurchProducts, glbPurchFullPrice)
        DiscMoney = Sum(DiscProducts, glbDiscFullPrice)
        DelMoney = Sum(DelProducts, glbDelFullPrice)
        RetMoney = Sum(RetProducts, glbRetFullPrice)
        ServersDistinct = (From Products In PurchProducts Select Products(glbPurchWaiter)).Distinct.ToArray
        AddLinesToDatatable(dtReport, 1)
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(36))
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(37), Money(CashMoney))
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(42), Money(EcCardMoney))
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(43), Money(GiftCouponMoney))
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(44), Money(OtherPaymentMethodsMoney))
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(45), Money(TotalProdsMoney))
        AddLinesToDatatable(dtReport, 1)
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(46), Money(DiscMoney))
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(47), Money(DelMoney))
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(50), Money(RetMoney))
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(51), ServersDistinct.Length.ToString)
    End Sub

    ''' <summary>
    ''' One row per product (ID, name, quantity, money), then the totals.
    ''' </summary>
    Private Sub CaseProductDB()
        ShowReport(strLanguage_ZStatisticsSelector(16), Sub()
                                                            ProductIDsDistinct = (From Products In PurchProducts Select Products(glbPurchProductID)).Distinct.ToArray
                                                            Array.Sort(ProductIDsDistinct)
                                                            AddProductRows(ProductIDsDistinct, PurchProducts)
                                                        End Sub)
    End Sub

    ''' <summary>
    ''' Rows of ID, name, summed quantity and money for the given products, then their total.
    ''' </summary>
    Private Sub AddProductRows(ByVal IDs As Object(), ByVal Rows As EnumerableRowCollection(Of DataRow))
        ReDim ProductsPerProdID(IDs.Length - 1), ProductNamesDistinct(IDs.Length - 1), QuantitiesPerProd(IDs.Length - 1), PricesSumPerProd(IDs.Length - 1)
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(53), strLanguage_ZStatisticsSelector(54), strLanguage_ZStatisticsSelector(55), strLanguage_ZStatisticsSelector(56))
        For k As Integer = 0 To IDs.Length - 1
            Dim ProductID As Object = IDs(k)
            ProductsPerProdID(k) = From Products In Rows Where Products(glbPurchProductID) = ProductID
            ProductNamesDistinct(k) = ProductsPerProdID(k).First()(glbPurchProductName)
            QuantitiesPerProd(k) = ProductsPerProdID(k).Sum(Function(Products) CInt(Products(glbPurchQuantity)))
            PricesSumPerProd(k) = ProductsPerProdID(k).Sum(Function(Products) CDbl(Products(glbPurchFullPrice)))
            AddRowToDatatable(dtReport, ProductID.ToString, ProductNamesDistinct(k).ToString, QuantitiesPerProd(k).ToString, Money(PricesSumPerProd(k)))
        Next
        AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(58), "", QuantitiesPerProd.Sum.ToString, Money(PricesSumPerProd.Sum))
    End Sub

    ''' <summary>
    ''' The free items (free product number not 0), per free-product kind named by GNumbers
    ''' (setting 056 gives the kinds' numbers), with their quantities.
    ''' </summary>
    Private Sub CaseFreeProductDB()
        ShowReport(strLanguage_ZStatisticsSelector(20), Sub()
                                                            Dim FreeItems = From Products In PurchProducts Where CInt(Products(glbPurchFreeProdID)) <> 0
                                                            For Each Kind As Integer In (From Products In FreeItems Select CInt(Products(glbPurchFreeProdID))).Distinct.OrderBy(Function(k) k)
                                                                Dim KindIndex As Integer = Array.IndexOf(FreeProductGNum, Kind)
                                                                Dim ItemsOfKind = From Products In FreeItems Where CInt(Products(glbPurchFreeProdID)) = Kind
                                                                AddLinesToDatatable(dtReport, 1)
                                                                AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(61), If(KindIndex = -1, Kind.ToString, GNumbers(KindIndex)))
                                                                AddProductRows((From Products In ItemsOfKind Select Products(glbPurchProductID)).Distinct.OrderBy(Function(ID) ID).ToArray, ItemsOfKind)
                                                            Next
                                                            AddLinesToDatatable(dtReport, 1)
                                                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(62), FreeItems.Sum(Function(Products) CInt(Products(glbPurchQuantity))).ToString)
                                                        End Sub)
    End Sub

    ''' <summary>
    ''' One block per order (the rows of one register with the same order time and serial number):
    ''' its date and time, serial number, server, magnetic key, customer account and firm, its lines
    ''' with quantity, product and price, and the order's total.
    ''' </summary>
    Private Sub CaseOrderDB()
        ShowReport(strLanguage_ZStatisticsSelector(35), Sub()
                                                            Dim Orders = PurchProducts.GroupBy(Function(Products) String.Join("|", Products(glbPurchStoreNum), Products(glbPurchCashRegisterNum), CDate(Products(glbPurchOrderDateTime)).ToString("s"), Products(glbPurchOrderSN))).OrderBy(Function(Order) CDate(Order.First()(glbPurchOrderDateTime))).ToArray
                                                            OrdersDistinct = Orders.Select(Function(Order) Order.Key).ToArray
                                                            ReDim CustomerFirmPerOrder(Orders.Length - 1), TotalPerOrder(Orders.Length - 1)
                                                            For o As Integer = 0 To Orders.Length - 1
                                                                Dim Order As DataRow = Orders(o).First
                                                                Dim Account As Object = Order(glbPurchCustomerAcc)
                                                                CustomerFirmPerOrder(o) = (From Customer In CustomerItems Where Customer(glbCustCustomerID) = Account Select CStr(Customer(glbCustFirmName))).FirstOrDefault
                                                                TotalPerOrder(o) = Orders(o).Sum(Function(Products) CDbl(Products(glbPurchFullPrice)))
                                                                AddLinesToDatatable(dtReport, 1)
                                                                AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(68), CDate(Order(glbPurchOrderDateTime)).ToString("g"))
                                                                AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(69), Order(glbPurchOrderSN).ToString)
                                                                AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(70), Order(glbPurchWaiter).ToString)
                                                                AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(71), Order(glbPurchMagneticKey).ToString)
                                                                AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(75), Account.ToString, strLanguage_ZStatisticsSelector(76), CustomerFirmPerOrder(o))
                                                                For Each Line As DataRow In Orders(o)
                                                                    AddRowToDatatable(dtReport, "", Line(glbPurchQuantity).ToString, Line(glbPurchProductID).ToString & " " & Line(glbPurchProductName).ToString, Money(CDbl(Line(glbPurchFullPrice))))
                                                                Next
                                                                AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(77), "", "", Money(TotalPerOrder(o)))
                                                            Next
                                                        End Sub)
    End Sub

#End Region

End Class
