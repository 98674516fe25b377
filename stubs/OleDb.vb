' Stand-in for the Access database engine (Jet / ACE OLE DB providers), which does not run here.
' These are the System.Data.OleDb classes the program uses, with only the members it calls,
' written over Mono.Data.Sqlite. The database file keeps its .mdb name and is an SQLite file.
' The connection string's "Data Source" names the file; the provider and password parts are
' ignored. The Access syntax of the program's SQL is turned into SQLite's before it runs:
' #m/d/yyyy# and #m/d/yyyy h:m# date literals, "double-quoted" strings and True/False.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As New SqliteConnection()
        Private strConnectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal ConnectionString As String)
            Me.ConnectionString = ConnectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return strConnectionString
            End Get
            Set(ByVal value As String)
                strConnectionString = value
                Inner.ConnectionString = "Data Source=" & DataSourceOf(value) & ";Version=3;FailIfMissing=True"
            End Set
        End Property

        ''' <summary>
        ''' The database file that a Jet / ACE connection string names, with "/" separators.
        ''' </summary>
        Friend Shared Function DataSourceOf(ByVal ConnectionString As String) As String
            Return Regex.Match(ConnectionString, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim.Replace("\", "/")
        End Function

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public NotInheritable Class OleDbCommand
        Implements IDisposable

        Friend ReadOnly Inner As SqliteCommand

        Public Sub New(ByVal Sql As String, ByVal Connection As OleDbConnection)
            Inner = New SqliteCommand(AccessSql.ToSqlite(Sql), Connection.Inner)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public NotInheritable Class OleDbDataAdapter
        Friend ReadOnly Inner As SqliteDataAdapter

        Public Sub New(ByVal Sql As String, ByVal Connection As OleDbConnection)
            Inner = New SqliteDataAdapter(New SqliteCommand(AccessSql.ToSqlite(Sql), Connection.Inner))
        End Sub

        Public Function Fill(ByVal DataSet As DataSet, ByVal SrcTable As String) As Integer
            Return Inner.Fill(DataSet, SrcTable)
        End Function

        Public Function Update(ByVal DataSet As DataSet, ByVal SrcTable As String) As Integer
            Return Inner.Update(DataSet, SrcTable)
        End Function
    End Class

    ''' <summary>
    ''' Makes the adapter's INSERT, UPDATE and DELETE commands from its SELECT, as Access does.
    ''' </summary>
    Public NotInheritable Class OleDbCommandBuilder
        Private ReadOnly Inner As SqliteCommandBuilder

        Public Sub New(ByVal Adapter As OleDbDataAdapter)
            Inner = New SqliteCommandBuilder(Adapter.Inner)
        End Sub
    End Class

    Friend Module AccessSql
        ''' <summary>
        ''' Turns the Access-only parts of a statement into SQLite's. Dates become the text form the
        ''' provider stores ("yyyy-MM-dd HH:mm:ss"), so comparisons pick the same rows.
        ''' </summary>
        Public Function ToSqlite(ByVal Sql As String) As String
            Dim Result As New StringBuilder
            Dim i As Integer = 0
            Do While i < Sql.Length
                Dim c As Char = Sql(i)
                If c = """"c Then
                    ' A double-quoted Access string; "" inside stands for one quote.
                    Dim Text As New StringBuilder
                    i += 1
                    Do While i < Sql.Length AndAlso Not (Sql(i) = """"c AndAlso Not (i + 1 < Sql.Length AndAlso Sql(i + 1) = """"c))
                        If Sql(i) = """"c Then i += 1
                        Text.Append(Sql(i))
                        i += 1
                    Loop
                    Result.Append("'" & Text.ToString.Replace("'", "''") & "'")
                ElseIf c = "'"c Then
                    Dim Closing As Integer = Sql.IndexOf("'"c, i + 1)
                    If Closing < 0 Then Closing = Sql.Length - 1
                    Result.Append(Sql, i, Closing - i + 1)
                    i = Closing
                ElseIf c = "#"c AndAlso Sql.IndexOf("#"c, i + 1) > i Then
                    Dim Closing As Integer = Sql.IndexOf("#"c, i + 1)
                    Dim Literal As Date = Date.ParseExact(Sql.Substring(i + 1, Closing - i - 1).Trim, {"M/d/yyyy", "M/d/yyyy H:m", "M/d/yyyy H:m:s"}, CultureInfo.InvariantCulture, DateTimeStyles.None)
                    Result.Append("'" & Literal.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'")
                    i = Closing
                ElseIf Char.IsLetter(c) AndAlso (i = 0 OrElse Not (Char.IsLetterOrDigit(Sql(i - 1)) OrElse Sql(i - 1) = "_"c OrElse Sql(i - 1) = "."c)) Then
                    Dim WordEnd As Integer = i
                    Do While WordEnd < Sql.Length AndAlso (Char.IsLetterOrDigit(Sql(WordEnd)) OrElse Sql(WordEnd) = "_"c)
                        WordEnd += 1
                    Loop
                    Dim Word As String = Sql.Substring(i, WordEnd - i)
                    Result.Append(If(Word.Equals("True", StringComparison.OrdinalIgnoreCase), "1", If(Word.Equals("False", StringComparison.OrdinalIgnoreCase), "0", Word)))
                    i = WordEnd - 1
                Else
                    Result.Append(c)
                End If
                i += 1
            Loop
            Return Result.ToString
        End Function
    End Module

End Namespace
