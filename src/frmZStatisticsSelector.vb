Option Strict Off

Imports System.Data.OleDb
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmZStatisticsSelector
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Public strLanguage_ZStatisticsSelector() As String
    Public strLanguage_ZStatisticsSelector_CustomisationItems() As String

    ''' <summary>
    ''' The table is created with the form, named "Report", and is public so other code can read it.
    ''' </summary>
    Public dtReport As New DataTable("Report") 'The table, that contains all the information
    Public drLine As DataRow 'A datarow with one line of product in the table above
    ''' <summary>
    ''' These LINQ to DataSet collections are deferred, so each enumeration reads the rows present
    ''' at that moment. Refilling or clearing the source DataSet changes what a later loop sees.
    ''' </summary>
    Dim DelProducts As EnumerableRowCollection(Of DataRow) 'IEnumerable List with Products that were deleted
    Dim PurchProducts As EnumerableRowCollection(Of DataRow) 'IEnumerable List with Products that were purchased
    Dim RetProducts As EnumerableRowCollection(Of DataRow) 'IEnumerable List with Products that were returned
    Dim ProductItems As EnumerableRowCollection(Of DataRow) 'IEnumerable List with ProductItems from table
    Dim CustomerItems As EnumerableRowCollection(Of DataRow) 'IEnumerable List with CustomerItems from table
    Dim frmNewSheet As frmZStatisticsSheet 'New Form to display the sheet

    Private MainConnectionString As String  'Main Connection String for ACCESS Database

    ''' <summary>
    ''' Each of the six query groups below uses its own DataSet, adapter, command builder, selection
    ''' string and row count. A group's adapter fills only its own DataSet.
    ''' </summary>
    Private PurchDataSet As New DataSet
    Private PurchCommandBuilding As OleDb.OleDbCommandBuilder
    Private PurchDataAdapter As OleDb.OleDbDataAdapter
    Private PurchSelectionStr As String
    Private PurchRowCount As Integer
    Private DelDataSet As New DataSet
    Private DelCommandBuilding As OleDb.OleDbCommandBuilder
    Private DelDataAdapter As OleDb.OleDbDataAdapter
    Private DelSelectionStr As String
    Private DelRowCount As Integer
    Private RetDataSet As New DataSet
    Private RetCommandBuilding As OleDb.OleDbCommandBuilder
    Private RetDataAdapter As OleDb.OleDbDataAdapter
    Private RetSelectionStr As String
    Private RetRowCount As Integer
    Private ProdsDataSet As New DataSet
    Private ProdsCommandBuilding As OleDb.OleDbCommandBuilder
    Private ProdsDataAdapter As OleDb.OleDbDataAdapter
    Private ProdsSelectionStr As String
    Private ProdsRowCount As Integer
    Private CustDataSet As New DataSet
    Private CustCommandBuilding As OleDb.OleDbCommandBuilder
    Private CustDataAdapter As OleDb.OleDbDataAdapter
    Private CustSelectionStr As String
    Private CustRowCount As Integer
    Private DiscDataSet As New DataSet
    Private DiscCommandBuilding As OleDb.OleDbCommandBuilder
    Private DiscDataAdapter As OleDb.OleDbDataAdapter
    Private DiscSelectionStr As String
    Private DiscRowCount As Integer

    ''' <summary>
    ''' The elements are boxed column values. With Option Strict Off, comparisons against them are
    ''' late-bound.
    ''' </summary>
    Private ZNumbersDistinct As Object()  'distinct Z numbers
    Private ProdsWithCertainZNum As EnumerableRowCollection(Of DataRow)()  'Products for a certain Z number
    Private VATNumsDistinct As Object()  'distinct VAT percentage values
    ''' <summary>
    ''' The order follows the first appearance of each VAT percent, not sorted percent values. A VAT
    ''' index therefore only has meaning against this particular array.
    ''' </summary>
    Private VATPercentIndexes As Integer()  'array of integers, stores indexes of all VAT percent categories for the products in the order of VAT percent appearence
    ''' <summary>
    ''' This is a rectangular array, so both dimensions are fixed when it is created. Every Z number
    ''' gets the same number of VAT slots.
    ''' </summary>
    Private VAT_ProdsPerZPerVAT As EnumerableRowCollection(Of DataRow)(,)  'Products for a certain VAT percent and a certain Z number
    Private VAT_PricesPerZPerVAT As Double(,)  'Receipts' prices for a certain VAT percent and a certain Z number 
    Private TotalProdsMoney As Double  'Products price
    Private ProdsPaidInCash As EnumerableRowCollection(Of DataRow)  'Products that were paid in cash
    Private CashMoney As Double  'Products paid in Cash price
    Private ProdsPaidByEcCard As EnumerableRowCollection(Of DataRow)  'Products that were paid by EC Card
    Private EcCardMoney As Double  'Products paid by Ec Card price
    Private ProdsPaidByGiftCoupon As EnumerableRowCollection(Of DataRow)  'Products that were paid by Gift Coupon
    Private GiftCouponMoney As Double  'Products paid by Gift Coupon price
    Private ProdsPaidByPrePaidCard As EnumerableRowCollection(Of DataRow)  'Products that were paid by PrePaid Card
    Private PrePaidCardMoney As Double  'Products paid by PrePaid Card price
    Private ProdsInCustomerAcc As EnumerableRowCollection(Of DataRow)  'Products that were paid by Customer in Account
    Private OtherPaymentMethodsMoney As Double  'Products paid in Customer Account price

    Private ServersDistinct As Object()  'distinct servers
    Private DiscProducts As EnumerableRowCollection(Of DataRow)  'Products with some kind of discount
    Private DiscMoney As Double  'discount amount

    Private DelMoney As Double  'Deleted products money
    Private RetMoney As Double  'Returned products money

    Private iCurrentStore As Integer

    Private StoreNumbersDistinct As Object()  'distinct store numbers
    Private ProdsWithCertainStoreNum As EnumerableRowCollection(Of DataRow)()  'products for a certain store number
    Private POSNumbersDistinct As Object()  'distinct POS numbers
    Private POSNumbersPerStoreDistinct As Object()()  'distinct POS numbers for every store separately
    Private ProdsPerPOSNum As EnumerableRowCollection(Of DataRow)()  'products for a certain POS number
    Private ProdsPerStorePerPOS As EnumerableRowCollection(Of DataRow)()()  'products for a certain store and POS number
    Private ZNumDistinctPerPOS As Object()()  'distinct Z numbers for every POS number separately
    ''' <summary>
    ''' Each level is jagged, so every store can have its own number of POS entries and every POS
    ''' its own number of Z numbers. Each inner array has to be sized separately before use.
    ''' </summary>
    Private ZNumDistinctPerStorePerPOS As Object()()()  'distinct Z numbers for every store separately for every POS number separately
    Private ProdsPerPOSNumPerZNum As EnumerableRowCollection(Of DataRow)()()  'products for a certain POS number and a certain Z number
    Private ProdsPerStorePerPOSPerZNum As EnumerableRowCollection(Of DataRow)()()()  'products for a certain store separately for every POS number separately for every Z number
    Private VATNumsDistinctPerStoreNum As Object()()  'VAT percentages separately for every store
    Private VATNumsDistinctPerStorePerPOSPerZNum As Object()()()() 'VAT percentages separately for every store for every POS number for every Z number
    Private VATPercentIndexesPerStoreNum As Integer()() 'array of integers, stores indexes of all VAT percent categories for the products in the order of VAT percent appearence, separately for every store
    Private VATPercentIndexesPerStorePerPOSPerZNum As Integer()()()() 'array of integers, stores indexes of all VAT percent categories for the products in the order of VAT percent appearence, separately for every store separately for every POS num separately for every Z number
    ''' <summary>
    ''' The outer level is jagged and each element is a rectangular array. Every outer entry can
    ''' therefore have its own pair of dimension sizes.
    ''' </summary>
    Private VAT_ProdsPerPOSPerZNumPerVAT As EnumerableRowCollection(Of DataRow)()(,)  'products for a certain POS number separately for every Z number separately for every VAT
    Private VAT_ProdsPerStorePerPOSPerZNumPerVAT As EnumerableRowCollection(Of DataRow)()()(,)  'Products for a certain store separately for every POS number separately for every Z number separately for every VAT
    Private VAT_PricesPerPOSPerZNumPerVAT As Double()(,)  'Prices for a POS number separately for every Z number separately for every VAT
    Private VAT_PricesPerStorePerPOSPerZNumPerVAT As Double()()(,)  'Prices for a store separately for every POS number separately for every Z number separately for every VAT
    Private TotalProdsMoneyPerStorePerPOS As Double()()  'total products money for a certain store separately for every POS number

    Private ProductNamesDistinct As Object()  'distinct product Names
    Private ProductIDsDistinct As Object()  'distinct product IDs
    Private ProductsPerProdID As EnumerableRowCollection(Of DataRow)() 'Products for certain ProductID
    ''' <summary>
    ''' Quantities are whole numbers, while the matching price sums are Double.
    ''' </summary>
    Private QuantitiesPerProd As Integer() 'This value keeps information about every purchased product
    Private PricesSumPerProd As Double() 'This value keeps information about every purchased product
    Private OrdersDistinct As Object() 'distinct Orders
    Private ProdsPerOrder As EnumerableRowCollection(Of DataRow)() 'Products for certain Orders
    Private CustomerIDPerOrder As String() 'Order's CustomerID
    Private CustomerFirmPerOrder As String() 'Order's CustomerFirm
    Private QuantityPerOrderPerProd As Object()() 'This value keeps information about every order and all its products
    Private ProdNumPerOrderPerProd As Object()() 'This value keeps information about every order and all its products
    Private ProdNamePerOrderPerProd As Object()() 'This value keeps information about every order and all its products
    Private FullPricePerOrderPerProd As Object()() 'This value keeps information about every order and all its products
    Private ServerPerOrder As Object() 'This value keeps information about every order and all its products
    Private MagneticKeyPerOrder As Object() 'This value keeps information about every order and all its products
    Private TotalPerOrder As Double() 'This value keeps information about every order and all its products
    Private DateTimePerOrder As Object() 'This value keeps information about every order and all its products
    Private OrderNumPerOrder As Object() 'This value keeps information about every order and all its products
    Private VAT_ProdsPerVAT As EnumerableRowCollection(Of DataRow)()  'products for a certain VAT in the whole table
    Private VAT_PricesPerVAT As Double()  'Receipts' prices for a certain VAT

    ''' <summary>
    ''' A value of two or more marks data from more than one store.
    ''' </summary>
    Private StoreNumbersDistinctLength As Integer  'this values determines, if there are two or more distinct stores in the database
    ''' <summary>
    ''' This has one entry per store. A value of two or more marks more than one POS number for that
    ''' store.
    ''' </summary>
    Private POSNumbersPerStoreDistinctLength() As Integer 'this values determines, if there are two or more distinct POS numbers in the database
    ''' <summary>
    ''' These three totals share the same store, POS and Z nesting. An index that is valid in one of
    ''' them is only valid in the others if all three were sized alike.
    ''' </summary>
    Private TotalNetPricePerStorePerPOSPerZNum()()() As Double  'net price for one product separately for every store separately for every POS number separately for every Z number
    Private TotalTaxPricePerStorePerPOSPerZNum()()() As Double  'tax price for one product separately for every store separately for every POS number separately for every Z number
    Private TotalInclVATPricePerStorePerPOSPerZNum()()() As Double  'include vat price for one product separately for every store separately for every POS number separately for every Z number
    Private TotalNetPrice As Double  'net price for the receipt
    Private TotalTaxPrice As Double  'tax price for the receipt
    Private TotalInclVATPrice As Double  'include VAT price of the receipt

    ''' <summary>
    ''' This holds 501 entries, indexes 0 to 500, because VB array bounds are inclusive. The write
    ''' position AlreadyLoadedIndex starts at 0.
    ''' </summary>
    Public AlreadyLoaded(500) As Integer
    Public AlreadyLoadedIndex As Integer = 0
    Public ZFiles() As String
    Public lstSelectedZFiles As New List(Of String)
    Public lstZFiles As New List(Of String)
    ''' <summary>
    ''' This TextBox is created in code rather than by the designer. It exists from construction
    ''' onward, even though it is not among the designer fields above.
    ''' </summary>
    Public txtSelectedZFiles As New TextBox
    Public strSelectedZFiles() As String

    Dim ProtectSelctIStore As Boolean = False
    Dim ProtectSelctIBox As Boolean = False
    Private isInitializing As Boolean = False
    Public AutoAction As String = String.Empty

    Public SheetsClosed As Integer = 0
    Public SheetCount As Integer = 0

    'Create list with customisation items of strings
    Public lstCustomisationItems As New List(Of String)

    ''' <summary>
    ''' If these five lists are read as columns of one customisation item, they must be added to and
    ''' removed from together to keep their indexes aligned.
    ''' </summary>
    Public lstCustomisationStrings As New List(Of String)
    Public lstCustomisationIndexes As New List(Of Integer)
    Public lstCustomisationExceptFor As New List(Of Boolean)
    Public lstCustomisationSingleValue As New List(Of Integer)
    Public lstCustomisationValueRange As New List(Of String)
    Public CustomerCardSelectedIndex As Integer
    Public CustomerCardText As String

    ''' <summary>
    ''' The controls declared above stay Nothing until InitializeComponent has run, so nothing in
    ''' the constructor may touch them before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even when disposing the components throws. Components
        ' are released only when disposing is True, so nothing managed is touched from a
        ' finalizer.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
