' Stand-in for the JRO.JetEngine COM object (Jet Replication Objects), which compacts an Access
' database. There is no COM here: CreateObject("JRO.JetEngine") reaches this class through its
' ProgId. It compacts the SQLite file that the database stand-in (OleDb.vb) uses, for real.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

<ProgId("JRO.JetEngine")>
Public Class JetEngine

    ''' <summary>
    ''' Writes a compacted copy of the source database to the destination file; both are given as
    ''' connection strings, as JRO takes them.
    ''' </summary>
    Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal DestConnection As String)
        Using Source As New SqliteConnection("Data Source=" & FileOf(SourceConnection) & ";Version=3;FailIfMissing=True")
            Source.Open()
            Using Command As New SqliteCommand("VACUUM INTO @Dest", Source)
                Command.Parameters.AddWithValue("@Dest", FileOf(DestConnection))
                Command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Shared Function FileOf(ByVal ConnectionString As String) As String
        Return Regex.Match(ConnectionString, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim.Replace("\", "/")
    End Function

End Class
