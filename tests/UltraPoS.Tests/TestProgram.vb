Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every test class belongs to this collection, whose fixture ends the program after the last test.
''' </summary>
<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

Public Class ProgramFixture
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop]()
    End Sub
End Class

''' <summary>
''' Runs the program as it starts for real (My.MyApplication.Main on a thread of its own, whose
''' default forms the program's code reaches) and answers its modal windows from another thread:
''' message boxes with the queued Answers (Yes when none is queued), recording their texts in
''' Messages; any other modal window through OnDialog, and closed when OnDialog does not take it.
''' </summary>
Public Module TestProgram

    Public ReadOnly Root As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location) & "/"
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Answers As New Queue(Of DialogResult)
    Public OnDialog As Func(Of Form, Boolean)
    Private UiThread As Thread
    Private ReadOnly StartRequest As New AutoResetEvent(False)
    Private Running As Boolean
    Private StartFailure As Exception
    Private ReadOnly Handled As New HashSet(Of Form)
    Private ReadOnly Watcher As New Timer(AddressOf AnswerModalForms, Nothing, 100, 100)

    Private Sub AnswerModalForms(ByVal State As Object)
        Dim Forms() As Form
        Try
            Forms = Application.OpenForms.Cast(Of Form).ToArray
        Catch ex As InvalidOperationException
            Exit Sub
        End Try
        SyncLock Handled
            ' A dialog that was closed and is shown again is answered again.
            Handled.RemoveWhere(Function(f) f.IsDisposed OrElse Not f.Visible)
        End SyncLock
        For Each Modal As Form In Forms.Where(Function(f) f.Modal AndAlso f.IsHandleCreated)
            SyncLock Handled
                If Not Handled.Add(Modal) Then Continue For
            End SyncLock
            Modal.BeginInvoke(New Action(Sub() Answer(Modal)))
        Next
    End Sub

    Private Sub Answer(ByVal Modal As Form)
        If Modal.GetType.Name = "MessageBoxForm" Then
            SyncLock Messages
                Messages.Add(CStr(Modal.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Modal)))
                Modal.DialogResult = If(Answers.Count > 0, Answers.Dequeue, DialogResult.Yes)
            End SyncLock
        ElseIf OnDialog Is Nothing OrElse Not OnDialog(Modal) Then
            Modal.Close()
        End If
    End Sub

    ''' <summary>
    ''' The program's thread. Each start runs the program's entry point again, with its own
    ''' application object and default forms as at a real start; when it ends, the windows it left
    ''' are closed. One thread serves every start, since Mono hands background work back to the
    ''' first thread that ran windows.
    ''' </summary>
    Private Sub ProgramThread()
        Dim Provider As Type = GetType(frmMain).Assembly.GetType("Ultra_PoS.My.MyProject+ThreadSafeObjectProvider`1")
        Do
            StartRequest.WaitOne()
            For Each Made As Type In {GetType(Ultra_PoS.My.MyApplication), Provider.Assembly.GetType("Ultra_PoS.My.MyProject+MyForms")}
                Provider.MakeGenericType(Made).GetField("m_ThreadStaticValue", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
            Next
            Try
                Ultra_PoS.My.MyApplication.Main(New String() {})
            Catch ex As Exception
                StartFailure = ex
            End Try
            For Each LeftOpen As Form In Application.OpenForms.Cast(Of Form).ToArray
                LeftOpen.Dispose()
            Next
            ' A quit message that Application.Exit left behind would end the next start at once.
            Application.DoEvents()
            Running = False
        Loop
    End Sub

    ''' <summary>
    ''' The running main window; the program is started when it does not run.
    ''' </summary>
    Public Function MainWindow() As frmMain
        If Not Running Then Start()
        Return Application.OpenForms.OfType(Of frmMain).First
    End Function

    ''' <summary>
    ''' Starts the program through its own entry point and waits until its start-up has finished:
    ''' "Finished Main()" on its state label, or the program ending.
    ''' </summary>
    Public Sub Start()
        If UiThread Is Nothing Then
            UiThread = New Thread(AddressOf ProgramThread) With {.IsBackground = True}
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.Start()
        End If
        StartFailure = Nothing
        Running = True
        StartRequest.Set()
        Dim Deadline As Date = Now.AddSeconds(60)
        Do Until Application.OpenForms.OfType(Of frmMain).Any(Function(f) f.lblState.Text = "Finished Main()") OrElse Not Running
            If Now > Deadline Then Throw New TimeoutException("The program did not start.", StartFailure)
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>
    ''' Ends the running program, if any, by closing its main window.
    ''' </summary>
    Public Sub [Stop]()
        Dim Deadline As Date = Now.AddSeconds(30)
        Do While Running
            Dim Main As frmMain = Application.OpenForms.OfType(Of frmMain).FirstOrDefault
            If Main IsNot Nothing AndAlso Main.IsHandleCreated Then Main.BeginInvoke(New Action(AddressOf Main.Close))
            Thread.Sleep(300)
            If Now > Deadline Then Throw New TimeoutException("The program did not end.")
        Loop
    End Sub

    ''' <summary>
    ''' True while the program runs.
    ''' </summary>
    Public Function IsRunning() As Boolean
        Return Running
    End Function

    ''' <summary>
    ''' Runs code on the program's thread and hands back its result or its exception.
    ''' </summary>
    Public Function Run(Of T)(ByVal Code As Func(Of T)) As T
        Dim Result As T, Failure As Exception = Nothing
        MainWindow().Invoke(New Action(Sub()
                                     Try
                                         Result = Code()
                                     Catch ex As Exception
                                         Failure = ex
                                     End Try
                                 End Sub))
        If Failure IsNot Nothing Then Throw New Exception("On the program's thread: " & Failure.Message, Failure)
        Return Result
    End Function

    Public Sub Run(ByVal Code As Action)
        Run(Function()
                Code()
                Return True
            End Function)
    End Sub

    ''' <summary>
    ''' Waits, with the program's thread free to work, until Condition holds there.
    ''' </summary>
    Public Sub WaitUntil(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 30)
        Dim Deadline As Date = Now.AddSeconds(Seconds)
        Do Until Run(Condition)
            If Now > Deadline Then Throw New TimeoutException("Condition not met in time.")
            Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>
    ''' Waits until a message box whose text contains Text has been answered, and gives its text.
    ''' </summary>
    Public Function WaitForMessage(ByVal Text As String, Optional ByVal Seconds As Integer = 30) As String
        Dim Deadline As Date = Now.AddSeconds(Seconds)
        Do
            SyncLock Messages
                Dim Found As String = Messages.FirstOrDefault(Function(m) m.Contains(Text))
                If Found IsNot Nothing Then Return Found
            End SyncLock
            If Now > Deadline Then Throw New TimeoutException("No message """ & Text & """; seen: " & String.Join(" / ", Messages))
            Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>
    ''' Gives the shipped state back: the settings, an empty database made from the schema, and
    ''' empty receipt, already-loaded, backup and crash folders.
    ''' </summary>
    Public Sub ResetData()
        File.Copy(Root & "Settings/DefaultSettings.ini", Root & "Settings/Settings.ini", True)
        For Each Folder As String In {"Z", "Already Loaded Zs", "Backup", "Crash Reports"}
            If Directory.Exists(Root & Folder) Then Directory.Delete(Root & Folder, True)
            Directory.CreateDirectory(Root & Folder)
        Next
        SqliteConnection.ClearAllPools()
        File.Delete(Root & "Database/UltraPoS.mdb")
        Using Connection As New SqliteConnection("Data Source=" & Root & "Database/UltraPoS.mdb;Version=3")
            Connection.Open()
            Using Command As New SqliteCommand(File.ReadAllText(Root & "Database/Schema.sql"), Connection)
                Command.ExecuteNonQuery()
            End Using
        End Using
        SyncLock Messages
            Messages.Clear()
            Answers.Clear()
        End SyncLock
        OnDialog = Nothing
    End Sub

    ''' <summary>
    ''' Text Index of a form's English language file.
    ''' </summary>
    Public Function Lang(ByVal Form As String, ByVal Index As Integer) As String
        Return File.ReadAllLines(Root & "Language/English/" & Form & ".lng")(Index)
    End Function

    ''' <summary>
    ''' Runs a statement on the program's database directly.
    ''' </summary>
    Public Sub Execute(ByVal Sql As String)
        Using Connection As New SqliteConnection("Data Source=" & Root & "Database/UltraPoS.mdb;Version=3")
            Connection.Open()
            Using Command As New SqliteCommand(Sql, Connection)
                Command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Rows of a query on the program's database, read directly.
    ''' </summary>
    Public Function Query(ByVal Sql As String) As DataTable
        Dim Table As New DataTable
        Using Adapter As New SqliteDataAdapter(Sql, "Data Source=" & Root & "Database/UltraPoS.mdb;Version=3")
            Adapter.Fill(Table)
        End Using
        Return Table
    End Function

End Module
