Imports System.IO
Imports System.Data.OleDb

Module modDatabase

    ''' <summary>
    ''' The indexes of the seven tables in DataBaseTables (setting 019 lists them in this order).
    ''' </summary>
    Public Enum DataBaseTablesNum
        TablePurchased = 0
        TableDeleted = 1
        TableReturned = 2
        TableProducts = 3
        TableCustomers = 4
        TableDiscounts = 5
        TableWaiters = 6
    End Enum

    Public DataBaseTables As New List(Of String)
    Public ProtectedTables As New List(Of String)
    Public DataBaseFile As String
    Public DataBasePass As String
    ''' <summary>
    ''' 0 = Jet 4.0, 1 = ACE 12.0 (setting 015).
    ''' </summary>
    Public DatabaseIDType As Integer
    Public dbSource As String
    Public dbProvider As String
    ''' <summary>
    ''' True while a load writes to the database.
    ''' </summary>
    Public isDatabaseBusy As Boolean

    ''' <summary>
    ''' The one connection the statistics and waiters windows share: closed, given a new
    ''' connection string, opened, and closed again.
    ''' </summary>
    Public OleDbConnection As New OleDb.OleDbConnection

    ''' <summary>
    ''' Builds the OLE DB connection string for an Access file; dbSource and dbProvider get its parts.
    ''' </summary>
    Public Function LoadDBConnectionString(ByVal IDType As Integer, ByVal File As String, ByVal Pass As String, ByRef Source As String, ByRef Provider As String) As String
        Provider = If(IDType = 1, "PROVIDER=Microsoft.ACE.OLEDB.12.0;", "PROVIDER=Microsoft.Jet.OLEDB.4.0;")
        Source = "Data Source = " & File
        Return Provider & Source & If(Pass = "", "", ";Jet OLEDB:Database Password=" & Pass)
    End Function

    ''' <summary>
    ''' Reads the table names (setting 019) and the protected ones (setting 022) again.
    ''' </summary>
    Public Sub LoadDatabaseTableNames()
        DataBaseTables = ReadList(strSettings(19).Substring("019DataBaseTables=".Length), False, True)
        ProtectedTables = ReadList(strSettings(22).Substring("022DBProtectedTables=".Length), False, True)
    End Sub

    ''' <summary>
    ''' Empties every table of Tables that is not in ProtectedList.
    ''' </summary>
    Public Sub CleanDatabase(ByVal Tables As String(), ByVal ProtectedList As String(), ByVal File As String, ByVal Pass As String, ByVal ShowErrors As Boolean)
        Using Connection As New OleDb.OleDbConnection(LoadDBConnectionString(DatabaseIDType, File, Pass, Nothing, Nothing))
            Connection.Open()
            For Each Table As String In Tables
                If Not isContained(Table, ProtectedList, True) Then
                    Using Command As New OleDbCommand("DELETE FROM " & Table, Connection)
                        Command.ExecuteNonQuery()
                    End Using
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Compacts the database through the Jet engine into a file beside it, which then replaces it.
    ''' False when that fails.
    ''' </summary>
    Public Function CompactAccessDB(ByVal File As String, ByVal Provider As String, ByVal IDType As Integer, ByVal Pass As String, ByVal ReplaceOriginal As Boolean) As Boolean
        Dim Compacted As String = File & ".compact"
        Try
            IO.File.Delete(Compacted)
            Dim Engine As Object = CreateObject("JRO.JetEngine")
            Engine.CompactDatabase(LoadDBConnectionString(IDType, File, Pass, Nothing, Nothing), LoadDBConnectionString(IDType, Compacted, Pass, Nothing, Nothing))
            If ReplaceOriginal Then
                IO.File.Copy(Compacted, File, True)
                IO.File.Delete(Compacted)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Keeps the data so far in a file of its own named after its month (setting 021, MMyyyy) in
    ''' DestDir ("" for the database's folder), then empties the live database but for the protected
    ''' tables. False when that fails.
    ''' </summary>
    Public Function SplitDatabase(ByVal File As String, ByVal Provider As String, ByVal IDType As Integer, ByVal Pass As String, ByVal DestDir As String) As Boolean
        Try
            If DestDir = "" Then DestDir = GetFolder(File)
            IO.File.Copy(File, DestDir & GetFileNameAlone(File) & "_" & LastDatabaseSplit & GetExt(File), False)
            CleanDatabase(DataBaseTables.ToArray, ProtectedTables.ToArray, File, Pass, False)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
