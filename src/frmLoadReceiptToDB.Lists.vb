' Fills the receipt-loading form's three cascading filter combo boxes (store, box and Z level)
' from the receipt file list lstZFiles, and keeps the related controls consistent. Each combo
' starts with the <Select> entry at index 0; when matches exist, the box and level lists end with
' the <All> entry, so the first and last items act as markers for the cascade. The store value
' limits the box choices, and the store and box values together limit the level choices. Changing
' txtReceiptPath sets strZPath and reruns btnRefresh_Click. The list builders all share the
' scratch array AlreadyLoaded and its fill counter AlreadyLoadedIndex, and each one zeroes them
' again before it returns.
Imports System.IO
Imports System.Threading
Imports System.ComponentModel

Partial Public Class frmLoadReceiptToDB
    Inherits System.Windows.Forms.Form

#Region "Subs"
    Public Sub btnRefresh_Click() Handles btnRefresh.Click
        Do
            ' protectGeneral stays True while the three combos are cleared and refilled. It is set
            ' back to False only after the loop ends.
            protectGeneral = True
            cbStoreNum.Items.Clear()
            ' Each combo is reduced to the single <Select> entry and shows it. The store list is
            ' then refilled by LoadStoreNumbersValues.
            cbStoreNum.Items.Add(strLanguage_LoadReceiptToDB(12))
            cbStoreNum.SelectedIndex = 0
            cbStoreNum.Text = cbStoreNum.Items(0).ToString
            cbBoxNum.Items.Clear()
            cbBoxNum.Items.Add(strLanguage_LoadReceiptToDB(12))
            cbBoxNum.SelectedIndex = 0
            cbBoxNum.Text = cbBoxNum.Items(0).ToString
            cbZlvl.Items.Clear()
            cbZlvl.Items.Add(strLanguage_LoadReceiptToDB(12))
            cbZlvl.SelectedIndex = 0
            cbZlvl.Text = cbZlvl.Items(0).ToString
            'Store Numbers
            If strZPath <> "" Then
                Call LoadStoreNumbersValues(Me)
                Exit Do
            Else
                ' An empty strZPath means there is no usable receipt folder. The user is told, and
                ' the path box is reset to the default.
                MsgBox(strLanguage_LoadReceiptToDB(18) & vbCrLf & strLanguage_LoadReceiptToDB(19) _
                       & " (" & txtReceiptPath.Text & ")" & vbCrLf & vbCrLf & strLanguage_LoadReceiptToDB(24))
                ' When this text differs from the current one, assigning it raises
                ' txtReceiptPath_TextChanged. That handler sets strZPath again before the loop
                ' tests it on the next pass.
                txtReceiptPath.Text = strDefZPath
                ' The override flag is turned off and the stored custom path is cleared, and then
                ' WriteSettings persists both settings entries.
                strSettings(31) = "031OverRideReceptsPath=False"
                strSettings(32) = "032NewPath="
                WriteSettings(strSettings, "Form: frmLoadReceiptToDb -> btnRefresh")
            End If
        Loop
        protectGeneral = False
    End Sub
    Private Sub bgwLoadZtoDB_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwLoadZtoDB.ProgressChanged
        ' A reported percentage means real progress is known, so the bar leaves any marquee style
        ' and shows the value as blocks.
        pbFileProgress.Style = ProgressBarStyle.Blocks
        pbFileProgress.Value = e.ProgressPercentage
        lblpbFileProgress.Text = pbFileProgress.Value & " %"
    End Sub
    ''' <summary>
    ''' Delegate types that take a single Integer or String argument, used for setting progress and
    ''' current-file values.
    ''' </summary>
    Public Delegate Sub SetPBFileMarqueeValueCallback(ByVal Value As Integer)
    Public Delegate Sub SetPBOverallValueCallback(ByVal Value As Integer)
    Public Delegate Sub SetCurrentFileStrValueCallback(ByVal Value As String)
    ''' <summary>
    ''' Refills cbZlvl with the distinct Z-level digits found in lstZFiles, filtered by the chosen
    ''' store and box. The last item of a combo counts as "all" and item 0 as &lt;Select&gt;. Each
    ''' receipt name, after the strZPath prefix, holds the store number in characters 1-4, the box
    ''' number in 5-7 and the level in 8. For example, a name beginning with 00120053 gives store
    ''' 12, box 5 and level 3. In the fill branches items are appended, not cleared first.
    ''' </summary>
    Public Sub LoadZlvlValues(ByVal StoreNumber As String, ByVal BoxNumber As String, ByVal frm As frmLoadReceiptToDB)
        With frm
            Dim X, X1, X2, SwapValue, X6, X7 As Integer
            'Z1024 Special --- cbStoreNumber = Last, Only Add ZFiles to the listbox of : strZPath
            If (StoreNumber = .cbStoreNum.Items(.cbStoreNum.Items.Count - 1).ToString) Then
                If (BoxNumber = .cbBoxNum.Items(.cbBoxNum.Items.Count - 1).ToString) Then 'cbBoxNumber = Last
                    'Z1024 Special --- cbStoreNumber = Last, cbBoxNumber = Last
                    'Find All Zlvl Files
                    For X = 0 To .lstZFiles.Count - 1
                        ' Substring strips the folder prefix, so every entry must start with
                        ' strZPath. Contains searches the whole array, so a level is collected
                        ' only once.
                        If Not (.AlreadyLoaded.Contains(CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 8, 1)))) Then
                            .AlreadyLoaded(.AlreadyLoadedIndex) = CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 8, 1))
                            .AlreadyLoadedIndex += 1
                        End If
                    Next
                    'Sort Array
                    For X1 = 0 To .AlreadyLoadedIndex
                        ' This bubble sort runs over indices 0 through AlreadyLoadedIndex, which
                        ' includes the first unused, zeroed slot. With levels 3, 1 and 2 and the
                        ' index at 3, the array [3,1,2,0] becomes [0,1,2,3]. The zero moves to
                        ' index 0 and the found levels sit in 1..AlreadyLoadedIndex. This only
                        ' works if the array is longer than the number of levels found.
                        For X2 = 0 To .AlreadyLoadedIndex - 1
                            If (.AlreadyLoaded(X2) > .AlreadyLoaded(X2 + 1)) Then
                                SwapValue = .AlreadyLoaded(X2)
                                .AlreadyLoaded(X2) = .AlreadyLoaded(X2 + 1)
                                .AlreadyLoaded(X2 + 1) = SwapValue
                            End If
                        Next
                    Next
                    'Add Them to Zlvl ComboBox
                    For X6 = 1 To .AlreadyLoadedIndex
                        .cbZlvl.Items.Add(.AlreadyLoaded(X6))
                    Next
                    ' <All> is offered only when at least one level was found.
                    If Not (.AlreadyLoadedIndex <= 0) Then
                        .cbZlvl.Items.Add(.strLanguage_LoadReceiptToDB(20)) 'Add <All>
                    End If
                    'Reset 
                    For X7 = 0 To .AlreadyLoaded.Length - 1
                        .AlreadyLoaded(X7) = 0
                    Next
                    .AlreadyLoadedIndex = 0
                Else ' cbBoxNumber = Selected
                    'Z1024 Special --- cbStoreNumber = Last, cbBoxNumber = Selected
                    If (BoxNumber = .cbBoxNum.Items(0).ToString) Then ' <Select>
                        ' With box at <Select>, no levels can be offered yet, so cbZlvl is left
                        ' holding only <Select>.
                        .cbZlvl.Items.Clear()
                        .cbZlvl.Items.Add(.strLanguage_LoadReceiptToDB(12)) ' <Select>
                        .cbZlvl.SelectedIndex = 0
                        .cbZlvl.Text = .cbZlvl.Items(0).ToString
                    Else
                        For X = 0 To .lstZFiles.Count - 1
                            ' On this branch BoxNumber is neither <Select> nor the last item. CInt
                            ' needs it to be numeric text, and it is compared with characters 5-7.
                            If CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 5, 3)) = CInt(BoxNumber) And
                                Not (.AlreadyLoaded.Contains(CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 8, 1)))) Then
                                .AlreadyLoaded(.AlreadyLoadedIndex) = CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 8, 1))
                                .AlreadyLoadedIndex += 1
                            End If
                        Next
                        'Sort Array
                        For X1 = 0 To .AlreadyLoadedIndex
                            For X2 = 0 To .AlreadyLoadedIndex - 1
                                If (.AlreadyLoaded(X2) > .AlreadyLoaded(X2 + 1)) Then
                                    SwapValue = .AlreadyLoaded(X2)
                                    .AlreadyLoaded(X2) = .AlreadyLoaded(X2 + 1)
                                    .AlreadyLoaded(X2 + 1) = SwapValue
                                End If
                            Next
                        Next
                        'Add Them to Zlvl ComboBox
                        For X6 = 1 To .AlreadyLoadedIndex
                            .cbZlvl.Items.Add(.AlreadyLoaded(X6))
                        Next

                        If Not (.AlreadyLoadedIndex <= 0) Then
                            .cbZlvl.Items.Add(.strLanguage_LoadReceiptToDB(20)) 'Add <All>
                        End If
                        'Reset 

                        For X7 = 0 To .AlreadyLoaded.Length - 1
                            .AlreadyLoaded(X7) = 0
                        Next
                        .AlreadyLoadedIndex = 0
                    End If
                End If
            Else 'cbStoreNumber = Selected
                If (BoxNumber = .cbBoxNum.Items(.cbBoxNum.Items.Count - 1).ToString) Then 'cbBOxNumber = Last
                    'Z1024 Special --- cbStoreNumber = Selected, cbboxNumber = Last
                    'Find All Zlvl Files
                    For X = 0 To .lstZFiles.Count - 1
                        ' The store is compared with characters 1-4 of the file name. Any box is
                        ' accepted, because the box choice is the last item.
                        If CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 1, 4)) = CInt(StoreNumber) And
                            Not (.AlreadyLoaded.Contains(CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 8, 1)))) Then
                            .AlreadyLoaded(.AlreadyLoadedIndex) = CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 8, 1))
                            .AlreadyLoadedIndex += 1
                        End If
                    Next
                    'Sort Array
                    For X1 = 0 To .AlreadyLoadedIndex
                        For X2 = 0 To .AlreadyLoadedIndex - 1
                            If (.AlreadyLoaded(X2) > .AlreadyLoaded(X2 + 1)) Then
                                SwapValue = .AlreadyLoaded(X2)
                                .AlreadyLoaded(X2) = .AlreadyLoaded(X2 + 1)
                                .AlreadyLoaded(X2 + 1) = SwapValue
                            End If
                        Next
                    Next
                    'Add Them to Zlvl ComboBox
                    For X6 = 1 To .AlreadyLoadedIndex
                        .cbZlvl.Items.Add(.AlreadyLoaded(X6))
                    Next
                    If Not (.AlreadyLoadedIndex <= 0) Then
                        .cbZlvl.Items.Add(.strLanguage_LoadReceiptToDB(20)) 'Add <All>
                    End If
                    'Reset 
                    For X7 = 0 To .AlreadyLoaded.Length - 1
                        .AlreadyLoaded(X7) = 0
                    Next
                    .AlreadyLoadedIndex = 0
                ElseIf (BoxNumber = .cbBoxNum.Items(0).ToString) Then ' <Select>
                    'Z1024 Special --- cbStoreNumber = Selected, cbBoxNumber = Selected
                    .cbZlvl.Items.Clear()
                    .cbZlvl.Items.Add(.strLanguage_LoadReceiptToDB(12)) '<Select>
                    .cbZlvl.SelectedIndex = 0
                    .cbZlvl.Text = .cbZlvl.Items(0).ToString
                Else
                    'Z1024 Special --- cbStoreNumber = Selected, cbBoxNumber = Selected
                    For X = 0 To .lstZFiles.Count - 1
                        ' Both the store (characters 1-4) and the box (characters 5-7) must match
                        ' before a level digit is collected.
                        If CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 1, 4)) = CInt(StoreNumber) And
                            CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 5, 3)) = CInt(BoxNumber) And
                            Not (.AlreadyLoaded.Contains(CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 8, 1)))) Then
                            .AlreadyLoaded(.AlreadyLoadedIndex) = CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 8, 1))
                            .AlreadyLoadedIndex += 1
                        End If
                    Next
                    'Sort Array
                    For X1 = 0 To .AlreadyLoadedIndex
                        For X2 = 0 To .AlreadyLoadedIndex - 1
                            If (.AlreadyLoaded(X2) > .AlreadyLoaded(X2 + 1)) Then
                                SwapValue = .AlreadyLoaded(X2)
                                .AlreadyLoaded(X2) = .AlreadyLoaded(X2 + 1)
                                .AlreadyLoaded(X2 + 1) = SwapValue
                            End If
                        Next
                    Next
                    'Add Them to Zlvl ComboBox
                    For X6 = 1 To .AlreadyLoadedIndex
                        .cbZlvl.Items.Add(.AlreadyLoaded(X6))
                    Next
                    If Not (.AlreadyLoadedIndex <= 0) Then
                        .cbZlvl.Items.Add(.strLanguage_LoadReceiptToDB(20)) 'Add <All>
                    End If
                    'Reset 
                    For X7 = 0 To .AlreadyLoaded.Length - 1
                        .AlreadyLoaded(X7) = 0
                    Next
                    .AlreadyLoadedIndex = 0
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Copies lstSelectedZFiles into txtSelectedZFiles, one name per line, and then into the array
    ''' strSelectedZFiles. An empty list only shows a message and leaves the text box blank.
    ''' </summary>
    Public Sub LoadSelectedZFiles(ByVal frm As frmLoadReceiptToDB)
        With frm
            Dim intX As Integer
            .txtSelectedZFiles.Text = ""
            If (.lstSelectedZFiles.Count = 0) Then
                MsgBox(.strLanguage_LoadReceiptToDB(43))
            Else
                For intX = 0 To .lstSelectedZFiles.Count - 1
                    ' Each name is prefixed with a line break, so the text starts with an extra
                    ' vbCrLf.
                    .txtSelectedZFiles.Text &= vbCrLf & .lstSelectedZFiles.Item(intX)
                Next
                ' Substring(2) drops that leading two-character vbCrLf. Lines then splits the text
                ' back into one array element per name.
                .txtSelectedZFiles.Text = .txtSelectedZFiles.Text.Substring(2)
                .strSelectedZFiles = .txtSelectedZFiles.Lines
            End If
        End With
    End Sub
    Private Sub dtToDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtToDate.ValueChanged
        ' Moving the end date before the start date pulls the start date back with it. The paired
        ' handler then finds its condition false, so the two handlers do not keep firing each
        ' other.
        If (dtToDate.Value < dtFromDate.Value) Then
            dtFromDate.Value = dtToDate.Value
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds cbBoxNum from lstZFiles for the chosen store, and resets cbZlvl to &lt;Select&gt;.
    ''' Box numbers come from characters 5-7 after the strZPath prefix and are added as integers in
    ''' file order, unsorted. AlreadyLoaded is used only to skip duplicates.
    ''' </summary>
    Public Sub LoadBoxNumbersValues(ByVal StoreNumber As String, ByVal frm As frmLoadReceiptToDB)
        With frm
            Dim X, x2 As Integer
            ' Choosing the last store item takes box numbers from every file regardless of store.
            If (StoreNumber = .cbStoreNum.Items(.cbStoreNum.Items.Count - 1).ToString) Then 'cbStoreNumber = Last
                .cbBoxNum.Items.Clear()
                .cbZlvl.Items.Clear()
                .cbBoxNum.Items.Add(.strLanguage_LoadReceiptToDB(12))
                .cbBoxNum.SelectedIndex = 0
                .cbBoxNum.Text = .cbBoxNum.Items(0).ToString
                .cbZlvl.Items.Add(.strLanguage_LoadReceiptToDB(12))
                .cbZlvl.SelectedIndex = 0
                .cbZlvl.Text = .cbZlvl.Items(0).ToString
                'Z1024 Special --- cbStoreNumber = Last, Only load all the ZFiles listed in txtReceiptPathText.text
                For X = 0 To .lstZFiles.Count - 1
                    If Not (.AlreadyLoaded.Contains(CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 5, 3)))) Then
                        .cbBoxNum.Items.Add(CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 5, 3)))
                        .AlreadyLoaded(.AlreadyLoadedIndex) = CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 5, 3))
                        .AlreadyLoadedIndex += 1
                    End If
                Next
                ' The trailing <All> item that LoadZlvlValues treats as "last" is added only when
                ' at least one box was found.
                If Not (.AlreadyLoadedIndex <= 0) Then
                    .cbBoxNum.Items.Add(.strLanguage_LoadReceiptToDB(20)) 'Add <All>
                End If
                For x2 = 0 To .AlreadyLoaded.Length - 1
                    .AlreadyLoaded(x2) = 0
                Next
                .AlreadyLoadedIndex = 0
            ElseIf (StoreNumber = .cbStoreNum.Items(0).ToString) Then ' <Select>
                .cbBoxNum.Items.Clear()
                .cbZlvl.Items.Clear()
                .cbBoxNum.Items.Add(.strLanguage_LoadReceiptToDB(12))
                .cbBoxNum.SelectedIndex = 0
                .cbBoxNum.Text = .cbBoxNum.Items(0).ToString
                .cbZlvl.Items.Add(.strLanguage_LoadReceiptToDB(12))
                .cbZlvl.SelectedIndex = 0
                .cbZlvl.Text = .cbZlvl.Items(0).ToString
            Else
                .cbBoxNum.Items.Clear()
                .cbZlvl.Items.Clear()
                .cbBoxNum.Items.Add(.strLanguage_LoadReceiptToDB(12))
                .cbBoxNum.SelectedIndex = 0
                .cbBoxNum.Text = .cbBoxNum.Items(0).ToString
                .cbZlvl.Items.Add(.strLanguage_LoadReceiptToDB(12))
                .cbZlvl.SelectedIndex = 0
                .cbZlvl.Text = .cbZlvl.Items(0).ToString
                'Z1024 Special --- cbStoreNumber = Selected
                For X = 0 To .lstZFiles.Count - 1
                    ' Only files whose characters 1-4 equal the chosen store number are used, and
                    ' CInt requires StoreNumber to be numeric here.
                    If Not (.AlreadyLoaded.Contains(CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 5, 3)))) And CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 1, 4)) = CInt(StoreNumber) Then
                        .cbBoxNum.Items.Add(CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 5, 3)))
                        .AlreadyLoaded(.AlreadyLoadedIndex) = CInt(Mid(.lstZFiles(X).Substring(strZPath.Length), 5, 3))
                        .AlreadyLoadedIndex += 1
                    End If
                Next

                If Not (.AlreadyLoadedIndex <= 0) Then
                    .cbBoxNum.Items.Add(.strLanguage_LoadReceiptToDB(20)) 'Add <All>
                End If
                For X2 = 0 To .AlreadyLoaded.Length - 1
                    .AlreadyLoaded(X2) = 0
                Next
                .AlreadyLoadedIndex = 0

            End If
        End With
    End Sub
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Only the form itself is passed to CloseForm. The remaining arguments are blank or
        ' Nothing.
        CloseForm(Me, "", False, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Reloads the saved receipt path through RestoreZpath and points the file watcher at the
    ''' normalized folder, so it watches the restored location.
    ''' </summary>
    Private Sub btnRestoreZsPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestoreZsPath.Click
        'Read Only Settings again to restore strZPath
        Call RestoreZpath(Me)
        'Reset FileSystemWatcher to Update Receipts List
        fswFiles.Path = doProperPathName(txtReceiptPath.Text)
        MsgBox(strLanguage_LoadReceiptToDB(31), MsgBoxStyle.Information)
    End Sub

    Private Sub dtFromDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtFromDate.ValueChanged
        ' The mirror of dtToDate_ValueChanged: moving the start date past the end date pushes the
        ' end date forward, so the start date never comes after the end date.
        If (dtFromDate.Value > dtToDate.Value) Then
            dtToDate.Value = dtFromDate.Value
        End If
    End Sub

    Private Sub tmrAutoClose_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAutoClose.Tick
        ' The timer is disabled first so that it cannot tick again while the form is being torn
        ' down.
        tmrAutoClose.Enabled = False
        Me.Dispose()
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Wildcards are expanded and the path normalized before the directory check. The load button
    ''' is enabled only for non-empty text naming an existing directory.
    ''' </summary>
    Private Sub txtReceiptPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReceiptPath.TextChanged
        Dim ResolvedPath As String = doProperPathName(doResolveWildNames(txtReceiptPath.Text, False))
        If Not (txtReceiptPath.Text = String.Empty) AndAlso Directory.Exists(ResolvedPath) Then
            btnLoadReceiptToDB.Enabled = True
            ' strZPath takes the resolved path, which the file-name parsing later strips with
            ' Substring. The lists are then rebuilt for the new folder.
            strZPath = ResolvedPath
            btnRefresh_Click()
        Else
            btnLoadReceiptToDB.Enabled = False
            ' For a missing or blank folder strZPath falls back to the default. The lists are not
            ' refreshed here.
            strZPath = strDefZPath
        End If
    End Sub

    Private Sub lblCurrentlyWorkingOn_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCurrentlyWorkingOn.SizeChanged
        ' lblCurrentFile is kept 2 pixels right of the label's right edge, at its own height. For
        ' example, a label at X=10 with width 120 places the file label at X=132.
        lblCurrentFile.Location = New Point(lblCurrentlyWorkingOn.Location.X + lblCurrentlyWorkingOn.Size.Width + 2, lblCurrentFile.Location.Y)
    End Sub

    Private Sub gbTimePeriod_FontChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbTimePeriod.FontChanged
        ' The check box takes the group box's font, so the two change size together.
        chkTimePeriod.Font = gbTimePeriod.Font
    End Sub

    Private Sub fswFiles_Changed(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswFiles.Changed
    End Sub

End Class
