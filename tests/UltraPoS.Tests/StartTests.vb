''' <summary>
''' Checks a first start from the shipped state. The per-user settings file is deleted and freed
''' pages are left in the database. OnDialog records the name of each modal window and returns
''' False, so the watcher closes each one and the start goes on. The test then checks the modal
''' windows shown, the window title, the loaded code lists, payment and discount numbers, VAT rates
''' and currency. It also checks that no crash report was written and that the database got smaller.
''' A second start must show the registration window alone.
''' </summary>
<Collection("Program")>
Public Class StartTests

    <Fact>
    Public Sub TheStartFillsTheCodeListsCompactsTheDatabaseAndWritesNoCrashFile()
        [Stop]()
        ResetData()
        File.Delete(strAppDataSettingsFile)
        ' Deleted rows leave free pages that only a compaction gives back.
        Execute("CREATE TABLE Filler (Text TEXT); WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 5000) INSERT INTO Filler SELECT printf('%.200c', 'x') FROM n; DROP TABLE Filler;")
        Dim SizeBefore As Long = New FileInfo(Root & "Database/UltraPoS.mdb").Length
        Dim Shown As New List(Of String)
        OnDialog = Function(Window)
                       Shown.Add(Window.Name)
                       Return False
                   End Function
        Start()
        Assert.Equal({"frmRegister", "frmFirstTime"}, Shown)
        Assert.Equal("Finished Main()", Run(Function() MainWindow().lblState.Text))
        Assert.Equal("Ultra PoS - Version: 1.0.0.0", Run(Function() MainWindow().Text))
        Assert.Equal({"A", "G", "L", "K", "X", "x", "B", "C", "F", "R", "-D", "-N", "<"}, Run(Function() {A_Product(0), G_FreeProduct(0), L_ReturnedProduct(0), K_DeletedProduct(0), X_Discount(0), x_VAT(0), B_Command(0), C_CustomerAcc(0), F_CustomerCard(0), R_PaymentMethod(0), MinusD_DirectPay(0), MinusN_OrderPay(0), OrderEnd(0)}))
        Assert.Equal({".txt"}, Run(Function() ZsFileExt(0).ToArray))
        Assert.Equal({1, 2, 3, 1, 2, 3}, Run(Function() {GlobalDiscountNum(0), ProductDiscountNum(0), PriceDiscountNum(0), CurIPaidInCash, CurIPaidByEcCard, CurIPaidByGiftCoupon}))
        Assert.Equal({"0", "1", "2", "3"}, Run(Function() CurVAT_IDs))
        Assert.Equal({0, 20, 10, 5}, Run(Function() CurVAT_Percents))
        Assert.Equal("€", Run(Function() CurCurrencySymbol))
        Assert.Empty(Directory.GetFiles(Root & "Crash Reports"))
        Assert.True(New FileInfo(Root & "Database/UltraPoS.mdb").Length < SizeBefore)
        ' The welcome window comes on the first run only.
        [Stop]()
        Shown.Clear()
        Start()
        Assert.Equal({"frmRegister"}, Shown)
    End Sub

End Class
