' Stand-in for the JRO.JetEngine COM object (Jet Replication Objects), which compacts an Access
' database. There is no COM here: CreateObject("JRO.JetEngine") reaches this class through its
' ProgId. It compacts the SQLite file that the database stand-in (OleDb.vb) uses, for real.
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

<ProgId("JRO.JetEngine")>
Public Class JetEngine

    ''' <summary>
    ''' Writes a compacted copy of the source database to the destination file; both are given as
    ''' connection strings, as JRO takes them.
    ''' </summary>
    Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal DestConnection As String)
        Using Source As New OleDb.OleDbConnection(SourceConnection)
            Source.Open()
            Using Command As New SqliteCommand("VACUUM INTO @Dest", Source.Inner)
                Command.Parameters.AddWithValue("@Dest", OleDb.OleDbConnection.DataSourceOf(DestConnection))
                Command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Class
