''' <summary>
''' Holds application-wide state shared by the Z-file loading and statistics code: lists of settings
''' per POS kind, the values picked out of them for the active kind and currency, folder and .ini
''' paths, and the database column names used to build SELECT field lists. SetCurrentPOSVariables
''' and SetCurrentCurrencySymbol copy one indexed entry into the Cur* fields, so they must be called
''' again whenever POSKindNum or CurrentCurrencyNum changes. LoadDatabaseTableItemsNames reads seven
''' table .ini files and fills the glb* column fields and one comma-separated field list per table.
''' ZFileDate cuts a fixed slice from a file name, and RestoreZpath resets a load form's receipt
''' path and the two matching settings entries.
''' </summary>
Module modGlobal

#Region "DATABASE"

    ''' <summary>
    ''' Boolean flag that starts as False; nothing in this module reads or writes it, so its meaning
    ''' rests entirely with the code that sets it.
    ''' </summary>
    Public glbAutoLoadToDbInProgress As Boolean

    ''' <summary>
    ''' Six slots that each start as an empty string rather than Nothing, so callers can compare or
    ''' concatenate any slot before a real value is assigned.
    ''' </summary>
    Public GNumbers As String() = {"", "", "", "", "", ""}

    ''' <summary>
    ''' Declared without New, so it stays Nothing until it is assigned, and calling
    ''' SetCurrentCurrencySymbol before then throws a NullReferenceException.
    ''' </summary>
    Public CurrencySymbols As List(Of List(Of String))
    ''' <summary>
    ''' Index into CurrencySymbols(0), applied by SetCurrentCurrencySymbol. Changing this value
    ''' alone does not update CurCurrencySymbol.
    ''' </summary>
    Public CurrentCurrencyNum As Integer = 0
    ''' <summary>
    ''' Cached result of SetCurrentCurrencySymbol; it stays Nothing until that method has run at
    ''' least once.
    ''' </summary>
    Public CurCurrencySymbol As String

    ''' <summary>
    ''' Index of the active POS kind, used by SetCurrentPOSVariables as the index into every
    ''' per-kind list; 0 selects the first kind, and every such list must hold an entry at this
    ''' index.
    ''' </summary>
    Public POSKindNum As Integer = 0
    Public POSKindNames As New List(Of String)
    ''' <summary>
    ''' Created as an empty outer list; none of its inner lists are created here.
    ''' </summary>
    Public ZsFileExt As New List(Of List(Of String))

    ''' <summary>
    ''' Each of these string lists, down to OrderEnd, is created empty when the module initializes,
    ''' so callers can Add to them or read Count without a Nothing check.
    ''' </summary>
    Public A_Product As New List(Of String)
    Public G_FreeProduct As New List(Of String)
    Public L_ReturnedProduct As New List(Of String)
    Public K_DeletedProduct As New List(Of String)

    Public X_Discount As New List(Of String)
    Public x_VAT As New List(Of String)

    Public B_Command As New List(Of String)
    Public C_CustomerAcc As New List(Of String)
    Public F_CustomerCard As New List(Of String)
    Public R_PaymentMethod As New List(Of String)

    Public MinusD_DirectPay As New List(Of String)
    Public MinusN_OrderPay As New List(Of String)
    Public OrderEnd As New List(Of String)

    ''' <summary>
    ''' The arrays and lists from here down to CurrentValidDiscountID are declared without New and
    ''' stay Nothing until assigned, unlike the lists above.
    ''' </summary>
    Public FreeProductGNum As Int32()
    Public GlobalDiscountNum As List(Of Integer)
    Public ProductDiscountNum As List(Of Integer)
    Public PriceDiscountNum As List(Of Integer)
    ''' <summary>
    ''' The outer index is the POS kind; SetCurrentPOSVariables copies the inner list at POSKindNum
    ''' into CurVAT_IDs. VAT_Percents and ValidDiscountIDs use the same layout.
    ''' </summary>
    Public VAT_IDs As List(Of List(Of String))
    ''' <summary>
    ''' An array snapshot made by ToArray, so later edits to VAT_IDs do not reach it until
    ''' SetCurrentPOSVariables runs again.
    ''' </summary>
    Public CurVAT_IDs As String()
    Public VAT_Percents As List(Of List(Of Integer))
    Public CurVAT_Percents As Integer()
    Public ValidDiscountIDs As List(Of List(Of String))
    Public CurValidDiscountIDs As String()
    Public CurrentValidDiscountID As String

    ''' <summary>
    ''' One integer per POS kind, read at POSKindNum into CurIPaidInCash; iPaidByEcCard and
    ''' iPaidByGiftCoupon follow the same pattern.
    ''' </summary>
    Public iPaidInCash As List(Of Integer)
    Public CurIPaidInCash As Integer
    Public iPaidByEcCard As List(Of Integer)
    Public CurIPaidByEcCard As Integer
    Public iPaidByGiftCoupon As List(Of Integer)
    Public CurIPaidByGiftCoupon As Integer

    ''' <summary>
    ''' Declared with no initial value, so it is Nothing until assigned; the default path is
    ''' computed separately in strDefAlreadyLoadedZpath.
    ''' </summary>
    Public strAlreadyLoadedZpath As String


    ''' <summary>
    ''' Copies the POSKindNum entry of all six per-kind collections into the matching Cur fields.
    ''' Each collection must already be assigned and hold an element at POSKindNum. Otherwise a
    ''' NullReferenceException or ArgumentOutOfRangeException stops the copy partway, leaving the
    ''' earlier Cur fields updated and the later ones stale. Example: with POSKindNum = 1 and
    ''' VAT_Percents = {{19, 7}, {20, 10}}, CurVAT_Percents becomes a new array {20, 10}.
    ''' </summary>
    Public Sub SetCurrentPOSVariables()
        ' ToArray builds a separate array, so callers may change the Cur arrays without altering
        ' the stored per-kind lists.
        CurVAT_IDs = VAT_IDs(POSKindNum).ToArray
        CurVAT_Percents = VAT_Percents(POSKindNum).ToArray
        CurValidDiscountIDs = ValidDiscountIDs(POSKindNum).ToArray
        ' Integers are copied by value; a later change to iPaidInCash(POSKindNum) only shows up
        ' here after another call.
        CurIPaidInCash = iPaidInCash(POSKindNum)
        CurIPaidByEcCard = iPaidByEcCard(POSKindNum)
        CurIPaidByGiftCoupon = iPaidByGiftCoupon(POSKindNum)
    End Sub

    ''' <summary>
    ''' Only row 0 of CurrencySymbols is ever read. Example: with row 0 = {"€", "$"} and
    ''' CurrentCurrencyNum = 1, the result is "$". An index at or beyond the row's Count throws
    ''' ArgumentOutOfRangeException and leaves CurCurrencySymbol unchanged.
    ''' </summary>
    Public Sub SetCurrentCurrencySymbol()
        CurCurrencySymbol = CurrencySymbols(0)(CurrentCurrencyNum)
    End Sub

#End Region

#Region "DATABASE" 'general

    ''' <summary>
    ''' Module field initializers run once, when the module is first used. This path, and the others
    ''' built from strRoot or strSettingsPath, therefore keep the values those had at that moment
    ''' and ignore later changes. The trailing backslash lets file names be appended directly.
    ''' </summary>
    Public strDefZPath As String = strRoot & "Z\"
    ''' <summary>
    ''' Working Z folder; it has no initializer, so it is Nothing until assigned, while strDefZPath
    ''' always holds the default.
    ''' </summary>
    Public strZPath As String

    Public strDefAlreadyLoadedZpath As String = strRoot & "Already Loaded Zs\"

    ''' <summary>
    ''' Built from the current user's Documents folder plus a fixed subfolder, ending in a backslash
    ''' so file names can be appended directly.
    ''' </summary>
    Public strDataDir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Ultra PoS\"

#End Region

#Region "DATABASE" 'TablePurchased.ini

    ''' <summary>
    ''' LoadDatabaseTableItemsNames rebuilds each Db*FieldsToSelect string as a comma-separated list
    ''' of "Table.Column" entries ending in one space, ready to sit between SELECT and FROM.
    ''' </summary>
    Public DbPurchFieldsToSelect As String
    Public DbDelFieldsToSelect As String
    Public DbRetFieldsToSelect As String
    Public DbProdsFieldsToSelect As String
    Public DbCustFieldsToSelect As String
    Public DbDiscFieldsToSelect As String
    Public DbWaiFieldsToSelect As String

    ''' <summary>
    ''' Private buffers for the lines of each table .ini file; LoadDatabaseTableItemsNames passes
    ''' them to ReadFile and then searches them with FindInLst.
    ''' </summary>
    Private lstTablePurchasedItems As New List(Of String)
    Private lstTableDeletedItems As New List(Of String)
    Private lstTableReturnedItems As New List(Of String)
    Private lstTableProductsItems As New List(Of String)
    Private lstTableCustomerItems As New List(Of String)
    Private lstTableDiscountsItems As New List(Of String)
    Private lstTableWaitersItems As New List(Of String)

    ''' <summary>
    ''' Full paths of the seven .ini files whose "Key=" lines name the database column for each
    ''' item; they are fixed when the module initializes.
    ''' </summary>
    Public strTableDeletedIniFile As String = strSettingsPath & "TableDeleted.ini"
    Public strTablePurchasedIniFile As String = strSettingsPath & "TablePurchased.ini"
    Public strTableReturnedIniFile As String = strSettingsPath & "TableReturned.ini"
    Public strTableProductsIniFile As String = strSettingsPath & "TableProducts.ini"
    Public strTableCustomersIniFile As String = strSettingsPath & "TableCustomers.ini"
    Public strTableDiscountIniFile As String = strSettingsPath & "TableDiscounts.ini"
    Public strTableWaiterIniFile As String = strSettingsPath & "TableWaiters.ini"

    ''' <summary>
    ''' Counters of open statistics forms, starting at 0; nothing in this module changes them.
    ''' </summary>
    Public StatGeneralFormsOpen As Integer
    Public StatZTotalFormsOpen As Integer
    Public StatZTodayFormsOpen As Integer

    Public ProductsStatFormsOpen As Integer
    Public FreeProductStatFormsOpen As Integer
    Public OrderStatFormsOpen As Integer


    Public AlwaysIgnoreAlreadyUploadedFiles As Boolean


    ''' <summary>
    ''' Reads the seven table .ini files in a fixed order. For each key it stores the column name in
    ''' a glb* field and appends "Table.Column, " to that table's field list. Columns appear in the
    ''' order of the checks below, not the order of lines in a file. At the end each list loses its
    ''' trailing comma. A list with no columns raises a message box built from
    ''' ErrorMessageNoFieldsForSelection and the .ini path, and the method carries on without
    ''' throwing.
    ''' </summary>
    Public Sub LoadDatabaseTableItemsNames(ErrorMessageNoFieldsForSelection As String)


        '*****************************
        '*** TablePurchased items ****
        '*****************************

        ReadFile(strTablePurchasedIniFile, lstTablePurchasedItems, "ReadToEnd", False, 1)

        ' Cleared before appending so a repeated call does not add the columns a second time; each
        ' Db*FieldsToSelect reset below does the same for its table.
        DbPurchFieldsToSelect = ""
        ' When FindInLst returns an empty string, the column is left out of the list and
        ' glbPurchStoreNum keeps that empty string. Every block below follows the same pattern
        ' with its own key and field.
        glbPurchStoreNum = FindInLst(lstTablePurchasedItems, "Store Number=", "", True)
        If glbPurchStoreNum <> "" Then
            ' Example: a table named T and a column named S append "T.S, ". The table prefix keeps
            ' the column unambiguous if a query names several tables.
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchStoreNum & ", "
        End If

        glbPurchCashRegisterNum = FindInLst(lstTablePurchasedItems, "Cash Register Number=", "", True)
        If glbPurchCashRegisterNum <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchCashRegisterNum & ", "
        End If
        glbPurchZlvl = FindInLst(lstTablePurchasedItems, "Z's level=", "", True)
        If glbPurchZlvl <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchZlvl & ", "
        End If

        glbPurchZsDate = FindInLst(lstTablePurchasedItems, "Z's Date=", "", True)
        If glbPurchZsDate <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchZsDate & ", "
        End If
        glbPurchZNum = FindInLst(lstTablePurchasedItems, "Z's Number=", "", True)
        If glbPurchZNum <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchZNum & ", "
        End If

        glbPurchProductID = FindInLst(lstTablePurchasedItems, "Product ID=", "", True)
        If glbPurchProductID <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchProductID & ", "
        End If
        glbPurchProductName = FindInLst(lstTablePurchasedItems, "Product Name=", "", True)
        If glbPurchProductName <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchProductName & ", "
        End If
        glbPurchQuantity = FindInLst(lstTablePurchasedItems, "Quantity=", "", True)
        If glbPurchQuantity <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchQuantity & ", "
        End If

        glbPurchFullPrice = FindInLst(lstTablePurchasedItems, "Full Price=", "", True)
        If glbPurchFullPrice <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchFullPrice & ", "
        End If
        glbPurchVAT = FindInLst(lstTablePurchasedItems, "VAT=", "", True)
        If glbPurchVAT <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchVAT & ", "
        End If
        glbPurchPaymentMethod = FindInLst(lstTablePurchasedItems, "Payment Method Number=", "", True)
        If glbPurchPaymentMethod <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchPaymentMethod & ", "
        End If

        glbPurchCustomerAcc = FindInLst(lstTablePurchasedItems, "Customer Acc Number=", "", True)
        If glbPurchCustomerAcc <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchCustomerAcc & ", "
        End If
        glbPurchWaiter = FindInLst(lstTablePurchasedItems, "Server/Waiter Number=", "", True)
        If glbPurchWaiter <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchWaiter & ", "
        End If
        glbPurchMagneticKey = FindInLst(lstTablePurchasedItems, "Magnetic Key Number=", "", True)
        If glbPurchMagneticKey <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchMagneticKey & ", "
        End If

        glbPurchOrderDateTime = FindInLst(lstTablePurchasedItems, "Order's Date Time=", "", True)
        If glbPurchOrderDateTime <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchOrderDateTime & ", "
        End If
        glbPurchOrderSN = FindInLst(lstTablePurchasedItems, "Order's S/N=", "", True)
        If glbPurchOrderSN <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchOrderSN & ", "
        End If

        glbPurchFreeProdID = FindInLst(lstTablePurchasedItems, "Free Product ID/Number=", "", True)
        If glbPurchFreeProdID <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchFreeProdID & ", "
        End If
        glbPurchTable = FindInLst(lstTablePurchasedItems, "Table Number=", "", True)
        If glbPurchTable <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchTable & ", "
        End If
        glbPurchDiscountID = FindInLst(lstTablePurchasedItems, "Discount ID/Num=", "", True)
        If glbPurchDiscountID <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchDiscountID & ", "
        End If

        glbPurchCustomerCard = FindInLst(lstTablePurchasedItems, "Customer Card (Boolean)=", "", True)
        If glbPurchCustomerCard <> "" Then
            DbPurchFieldsToSelect += DataBaseTables(DataBaseTablesNum.TablePurchased) & "." & glbPurchCustomerCard & ", "
        End If


        '*****************************
        '*** TableDeleted items ******
        '*****************************

        ReadFile(strTableDeletedIniFile, lstTableDeletedItems, "ReadToEnd", False, 1)

        DbDelFieldsToSelect = ""
        ' The deleted-items file is searched for the same keys as the purchased one except VAT,
        ' payment method, free product, discount and customer card, so those columns never appear
        ' in DbDelFieldsToSelect.
        glbDelStoreNum = FindInLst(lstTableDeletedItems, "Store Number=", "", True)
        If glbDelStoreNum <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelStoreNum & ", "
        End If
        glbDelCashRegisterNum = FindInLst(lstTableDeletedItems, "Cash Register Number=", "", True)
        If glbDelCashRegisterNum <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelCashRegisterNum & ", "
        End If
        glbDelZlvl = FindInLst(lstTableDeletedItems, "Z's level=", "", True)
        If glbDelZlvl <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelZlvl & ", "
        End If
        glbDelZsDate = FindInLst(lstTableDeletedItems, "Z's Date=", "", True)
        If glbDelZsDate <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelZsDate & ", "
        End If
        glbDelZNum = FindInLst(lstTableDeletedItems, "Z's Number=", "", True)
        If glbDelZNum <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelZNum & ", "
        End If

        glbDelProductID = FindInLst(lstTableDeletedItems, "Product ID=", "", True)
        If glbDelProductID <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelProductID & ", "
        End If
        glbDelProductName = FindInLst(lstTableDeletedItems, "Product Name=", "", True)
        If glbDelProductName <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelProductName & ", "
        End If
        glbDelQuantity = FindInLst(lstTableDeletedItems, "Quantity=", "", True)
        If glbDelQuantity <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelQuantity & ", "
        End If
        glbDelFullPrice = FindInLst(lstTableDeletedItems, "Full Price=", "", True)
        If glbDelFullPrice <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelFullPrice & ", "
        End If

        glbDelCustomerAcc = FindInLst(lstTableDeletedItems, "Customer Acc Number=", "", True)
        If glbDelCustomerAcc <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelCustomerAcc & ", "
        End If
        glbDelWaiter = FindInLst(lstTableDeletedItems, "Server/Waiter Number=", "", True)
        If glbDelWaiter <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelWaiter & ", "
        End If
        glbDelMagneticKey = FindInLst(lstTableDeletedItems, "Magnetic Key Number=", "", True)
        If glbDelMagneticKey <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelMagneticKey & ", "
        End If

        glbDelOrderDateTime = FindInLst(lstTableDeletedItems, "Order's Date Time=", "", True)
        If glbDelOrderDateTime <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelOrderDateTime & ", "
        End If
        glbDelOrderSN = FindInLst(lstTableDeletedItems, "Order's S/N=", "", True)
        If glbDelOrderSN <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelOrderSN & ", "
        End If

        glbDelTable = FindInLst(lstTableDeletedItems, "Table Number=", "", True)
        If glbDelTable <> "" Then
            DbDelFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDeleted) & "." & glbDelTable & ", "
        End If


        '*****************************
        '*** TableReturned items *****
        '*****************************

        ReadFile(strTableReturnedIniFile, lstTableReturnedItems, "ReadToEnd", False, 1)

        DbRetFieldsToSelect = ""
        ' The returned-items keys match the deleted-items set, plus one extra key for discarded
        ' products at the end.
        glbRetStoreNum = FindInLst(lstTableReturnedItems, "Store Number=", "", True)
        If glbRetStoreNum <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetStoreNum & ", "
        End If
        glbRetCashRegisterNum = FindInLst(lstTableReturnedItems, "Cash Register Number=", "", True)
        If glbRetCashRegisterNum <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetCashRegisterNum & ", "
        End If
        glbRetZlvl = FindInLst(lstTableReturnedItems, "Z's level=", "", True)
        If glbRetZlvl <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetZlvl & ", "
        End If
        glbRetZsDate = FindInLst(lstTableReturnedItems, "Z's Date=", "", True)
        If glbRetZsDate <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetZsDate & ", "
        End If
        glbRetZNum = FindInLst(lstTableReturnedItems, "Z's Number=", "", True)
        If glbRetZNum <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetZNum & ", "
        End If

        glbRetProductID = FindInLst(lstTableReturnedItems, "Product ID=", "", True)
        If glbRetProductID <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetProductID & ", "
        End If
        glbRetProductName = FindInLst(lstTableReturnedItems, "Product Name=", "", True)
        If glbRetProductName <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetProductName & ", "
        End If
        glbRetQuantity = FindInLst(lstTableReturnedItems, "Quantity=", "", True)
        If glbRetQuantity <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetQuantity & ", "
        End If
        glbRetFullPrice = FindInLst(lstTableReturnedItems, "Full Price=", "", True)
        If glbRetFullPrice <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetFullPrice & ", "
        End If

        glbRetCustomerAcc = FindInLst(lstTableReturnedItems, "Customer Acc Number=", "", True)
        If glbRetCustomerAcc <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetCustomerAcc & ", "
        End If
        glbRetWaiter = FindInLst(lstTableReturnedItems, "Server/Waiter Number=", "", True)
        If glbRetWaiter <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetWaiter & ", "
        End If
        glbRetMagneticKey = FindInLst(lstTableReturnedItems, "Magnetic Key Number=", "", True)
        If glbRetMagneticKey <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetMagneticKey & ", "
        End If

        glbRetOrderDateTime = FindInLst(lstTableReturnedItems, "Order's Date Time=", "", True)
        If glbRetOrderDateTime <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetOrderDateTime & ", "
        End If
        glbRetOrderSN = FindInLst(lstTableReturnedItems, "Order's S/N=", "", True)
        If glbRetOrderSN <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetOrderSN & ", "
        End If

        glbRetTable = FindInLst(lstTableReturnedItems, "Table Number=", "", True)
        If glbRetTable <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetTable & ", "
        End If
        ' Only the returned table looks up this key; it is the single column this list has beyond
        ' the deleted-table set.
        glbRetDiscarded = FindInLst(lstTableReturnedItems, "Discarded Products' ID=", "", True)
        If glbRetDiscarded <> "" Then
            DbRetFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableReturned) & "." & glbRetDiscarded & ", "
        End If


        '******************************
        '*** TableProducts items ******
        '******************************

        ReadFile(strTableProductsIniFile, lstTableProductsItems, "ReadToEnd", False, 1)

        DbProdsFieldsToSelect = ""
        ' The products file uses the key texts "Product's ID=" and "Product's Name=", not the
        ' "Product ID=" and "Product Name=" used by the purchase, deleted and returned files, so
        ' its lines must be written that way.
        glbProdsProductID = FindInLst(lstTableProductsItems, "Product's ID=", "", True)
        If glbProdsProductID <> "" Then
            DbProdsFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableProducts) & "." & glbProdsProductID & ", "
        End If
        glbProdsProductName = FindInLst(lstTableProductsItems, "Product's Name=", "", True)
        If glbProdsProductName <> "" Then
            DbProdsFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableProducts) & "." & glbProdsProductName & ", "
        End If
        ' "Group=" is also a customers key, but each file is searched in its own list, so the two
        ' lookups do not affect each other.
        glbProdsGroup = FindInLst(lstTableProductsItems, "Group=", "", True)
        If glbProdsGroup <> "" Then
            DbProdsFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableProducts) & "." & glbProdsGroup & ", "
        End If
        glbProdsSubGroup = FindInLst(lstTableProductsItems, "SubGroup=", "", True)
        If glbProdsSubGroup <> "" Then
            DbProdsFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableProducts) & "." & glbProdsSubGroup & ", "
        End If
        glbProdsPrice = FindInLst(lstTableProductsItems, "Price=", "", True)
        If glbProdsPrice <> "" Then
            DbProdsFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableProducts) & "." & glbProdsPrice & ", "
        End If


        '*******************************
        '*** TableCustomers items ******
        '*******************************

        ReadFile(strTableCustomersIniFile, lstTableCustomerItems, "ReadToEnd", False, 1)

        DbCustFieldsToSelect = ""
        ' The customers list holds only the columns found among these fourteen keys, in this
        ' order, whatever their order in the file.
        glbCustCustomerID = FindInLst(lstTableCustomerItems, "Customer's ID=", "", True)
        If glbCustCustomerID <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustCustomerID & ", "
        End If

        glbCustFinancialLimit = FindInLst(lstTableCustomerItems, "Financial Limit=", "", True)
        If glbCustFinancialLimit <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustFinancialLimit & ", "
        End If
        glbCustStatus = FindInLst(lstTableCustomerItems, "Status Number=", "", True)
        If glbCustStatus <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustStatus & ", "
        End If

        glbCustDiscountPercent = FindInLst(lstTableCustomerItems, "Discount Percent=", "", True)
        If glbCustDiscountPercent <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustDiscountPercent & ", "
        End If
        glbCustCardNumber = FindInLst(lstTableCustomerItems, "Card Number=", "", True)
        If glbCustCardNumber <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustCardNumber & ", "
        End If

        glbCustFirmName = FindInLst(lstTableCustomerItems, "Firm's Name=", "", True)
        If glbCustFirmName <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustFirmName & ", "
        End If
        glbCustAddress = FindInLst(lstTableCustomerItems, "Address=", "", True)
        If glbCustAddress <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustAddress & ", "
        End If
        glbCustCountry = FindInLst(lstTableCustomerItems, "Country=", "", True)
        If glbCustCountry <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustCountry & ", "
        End If
        glbCustCity = FindInLst(lstTableCustomerItems, "City=", "", True)
        If glbCustCity <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustCity & ", "
        End If
        glbCustZipCode = FindInLst(lstTableCustomerItems, "Zip Code=", "", True)
        If glbCustZipCode <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustZipCode & ", "
        End If
        glbCustPhoneNumber = FindInLst(lstTableCustomerItems, "Phone Number=", "", True)
        If glbCustPhoneNumber <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustPhoneNumber & ", "
        End If
        glbCustFaxNumber = FindInLst(lstTableCustomerItems, "Fax Number=", "", True)
        If glbCustFaxNumber <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustFaxNumber & ", "
        End If
        glbCustEmail = FindInLst(lstTableCustomerItems, "Email=", "", True)
        If glbCustEmail <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustEmail & ", "
        End If
        glbCustGroup = FindInLst(lstTableCustomerItems, "Group=", "", True)
        If glbCustGroup <> "" Then
            DbCustFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableCustomers) & "." & glbCustGroup & ", "
        End If


        '***************************
        '*** TableDiscounts items **
        '***************************

        ReadFile(strTableDiscountIniFile, lstTableDiscountsItems, "ReadToEnd", False, 1)

        DbDiscFieldsToSelect = ""
        ' Several discount keys use their own spellings, such as "Z Number=", "Payment Method=",
        ' "Server=", "Magnetic Key=", "Order DateTime=" and "Order's Serial Number=". Lines copied
        ' from TablePurchased.ini would not match them.
        glbDiscDiscountID = FindInLst(lstTableDiscountsItems, "Discount ID=", "", True)
        If glbDiscDiscountID <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscDiscountID & ", "
        End If
        glbDiscZNum = FindInLst(lstTableDiscountsItems, "Z Number=", "", True)
        If glbDiscZNum <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscZNum & ", "
        End If
        glbDiscStoreNum = FindInLst(lstTableDiscountsItems, "Store Number=", "", True)
        If glbDiscStoreNum <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscStoreNum & ", "
        End If
        glbDiscCashRegisterNum = FindInLst(lstTableDiscountsItems, "Cash Register Number=", "", True)
        If glbDiscCashRegisterNum <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscCashRegisterNum & ", "
        End If
        glbDiscZlvl = FindInLst(lstTableDiscountsItems, "Z's level=", "", True)
        If glbDiscZlvl <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscZlvl & ", "
        End If
        glbDiscZsDate = FindInLst(lstTableDiscountsItems, "Z's Date=", "", True)
        If glbDiscZsDate <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscZsDate & ", "
        End If
        glbDiscVAT = FindInLst(lstTableDiscountsItems, "VAT=", "", True)
        If glbDiscVAT <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscVAT & ", "
        End If
        glbDiscPaymentMethod = FindInLst(lstTableDiscountsItems, "Payment Method=", "", True)
        If glbDiscPaymentMethod <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscPaymentMethod & ", "
        End If
        glbDiscFullPrice = FindInLst(lstTableDiscountsItems, "Full Price=", "", True)
        If glbDiscFullPrice <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscFullPrice & ", "
        End If
        glbDiscServer = FindInLst(lstTableDiscountsItems, "Server=", "", True)
        If glbDiscServer <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscServer & ", "
        End If
        glbDiscMagneticKey = FindInLst(lstTableDiscountsItems, "Magnetic Key=", "", True)
        If glbDiscMagneticKey <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscMagneticKey & ", "
        End If
        glbDiscOrderDateTime = FindInLst(lstTableDiscountsItems, "Order DateTime=", "", True)
        If glbDiscOrderDateTime <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscOrderDateTime & ", "
        End If
        glbDiscOrderSN = FindInLst(lstTableDiscountsItems, "Order's Serial Number=", "", True)
        If glbDiscOrderSN <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscOrderSN & ", "
        End If
        glbDiscTable = FindInLst(lstTableDiscountsItems, "Table Number=", "", True)
        If glbDiscTable <> "" Then
            DbDiscFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableDiscounts) & "." & glbDiscTable & ", "
        End If


        '**************************
        '*** TableWaiters items ***
        '**************************

        ReadFile(strTableWaiterIniFile, lstTableWaitersItems, "ReadToEnd", False, 1)

        DbWaiFieldsToSelect = ""
        ' Filled from the "ID=" key; the waiter's own identifier comes from the separate "Waiter's
        ' ID=" key just below.
        glbWaiPrimaryKeyID = FindInLst(lstTableWaitersItems, "ID=", "", True)
        If glbWaiPrimaryKeyID <> "" Then
            DbWaiFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableWaiters) & "." & glbWaiPrimaryKeyID & ", "
        End If
        glbWaiWaiterID = FindInLst(lstTableWaitersItems, "Waiter's ID=", "", True)
        If glbWaiWaiterID <> "" Then
            DbWaiFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableWaiters) & "." & glbWaiWaiterID & ", "
        End If

        glbWaiStartTime = FindInLst(lstTableWaitersItems, "Work Begin Time=", "", True)
        If glbWaiStartTime <> "" Then
            DbWaiFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableWaiters) & "." & glbWaiStartTime & ", "
        End If

        glbWaiEndtime = FindInLst(lstTableWaitersItems, "Work End Time=", "", True)
        If glbWaiEndtime <> "" Then
            DbWaiFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableWaiters) & "." & glbWaiEndtime & ", "
        End If

        glbWaiBreakTime = FindInLst(lstTableWaitersItems, "Break Time=", "", True)
        If glbWaiBreakTime <> "" Then
            DbWaiFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableWaiters) & "." & glbWaiBreakTime & ", "
        End If

        glbWaiModifiedOn = FindInLst(lstTableWaitersItems, "Last Modified On=", "", True)
        If glbWaiModifiedOn <> "" Then
            DbWaiFieldsToSelect += DataBaseTables(DataBaseTablesNum.TableWaiters) & "." & glbWaiModifiedOn & ", "
        End If


        ' Length > 3 treats an empty list as having no columns. Otherwise the last two characters,
        ' the trailing comma and space, are cut and a single space is added. Example: "T.A, T.B, "
        ' (10 characters) becomes "T.A, T.B ", which can be followed directly by "FROM".
        If DbPurchFieldsToSelect.Length > 3 Then
            DbPurchFieldsToSelect = DbPurchFieldsToSelect.Substring(0, DbPurchFieldsToSelect.Length - 2) & " "
        Else
            ' MsgBox only warns. The field list stays empty, and the remaining tables are still
            ' checked, so several messages can appear in one call.
            MsgBox(ErrorMessageNoFieldsForSelection & strTablePurchasedIniFile)
        End If
        If DbDelFieldsToSelect.Length > 3 Then
            DbDelFieldsToSelect = DbDelFieldsToSelect.Substring(0, DbDelFieldsToSelect.Length - 2) & " "
        Else
            MsgBox(ErrorMessageNoFieldsForSelection & strTableDeletedIniFile)
        End If
        If DbRetFieldsToSelect.Length > 3 Then
            DbRetFieldsToSelect = DbRetFieldsToSelect.Substring(0, DbRetFieldsToSelect.Length - 2) & " "
        Else
            MsgBox(ErrorMessageNoFieldsForSelection & strTableReturnedIniFile)
        End If
        If DbProdsFieldsToSelect.Length > 3 Then
            DbProdsFieldsToSelect = DbProdsFieldsToSelect.Substring(0, DbProdsFieldsToSelect.Length - 2) & " "
        Else
            MsgBox(ErrorMessageNoFieldsForSelection & strTableProductsIniFile)
        End If
        If DbCustFieldsToSelect.Length > 3 Then
            DbCustFieldsToSelect = DbCustFieldsToSelect.Substring(0, DbCustFieldsToSelect.Length - 2) & " "
        Else
            MsgBox(ErrorMessageNoFieldsForSelection & strTableCustomersIniFile)
        End If
        If DbDiscFieldsToSelect.Length > 3 Then
            DbDiscFieldsToSelect = DbDiscFieldsToSelect.Substring(0, DbDiscFieldsToSelect.Length - 2) & " "
        Else
            MsgBox(ErrorMessageNoFieldsForSelection & strTableDiscountIniFile)
        End If
        If DbWaiFieldsToSelect.Length > 3 Then
            DbWaiFieldsToSelect = DbWaiFieldsToSelect.Substring(0, DbWaiFieldsToSelect.Length - 2) & " "
        Else
            MsgBox(ErrorMessageNoFieldsForSelection & strTableWaiterIniFile)
        End If


        ' When frmMain.BETA is True, shows the database file, the purchased table name and the
        ' full SELECT text. That text relies on the trailing space added above to separate the
        ' field list from FROM.
        If frmMain.BETA Then
            MsgBox("DataBaseFile= " & DataBaseFile & vbNewLine & vbNewLine & "DataBaseTables.Item(0) =" & DataBaseTables(DataBaseTablesNum.TablePurchased) & vbNewLine & vbNewLine & "SELECT " & DbPurchFieldsToSelect & "FROM " & DataBaseTables(DataBaseTablesNum.TablePurchased))
        End If

    End Sub

#End Region

#Region "STATISTICS" 'statFrom table purchased

    ''' <summary>
    ''' Column name taken from the "Store Number=" key of TablePurchased.ini by
    ''' LoadDatabaseTableItemsNames, or empty when no column was found; every glbPurch field below
    ''' follows this pattern with its own key.
    ''' </summary>
    Public glbPurchStoreNum As String

    Public glbPurchCashRegisterNum As String

    Public glbPurchProductID As String
    Public glbPurchProductName As String
    Public glbPurchQuantity As String

    Public glbPurchFullPrice As String

    Public glbPurchVAT As String
    Public glbPurchPaymentMethod As String

    Public glbPurchCustomerAcc As String
    Public glbPurchWaiter As String
    Public glbPurchMagneticKey As String

    Public glbPurchOrderDateTime As String
    Public glbPurchOrderSN As String

    Public glbPurchFreeProdID As String

    Public glbPurchTable As String

    Public glbPurchZsDate As String

    Public glbPurchDiscountID As String
    Public glbPurchZNum As String
    Public glbPurchCustomerCard As String
    Public glbPurchZlvl As String

#End Region

#Region "STATISTICS" 'StatFrom table deleted

    ''' <summary>
    ''' Column names from TableDeleted.ini, filled the same way as the purchased ones; empty means
    ''' the column is left out of DbDelFieldsToSelect.
    ''' </summary>
    Public glbDelStoreNum As String
    Public glbDelCashRegisterNum As String
    Public glbDelProductID As String
    Public glbDelProductName As String
    Public glbDelQuantity As String
    Public glbDelFullPrice As String
    Public glbDelCustomerAcc As String
    Public glbDelWaiter As String
    Public glbDelMagneticKey As String
    Public glbDelOrderDateTime As String
    Public glbDelOrderSN As String
    Public glbDelTable As String

    Public glbDelZsDate As String
    Public glbDelZNum As String
    Public glbDelZlvl As String

#End Region

#Region "STATISTICS" 'StatFrom table returned

    ''' <summary>
    ''' Column names from TableReturned.ini; an empty value means the column is not part of
    ''' DbRetFieldsToSelect.
    ''' </summary>
    Public glbRetStoreNum As String
    Public glbRetCashRegisterNum As String

    Public glbRetZlvl As String
    Public glbRetZsDate As String
    Public glbRetZNum As String

    Public glbRetProductID As String
    Public glbRetProductName As String
    Public glbRetQuantity As String
    Public glbRetFullPrice As String
    Public glbRetCustomerAcc As String
    Public glbRetWaiter As String
    Public glbRetMagneticKey As String
    Public glbRetOrderDateTime As String
    Public glbRetOrderSN As String
    Public glbRetTable As String

    ''' <summary>
    ''' Filled from the "Discarded Products' ID=" key; only the returned table has this column.
    ''' </summary>
    Public glbRetDiscarded As String

#End Region

#Region "STATISTICS" 'StatFrom table products

    ''' <summary>
    ''' Column names from TableProducts.ini, read with the "Product's ..." key spellings used by
    ''' that file.
    ''' </summary>
    Public glbProdsProductID As String
    Public glbProdsProductName As String
    Public glbProdsGroup As String
    Public glbProdsSubGroup As String
    Public glbProdsPrice As String

#End Region

#Region "STATISTICS" 'StatFrom table customers

    ''' <summary>
    ''' Column names from TableCustomers.ini; any left empty are simply absent from
    ''' DbCustFieldsToSelect.
    ''' </summary>
    Public glbCustCustomerID As String
    Public glbCustFinancialLimit As String
    Public glbCustStatus As String
    Public glbCustDiscountPercent As String
    Public glbCustCardNumber As String
    Public glbCustFirmName As String
    Public glbCustAddress As String
    Public glbCustCountry As String
    Public glbCustCity As String
    Public glbCustZipCode As String
    Public glbCustPhoneNumber As String
    Public glbCustFaxNumber As String
    Public glbCustEmail As String
    Public glbCustGroup As String

#End Region

#Region "STATISTICS" 'StatFrom table discounts

    ''' <summary>
    ''' Column names from TableDiscounts.ini, read with that file's own key spellings such as
    ''' "Server=" and "Order DateTime=".
    ''' </summary>
    Public glbDiscDiscountID As String
    Public glbDiscZNum As String
    Public glbDiscStoreNum As String
    Public glbDiscCashRegisterNum As String
    Public glbDiscZlvl As String
    Public glbDiscZsDate As String
    Public glbDiscVAT As String
    Public glbDiscPaymentMethod As String
    Public glbDiscFullPrice As String
    Public glbDiscServer As String
    Public glbDiscMagneticKey As String
    Public glbDiscOrderDateTime As String
    Public glbDiscOrderSN As String
    Public glbDiscTable As String

#End Region

#Region "STATISTICS" 'StatFrom table waiters

    ''' <summary>
    ''' Column names from TableWaiters.ini; glbWaiStartTime and glbWaiEndtime come from the "Work
    ''' Begin Time=" and "Work End Time=" keys.
    ''' </summary>
    Public glbWaiPrimaryKeyID As String
    Public glbWaiWaiterID As String
    Public glbWaiStartTime As String
    Public glbWaiEndtime As String
    Public glbWaiBreakTime As String
    Public glbWaiModifiedOn As String

#End Region


    ''' <summary>
    ''' Takes the 8 characters that start 12 characters from the end of the name, which skips the
    ''' last 4 characters. Example: "Z_12345678.txt" gives Right(…, 12) = "12345678.txt" and then
    ''' "12345678". A name shorter than 12 characters is not rejected: Right returns the whole name
    ''' and Left returns up to its first 8 characters.
    ''' </summary>
    Public Function ZFileDate(fileName As String) As String

        Return Left(Right(fileName, 12), 8)

    End Function


    ''' <summary>
    ''' Puts the form's receipt-path box back to strDefZPath and clears the path override in the
    ''' stored settings: entry 31 becomes False and entry 32's new path is emptied. LoadSettings
    ''' runs first, so strSettings holds the stored entries when the whole array is passed to
    ''' WriteSettings.
    ''' </summary>
    Public Sub RestoreZpath(ByVal frm As frmLoadReceiptToDB)

        With frm
            LoadSettings()
            .txtReceiptPath.Text = strDefZPath
            ' Each entry keeps the three-digit prefix that matches its index, "031" for entry 31
            ' and "032" for entry 32, followed by the key and its value.
            strSettings(31) = "031OverRideReceptsPath=False"
            strSettings(32) = "032NewPath="
            WriteSettings(strSettings, "RestoreZPath Function")
        End With

    End Sub



End Module
