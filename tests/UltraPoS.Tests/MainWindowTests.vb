''' <summary>
''' The main window's own jobs: about, help, welcome and presentation windows, the folders,
''' documents and web sites it opens through the shell, the command box, and exit.
''' </summary>
<Collection("Program")>
Public Class MainWindowTests

    ''' <summary>
    ''' Hands back the program's default form instances, so each test reads the same window that a
    ''' menu or button click opened.
    ''' </summary>
    Private Shared Function Forms() As Ultra_PoS.My.MyProject.MyForms
        Return Ultra_PoS.My.MyProject.Forms
    End Function

    <Fact>
    Public Sub TheAboutWindowShowsTheProgramItsUserAndLicence()
        ' The labels are read before cmdExit is clicked, because that click closes the window; the
        ' check after the assert confirms no frmAbout is left open.
        Dim Texts() As String = Run(Function()
                                        MainWindow().mniAbout.PerformClick()
                                        With Forms.frmAbout
                                            Dim Shown() As String = {.lblTitle.Text, .lblVersion.Text, .lblTrademark.Text, .lblUser.Text, .lblLicense.Text, .txtCredits.Lines(0)}
                                            .cmdExit.PerformClick()
                                            Return Shown
                                        End With
                                    End Function)
        ' Each expected text is a language caption followed by the program's value; the credits
        ' box's first line joins three captions around the words Help and Credits.
        Assert.Equal({Lang("frmAbout", 6) & " Ultra PoS", Lang("frmAbout", 7) & " 1.0.0.0", Lang("frmAbout", 22) & " Ultra PoS - back office for point-of-sale registers",
                      Lang("frmAbout", 10) & " " & Lang("frmAbout", 11), Lang("frmAbout", 21) & " Unregistered",
                      Lang("frmAbout", 15) & "Help" & Lang("frmAbout", 17) & "Credits" & Lang("frmAbout", 16)}, Texts)
        Assert.False(Run(Function() Application.OpenForms.OfType(Of frmAbout).Any))
    End Sub

    <Fact>
    Public Sub TheHelpWindowListsTheCommands()
        ' The help text is taken before btnClose is clicked, then split on CRLF so it can be
        ' compared line by line with the commands file of the English language folder.
        Dim Commands As String = Run(Function()
                                         MainWindow().cmdHelp.PerformClick()
                                         Dim Shown As String = Forms.frmHelp.txtCommandsHelp.Text
                                         Forms.frmHelp.btnClose.PerformClick()
                                         Return Shown
                                     End Function)
        Assert.Equal(File.ReadAllLines(Root & "Language/English/frmHelp_Commands.lng"), Commands.Split({vbCrLf}, StringSplitOptions.None))
        Assert.Contains("autoload", Commands)
    End Sub

    <Fact>
    Public Sub TheWelcomeScreenShowsItsTextAndNextClosesIt()
        ' The welcome text must equal the welcome file's lines joined with CRLF, and btnNext must
        ' close the window.
        Dim Welcome As String = Run(Function()
                                        MainWindow().mniShowWelcomeScreen.PerformClick()
                                        Dim Shown As String = Forms.frmFirstTime.txtWelcome.Text
                                        Forms.frmFirstTime.btnNext.PerformClick()
                                        Return Shown
                                    End Function)
        Assert.Equal(String.Join(vbCrLf, File.ReadAllLines(Root & "Language/English/frmFirstTime_txtInfo.lng")), Welcome)
        Assert.False(Run(Function() Application.OpenForms.OfType(Of frmFirstTime).Any))
    End Sub

    <Fact>
    Public Sub ThePresentationPagesForwardAndBack()
        ' Pages are the files of the English presentation folder sorted by name, each joined with
        ' CRLF, so Pages(0) and Pages(1) are the first two pages the window shows.
        Dim Pages() As String = Directory.GetFiles(Root & "Language/English/Presentation").OrderBy(Function(f) f).Select(Function(f) String.Join(vbCrLf, File.ReadAllLines(f))).ToArray
        Dim Seen() As String = Run(Function()
                                       MainWindow().mniShowPresentation.PerformClick()
                                       With Forms.frmPresentation
                                           Dim First As String = .txtPage.Text
                                           .btnNext.PerformClick()
                                           Dim Second As String = .txtPage.Text
                                           .btnPrevious.PerformClick()
                                           ' After Next and then Previous the window is back on
                                           ' the first page, where Previous is disabled.
                                           Dim Shown() As String = {.Text, First, Second, .txtPage.Text, .btnPrevious.Enabled.ToString}
                                           .btnExit.PerformClick()
                                           Return Shown
                                       End With
                                   End Function)
        Assert.Equal({"Ultra PoS", Pages(0), Pages(1), Pages(0), "False"}, Seen)
    End Sub

    ''' <summary>
    ''' What the shell stand-in (explorer.exe, first on PATH) was asked to open, one line each.
    ''' </summary>
    Private Shared Function ShellLog() As String
        ' PATH is split on ":" and the first folder holding explorer.exe is used; First throws if
        ' no folder on PATH holds it.
        Dim Shell As String = Environment.GetEnvironmentVariable("PATH").Split(":"c).First(Function(d) File.Exists(Path.Combine(d, "explorer.exe")))
        Return Path.Combine(Shell, "opened.log")
    End Function

    <Fact>
    Public Sub FoldersDocumentsAndSitesOpenThroughTheShell()
        [Stop]()
        ResetData()
        ' The log is cleared first so that only the lines from this test's clicks are counted.
        File.Delete(ShellLog)
        Dim Expected() As String = Run(Function()
                                           Dim Main As frmMain = MainWindow()
                                           ' Sixteen items are clicked, in the same order as the
                                           ' sixteen expected targets returned below.
                                           For Each Item As ToolStripMenuItem In {Main.mniProgramsDir, Main.mniDatabaseDir, Main.mniZdir, Main.mniAlreadyLoadedZ, Main.mniExtrasDir, Main.mniLanguageDir, Main.mniSettingsDir, Main.mniSkinDir, Main.mniProgramDocuments,
                                                                                  Main.mniCredits, Main.mniEULA, Main.mniChangeLog, Main.mniOpenSettingsFile, Main.mniProgramWebsite, Main.mniProgrammerWebsite, Main.mniCompanySite}
                                               Item.PerformClick()
                                           Next
                                           Return {My.Application.Info.DirectoryPath, strDatabaseDir, strDefZPath, strAlreadyLoadedZpath, strExtras, strLanguageFolders, strSettingsPath, strSkin, strDocumentsProgDir,
                                                   strCredits, strEULA, strChangeLog, strSettingsIni, "http://www.devlab.example/ultra-pos", "http://www.devlab.example", "http://shopcompany.example"}
                                       End Function)
        ' Waits until the log holds one line per expected target.
        WaitUntil(Function() File.Exists(ShellLog) AndAlso File.ReadAllLines(ShellLog).Length = Expected.Length)
        ' The stand-in gets the paths with the system's separator.
        Expected = Expected.Select(Function(Target) "explorer.exe " & Target.Replace("\", "/")).ToArray
        ' Log lines are ordered by their position in Expected, so the order they were written in
        ' does not matter; a line that matches no target sorts first and fails the comparison.
        Assert.Equal(Expected, File.ReadAllLines(ShellLog).OrderBy(Function(Line) Array.IndexOf(Expected, Line)))
        ' A missing target gives the program's message instead.
        Directory.Delete(Root & "Extras", True)
        ' With the Extras folder gone, the same item must give the "Cannot find" message naming
        ' strExtras.
        Run(Sub() MainWindow().mniExtrasDir.PerformClick())
        WaitForMessage("Cannot find the specified file: " & Run(Function() strExtras))
        ' With the receipt path overridden, the Z folder item opens the folder in use.
        File.Delete(ShellLog)
        Directory.CreateDirectory(Root & "Receipts")
        Dim Lines() As String = File.ReadAllLines(Root & "Settings/Settings.ini")
        Lines(31) = "031OverRideReceptsPath=True"
        Lines(32) = "032NewPath=%ProgramDir%\Receipts\"
        File.WriteAllLines(Root & "Settings/Settings.ini", Lines)
        [Stop]()
        Run(Sub() MainWindow().mniZdir.PerformClick())
        WaitUntil(Function() File.Exists(ShellLog))
        Assert.Equal({"explorer.exe " & doProperPathName(Root & "Receipts")}, File.ReadAllLines(ShellLog))
        ' Stopping and resetting again leaves the next test without the override and with the
        ' deleted Extras folder restored.
        [Stop]()
        ResetData()
    End Sub

    <Fact>
    Public Sub TheCommandBoxRunsTheNamedActionAndBlinksAtAnythingElse()
        Run(Sub()
                ' A known command, "help", opens the help window, which is then closed.
                MainWindow().txtCommands.Text = "help"
                MainWindow().cmdGo.PerformClick()
            End Sub)
        Assert.True(Run(Function() Application.OpenForms.OfType(Of frmHelp).Any))
        Run(Sub() Forms.frmHelp.Close())
        Run(Sub()
                MainWindow().txtCommands.Text = "make coffee"
                MainWindow().cmdGo.PerformClick()
            End Sub)
        ' An unknown command shows lblUnknownCmd with its message; the second wait checks that the
        ' label hides again.
        WaitUntil(Function() MainWindow().lblUnknownCmd.Visible AndAlso MainWindow().lblUnknownCmd.Text = Lang("frmMain", 31))
        WaitUntil(Function() Not MainWindow().lblUnknownCmd.Visible)
    End Sub

    <Fact>
    Public Sub ExitAsksAndEndsTheProgramOnlyOnYes()
        ' A No answer is queued for the exit question before the button is clicked, so the program
        ' must still be running afterwards.
        Answers.Enqueue(DialogResult.No)
        Run(Sub() MainWindow().btnExit.PerformClick())
        ' WaitForMessage returns the message that was shown, which must contain the exit question.
        Assert.Contains(Lang("frmMain", 11), WaitForMessage(Lang("frmMain", 11)))
        Assert.True(IsRunning())
        Run(Sub() MainWindow().mniExit.PerformClick())
        ' Polls every 100 ms for up to ten seconds; if the program is still running after that,
        ' the assertion below fails.
        Dim Deadline As Date = Now.AddSeconds(10)
        Do While IsRunning() AndAlso Now < Deadline
            Threading.Thread.Sleep(100)
        Loop
        Assert.False(IsRunning())
    End Sub

End Class
