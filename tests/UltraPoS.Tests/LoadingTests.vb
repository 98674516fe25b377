''' <summary>
''' Loading receipt files: by hand through the load window, and by the auto-load sequence.
''' </summary>
<Collection("Program")>
Public Class LoadingTests

    Private Const ExampleZ As String = "00010021_20120708.txt"

    Private Shared Function LoadWindow() As frmLoadReceiptToDB
        Return Ultra_PoS.My.MyProject.Forms.frmLoadReceiptToDB
    End Function

    ''' <summary>
    ''' Opens the load window from the main window, picks the last entry (all) of store, register
    ''' and level, and loads; waits for the end message.
    ''' </summary>
    Public Shared Sub LoadByHand()
        PickAllAndLoad()
        WaitForMessage(Lang("frmLoadReceiptToDB", 79))
        Run(Sub() LoadWindow().btnExit.PerformClick())
    End Sub

    Private Shared Sub PickAllAndLoad()
        Run(Sub() MainWindow().btnLoadReceiptToDB.PerformClick())
        Run(Sub()
                With LoadWindow()
                    .cbStoreNum.SelectedIndex = .cbStoreNum.Items.Count - 1
                    .cbBoxNum.SelectedIndex = .cbBoxNum.Items.Count - 1
                    .cbZlvl.SelectedIndex = .cbZlvl.Items.Count - 1
                    .btnLoadReceiptToDB.PerformClick()
                End With
            End Sub)
    End Sub

    ''' <summary>
    ''' Puts the example Z file into the receipt folder, with the register's day marker when asked.
    ''' </summary>
    Public Shared Sub PutExampleZ(Optional ByVal WithDayMarker As Boolean = False)
        File.Copy(Root & "Data/" & ExampleZ, Root & "Z/" & ExampleZ, True)
        If WithDayMarker Then File.WriteAllText(Root & "Z/ArchiveZ.08-07-2012.ArchiveZ", "")
    End Sub

    Private Shared Function Rows(ByVal Sql As String) As String()
        Return Query(Sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray
    End Function

    Private Shared Sub AssertExampleRows()
        Assert.Equal({"1|2|1|2012-07-08|42|12|COCA COLA|2|5.00|1|1|0|5|12|2012-07-08 12:34|00000001|0|0|0|0",
                      "1|2|1|2012-07-08|42|15|CHIPS|1|1.80|1|1|0|5|12|2012-07-08 12:34|00000001|0|0|0|0",
                      "1|2|1|2012-07-08|42|20|BURGER|1|7.00|2|0|105|7|0|2012-07-08 13:05|00000002|0|0|2|1",
                      "1|2|1|2012-07-08|42|31|WATER|1|0.00|0|0|105|7|0|2012-07-08 13:05|00000002|3|0|0|1",
                      "1|2|1|2012-07-08|42|12|COCA COLA|3|7.50|1|3|0|9|21|2012-07-08 20:15|00000004|0|12|0|0",
                      "1|2|1|2012-07-08|42|40|PIZZA|1|10.80|2|1|0|5|12|2012-07-08 21:30|00000005|0|0|1|0",
                      "1|2|1|2012-07-08|42|42|PASTA|1|7.20|2|1|0|5|12|2012-07-08 21:30|00000005|0|0|1|0"},
                     Rows("SELECT StoreNumber, POSNumber, ZLevel, date(ZDate), ZNum, ProductID, ProductName, Quantity, printf('%.2f', PriceWithVAT), VATnum, PaymentMethod, CustomerAcc, Waiter, MagneticKey, strftime('%Y-%m-%d %H:%M', ModifyPDate), OrderSN, FreeProductID, TableNum, DiscountID, CustomerCard + 0 FROM TablePurchased ORDER BY rowid"))
        Assert.Equal({"1|2|1|2012-07-08|42|41|SALAD|1|6.00|0|5|12|2012-07-08 21:30|00000005|0"},
                     Rows("SELECT StoreNumber, POSNumber, ZLvl, date(ZDate), ZNum, ProductID, ProductName, Quantity, printf('%.2f', FullPrice), CustomerAcc, Waiter, MagneticKey, strftime('%Y-%m-%d %H:%M', OrderDateTime), OrderSN, TableNum FROM TableDeleted"))
        Assert.Equal({"1|2|1|2012-07-08|42|12|COCA COLA|1|2.50|0|5|12|2012-07-08 21:30|00000005|0|1"},
                     Rows("SELECT StoreNumber, POSNumber, ZLvl, date(ZDate), ZNum, ProductID, ProductName, Quantity, printf('%.2f', FullPrice), CustomerAcc, Waiter, MagneticKey, strftime('%Y-%m-%d %H:%M', OrderDateTime), OrderSN, TableNum, Discarded FROM TableReturned"))
        Assert.Equal({"2|42|1|2|1|2012-07-08|2|0|1.50|7|0|2012-07-08 13:05|00000002|0",
                      "1|42|1|2|1|2012-07-08|2|1|2.00|5|12|2012-07-08 21:30|00000005|0"},
                     Rows("SELECT DiscountID, ZNum, StoreNumber, POSNumber, ZLvl, date(ZDate), VATnum, PaymentMethod, printf('%.2f', FullPrice), Waiter, MagneticKey, strftime('%Y-%m-%d %H:%M', OrderDateTime), OrderSN, TableNum FROM TableDiscounts ORDER BY rowid"))
    End Sub

    <Fact>
    Public Sub AZFileLoadedByHandGivesTheParsedRowsAndIsMoved()
        ResetData()
        PutExampleZ()
        ' SQL, which the settings window offers, chosen while the load window is open, is refused
        ' with a message when loading, and Access is used.
        Run(Sub()
                MainWindow().btnLoadReceiptToDB.PerformClick()
                MainWindow().cmdSettings.PerformClick()
                Ultra_PoS.My.MyProject.Forms.frmSettings.cbDBtype.SelectedItem = "SQL"
                Ultra_PoS.My.MyProject.Forms.frmSettings.cmdApply.PerformClick()
                Ultra_PoS.My.MyProject.Forms.frmSettings.cmdExit.PerformClick()
            End Sub)
        LoadByHand()
        WaitForMessage(Lang("frmLoadReceiptToDB", 48))
        Assert.Equal("016DataBaseType=Access", File.ReadAllLines(Root & "Settings/Settings.ini")(16))
        AssertExampleRows()
        Assert.True(File.Exists(Root & "Already Loaded Zs/" & ExampleZ))
        Assert.True(File.Exists(Root & "Backup/" & ExampleZ))
        Assert.False(File.Exists(Root & "Z/" & ExampleZ))
    End Sub

    <Fact>
    Public Sub ASecondLoadOfTheSameFileIsRecognisedAsAlreadyLoaded()
        ResetData()
        PutExampleZ()
        LoadByHand()
        PutExampleZ()
        PickAllAndLoad()
        ' Yes to "skip the files loaded before?" leaves nothing to load.
        WaitForMessage(Lang("frmLoadReceiptToDB", 68))
        WaitForMessage(Lang("frmLoadReceiptToDB", 44))
        Assert.Equal(7, Query("SELECT * FROM TablePurchased").Rows.Count)
        Run(Sub() LoadWindow().btnExit.PerformClick())
    End Sub

    <Fact>
    Public Sub ClearingTheDatabaseKeepsTheProtectedTables()
        ResetData()
        Execute("INSERT INTO TablePurchased (ProductID) VALUES (1); INSERT INTO TableDiscounts (DiscountID) VALUES (1); INSERT INTO TableProducts (ProductID) VALUES (1); INSERT INTO TableCustomers (CustomerID) VALUES (1); INSERT INTO TableWaiters (WaiterID) VALUES (1);")
        Run(Sub() MainWindow().btnLoadReceiptToDB.PerformClick())
        Run(Sub() LoadWindow().btnClearDatabase.PerformClick())
        WaitForMessage(Lang("frmLoadReceiptToDB", 52))
        Assert.Equal({0, 0, 1, 1, 1}, {"TablePurchased", "TableDiscounts", "TableProducts", "TableCustomers", "TableWaiters"}.Select(Function(t) Query("SELECT * FROM " & t).Rows.Count))
        Run(Sub() LoadWindow().btnExit.PerformClick())
    End Sub

    <Fact>
    Public Sub LoadAllZsLoadsTheReceiptFolderWithTheLoadWindowNeverOpened()
        [Stop]()
        ResetData()
        Run(Sub() MainWindow().cmdLoadAllZs.PerformClick())
        WaitForMessage(Chr(34) & "*.ArchiveZ" & Chr(34) & Lang("frmMain", 74))
        PutExampleZ(True)
        Run(Sub() MainWindow().cmdLoadAllZs.PerformClick())
        WaitUntil(Function() MainWindow().lblUnknownCmd.Text.StartsWith(Lang("frmLoadReceiptToDB", 56)))
        AssertExampleRows()
        Assert.True(File.Exists(Root & "Already Loaded Zs/" & ExampleZ))
    End Sub

    <Fact>
    Public Sub TheScheduledAutoLoadLoadsTheDayAndRemembersWhen()
        [Stop]()
        ResetData()
        PutExampleZ(True)
        ' The check runs every half minute; here every four seconds, still longer than the load
        ' sequence it starts. The day marker is of 8 July 2012; the shipped auto-load hour is 06:30.
        Run(Sub() MainWindow().tmrAutoLoadCheckTime.Interval = 4000)
        WaitUntil(Function() MainWindow().lblUnknownCmd.Text.StartsWith(Lang("frmLoadReceiptToDB", 56)))
        AssertExampleRows()
        ' The time is kept in the settings, and a restart shows it.
        Assert.Equal("052LastAutoLoad=080720120630", File.ReadAllLines(Root & "Settings/Settings.ini")(52))
        [Stop]()
        Run(Sub() MainWindow().cmdLastAutoload.PerformClick())
        WaitForMessage(New Date(2012, 7, 8, 6, 30, 0).ToLongDateString & " " & New Date(2012, 7, 8, 6, 30, 0).ToShortTimeString)
    End Sub

    <Fact>
    Public Sub TheScheduledAutoLoadWaitsForTodaysHour()
        [Stop]()
        ResetData()
        PutExampleZ()
        ' Today's day marker, the hour half an hour from now, and the last scheduled hour's load
        ' remembered.
        File.WriteAllText(Root & "Z/ArchiveZ." & Today.ToString("dd-MM-yyyy") & ".ArchiveZ", "")
        Dim Hour As Date = Now.AddMinutes(30)
        Dim Remembered As Date = Today.AddHours(Hour.Hour).AddMinutes(Hour.Minute)
        If Remembered > Now Then Remembered = Remembered.AddDays(-1)
        Dim Lines() As String = File.ReadAllLines(Root & "Settings/Settings.ini")
        Lines(49) = "049AutoLoadOnXhour=" & Hour.ToString("HHmm")
        Lines(52) = "052LastAutoLoad=" & Remembered.ToString("ddMMyyyyHHmm")
        File.WriteAllLines(Root & "Settings/Settings.ini", Lines)
        Run(Sub() MainWindow().tmrAutoLoadCheckTime.Interval = 1000)
        WaitUntil(Function() MainWindow().tmrAutoloadTomorrowNow.Enabled)
        Assert.Equal(Remembered, Run(Function() MainWindow().LastAutoLoadDateTime))
        Assert.False(Run(Function() MainWindow().tmrAutoLoadAll_Z.Enabled))
        Assert.True(File.Exists(Root & "Z/" & ExampleZ))
    End Sub

    <Fact>
    Public Sub DiscountsKeepTheirOwnNumbersAndAmountsInAnyCulture()
        ResetData()
        File.Copy(Root & "Data/00010031_20120709.txt", Root & "Z/00010031_20120709.txt", True)
        ' A culture whose group separator is "." (the load runs on a worker thread).
        Dim Culture As Globalization.CultureInfo = Globalization.CultureInfo.DefaultThreadCurrentCulture
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            LoadByHand()
        Finally
            Globalization.CultureInfo.DefaultThreadCurrentCulture = Culture
        End Try
        ' A whole-receipt discount of 0.00 leaves the prices; one of 120.00 takes 10% off 1200.00.
        Assert.Equal({"50|1100.00|1", "51|20.00|1", "60|4.00|0", "70|1080.00|1"}, Rows("SELECT ProductID, printf('%.2f', PriceWithVAT), DiscountID FROM TablePurchased ORDER BY rowid"))
        ' A product discount that does not apply (VAT 3) is not recorded, and the next discount
        ' keeps its own number.
        Assert.Equal({"1|0.00|2", "7|0.50|0", "1|120.00|2"}, Rows("SELECT DiscountID, printf('%.2f', FullPrice), VATnum FROM TableDiscounts ORDER BY rowid"))
    End Sub

    <Fact>
    Public Sub NewZFilesAreAnnouncedAndAChangedPathIsRememberedAndRestored()
        ResetData()
        Run(Sub() MainWindow().btnLoadReceiptToDB.PerformClick())
        ' A new Z file in the watched folder is announced and listed.
        PutExampleZ()
        WaitForMessage(Lang("frmLoadReceiptToDB", 76))
        WaitUntil(Function() LoadWindow().cbStoreNum.Items.Contains(1))
        ' The folder dialog opens on the folder set before it and is closed with OK.
        Directory.CreateDirectory(Root & "Receipts")
        File.Copy(Root & "Data/" & ExampleZ, Root & "Receipts/00020031_20120709.txt", True)
        Dim Answer As DialogResult = DialogResult.OK
        OnDialog = Function(Window)
                       If Window.GetType.Name <> "DialogForm" Then Return False
                       If Answer = DialogResult.OK Then Window.DialogResult = Answer Else Window.CancelButton.PerformClick()
                       Return True
                   End Function
        Run(Sub()
                LoadWindow().fbdReceiptsPath.SelectedPath = Root & "Receipts"
                LoadWindow().rdbYesRemPath.Checked = True
                LoadWindow().btnBrowse.PerformClick()
            End Sub)
        Assert.Equal({"031OverRideReceptsPath=True", "032NewPath=%ProgramDir%\Receipts/"}, File.ReadAllLines(Root & "Settings/Settings.ini").Skip(31).Take(2))
        Assert.Contains(2, Run(Function() LoadWindow().cbStoreNum.Items.Cast(Of Object).ToArray))
        ' Their folder dialog cancelled, the load window and a statistics selector keep that folder.
        Answer = DialogResult.Cancel
        Run(Sub() MainWindow().btnProductsStat.PerformClick())
        Run(Sub()
                Dim Selector As frmZStatisticsSelector = Application.OpenForms.OfType(Of frmZStatisticsSelector).Last
                Selector.rdbReceiptfiles.Checked = True
                Selector.btnBrowse.PerformClick()
                LoadWindow().btnBrowse.PerformClick()
                Assert.Equal(doProperPathName(Root & "Receipts"), doProperPathName(Selector.txtReceiptPath.Text))
                Assert.Equal(doProperPathName(Root & "Receipts"), doProperPathName(LoadWindow().txtReceiptPath.Text))
                Selector.Close()
            End Sub)
        Answer = DialogResult.OK
        Run(Sub() LoadWindow().btnRestoreZsPath.PerformClick())
        WaitForMessage(Lang("frmLoadReceiptToDB", 31))
        Assert.Equal({"031OverRideReceptsPath=False", "032NewPath="}, File.ReadAllLines(Root & "Settings/Settings.ini").Skip(31).Take(2))
        Assert.Equal(doProperPathName(strDefZPath), Run(Function() doProperPathName(LoadWindow().txtReceiptPath.Text)))
        ' A folder picked without remembering it is listed but not stored.
        Run(Sub()
                LoadWindow().rdbNoRemPath.Checked = True
                LoadWindow().btnBrowse.PerformClick()
            End Sub)
        Assert.Contains(2, Run(Function() LoadWindow().cbStoreNum.Items.Cast(Of Object).ToArray))
        Assert.Equal({"031OverRideReceptsPath=False", "032NewPath="}, File.ReadAllLines(Root & "Settings/Settings.ini").Skip(31).Take(2))
        Run(Sub() LoadWindow().btnExit.PerformClick())
    End Sub

End Class
