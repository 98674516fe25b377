Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32

''' <summary>
''' Registration, the licence's expiration message, the on-line start-up information, and mail.
''' </summary>
<Collection("Program")>
Public Class RegistrationTests

    ''' <summary>
    ''' A one-message SMTP server on 127.0.0.1: it takes what a client sends and gives back the
    ''' message text it received.
    ''' </summary>
    Private Shared Function SmtpListener(ByRef Port As Integer) As Task(Of String)
        ' Port 0 lets the system choose a free loopback port; it is read back after Start and
        ' passed out through the ByRef parameter, so the caller knows where to connect while the
        ' listener is already waiting.
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        Port = CType(Listener.LocalEndpoint, IPEndPoint).Port
        ' The dialogue runs on a pool thread, so the test thread can make the blocking SendEmail
        ' call while the replies come. The task ends with the DATA text only after QUIT or after
        ' the client closes.
        Return Task.Run(Function()
                            Dim Data As New Text.StringBuilder
                            ' Only one client is accepted. AutoFlush sends each reply at once,
                            ' because the client waits for every reply before its next command,
                            ' and SMTP lines end in CRLF.
                            Using Client As TcpClient = Listener.AcceptTcpClient(), Reader As New StreamReader(Client.GetStream), Writer As New StreamWriter(Client.GetStream) With {.AutoFlush = True, .NewLine = vbCrLf}
                                Dim InData As Boolean = False
                                ' The greeting goes first, since an SMTP client reads it before
                                ' sending EHLO.
                                Writer.WriteLine("220 localhost")
                                Do
                                    Dim Line As String = Reader.ReadLine()
                                    ' ReadLine gives Nothing when the client closes the
                                    ' connection, which also ends the dialogue.
                                    If Line Is Nothing Then Exit Do
                                    If InData Then
                                        ' Between DATA and the lone "." every line is kept, so
                                        ' headers such as Subject are kept along with the body.
                                        If Line = "." Then InData = False : Writer.WriteLine("250 queued") Else Data.AppendLine(Line)
                                    ElseIf Line.StartsWith("EHLO") Then
                                        ' The last EHLO line advertises AUTH, so a client that has
                                        ' credentials goes on to authenticate.
                                        Writer.WriteLine("250-localhost") : Writer.WriteLine("250 AUTH PLAIN LOGIN")
                                    ElseIf Line.StartsWith("AUTH LOGIN") Then
                                        ' AUTH LOGIN gets two 334 challenges, and the client's
                                        ' answer to each is read and dropped, so any user name and
                                        ' password pass.
                                        Writer.WriteLine("334 VXNlcm5hbWU6") : Reader.ReadLine() : Writer.WriteLine("334 UGFzc3dvcmQ6") : Reader.ReadLine() : Writer.WriteLine("235 ok")
                                    ElseIf Line.StartsWith("AUTH") Then
                                        Writer.WriteLine("235 ok")
                                    ElseIf Line = "DATA" Then
                                        InData = True : Writer.WriteLine("354 go on")
                                    ElseIf Line = "QUIT" Then
                                        Writer.WriteLine("221 bye") : Exit Do
                                    Else
                                        ' MAIL FROM, RCPT TO and any other command get a plain
                                        ' success.
                                        Writer.WriteLine("250 ok")
                                    End If
                                Loop
                            End Using
                            ' The listener stops after its one client, so the port is closed again
                            ' for the second SendEmail below.
                            Listener.Stop()
                            Return Data.ToString
                        End Function)
    End Function

    <Fact>
    Public Sub SendEmailDeliversToTheGivenServer()
        Dim Port As Integer
        ' The listener is started before SendEmail, so something already listens when the client
        ' connects.
        Dim Received As Task(Of String) = SmtpListener(Port)
        Assert.True(SendEmail("Hello from the till", False, "shop@localhost", "secret", "office@localhost", "127.0.0.1:" & Port, New String() {}, "Report", False, False))
        ' The 10-second bound makes a client that never finishes its message fail the test instead
        ' of hanging it.
        Assert.True(Received.Wait(10000))
        Assert.Contains("Hello from the till", Received.Result)
        Assert.Contains("Subject: Report", Received.Result)
        ' Nothing listens on a closed port: the mail does not go, and SendEmail says so.
        Assert.False(SendEmail("x", False, "shop@localhost", "", "office@localhost", "127.0.0.1:" & Port, New String() {}, "x", False, False))
    End Sub

    <Fact>
    Public Sub ARegistrationTypedInIsRefusedAndTheProgramStaysUnregistered()
        ResetData()
        ' Only the registration window is handled here, and returning True keeps the watcher from
        ' closing it. Every other modal window returns False and is closed.
        OnDialog = Function(Window)
                       Dim Register As frmRegister = TryCast(Window, frmRegister)
                       If Register Is Nothing Then Return False
                       Register.txtAccName.Text = "Corner Shop"
                       Register.txtRegCode.Text = "UPB-15-00000000-1234Z"
                       Register.txtEmail.Text = "owner@corner.example"
                       ' The typed code is refused, so the window stays open after Register, and
                       ' Cancel then closes it.
                       Register.btnRegister.PerformClick()
                       Register.btnCancel.PerformClick()
                       Return True
                   End Function
        Run(Sub() MainWindow().mniRegister.PerformClick())
        ' Text 5 of the register window's language file is matched as part of the answered message
        ' box.
        WaitForMessage(Lang("frmRegister", 5))
        ' After the refusal the serial number stays empty and the edition number 0, both read on
        ' the program's thread.
        Assert.Equal({"", "0"}, Run(Function() {SerialNumber, EditionNum.ToString}))
        ' GetValue returns the given default Nothing when the value is missing, so no user name
        ' was written.
        Assert.Null(Registry.GetValue(strProgramRegistryKeyName, "User Name", Nothing))
    End Sub

    <Fact>
    Public Sub TheExpirationMessageSaysThatNothingIsStored()
        ResetData()
        Run(Sub() MainWindow().cmdExpirationDate.PerformClick())
        WaitForMessage(Lang("Messages", 22))
    End Sub

    <Fact>
    Public Sub TheSuggestionGoesThroughSendEmailAndTheUserIsToldItFailed()
        ResetData()
        Run(Sub()
                MainWindow().mniSuggestOrComplain.PerformClick()
                Dim Window As frmSuggestionAndComplaint = Ultra_PoS.My.MyProject.Forms.frmSuggestionAndComplaint
                Window.cbType.SelectedIndex = 2
                Window.cbCategory.SelectedIndex = 1
                Window.txtName.Text = "Corner Shop"
                Window.txtMessage.Text = "The report sheet is hard to print."
                Window.btnNext.PerformClick()
            End Sub)
        ' The program's own mail settings are hidden and not decoded, so its mail cannot go.
        WaitForMessage(Lang("frmSuggestionAndComplaint", 24))
        ' Entry 5 of the second category list must hold text 16 of the form's language file.
        Assert.Equal(Lang("frmSuggestionAndComplaint", 16), Run(Function() Ultra_PoS.My.MyProject.Forms.frmSuggestionAndComplaint.lstSecondCategory(5)))
    End Sub

    <Fact>
    Public Sub TheOnlineSwitchEndsOrLetsTheStartAndTheUpdateCheckTellsOfANewerVersion()
        ' A new GUID gives every run a fresh folder. The trailing "/" lets file names be appended
        ' directly to it.
        Dim Online As String = Path.Combine(Path.GetTempPath, "UltraPoS-online-" & Guid.NewGuid.ToString("N")) & "/"
        Directory.CreateDirectory(Online)
        ' The program's current value is saved so that Finally can put it back after the override.
        Dim WebFolder As String = MainFolderOnline
        Registry.SetValue(strProgramRegistryKeyName, "Override Main Folder", "file://" & Online)
        Try
            File.WriteAllText(Online & "MainInfo.txt", "ProgramRun=False" & vbLf & "LatestVersion=1.0.0.0" & vbLf)
            [Stop]()
            ResetData()
            Start()
            ' Start also returns when the program ends. IsRunning being False shows that
            ' ProgramRun=False ended the start.
            Assert.False(IsRunning())
            WaitForMessage(Lang("Messages", 20))

            File.WriteAllText(Online & "MainInfo.txt", "ProgramRun=True" & vbLf & "LatestVersion=9.0.0.0" & vbLf & "UpdateFile0=UltraPoS-9.zip" & vbLf)
            ResetData()
            Dim Lines() As String = File.ReadAllLines(Root & "Settings/Settings.ini")
            ' Index 14 is the line with the "014" prefix. Turning it on makes the start compare
            ' LatestVersion.
            Lines(14) = "014CheckForNewVersionOnStartup=True"
            File.WriteAllLines(Root & "Settings/Settings.ini", Lines)
            Start()
            Assert.True(IsRunning())
            Assert.Contains("9.0.0.0" & vbNewLine & "file://" & Online & "UltraPoS-9.zip", WaitForMessage(Lang("Messages", 27)))
        Finally
            ' Cleanup runs even when an assertion fails, so later tests start with the real
            ' on-line folder and no running program.
            Registry.CurrentUser.OpenSubKey("Software\Ultra PoS", True).DeleteValue("Override Main Folder")
            [Stop]()
            MainFolderOnline = WebFolder
            Directory.Delete(Online, True)
        End Try
    End Sub

End Class
