' Handles the statistics selector form's control events: it builds a list of customisation
' filters, keeps pairs of date pickers in order, checks the receipts folder and moves the default
' button with the focus. Filter settings live in three lists indexed by combo index: the except
' flag, the single value (-1 means none) and the range text. Two parallel lists hold each display
' string and the combo index it belongs to, and the listbox is bound to the strings. The single
' value and the range box clear each other. Every path edit resolves and checks the folder, sets
' strZPath and calls btnRefresh_Click, which uses isInitializing to block re-entry.
Imports System.IO
Imports System.Threading.Thread
Imports Microsoft.Win32

Partial Public Class frmZStatisticsSelector
    Inherits System.Windows.Forms.Form

    ' __________________________________________________________________
    '
    '   Name:   btnAddCustomisationItem_Click
    '   Date:   11/24/2015
    '
    ' __________________________________________________________________
    Private Sub btnAddCustomisationItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCustomisationItem.Click

        ' Position of the chosen combo index in lstCustomisationIndexes, or -1 if it is not listed
        ' yet; this decides at the end whether to append or replace.
        Dim i As Integer = -1
        Dim strLstString As String = ""

        ' Filled by isNumRangeReturned when the range text parses; they are used only to build the
        ' display text.
        Dim StartValue As Integer
        Dim EndValue As Integer

        'Validations
        If cbCustomisationItem.SelectedIndex = -1 Then
            MsgBox(strLanguage_ZStatisticsSelector(95), MsgBoxStyle.Exclamation)
            Exit Sub
        ElseIf (CInt(nudSingleValue.Value) = -1) AndAlso txtValueRange.Text = "" AndAlso (Not txtOrderNum.Visible OrElse txtOrderNum.Text = "") Then
            MsgBox(strLanguage_ZStatisticsSelector(93), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Linear search. Each combo index appears at most once, because the append below runs only
        ' when this search finds nothing.
        For j As Integer = 0 To lstCustomisationIndexes.Count - 1
            If lstCustomisationIndexes.Item(j) = cbCustomisationItem.SelectedIndex Then
                i = j
                Exit For
            End If
        Next

        ' Add text to listbox of chosen options
        If cbCustomisationItem.SelectedIndex = 13 Then
            ' Order serial number
            lstCustomisationExceptFor(cbCustomisationItem.SelectedIndex) = chkExceptFor.Checked
            ' For the order serial number the typed order text goes into the range slot. The
            ' except flag and single value are stored as well, although their controls are hidden
            ' for this item.
            lstCustomisationSingleValue(cbCustomisationItem.SelectedIndex) = CInt(nudSingleValue.Value)
            lstCustomisationValueRange(cbCustomisationItem.SelectedIndex) = txtOrderNum.Text

            ' Example: an order number of 1234 lists as the item's name followed by ": 1234".
            strLstString = cbCustomisationItem.SelectedItem.ToString & ": " & txtOrderNum.Text
        Else
            ' The values are stored before the display text is built, so that reselecting the item
            ' later restores them through cbCustomisationItem_SelectedIndexChanged.
            lstCustomisationExceptFor(cbCustomisationItem.SelectedIndex) = chkExceptFor.Checked
            lstCustomisationSingleValue(cbCustomisationItem.SelectedIndex) = CInt(nudSingleValue.Value)
            lstCustomisationValueRange(cbCustomisationItem.SelectedIndex) = txtValueRange.Text

            ' A single value takes precedence over a range. With the except box checked, language
            ' entry 90 comes before the number; for example, 5 lists as name, ": ", entry 90, then
            ' "5".
            If (CInt(nudSingleValue.Value) <> -1) AndAlso chkExceptFor.Checked Then
                strLstString = cbCustomisationItem.SelectedItem.ToString & ": " & strLanguage_ZStatisticsSelector(90) & lstCustomisationSingleValue(cbCustomisationItem.SelectedIndex)
            ElseIf (CInt(nudSingleValue.Value) <> -1) Then
                strLstString = cbCustomisationItem.SelectedItem.ToString & ": " & lstCustomisationSingleValue(cbCustomisationItem.SelectedIndex)
            ElseIf (txtValueRange.Text <> "") Then
                ' The stored range is parsed again. On success its start and end are placed
                ' between language fragments 87 and 86 when except is checked, or 89 and 88
                ' otherwise.
                If isNumRangeReturned(lstCustomisationValueRange(cbCustomisationItem.SelectedIndex), StartValue, EndValue) Then
                    If lstCustomisationExceptFor(cbCustomisationItem.SelectedIndex) Then
                        strLstString = cbCustomisationItem.SelectedItem.ToString & ": " & strLanguage_ZStatisticsSelector(87) & StartValue & strLanguage_ZStatisticsSelector(86) & EndValue
                    Else
                        strLstString = cbCustomisationItem.SelectedItem.ToString & ": " & strLanguage_ZStatisticsSelector(89) & StartValue & strLanguage_ZStatisticsSelector(88) & EndValue
                    End If
                Else
                    ' The range is refused: lstCustomisationStrings stays unchanged and the range
                    ' stored above is dropped again, so the report does not meet it.
                    MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                    lstCustomisationValueRange(cbCustomisationItem.SelectedIndex) = ""
                    Return
                End If
            Else
                Close()
                Return
            End If
        End If

        ' New entries go into both parallel lists together, so position j of the strings always
        ' matches the combo index at position j. A known item only has its text replaced.
        If i = -1 Then
            lstCustomisationStrings.Add(strLstString)
            lstCustomisationIndexes.Add(cbCustomisationItem.SelectedIndex)
        Else
            lstCustomisationStrings.Item(i) = strLstString
        End If
        ' Clearing DataSource first makes the listbox reread the list; assigning the same list
        ' object again would not refresh the shown items.
        lsbCustomisationItems.DataSource = Nothing
        lsbCustomisationItems.DataSource = lstCustomisationStrings

    End Sub

    ' __________________________________________________________________
    '
    '   Name:   nudSingleValue_ValueChanged
    '   Date:   11/16/2015
    '
    ' __________________________________________________________________
    Private Sub nudSingleValue_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSingleValue.ValueChanged

        ' -1 is the "no single value" marker. Any other number empties the range so only one kind
        ' of filter is active. The resulting TextChanged does nothing, because the text is then
        ' empty.
        If Not (nudSingleValue.Value = -1) Then
            txtValueRange.Text = ""
        End If

    End Sub

    ' __________________________________________________________________
    '
    '   Name:   txtValueRange_Click
    '   Date:   11/16/2015
    '
    ' __________________________________________________________________
    Private Sub txtValueRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValueRange.Click

        ' Passed to TypeBox and copied into the box only when TypeBox returns True; if it returns
        ' False the box keeps its old text.
        Dim UserInput As String = ""

        ' Load language for messages per language
        ReadFile(strLanguageFolders & CurrentLanguage & "\" & Name & "_CustomisationItems.lng", strLanguage_ZStatisticsSelector_CustomisationItems, "ReadToEnd", False, 1)

        ' The prompt is the pair of entries at index*2 and index*2+1 of the customisation items
        ' language file, so index 3 uses entries 6 and 7. The file is read again on each call, so
        ' the prompt follows the current language.
        If TypeBox((strLanguage_ZStatisticsSelector_CustomisationItems(cbCustomisationItem.SelectedIndex * 2) & ControlChars.CrLf _
                    & strLanguage_ZStatisticsSelector_CustomisationItems(cbCustomisationItem.SelectedIndex * 2 + 1)), _
                   UserInput, _
                   "", _
                   True, _
                   False, _
                   0, _
                   Integer.MaxValue, _
                   False, True, True, 0, 0, True) Then
            txtValueRange.Text = UserInput
        End If

    End Sub

    ' __________________________________________________________________
    '
    '   Name:   txtValueRange_Enter
    '   Date:   11/16/2015
    '
    ' __________________________________________________________________
    Private Sub txtValueRange_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValueRange.Enter

        ' Same input dialog as txtValueRange_Click, opened here when the box receives focus, for
        ' example by tabbing into it.
        Dim UserInput As String = ""

        ' Load language for messages per language
        ReadFile(strLanguageFolders & CurrentLanguage & "\" & Name & "_CustomisationItems.lng", strLanguage_ZStatisticsSelector_CustomisationItems, "ReadToEnd", False, 1)

        ' Same index*2 and index*2+1 prompt mapping as in txtValueRange_Click.
        If TypeBox((strLanguage_ZStatisticsSelector_CustomisationItems(cbCustomisationItem.SelectedIndex * 2) & ControlChars.CrLf _
                    & strLanguage_ZStatisticsSelector_CustomisationItems(cbCustomisationItem.SelectedIndex * 2 + 1)), _
                   UserInput, _
                   "", _
                   True, _
                   False, _
                   0, _
                   Integer.MaxValue, _
                   False, True, True, 0, 0, True) Then
            txtValueRange.Text = UserInput
        End If
    End Sub

    ' __________________________________________________________________
    '
    '   Name:   txtValueRange_TextChanged
    '   Date:   11/16/2015
    '
    ' __________________________________________________________________
    Private Sub txtValueRange_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValueRange.TextChanged

        ' Filled by isNumRangeReturned; they decide whether the range collapses to a single value.
        Dim StartValue As Integer
        Dim EndValue As Integer

        ' Empty text is ignored. This ends the chain when nudSingleValue_ValueChanged or the
        ' collapse below clears the box.
        If txtValueRange.Text <> "" Then
            If isNumRangeReturned(txtValueRange.Text, StartValue, EndValue) Then
                ' A range whose start and end are equal, for example both 7, becomes single value
                ' 7 and the box is emptied. The text is cleared first, so the ValueChanged fired
                ' by setting 7 finds an empty box.
                If StartValue = EndValue Then
                    txtValueRange.Text = ""
                    nudSingleValue.Value = StartValue
                Else
                    ' A real range, like an unparseable one below, sets the single value back to
                    ' -1 so that the range is the active filter.
                    nudSingleValue.Value = -1
                End If
            Else
                nudSingleValue.Value = -1
            End If
        End If
    End Sub

    Private Sub chkZTimePeriod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkZTimePeriod.CheckedChanged
        ' The Z time period group box is usable only while its checkbox is checked.
        If chkZTimePeriod.Checked = False Then
            gbZTimePeriod.Enabled = False
        Else
            gbZTimePeriod.Enabled = True
        End If
    End Sub

    ' __________________________________________________________________
    '
    '   Name: 			btnBrowse_Click
    '
    ' __________________________________________________________________
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        ' Skipped while isInitializing is set, for example while btnRefresh_Click runs.
        If isInitializing Then Exit Sub

        If fbdReceiptsPath.ShowDialog() = DialogResult.OK Then
            txtReceiptPath.Text = fbdReceiptsPath.SelectedPath

            ' Settings and language strings are read again before use, so entries 31, 17, 18, 19
            ' and 24 below are current.
            ReadFile(strSettingsIni, strSettings, "ReadToEnd", False, 1)

            ReadFile(strLanguageFolders & CurrentLanguage & "\" & Name & ".lng", strLanguage_ZStatisticsSelector, "ReadToEnd", False, 1)

            ' Check if Path w/ Z Receipts has to be overridden
            If (CBool(strSettings(31).Substring("031OverRideReceptsPath=".Length))) Then
                ' Settings entry 31 holds "031OverRideReceptsPath=" followed by a Boolean text
                ' that CBool parses. When it is True the box shows strZPath; otherwise it shows
                ' the default path and strZPath is reset to it.
                txtReceiptPath.Text = strZPath
            Else
                txtReceiptPath.Text = strDefZPath
                strZPath = strDefZPath
            End If

            ' Does Receipts Path exist?
            Do Until txtReceiptPath.Text <> "" And txtReceiptPath.Text <> strLanguage_ZStatisticsSelector(17)
                ' Repeats while the box is empty or shows language entry 17. Each pass warns, puts
                ' the default path back and saves override False with an empty new path in entries
                ' 31 and 32. Setting the box text fires txtReceiptPath_TextChanged.
                MsgBox(strLanguage_ZStatisticsSelector(18) & ControlChars.CrLf _
                       & strLanguage_ZStatisticsSelector(19) & ControlChars.CrLf & ControlChars.CrLf _
                       & strLanguage_ZStatisticsSelector(24))
                txtReceiptPath.Text = strDefZPath
                strSettings(31) = "031OverRideReceptsPath=" & "False"
                strSettings(32) = "032NewPath=" & ""
                WriteSettings(strSettings, "Form: frmZStatisticsSelector -> btnBrowse: Label: begin")
                strZPath = strDefZPath
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Public and parameterless, so that txtReceiptPath_TextChanged can call it directly as well as
    ''' through the button.
    ''' </summary>
    Public Sub btnRefresh_Click() Handles btnRefresh.Click

        If isInitializing Then Exit Sub

        ' Ends only when strZPath is not empty and the box differs, ignoring case, from language
        ' entry 17. isInitializing is set on each pass, so the txtReceiptPath_TextChanged that the
        ' reset below triggers, and its call back into this method, return at once.
        Do
            isInitializing = True
            If (strZPath <> "") And (txtReceiptPath.Text.ToLower <> strLanguage_ZStatisticsSelector(17).ToLower) Then Exit Do
            MsgBox(strLanguage_ZStatisticsSelector(18) & ControlChars.CrLf _
                   & strLanguage_ZStatisticsSelector(19) & " (" & txtReceiptPath.Text & ")" & ControlChars.CrLf & ControlChars.CrLf _
                   & strLanguage_ZStatisticsSelector(24))
            txtReceiptPath.Text = strDefZPath
            strSettings(31) = "031OverRideReceptsPath=" & "False"
            strSettings(32) = "032NewPath=" & ""
            WriteSettings(strSettings, "Form: frmZStatisticsSelector -> btnRefresh")
        Loop

        ' The guard is cleared only after the loop, so handlers guarded by isInitializing stay
        ' inactive for the whole check.
        isInitializing = False
    End Sub

    ' __________________________________________________________________
    '
    '   Name:   chkTimePeriod_CheckedChanged
    '   Date:   11/08/2015
    '
    ' __________________________________________________________________
    Private Sub chkTimePeriod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReceiptTimePeriod.CheckedChanged
        ' The receipt time period group box follows its checkbox, as the Z period box does.
        If chkReceiptTimePeriod.Checked = False Then
            gbReceiptTimePeriod.Enabled = False
        Else
            gbReceiptTimePeriod.Enabled = True
        End If
    End Sub

    ' __________________________________________________________________
    '
    '   Name: 			dtToDate_ValueChanged
    '
    ' __________________________________________________________________
    Private Sub dtToDate_ValueChanged(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles dtReceiptToDate.ValueChanged

        ' If To moves before From and To is at 23:59, From becomes To minus 1439 minutes
        ' (23*60+59), which is 00:00 on the same day. Otherwise From takes To's exact value. The
        ' ValueChanged this raises on From finds From no longer after To and changes nothing.
        If dtReceiptToDate.Value < dtReceiptFromDate.Value Then
            If dtReceiptToDate.Value.Hour = 23 AndAlso dtReceiptToDate.Value.Minute = 59 Then
                dtReceiptFromDate.Value = dtReceiptToDate.Value.Subtract(TimeSpan.FromMinutes(1439))
            Else
                dtReceiptFromDate.Value = dtReceiptToDate.Value
            End If
        End If
    End Sub

    ' __________________________________________________________________
    '
    '   Name: 			btnExit_Click
    '
    ' __________________________________________________________________
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        ' Closing goes through CloseForm with language entry 63; all further arguments are left
        ' empty.
        CloseForm(Me, strLanguage_ZStatisticsSelector(63), False, Nothing, Nothing, Nothing, Nothing)

    End Sub

    ' __________________________________________________________________
    '
    '   Name: 			btnRestoreZsPath_Click
    '
    ' __________________________________________________________________
    Private Sub btnRestoreZsPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreZsPath.Click

        ' Puts the Z path back through RestoreZpath, then confirms with language entry 31.
        RestoreZpath()
        MsgBox(strLanguage_ZStatisticsSelector(31), MsgBoxStyle.Information)
    End Sub

    ' __________________________________________________________________
    '
    '   Name:   dtFromDate_ValueChanged
    '   Date:   11/08/2015
    '
    ' __________________________________________________________________
    Private Sub dtFromDate_ValueChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles dtReceiptFromDate.ValueChanged

        ' Mirror of dtToDate_ValueChanged: a From at 00:00 that passes To moves To to 23:59 on the
        ' same day (plus 23 hours and 59 minutes), and any other time simply copies From into To.
        If dtReceiptFromDate.Value > dtReceiptToDate.Value Then
            If dtReceiptFromDate.Value.Hour = 0 AndAlso dtReceiptFromDate.Value.Minute = 0 Then
                dtReceiptToDate.Value = dtReceiptFromDate.Value.AddHours(23).AddMinutes(59)
            Else
                dtReceiptToDate.Value = dtReceiptFromDate.Value
            End If
        End If
    End Sub

    ' __________________________________________________________________
    '
    '   Name: 			txtReceiptPath_TextChanged
    '
    ' __________________________________________________________________
    Private Sub txtReceiptPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReceiptPath.TextChanged

        Dim strResolvedPath As String

        ' resolve wildcard names
        ' Wildcard names are resolved before the existence check. strZPath gets the resolved path
        ' while the box keeps the typed text.
        strResolvedPath = doProperPathName(doResolveWildNames(txtReceiptPath.Text, False))

        ' Is text different from nothing
        ' and Directory exists
        If txtReceiptPath.Text <> String.Empty AndAlso _
           Directory.Exists(strResolvedPath) Then

            ' yes -> enable Next Button in order to go to next form
            btnNext.Enabled = True
            ' strZPath receives the resolved path only when the folder exists, while the box keeps
            ' the typed text. btnRefresh_Click then checks it unless isInitializing is set.
            strZPath = strResolvedPath
            btnRefresh_Click()
        Else
            ' no -> disable Next Button (can't go further)
            btnNext.Enabled = False
            ' An empty or missing folder falls back to the default path in strZPath and leaves
            ' Next disabled.
            strZPath = strDefZPath
        End If
    End Sub

    Private Sub rdbDatabase_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDatabase.CheckedChanged
        ' Only the checked state acts. Choosing the other radio button raises its own handler,
        ' which enables the path group again.
        If rdbDatabase.Checked = True Then
            gbReceiptsPath.Enabled = False
        End If
    End Sub

    Private Sub rdbReceiptfiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbReceiptfiles.CheckedChanged
        ' Receipt files as the source make the path group usable again.
        If rdbReceiptfiles.Checked = True Then
            gbReceiptsPath.Enabled = True
        End If
    End Sub

    ' __________________________________________________________________
    '
    '   Name:   dtZFromDate_ValueChanged
    '   Date:   12/11/2015
    '
    ' __________________________________________________________________
    Private Sub dtZFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtZFromDate.ValueChanged
        ' The Z pickers only clamp to each other's exact value, without the 00:00 to 23:59
        ' adjustment used by the receipt pickers.
        If dtZFromDate.Value > dtZToDate.Value Then
            dtZToDate.Value = dtZFromDate.Value
        End If
    End Sub

    ' __________________________________________________________________
    '
    '   Name:   dtZToDate_ValueChanged
    '   Date:   12/11/2015
    '
    ' __________________________________________________________________
    Private Sub dtZToDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtZToDate.ValueChanged
        ' Mirror of dtZFromDate_ValueChanged: an earlier To pulls From down to the same value.
        If dtZToDate.Value < dtZFromDate.Value Then
            dtZFromDate.Value = dtZToDate.Value
        End If
    End Sub

    ' __________________________________________________________________
    '
    '   Name:   cbCustomisationItem_SelectedIndexChanged
    '   Date:   09/26/2015
    '
    ' __________________________________________________________________
    Private Sub cbCustomisationItem_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCustomisationItem.SelectedIndexChanged

        ' -1 means no selection, and the settings lists are indexed by combo index, so there is
        ' nothing to show.
        If cbCustomisationItem.SelectedIndex = -1 Then Exit Sub

        ' Index 13 shows only the order number box. Its stored text is not loaded back into
        ' txtOrderNum here.
        If cbCustomisationItem.SelectedIndex = 13 Then
            ' Order serial number
            txtOrderNum.Visible = True
            chkExceptFor.Visible = False
            lblSingleValue.Visible = False
            nudSingleValue.Visible = False
            lblValueRange.Visible = False
            txtValueRange.Visible = False
        Else
            txtOrderNum.Visible = False
            chkExceptFor.Visible = True
            lblSingleValue.Visible = True
            nudSingleValue.Visible = True
            lblValueRange.Visible = True
            txtValueRange.Visible = True
            ' Restores the settings saved for this index, so the three lists need an entry for
            ' every combo index. The number is set before the range text; a non-empty range then
            ' runs txtValueRange_TextChanged, which adjusts the number again.
            chkExceptFor.Checked = lstCustomisationExceptFor.Item(cbCustomisationItem.SelectedIndex)
            nudSingleValue.Value = lstCustomisationSingleValue.Item(cbCustomisationItem.SelectedIndex)
            txtValueRange.Text = lstCustomisationValueRange.Item(cbCustomisationItem.SelectedIndex)
        End If
    End Sub


    Private Sub cbCustomisationItem_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCustomisationItem.GotFocus
        ' While a filter control has focus, the Enter key adds the filter; each LostFocus handler
        ' gives Enter back to Next.
        AcceptButton = btnAddCustomisationItem
    End Sub


    Private Sub cbCustomisationItem_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCustomisationItem.LostFocus
        ' Leaving the combo makes Enter go to Next again.
        AcceptButton = btnNext
    End Sub


    Private Sub lsbCustomisationItems_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbCustomisationItems.GotFocus
        ' While the list of chosen filters has focus, the Enter key deletes the selected filter
        ' instead.
        AcceptButton = btnDelCustomisationItem
    End Sub


    Private Sub lsbCustomisationItems_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbCustomisationItems.LostFocus
        ' Leaving the list returns Enter to Next.
        AcceptButton = btnNext
    End Sub


    Private Sub chkExceptFor_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExceptFor.GotFocus
        ' The except checkbox belongs to the filter inputs, so Enter adds the filter.
        AcceptButton = btnAddCustomisationItem
    End Sub


    Private Sub chkExceptFor_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExceptFor.LostFocus
        AcceptButton = btnNext
    End Sub


    Private Sub cbCustomerCard_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCustomerCard.GotFocus
        ' The customer card combo also makes Enter add the filter while it has focus.
        AcceptButton = btnAddCustomisationItem
    End Sub


    Private Sub cbCustomerCard_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCustomerCard.LostFocus
        AcceptButton = btnNext
    End Sub


    Private Sub nudSingleValue_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSingleValue.GotFocus
        ' Entering a single value makes Enter add the filter.
        AcceptButton = btnAddCustomisationItem
    End Sub


    Private Sub nudSingleValue_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSingleValue.LostFocus
        AcceptButton = btnNext
    End Sub


    Private Sub txtValueRange_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValueRange.GotFocus
        ' The range box makes Enter add the filter too.
        AcceptButton = btnAddCustomisationItem
    End Sub


    Private Sub txtValueRange_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValueRange.LostFocus
        AcceptButton = btnNext
    End Sub

    Private Sub txtOrderNum_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrderNum.GotFocus
        ' The order number box makes Enter add the filter as well.
        AcceptButton = btnAddCustomisationItem
    End Sub

    Private Sub txtOrderNum_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrderNum.LostFocus
        AcceptButton = btnNext
    End Sub

    Private Sub cbCustomerCard_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCustomerCard.SelectedIndexChanged
        ' Index 0 and -1 both mean no card, so CustomerCardText is emptied; any other index stores
        ' the item's text.
        CustomerCardSelectedIndex = cbCustomerCard.SelectedIndex
        If CustomerCardSelectedIndex = -1 OrElse CustomerCardSelectedIndex = 0 Then
            CustomerCardText = ""
        Else
            CustomerCardText = cbCustomerCard.Items.Item(cbCustomerCard.SelectedIndex).ToString
        End If
    End Sub

End Class
