Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Shows and edits the settings: each input edits one line of Settings.ini (language, skin and
''' paths as the program uses them). Apply writes them; what the start-up reads takes effect on the
''' next start.
''' </summary>
Public Class frmSettings

    Public strLanguage_Settings() As String

    Private Sub frmSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Settings_Language(Me)
        frmSkin(Me)
        lblZFileExtension.Text = strLanguage_Settings(59)
        ' Each subfolder name becomes one choice, so the list holds whatever language and skin
        ' folders exist when the form loads.
        For Each Folder As String In Directory.GetDirectories(strLanguageFolders)
            cbLanguage.Items.Add(GetFileName(Folder))
        Next
        For Each Folder As String In Directory.GetDirectories(strSkinsFolder)
            cbSkin.Items.Add(GetFileName(Folder))
        Next
        cbDBtype.Items.AddRange({"SQL", "Access"})
        cbAccessType.Items.AddRange({"Jet 4.0 (.mdb)", "ACE 12.0 (.mdb, .accdb)"})
        For i As Integer = 0 To CurrencySymbols(0).Count - 1
            cbCurrency.Items.Add(CurrencySymbols(0)(i) & If(CurrencySymbols.Count > 1 AndAlso i < CurrencySymbols(1).Count, " " & CurrencySymbols(1)(i), ""))
        Next
        cbPOSType.Items.AddRange(POSKindNames.ToArray)
        ' Settings_Language has just set every box to "not set", so the values come after it.
        ShowSettings(strSettings, My.Settings.strSkinChoice)
    End Sub

    ''' <summary>
    ''' Returns the text after the first '=', so "Key=5" gives "5"; a line without '=' gives IndexOf
    ''' -1, so the whole line comes back.
    ''' </summary>
    Private Function Value(ByVal Lines As String(), ByVal Index As Integer) As String
        Return Lines(Index).Substring(Lines(Index).IndexOf("=") + 1)
    End Function

    ''' <summary>
    ''' Keeps everything up to and including the first '=' and replaces the rest, changing the
    ''' caller's array in place; a line without '=' becomes just NewValue.
    ''' </summary>
    Private Sub SetValue(ByVal Lines As String(), ByVal Index As Integer, ByVal NewValue As String)
        Lines(Index) = Lines(Index).Substring(0, Lines(Index).IndexOf("=") + 1) & NewValue
    End Sub

    ''' <summary>
    ''' A path setting as the program uses it: the stored path when its override line is True,
    ''' else the default folder.
    ''' </summary>
    Private Function PathValue(ByVal Lines As String(), ByVal OverrideIndex As Integer, ByVal DefaultPath As String) As String
        ' The override flag sits at OverrideIndex and its path on the next line, so the pairs are
        ' 31/32 and 36/37; CBool throws on text that is not True, False or a number.
        If CBool(Value(Lines, OverrideIndex)) Then Return doProperPathName(doResolveWildNames(Value(Lines, OverrideIndex + 1), False))
        Return doProperPathName(DefaultPath)
    End Function

    ''' <summary>
    ''' Reads the same fixed line indexes that cmdApply_Click writes back, so the two lists must
    ''' change together.
    ''' </summary>
    Private Sub ShowSettings(ByVal Lines As String(), ByVal Skin As String)
        cbLanguage.SelectedItem = Value(Lines, 1)
        ' The stored skin choice ends with the backslash that cmdApply_Click appends, while the
        ' folder names in the list have none.
        cbSkin.SelectedItem = Skin.TrimEnd("\"c)
        chkStartWithWin.Checked = CBool(Value(Lines, 2))
        ' Setting a NumericUpDown value outside its Minimum and Maximum throws, as does setting a
        ' SelectedIndex below to a number past the end of its list.
        nudDelayTime.Value = CInt(Value(Lines, 3))
        chkShowStartupForm.Checked = CBool(Value(Lines, 4))
        chkCheckForNewVersion.Checked = CBool(Value(Lines, 14))
        cbAccessType.SelectedIndex = CInt(Value(Lines, 15))
        cbDBtype.SelectedItem = Value(Lines, 16)
        txtDBpass.Text = Value(Lines, 17)
        txtDBFile.Text = Value(Lines, 18)
        txtDatabaseTables.Text = Value(Lines, 19)
        chkSplitDbEveryMonth.Checked = CBool(Value(Lines, 20))
        ' Shows the folder actually in use, so with the override off the default folder appears
        ' even though the stored path is empty.
        txtReceiptsPath.Text = PathValue(Lines, 31, strDefZPath)
        chkRemZPath.Checked = CBool(Value(Lines, 33))
        chkMoveZAfterLoad.Checked = CBool(Value(Lines, 34))
        chkUseTimePeriod.Checked = CBool(Value(Lines, 35))
        txtAlreadyLoadedZpath.Text = PathValue(Lines, 36, strDefAlreadyLoadedZpath)
        chkAlwaysIgnoreUploadedFiles.Checked = CBool(Value(Lines, 38))
        txtAutoLoadHour.Text = Value(Lines, 49)
        chkAutoLoad.Checked = CBool(Value(Lines, 50))
        chkShowFormOnAutoload.Checked = CBool(Value(Lines, 54))
        cbCurrency.SelectedIndex = CInt(Value(Lines, 58))
        txtZFileExtension.Text = Value(Lines, 72)
        cbPOSType.SelectedIndex = CInt(Value(Lines, 107))
    End Sub

    ''' <summary>
    ''' Writes a path setting: the override line is False (and the path empty) for the default folder.
    ''' </summary>
    Private Sub SetPath(ByVal Lines As String(), ByVal OverrideIndex As Integer, ByVal Typed As String, ByVal DefaultPath As String)
        ' Both the typed path and the default are resolved and normalised, so the default folder
        ' written differently still counts as the default.
        Dim Path As String = doProperPathName(doResolveWildNames(Typed, False))
        ' An empty box, or a path that resolves to DefaultPath, writes False and an empty path;
        ' any other path writes True and the path as doUnresolveWildNames returns it.
        Dim IsDefault As Boolean = Typed.Trim = "" OrElse Path = doProperPathName(DefaultPath)
        SetValue(Lines, OverrideIndex, (Not IsDefault).ToString)
        SetValue(Lines, OverrideIndex + 1, If(IsDefault, "", doUnresolveWildNames(Path)))
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        ' Works on a copy, so the shared strSettings is replaced only after every line has been
        ' set.
        Dim Lines() As String = CType(strSettings.Clone, String())
        SetValue(Lines, 1, cbLanguage.Text)
        SetValue(Lines, 2, chkStartWithWin.Checked.ToString)
        SetValue(Lines, 3, CInt(nudDelayTime.Value).ToString)
        SetValue(Lines, 4, chkShowStartupForm.Checked.ToString)
        SetValue(Lines, 14, chkCheckForNewVersion.Checked.ToString)
        ' With nothing selected, SelectedIndex is -1, and that -1 is stored as it is.
        SetValue(Lines, 15, cbAccessType.SelectedIndex.ToString)
        SetValue(Lines, 16, cbDBtype.Text)
        SetValue(Lines, 17, txtDBpass.Text)
        SetValue(Lines, 18, txtDBFile.Text)
        SetValue(Lines, 19, txtDatabaseTables.Text)
        SetValue(Lines, 20, chkSplitDbEveryMonth.Checked.ToString)
        SetPath(Lines, 31, txtReceiptsPath.Text, strDefZPath)
        SetValue(Lines, 33, chkRemZPath.Checked.ToString)
        SetValue(Lines, 34, chkMoveZAfterLoad.Checked.ToString)
        SetValue(Lines, 35, chkUseTimePeriod.Checked.ToString)
        SetPath(Lines, 36, txtAlreadyLoadedZpath.Text, strDefAlreadyLoadedZpath)
        SetValue(Lines, 38, chkAlwaysIgnoreUploadedFiles.Checked.ToString)
        SetValue(Lines, 49, txtAutoLoadHour.Text)
        SetValue(Lines, 50, chkAutoLoad.Checked.ToString)
        SetValue(Lines, 54, chkShowFormOnAutoload.Checked.ToString)
        SetValue(Lines, 58, cbCurrency.SelectedIndex.ToString)
        SetValue(Lines, 72, txtZFileExtension.Text)
        SetValue(Lines, 107, cbPOSType.SelectedIndex.ToString)
        strSettings = Lines
        WriteSettings(strSettings, "frmSettings Apply")
        ' The skin is kept in the user settings rather than Settings.ini, with the trailing
        ' backslash that ShowSettings strips off.
        My.Settings.strSkinChoice = cbSkin.Text & "\"
        My.Settings.Save()
        ' Starting with Windows is the Run value of the current user.
        Using RunKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
            ' CreateSubKey also opens an existing key, and DeleteValue with False does not throw
            ' when the value is absent, so unticking works whether or not the value was set.
            If chkStartWithWin.Checked Then RunKey.SetValue(My.Application.Info.Title, Application.ExecutablePath) Else RunKey.DeleteValue(My.Application.Info.Title, False)
        End Using
        MsgBox(strLanguage_Settings(60), MsgBoxStyle.Information)
    End Sub

    Private Sub cmdCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCurrent.Click
        ' Discards unsaved edits by showing the values held in memory again.
        ShowSettings(strSettings, My.Settings.strSkinChoice)
    End Sub

    Private Sub cmdDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefault.Click
        ' Only shows the defaults, and nothing is stored until Apply; the skin default is the
        ' declared default of the strSkinChoice setting.
        ShowSettings(File.ReadAllLines(strSettingsPath & "DefaultSettings.ini"), CStr(My.Settings.Properties("strSkinChoice").DefaultValue))
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

End Class
