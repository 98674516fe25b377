''' <summary>
''' The settings window, the database maintenance window, and the start-up's monthly split.
''' </summary>
<Collection("Program")>
Public Class SettingsTests

    ''' <summary>
    ''' The count comes from filling a whole DataTable. The table name is put straight into the SQL
    ''' text, so it is only given fixed names.
    ''' </summary>
    Private Shared Function Rows(ByVal Table As String) As Integer
        Return Query("SELECT * FROM " & Table).Rows.Count
    End Function

    <Fact>
    Public Sub AppliedSettingsAreUsedAfterARestartAndDefaultBringsTheShippedValuesBack()
        [Stop]()
        ResetData()
        ' One file whose name has the custom ".zrp" extension is placed there, so the file list
        ' read after the restart can be checked.
        Directory.CreateDirectory(Root & "Receipts")
        File.WriteAllText(Root & "Receipts/00010021_20120708.zrp", "")
        Run(Sub()
                MainWindow().cmdSettings.PerformClick()
                Dim Window As frmSettings = Ultra_PoS.My.MyProject.Forms.frmSettings
                Window.txtReceiptsPath.Text = Root & "Receipts"
                Window.txtZFileExtension.Text = ".zrp"
                Window.cmdApply.PerformClick()
            End Sub)
        ' Text 60 is the message box that confirms the Apply.
        WaitForMessage(Lang("frmSettings", 60))
        ' The restart shows that the applied values come back from Settings.ini, not just from
        ' memory.
        [Stop]()
        Start()
        Assert.Equal(doProperPathName(Root & "Receipts"), Run(Function() strZPath))
        ' The list holds exactly the one ".zrp" file.
        Assert.Equal({doProperPathName(Root & "Receipts") & "00010021_20120708.zrp"}, Run(Function() Ultra_PoS.My.MyProject.Forms.frmLoadReceiptToDB.ArrayZPathFiles))
        Run(Sub()
                MainWindow().cmdSettings.PerformClick()
                Dim Window As frmSettings = Ultra_PoS.My.MyProject.Forms.frmSettings
                Window.cmdDefault.PerformClick()
                ' Default only fills the fields with the shipped receipt path and ".txt". Apply
                ' then writes them, and Exit closes the window.
                Assert.Equal({doProperPathName(strDefZPath), ".txt"}, {Window.txtReceiptsPath.Text, Window.txtZFileExtension.Text})
                Window.cmdApply.PerformClick()
                Window.cmdExit.PerformClick()
            End Sub)
        ' Line 21 is the start's own record of the last split, which the window does not edit.
        Assert.Equal(File.ReadAllLines(Root & "Settings/DefaultSettings.ini").Where(Function(Line) Not Line.StartsWith("021")), File.ReadAllLines(Root & "Settings/Settings.ini").Where(Function(Line) Not Line.StartsWith("021")))
    End Sub

    ''' <summary>
    ''' The window is opened and Action runs on it in one call on the program's thread, so Action
    ''' gets the default instance that was just shown.
    ''' </summary>
    Private Shared Sub Maintenance(ByVal Action As Action(Of frmDatabaseMaintenance))
        Run(Sub()
                MainWindow().btnDatabaseMaintenance.PerformClick()
                Action(Ultra_PoS.My.MyProject.Forms.frmDatabaseMaintenance)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClearAllEmptiesEveryTableButTheProtectedOnes()
        ResetData()
        ' One row goes into each of four tables. After Clear All, purchased and deleted must be
        ' empty, while products and waiters keep their row.
        Execute("INSERT INTO TablePurchased (ProductID) VALUES (1); INSERT INTO TableDeleted (ProductID) VALUES (1); INSERT INTO TableProducts (ProductID) VALUES (1); INSERT INTO TableWaiters (WaiterID) VALUES (1);")
        Maintenance(Sub(Window) Window.btnClearAll.PerformClick())
        WaitForMessage(Lang("frmDatabaseMaintenance", 8))
        Assert.Equal({0, 0, 1, 1}, {Rows("TablePurchased"), Rows("TableDeleted"), Rows("TableProducts"), Rows("TableWaiters")})
    End Sub

    <Fact>
    Public Sub ClearSingleTableEmptiesTheChosenTableOnly()
        ResetData()
        Execute("INSERT INTO TablePurchased (ProductID) VALUES (1); INSERT INTO TableProducts (ProductID) VALUES (1);")
        Maintenance(Sub(Window)
                        Window.cbTables.SelectedItem = "TableProducts"
                        Window.btnClearSingleTable.PerformClick()
                    End Sub)
        ' Text 10 is followed directly by the name of the cleared table.
        WaitForMessage(Lang("frmDatabaseMaintenance", 10) & "TableProducts")
        Assert.Equal({1, 0}, {Rows("TablePurchased"), Rows("TableProducts")})
    End Sub

    <Fact>
    Public Sub CompactGivesTheFreePagesBack()
        ResetData()
        ' The filler holds 5000 rows of 200 "x" characters; printf's precision repeats %c.
        ' Dropping it leaves free pages, and the compacted file must be smaller yet still keep the
        ' one purchase.
        Execute("INSERT INTO TablePurchased (ProductID) VALUES (1); CREATE TABLE Filler (Text TEXT); WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 5000) INSERT INTO Filler SELECT printf('%.200c', 'x') FROM n; DROP TABLE Filler;")
        Dim SizeBefore As Long = New FileInfo(Root & "Database/UltraPoS.mdb").Length
        Maintenance(Sub(Window) Window.btnCompactDB.PerformClick())
        WaitForMessage(Lang("frmDatabaseMaintenance", 11))
        Assert.True(New FileInfo(Root & "Database/UltraPoS.mdb").Length < SizeBefore)
        Assert.Equal(1, Rows("TablePurchased"))
    End Sub

    <Fact>
    Public Sub TheStartSplitsTheDatabaseOnlyWhenANewMonthHasBegun()
        Dim ThisMonth As String = Today.ToString("MMyyyy")
        ' AddMonths(-1) also crosses a year boundary in January. The "MMyyyy" format puts the two
        ' month digits before the four year digits.
        Dim LastMonth As String = Today.AddMonths(-1).ToString("MMyyyy")
        Dim Split As String = Root & "Database/UltraPoS_" & LastMonth & ".mdb"
        For Each Stored As String In {ThisMonth, LastMonth}
            [Stop]()
            ResetData()
            ' File.Delete does not throw on a missing file, so each pass starts with no split file
            ' from an earlier pass or run.
            File.Delete(Split)
            Dim Lines() As String = File.ReadAllLines(Root & "Settings/Settings.ini")
            Lines(21) = "021LastDatabaseSplit=" & Stored
            File.WriteAllLines(Root & "Settings/Settings.ini", Lines)
            Execute("INSERT INTO TablePurchased (ProductID) VALUES (1); INSERT INTO TableProducts (ProductID) VALUES (1);")
            Start()
            Assert.Equal(Stored = LastMonth, File.Exists(Split))
            Assert.Equal(If(Stored = LastMonth, 0, 1), Rows("TablePurchased"))
            Assert.Equal(1, Rows("TableProducts"))
            Assert.Equal("021LastDatabaseSplit=" & ThisMonth, File.ReadAllLines(Root & "Settings/Settings.ini")(21))
        Next
        File.Delete(Split)
    End Sub

End Class
