Imports System.Data

''' <summary>
''' The shared foundations: the table lists the ini files give, and the settings file.
''' </summary>
<Collection("Program")>
Public Class FoundationTests

    ''' <summary>
    ''' A stand-in class of the program, made and called late-bound (the test also sees the
    ''' framework's class of the same name).
    ''' </summary>
    Private Function ProgramClass(ByVal Name As String, ParamArray Args As Object()) As Object
        Return Activator.CreateInstance(GetType(frmMain).Assembly.GetType(Name), Args)
    End Function

    <Fact>
    Public Sub EveryTableIniGivesASelectListTheShippedDatabaseAnswers()
        ResetData()
        Dim Lists() As String = Run(Function()
                                        LoadSettings()
                                        LoadDatabaseTableNames()
                                        LoadDatabaseTableItemsNames("No fields in ")
                                        Return {DbPurchFieldsToSelect, DbDelFieldsToSelect, DbRetFieldsToSelect, DbProdsFieldsToSelect, DbCustFieldsToSelect, DbDiscFieldsToSelect, DbWaiFieldsToSelect}
                                    End Function)
        Dim Connection As Object = ProgramClass("System.Data.OleDb.OleDbConnection", LoadDBConnectionString(1, Root & "Database\UltraPoS.mdb", "", Nothing, Nothing))
        For i As Integer = 0 To 6
            Dim Data As New DataSet
            ProgramClass("System.Data.OleDb.OleDbDataAdapter", "SELECT " & Lists(i) & "FROM " & DataBaseTables(i), Connection).Fill(Data, DataBaseTables(i))
            Assert.Equal(Lists(i).Split(","c).Length, Data.Tables(DataBaseTables(i)).Columns.Count)
        Next
        ' The waiters' key column is told from "Waiter's ID=", and the deleted and returned tables
        ' take their own Z-level column.
        Assert.Equal({"ID", "WaiterID"}, {glbWaiPrimaryKeyID, glbWaiWaiterID})
        Assert.Equal({"ZLevel", "ZLvl", "ZLvl"}, {glbPurchZlvl, glbDelZlvl, glbRetZlvl})
    End Sub

    <Fact>
    Public Sub SettingsAreWrittenAndReadBackLineForLine()
        ResetData()
        Dim Lines() As String = Run(Function()
                                        LoadSettings()
                                        Dim Changed() As String = CType(strSettings.Clone, String())
                                        Changed(32) = "032NewPath=%ProgramDir%\Receipts\"
                                        WriteSettings(Changed, "test")
                                        strSettings = Nothing
                                        LoadSettings()
                                        Return strSettings
                                    End Function)
        Dim Expected() As String = File.ReadAllLines(Root & "Settings/DefaultSettings.ini")
        Expected(32) = "032NewPath=%ProgramDir%\Receipts\"
        Assert.Equal(Expected, Lines)
        Assert.Equal(112, Lines.Length)
    End Sub

End Class
