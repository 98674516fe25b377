' Builds the VAT part of a Z-statistics report from the purchased-product rows in PurchProducts
' and writes it into dtReport, and also holds helpers that size the sheet form to its grid,
' restore the receipts path setting and remove a customisation entry. The main routine makes two
' passes. The first groups rows by store, POS number, Z number and VAT number into class-level
' jagged arrays and maps each VAT number to its position in CurVAT_IDs. The second reads those
' arrays to emit one block per store, POS and Z number, followed by a per-VAT summary and a grand
' total. PurchProducts, CurVAT_IDs and CurVAT_Percents must be filled before the routine runs.
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Data.OleDb
Imports System.Math
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Imports System.Data
Imports Ultra_PoS.modCommon
Imports Ultra_PoS.modGlobal

Partial Public Class frmZStatisticsSelector
    Inherits System.Windows.Forms.Form

#Region "Private Subs"

    ''' <summary>
    ''' Every grouping array is redimensioned here, so earlier contents are discarded. Any VAT
    ''' number missing from CurVAT_IDs ends the run before the first report row is added. Otherwise
    ''' rows are appended to dtReport, which is not cleared here.
    ''' </summary>
    Private Sub CalcPerStorePerPOSPerZNumPerVAT()

        ' Store and POS numbers keep first-seen order here; only the per-store lists below are
        ' sorted. With no product rows the length is 0, each ReDim to -1 gives an empty array, and
        ' every loop below is skipped.
        StoreNumbersDistinct = (From Products In PurchProducts Select Products.Item("StoreNumber")).Distinct().ToArray()
        POSNumbersDistinct = (From Products In PurchProducts Select Products.Item("POSNumber")).Distinct().ToArray()
        StoreNumbersDistinctLength = StoreNumbersDistinct.Length
        ReDim ProdsWithCertainStoreNum(0 To StoreNumbersDistinctLength - 1)
        ReDim TotalProdsMoneyPerStorePerPOS(0 To StoreNumbersDistinctLength - 1)
        ReDim VATPercentIndexesPerStorePerPOSPerZNum(0 To StoreNumbersDistinctLength - 1)
        ReDim VATNumsDistinctPerStorePerPOSPerZNum(0 To StoreNumbersDistinctLength - 1)
        ReDim POSNumbersPerStoreDistinctLength(0 To StoreNumbersDistinctLength - 1)
        ReDim POSNumbersPerStoreDistinct(0 To StoreNumbersDistinctLength - 1)
        ReDim ZNumDistinctPerStorePerPOS(0 To StoreNumbersDistinctLength - 1)
        ReDim VAT_ProdsPerStorePerPOSPerZNumPerVAT(0 To StoreNumbersDistinctLength - 1)
        ReDim VAT_PricesPerStorePerPOSPerZNumPerVAT(0 To StoreNumbersDistinctLength - 1)
        ReDim ProdsPerStorePerPOS(0 To StoreNumbersDistinctLength - 1)
        ReDim ProdsPerStorePerPOSPerZNum(0 To StoreNumbersDistinctLength - 1)
        ReDim TotalNetPricePerStorePerPOSPerZNum(0 To StoreNumbersDistinctLength - 1)
        ReDim TotalTaxPricePerStorePerPOSPerZNum(0 To StoreNumbersDistinctLength - 1)
        ReDim TotalInclVATPricePerStorePerPOSPerZNum(0 To StoreNumbersDistinctLength - 1)
        For i = 0 To StoreNumbersDistinctLength - 1
            ' Each stored query is deferred, so later reads through it filter PurchProducts again.
            ProdsWithCertainStoreNum(i) = (From Products In PurchProducts Where Products.Item("StoreNumber") = StoreNumbersDistinct(i))
            POSNumbersPerStoreDistinct(i) = (From Products In ProdsWithCertainStoreNum(i) Select Products.Item("POSNumber")).Distinct().ToArray()
            Array.Sort(POSNumbersPerStoreDistinct(i))
            POSNumbersPerStoreDistinctLength(i) = POSNumbersPerStoreDistinct(i).Length
            ' The second level of every jagged array is sized to this store's POS count, so a
            ' given index u means the same POS in all of them.
            ReDim ProdsPerStorePerPOSPerZNum(i)(0 To POSNumbersPerStoreDistinctLength(i) - 1)
            ReDim VAT_ProdsPerStorePerPOSPerZNumPerVAT(i)(0 To POSNumbersPerStoreDistinctLength(i) - 1)
            ReDim VAT_PricesPerStorePerPOSPerZNumPerVAT(i)(0 To POSNumbersPerStoreDistinctLength(i) - 1)
            ReDim ProdsPerStorePerPOS(i)(0 To POSNumbersPerStoreDistinctLength(i) - 1)
            ReDim ZNumDistinctPerStorePerPOS(i)(0 To POSNumbersPerStoreDistinctLength(i) - 1)
            ReDim VATNumsDistinctPerStorePerPOSPerZNum(i)(0 To POSNumbersPerStoreDistinctLength(i) - 1)
            ReDim VATPercentIndexesPerStorePerPOSPerZNum(i)(0 To POSNumbersPerStoreDistinctLength(i) - 1)
            ReDim TotalNetPricePerStorePerPOSPerZNum(i)(0 To POSNumbersPerStoreDistinctLength(i) - 1)
            ReDim TotalTaxPricePerStorePerPOSPerZNum(i)(0 To POSNumbersPerStoreDistinctLength(i) - 1)
            ReDim TotalInclVATPricePerStorePerPOSPerZNum(i)(0 To POSNumbersPerStoreDistinctLength(i) - 1)
            ' The third level is sized per POS below, so each POS can have a different number of Z
            ' numbers.
            For u = 0 To POSNumbersPerStoreDistinctLength(i) - 1
                ' The queries stored here are read after this loop; each keeps its own copy of u.
                Dim uCopy = u
                ProdsPerStorePerPOS(i)(u) = (From Products In ProdsWithCertainStoreNum(i) Where Products.Item("POSNumber") = POSNumbersPerStoreDistinct(i)(uCopy))
                ZNumDistinctPerStorePerPOS(i)(u) = (From Products In ProdsPerStorePerPOS(i)(u) Select Products.Item("ZNum")).Distinct().ToArray()
                Array.Sort(ZNumDistinctPerStorePerPOS(i)(u))
                'ProdsPerStorePerPOSPerZNum have jagged rows instead of multidimentional array of fixes count of columns
                ReDim ProdsPerStorePerPOSPerZNum(i)(u)(0 To ZNumDistinctPerStorePerPOS(i)(u).Length - 1)
                ReDim VATNumsDistinctPerStorePerPOSPerZNum(i)(u)(0 To ZNumDistinctPerStorePerPOS(i)(u).Length - 1)
                ReDim VATPercentIndexesPerStorePerPOSPerZNum(i)(u)(0 To ZNumDistinctPerStorePerPOS(i)(u).Length - 1)
                ReDim TotalNetPricePerStorePerPOSPerZNum(i)(u)(0 To ZNumDistinctPerStorePerPOS(i)(u).Length - 1)
                ReDim TotalTaxPricePerStorePerPOSPerZNum(i)(u)(0 To ZNumDistinctPerStorePerPOS(i)(u).Length - 1)
                ReDim TotalInclVATPricePerStorePerPOSPerZNum(i)(u)(0 To ZNumDistinctPerStorePerPOS(i)(u).Length - 1)
                For c = 0 To ZNumDistinctPerStorePerPOS(i)(u).Length - 1
                    Dim cCopy = c
                    ' Each entry holds the rows of one store, POS and Z number, and its distinct
                    ' VAT numbers are sorted next, so a VAT index g stays tied to one Z number.
                    ProdsPerStorePerPOSPerZNum(i)(u)(c) = (From Products In ProdsPerStorePerPOS(i)(u) Where Products.Item("ZNum") = ZNumDistinctPerStorePerPOS(i)(uCopy)(cCopy))
                    VATNumsDistinctPerStorePerPOSPerZNum(i)(u)(c) = (From Products In ProdsPerStorePerPOSPerZNum(i)(u)(c) Select Products.Item("VATnum")).Distinct().ToArray()
                    Array.Sort(VATNumsDistinctPerStorePerPOSPerZNum(i)(u)(c))
                    ' One lookup slot per distinct VAT number of this Z number, filled with an
                    ' index into CurVAT_IDs.
                    ReDim VATPercentIndexesPerStorePerPOSPerZNum(i)(u)(c)(0 To VATNumsDistinctPerStorePerPOSPerZNum(i)(u)(c).Length - 1)
                    For g = 0 To VATNumsDistinctPerStorePerPOSPerZNum(i)(u)(c).Length - 1
                        'find out which index of vat num of the populated vat nums array corresponds to vat numbers array of current vat percents
                        'and put it to current VATPercentIndexesPerStorePerPOSPerZNum
                        'if it isn't found then exit and inform a user to fix vat percents and vat numbers in customisation tab
                        Dim CurrentVatNumIsFound As Boolean = False
                        ' Linear search on the string form of the VAT number. The index found is
                        ' later used to read CurVAT_Percents, so the two lists are read as
                        ' parallel.
                        For h = 0 To CurVAT_IDs.Count - 1
                            If CStr(VATNumsDistinctPerStorePerPOSPerZNum(i)(u)(c)(g)) = CurVAT_IDs(h) Then
                                VATPercentIndexesPerStorePerPOSPerZNum(i)(u)(c)(g) = h
                                CurrentVatNumIsFound = True
                                Exit For
                            End If
                        Next h
                        ' On a failed lookup, the controls that were switched off for the run are
                        ' re-enabled, the settings form is shown and this form closes. The arrays
                        ' are left partly filled.
                        If CurrentVatNumIsFound = False Then
                            MsgBox(strLanguage_ZStatisticsSelector(49), MsgBoxStyle.Critical)
                            frmSettings.Show()
                            btnNext.Enabled = True
                            btnNext.Text = strLanguage_ZStatisticsSelector(10)
                            btnExit.Enabled = True
                            gbInfo.Enabled = True
                            gbReceiptsPath.Enabled = True
                            gbReceiptTimePeriod.Enabled = True
                            Me.Close()
                            Exit Sub
                        End If
                    Next g
                Next c
            Next u
            ' Second pass for this store: the money totals and the per-VAT grids are built once
            ' all index lookups for the store have succeeded.
            TotalProdsMoneyPerStorePerPOS(i) = New Double(0 To POSNumbersPerStoreDistinctLength(i) - 1) {}
            For u = 0 To POSNumbersPerStoreDistinctLength(i) - 1
                ' Runs the deferred POS query and adds up PriceWithVAT for every row of this POS
                ' across all its Z numbers.
                TotalProdsMoneyPerStorePerPOS(i)(u) = Aggregate Products In ProdsPerStorePerPOS(i)(u) Into Sum(CDbl(Products.Item("PriceWithVAT")))
                ' The per-VAT grid is rectangular, so its width is the largest VAT count of any Z
                ' number. For example, Z numbers with 2 and 3 VAT numbers give 3 columns, and the
                ' unused cell in the first row is never read.
                Dim MaxVATNumsCount As Integer = 0
                For c = 0 To ZNumDistinctPerStorePerPOS(i)(u).Length - 1
                    MaxVATNumsCount = Math.Max(MaxVATNumsCount, VATNumsDistinctPerStorePerPOSPerZNum(i)(u)(c).Length)
                Next c
                ReDim VAT_ProdsPerStorePerPOSPerZNumPerVAT(i)(u)(0 To ZNumDistinctPerStorePerPOS(i)(u).Length - 1, 0 To MaxVATNumsCount - 1)
                ReDim VAT_PricesPerStorePerPOSPerZNumPerVAT(i)(u)(0 To ZNumDistinctPerStorePerPOS(i)(u).Length - 1, 0 To MaxVATNumsCount - 1)
                For c = 0 To ZNumDistinctPerStorePerPOS(i)(u).Length - 1
                    For g = 0 To VATNumsDistinctPerStorePerPOSPerZNum(i)(u)(c).Length - 1
                        ' Column g holds the g-th sorted VAT number of that Z number, so one
                        ' column can hold different VAT numbers in different rows.
                        VAT_ProdsPerStorePerPOSPerZNumPerVAT(i)(u)(c, g) = (From Products In ProdsPerStorePerPOSPerZNum(i)(u)(c) Where Products.Item("VATnum") = VATNumsDistinctPerStorePerPOSPerZNum(i)(u)(c)(g))
                        ' Adds up the gross price of the rows for one Z number and one VAT number;
                        ' the report loop reads only this sum.
                        VAT_PricesPerStorePerPOSPerZNumPerVAT(i)(u)(c, g) = Aggregate Products In VAT_ProdsPerStorePerPOSPerZNumPerVAT(i)(u)(c, g) Into Sum(CDbl(Products.Item("PriceWithVAT")))
                    Next g
                Next c
            Next u
        Next i
        ' A second lookup runs over all VAT numbers in PurchProducts for the summary section.
        ' Because it fails on the same condition as the first, it only adds a check for values
        ' that were not already tested.
        VATNumsDistinct = (From Products In PurchProducts Select Products.Item("VATnum")).Distinct().ToArray()
        Array.Sort(VATNumsDistinct)
        ReDim VATPercentIndexes(0 To VATNumsDistinct.Length - 1)
        For z = 0 To VATNumsDistinct.Length - 1
            'find out which index of vat num of the populated vat nums array corresponds to vat numbers array of current vat percents
            'and put it to current VATPercentIndexes
            'if it isn't found then exit and inform a user to fix vat percents and vat numbers in customisation tab
            Dim CurrentVatNumIsFound As Boolean = False
            For h = 0 To CurVAT_IDs.Count - 1
                If CStr(VATNumsDistinct(z)) = CurVAT_IDs(h) Then
                    VATPercentIndexes(z) = h
                    CurrentVatNumIsFound = True
                    Exit For
                End If
            Next h
            If CurrentVatNumIsFound = False Then
                MsgBox(strLanguage_ZStatisticsSelector(49), MsgBoxStyle.Critical)
                frmSettings.Show()
                btnNext.Enabled = True
                btnNext.Text = strLanguage_ZStatisticsSelector(10)
                btnExit.Enabled = True
                gbInfo.Enabled = True
                gbReceiptsPath.Enabled = True
                gbReceiptTimePeriod.Enabled = True
                Me.Close()
                Exit Sub
            End If
        Next z

        ' The report starts with two rows listing every store number and every POS number. These
        ' lists are unsorted.
        AddRowToDatatable(dtReport, New String() {strLanguage_ZStatisticsSelector(66), ArrayBox(Of Object)(" &", StoreNumbersDistinct)})
        AddRowToDatatable(dtReport, New String() {strLanguage_ZStatisticsSelector(67), ArrayBox(Of Object)(" &", POSNumbersDistinct)})
        AddLinesToDatatable(dtReport, 1)
        ' Grand totals are reset for this run. The per-Z-number totals start at zero because their
        ' arrays were redimensioned above.
        TotalNetPrice = 0
        TotalTaxPrice = 0
        TotalInclVATPrice = 0
        For i = 0 To StoreNumbersDistinctLength - 1
            ' The store index is kept in the class-level iCurrentStore instead of a local
            ' variable.
            iCurrentStore = i
            For g = 0 To POSNumbersPerStoreDistinctLength(iCurrentStore) - 1
                Dim CurrPOSIndexNum = g
                For h = 0 To ZNumDistinctPerStorePerPOS(iCurrentStore)(CurrPOSIndexNum).Length - 1
                    Dim CurrZnum = h
                    ' Each store, POS and Z number block is a blank line, then store, POS and Z
                    ' number rows, a column header, one row per VAT number, a total row and
                    ' another blank line.
                    AddLinesToDatatable(dtReport, 1)
                    AddRowToDatatable(dtReport, New String() {strLanguage_ZStatisticsSelector(123), StoreNumbersDistinct(iCurrentStore).ToString})
                    AddRowToDatatable(dtReport, New String() {strLanguage_ZStatisticsSelector(64), POSNumbersPerStoreDistinct(iCurrentStore)(CurrPOSIndexNum).ToString})
                    AddRowToDatatable(dtReport, New String() {strLanguage_ZStatisticsSelector(59), ZNumDistinctPerStorePerPOS(iCurrentStore)(CurrPOSIndexNum)(CurrZnum).ToString()})
                    AddRowToDatatable(dtReport, New String() {"", strLanguage_ZStatisticsSelector(103), strLanguage_ZStatisticsSelector(99), strLanguage_ZStatisticsSelector(98)})
                    ' Index y reads both the sorted VAT list and the matching grid column, which
                    ' follows the layout built earlier.
                    For y = 0 To VATNumsDistinctPerStorePerPOSPerZNum(iCurrentStore)(CurrPOSIndexNum)(CurrZnum).Count - 1
                        Dim CurrVATNum = y
                        'calc vat for currvatnum
                        Dim VATPercent = CurVAT_Percents(VATPercentIndexesPerStorePerPOSPerZNum(iCurrentStore)(CurrPOSIndexNum)(CurrZnum)(CurrVATNum))
                        Dim VATProductCostWithVAT = VAT_PricesPerStorePerPOSPerZNumPerVAT(iCurrentStore)(CurrPOSIndexNum)(CurrZnum, CurrVATNum)
                        ' The prices include VAT, so the tax column is the summed gross times the
                        ' percent over 100 plus the percent, and the net column is what remains.
                        ' For example, 120.00 at 20 gives a tax of 20.00 and a net of 100.00.
                        Dim VATAmount = TaxIncluded(VATProductCostWithVAT, VATPercent)
                        Dim NetAmount = VATProductCostWithVAT - VATAmount
                        ' The n2 format rounds to two decimals with the current culture's
                        ' separators, and the currency symbol is appended with no space.
                        Dim NetPriceStringBox As String = String.Format("{0:n2}{1}", NetAmount, CurrencySymbols(0)(CurrentCurrencyNum))
                        Dim VATvatStringBox As String = String.Format("{0:n2}{1}", VATAmount, CurrencySymbols(0)(CurrentCurrencyNum))
                        Dim PriceWithVATStringBox As String = String.Format("{0:n2}{1}", VATProductCostWithVAT, CurrencySymbols(0)(CurrentCurrencyNum))
                        'Calculate taxes
                        TotalNetPricePerStorePerPOSPerZNum(iCurrentStore)(CurrPOSIndexNum)(CurrZnum) += NetAmount
                        TotalTaxPricePerStorePerPOSPerZNum(iCurrentStore)(CurrPOSIndexNum)(CurrZnum) += VATAmount
                        TotalInclVATPricePerStorePerPOSPerZNum(iCurrentStore)(CurrPOSIndexNum)(CurrZnum) += VATProductCostWithVAT
                        'Global total taxes
                        TotalNetPrice += NetAmount
                        TotalTaxPrice += VATAmount
                        TotalInclVATPrice += VATProductCostWithVAT
                        'add row of vat zstatistics to datatable
                        AddRowToDatatable(dtReport, New String() {VATPercent & "%", NetPriceStringBox, VATvatStringBox, PriceWithVATStringBox})
                    Next y
                    Dim NetPriceStringBoxCurrPOSZNum As String = String.Format("{0:n2}{1}", TotalNetPricePerStorePerPOSPerZNum(iCurrentStore)(CurrPOSIndexNum)(CurrZnum), CurrencySymbols(0)(CurrentCurrencyNum))
                    Dim VATvatStringBoxCurrPOSZNum As String = String.Format("{0:n2}{1}", TotalTaxPricePerStorePerPOSPerZNum(iCurrentStore)(CurrPOSIndexNum)(CurrZnum), CurrencySymbols(0)(CurrentCurrencyNum))
                    Dim PriceWithVATStringBoxCurrPOSZNum As String = String.Format("{0:n2}{1}", TotalInclVATPricePerStorePerPOSPerZNum(iCurrentStore)(CurrPOSIndexNum)(CurrZnum), CurrencySymbols(0)(CurrentCurrencyNum))
                    'add total of store-pos-znum to datatable
                    AddRowToDatatable(dtReport, New String() {strLanguage_ZStatisticsSelector(72), NetPriceStringBoxCurrPOSZNum, VATvatStringBoxCurrPOSZNum, PriceWithVATStringBoxCurrPOSZNum})
                    AddLinesToDatatable(dtReport, 1)
                Next h
            Next g
        Next i
        AddLinesToDatatable(dtReport, 1)
        ' Summary section: one row per distinct VAT number across all stores, POS numbers and Z
        ' numbers, under its own header.
        AddRowToDatatable(dtReport, New String() {strLanguage_ZStatisticsSelector(57), strLanguage_ZStatisticsSelector(103), strLanguage_ZStatisticsSelector(99), strLanguage_ZStatisticsSelector(98)})
        ReDim VAT_ProdsPerVAT(0 To VATNumsDistinct.Count - 1)
        ReDim VAT_PricesPerVAT(0 To VATNumsDistinct.Count - 1)
        For iCurrentVATNum = 0 To VATNumsDistinct.Count - 1
            ' Gathers every product with this VAT number regardless of store, POS or Z number,
            ' then adds up its gross price.
            VAT_ProdsPerVAT(iCurrentVATNum) = (From Products In PurchProducts Where Products.Item("VATnum") = VATNumsDistinct(iCurrentVATNum))
            VAT_PricesPerVAT(iCurrentVATNum) = Aggregate Products In VAT_ProdsPerVAT(iCurrentVATNum) Into Sum(CDbl(Products.Item("PriceWithVAT")))
            'calc vat for currvatnum
            Dim VATPercent = CurVAT_Percents(VATPercentIndexes(iCurrentVATNum))
            Dim VATProductCostWithVAT = VAT_PricesPerVAT(iCurrentVATNum)
            ' Tax is computed once on the gross summed per VAT number, not as the sum of the
            ' per-block tax amounts.
            Dim VATAmount = TaxIncluded(VATProductCostWithVAT, VATPercent)
            Dim NetAmount = VATProductCostWithVAT - VATAmount
            Dim NetPriceStringBox As String = String.Format("{0:n2}{1}", NetAmount, CurrencySymbols(0)(CurrentCurrencyNum))
            Dim VATvatStringBox As String = String.Format("{0:n2}{1}", VATAmount, CurrencySymbols(0)(CurrentCurrencyNum))
            Dim PriceWithVATStringBox As String = String.Format("{0:n2}{1}", VATProductCostWithVAT, CurrencySymbols(0)(CurrentCurrencyNum))
            'add row of total vat percent statistics to datatable
            AddRowToDatatable(dtReport, New String() {VATPercent & "% ", NetPriceStringBox, VATvatStringBox, PriceWithVATStringBox})
        Next iCurrentVATNum
        ' Grand totals are the sums built up over every block in the report loop.
        Dim NetPriceStringBoxGlobal As String = String.Format("{0:n2}{1}", TotalNetPrice, CurrencySymbols(0)(CurrentCurrencyNum))
        Dim VATvatStringBoxGlobal As String = String.Format("{0:n2}{1}", TotalTaxPrice, CurrencySymbols(0)(CurrentCurrencyNum))
        Dim PriceWithVATStringBoxGlobal As String = String.Format("{0:n2}{1}", TotalInclVATPrice, CurrencySymbols(0)(CurrentCurrencyNum))
        'Total statistics
        AddRowToDatatable(dtReport, New String() {strLanguage_ZStatisticsSelector(72), NetPriceStringBoxGlobal, VATvatStringBoxGlobal, PriceWithVATStringBoxGlobal})
    End Sub

    ''' <summary>
    ''' Sets the sheet form's width to the total column width plus a margin. The margin is larger
    ''' when the combined row height is greater than the form height, which means a vertical scroll
    ''' bar is shown. The result is capped at the screen width.
    ''' </summary>
    Private Sub ResizeFormWidth(frm As frmZStatisticsSheet)
        Dim prefwidth As Integer
        With frm
            'This example assumes scroll bar on the vertical. (Width)
            If .dgvDataGrid.Rows.GetRowsHeight(DataGridViewElementStates.None) > .Height Then
                'autoscroll is on
                prefwidth = .dgvDataGrid.Columns.GetColumnsWidth(DataGridViewElementStates.None) + 56
            Else

                prefwidth = .dgvDataGrid.Columns.GetColumnsWidth(DataGridViewElementStates.None) + 39
            End If
            ' When the preferred width is not narrower than the screen, the form is set to exactly
            ' the screen width.
            If prefwidth < My.Computer.Screen.Bounds.Width Then
                .Width = prefwidth
            Else
                .Width = My.Computer.Screen.Bounds.Width
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets the sheet form's height to the combined row height plus a fixed margin, capped at the
    ''' screen height. The width is left as it is.
    ''' </summary>
    Private Sub ResizeFormHeight(frm As frmZStatisticsSheet)
        Dim prefheight As Integer
        With frm
            'This example assumes scroll bar on the horizontal. (Height)
            prefheight = .dgvDataGrid.Rows.GetRowsHeight(DataGridViewElementStates.None) + 93
            If prefheight <= My.Computer.Screen.Bounds.Height Then
                .Size = New Size(.Size.Width, prefheight)
            Else
                .Size = New Size(.Size.Width, My.Computer.Screen.Bounds.Height)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Settings are loaded first so that strSettings holds the current values. Only entries 31 and
    ''' 32 are then replaced before everything is written back.
    ''' </summary>
    Public Sub RestoreZpath()
        modCommon.LoadSettings()
        txtReceiptPath.Text = strDefZPath
        ' Turns the receipts-path override off and clears the custom path, so the default path
        ' shown in the text box is the one used.
        strSettings(31) = "031OverRideReceptsPath=False"
        strSettings(32) = "032NewPath="
        WriteSettings(strSettings, "RestoreZPath Function")
    End Sub

    ''' <summary>
    ''' lstCustomisationIndexes maps each list-box position to a slot in the per-item customisation
    ''' lists. The removal keeps the strings, the indexes and the list-box rows aligned.
    ''' </summary>
    Private Sub btnDelCustomisationItem_Click(sender As System.Object, e As System.EventArgs) Handles btnDelCustomisationItem.Click
        If lsbCustomisationItems.Items.Count > 0 Then
            If lsbCustomisationItems.SelectedIndex <> -1 Then
                'the removed item's chosen values go back to their defaults

                lstCustomisationExceptFor(lstCustomisationIndexes(lsbCustomisationItems.SelectedIndex)) = False
                ' This write and the two around it need lstCustomisationIndexes for the selected
                ' row, so they run before that entry is removed.
                lstCustomisationSingleValue(lstCustomisationIndexes(lsbCustomisationItems.SelectedIndex)) = -1
                lstCustomisationValueRange(lstCustomisationIndexes(lsbCustomisationItems.SelectedIndex)) = ""
                ' The string and its index are removed at the same position so that both lists
                ' still line up with the list-box rows.
                lstCustomisationStrings.RemoveAt(lsbCustomisationItems.SelectedIndex)
                lstCustomisationIndexes.RemoveAt(lsbCustomisationItems.SelectedIndex)
                ' A plain list sends no change notice, so the data source is cleared and set to a
                ' fresh copy, which also leaves the list box empty after the last entry goes.
                lsbCustomisationItems.DataSource = Nothing
                lsbCustomisationItems.DataSource = lstCustomisationStrings.ToList()
            Else
                ' This message is shown when there are entries but none is selected; the outer
                ' Else covers an empty list.
                MsgBox(strLanguage_ZStatisticsSelector(95), MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox(strLanguage_ZStatisticsSelector(96), MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region

End Class
