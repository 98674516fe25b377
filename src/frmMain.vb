' Runs the main window's startup sequence in order. It copies positional settings from strSettings
' into shared globals, checks the stored serial and online licence, fills the receipt code lists,
' runs first-time setup, and then prepares the database by unpacking, compacting and splitting it
' each month. Settings, language strings and registry data must be read before the steps that
' depend on them, and the connection string must be built before the database is compacted or
' split. lblState names the step that is running and is visible only when BETA or Verbose is set.
' Inner Try blocks let optional steps fail without stopping the load.
Imports System.IO
Imports System.Globalization
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Command arguments
    Public Args As String()
    'Languages
    Public strLanguage_Main As String()
    ''' <summary>
    ''' When set, the load shows a red-on-black warning and the state label, ignores the online
    ''' ProgramRun switch, and rejects a serial whose expiration date has passed.
    ''' </summary>
    Public BETA As Boolean
    Public Verbose As Boolean
    ''' <summary>
    ''' Filled from language string 26 during load and placed into txtCommands as its starting text.
    ''' </summary>
    Public CommandsDefaultText As String
    'AutoLoad
    Public AutoLoadtoDB As Boolean
    ''' <summary>
    ''' Set from the HHmm part of setting 49 only when auto-load is enabled and that setting has the
    ''' exact expected length; otherwise stays 0.
    ''' </summary>
    Public AutoLoadHour As Integer
    Public AutoLoadMinute As Integer
    ''' <summary>
    ''' Parsed from setting 52 in ddMMyyyyHHmm form, or given a fixed fallback date when that
    ''' setting has the wrong length.
    ''' </summary>
    Public LastAutoLoadDateTime As DateTime

    Public ShowFormOnAutoLoad As Boolean

    Friend WithEvents lblHelp As Label
    Friend WithEvents lblState As Label
    Friend WithEvents lblCompany As Label
    Friend WithEvents txtCommands As TextBox
    ''' <summary>
    ''' Switched on during load only when auto-load is enabled and a valid hour and minute were
    ''' read.
    ''' </summary>
    Friend WithEvents tmrAutoLoadCheckTime As System.Windows.Forms.Timer

    ''' <summary>
    ''' Every step is inside the outer Try, so the first exception skips all later steps and is
    ''' reported through CreateCrushFile. Steps that end with Exit Sub also leave the rest undone.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            'Show The Version Number
            Me.Text = Me.Text & " - Version: " & My.Application.Info.Version.ToString

            'Check if We are in Beta
            If BETA = True Then
                ' BETA makes lblHelp a red-on-black warning and shows lblState. Verbose on its own
                ' only shows lblState.
                Me.lblHelp.Visible = True
                Me.lblHelp.Text = "WARNING: This version is still in BETA!!"
                Me.lblHelp.BackColor = Color.Black
                Me.lblHelp.ForeColor = Color.Red
                Me.lblState.Visible = True
            ElseIf Verbose = True Then
                Me.lblState.Visible = True
            End If


            lblState.Text = "Setting Language and stuff"
            ReadMainStrings()
            lblState.Text = "Changing to X Language"
            Main_Language(Me)
            lblState.Text = "Loading Skin"
            frmSkin(Me)
            lblState.Text = "Loading Trademark info"
            lblCompany.Text = My.Application.Info.Trademark
            lblState.Text = "CheckForNewVersionOnStartup info"
            ' Each settings line has a number-and-key prefix followed by "=". Substring with the
            ' length of that literal prefix keeps only the value, so the index and the prefix text
            ' must match the stored layout. A line shorter than its prefix throws and ends the
            ' load.
            CheckForNewVersionOnStartup = strSettings(14).Substring("014CheckForNewVersionOnStartup=".Length)
            lblState.Text = "Loading Databse Type ID"
            DatabaseIDType = strSettings(15).Substring("015AccessType=".Length)
            lblState.Text = "Loading the Database Password"
            DataBasePass = strSettings(17).Substring("017DataBasePass=".Length)

            lblState.Text = "Determining the DataBase File's Path"
            ' The value "default", in any letter case, selects strDefDBFile. Any other value is
            ' resolved and then loses its last character, so a resolved "D:\db\shop.mdb\" becomes
            ' "D:\db\shop.mdb".
            If strSettings(18).Substring("018DataBaseDir=".Length).ToLower = "default" Then
                DataBaseFile = strDefDBFile
            Else
                Dim DataBasePath As String = doProperPathName(doResolveWildNames(strSettings(18).Substring("018DataBaseDir=".Length), False))
                DataBasePath = DataBasePath.Substring(0, DataBasePath.Length - 1)
                DataBaseFile = DataBasePath
            End If

            lblState.Text = "Loading Database Tables and Protected Tables"
            DataBaseTables = ReadList(strSettings(19).Substring("019DataBaseTables=".Length), False, True)
            ProtectedTables = ReadList(strSettings(22).Substring("022DBProtectedTables=".Length), False, True)
            lblState.Text = "Loading Auto Split Database Status"
            AutoSplitDatabase = strSettings(20).Substring("020AutoSplitDatabase=".Length)
            lblState.Text = "Loading Last Database Split Month"
            LastDatabaseSplit = strSettings(21).Substring("021LastDatabaseSplit=".Length)
            lblState.Text = "Checking if we should change the 'MainFolderOnline'"
            Try
                ' Registry.GetValue returns MainFolderOnline when the value is missing but returns
                ' Nothing when the key is missing. ToString then throws, and the empty Catch skips
                ' the online ProgramRun check.
                MainFolderOnline = Registry.GetValue(strProgramRegistryKeyName, "Override Main Folder", MainFolderOnline).ToString

                lblState.Text = "Checking if we should prevent the program from running for whatever reason"
                Try
                    ' The first line of MainInfo.txt is read as "ProgramRun=" plus a value. A
                    ' false value exits the program unless BETA is set. Download or parse errors
                    ' are ignored.
                    strOnlineMainInfo = DlFile.DownloadString(MainFolderOnline & "MainInfo.txt").Split({Environment.NewLine}, StringSplitOptions.None)
                    If strOnlineMainInfo(0).Substring("ProgramRun=".Length) = False AndAlso BETA = False Then
                        MsgBox(strModLanguage(20))
                        Application.Exit()
                        Exit Sub
                    End If
                Catch ex As Exception
                    'Whatever the problem we will continue
                    lblState.Text = "If there is a problem with that, then it's okay, lets just continue"
                End Try

            Catch ex As Exception
            End Try

            lblState.Text = "Loading Commands' Default Text"
            CommandsDefaultText = strLanguage_Main(26)
            txtCommands.Text = CommandsDefaultText

            lblState.Text = "Validating Serial Number/Key"
            Dim CropSerialNumber As Boolean
            Dim TempVariable As String = ""
            ' CropSerialNumber starts False. When True after this call, the stored serial is
            ' validated. Otherwise the user is sent to RegistrationProcedure.
            LoadUserInfoFromRegistry(CropSerialNumber)
            If CropSerialNumber = True Then
                Dim IsValid As Boolean = Engine3Validator(SerialNumber, TempVariable, UserName, MinUserNameLength, MaxUserNameLength, UserNameLengthToHex, EditionNum, -1, HasExpirationDate, HasEditionNum, EditionNumMultiplicator, IniChars, MidChars, EndChars)
                If IsValid Then
                    lblState.Text = "Checking if Account Exists and for Blacklisted Key"
                    Dim PauseChecking As Boolean = False 'We want to be able to stop this process
                    Dim doesLicenseCheckout As Boolean = doesOnlineLicenseCheckOut(PauseChecking)
                    If doesLicenseCheckout Then ' if that is true
                        Me.Enabled = True 'We already disabled the form so set it to true

                        If BETA = True Then
                            ' The expiry check runs only in BETA. Once today is past
                            ' ExpirationDateOfRegistrySN, the program exits.
                            If Today > ExpirationDateOfRegistrySN Then
                                MsgBox(strModLanguage(38), MsgBoxStyle.Exclamation)
                                Application.Exit()
                                Exit Sub
                            End If
                        End If
                    Else
                        Me.Close()
                        Exit Sub
                    End If
                    lblState.Text = "Checking to see if someone changed his Computer Time"
                    Dim DateTamper As Boolean = False
                    CheckDateOfRegisterForCompTimeTamper(DateTamper)
                    ' Tampering found stops the load here, before the code lists and the database
                    ' steps.
                    If DateTamper = True Then Exit Sub

                    lblState.Text = "Checking the General Blacklist file"
                    Dim IsBlacklisted As Boolean = False
                    ' A blacklisted key stops the load here, before the code lists and the
                    ' database steps.
                    CheckForBlacklistedKeyAndTakeAction(IsBlacklisted)
                    If IsBlacklisted = True Then Exit Sub

                    lblState.Text = "Check if the email is sent, and if not let's try to send it again"
                    ' The registration email is sent again on each start until isEmailSent is
                    ' True.
                    If isEmailSent = False Then SendRegistrationEmail("", "null", "null", False)
                    lblState.Text = "Edition Name on Form's Text"
                    Try
                        ' A missing or out-of-range edition name is ignored, and the title keeps
                        ' its version text only.
                        If HasEditionNum Then Me.Text = Me.Text & " - " & EditionsNames(EditionNum)
                    Catch ex As Exception
                    End Try
                Else
                    ' An invalid stored serial is removed from the registry before the error
                    ' message and the registration flow.
                    DeleteUserInfoFromRegistry()

                    MsgBox(strLanguage_Main(16) & vbCrLf & strLanguage_Main(17), MsgBoxStyle.Critical)
                    RegistrationProcedure(True)
                End If

            Else
                ' Without a stored serial, registration runs first and the blacklist check
                ' follows.
                RegistrationProcedure(True)
                lblState.Text = "Checking the General Blacklist file"
                Dim IsBlacklisted As Boolean = False
                CheckForBlacklistedKeyAndTakeAction(IsBlacklisted)
            End If

            'Initialize Array
            GNumbers(0) = strLanguage_Main(55)
            ' Slots 0 to 5 take consecutive language strings, so slot n holds string 55+n.
            GNumbers(1) = strLanguage_Main(56)
            GNumbers(2) = strLanguage_Main(57)
            GNumbers(3) = strLanguage_Main(58)
            GNumbers(4) = strLanguage_Main(59)
            GNumbers(5) = strLanguage_Main(60)

            FreeProductGNum = ReadList(strSettings(56).Substring("056FreeProductID=".Length), True, True, True).ToArray

            lblState.Text = "Loading Auto-Load info"
            AutoLoadtoDB = strSettings(50).Substring("050AutoLoadZ=".Length)
            ' Setting 49 must be exactly its prefix plus four digits. For "0730", hour = 07 → 7
            ' and minute = 30. Any other length leaves the timer untouched and the hour and minute
            ' at 0.
            If AutoLoadtoDB = True AndAlso strSettings(49).Length = "049AutoLoadOnXhour=".Length + "HHmm".Length Then
                AutoLoadHour = strSettings(49).Substring("049AutoLoadOnXhour=".Length, 2)
                AutoLoadMinute = strSettings(49).Substring("049AutoLoadOnXhour=".Length + 2, 2)
                tmrAutoLoadCheckTime.Enabled = AutoLoadtoDB
            End If
            lblState.Text = "Loading Last-Autoload info"

            'Last auto-load time (ddMMyyyyHHmm)
            If strSettings(52).Length = "052LastAutoLoad=".Length + "ddMMyyyyHHmm".Length Then
                ' Invariant culture makes the parse independent of the machine's locale. A value
                ' of the right length that is not a valid date throws and ends the load.
                LastAutoLoadDateTime = DateTime.ParseExact(strSettings(52).Substring("052LastAutoLoad=".Length), "ddMMyyyyHHmm", CultureInfo.InvariantCulture)
            Else
                LastAutoLoadDateTime = #12/19/1989#
            End If

            lblState.Text = "Loading Show Form on Auto Load"
            ShowFormOnAutoLoad = strSettings(54).Substring("054ShowFormDuringAutoLoad=".Length)

            lblState.Text = "Loading Already Loaded Z Path"
            ' Settings 36 and 31 act as switches. When one is on, the path comes from the setting
            ' after it (37 or 32), resolved and normalised. When off, the built-in default path is
            ' used.
            If strSettings(36).Substring("036OverrideAlreadyLoadedZpath=".Length) Then
                strAlreadyLoadedZpath = doProperPathName(doResolveWildNames(strSettings(37).Substring("037NewPath=".Length), False))
            Else
                strAlreadyLoadedZpath = strDefAlreadyLoadedZpath
            End If
            lblState.Text = "Loading Z Path"
            If strSettings(31).Substring("031OverRideReceptsPath=".Length) Then
                strZPath = doProperPathName(doResolveWildNames(strSettings(32).Substring("032NewPath=".Length), False))
            Else
                strZPath = strDefZPath
            End If

            lblState.Text = "Loading File Extension"
            POSKindNum = strSettings(107).Substring("107POSKindNum=".Length)

            lblState.Text = "Loading Currency"
            CurrentCurrencyNum = strSettings(58).Substring("058CurrencyNum=".Length)
            lblState.Text = "Loading Always Ignore Already Uploaded Files"
            AlwaysIgnoreAlreadyUploadedFiles = strSettings(38).Substring("038AlwaysIgnoreAlreadyUploadedFiles=".Length)

            A_Product = ReadList(strSettings(51).Substring("051A_Product=".Length), False, True)
            G_FreeProduct = ReadList(strSettings(55).Substring("055G_FreeProduct=".Length), False, True)
            L_ReturnedProduct = ReadList(strSettings(59).Substring("059L_ReturnedProduct=".Length), False, True)
            K_DeletedProduct = ReadList(strSettings(60).Substring("060K_DeletedProduct=".Length), False, True)
            X_Discount = ReadList(strSettings(61).Substring("061X_Discount=".Length), False, True)
            x_VAT = ReadList(strSettings(62).Substring("062x_VAT=".Length), False, True)
            B_Command = ReadList(strSettings(63).Substring("063B_Command=".Length), False, True)
            C_CustomerAcc = ReadList(strSettings(64).Substring("064C_CustomerAcc=".Length), False, True)
            F_CustomerCard = ReadList(strSettings(65).Substring("065F_CustomerCard=".Length), False, True)
            R_PaymentMethod = ReadList(strSettings(66).Substring("066R_PaymentMethod=".Length), False, True)
            MinusD_DirectPay = ReadList(strSettings(67).Substring("067MinusD_DirectPay=".Length), False, True)
            MinusN_OrderPay = ReadList(strSettings(68).Substring("068MinusN_OrderPay=".Length), False, True)
            OrderEnd = ReadList(strSettings(69).Substring("069OrderEnd=".Length), False, True)

            GlobalDiscountNum = ReadList(strSettings(39).Substring("039GlobalDiscountID=".Length), True, True, True)
            ProductDiscountNum = ReadList(strSettings(40).Substring("040ProductDiscountID=".Length), True, True, True)
            PriceDiscountNum = ReadList(strSettings(41).Substring("041PriceDiscountID=".Length), True, True, True)

            ZsFileExt = ReadListAr(strSettings(72).Substring("072Z'sFileExtension=".Length), False, True)

            iPaidInCash = ReadList(strSettings(78).Substring("078iPaidInCash=".Length), True, True, True)
            iPaidByEcCard = ReadList(strSettings(79).Substring("079iPaidByEcCard=".Length), True, True, True)
            iPaidByGiftCoupon = ReadList(strSettings(80).Substring("080iPaidByGiftCoupon=".Length), True, True, True)

            ValidDiscountIDs = ReadListAr(strSettings(92).Substring("092ValidDiscountIDs=".Length), True, True)
            POSKindNames = ReadList(strSettings(108).Substring("108POSKindNames=".Length), False, True)
            VAT_IDs = ReadListAr(strSettings(109).Substring("109VAT_IDs=".Length), False, True)
            VAT_Percents = ReadListAr(strSettings(110).Substring("110VAT_Percents=".Length), True, True, True)

            ' ValidDiscountIDs holds one entry per POS kind. Only the entry for the current kind
            ' is turned into CurrentValidDiscountID.
            CurrentValidDiscountID = CreateListString(ValidDiscountIDs(POSKindNum))

            'Load the Symbols
            CurrencySymbols = ReadListAr(strSettings(111).Substring("111Currencies=".Length), True, True)
            ' This must run after CurrencySymbols and CurrentCurrencyNum have both been loaded.
            SetCurrentCurrencySymbol()

            'Setting the Current Variables
            SetCurrentPOSVariables()

            ' The first-run form is shown modally and kept on top only while it is open.
            If isFirstTimeRun() Then 'If this is running the first time
                Dim Frm As New frmFirstTime
                With Frm
                    .TopMost = True
                    .ShowDialog()
                    .Focus()
                    .TopMost = False
                End With

                Dim AppDataSettings As String() = {""}
                Try
                    ' If the read fails, the array stays a single empty entry. Its first line is
                    ' then replaced with "FirstTime=False", and the array is written back in
                    ' Unicode.
                    ReadFile(strAppDataSettingsFile, AppDataSettings, "ReadToEnd", False, 1)
                Catch ex As Exception
                End Try
                AppDataSettings(0) = "FirstTime=False"
                WriteText(strAppDataSettingsFile, AppDataSettings, Encoding.Unicode, "Write", False, 1, False, 1)
            End If

            lblState.Text = "Checking if the database should be unrared"
            ' The packed copy is unpacked only when the plain database file is missing, so an
            ' existing file is never replaced.
            If File.Exists(DataBaseFile) = False AndAlso File.Exists(DataBaseFileRarred) Then
                Unrar(DataBaseFileRarred, strDatabaseDir, "", False, "", "Cannot find the specified file: ", " with arguments: ", False)
            End If

            Try
                If File.Exists(DataBaseFile) Then

                    ' The connection details from LoadDBConnectionString feed the compact and
                    ' split steps. A failed compact only shows a warning, and the load continues.
                    LoadDBConnectionString(DatabaseIDType, DataBaseFile, DataBasePass, dbSource, dbProvider)
                    lblState.Text = "Compacting the Database"
                    If CompactAccessDB(DataBaseFile, dbProvider, DatabaseIDType, DataBasePass, True) = False Then
                        MsgBox(strLanguage_Main(41), MsgBoxStyle.Exclamation)
                    End If
                    lblState.Text = "Checking if Database should be split"
                    'If there is no date then insert today's split
                    If LastDatabaseSplit = "" Then
                        ' With no stored split, the current month is saved as two-digit month plus
                        ' four-digit year, so month 3 gives "03" followed by the year.
                        strSettings(21) = "021LastDatabaseSplit=" & String.Format("{0:D2}{1:D4}", Today.Month, Today.Year)
                        WriteSettings(strSettings, "Main Load: LastDatabaseSplit was ''")
                    Else 'There is a date there so lets split it
                        ' The stored value is MMyyyy. The left two characters give the month and
                        ' the right four give the year.
                        Dim MonthOfLastDateSplitHappened As Integer = GetSubStr(LastDatabaseSplit, 2, "Left", -1)
                        Dim YearOfLastDateSplitHappened As Integer = GetSubStr(LastDatabaseSplit, 4, "Right", -1)

                        ' If the last split was month 11 of year Y, a split is due in month 12 of
                        ' Y and in any month of Y+1, but not in month 11 of Y.
                        Dim DatabaseSplitShouldHappen As Boolean = Today.Year > YearOfLastDateSplitHappened OrElse (Today.Month > MonthOfLastDateSplitHappened AndAlso Today.Year = YearOfLastDateSplitHappened)

                        If AutoSplitDatabase = True Then
                            If DatabaseSplitShouldHappen Then 'If true then split

                                ' The stored month changes only after a successful split. A
                                ' failure leaves the old value, so the split is tried again on the
                                ' next start.
                                If SplitDatabase(DataBaseFile, dbProvider, DatabaseIDType, DataBasePass, "") = True Then
                                    strSettings(21) = "021LastDatabaseSplit=" & String.Format("{0:D2}{1:D4}", Today.Month, Today.Year)
                                    WriteSettings(strSettings, "Main Load: Database Split Successful")
                                Else
                                    MsgBox(strLanguage_Main(40), MsgBoxStyle.Information)
                                End If
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Database errors are reported here, and the update check still runs afterwards.
                CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
            End Try

            If Args.Length > 1 Then
            End If

            If CheckForNewVersionOnStartup Then
                ' Runs last, after the database is ready, and only when setting 14 enables it.
                doUpdateDependingOnProgramEdition(Me)
            End If

            lblState.Text = "Finished Main()"

        Catch ex As Exception
            ' Catches failures from every step not covered by an inner Try, including a settings
            ' line shorter than its prefix and a failed conversion.
            CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
