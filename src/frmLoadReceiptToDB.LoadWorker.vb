' Reads the text lines of each selected Z report file, collects the receipts in them and appends
' their lines as new rows to four database tables: purchased, deleted, returned and discount
' items. The background worker's DoWork handler first loads all four tables into DataSets through
' OleDb adapters, then scans each file line by line and decides what each line is by its leading
' prefix code. Item and discount lines build up in parallel lists, and header lines set the
' payment, account, waiter and table values. At each order-end line the collected data becomes
' DataRows, and after each file the adapters push the added rows back to the database.
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Data.OleDb

Partial Public Class frmLoadReceiptToDB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the BackgroundWorker thread. For each path in strSelectedZFiles it parses the file,
    ''' adds rows to the four DataSets and calls Update on the adapters. After that the file is
    ''' copied to the already-loaded and backup folders and may be deleted. e.Result is set only
    ''' when there are no files or when an exception is caught. Cancellation is checked once per
    ''' file, before that file is read, so files already finished stay written to the database.
    ''' </summary>
    Private Sub bgwLoadZtoDB_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwLoadZtoDB.DoWork
        Dim strProvider As String
        Dim strConnection As String
        Dim cbDel As System.Data.OleDb.OleDbCommandBuilder
        Dim daDel As System.Data.OleDb.OleDbDataAdapter
        Dim SelectQueryDel As String
        Dim cbDiscount As System.Data.OleDb.OleDbCommandBuilder
        Dim daDiscount As System.Data.OleDb.OleDbDataAdapter
        Dim SelectQueryDisc As String
        Dim cbReturn As System.Data.OleDb.OleDbCommandBuilder
        Dim daReturn As System.Data.OleDb.OleDbDataAdapter
        Dim SelectQueryRet As String
        Dim SelectAllQuery As String
        Dim daSelectAllQuery As System.Data.OleDb.OleDbDataAdapter
        Dim cbSelectAllQuery As System.Data.OleDb.OleDbCommandBuilder
        Dim CustomerAcc As Integer
        Dim RowCountDel As Integer
        Dim RowCountDisc As Integer
        Dim MagneticKey As Integer
        Dim PaymentMethod As Integer
        Dim Row_Count_Purch As Integer
        Dim RowCountRet As Integer
        Dim Waiter As Integer
        Dim Table As Int32
        Dim OrderDateTime As String
        Dim OrderSN As String
        Dim isCustomerCard As Boolean
        Dim IDCount As Int32
        Dim IDReturnedCount As Int32
        Dim IDDeletedCount As Int32
        Dim LastDiscountIDcount As Int32
        ' Debug flag set at a B line so that the next loop pass shows its line index. It only has
        ' effect when BETA and Verbose are both on.
        Dim ShowNextLineIndex As Boolean = False
        ' Set by a B line that saw no deleted or returned item. The next order-end line then only
        ' clears this flag instead of writing rows.
        Dim SkipNextOrderEnd As Boolean = False
        Dim DeletedProductFound As Boolean = False ' Predstavlja indikator, da li smo naleteli na obrisan proizvod ('K').
        ' Counterpart of DeletedProductFound for returned ('L') lines. Both flags decide whether a
        ' B line resets the receipt header and skips the following order end.
        Dim ReturnedProductFound As Boolean = False

        ' All the collections and receipt state below are declared once for the whole method and
        ' are not cleared when a new file starts. A receipt left unfinished at the end of one file
        ' therefore carries into the next file.
        Dim objConnection As New OleDbConnection()
        Dim dsSelData As New DataSet
        Dim dsDelData As New DataSet
        Dim dsReturnData As New DataSet
        Dim dsDiscountData As New DataSet

        ' Starts as an empty array. After ReadFile it holds the current file's lines, which the
        ' line loop parses one by one.
        Dim A_ProductsList() As String = {}

        ' These seven lists, from ProductIDList down to ItemDiscountID, gain one entry each per A
        ' line and are read with the same index at the order end. They must stay the same length.
        Dim ProductIDList As New List(Of String)
        Dim ProductTitleList As New List(Of String)
        Dim ProductKolicinaList As New List(Of String)
        Dim FullPriceList As New List(Of String)
        Dim ProductVATList As New List(Of String)
        Dim FreeProductIDList As New List(Of String)
        Dim ItemDiscountID As New List(Of Integer)

        ' Deleted-item columns, one entry per K line. They are written as deleted rows at the next
        ' order end that is not skipped.
        Dim D_DeletedProductIDList As New List(Of String)
        Dim D_DeletedProductTitle As New List(Of String)
        Dim D_DeletedProductKolicinaList As New List(Of String)
        Dim D_DeletedFullPriceList As New List(Of String)

        ' Returned-item columns, one entry per L line. The discarded list gets an entry only when
        ' column 35 of the line is not empty.
        Dim L_ReturnedProductIDList As New List(Of String)
        Dim L_ReturnedProductTitle As New List(Of String)
        Dim L_ReturnedProductKolicinaList As New List(Of String)
        Dim L_ReturnedFullPriceList As New List(Of String)
        Dim L_ReturnedDiscardedList As New List(Of String)

        ' DiscountVATList, DiscountFullPriceList and DiscountID form the discount rows. Each
        ' discount that is recorded adds one entry to all three.
        Dim DiscountVATList As New List(Of String)

        Dim DiscountFullPriceList As New List(Of Double)

        Dim DiscountID As New List(Of String)

        Dim NewPurchaseRow As DataRow
        Dim NewDeletedRow As DataRow
        Dim NewReturnedRow As DataRow
        Dim NewDiscountRow As DataRow

        Try
            ' Shared flag raised before any database work starts in this handler.
            isDatabaseBusy = True

            LoadDatabaseTableItemsNames(strLanguage_LoadReceiptToDB(66) + vbCrLf + strLanguage_LoadReceiptToDB(67))

            ' Ovo uzima ekstenziju iz naziva baze koja je setovana u varijablu
            Dim dbExt As String = GetExt(DataBaseFile)

            ' The provider is chosen from DatabaseIDType together with the database file's
            ' extension: type 1 with .mdb or .accdb uses the ACE provider, and type 0 uses Jet.
            ' Any other combination leaves the provider empty and shows a message. Processing
            ' still continues, so Open then runs without a provider, and any exception it raises
            ' ends up in the Catch.
            If DatabaseIDType = 1 AndAlso (dbExt = ".mdb" OrElse dbExt = ".accdb") Then
                strProvider = "PROVIDER=Microsoft.ACE.OLEDB.12.0;"
            ElseIf DatabaseIDType = 0 AndAlso (dbExt = ".mdb" OrElse dbExt = ".accdb") Then
                strProvider = "PROVIDER=Microsoft.Jet.OLEDB.4.0;"
            Else
                strProvider = String.Empty
                MsgBox(strLanguage_LoadReceiptToDB(72))
            End If

            strConnection = "Data Source = " & DataBaseFile
            ' The password part is added only when DataBasePass is not empty. It uses the Jet
            ' OLEDB property key, which both providers accept.
            If DataBasePass <> "" Then
                strConnection = strConnection & ";Jet OLEDB:Database Password=" & DataBasePass
            End If
            objConnection.ConnectionString = strProvider & strConnection
            ' The connection stays open only while the four tables are filled. It is closed right
            ' after the last Fill, and each adapter handles the connection again itself when
            ' Update is called at the end of each file.
            objConnection.Open()

            dsSelData.Clear()
            ' The field list is concatenated directly before "FROM" with no space between them, so
            ' DbPurchFieldsToSelect must end with a space or separator. The same rule applies to
            ' the other three field lists below.
            SelectAllQuery = "SELECT " & DbPurchFieldsToSelect & "FROM " & DataBaseTables(DataBaseTablesNum.TablePurchased)
            daSelectAllQuery = New OleDbDataAdapter(SelectAllQuery, objConnection)
            daSelectAllQuery.Fill(dsSelData, DataBaseTables(DataBaseTablesNum.TablePurchased))
            ' Creating the command builder on this adapter lets Update generate INSERT commands
            ' from the SELECT for the rows added later. The other three adapters are set up the
            ' same way.
            cbSelectAllQuery = New OleDbCommandBuilder(daSelectAllQuery)

            dsDelData.Clear()
            SelectQueryDel = "SELECT " & DbDelFieldsToSelect & "FROM " & DataBaseTables(DataBaseTablesNum.TableDeleted)
            daDel = New OleDbDataAdapter(SelectQueryDel, objConnection)
            daDel.Fill(dsDelData, DataBaseTables(DataBaseTablesNum.TableDeleted))
            cbDel = New OleDbCommandBuilder(daDel)

            dsReturnData.Clear()
            SelectQueryRet = "SELECT " & DbRetFieldsToSelect & "FROM " & DataBaseTables(DataBaseTablesNum.TableReturned)
            daReturn = New OleDbDataAdapter(SelectQueryRet, objConnection)
            daReturn.Fill(dsReturnData, DataBaseTables(DataBaseTablesNum.TableReturned))
            cbReturn = New OleDbCommandBuilder(daReturn)

            dsDiscountData.Clear()
            SelectQueryDisc = "SELECT " & DbDiscFieldsToSelect & "FROM " & DataBaseTables(DataBaseTablesNum.TableDiscounts)
            daDiscount = New OleDbDataAdapter(SelectQueryDisc, objConnection)
            daDiscount.Fill(dsDiscountData, DataBaseTables(DataBaseTablesNum.TableDiscounts))
            cbDiscount = New OleDbCommandBuilder(daDiscount)

            ' From here until Update, every row is added only in memory, in the DataSets.
            objConnection.Close()

            ' Proveravamo da li nesto stoji u nizu strSelectedZFiles.
            If strSelectedZFiles IsNot Nothing AndAlso strSelectedZFiles.Length > 0 Then
                Dim numZFiles As Integer
                Dim countZFiles As Integer

                numZFiles = strSelectedZFiles.Length

                ' Each pass handles one file: cancel check, progress, parse, write rows, move the
                ' file, then update the database.
                For countZFiles = 0 To numZFiles - 1
                    ' ********************************************************************
                    ' * Prekid funkcije ukoliko pritisnemo dugme za prekid u progresbaru *
                    ' ********************************************************************
                    If bgwLoadZtoDB.CancellationPending Then
                        e.Cancel = True
                        Return
                    Else
                        ' Overall progress is the share of files reached so far, counted after
                        ' this one. With three files it reports about 33, 67 and 100.
                        SetPBOverallValue((countZFiles + 1) / numZFiles * 100)

                        ' Empty entries in the selection are skipped. The progress marquee and the
                        ' database updates below still run for them.
                        If strSelectedZFiles(countZFiles) <> "" Then
                            If frmMain.BETA = True Then
                                MsgBox(strSelectedZFiles(countZFiles))
                            End If

                            ' The array passed here is what the rest of the pass parses as the
                            ' file's lines, and its length sets the loop bound.
                            Call ReadFile(strSelectedZFiles(countZFiles), A_ProductsList, "ReadToEnd", False, 1)

                            Dim numProductLines As Integer = A_ProductsList.Length

                            ' The Z report header values are reset for each file and filled from
                            ' the file name and its first lines.
                            Dim ZReport_StoreNum As Int32 = 0
                            Dim ZReport_CashRegisterID As Int32 = 0
                            Dim ZReport_ZLevel As Int32 = 0
                            Dim ZReport_ZDate As String = ""
                            Dim ZReport_ZNum As Integer = 0

                            ' The per-file row counters gate the Update calls after the file.
                            ' RowCountDisc is not reset here, so once any discount row has been
                            ' counted, the discount Update runs after every later file as well.
                            Row_Count_Purch = 0
                            RowCountDel = 0
                            RowCountRet = 0
                            isCustomerCard = False

                            Dim FileName As String
                            Dim FileExt As String
                            FileName = GetFileNameAlone(strSelectedZFiles(countZFiles))
                            FileExt = GetExt(strSelectedZFiles(countZFiles))

                            SetCurrentFileStr(FileName)

                            ' The file name carries fixed-width fields, which are converted
                            ' implicitly to integers: characters 1–4 are the store number, 5–7 the
                            ' cash register, and 8 the Z level. A non-numeric character in these
                            ' positions throws and ends the whole load in the Catch.
                            ZReport_StoreNum = Mid(FileName, 1, 4)
                            ZReport_CashRegisterID = Mid(FileName, 5, 3)
                            ZReport_ZLevel = Mid(FileName, 8, 1)
                            ' Characters 10–13 are the year, 14–15 the month and 16–17 the day.
                            ' They are put together in day.month.year order so that ParseExact
                            ' with "dd.MM.yyyy" can read them later for each row.
                            ZReport_ZDate = Mid(FileName, 16, 2) + "." + Mid(FileName, 14, 2) + "." + Mid(FileName, 10, 4)

                            Dim i As Integer
                            Dim y As Integer

                            ' Ova petlja trazi gde se nalazi broj Z izvestaja
                            For i = 0 To 9
                                If A_ProductsList.Length - 1 >= i Then
                                    ' The label is compared in upper case over columns 8–20. The Z
                                    ' number is then taken from columns 24–32 and converted
                                    ' implicitly to an integer.
                                    If Mid(A_ProductsList(i), 8, 13).ToUpper = "NUMERO DE RAZ" Then
                                        ZReport_ZNum = Mid(A_ProductsList(i), 24, 9)
                                        Exit For
                                    End If
                                End If
                            Next

                            ' Each line is classified by the first matching prefix, in this order:
                            ' A, L, K, X, B, C, F, R, -D/-N, and order end. If one prefix code
                            ' began another, the earlier branch would always win. Lines that match
                            ' no prefix are ignored.
                            For y = 0 To numProductLines - 1
                                If ShowNextLineIndex = True Then
                                    ShowNextLineIndex = False
                                    MsgBox("Now y=" & CStr(y))
                                End If
                                ' An A line is a sold item. Columns 3–6 hold the product ID, 8–22
                                ' the title (trimmed), 25–32 the quantity, 34 the free-item
                                ' marker, 35 the free-item ID, 36–43 the price and 53–54 the VAT
                                ' code.
                                If Mid(A_ProductsList(y), 1, A_Product(POSKindNum).Length) = A_Product(POSKindNum) Then
                                    If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                        MsgBox("A! " & Mid(A_ProductsList(y), 3, 4) & ", " & Mid(A_ProductsList(y), 8, 15) & vbCrLf & "y=" & CStr(y))
                                    End If
                                    ProductIDList.Add(Mid(A_ProductsList(y), 3, 4))
                                    ProductTitleList.Add(Trim(Mid(A_ProductsList(y), 8, 15)))
                                    ProductKolicinaList.Add(Mid(A_ProductsList(y), 25, 8))
                                    ' Each item starts with discount ID 0. A later X line may
                                    ' overwrite it, for the whole receipt or for the last item
                                    ' only.
                                    ItemDiscountID.Add(0)
                                    ' A free item is stored with price "0" and VAT "0", and column
                                    ' 35 gives its free-product ID. A paid item instead gets
                                    ' free-product ID "0".
                                    If Mid(A_ProductsList(y), 34, 1) = G_FreeProduct(POSKindNum) Then
                                        FullPriceList.Add("0")
                                        ProductVATList.Add("0")
                                        FreeProductIDList.Add(Mid(A_ProductsList(y), 35, 1))
                                    Else
                                        ' The file writes decimals with a dot. The dot is replaced
                                        ' by the current culture's separator so that CDec parses
                                        ' the number correctly in cultures that use a comma. The
                                        ' Decimal is then stored back in the list as text in that
                                        ' culture.
                                        FullPriceList.Add(CDec(Mid(A_ProductsList(y), 36, 8).Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)))
                                        ProductVATList.Add(Mid(A_ProductsList(y), 53, 2))
                                        FreeProductIDList.Add("0")
                                    End If

                                ElseIf Mid(A_ProductsList(y), 1, L_ReturnedProduct(POSKindNum).Length) = L_ReturnedProduct(POSKindNum) Then
                                    If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                        MsgBox("L! " & Mid(A_ProductsList(y), 3, 4) & ", " & Mid(A_ProductsList(y), 8, 15) & vbCrLf & "y=" & CStr(y))
                                    End If
                                    ReturnedProductFound = True
                                    L_ReturnedProductTitle.Add(Trim(Mid(A_ProductsList(y), 8, 15)))
                                    L_ReturnedProductIDList.Add(Mid(A_ProductsList(y), 3, 4))
                                    L_ReturnedProductKolicinaList.Add(Mid(A_ProductsList(y), 25, 8))
                                    L_ReturnedFullPriceList.Add(CDec(Mid(A_ProductsList(y), 36, 8).Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)))
                                    ' Mid returns an empty string when the line is shorter than 35
                                    ' characters. In that case no discarded value is added. A
                                    ' digit is stored as it is, and any other character is stored
                                    ' as "0".
                                    If Mid(A_ProductsList(y), 35, 1) <> "" Then
                                        If IsNumeric(Mid(A_ProductsList(y), 35, 1)) = True Then
                                            L_ReturnedDiscardedList.Add(Mid(A_ProductsList(y), 35, 1))
                                        Else
                                            L_ReturnedDiscardedList.Add("0")
                                        End If
                                    End If

                                ElseIf Mid(A_ProductsList(y), 1, K_DeletedProduct(POSKindNum).Length) = K_DeletedProduct(POSKindNum) Then
                                    ' ***********************************************
                                    ' * Proverava proizvode koji su OBRISANI ('K') *
                                    ' ***********************************************
                                    If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                        MsgBox("K! " & Mid(A_ProductsList(y), 3, 4) & ", " & Mid(A_ProductsList(y), 8, 15) & vbCrLf & "y=" & CStr(y))
                                    End If
                                    DeletedProductFound = True
                                    D_DeletedProductTitle.Add(Trim(Mid(A_ProductsList(y), 8, 15)))
                                    D_DeletedProductIDList.Add(Mid(A_ProductsList(y), 3, 4))
                                    D_DeletedProductKolicinaList.Add(Mid(A_ProductsList(y), 25, 8))
                                    D_DeletedFullPriceList.Add(CDec(Mid(A_ProductsList(y), 36, 8).Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)))

                                ElseIf Mid(A_ProductsList(y), 1, X_Discount(POSKindNum).Length) = X_Discount(POSKindNum) Then
                                    If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                        MsgBox("X! RabattNum (Discount): " & Mid(A_ProductsList(y), 3, 4) & vbCrLf & "y=" & CStr(y))
                                    End If

                                    Dim iSFDiscount As Integer
                                    Dim dDiscountAmount As Double
                                    Dim findVAT As Integer
                                    Dim ReceiptFullPrice As Decimal

                                    ' The implicit conversion to Integer throws if columns 3–6 are
                                    ' not numeric, and that ends the load in the Catch.
                                    iSFDiscount = Mid(A_ProductsList(y), 3, 4)

                                    dDiscountAmount = Math.Abs(CDbl(Mid(A_ProductsList(y), 33, 11).Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)))

                                    ' ****************************
                                    ' DISCOUNT OF WHOLE RECEIPT  *
                                    ' ****************************
                                    If iSFDiscount = GlobalDiscountNum(POSKindNum) Then
                                        findVAT = -1
                                        Dim k As Integer
                                        k = y
                                        ' The scan starts at the X line itself and moves down one
                                        ' line at a time. It stops at the first line that begins
                                        ' with the x_VAT prefix, taking the VAT from columns 2–6,
                                        ' or at the order-end line. If the order end comes first,
                                        ' findVAT stays -1.
                                        Do While GetSubStr(A_ProductsList(k), OrderEnd(POSKindNum).Length, "Left", -1) <> OrderEnd(POSKindNum)
                                            If A_ProductsList.Length > k Then
                                                If GetSubStr(A_ProductsList(k), x_VAT(POSKindNum).Length, "Left", -1) = x_VAT(POSKindNum) Then
                                                    ' find the VAT
                                                    findVAT = CInt(Mid(A_ProductsList(k), 2, 5))
                                                    Exit Do
                                                End If
                                            End If
                                            k += 1
                                        Loop

                                        ReceiptFullPrice = 0
                                        ' The discount row is queued with the amount as read. Only
                                        ' the item prices below are scaled, and the stored amount
                                        ' itself is not changed.
                                        DiscountFullPriceList.Add(dDiscountAmount)
                                        DiscountID.Add(CStr(iSFDiscount))

                                        ' findVAT is an Integer, but it is stored in the string
                                        ' list through implicit conversion, so -1 becomes "-1".
                                        DiscountVATList.Add(findVAT)

                                        Dim z As Integer
                                        ' Sums the current prices of all A items collected so far
                                        ' on this receipt, where free items count as 0. Items that
                                        ' come after the X line are not part of the sum.
                                        For z = 0 To FullPriceList.Count - 1
                                            ReceiptFullPrice += CDec(FullPriceList(z).Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                                        Next

                                        ' This is Double divided by Decimal, which gives a Double.
                                        ' With no items read yet, ReceiptFullPrice is 0 and the share
                                        ' becomes infinity rather than an exception, and the loop
                                        ' below then has nothing to scale.
                                        Dim iPercent As Double = dDiscountAmount / ReceiptFullPrice
                                        Dim r As Integer
                                        ' Every item collected so far takes the discount ID and
                                        ' has its price reduced by the same share. For example,
                                        ' prices 10.00 and 30.00 with a discount of 4.00 give a
                                        ' share of 0.1, and the prices become "9.00" and "27.00".
                                        For r = 0 To ProductVATList.Count - 1

                                            ItemDiscountID(r) = iSFDiscount

                                            ' The "F2" format uses the current culture's decimal
                                            ' separator and no group separator, so the text reads
                                            ' back as the same number. The scaled price goes back
                                            ' into the list as text with two decimals.
                                            FullPriceList(r) = String.Format("{0:F2}", CDbl(FullPriceList(r).Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)) * (1 - iPercent))

                                        Next

                                        ' ****************************
                                        ' DISCOUNT OF PRODUCT   *
                                        ' ****************************
                                    ElseIf iSFDiscount = ProductDiscountNum(POSKindNum) OrElse iSFDiscount = PriceDiscountNum(POSKindNum) Then
                                        ' A product or price discount applies only to the last A
                                        ' item on the receipt, and only when that item's VAT code
                                        ' is 1 or 2. Otherwise nothing is recorded for it.
                                        If ProductVATList.Count > 0 AndAlso (CInt(ProductVATList(ProductVATList.Count - 1)) = 1 OrElse CInt(ProductVATList(ProductVATList.Count - 1)) = 2) Then
                                            ' Only the last item's discount ID and price change.
                                            ' Earlier items keep their values.
                                            ItemDiscountID(ItemDiscountID.Count - 1) = iSFDiscount
                                            ' The price text is converted implicitly to a number,
                                            ' the discount is subtracted, and the result is stored
                                            ' back as text. For example, "12.50" with a discount
                                            ' of 2.5 becomes "10". No "F2" formatting is applied
                                            ' on this path.
                                            FullPriceList(FullPriceList.Count - 1) = FullPriceList(FullPriceList.Count - 1).Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator) - dDiscountAmount

                                            DiscountFullPriceList.Add(dDiscountAmount)
                                            DiscountID.Add(CStr(iSFDiscount))
                                            DiscountVATList.Add(ProductVATList(ProductVATList.Count - 1))

                                        End If
                                    Else
                                        ' Any other discount code is recorded with VAT "0". No
                                        ' item price or item discount ID is changed.
                                        DiscountFullPriceList.Add(dDiscountAmount)
                                        DiscountID.Add(CStr(iSFDiscount))
                                        DiscountVATList.Add("0")
                                    End If

                                    ' *********************************
                                    ' ***** BASELINE COMMAND ['B'] *****
                                    ' *********************************
                                ElseIf Mid(A_ProductsList(y), 1, B_Command(POSKindNum).Length) = B_Command(POSKindNum) Then

                                    ' ********************
                                    ' ***** DEBUGING *****
                                    ' ********************

                                    If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                        ' Debug output only. It shows whether this B line resets
                                        ' the receipt or whether a deleted or returned item kept
                                        ' the header.
                                        If (DeletedProductFound = False) AndAlso (ReturnedProductFound = False) Then
                                            MsgBox("B! - Escaping Loop" & vbCrLf & "y=" & CStr(y) & ", y+1 should be:" & CStr(y + 1) & vbCrLf & "y=" & CStr(y))
                                            ShowNextLineIndex = True
                                        Else
                                            MsgBox("K overrided B" & vbCrLf & "y= " & CStr(y))
                                        End If

                                    End If

                                    ' ********************************
                                    ' *** A new object means A NEW FISCAL!
                                    ' ********************************
                                    ' * - brisati nizove                                             *
                                    ' ****************************************************************
                                    FreeProductIDList.Clear()
                                    ProductIDList.Clear()
                                    ProductKolicinaList.Clear()
                                    FullPriceList.Clear()
                                    ProductVATList.Clear()
                                    ProductTitleList.Clear()
                                    ItemDiscountID.Clear()
                                    DiscountID.Clear()
                                    DiscountFullPriceList.Clear()
                                    DiscountVATList.Clear()

                                    ' Only when no deleted or returned item was seen are the
                                    ' header values cleared and the next order end marked to be
                                    ' skipped. Otherwise the header stays for those rows, and the
                                    ' following order end writes them.
                                    If DeletedProductFound = False AndAlso ReturnedProductFound = False Then
                                        PaymentMethod = 0
                                        CustomerAcc = 0
                                        Waiter = 0
                                        MagneticKey = 0
                                        isCustomerCard = False
                                        DeletedProductFound = False
                                        ReturnedProductFound = False
                                        OrderDateTime = ""
                                        OrderSN = ""
                                        Table = 0
                                        SkipNextOrderEnd = True
                                    End If

                                ElseIf Mid(A_ProductsList(y), 1, C_CustomerAcc(POSKindNum).Length) = C_CustomerAcc(POSKindNum) Then
                                    If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                        MsgBox("C! CustomerAcc: " & Mid(A_ProductsList(y), 3, 4) & vbCrLf & "y=" & CStr(y))
                                    End If
                                    PaymentMethod = 0
                                    CustomerAcc = Mid(A_ProductsList(y), 3, 4)

                                    ' *********************************
                                    ' * Proverava da li je uzeta kartica *
                                    ' *********************************
                                ElseIf Mid(A_ProductsList(y), 1, F_CustomerCard(POSKindNum).Length) = F_CustomerCard(POSKindNum) Then

                                    If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                        MsgBox("F! Customer Card" & vbCrLf & "y=" & CStr(y))
                                    End If

                                    ' Marks the receipt as paid with a customer card. It is
                                    ' written to each purchase row and stays set until the next
                                    ' order end or B reset.
                                    isCustomerCard = True

                                ElseIf Mid(A_ProductsList(y), 1, R_PaymentMethod(POSKindNum).Length) = R_PaymentMethod(POSKindNum) Then
                                    If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                        MsgBox("R! PaymentMethodID: " & Mid(A_ProductsList(y), 3, 4) & vbCrLf & "y=" & CStr(y))
                                    End If

                                    ' *****************************************
                                    ' *** Ocitava sifru Plativog Sredstva   ***
                                    ' *****************************************

                                    Dim SFNacinPlacanja As Integer
                                    ' The payment code comes from columns 3–6 and is converted
                                    ' implicitly to an integer, so a non-numeric value throws.
                                    SFNacinPlacanja = (Mid(A_ProductsList(y), 3, 4))
                                    ' Codes 1 to 4 are treated as payment methods and clear the
                                    ' account. Any other value is stored as the customer account
                                    ' with payment method 0. For example, code 7 gives CustomerAcc
                                    ' 7 and PaymentMethod 0.
                                    If SFNacinPlacanja >= 1 AndAlso SFNacinPlacanja <= 4 Then
                                        PaymentMethod = SFNacinPlacanja
                                        CustomerAcc = 0
                                    Else
                                        PaymentMethod = 0
                                        CustomerAcc = (Mid(A_ProductsList(y), 3, 4))
                                    End If

                                    ' *********************************************
                                    ' *** Ocitava sifru Konobar i 'Magneticni kljuc' ***
                                    ' *********************************************
                                ElseIf Mid(A_ProductsList(y), 1, MinusD_DirectPay(POSKindNum).Length) = MinusD_DirectPay(POSKindNum) OrElse Mid(A_ProductsList(y), 1, MinusN_OrderPay(POSKindNum).Length) = MinusN_OrderPay(POSKindNum) Then
                                    If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                        MsgBox(Mid(A_ProductsList(y), 1, 2) & "! ServerWaiter(Server): " & Mid(A_ProductsList(y), 12, 3) & ", MagneticKey(Dalas/Magnetic Key): " & Mid(A_ProductsList(y), 15, 3) & ", Table: " & Mid(A_ProductsList(y), 3, 4) & vbCrLf & "y=" & CStr(y))
                                    End If
                                    Waiter = Mid(A_ProductsList(y), 12, 3)
                                    MagneticKey = Mid(A_ProductsList(y), 15, 3)
                                    ' The table number is taken from columns 3–6 only for lines
                                    ' that literally start with "-N". A -D line leaves Table as it
                                    ' was, which is 0 after a reset.
                                    If Mid(A_ProductsList(y), 1, 2) = "-N" Then
                                        Table = Mid(A_ProductsList(y), 3, 4)
                                    End If

                                    ' *********************************
                                    ' ***** Proverava kraj fiskalne *****
                                    ' *********************************
                                ElseIf Mid(A_ProductsList(y), 1, OrderEnd(POSKindNum).Length) = OrderEnd(POSKindNum) Then
                                    If SkipNextOrderEnd = False Then
                                        If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                            MsgBox(" <! Date/Time: " & Mid(A_ProductsList(y), 3, 14) & ", OrderSN: " & Mid(A_ProductsList(y), 17, 8) & vbCrLf & "y=" & CStr(y))
                                        End If
                                        bgwLoadZtoDB.ReportProgress((y) / numProductLines * 100)

                                        ' Columns 17–24 hold the order serial number and columns
                                        ' 3–16 the date and time. The date and time are later
                                        ' parsed with "dd-MM-yy HH:mm", so any other layout throws
                                        ' at row creation.
                                        OrderSN = Mid(A_ProductsList(y), 17, 8)
                                        OrderDateTime = Mid(A_ProductsList(y), 3, 14)

                                        If ProductIDList.Count > 0 Then

                                            ' One purchase row per collected item, taking the
                                            ' values at the same index from each parallel list,
                                            ' together with the Z report values and the current
                                            ' header values.
                                            For IDCount = 0 To ProductIDList.Count - 1
                                                If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                                    MsgBox(".-= Product =-. " & "y=" & CStr(y) & vbCrLf & vbCrLf & "StoreNum=" & CStr(ZReport_StoreNum) & vbCrLf & "CashRegisterID=" & CStr(ZReport_CashRegisterID) & vbCrLf & "Zlvl=" & CStr(ZReport_ZLevel) & vbCrLf & "ZDateTime: " & ZReport_ZDate & "ZNum=" & CStr(ZReport_ZNum) & vbCrLf & "ProductID =" & ProductIDList(IDCount) & vbCrLf & "Product Title=" & ProductTitleList(IDCount) & vbCrLf & "Quantity: " & ProductKolicinaList(IDCount) & vbCrLf & "FullPrice=" & FullPriceList(IDCount) & vbCrLf & "VAT=" & ProductVATList(IDCount) & vbCrLf & "PaymentMethodID=" & CStr(PaymentMethod) & vbCrLf & "CustomerAcc =" & CStr(CustomerAcc) & vbCrLf & "Server =" & Waiter & vbCrLf & "MagneticKey =" & MagneticKey & vbCrLf & "OrderDateTime=" & OrderDateTime & vbCrLf & "OrderSN=" & OrderSN & vbCrLf & "FreeProductID: " & FreeProductIDList(IDCount) + vbCrLf & "Table: " & Table & vbCrLf & "DiscountID: " & ArrayBox(ItemDiscountID) + vbCrLf & "isCustomerCard=" & isCustomerCard)
                                                End If
                                                ' Counting here lets the Update call after the file
                                                ' run only when something was added.
                                                Row_Count_Purch += 1
                                                NewPurchaseRow = dsSelData.Tables(DataBaseTables(DataBaseTablesNum.TablePurchased)).NewRow

                                                ' Each glb value names a target column. An empty
                                                ' name leaves that column out, so the column mapping
                                                ' can differ between databases without changing this
                                                ' loop. The same rule holds for the deleted,
                                                ' returned and discount rows.
                                                If glbPurchStoreNum <> "" Then NewPurchaseRow(glbPurchStoreNum) = ZReport_StoreNum
                                                If glbPurchCashRegisterNum <> "" Then NewPurchaseRow(glbPurchCashRegisterNum) = ZReport_CashRegisterID
                                                If glbPurchZlvl <> "" Then NewPurchaseRow(glbPurchZlvl) = ZReport_ZLevel
                                                If glbPurchZsDate <> "" Then NewPurchaseRow(glbPurchZsDate) = Date.ParseExact(ZReport_ZDate, "dd.MM.yyyy", CultureInfo.InvariantCulture)
                                                If glbPurchZNum <> "" Then NewPurchaseRow(glbPurchZNum) = ZReport_ZNum
                                                If glbPurchProductID <> "" Then NewPurchaseRow(glbPurchProductID) = CInt(ProductIDList(IDCount))
                                                If glbPurchProductName <> "" Then NewPurchaseRow(glbPurchProductName) = ProductTitleList(IDCount)
                                                If glbPurchQuantity <> "" Then NewPurchaseRow(glbPurchQuantity) = CInt(ProductKolicinaList(IDCount))
                                                ' The price text was written in the current culture,
                                                ' for example "9.00" from the F2 formatting. The dot
                                                ' replacement keeps CDbl working if the text still
                                                ' contains a dot.
                                                If glbPurchFullPrice <> "" Then NewPurchaseRow(glbPurchFullPrice) = CDbl(FullPriceList(IDCount).Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                                                If glbPurchVAT <> "" Then NewPurchaseRow(glbPurchVAT) = CInt(ProductVATList(IDCount))
                                                If glbPurchPaymentMethod <> "" Then NewPurchaseRow(glbPurchPaymentMethod) = PaymentMethod
                                                If glbPurchCustomerAcc <> "" Then NewPurchaseRow(glbPurchCustomerAcc) = CustomerAcc
                                                If glbPurchWaiter <> "" Then NewPurchaseRow(glbPurchWaiter) = Waiter
                                                If glbPurchMagneticKey <> "" Then NewPurchaseRow(glbPurchMagneticKey) = MagneticKey
                                                If glbPurchOrderDateTime <> "" Then NewPurchaseRow(glbPurchOrderDateTime) = Date.ParseExact(OrderDateTime, "dd-MM-yy HH:mm", CultureInfo.InvariantCulture)
                                                If glbPurchOrderSN <> "" Then NewPurchaseRow(glbPurchOrderSN) = OrderSN
                                                If glbPurchFreeProdID <> "" Then NewPurchaseRow(glbPurchFreeProdID) = CInt(FreeProductIDList(IDCount))
                                                If glbPurchTable <> "" Then NewPurchaseRow(glbPurchTable) = Table
                                                If glbPurchDiscountID <> "" Then NewPurchaseRow(glbPurchDiscountID) = ItemDiscountID(IDCount)
                                                If glbPurchCustomerCard <> "" Then NewPurchaseRow(glbPurchCustomerCard) = isCustomerCard

                                                ' The row is only added to the in-memory table. It
                                                ' reaches the database when the purchase adapter's
                                                ' Update runs after the file.
                                                dsSelData.Tables(DataBaseTables(DataBaseTablesNum.TablePurchased)).Rows.Add(NewPurchaseRow)
                                            Next
                                        End If

                                        ' Deleted rows carry the same Z report and header values,
                                        ' but no VAT, payment method, free-product ID or discount
                                        ' ID.
                                        If D_DeletedProductIDList.Count > 0 Then

                                            For IDDeletedCount = 0 To D_DeletedProductIDList.Count - 1
                                                If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                                    MsgBox(".-= Deleted =-. " & "y=" & CStr(y) & vbCrLf & "StoreNum=" & CStr(ZReport_StoreNum) & vbCrLf & "CashRegisterID=" & CStr(ZReport_CashRegisterID) & vbCrLf & "Zlvl=" & CStr(ZReport_ZLevel) & vbCrLf & "ZDateTime: " & ZReport_ZDate & vbCrLf & "ZNum=" & CStr(ZReport_ZNum) & vbCrLf & "ProductID =" & D_DeletedProductIDList(IDDeletedCount) & vbCrLf & "Product Title=" & D_DeletedProductTitle(IDDeletedCount) & vbCrLf & "Quantity: " & D_DeletedProductKolicinaList(IDDeletedCount) & vbCrLf & "FullPrice=" & D_DeletedFullPriceList(IDDeletedCount) & vbCrLf & "CustomerAcc =" & CStr(CustomerAcc) & vbCrLf & "Server =" & Waiter & vbCrLf & "MagneticKey =" & MagneticKey & vbCrLf & "OrderDateTime=" & OrderDateTime & vbCrLf & "OrderSN=" & OrderSN & vbCrLf & "Table: " & Table)
                                                End If
                                                RowCountDel += 1

                                                NewDeletedRow = dsDelData.Tables(DataBaseTables(DataBaseTablesNum.TableDeleted)).NewRow

                                                If glbDelStoreNum <> "" Then NewDeletedRow(glbDelStoreNum) = ZReport_StoreNum
                                                If glbDelCashRegisterNum <> "" Then NewDeletedRow(glbDelCashRegisterNum) = ZReport_CashRegisterID
                                                If glbDelZlvl <> "" Then NewDeletedRow(glbDelZlvl) = ZReport_ZLevel
                                                If glbDelZsDate <> "" Then NewDeletedRow(glbDelZsDate) = Date.ParseExact(ZReport_ZDate, "dd.MM.yyyy", CultureInfo.InvariantCulture)
                                                If glbDelZNum <> "" Then NewDeletedRow(glbDelZNum) = ZReport_ZNum
                                                If glbDelProductID <> "" Then NewDeletedRow(glbDelProductID) = CInt(D_DeletedProductIDList(IDDeletedCount))
                                                If glbDelProductName <> "" Then NewDeletedRow(glbDelProductName) = D_DeletedProductTitle(IDDeletedCount)
                                                If glbDelQuantity <> "" Then NewDeletedRow(glbDelQuantity) = CInt(D_DeletedProductKolicinaList(IDDeletedCount))
                                                If glbDelFullPrice <> "" Then NewDeletedRow(glbDelFullPrice) = CDbl(D_DeletedFullPriceList(IDDeletedCount).Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                                                If glbDelCustomerAcc <> "" Then NewDeletedRow(glbDelCustomerAcc) = CustomerAcc
                                                If glbDelWaiter <> "" Then NewDeletedRow(glbDelWaiter) = Waiter
                                                If glbDelMagneticKey <> "" Then NewDeletedRow(glbDelMagneticKey) = MagneticKey
                                                If glbDelOrderDateTime <> "" Then NewDeletedRow(glbDelOrderDateTime) = Date.ParseExact(OrderDateTime, "dd-MM-yy HH:mm", CultureInfo.InvariantCulture)
                                                If glbDelOrderSN <> "" Then NewDeletedRow(glbDelOrderSN) = OrderSN
                                                If glbDelTable <> "" Then NewDeletedRow(glbDelTable) = Table

                                                dsDelData.Tables(DataBaseTables(DataBaseTablesNum.TableDeleted)).Rows.Add(NewDeletedRow)
                                            Next
                                        End If

                                        ' Returned rows match the deleted rows and also carry the
                                        ' discarded value. That value is read by the same index as
                                        ' the other returned lists.
                                        If L_ReturnedProductIDList.Count > 0 Then

                                            For IDReturnedCount = 0 To L_ReturnedProductIDList.Count - 1
                                                If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                                    MsgBox(".-= Returned =-. y=" & CStr(y) & vbCrLf & "StoreNum:" & CStr(ZReport_StoreNum) & vbCrLf & "CashRegisterID:" & CStr(ZReport_CashRegisterID) & vbCrLf & "Zlvl=" & CStr(ZReport_ZLevel) & vbCrLf & "ZDateTime: " & ZReport_ZDate & vbCrLf & "ZNum=" & CStr(ZReport_ZNum) & vbCrLf & "ProductID =" & L_ReturnedProductIDList(IDReturnedCount) & vbCrLf & "Product Title=" & L_ReturnedProductTitle(IDReturnedCount) & vbCrLf & "Quantity: " & L_ReturnedProductKolicinaList(IDReturnedCount) & vbCrLf & "FullPrice=" & L_ReturnedFullPriceList(IDReturnedCount) & vbCrLf & "CustomerAcc =" & CStr(CustomerAcc) & vbCrLf & "Server =" & Waiter & vbCrLf & "MagneticKey =" & MagneticKey & vbCrLf & "OrderDateTime=" & OrderDateTime & vbCrLf & "OrderSN=" & OrderSN + vbCrLf & "Table: " & CStr(Table) + vbCrLf & "Discarded: " & L_ReturnedDiscardedList(IDReturnedCount))
                                                End If

                                                RowCountRet += 1
                                                NewReturnedRow = dsReturnData.Tables(DataBaseTables(DataBaseTablesNum.TableReturned)).NewRow

                                                If glbRetStoreNum <> "" Then NewReturnedRow(glbRetStoreNum) = ZReport_StoreNum
                                                If glbRetCashRegisterNum <> "" Then NewReturnedRow(glbRetCashRegisterNum) = ZReport_CashRegisterID
                                                If glbRetZlvl <> "" Then NewReturnedRow(glbRetZlvl) = ZReport_ZLevel
                                                If glbRetZsDate <> "" Then NewReturnedRow(glbRetZsDate) = Date.ParseExact(ZReport_ZDate, "dd.MM.yyyy", CultureInfo.InvariantCulture)
                                                If glbRetZNum <> "" Then NewReturnedRow(glbRetZNum) = ZReport_ZNum
                                                If glbRetProductID <> "" Then NewReturnedRow(glbRetProductID) = CInt(L_ReturnedProductIDList(IDReturnedCount))
                                                If glbRetProductName <> "" Then NewReturnedRow(glbRetProductName) = L_ReturnedProductTitle(IDReturnedCount)
                                                If glbRetQuantity <> "" Then NewReturnedRow(glbRetQuantity) = CInt(L_ReturnedProductKolicinaList(IDReturnedCount))
                                                If glbRetFullPrice <> "" Then NewReturnedRow(glbRetFullPrice) = CDbl(L_ReturnedFullPriceList(IDReturnedCount).Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                                                If glbRetCustomerAcc <> "" Then NewReturnedRow(glbRetCustomerAcc) = CustomerAcc
                                                If glbRetWaiter <> "" Then NewReturnedRow(glbRetWaiter) = Waiter
                                                If glbRetMagneticKey <> "" Then NewReturnedRow(glbRetMagneticKey) = MagneticKey
                                                If glbRetOrderDateTime <> "" Then NewReturnedRow(glbRetOrderDateTime) = Date.ParseExact(OrderDateTime, "dd-MM-yy HH:mm", CultureInfo.InvariantCulture)
                                                If glbRetOrderSN <> "" Then NewReturnedRow(glbRetOrderSN) = OrderSN
                                                If glbRetTable <> "" Then NewReturnedRow(glbRetTable) = Table
                                                If glbRetDiscarded <> "" Then NewReturnedRow(glbRetDiscarded) = CInt(L_ReturnedDiscardedList(IDReturnedCount))

                                                dsReturnData.Tables(DataBaseTables(DataBaseTablesNum.TableReturned)).Rows.Add(NewReturnedRow)
                                            Next
                                        End If

                                        ' All three discount lists must have at least as many
                                        ' entries as DiscountFullPriceList, because the rows read
                                        ' them by the same index.
                                        If DiscountFullPriceList.Count > 0 Then

                                            ' Discount rows are written by index from
                                            ' DiscountFullPriceList, DiscountID and DiscountVATList together.
                                            For LastDiscountIDcount = 0 To DiscountFullPriceList.Count - 1
                                                If frmMain.BETA = True AndAlso frmMain.Verbose Then
                                                    MsgBox(".-= Discount =-. y=" & CStr(y) & vbCrLf & "StoreNum:" & CStr(ZReport_StoreNum) & vbCrLf & "CashRegisterID:" & CStr(ZReport_CashRegisterID) & vbCrLf & "Zlvl=" & CStr(ZReport_ZLevel) & vbCrLf & "ZDate: " & ZReport_ZDate & vbCrLf & "Payment Method: " & CStr(PaymentMethod) & vbCrLf & "FullPrice=" & CStr(DiscountFullPriceList(LastDiscountIDcount)))
                                                End If
                                                RowCountDisc += 1
                                                NewDiscountRow = dsDiscountData.Tables(DataBaseTables(DataBaseTablesNum.TableDiscounts)).NewRow

                                                If glbDiscDiscountID <> "" Then NewDiscountRow(glbDiscDiscountID) = DiscountID(LastDiscountIDcount)
                                                If glbDiscZNum <> "" Then NewDiscountRow(glbDiscZNum) = ZReport_ZNum
                                                If glbDiscStoreNum <> "" Then NewDiscountRow(glbDiscStoreNum) = ZReport_StoreNum
                                                If glbDiscCashRegisterNum <> "" Then NewDiscountRow(glbDiscCashRegisterNum) = ZReport_CashRegisterID
                                                If glbDiscZlvl <> "" Then NewDiscountRow(glbDiscZlvl) = ZReport_ZLevel
                                                If glbDiscZsDate <> "" Then NewDiscountRow(glbDiscZsDate) = Date.ParseExact(ZReport_ZDate, "dd.MM.yyyy", CultureInfo.InvariantCulture)
                                                ' The VAT column gets the stored text: "-1" when no
                                                ' VAT line was found, "0" for other discount codes,
                                                ' or the last item's VAT for item discounts.
                                                If glbDiscVAT <> "" Then NewDiscountRow(glbDiscVAT) = DiscountVATList(LastDiscountIDcount)
                                                If glbDiscPaymentMethod <> "" Then NewDiscountRow(glbDiscPaymentMethod) = PaymentMethod
                                                If glbDiscFullPrice <> "" Then NewDiscountRow(glbDiscFullPrice) = DiscountFullPriceList(LastDiscountIDcount)
                                                If glbDiscServer <> "" Then NewDiscountRow(glbDiscServer) = Waiter
                                                If glbDiscMagneticKey <> "" Then NewDiscountRow(glbDiscMagneticKey) = MagneticKey
                                                If glbDiscOrderDateTime <> "" Then NewDiscountRow(glbDiscOrderDateTime) = Date.ParseExact(OrderDateTime, "dd-MM-yy HH:mm", CultureInfo.InvariantCulture)
                                                If glbDiscOrderSN <> "" Then NewDiscountRow(glbDiscOrderSN) = OrderSN
                                                If glbDiscTable <> "" Then NewDiscountRow(glbDiscTable) = Table

                                                dsDiscountData.Tables(DataBaseTables(DataBaseTablesNum.TableDiscounts)).Rows.Add(NewDiscountRow)
                                            Next

                                        End If

                                        ' Resets everything collected for this receipt, including
                                        ' the deleted, returned and discount lists. Only the Z
                                        ' report values and the row counters carry on to the next
                                        ' receipt.
                                        PaymentMethod = 0
                                        CustomerAcc = 0
                                        Waiter = 0
                                        MagneticKey = 0
                                        isCustomerCard = False
                                        DeletedProductFound = False
                                        ReturnedProductFound = False
                                        OrderDateTime = ""
                                        OrderSN = ""
                                        Table = 0
                                        FreeProductIDList.Clear()
                                        ProductIDList.Clear()
                                        ProductKolicinaList.Clear()
                                        FullPriceList.Clear()
                                        ProductVATList.Clear()
                                        ProductTitleList.Clear()
                                        ItemDiscountID.Clear()

                                        D_DeletedProductIDList.Clear()
                                        D_DeletedProductKolicinaList.Clear()
                                        D_DeletedFullPriceList.Clear()
                                        D_DeletedProductTitle.Clear()

                                        L_ReturnedProductIDList.Clear()
                                        L_ReturnedProductKolicinaList.Clear()
                                        L_ReturnedFullPriceList.Clear()
                                        L_ReturnedProductTitle.Clear()
                                        L_ReturnedDiscardedList.Clear()

                                        DiscountVATList.Clear()
                                        DiscountFullPriceList.Clear()
                                        DiscountID.Clear()

                                    Else
                                        ' This is the order-end line skipped after a B line. It
                                        ' clears SkipNextOrderEnd only, so anything collected since
                                        ' stays in the lists and is written at the following order
                                        ' end.
                                        SkipNextOrderEnd = False
                                    End If
                                End If

                            Next

                            ' The target path is formed by direct concatenation, so
                            ' strAlreadyLoadedZpath must end with a path separator. An existing
                            ' copy is kept and not overwritten.
                            If Not File.Exists(strAlreadyLoadedZpath & FileName & FileExt) Then
                                ' Copying the already loaded z report file to directory ...
                                System.IO.File.Copy(strSelectedZFiles(countZFiles), strAlreadyLoadedZpath & FileName & FileExt)

                            End If

                            ' The backup copy follows the same rules: strBackupDir must end with a
                            ' separator, and an existing file is left as it is.
                            If Not File.Exists(strBackupDir & FileName & FileExt) Then
                                ' Copying the already loaded z report file to directory ...
                                File.Copy(strSelectedZFiles(countZFiles), strBackupDir & FileName & FileExt)

                            End If

                            ' Ovo je bilo koje stozer fajl-ove moveovao, a sada samo brise.
                            If rdbYesMoveZ.Checked = True Then
                                System.IO.File.Delete(strSelectedZFiles(countZFiles))
                            End If
                        End If

                        ' Marks the current file's progress as complete before the database is
                        ' written.
                        SetPBFileMarquee(100)

                        ' Each adapter's Update pushes the rows added in memory as INSERTs. It
                        ' runs only when that table's counter shows new rows. A failure here stops
                        ' the remaining files in the Catch.
                        If Row_Count_Purch > 0 Then daSelectAllQuery.Update(dsSelData, DataBaseTables(DataBaseTablesNum.TablePurchased))
                        If RowCountDel > 0 Then daDel.Update(dsDelData, DataBaseTables(DataBaseTablesNum.TableDeleted))
                        If RowCountRet > 0 Then daReturn.Update(dsReturnData, DataBaseTables(DataBaseTablesNum.TableReturned))
                        If RowCountDisc > 0 Then daDiscount.Update(dsDiscountData, DataBaseTables(DataBaseTablesNum.TableDiscounts))
                    End If
                Next
            Else
                ' The only non-error result. It is set when there is nothing to load.
                e.Result = strLanguage_LoadReceiptToDB(59)
            End If
        Catch ex As Exception
            ' Any exception thrown during connection, parsing, date conversion, file copy or
            ' Update lands here. The loop stops at that point, and rows already written by earlier
            ' Update calls stay in the database.
            objConnection.Close()
            ' The error message becomes the worker's result so that the completion handler can
            ' show it, and a crash file is also written.
            e.Result = ex.Message
            CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
