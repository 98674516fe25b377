Imports System.IO
Imports System.Globalization
Imports System.Text
Imports System.Net.Mail
Imports Microsoft.Win32

Module modCommon

#Region "PATHS"

    ''' <summary>
    ''' The program's own folder, ending with a separator. Every data folder below is built from it
    ''' when this module starts, so modGlobal's field initialisers already see the final paths.
    ''' </summary>
    Public strRoot As String = My.Application.Info.DirectoryPath & "\"
    Public strSettingsPath As String = strRoot & "Settings\"
    Public strSettingsIni As String = strSettingsPath & "Settings.ini"
    Public strLanguageFolders As String = strRoot & "Language\"
    Public strSkinsFolder As String = strRoot & "Skins\"
    Public strSkin As String
    Public strDatabaseDir As String = strRoot & "Database\"
    Public strDefDBFile As String = strDatabaseDir & "UltraPoS.mdb"
    Public DataBaseFileRarred As String = strDatabaseDir & "UltraPoS.rar"
    Public strBackupDir As String = strRoot & "Backup\"
    Public strExtras As String = strRoot & "Extras\"
    Public strDocumentsProgDir As String = strRoot & "Documents\"
    Public strCredits As String = strDocumentsProgDir & "Credits.txt"
    Public strEULA As String = strDocumentsProgDir & "EULA.txt"
    Public strChangeLog As String = strDocumentsProgDir & "ChangeLog.txt"
    Public strCrashDir As String = strRoot & "Crash Reports\"
    Public strPresentation As String
    ''' <summary>
    ''' Per-user file that remembers whether the welcome window was shown (line 0 "FirstTime=...").
    ''' </summary>
    Public strAppDataSettingsFile As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Ultra PoS\AppSettings.ini"
    ''' <summary>
    ''' The shell program that opens folders and web addresses.
    ''' </summary>
    Public strExplorerExe As String = "explorer.exe"

    Public CurrentLanguage As String = "English"
    ''' <summary>
    ''' Messages of the shared modules in the current language (Language\&lt;language&gt;\Messages.lng).
    ''' </summary>
    Public strModLanguage As String()

#End Region

#Region "SETTINGS"

    ''' <summary>
    ''' One element per line of Settings.ini: element N is the line "NNNKey=value".
    ''' </summary>
    Public strSettings As String()
    Public CheckForNewVersionOnStartup As Boolean
    Public AutoSplitDatabase As Boolean
    Public LastDatabaseSplit As String
    ''' <summary>
    ''' After a scheduled auto-load the check timer is armed again for the next day.
    ''' </summary>
    Public NotDisableAutoLoadTimer As Boolean = True

    Public Sub LoadSettings()
        ReadFile(strSettingsIni, strSettings, "ReadToEnd", False, 1)
    End Sub

    ''' <summary>
    ''' Writes every settings line back to Settings.ini. Caller only names who asked, for the crash
    ''' report when the write fails.
    ''' </summary>
    Public Sub WriteSettings(ByVal Settings As String(), ByVal Caller As String)
        Try
            File.WriteAllLines(strSettingsIni, Settings)
        Catch ex As Exception
            CreateCrushFile(New IOException(Caller & ": " & ex.Message, ex), True, "", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the settings, the current language, the shared messages and the skin folder. It runs
    ''' first in the main window's Load, before anything reads them.
    ''' </summary>
    Public Sub ReadMainStrings()
        LoadSettings()
        CurrentLanguage = strSettings(1).Substring("001Language=".Length)
        ReadFile(strLanguageFolders & CurrentLanguage & "\Messages.lng", strModLanguage, "ReadToEnd", False, 1)
        strSkin = strSkinsFolder & My.Settings.strSkinChoice
    End Sub

#End Region

#Region "FILES"

    ''' <summary>
    ''' Reads a text file to its end, one element per line (line 0 is element 0); errors reach the
    ''' caller. The callers always pass "ReadToEnd", False, 1, which change nothing.
    ''' </summary>
    Public Sub ReadFile(ByVal Path As String, ByRef Lines As String(), ByVal Mode As String, ByVal ShowErrors As Boolean, ByVal Tries As Integer)
        Lines = File.ReadAllLines(Path)
    End Sub

    Public Sub ReadFile(ByVal Path As String, ByVal Lines As List(Of String), ByVal Mode As String, ByVal ShowErrors As Boolean, ByVal Tries As Integer)
        Lines.Clear()
        Lines.AddRange(File.ReadAllLines(Path))
    End Sub

    Public Sub ReadFile(ByVal Path As String, ByVal Box As TextBox, ByVal Mode As String, ByVal ShowErrors As Boolean, ByVal Tries As Integer, ByVal Append As Boolean)
        Box.Text = If(Append, Box.Text, "") & String.Join(vbCrLf, File.ReadAllLines(Path))
    End Sub

    ''' <summary>
    ''' Writes the lines with the given encoding; "Write" replaces the file, anything else appends.
    ''' The folder is made when it is missing. The last four arguments change nothing.
    ''' </summary>
    Public Sub WriteText(ByVal Path As String, ByVal Lines As String(), ByVal Enc As Encoding, ByVal Mode As String, ByVal ShowErrors As Boolean, ByVal Tries As Integer, ByVal Append As Boolean, ByVal StartLine As Integer)
        Directory.CreateDirectory(GetFolder(Path))
        If Mode = "Write" Then File.WriteAllLines(Path, Lines, Enc) Else File.AppendAllLines(Path, Lines, Enc)
    End Sub

    ''' <summary>
    ''' The folder part of a path, for paths written with "\" or "/".
    ''' </summary>
    Public Function GetFolder(ByVal Path As String) As String
        Return Path.Substring(0, Math.Max(Path.LastIndexOf("\"), Path.LastIndexOf("/")) + 1)
    End Function

    Public Function GetFileName(ByVal Path As String) As String
        Return Path.Substring(GetFolder(Path).Length)
    End Function

    ''' <summary>
    ''' The extension with its leading dot, or "" when the name has none.
    ''' </summary>
    Public Function GetExt(ByVal Path As String) As String
        Dim Name As String = GetFileName(Path)
        Return If(Name.Contains("."), Name.Substring(Name.LastIndexOf(".")), "")
    End Function

    Public Function GetFileNameAlone(ByVal Path As String) As String
        Dim Name As String = GetFileName(Path)
        Return Name.Substring(0, Name.Length - GetExt(Name).Length)
    End Function

    ''' <summary>
    ''' A trimmed path with the system's separators that ends with one, so file names can be
    ''' appended to it.
    ''' </summary>
    Public Function doProperPathName(ByVal Path As String) As String
        Path = Path.Trim.Replace("\"c, IO.Path.DirectorySeparatorChar).Replace("/"c, IO.Path.DirectorySeparatorChar)
        If Not Path.EndsWith(IO.Path.DirectorySeparatorChar) Then Path &= IO.Path.DirectorySeparatorChar
        Return Path
    End Function

    ''' <summary>
    ''' Turns the wild names a stored path may hold into a real path: %ProgramDir% is the program's
    ''' folder, and %NAME% any environment variable. WildNameFound tells whether one was replaced.
    ''' </summary>
    Public Function doResolveWildNames(ByVal Path As String, ByRef WildNameFound As Boolean) As String
        Dim Resolved As String = Environment.ExpandEnvironmentVariables(Path.Replace("%ProgramDir%\", strRoot))
        WildNameFound = Resolved <> Path
        Return Resolved
    End Function

    ''' <summary>
    ''' The reverse of doResolveWildNames for the program's folder, so a stored path follows the
    ''' program when it is moved.
    ''' </summary>
    Public Function doUnresolveWildNames(ByVal Path As String) As String
        Dim ProgramDir As String = doProperPathName(strRoot)
        If Path.StartsWith(ProgramDir, StringComparison.OrdinalIgnoreCase) Then Return "%ProgramDir%\" & Path.Substring(ProgramDir.Length)
        Return Path
    End Function

#End Region

#Region "LISTS"

    ''' <summary>
    ''' Returns the text after Key on the first line that starts with Key, else Default.
    ''' </summary>
    Public Function FindInLst(ByVal Lst As List(Of String), ByVal Key As String, ByVal [Default] As String, ByVal TrimValue As Boolean) As String
        For Each Line As String In Lst
            If Line.StartsWith(Key) Then Return If(TrimValue, Line.Substring(Key.Length).Trim, Line.Substring(Key.Length))
        Next
        Return [Default]
    End Function

    ''' <summary>
    ''' Parses a settings value "a;b;c" into a List(Of String), or a List(Of Integer) with AsInteger.
    ''' </summary>
    Public Function ReadList(ByVal Text As String, ByVal TrimItems As Boolean, ByVal RemoveEmpty As Boolean, Optional ByVal AsInteger As Boolean = False) As Object
        Dim Items As New List(Of String)
        For Each Item As String In Text.Split(";"c)
            If TrimItems Then Item = Item.Trim
            If Not (RemoveEmpty AndAlso Item = "") Then Items.Add(Item)
        Next
        If AsInteger Then Return Items.ConvertAll(Function(s) CInt(s))
        Return Items
    End Function

    ''' <summary>
    ''' Parses "a;b|c;d" into one list per POS kind ("|" parts), each read as ReadList does.
    ''' </summary>
    Public Function ReadListAr(ByVal Text As String, ByVal TrimItems As Boolean, ByVal RemoveEmpty As Boolean, Optional ByVal AsInteger As Boolean = False) As Object
        If AsInteger Then
            Dim Lists As New List(Of List(Of Integer))
            For Each Part As String In Text.Split("|"c)
                Lists.Add(ReadList(Part, TrimItems, RemoveEmpty, True))
            Next
            Return Lists
        End If
        Dim StringLists As New List(Of List(Of String))
        For Each Part As String In Text.Split("|"c)
            StringLists.Add(ReadList(Part, TrimItems, RemoveEmpty))
        Next
        Return StringLists
    End Function

    ''' <summary>
    ''' Joins a list back into the "a;b;c" form that ReadList reads.
    ''' </summary>
    Public Function CreateListString(ByVal Lst As List(Of String)) As String
        Return String.Join(";", Lst)
    End Function

    Public Function GetSubStr(ByVal Text As String, ByVal Length As Integer, ByVal Side As String, ByVal Unused As Integer) As String
        If Side = "Left" Then Return Left(Text, Length)
        Return Right(Text, Length)
    End Function

    ''' <summary>
    ''' True when an element equals Item, or is a path whose file name is Item.
    ''' </summary>
    Public Function isContained(Of T)(ByVal Item As T, ByVal Items As IEnumerable(Of T), ByVal IgnoreCase As Boolean) As Boolean
        Dim Comparison As StringComparison = If(IgnoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
        Dim strItem As String = Item.ToString
        For Each Element As T In Items
            Dim strElement As String = Element.ToString
            If String.Equals(strElement, strItem, Comparison) OrElse String.Equals(GetFileName(strElement), strItem, Comparison) Then Return True
        Next
        Return False
    End Function

    Public Function ArrayBox(Of T)(ByVal Separator As String, ByVal Items As IEnumerable(Of T)) As String
        Return String.Join(Separator & " ", Items)
    End Function

    Public Function ArrayBox(Of T)(ByVal Items As IEnumerable(Of T)) As String
        Return ArrayBox(",", Items)
    End Function

    ''' <summary>
    ''' Reads "a-b" (or a single number "a") into inclusive bounds; False when it is not a range.
    ''' </summary>
    Public Function isNumRangeReturned(ByVal Text As String, ByRef ValFrom As Integer, ByRef ValTo As Integer) As Boolean
        Dim Parts() As String = Text.Split("-"c)
        If Parts.Length > 2 OrElse Not Integer.TryParse(Parts(0).Trim, ValFrom) Then Return False
        If Not Integer.TryParse(Parts(Parts.Length - 1).Trim, ValTo) Then Return False
        Return ValFrom <= ValTo
    End Function

    ''' <summary>
    ''' Turns a list "1;2;4-9" into an SQL condition on Column, "(Column = 1 OR Column = 2 OR
    ''' (Column &gt;= 4 AND Column &lt;= 9))", its parts joined with Joiner.
    ''' </summary>
    Public Function RangeArrayToLINQstring(ByVal Column As String, ByVal Ranges As String, ByVal Joiner As String) As String
        Dim Conditions As New List(Of String)
        Dim ValFrom, ValTo As Integer
        For Each Range As String In ReadList(Ranges, True, True)
            If isNumRangeReturned(Range, ValFrom, ValTo) Then
                Conditions.Add(If(ValFrom = ValTo, Column & " = " & ValFrom, "(" & Column & " >= " & ValFrom & " AND " & Column & " <= " & ValTo & ")"))
            End If
        Next
        Return "(" & String.Join(" " & Joiner & " ", Conditions) & ")"
    End Function

    ''' <summary>
    ''' A duration as hours and minutes, "13h15m"; the hours go past 24.
    ''' </summary>
    Public Function GetTimeDifference(ByVal Span As TimeSpan) As String
        Return String.Format("{0}h{1:00}m", Math.Floor(Span.TotalHours), Span.Minutes)
    End Function

#End Region

#Region "REPORT TABLES"

    ''' <summary>
    ''' Appends one row, value i in column i; columns are added when there are more values.
    ''' </summary>
    Public Sub AddRowToDatatable(ByVal dt As DataTable, ByVal ParamArray Values As String())
        If dt.Columns.Count < Values.Length Then AddColumnsToDatatable(dt, Values.Length - dt.Columns.Count)
        dt.Rows.Add(Values)
    End Sub

    Public Sub AddColumnsToDatatable(ByVal dt As DataTable, ByVal Count As Integer)
        For i As Integer = 1 To Count
            dt.Columns.Add()
        Next
    End Sub

    Public Sub AddLinesToDatatable(ByVal dt As DataTable, ByVal Count As Integer)
        For i As Integer = 1 To Count
            dt.Rows.Add()
        Next
    End Sub

#End Region

#Region "LANGUAGE AND SKIN"

    ''' <summary>
    ''' Repaints the form so the captions just set show at once.
    ''' </summary>
    Public Sub UpdateTexts(ByVal frm As Form)
        frm.Refresh()
    End Sub

    ''' <summary>
    ''' A menu caption without its "&amp;" mnemonic.
    ''' </summary>
    Public Function RemMniHotLetter(ByVal mni As ToolStripMenuItem) As String
        Return mni.Text.Replace("&", "")
    End Function

    ''' <summary>
    ''' Applies the chosen skin: Skin.ini in the skin folder holds "Type.BackColour=" and
    ''' "Type.ForeColour=" lines (Type is Form or a control type such as Button), as HTML colours.
    ''' </summary>
    Public Sub frmSkin(ByVal frm As Form)
        Dim SkinLines As New List(Of String)
        If Not File.Exists(strSkin & "Skin.ini") Then Exit Sub
        ReadFile(strSkin & "Skin.ini", SkinLines, "ReadToEnd", False, 1)
        SkinControl(frm, SkinLines)
    End Sub

    Private Sub SkinControl(ByVal ctrl As Control, ByVal SkinLines As List(Of String))
        Dim TypeName As String = If(TypeOf ctrl Is Form, "Form", ctrl.GetType.Name)
        Dim BackColour As String = FindInLst(SkinLines, TypeName & ".BackColour=", "", True)
        Dim ForeColour As String = FindInLst(SkinLines, TypeName & ".ForeColour=", "", True)
        If BackColour <> "" Then ctrl.BackColor = ColorTranslator.FromHtml(BackColour)
        If ForeColour <> "" Then ctrl.ForeColor = ColorTranslator.FromHtml(ForeColour)
        For Each Child As Control In ctrl.Controls
            SkinControl(Child, SkinLines)
        Next
    End Sub

#End Region

#Region "FORMS AND PROGRAM"

    ''' <summary>
    ''' Closes the form; with a question, only when the user answers Yes.
    ''' </summary>
    Public Sub CloseForm(ByVal frm As Form, ByVal Question As String, ByVal Unused As Boolean, ByVal Arg1 As Object, ByVal Arg2 As Object, ByVal Arg3 As Object, ByVal Arg4 As Object)
        If Question = "" OrElse MsgBox(Question, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then frm.Close()
    End Sub

    ''' <summary>
    ''' Writes the exception to a file in "Crash Reports" and, when Show is True, tells the user.
    ''' </summary>
    Public Sub CreateCrushFile(ByVal ex As Exception, ByVal Show As Boolean, ByVal Extra As String, ByVal Style As MsgBoxStyle)
        Dim CrashFile As String = strCrashDir & "Crash_" & Now.ToString("yyyyMMdd_HHmmss_fff") & ".txt"
        Try
            WriteText(CrashFile, {Now.ToString("u"), My.Application.Info.Title & " " & My.Application.Info.Version.ToString, Extra, ex.ToString}, Encoding.UTF8, "Write", False, 1, False, 1)
        Catch
        End Try
        If Show Then MsgBox(ex.Message & vbNewLine & vbNewLine & CrashFile, Style)
    End Sub

    ''' <summary>
    ''' Starts the program again with the same arguments and ends this run.
    ''' </summary>
    Public Sub RestartApplication(ByVal Arguments As String)
        Dim Args() As String = Environment.GetCommandLineArgs
        Dim ArgLine As String = String.Join(" ", Args.Skip(1).Select(Function(a) Chr(34) & a & Chr(34)))
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            Process.Start("mono", Chr(34) & Application.ExecutablePath & Chr(34) & " " & ArgLine)
        Else
            Process.Start(Application.ExecutablePath, ArgLine)
        End If
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Opens a folder, document or web address: Exe with Arguments, or, when Arguments is "", the
    ''' document Exe through the shell (strExplorerExe). A missing target, or a program that will not
    ''' start, gives NotFoundMsg &amp; Exe &amp; WithArgsMsg &amp; Arguments.
    ''' </summary>
    Public Sub RunOpenDir(ByVal Exe As String, ByVal Arguments As String, ByVal Wait As Boolean, ByVal WorkingDir As String, ByVal NotFoundMsg As String, ByVal WithArgsMsg As String, ByVal Hidden As Boolean)
        Dim Target As String = If(Arguments = "", Exe, Arguments)
        Try
            If Not (Target.Contains("://") OrElse File.Exists(Target) OrElse Directory.Exists(Target)) Then Throw New FileNotFoundException(Target)
            If Arguments = "" Then Arguments = Chr(34) & Exe & Chr(34) : Exe = strExplorerExe
            ' Off Windows the argument line is read as a shell would, where "\" escapes; the paths take
            ' the system's separator there.
            If IO.Path.DirectorySeparatorChar = "/"c Then Arguments = Arguments.Replace("\", "/")
            Dim Info As New ProcessStartInfo(Exe, Arguments) With {.UseShellExecute = False, .WorkingDirectory = WorkingDir}
            Dim Started As Process = Process.Start(Info)
            If Wait AndAlso Started IsNot Nothing Then Started.WaitForExit()
        Catch ex As Exception
            MsgBox(NotFoundMsg & Exe & WithArgsMsg & Arguments, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Unpacks an archive into DestDir with the external unrar program.
    ''' </summary>
    Public Sub Unrar(ByVal Archive As String, ByVal DestDir As String, ByVal Password As String, ByVal Wait As Boolean, ByVal WorkingDir As String, ByVal NotFoundMsg As String, ByVal WithArgsMsg As String, ByVal Hidden As Boolean)
        Dim Arguments As String = "x -o+ " & If(Password = "", "-p- ", "-p" & Password & " ") & Chr(34) & Archive & Chr(34) & " " & Chr(34) & DestDir & Chr(34)
        RunOpenDir("unrar", Arguments, True, WorkingDir, NotFoundMsg, WithArgsMsg, Hidden)
    End Sub

    ''' <summary>
    ''' True until the welcome window has been shown once for this user.
    ''' </summary>
    Public Function isFirstTimeRun() As Boolean
        Try
            Return File.ReadAllLines(strAppDataSettingsFile)(0) <> "FirstTime=False"
        Catch
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Asks for a date typed in Format; False on cancel, or a date that does not parse or lies
    ''' before MinDate.
    ''' </summary>
    Public Function TypeBox(ByVal Prompt As String, ByRef Value As Date, ByVal Format As String, ByVal AllowEmpty As Boolean, ByVal MinDate As Date) As Boolean
        Dim Text As String = Today.ToString(Format, CultureInfo.InvariantCulture)
        If Not TypeBox(Prompt, Text, Text, AllowEmpty, False, 0, Integer.MaxValue, False, True, True, 0, 0, True) Then Return False
        Dim Typed As Date
        If Not Date.TryParseExact(Text, Format, CultureInfo.InvariantCulture, DateTimeStyles.None, Typed) OrElse Typed < MinDate Then Return False
        Value = Typed
        Return True
    End Function

    ''' <summary>
    ''' Asks for a text through dlgTypeBox; False on cancel, or when its length is outside
    ''' MinLength..MaxLength (an empty text passes with AllowEmpty).
    ''' </summary>
    Public Function TypeBox(ByVal Prompt As String, ByRef Value As String, ByVal DefaultText As String, ByVal AllowEmpty As Boolean, ByVal Masked As Boolean, ByVal MinLength As Integer, ByVal MaxLength As Integer, ByVal Unused1 As Boolean, ByVal Unused2 As Boolean, ByVal Unused3 As Boolean, ByVal Unused4 As Integer, ByVal Unused5 As Integer, ByVal Unused6 As Boolean) As Boolean
        Using dlg As New dlgTypeBox
            dlg.lblPrompt.Text = Prompt
            dlg.txtInput.Text = DefaultText
            dlg.txtInput.UseSystemPasswordChar = Masked
            If dlg.ShowDialog() <> DialogResult.OK Then Return False
            Dim Typed As String = dlg.txtInput.Text
            If Not ((AllowEmpty AndAlso Typed = "") OrElse (Typed.Length >= MinLength AndAlso Typed.Length <= MaxLength)) Then Return False
            Value = Typed
            Return True
        End Using
    End Function

#End Region

#Region "AUTO-LOAD TIMES"

    ''' <summary>
    ''' True while My.Settings.StartingdateAndTime is a time "h:m:s".
    ''' </summary>
    Public Function DateFormatIsValid() As Boolean
        Return Date.TryParseExact(My.Settings.StartingdateAndTime, "H:m:s", CultureInfo.InvariantCulture, DateTimeStyles.None, Nothing)
    End Function

    Public Function getCurrentTime() As Date
        Return Now
    End Function

    ''' <summary>
    ''' The last scheduled auto-load moment (the main window's hour and minute) at or before Moment;
    ''' a Moment after now counts as now.
    ''' </summary>
    Public Function guessLastAutoLoadTime(ByVal Moment As Date) As Date
        If Moment > getCurrentTime() Then Moment = getCurrentTime()
        Dim Scheduled As Date = Moment.Date.AddHours(frmMain.AutoLoadHour).AddMinutes(frmMain.AutoLoadMinute)
        Return If(Scheduled > Moment, Scheduled.AddDays(-1), Scheduled)
    End Function

    ''' <summary>
    ''' The first scheduled auto-load moment after LastTime.
    ''' </summary>
    Public Function guessNextAutoLoadTime(ByVal LastTime As Date) As Date
        Dim Scheduled As Date = LastTime.Date.AddHours(frmMain.AutoLoadHour).AddMinutes(frmMain.AutoLoadMinute)
        Return If(Scheduled > LastTime, Scheduled, Scheduled.AddDays(1))
    End Function

#End Region


#Region "LICENCE AND REGISTRATION"

    Public strProgramRegistryKeyName As String = "HKEY_CURRENT_USER\Software\Ultra PoS"
    Private Const strRegistrySubKey As String = "Software\Ultra PoS"
    Public Licenses As New List(Of LicenseClass)
    Public EditionsNames As String() = {"Unregistered", "Shop", "Shop Plus", "Restaurant", "Shop Pro", "Restaurant Pro"}

    Public SerialNumber As String = ""
    Public UserName As String = ""
    Public UserStreetAddress As String = ""
    Public UserZipCode As String = ""
    Public UserCity As String = ""
    Public UserCountry As String = ""
    Public UserEmail As String = ""
    Public UserLandline As String = ""
    Public UserMobile As String = ""
    Public EditionNum As Integer = 0
    Public HasEditionNum As Boolean
    Public HasExpirationDate As Boolean
    Public ExpirationDateOfRegistrySN As Date
    Public isEmailSent As Boolean

    ' The key layout that Engine3Validator checks: IniChars, the user name's length, the edition
    ' times EditionNumMultiplicator (hex), the expiry yyyyMMdd (00000000 for none) and a check sum
    ' of those (hex), separated by MidChars, then EndChars.
    Public Const MinUserNameLength As Integer = 3
    Public Const MaxUserNameLength As Integer = 40
    Public Const UserNameLengthToHex As Boolean = True
    Public Const EditionNumMultiplicator As Integer = 7
    Public Const IniChars As String = "UP"
    Public Const MidChars As String = "-"
    Public Const EndChars As String = "Z"
    Public Const CypherEncryptionNum As Integer = 10

    ''' <summary>
    ''' Checks a registration key against the user name. KeyBody gets the key between its first and
    ''' last characters; Edition, HasExpiration and HasEdition come from the key. RequiredEdition -1
    ''' takes any edition. An expired key is not valid.
    ''' </summary>
    Public Function Engine3Validator(ByVal Key As String, ByRef KeyBody As String, ByVal User As String, ByVal MinLength As Integer, ByVal MaxLength As Integer, ByVal LengthToHex As Boolean, ByRef Edition As Integer, ByVal RequiredEdition As Integer, ByRef HasExpiration As Boolean, ByRef HasEdition As Boolean, ByVal EditionMultiplicator As Integer, ByVal FirstChars As String, ByVal Separator As String, ByVal LastChars As String) As Boolean
        Try
            If User.Length < MinLength OrElse User.Length > MaxLength Then Return False
            If Key.Length < FirstChars.Length + LastChars.Length OrElse Not (Key.StartsWith(FirstChars) AndAlso Key.EndsWith(LastChars)) Then Return False
            KeyBody = Key.Substring(FirstChars.Length, Key.Length - FirstChars.Length - LastChars.Length)
            Dim Parts() As String = KeyBody.Split({Separator}, StringSplitOptions.None)
            If Parts.Length <> 4 OrElse Parts(0) <> If(LengthToHex, Hex(User.Length), CStr(User.Length)) Then Return False
            Dim CheckSum As Integer = 0
            For Each c As Char In User & Parts(1) & Parts(2)
                CheckSum = (CheckSum * 31 + AscW(c)) Mod 65521
            Next
            Dim EditionCode As Integer = Convert.ToInt32(Parts(1), 16)
            If Parts(3) <> Hex(CheckSum) OrElse EditionCode Mod EditionMultiplicator <> 0 Then Return False
            If RequiredEdition <> -1 AndAlso EditionCode \ EditionMultiplicator <> RequiredEdition Then Return False
            Edition = EditionCode \ EditionMultiplicator
            HasEdition = True
            HasExpiration = Parts(2) <> "00000000"
            If HasExpiration Then ExpirationDateOfRegistrySN = Date.ParseExact(Parts(2), "yyyyMMdd", CultureInfo.InvariantCulture)
            Return Not HasExpiration OrElse Today <= ExpirationDateOfRegistrySN
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the stored user from the registry; Found is True when a user name and key are stored.
    ''' </summary>
    Public Sub LoadUserInfoFromRegistry(ByRef Found As Boolean)
        Found = False
        Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegistrySubKey)
            If Key Is Nothing Then Exit Sub
            UserName = Key.GetValue("User Name", "").ToString
            SerialNumber = Key.GetValue("Serial Number", "").ToString
            UserStreetAddress = Key.GetValue("Street Address", "").ToString
            UserZipCode = Key.GetValue("Zip Code", "").ToString
            UserCity = Key.GetValue("City", "").ToString
            UserCountry = Key.GetValue("Country", "").ToString
            UserEmail = Key.GetValue("Email", "").ToString
            UserLandline = Key.GetValue("Landline", "").ToString
            UserMobile = Key.GetValue("Mobile", "").ToString
            isEmailSent = CBool(Key.GetValue("Email Sent", "False"))
        End Using
        Found = UserName <> "" AndAlso SerialNumber <> ""
    End Sub

    ''' <summary>
    ''' Stores the registered user (the User* globals and the key) in the registry.
    ''' </summary>
    Public Sub SaveUserInfoToRegistry()
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegistrySubKey)
            Key.SetValue("User Name", UserName)
            Key.SetValue("Serial Number", SerialNumber)
            Key.SetValue("Street Address", UserStreetAddress)
            Key.SetValue("Zip Code", UserZipCode)
            Key.SetValue("City", UserCity)
            Key.SetValue("Country", UserCountry)
            Key.SetValue("Email", UserEmail)
            Key.SetValue("Landline", UserLandline)
            Key.SetValue("Mobile", UserMobile)
            Key.SetValue("Email Sent", isEmailSent.ToString)
        End Using
    End Sub

    ''' <summary>
    ''' Removes the stored user; the program is unregistered again.
    ''' </summary>
    Public Sub DeleteUserInfoFromRegistry()
        Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(strRegistrySubKey, True)
            If Key IsNot Nothing Then
                For Each Name As String In {"User Name", "Serial Number", "Street Address", "Zip Code", "City", "Country", "Email", "Landline", "Mobile", "Email Sent"}
                    Key.DeleteValue(Name, False)
                Next
            End If
        End Using
        UserName = "" : SerialNumber = "" : EditionNum = 0 : HasEditionNum = False : HasExpirationDate = False
    End Sub

    ''' <summary>
    ''' Shows the registration window. At start-up the program goes on unregistered when the user
    ''' closes it without registering.
    ''' </summary>
    Public Sub RegistrationProcedure(ByVal AtStartUp As Boolean)
        frmRegister.ShowDialog()
    End Sub

    ''' <summary>
    ''' Asks the licence list in the program's web folder whether the stored account and key are
    ''' there and not blacklisted. The main window stays disabled meanwhile; the caller enables it
    ''' again on success.
    ''' </summary>
    Public Function doesOnlineLicenseCheckOut(ByRef PauseChecking As Boolean) As Boolean
        frmMain.Enabled = False
        Try
            Licenses.Clear()
            LicenseClass.LoadLicenseToClass(OnlineLines("Licenses.txt"))
            Return Licenses.Exists(Function(l) l.AccName = UserName AndAlso l.Pass = SerialNumber AndAlso l.Blacklisted <> "True")
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Tamper is True when the clock shows an earlier time than the last start did; otherwise this
    ''' start's time is stored.
    ''' </summary>
    Public Sub CheckDateOfRegisterForCompTimeTamper(ByRef Tamper As Boolean)
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegistrySubKey)
            Dim LastRun As Date
            Tamper = Date.TryParseExact(Key.GetValue("Last Run", "").ToString, "o", CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind, LastRun) AndAlso LastRun > Now
            If Not Tamper Then Key.SetValue("Last Run", Now.ToString("o"))
        End Using
    End Sub

    ''' <summary>
    ''' IsBlacklisted is True when the stored key is in the web folder's Blacklist.txt; the stored
    ''' user is then removed and the user told. An unreachable list blacklists nothing.
    ''' </summary>
    Public Sub CheckForBlacklistedKeyAndTakeAction(ByRef IsBlacklisted As Boolean)
        Try
            IsBlacklisted = SerialNumber <> "" AndAlso OnlineLines("Blacklist.txt").Contains(SerialNumber)
        Catch ex As Exception
            IsBlacklisted = False
        End Try
        If IsBlacklisted Then
            DeleteUserInfoFromRegistry()
            MsgBox(strModLanguage(21), MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Shows when the stored key expires, that it never does, or that there is none.
    ''' </summary>
    Public Sub ShowExpirationDateMsg()
        If SerialNumber = "" Then
            MsgBox(strModLanguage(22), MsgBoxStyle.Information)
        ElseIf HasExpirationDate Then
            MsgBox(strModLanguage(23) & ExpirationDateOfRegistrySN.ToLongDateString, MsgBoxStyle.Information)
        Else
            MsgBox(strModLanguage(24), MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Not a decoder: the program's hidden strings stay as they are stored (see DEVELOPERS.md), so
    ''' what uses them fails as it would with a wrong value.
    ''' </summary>
    Public Function DecypherToText(ByVal Text As String, ByVal Key As Integer) As String
        Return Text
    End Function

#End Region

#Region "ON-LINE AND E-MAIL"

    ''' <summary>
    ''' The program's web folder; the registry value "Override Main Folder" replaces it.
    ''' </summary>
    Public MainFolderOnline As String = "http://www.devlab.example/ultra-pos/"
    Public strOnlineMainInfo As String()
    Public DlFile As New Net.WebClient

    ''' <summary>
    ''' The non-empty lines of a text file in the program's web folder.
    ''' </summary>
    Public Function OnlineLines(ByVal Name As String) As String()
        Return DlFile.DownloadString(MainFolderOnline & Name).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' Sends a mail through the SMTP Host ("name" or "name:port"); True when it went. With
    ''' AddDateToSubject the date and time follow the subject.
    ''' </summary>
    Public Function SendEmail(ByVal Body As String, ByVal AddDateToSubject As Boolean, ByVal From As String, ByVal Password As String, ByVal [To] As String, ByVal Host As String, ByVal Attachments As String(), ByVal Subject As String, ByVal EnableSsl As Boolean, ByVal IsBodyHtml As Boolean) As Boolean
        Try
            Dim HostParts() As String = Host.Split(":"c)
            Using Mail As New MailMessage(From, [To], Subject & If(AddDateToSubject, Now.ToString("g"), ""), Body)
                Mail.IsBodyHtml = IsBodyHtml
                For Each Attachment As String In Attachments
                    Mail.Attachments.Add(New Attachment(Attachment))
                Next
                Using Client As New SmtpClient(HostParts(0), If(HostParts.Length > 1, CInt(HostParts(1)), 25))
                    Client.EnableSsl = EnableSsl
                    Client.Credentials = New Net.NetworkCredential(From, Password)
                    Client.Send(Mail)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mails the registered user's details to the program's maker and remembers in the registry
    ''' whether it went.
    ''' </summary>
    Public Sub SendRegistrationEmail(ByVal Extra As String, ByVal Phone As String, ByVal Mobile As String, ByVal ShowResult As Boolean)
        isEmailSent = SendEmail("Registration of " & Chr(34) & My.Application.Info.Title & Chr(34) & "." & vbNewLine & "Username: " & UserName & vbNewLine & "Key: " & SerialNumber & vbNewLine & "E-mail: " & UserEmail & vbNewLine & "Phone: " & Phone & vbNewLine & "Mobile: " & Mobile & vbNewLine & Extra, True, DecypherToText(My.Settings.mFrom, CypherEncryptionNum), DecypherToText(My.Settings.mPW, CypherEncryptionNum), DecypherToText(My.Settings.mTo, CypherEncryptionNum), DecypherToText(My.Settings.mClientHost, CypherEncryptionNum), New String() {}, "Registration: ", False, False)
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(strRegistrySubKey)
            Key.SetValue("Email Sent", isEmailSent.ToString)
        End Using
        If ShowResult Then MsgBox(If(isEmailSent, strModLanguage(25), strModLanguage(26)), MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Compares the version offered in the web folder's MainInfo.txt ("LatestVersion=") with this
    ''' one, and tells the user where the newer one for this edition is ("UpdateFile&lt;edition&gt;=").
    ''' An unreachable folder is not reported.
    ''' </summary>
    Public Sub doUpdateDependingOnProgramEdition(ByVal frm As Form)
        Try
            Dim Info As New List(Of String)(OnlineLines("MainInfo.txt"))
            Dim Latest As New Version(FindInLst(Info, "LatestVersion=", "0.0", True))
            If Latest > My.Application.Info.Version Then
                My.Settings.UpdateFile = MainFolderOnline & FindInLst(Info, "UpdateFile" & EditionNum & "=", "", True)
                MsgBox(strModLanguage(27) & Latest.ToString & vbNewLine & My.Settings.UpdateFile, MsgBoxStyle.Information, frm.Text)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Module
