' Wires the main window's menus, buttons and typed commands to the program's other forms, folders
' and files, and runs the automatic loading of Z archive files into the database. AutoLoadZtoDB
' prepares frmLoadReceiptToDB and enables tmrAutoLoadAll_Z, whose ticks advance AutoLoadStep
' through a fixed sequence that ends by starting that form's background worker.
' tmrAutoLoadCheckTime decides from the archive file names whether a scheduled load is due,
' records the time as settings entry 52, and then either keeps polling or arms
' tmrAutoloadTomorrowNow, which only turns the check timer back on. The statistics buttons each
' open a new frmZStatisticsSelector, chosen by its AutoAction text, and count how many of each
' kind are open. Settings are read from strSettings, whose entries hold whole "NNNKey=value"
' lines.
Imports System.Media
Imports System.Threading
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts ticks of the current unknown-command blink; it reaches 10 and goes back to 0 when the
    ''' blink ends.
    ''' </summary>
    Private intTimerUnknownCmd As Integer

    ''' <summary>
    ''' Set to True by AutoLoadZtoDB when an automatic load begins; nothing in this file sets it
    ''' back.
    ''' </summary>
    Public CommandAutoLoad As Boolean
    ''' <summary>
    ''' Current step of the tmrAutoLoadAll_Z sequence, raised by one at the start of each tick.
    ''' Every path that stops that timer puts it back to 0, so the next run begins again at step 1.
    ''' </summary>
    Private AutoLoadStep As Integer

    ''' <summary>
    ''' These controls are declared WithEvents so that the Handles clauses in this file can bind to
    ''' their events.
    ''' </summary>
    Friend WithEvents btnLoadReceiptToDB As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents cmdLoadAllZs As System.Windows.Forms.Button
    Friend WithEvents lblUnknownCmd As System.Windows.Forms.Label
    ''' <summary>
    ''' Drives the blinking of lblUnknownCmd after a command that cmdGo_Click does not recognise.
    ''' </summary>
    Friend WithEvents tmrUnknownCmd As System.Windows.Forms.Timer
    ''' <summary>
    ''' Drives the step-by-step automatic load, one step per tick.
    ''' </summary>
    Friend WithEvents tmrAutoLoadAll_Z As System.Windows.Forms.Timer
    ''' <summary>
    ''' Single-shot timer whose Interval is set to the milliseconds left until the next scheduled
    ''' load.
    ''' </summary>
    Friend WithEvents tmrAutoloadTomorrowNow As System.Windows.Forms.Timer
    ''' <summary>
    ''' Shown by AutoLoadZtoDB while a load runs; the missing-database branch of step 6 hides it
    ''' again.
    ''' </summary>
    Friend WithEvents pbAutoLoad As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Each statistics button shows its own progress bar and label, and the label shows how many
    ''' forms of that kind it has opened.
    ''' </summary>
    Friend WithEvents pbStatZToday As System.Windows.Forms.ProgressBar
    Friend WithEvents pbStatZTotal As System.Windows.Forms.ProgressBar
    Friend WithEvents pbProductsStat As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatZToday As System.Windows.Forms.Label
    Friend WithEvents lblProductsStat As System.Windows.Forms.Label
    Friend WithEvents lblStatZTotal As System.Windows.Forms.Label
    Friend WithEvents lblOrderStat As System.Windows.Forms.Label
    Friend WithEvents pbOrderStat As System.Windows.Forms.ProgressBar
    Friend WithEvents lblFreeProductStat As System.Windows.Forms.Label
    Friend WithEvents pbFreeProductStat As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatGeneral As System.Windows.Forms.Label
    Friend WithEvents pbStatGeneral As System.Windows.Forms.ProgressBar

#Region "Form's Events"

    Private Sub mnuAbout_Click(sender As System.Object, e As System.EventArgs) Handles mniAbout.Click
        frmAbout.Show()
    End Sub

    Private Sub mniDirectoryPath_Click(sender As System.Object, e As System.EventArgs) Handles mniProgramsDir.Click
        ' The folder to open is passed as the argument of the explorer executable held in
        ' strExplorerExe.
        RunOpenDir(strExplorerExe, My.Application.Info.DirectoryPath, False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub mnuDBdir_Click(sender As System.Object, e As System.EventArgs) Handles mniDatabaseDir.Click
        ' strSettings entries hold the whole "018DataBaseDir=value" line, so the key's length is
        ' cut off to get the value. "default" matches in any case and means strDatabaseDir; any
        ' other value names the database file, whose folder is opened.
        If strSettings(18).Substring("018DataBaseDir=".Length).ToLower = "default" Then
            RunOpenDir(strExplorerExe, strDatabaseDir, False, "", "Cannot find the specified file: ", " with arguments: ", False)
        Else
            RunOpenDir(strExplorerExe, GetFolder(DataBaseFile), False, "", "Cannot find the specified file: ", " with arguments: ", False)
        End If
    End Sub

    Private Sub mniExit_Click(sender As System.Object, e As System.EventArgs) Handles mniExit.Click
        ' The Exit menu item and the Exit button make the same CloseForm call, so they behave
        ' identically.
        CloseForm(Me, strLanguage_Main(11), False, Nothing, Nothing, Nothing, Nothing)
    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        CloseForm(Me, strLanguage_Main(11), False, Nothing, Nothing, Nothing, Nothing)
    End Sub

    Private Sub mnuSettings_Click(sender As System.Object, e As System.EventArgs) Handles mniSettings.Click
        frmSettings.Show()
    End Sub

    Private Sub mniCredits_Click(sender As System.Object, e As System.EventArgs) Handles mniCredits.Click
        ' Here the file path itself is the first argument and no argument string follows, unlike
        ' the folder entries, which go through strExplorerExe.
        RunOpenDir(strCredits, "", False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub mniProgramWebsite_Click(sender As System.Object, e As System.EventArgs) Handles mniProgramWebsite.Click
        RunOpenDir(strExplorerExe, My.Settings.ProgrammeWebsite, False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub mniProgrammerWebsite_Click(sender As System.Object, e As System.EventArgs) Handles mniProgrammerWebsite.Click
        RunOpenDir(strExplorerExe, My.Settings.ProgrammersWebsite, False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub mniEULA_Click(sender As System.Object, e As System.EventArgs) Handles mniEULA.Click
        RunOpenDir(strEULA, "", False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub mniRegister_Click(sender As System.Object, e As System.EventArgs) Handles mniRegister.Click
        frmRegister.ShowDialog()
    End Sub

    Private Sub mniRevokeRegistration_Click(sender As System.Object, e As System.EventArgs) Handles mniRevokeRegistration.Click
        ' Only Yes goes ahead; No and Cancel both leave the registration untouched.
        Dim itm1 As MsgBoxResult = MsgBox(strModLanguage(33) & vbNewLine & strModLanguage(34) & vbNewLine & vbNewLine & strModLanguage(35), MsgBoxStyle.YesNoCancel)
        Dim EmailSent As Boolean
        If itm1 = MsgBoxResult.Yes Then
            ' The message carries the user name and SerialNumber. The sender, its password, the
            ' recipient and the mail host come from My.Settings, each passed through
            ' DecypherToText with 10 before use.
            EmailSent = SendEmail("Revocation of Credentials on: " & Chr(34) & My.Application.Info.Title & Chr(34) & "." & vbNewLine & "Username: " & modCommon.UserName & vbNewLine & "Password: " & SerialNumber, True, modCommon.DecypherToText(My.Settings.mFrom, 10), modCommon.DecypherToText(My.Settings.mPW, 10), modCommon.DecypherToText(My.Settings.mTo, 10), modCommon.DecypherToText(My.Settings.mClientHost, 10), New String() {}, "Revocation: ", False, False)

            ' The registry data is removed and the program restarted whatever SendEmail returned,
            ' so these two steps run even if the mail is not sent.
            DeleteUserInfoFromRegistry()
            RestartApplication("none")
        End If
    End Sub

    Private Sub mniChangeLog_Click(sender As System.Object, e As System.EventArgs) Handles mniChangeLog.Click
        RunOpenDir(strChangeLog, "", False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub mniShowWelcomeScreen_Click(sender As System.Object, e As System.EventArgs) Handles mniShowWelcomeScreen.Click
        frmFirstTime.Show()
    End Sub

    Private Sub mniShowPresentation_Click(sender As System.Object, e As System.EventArgs) Handles mniShowPresentation.Click
        frmPresentation.Show()
    End Sub

    Private Sub DatabaseMaintenanceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mniDatabaseMaintenance.Click
        frmDatabaseMaintenance.Show()
    End Sub

    Private Sub mniShowExpirationDate_Click(sender As System.Object, e As System.EventArgs) Handles mniShowExpirationDate.Click
        ShowExpirationDateMsg()
    End Sub

    Private Sub mniHelp_Click(sender As System.Object, e As System.EventArgs) Handles mniHelp.Click
        frmHelp.Show()
    End Sub

    Private Sub tmrUnknownCmd_Tick(sender As System.Object, e As System.EventArgs) Handles tmrUnknownCmd.Tick
        ' The label text is set again on every tick. After the first tick the interval becomes 300
        ' ms, so one blink lasts about nine colour changes, roughly 2.7 seconds.
        lblUnknownCmd.Text = strLanguage_Main(31)
        tmrUnknownCmd.Interval = 300
        intTimerUnknownCmd += 1
        ' On the tenth tick the timer stops and the label hides. The interval goes back to 1 so
        ' that the next unknown command shows the label almost at once.
        If intTimerUnknownCmd >= 10 Then
            tmrUnknownCmd.Enabled = False
            intTimerUnknownCmd = 0
            lblUnknownCmd.Visible = False
            tmrUnknownCmd.Interval = 1
        Else
            lblUnknownCmd.Visible = True
            ' Swaps the two colours on each tick: a black background becomes red with black text,
            ' and anything else becomes black with red text.
            If lblUnknownCmd.BackColor = Color.Black Then lblUnknownCmd.BackColor = Color.Red : lblUnknownCmd.ForeColor = Color.Black Else lblUnknownCmd.BackColor = Color.Black : lblUnknownCmd.ForeColor = Color.Red
        End If
    End Sub

    Private Sub txtCommands_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtCommands.LostFocus
        ' Together with the Click and GotFocus handlers below, this keeps CommandsDefaultText as a
        ' placeholder: it comes back when the box is left empty and is cleared when the user
        ' enters the box.
        If txtCommands.Text = String.Empty Then
            txtCommands.Text = CommandsDefaultText
        End If
    End Sub

    Private Sub txtCommands_Click(sender As System.Object, e As System.EventArgs) Handles txtCommands.Click
        If txtCommands.Text = CommandsDefaultText Then txtCommands.Text = ""
    End Sub

    Private Sub txtCommands_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtCommands.GotFocus
        If txtCommands.Text = CommandsDefaultText Then
            txtCommands.Text = String.Empty
            txtCommands.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs the main window action the typed command names (frmHelp lists them); Go and the Enter
    ''' key start it. Anything else blinks the unknown-command label.
    ''' </summary>
    Private Sub cmdGo_Click(sender As System.Object, e As System.EventArgs) Handles cmdGo.Click
        ' Trimming and lower-casing make matching ignore case and outer spaces, so " LoadAll "
        ' runs "loadall". "autoload" calls AutoLoadZtoDB directly and skips the folder and file
        ' checks that "loadall" performs through cmdLoadAllZs_Click.
        Select Case txtCommands.Text.Trim.ToLower
            Case "load" : btnLoadReceiptToDB_Click(sender, e)
            Case "loadall" : cmdLoadAllZs_Click(sender, e)
            Case "autoload" : AutoLoadZtoDB()
            Case "lastautoload" : cmdLastAutoload_Click(sender, e)
            Case "today" : btnTodaysZStat_Click(sender, e)
            Case "general" : btnGeneralStatistics_Click(sender, e)
            Case "total" : btnStatZTotal_Click(sender, e)
            Case "products" : btnProductsStat_Click(sender, e)
            Case "freeproducts" : btnFreeProductStat_Click(sender, e)
            Case "orders" : btnOrderStat_Click(sender, e)
            Case "servers" : btnServerStat_Click(sender, e)
            Case "maintenance" : btnDatabaseMaintenance_Click(sender, e)
            Case "settings" : cmdSettings_Click(sender, e)
            Case "help" : cmdHelp_Click(sender, e)
            Case "expiration" : cmdExpirationDate_Click(sender, e)
            Case "about" : mnuAbout_Click(sender, e)
            Case "exit" : btnExit_Click(sender, e)
            ' Enabling the timer starts the blink handled in tmrUnknownCmd_Tick.
            Case Else : tmrUnknownCmd.Enabled = True
        End Select
    End Sub

    Private Sub mniSuggestOrComplain_Click(sender As System.Object, e As System.EventArgs) Handles mniSuggestOrComplain.Click
        frmSuggestionAndComplaint.Show()
    End Sub

    Private Sub cmdSettings_Click(sender As System.Object, e As System.EventArgs) Handles cmdSettings.Click
        frmSettings.Show()
    End Sub

    Private Sub cmdHelp_Click(sender As System.Object, e As System.EventArgs) Handles cmdHelp.Click
        frmHelp.Show()
    End Sub

    Private Sub cmdExpirationDate_Click(sender As System.Object, e As System.EventArgs) Handles cmdExpirationDate.Click
        ShowExpirationDateMsg()
    End Sub

    Private Sub mniOpenSettingsFile_Click(sender As System.Object, e As System.EventArgs) Handles mniOpenSettingsFile.Click
        If MsgBox(strLanguage_Main(34) & vbNewLine & vbNewLine & strLanguage_Main(35), MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
            RunOpenDir(strSettingsIni, "", False, "", "Cannot find the specified file: ", " with arguments: ", False)
        End If
    End Sub

    Private Sub mniExtrasDir_Click(sender As System.Object, e As System.EventArgs) Handles mniExtrasDir.Click
        RunOpenDir(strExtras, "", False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub mniLanguageDir_Click(sender As System.Object, e As System.EventArgs) Handles mniLanguageDir.Click
        RunOpenDir(strLanguageFolders, "", False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub mniSettingsDir_Click(sender As System.Object, e As System.EventArgs) Handles mniSettingsDir.Click
        RunOpenDir(strSettingsPath, "", False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub mniSkinDir_Click(sender As System.Object, e As System.EventArgs) Handles mniSkinDir.Click
        RunOpenDir(strSkin, "", False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub mniCompanySite_Click(sender As System.Object, e As System.EventArgs) Handles mniCompanySite.Click
        RunOpenDir(strExplorerExe, My.Settings.CompanyWebsite, False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub mniProgramDocuments_Click(sender As System.Object, e As System.EventArgs) Handles mniProgramDocuments.Click
        RunOpenDir(strDocumentsProgDir, "", False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    '----------------------------------------------------------------------
    Private Sub cmdLoadAllZs_Click(sender As System.Object, e As System.EventArgs) Handles cmdLoadAllZs.Click
        ' Matches names that end in ".ArchiveZ", searched only at the top level of strDefZPath.
        Const strFiles = "*.ArchiveZ"

        ' The auto-load starts only if at least one "*.ArchiveZ" file exists. Each failure case shows
        ' its own message and returns with the timer off.
        If Directory.Exists(strDefZPath) Then
            If Directory.GetFiles(strDefZPath, strFiles).Length > 0 Then
                ' Sets up the load form and starts tmrAutoLoadAll_Z; the load itself then runs
                ' through that timer's ticks.
                AutoLoadZtoDB()
            Else
                MsgBox(strLanguage_Main(69) & vbNewLine & strDefZPath & vbNewLine & Chr(34) & strFiles & Chr(34) & strLanguage_Main(74))
                Exit Sub
            End If
        Else
            MsgBox(strLanguage_Main(69) & vbNewLine & strDefZPath & strLanguage_Main(70))
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' A step sequence with one step per tick, counted by AutoLoadStep: 1 to 3 pick the last store, box
    ''' and Z-level entries, 4 clears chkTimePeriod, 5 selects the files, and 6 checks the database
    ''' and starts the load. Each combo must hold at least one item, because Items(Count - 1) with
    ''' an empty list is Items(-1) and throws.
    ''' </summary>
    Private Sub tmrAutoLoadAllzDelayer_Tick(sender As System.Object, e As System.EventArgs) Handles tmrAutoLoadAll_Z.Tick
        ' Raising the step before the checks makes the first tick after a reset run step 1.
        AutoLoadStep += 1
        With frmLoadReceiptToDB

            If AutoLoadStep = 1 Then
                ' Text, SelectedIndex and SelectedItem are all set to the last item. With three
                ' store numbers, for example, Count - 1 = 2 selects the third.
                .cbStoreNum.Text = .cbStoreNum.Items(.cbStoreNum.Items.Count - 1).ToString
                .cbStoreNum.SelectedIndex = .cbStoreNum.Items.Count - 1
                .cbStoreNum.SelectedItem = .cbStoreNum.Items(.cbStoreNum.Items.Count - 1)
                ' Set at step 1, so at step 6 the error branches write to lblUnknownCmd rather
                ' than opening a message box, unless other code clears the flag between the two
                ' ticks.
                glbAutoLoadToDbInProgress = True

            ElseIf AutoLoadStep = 2 Then
                .cbBoxNum.Text = .cbBoxNum.Items(.cbBoxNum.Items.Count - 1).ToString
                .cbBoxNum.SelectedIndex = .cbBoxNum.Items.Count - 1
                .cbBoxNum.SelectedItem = .cbBoxNum.Items(.cbBoxNum.Items.Count - 1)

            ElseIf AutoLoadStep = 3 Then
                .cbZlvl.Text = .cbZlvl.Items(.cbZlvl.Items.Count - 1).ToString
                .cbZlvl.SelectedIndex = .cbZlvl.Items.Count - 1
                .cbZlvl.SelectedItem = .cbZlvl.Items(.cbZlvl.Items.Count - 1)

            ElseIf AutoLoadStep = 4 Then
                .chkTimePeriod.Checked = False

            ElseIf AutoLoadStep = 5 Then
                ' The load form is passed to its own LoadSelectedZFiles, which uses the store, box
                ' and Z-level choices made in steps 1 to 3.
                .LoadSelectedZFiles(frmLoadReceiptToDB)

            ElseIf AutoLoadStep = 6 Then
                ' Step 6 first requires the database file to exist. Setting 16 then picks the
                ' branch: "SQL" matches in any case through ToUpper and "access" in any case
                ' through ToLower. Any other value starts nothing and leaves the timer running,
                ' and the next tick ends the sequence at step 7.
                If File.Exists(DataBaseFile) Then
                    If strSettings(16).Substring("016DataBaseType=".Length).ToUpper = "SQL" Then
                        If glbAutoLoadToDbInProgress = False Then
                            MsgBox("SQL function is not implemented yet!", vbCritical)
                        Else
                            lblUnknownCmd.Text = "SQL function is not implemented yet!"
                        End If

                        ' Undoes the setup done by AutoLoadZtoDB: it closes the load form, stops
                        ' the sequence and gives back the main window's load button text and both
                        ' load buttons.
                        frmLoadReceiptToDB.Close()
                        tmrAutoLoadAll_Z.Enabled = False
                        AutoLoadStep = 0
                        btnLoadReceiptToDB.Text = strLanguage_Main(65)
                        btnLoadReceiptToDB.Enabled = True
                        cmdLoadAllZs.Enabled = True
                    ElseIf strSettings(16).Substring("016DataBaseType=".Length).ToLower = "access" Then
                        ' Shows the same progress controls that AutoLoadZtoDB already shows when
                        ' ShowFormOnAutoLoad is set.
                        If ShowFormOnAutoLoad Then
                            .pbFileProgress.Visible = True
                            .pbOverallProgress.Visible = True
                            .lblpbFileProgress.Visible = True
                            .lblpbOverallProgress.Visible = True
                            .lblFileProgress.Visible = True
                            .lblOverallProgress.Visible = True
                        End If
                        glbAutoLoadToDbInProgress = True
                        ' The timer is left running after the worker starts. The next tick makes
                        ' AutoLoadStep 7, which falls to the final Else, stops the timer and resets
                        ' AutoLoadStep to 0.
                        frmLoadReceiptToDB.bgwLoadZtoDB.RunWorkerAsync()
                    End If
                Else
                    If glbAutoLoadToDbInProgress = False Then
                        ' The message is built from two language entries with the database path
                        ' between them.
                        MsgBox(strLanguage_Main(69) & DataBaseFile & strLanguage_Main(74))
                    Else
                        lblUnknownCmd.Text = strLanguage_Main(69) & DataBaseFile & strLanguage_Main(74)
                        lblUnknownCmd.BackColor = Color.Black
                        lblUnknownCmd.ForeColor = Color.Red
                        lblUnknownCmd.Visible = True
                    End If

                    ' Same clean-up as the SQL branch, and it also hides pbAutoLoad.
                    frmLoadReceiptToDB.Close()
                    tmrAutoLoadAll_Z.Enabled = False
                    AutoLoadStep = 0
                    btnLoadReceiptToDB.Text = strLanguage_Main(65)
                    btnLoadReceiptToDB.Enabled = True
                    cmdLoadAllZs.Enabled = True
                    pbAutoLoad.Visible = False
                End If
            Else
                ' AutoLoadStep values above 6 end here, so the next run starts again at step 1.
                tmrAutoLoadAll_Z.Enabled = False
                AutoLoadStep = 0
            End If
        End With
    End Sub

    '----------------------------------------------------------------------

    Private Sub tmrAutoLoadCheckTime_Tick(sender As System.Object, e As System.EventArgs) Handles tmrAutoLoadCheckTime.Tick
        ' Nothing is checked until DateFormatIsValid is True; the timer keeps firing and returns
        ' at once.
        If DateFormatIsValid = False Then Exit Sub

        ' Matches names that begin with "ArchiveZ". With no such file, FilesArchive is an empty
        ' array, neither loop runs and no timer is changed.
        Dim ArchiveZFiles() As String = Directory.GetFiles(strDefZPath, "ArchiveZ" & "*")
        Dim FilesArchive(ArchiveZFiles.Length - 1) As String
        Dim tmpFileNameArray() As String
        Dim GuessTime As String
        Dim GuessDateTime As Date
        ' The setting must hold three ":"-separated parts, used as hour, minute and second of each
        ' guessed date.
        Dim StartingdateAndTime() As String = My.Settings.StartingdateAndTime.Split(":")

        For i As Integer = 0 To FilesArchive.Length - 1
            ' The reversed path is split on "."; part 0 is the reversed extension and part 1 is
            ' the reversed text between the last two dots. Reversing part 1 back gives that text
            ' in its real order. A path without a dot has no part 1 and throws.
            tmpFileNameArray = StrReverse(ArchiveZFiles(i)).Split(".")
            GuessTime = StrReverse(tmpFileNameArray(1))
            FilesArchive(i) = StrReverse(tmpFileNameArray(1))
            ' The first 10 characters must read as day-month-year joined by "-", for example
            ' "DD-MM-YYYY", which the next line splits into parts 0, 1 and 2. A shorter segment
            ' makes Substring throw.
            GuessTime = GuessTime.Substring(0, 10)
            tmpFileNameArray = GuessTime.Split("-")
            ' The text parts go into the Date constructor as year (part 2), month (part 1) and day
            ' (part 0), and the clock time comes from StartingdateAndTime.
            GuessDateTime = New Date(tmpFileNameArray(2), tmpFileNameArray(1), tmpFileNameArray(0), StartingdateAndTime(0), StartingdateAndTime(1), StartingdateAndTime(2))
            ' Only the first branch below leaves the method. The others set the timers and let
            ' both loops go on, so the last pass decides the final timer state.
            For k As Integer = 0 To FilesArchive.Length - 1
                If frmLoadReceiptToDB.ArrayZPathFiles.Length > 0 Then
                    ' A load is due only when the time guessed from this file is later than the
                    ' last recorded auto-load.
                    If DateTime.Compare(guessLastAutoLoadTime(GuessDateTime), LastAutoLoadDateTime) > 0 Then
                        AutoLoadZtoDB()
                        ' The new time is stored before settings are written, so later passes
                        ' compare against it rather than against the old value.
                        LastAutoLoadDateTime = guessLastAutoLoadTime(GuessDateTime)
                        ' The settings are read again from strSettingsIni before entry 52 is
                        ' replaced, so WriteSettings writes back the file's current entries
                        ' together with the new time.
                        ReadFile(strSettingsIni, strSettings, "ReadToEnd", False, 1)
                        ' "ddMMyyyyHHmm" with the invariant culture always gives 12 digits: day,
                        ' month, year, hour and minute, with no separators.
                        strSettings(52) = "052LastAutoLoad=" & LastAutoLoadDateTime.ToString("ddMMyyyyHHmm", Globalization.CultureInfo.InvariantCulture)
                        WriteSettings(strSettings, "Form: frmMain -> tmrAutoLoadCheckTime_Tick")
                        ' The check timer is stopped first; the block below decides whether it
                        ' resumes or hands over to tmrAutoloadTomorrowNow.
                        tmrAutoLoadCheckTime.Enabled = False

                        If NotDisableAutoLoadTimer Then
                            ' If the next load time has already passed, polling goes on. Otherwise
                            ' the wait is armed as one interval: 90 minutes left gives 5,400,000
                            ' ms. Timer.Interval must be at least 1 and fit in an Integer, so this
                            ' relies on the wait being between 1 ms and about 24.8 days.
                            If DateTime.Compare(getCurrentTime, guessNextAutoLoadTime(LastAutoLoadDateTime)) > 0 Then
                                tmrAutoLoadCheckTime.Enabled = True
                            Else
                                tmrAutoLoadCheckTime.Enabled = False
                                Dim TimeToNextAutoLoad As TimeSpan = guessNextAutoLoadTime(LastAutoLoadDateTime) - getCurrentTime
                                Dim MillisecondsToNextAutoLoad As Integer = TimeToNextAutoLoad.TotalMilliseconds
                                tmrAutoloadTomorrowNow.Interval = MillisecondsToNextAutoLoad
                                tmrAutoloadTomorrowNow.Enabled = True
                            End If
                        Else
                            tmrAutoLoadCheckTime.Enabled = False
                        End If

                        Exit Sub

                    ElseIf DateTime.Compare(guessLastAutoLoadTime(GuessDateTime), LastAutoLoadDateTime) = 0 Then
                        tmrAutoLoadAll_Z.Enabled = False
                        If DateTime.Compare(getCurrentTime, guessNextAutoLoadTime(LastAutoLoadDateTime)) > 0 Then
                            tmrAutoLoadCheckTime.Enabled = True
                        Else
                            tmrAutoLoadCheckTime.Enabled = False
                            Dim TimeToNextAutoLoad As TimeSpan = guessNextAutoLoadTime(LastAutoLoadDateTime) - getCurrentTime
                            Dim MillisecondsToNextAutoLoad As Integer = TimeToNextAutoLoad.TotalMilliseconds
                            tmrAutoloadTomorrowNow.Interval = MillisecondsToNextAutoLoad
                            tmrAutoloadTomorrowNow.Enabled = True
                        End If
                    Else
                        tmrAutoLoadAll_Z.Enabled = False
                        If DateTime.Compare(getCurrentTime, guessNextAutoLoadTime(LastAutoLoadDateTime)) > 0 Then
                            tmrAutoLoadCheckTime.Enabled = True
                        Else
                            tmrAutoLoadCheckTime.Enabled = False
                            Dim TimeToNextAutoLoad As TimeSpan = guessNextAutoLoadTime(LastAutoLoadDateTime) - getCurrentTime
                            Dim MillisecondsToNextAutoLoad As Integer = TimeToNextAutoLoad.TotalMilliseconds
                            tmrAutoloadTomorrowNow.Interval = MillisecondsToNextAutoLoad
                            tmrAutoloadTomorrowNow.Enabled = True
                        End If
                    End If
                Else
                    ' With no files in frmLoadReceiptToDB.ArrayZPathFiles, no load starts and
                    ' AutoLoadStep goes back to 0. Only the wake-up time is scheduled.
                    tmrAutoLoadAll_Z.Enabled = False
                    AutoLoadStep = 0
                    If DateTime.Compare(getCurrentTime, guessNextAutoLoadTime(LastAutoLoadDateTime)) > 0 Then
                        tmrAutoLoadCheckTime.Enabled = True
                    Else
                        tmrAutoLoadCheckTime.Enabled = False
                        Dim TimeToNextAutoLoad As TimeSpan = guessNextAutoLoadTime(LastAutoLoadDateTime) - getCurrentTime
                        Dim MillisecondsToNextAutoLoad As Integer = TimeToNextAutoLoad.TotalMilliseconds
                        tmrAutoloadTomorrowNow.Interval = MillisecondsToNextAutoLoad
                        tmrAutoloadTomorrowNow.Enabled = True
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub ShowLastAutoLoadTime()
        ' The fixed date compared here marks that no auto-load has ever been recorded, and it
        ' selects the second message.
        If DateTime.Compare(LastAutoLoadDateTime, New Date(1989, 12, 19, 0, 0, 0)) <> 0 Then

            MsgBox(strLanguage_Main(72) & vbNewLine & LastAutoLoadDateTime.ToLongDateString & " " & LastAutoLoadDateTime.ToShortTimeString, vbInformation)
        Else
            MsgBox(strLanguage_Main(73), vbInformation)
        End If
    End Sub

    Private Sub AutoLoadZtoDB()
        With frmLoadReceiptToDB
            ' When the form is not to be shown it still gets Show(), but with Opacity 0 it stays
            ' invisible while its controls and worker come into being.
            If ShowFormOnAutoLoad Then
                .pbFileProgress.Visible = True
                .pbOverallProgress.Visible = True
                .lblpbFileProgress.Visible = True
                .lblpbOverallProgress.Visible = True
                .lblFileProgress.Visible = True
                .lblOverallProgress.Visible = True
            Else
                .Opacity = 0
            End If
            .Show()
            ' The load form's exit and clear buttons and all its option groups are disabled, so
            ' the user cannot change the selections that the timer steps make.
            .btnClearDatabase.Enabled = False
            .btnExit.Enabled = False
            .gbInfo.Enabled = False
            .gbReceiptsPath.Enabled = False
            .gbSettings.Enabled = False
            .gbTimePeriod.Enabled = False

            ' Inside the With block, the name with a leading dot is the load form's button and the
            ' bare name is the main window's. Both texts change here.
            .btnLoadReceiptToDB.Text = frmLoadReceiptToDB.strLanguage_LoadReceiptToDB(77)
            btnLoadReceiptToDB.Text = strLanguage_Main(68)
            pbAutoLoad.Visible = True

            ' The main window's two load buttons stay disabled until step 6 hits one of its
            ' failure branches; the successful branch does not re-enable them.
            btnLoadReceiptToDB.Enabled = False
            cmdLoadAllZs.Enabled = False

            CommandAutoLoad = True
            ' The first tick of this timer runs step 1 of tmrAutoLoadAllzDelayer_Tick.
            tmrAutoLoadAll_Z.Enabled = True
        End With
    End Sub

    Private Sub btnTodaysZStat_Click(sender As System.Object, e As System.EventArgs) Handles btnStatZToday.Click
        pbStatZToday.Visible = True


        StatZTodayFormsOpen += 1
        lblStatZToday.Text = StatZTodayFormsOpen
        lblStatZToday.Visible = True

        Dim tmpDate As Date
        ' A statistics form opens only when TypeBox returns True. Both ends of its Z period are
        ' set to tmpDate, so it covers that single day.
        Dim DateIsValid As Boolean = TypeBox(strLanguage_Main(82), tmpDate, "dd.MM.yyyy", False, New Date(1990, 2, 1))

        If DateIsValid Then
            Dim frmStats As New frmZStatisticsSelector

            With frmStats
                .chkZTimePeriod.Checked = True
                .dtZFromDate.Value = tmpDate
                .dtZToDate.Value = tmpDate
                ' The form stays invisible while its "Today Database" action runs.
                .Opacity = 0
                .AutoAction = "Today Database"
                .Show()
            End With
        End If
    End Sub

    Private Sub btnGeneralStatistics_Click(sender As System.Object, e As System.EventArgs) Handles btnGeneralStatistics.Click
        pbStatGeneral.Visible = True

        StatGeneralFormsOpen += 1
        lblStatGeneral.Text = StatGeneralFormsOpen
        lblStatGeneral.Visible = True

        ' A new form instance is made on every click, so several can be open at once.
        ' StatGeneralFormsOpen counts them for the label.
        Dim frmStats As New frmZStatisticsSelector

        With frmStats
            .Opacity = 1

            .AutoAction = "general"
            .Show()
        End With
    End Sub

    Private Sub btnStatZTotal_Click(sender As System.Object, e As System.EventArgs) Handles btnStatZTotal.Click
        pbStatZTotal.Visible = True

        StatZTotalFormsOpen += 1
        lblStatZTotal.Visible = True
        lblStatZTotal.Text = StatZTotalFormsOpen

        Dim frmStats As New frmZStatisticsSelector

        With frmStats
            ' The Z-period box is ticked, but no dates are set here.
            .chkZTimePeriod.Checked = True
            .Opacity = 1

            .AutoAction = "Total Database"
            .Show()
        End With
    End Sub

    Private Sub btnProductsStat_Click(sender As System.Object, e As System.EventArgs) Handles btnProductsStat.Click
        pbProductsStat.Visible = True

        ProductsStatFormsOpen += 1
        lblProductsStat.Text = ProductsStatFormsOpen
        lblProductsStat.Visible = True

        Dim frmStats As New frmZStatisticsSelector

        With frmStats
            ' The product, free-product and order statistics tick the receipt period box, whereas
            ' the Z statistics use the Z period box.
            .chkReceiptTimePeriod.Checked = True
            .Opacity = 1
            .AutoAction = "Products Database"
            .Show()
        End With
    End Sub

    Private Sub btnFreeProductStat_Click(sender As System.Object, e As System.EventArgs) Handles btnFreeProductStat.Click
        pbFreeProductStat.Visible = True

        FreeProductStatFormsOpen += 1
        lblFreeProductStat.Text = FreeProductStatFormsOpen
        lblFreeProductStat.Visible = True

        Dim frmStats As New frmZStatisticsSelector

        With frmStats
            .chkReceiptTimePeriod.Checked = True
            .Opacity = 1
            .AutoAction = "Free Products Database"
            .Show()
        End With
    End Sub

    Private Sub btnOrderStat_Click(sender As System.Object, e As System.EventArgs) Handles btnOrderStat.Click
        pbOrderStat.Visible = True

        OrderStatFormsOpen += 1
        lblOrderStat.Text = OrderStatFormsOpen
        lblOrderStat.Visible = True

        Dim frmStats As New frmZStatisticsSelector

        With frmStats
            .Opacity = 1
            .chkReceiptTimePeriod.Checked = True
            .AutoAction = "Order Database"
            .Show()
        End With
    End Sub

    Private Sub btnLoadReceiptToDB_Click(sender As System.Object, e As System.EventArgs) Handles btnLoadReceiptToDB.Click
        frmLoadReceiptToDB.Show()
    End Sub

    Private Sub btnDatabaseMaintenance_Click(sender As System.Object, e As System.EventArgs) Handles btnDatabaseMaintenance.Click
        frmDatabaseMaintenance.Show()
    End Sub

    Private Sub cmdLastAutoload_Click(sender As System.Object, e As System.EventArgs) Handles cmdLastAutoload.Click
        ShowLastAutoLoadTime()
    End Sub

    Private Sub gbButtons_Enter(sender As System.Object, e As System.EventArgs) Handles gbCommands.Enter
        txtCommands.Focus()
    End Sub

#End Region

    '----------------------------------------------------------------------

    Private Sub mniZdir_Click(sender As System.Object, e As System.EventArgs) Handles mniZdir.Click
        ' Setting 31 must hold text that CBool can convert, or this throws. With the override on,
        ' the folder in use is strZPath, which the start resolved from setting 32.
        If CBool(strSettings(31).Substring("031OverRideReceptsPath=".Length)) = False Then
            RunOpenDir(strExplorerExe, strDefZPath, False, "", "Cannot find the specified file: ", " with arguments: ", False)
        Else
            RunOpenDir(strExplorerExe, strZPath, False, "", "Cannot find the specified file: ", " with arguments: ", False)
        End If
    End Sub

    '----------------------------------------------------------------------

    Private Sub tmrAutoloadTomorrowNow_Tick(sender As System.Object, e As System.EventArgs) Handles tmrAutoloadTomorrowNow.Tick
        ' Single shot: it turns itself off and hands over to tmrAutoLoadCheckTime, whose next tick
        ' decides whether a load is due.
        tmrAutoloadTomorrowNow.Enabled = False
        tmrAutoLoadCheckTime.Enabled = True
    End Sub

    '----------------------------------------------------------------------

    Private Sub mniAlreadyLoadedZ_Click(sender As System.Object, e As System.EventArgs) Handles mniAlreadyLoadedZ.Click
        RunOpenDir(strExplorerExe, strAlreadyLoadedZpath, False, "", "Cannot find the specified file: ", " with arguments: ", False)
    End Sub

    Private Sub btnServerStat_Click(sender As System.Object, e As System.EventArgs) Handles btnServerStat.Click
        ' Only editions 3 and 5 open frmWaiters. Any other edition gets a warning that includes
        ' its name taken from EditionsNames.
        If EditionNum = 3 OrElse EditionNum = 5 Then frmWaiters.Show() Else MsgBox(strLanguage_Main(78) & " (" & EditionsNames(EditionNum) & ")", vbExclamation)
    End Sub
End Class
