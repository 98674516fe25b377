' Event handlers and helpers of the receipt-loading form let the user pick a receipts folder, list
' the Z files in it, narrow them by store, register and Z level, and react when the background
' load ends. Choosing a folder fills cbStoreNum through LoadStoreNumbersValues. A store choice
' resets the register and level lists and calls LoadBoxNumbersValues. A register choice calls
' LoadZlvlValues, and a level choice calls LoadNeededZfileNames, which copies matching paths from
' lstZFiles to lstSelectedZFiles by reading digits at fixed positions in each file name. The combo
' handlers check protectGeneral, ProtectSelctIStore and ProtectSelctIBox so that events raised
' while code rebuilds the lists are ignored. glbAutoLoadToDbInProgress moves results from message
' boxes to the status label on frmMain, and the file watcher refreshes the lists when Z files
' change while the form is idle.
Imports Ultra_PoS.modCommon
Imports Ultra_PoS.modDatabase
Imports Ultra_PoS.modGlobal

Partial Public Class frmLoadReceiptToDB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when bgwLoadZtoDB finishes, whether it completed, failed or was cancelled, and puts the
    ''' form back into its idle state before reporting the outcome. A manual run refreshes the lists
    ''' at once. An auto-load skips the refresh and also reports through frmMain.lblUnknownCmd.
    ''' </summary>
    Private Sub bgwLoadZtoDB_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwLoadZtoDB.RunWorkerCompleted
        If glbAutoLoadToDbInProgress = False Then
            btnRefresh_Click()
        End If

        ' Cleared before any message box is shown, so the database already counts as free while
        ' the user is still reading the result.
        isDatabaseBusy = False

        ' allow editing
        pbFileProgress.Visible = False
        pbOverallProgress.Visible = False
        lblpbFileProgress.Visible = False
        lblpbOverallProgress.Visible = False
        lblOverallProgress.Visible = False
        lblCurrentFile.Visible = False
        lblCurrentlyWorkingOn.Visible = False
        lblFileProgress.Visible = False

        btnLoadReceiptToDB.Enabled = True
        ' Restoring this caption matters beyond looks: both file-watcher handlers compare the
        ' button text with this same string to decide that the form is idle, and until it is back
        ' they ignore file changes.
        btnLoadReceiptToDB.Text = strLanguage_LoadReceiptToDB(10)

        btnClearDatabase.Enabled = True
        btnExit.Enabled = True

        gbInfo.Enabled = True
        gbReceiptsPath.Enabled = True
        gbSettings.Enabled = True
        gbTimePeriod.Enabled = True
        chkTimePeriod.Enabled = True

        frmMain.pbAutoLoad.Visible = False

        ' Outcomes are checked in the BackgroundWorker's order: a cancelled run first, then an
        ' exception thrown by the worker, and only then the result value.
        If e.Cancelled Then
            MsgBox(strLanguage_LoadReceiptToDB(46) & vbNewLine & strLanguage_LoadReceiptToDB(47), MsgBoxStyle.Exclamation, strLanguage_LoadReceiptToDB(71))

            ' A cancelled auto-load stamps the cancel time on the main form and closes this form,
            ' while a cancelled manual load leaves the form open.
            If glbAutoLoadToDbInProgress Then
                frmMain.lblUnknownCmd.Visible = True
                frmMain.lblUnknownCmd.ForeColor = Color.Red
                frmMain.lblUnknownCmd.Text = strLanguage_LoadReceiptToDB(57) & Today & " " & My.Computer.Clock.LocalTime.Hour & ":" & My.Computer.Clock.LocalTime.Minute
                Me.Close()
            End If
        ElseIf e.Error IsNot Nothing Then
            MsgBox(strLanguage_LoadReceiptToDB(54) & e.Error.Message, MsgBoxStyle.Exclamation)
            If glbAutoLoadToDbInProgress Then
                frmMain.lblUnknownCmd.Text = strLanguage_LoadReceiptToDB(54) & e.Error.Message
            End If
        Else
            If glbAutoLoadToDbInProgress = False Then
                ' The worker signals plain success by leaving e.Result as Nothing; any other
                ' result is shown as the text of an exclamation box.
                If e.Result Is Nothing Then
                    MsgBox(strLanguage_LoadReceiptToDB(79), MsgBoxStyle.Information)
                Else
                    MsgBox(e.Result, MsgBoxStyle.Exclamation)
                End If
            Else
                ' The dated message box appears only for a load started by command, but every
                ' auto-load still writes the status line below.
                If frmMain.CommandAutoLoad Then
                    MsgBox(strLanguage_LoadReceiptToDB(56) & Today & " " & My.Computer.Clock.LocalTime.Hour & ":" & My.Computer.Clock.LocalTime.Minute, MsgBoxStyle.Information)
                End If
                frmMain.lblUnknownCmd.Visible = True

                If e.Result Is Nothing Then
                    frmMain.lblUnknownCmd.Text = strLanguage_LoadReceiptToDB(56) & Today & " " & My.Computer.Clock.LocalTime.Hour & ":" & My.Computer.Clock.LocalTime.Minute
                    frmMain.lblUnknownCmd.ForeColor = Color.Cyan
                Else
                    frmMain.lblUnknownCmd.Text = e.Result.ToString
                    frmMain.lblUnknownCmd.ForeColor = Color.Red
                End If
                ' Only a successful or result-bearing auto-load starts tmrAutoClose; a cancelled
                ' one closes the form at once and one that failed with an error starts no timer.
                tmrAutoClose.Enabled = True
            End If
        End If

        ' The main form's load buttons are re-enabled whatever the outcome, and an auto-load,
        ' by command or not, is over, so a load window opened by hand announces file changes
        ' again. The command flag was read for the success message above.
        frmMain.btnLoadReceiptToDB.Text = frmMain.strLanguage_Main(65)
        frmMain.btnLoadReceiptToDB.Enabled = True
        frmMain.cmdLoadAllZs.Enabled = True
        glbAutoLoadToDbInProgress = False
        frmMain.CommandAutoLoad = False
    End Sub

	Private Sub btnClearDatabase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearDatabase.Click
		' --------------------------------------------------------------------------------------------------------------
		'										Form: frmLoadReceiptToDB
		' - Button: btnClearDatabase
		' --------------------------------------------------------------------------------------------------------------
		Dim btnClearDatabaseMsgBox As MsgBoxResult = MsgBox(strLanguage_LoadReceiptToDB(54) & vbNewLine & strLanguage_LoadReceiptToDB(55), MsgBoxStyle.YesNoCancel)
		' Only Yes proceeds; No and Cancel both leave the database untouched.
		If btnClearDatabaseMsgBox = MsgBoxResult.Yes Then
			btnClearDatabase.Enabled = False
			' The clean runs directly on the UI thread and returns before the confirmation below,
			' so the button stays disabled for the whole clean and is enabled again only after
			' that box is dismissed.
			CleanDatabase(DataBaseTables.ToArray, ProtectedTables.ToArray, DataBaseFile, DataBasePass, False)
			MsgBox(strLanguage_LoadReceiptToDB(52), MsgBoxStyle.Information)
			btnClearDatabase.Enabled = True
		End If
	End Sub

    Private Sub cbStoreNum_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbStoreNum.SelectedIndexChanged
        ' --------------------------------------------------------------------------------------------------------------
        '										Form: frmLoadReceiptToDB
        ' - ComboBox: cbStoreNum
        ' --------------------------------------------------------------------------------------------------------------
        Try
            ' Index 0 is the placeholder item, so choosing it does nothing and the register and
            ' level lists keep whatever they held before.
            If cbStoreNum.SelectedIndex <> 0 Then
                ' Clearing and resetting cbBoxNum and cbZlvl below raises their
                ' SelectedIndexChanged events. With this flag set both handlers exit at once, so
                ' no list is rebuilt against a half-reset form.
                ProtectSelctIStore = True

                cbBoxNum.Items.Clear()
                cbZlvl.Items.Clear()

                cbBoxNum.Items.Add(strLanguage_LoadReceiptToDB(12))
                cbBoxNum.SelectedIndex = 0
                cbBoxNum.Text = cbBoxNum.Items(0).ToString

                cbZlvl.Items.Add(strLanguage_LoadReceiptToDB(12))
                cbZlvl.SelectedIndex = 0
                cbZlvl.Text = cbZlvl.Items(0).ToString

                LoadBoxNumbersValues(cbStoreNum.Text, Me)

                ProtectSelctIStore = False
            End If
        Catch ex As Exception
            ' Reset on failure too, or every later register and level choice would be silently
            ' ignored.
            ProtectSelctIStore = False
            CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
        End Try
    End Sub

	Private Sub cbZlvl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbZlvl.SelectedIndexChanged
		' --------------------------------------------------------------------------------------------------------------
		'										Form: frmLoadReceiptToDB
		' - ComboBox: cbZlvl
		' --------------------------------------------------------------------------------------------------------------
		Try
			' Any of the three guard flags means the change came from code rebuilding the lists
			' rather than from the user.
			If protectGeneral Then Exit Sub
			If ProtectSelctIStore Then Exit Sub
			If ProtectSelctIBox Then Exit Sub

			' Picking the placeholder again skips the call, so lstSelectedZFiles keeps the
			' previous selection.
			If cbZlvl.SelectedIndex <> 0 Then ' select Z level
				LoadNeededZfileNames(cbStoreNum, cbBoxNum, cbZlvl, Me)
			End If
		Catch ex As Exception
			CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
		End Try
	End Sub

    Private Sub cbDBtype_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbDBtype.SelectedIndexChanged
		' --------------------------------------------------------------------------------------------------------------
		'										Form: frmLoadReceiptToDB
		' - ComboBox: cbDBtype
		' --------------------------------------------------------------------------------------------------------------
		If protectGeneral Then Exit Sub

		' The first database type cannot be kept: the user is told so and the box is moved to the
		' second item, which is the only branch that sets slot 16. Settings lines carry their own
		' index as a three-digit prefix, so "016..." lives in strSettings(16).
		If cbDBtype.Text = cbDBtype.Items(0).ToString Then
			MsgBox(strLanguage_LoadReceiptToDB(48), MsgBoxStyle.Information)
			cbDBtype.Text = cbDBtype.Items(1).ToString
		ElseIf cbDBtype.Text = cbDBtype.Items(1).ToString Then
			strSettings(16) = "016DataBaseType=Access"
		End If

		' Written after either branch and also when the text matches neither item, so the settings
		' array is saved every time the guard is passed.
		WriteSettings(strSettings, "Form: frmLoadReceiptToDB -> cbDBType")
    End Sub

	Private Sub chkTimePeriod_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTimePeriod.CheckedChanged
		' --------------------------------------------------------------------------------------------------------------
		'										Form: frmLoadReceiptToDB
		' - CheckBox: chkTimePeriod
		' --------------------------------------------------------------------------------------------------------------
		If Not chkTimePeriod.Checked Then
			' The time-period group is enabled only while the box is checked.
			gbTimePeriod.Enabled = False
		Else
			gbTimePeriod.Enabled = True
		End If
	End Sub

    ''' <summary>
    ''' Fills lstSelectedZFiles from lstZFiles. In each combo, item 0 is the placeholder and the
    ''' last item stands for every value, so the nested branches cover each mix of "all" and a
    ''' single value, and they compare texts rather than indexes.
    ''' </summary>
    Public Sub LoadNeededZfileNames(ByVal StoreNum As ComboBox, _
                                    ByVal CashRegisterNum As ComboBox, _
                                    ByVal Zlvl As ComboBox, ByVal frm As frmLoadReceiptToDB)
        ' --------------------------------------------------------------------------------------------------------------
        '										Form: frmLoadReceiptToDB
        ' 						Function used to get and calculate the file names
        ' --------------------------------------------------------------------------------------------------------------
        With frm
            ' The file name left after cutting strZPath off the full path holds fixed fields, read
            ' with the 1-based Mid: characters 1 to 4 give the store, 5 to 7 the register and 8
            ' the Z level. For a name starting "00120034" that is store 12, register 3, level 4,
            ' because CType to Integer drops the leading zeros.
            If StoreNum.Text = StoreNum.Items(StoreNum.Items.Count - 1).ToString Then
                If CashRegisterNum.Text = CashRegisterNum.Items(CashRegisterNum.Items.Count - 1).ToString Then
                    If Zlvl.Text = Zlvl.Items(Zlvl.Items.Count - 1).ToString Then

                        .lstSelectedZFiles.Clear()
                        ' When all three are on "all", every listed file is copied without parsing
                        ' any name.
                        For i = 0 To .lstZFiles.Count - 1 Step 1

                            .lstSelectedZFiles.Add(.lstZFiles(i))

                        Next

                    ElseIf Zlvl.Text = Zlvl.Items(0).ToString Then

                        ' A placeholder level empties the selection even though store and register
                        ' are both set to all.
                        .lstSelectedZFiles.Clear()

                    Else

                        .lstSelectedZFiles.Clear()
                        For i = 0 To .lstZFiles.Count - 1 Step 1

                            ' Only the level digit is compared here, because store and register
                            ' are both unrestricted.
                            If CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 8, 1), Integer) = CType(Zlvl.Items(Zlvl.SelectedIndex), Integer) Then
                                .lstSelectedZFiles.Add(.lstZFiles(i))
                            End If

                        Next

                    End If
                ElseIf Zlvl.Text = Zlvl.Items(Zlvl.Items.Count - 1).ToString Then

                    .lstSelectedZFiles.Clear()
                    For i = 0 To .lstZFiles.Count - 1 Step 1

                        ' The level is "all" but a single register is chosen, so only characters 5
                        ' to 7 are tested, and every store with that register number matches.
                        If CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 5, 3), Integer) = CType(CashRegisterNum.Items(CashRegisterNum.SelectedIndex), Integer) Then
                            .lstSelectedZFiles.Add(.lstZFiles(i))
                        End If

                    Next

                Else

                    .lstSelectedZFiles.Clear()
                    For i = 0 To .lstZFiles.Count - 1 Step 1

                        ' Register and level are both fixed and the store is unrestricted, so
                        ' characters 5 to 8 must match.
                        If CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 5, 3), Integer) = CType(CashRegisterNum.Items(CashRegisterNum.SelectedIndex), Integer) And _
                           CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 8, 1), Integer) = CType(Zlvl.Items(Zlvl.SelectedIndex), Integer) Then
                            .lstSelectedZFiles.Add(.lstZFiles(i))
                        End If

                    Next

                End If
            Else
                ' From here one store is chosen, so every test includes characters 1 to 4.
                If CashRegisterNum.Text = CashRegisterNum.Items(CashRegisterNum.Items.Count - 1).ToString Then
                    If Zlvl.Text = Zlvl.Items(Zlvl.Items.Count - 1).ToString Then

                        .lstSelectedZFiles.Clear()
                        For i = 0 To .lstZFiles.Count - 1 Step 1

                            If CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 1, 4), Integer) = CType(StoreNum.Items(StoreNum.SelectedIndex), Integer) Then
                                .lstSelectedZFiles.Add(.lstZFiles(i))
                            End If

                        Next

                    ElseIf Zlvl.Text = Zlvl.Items(0).ToString Then

                        .lstSelectedZFiles.Clear() ' z-lvl

                    Else

                        .lstSelectedZFiles.Clear()
                        For i = 0 To .lstZFiles.Count - 1 Step 1

                            If CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 1, 4), Integer) = CType(StoreNum.Items(StoreNum.SelectedIndex), Integer) And _
                               CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 8, 1), Integer) = CType(Zlvl.Items(Zlvl.SelectedIndex), Integer) Then
                                .lstSelectedZFiles.Add(.lstZFiles(i))
                            End If
                        Next
                    End If
                ElseIf Zlvl.Text = Zlvl.Items(Zlvl.Items.Count - 1).ToString Then

                    .lstSelectedZFiles.Clear()
                    For i = 0 To .lstZFiles.Count - 1 Step 1

                        ' Store and register are fixed and the level is "all", so the level digit
                        ' is not read.
                        If CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 1, 4), Integer) = CType(StoreNum.Items(StoreNum.SelectedIndex), Integer) And _
                           CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 5, 3), Integer) = CType(CashRegisterNum.Items(CashRegisterNum.SelectedIndex), Integer) Then
                            .lstSelectedZFiles.Add(.lstZFiles(i))
                        End If
                    Next
                Else

                    .lstSelectedZFiles.Clear()
                    For i = 0 To .lstZFiles.Count - 1 Step 1

                        ' Fully specific: a file is kept only when all three fields match. For
                        ' example, store 12, register 3 and level 4 keep "00120034..." but not
                        ' "00120035...".
                        If CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 1, 4), Integer) = CType(StoreNum.Items(StoreNum.SelectedIndex), Integer) And _
                           CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 5, 3), Integer) = CType(CashRegisterNum.Items(CashRegisterNum.SelectedIndex), Integer) And _
                           CType(Mid(.lstZFiles(i).Substring(strZPath.Length), 8, 1), Integer) = CType(Zlvl.Items(Zlvl.SelectedIndex), Integer) Then
                            .lstSelectedZFiles.Add(.lstZFiles(i))
                        End If
                    Next
                End If
            End If
        End With
    End Sub

	''' <summary>
	''' Ignored while a store change rebuilds the lists. A real register choice rebuilds only the
	''' level list and guards its own reset with ProtectSelctIBox, so cbZlvl_SelectedIndexChanged
	''' does not run against the emptied list.
	''' </summary>
	Private Sub cbBoxNum_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBoxNum.SelectedIndexChanged
		' --------------------------------------------------------------------------------------------------------------
		'										Form: frmLoadReceiptToDB
		' - ComboBox: cbBoxNum
		' --------------------------------------------------------------------------------------------------------------
		Try
			If protectGeneral Then Exit Sub
			If ProtectSelctIStore Then Exit Sub

			If cbBoxNum.SelectedIndex <> 0 Then
				ProtectSelctIBox = True

				cbZlvl.Items.Clear()
				cbZlvl.Items.Add(strLanguage_LoadReceiptToDB(12))
				cbZlvl.SelectedIndex = 0
				cbZlvl.Text = cbZlvl.Items(0).ToString

				LoadZlvlValues(cbStoreNum.Text, cbBoxNum.Text, Me)

				ProtectSelctIBox = False
			End If
		Catch ex As Exception
			' As in the store handler, the flag is cleared on failure so later level choices still
			' work.
			ProtectSelctIBox = False
			CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
		End Try
	End Sub

    ''' <summary>
    ''' Scans strZPath for Z files, keeps their full paths in lstZFiles and adds each distinct store
    ''' number once to cbStoreNum. Items are appended, so callers clear cbStoreNum and add its
    ''' placeholder first, as btnBrowse_Click does.
    ''' </summary>
    Public Sub LoadStoreNumbersValues(ByVal frm As frmLoadReceiptToDB)
        Dim i As Integer
        ' --------------------------------------------------------------------------------------------------------------
        '										Form: frmLoadReceiptToDB
        '                       Sub: Used to Load values into combobox StoreNum
        ' --------------------------------------------------------------------------------------------------------------
        With frm
            ' ZFiles receives every file in the folder, and the names are filtered in place rather
            ' than copied.
            .ZFiles = IO.Directory.GetFiles(strZPath)

            If .ZFiles.Length > 0 Then
                ' A file is kept only if its name ends, ignoring case, with one of the extensions
                ' listed for the current POSKindNum. Other files are blanked to the empty string,
                ' which marks them for the compaction pass below.
                For z As Integer = .ZFiles.Length - 1 To 0 Step -1
                    Dim HasZExtension As Boolean = False
                    For Index = 0 To ZsFileExt(POSKindNum).Count - 1
                        Dim ZExtension As String = ZsFileExt(POSKindNum).Item(Index).ToUpper
                        If GetSubStr(.ZFiles(z), ZExtension.Length, "Right", -1).ToUpper = ZExtension Then
                            HasZExtension = True
                            Exit For
                        End If
                    Next

                    If HasZExtension = False Then
                        .ZFiles(z) = ""
                    End If
                Next
            End If

            .lstZFiles.Clear()

            If .ZFiles.Length > 0 Then
                ' Compacts the remaining names into lstZFiles in folder order and blanks the array
                ' as it goes, so ZFiles holds no names afterwards.
                For Index = 0 To .ZFiles.Length - 1
                    If .ZFiles(Index) <> "" Then
                        .lstZFiles.Add(.ZFiles(Index))
                        .ZFiles(Index) = ""
                    End If
                Next
            End If

            If .lstZFiles.Count > 0 Then
                For Index = 0 To .lstZFiles.Count - 1
                    ' AlreadyLoaded works as a seen-set filled up to AlreadyLoadedIndex. With
                    ' files for stores 12, 12 and 7, cbStoreNum gets 12 and 7, and
                    ' AlreadyLoadedIndex ends at 2.
                    If Not .AlreadyLoaded.Contains(CType(Mid(.lstZFiles.Item(Index).Substring(strZPath.Length), 1, 4), Integer)) Then
                        .cbStoreNum.Items.Add(CType(Mid(.lstZFiles.Item(Index).Substring(strZPath.Length), 1, 4), Integer))
                        .AlreadyLoaded(.AlreadyLoadedIndex) = CType(Mid(.lstZFiles.Item(Index).Substring(strZPath.Length), 1, 4), Integer)
                        .AlreadyLoadedIndex += 1
                    End If
                Next
            End If

            ' The extra item is added only when at least one store was found. It becomes the last
            ' item, which LoadNeededZfileNames treats as covering every store.
            If .AlreadyLoadedIndex > 0 Then .cbStoreNum.Items.Add(.strLanguage_LoadReceiptToDB(20)) ' this is to enable restore of a store number


            ' The seen-set and its counter are cleared so the next call starts empty, while the
            ' array itself keeps its size.
            For i = 0 To .AlreadyLoaded.Length - 1
                .AlreadyLoaded(i) = Nothing
            Next
            .AlreadyLoadedIndex = 0
        End With
    End Sub

    Private Sub fswFiles_Created_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswFiles.Renamed, fswFiles.Created
        ' --------------------------------------------------------------------------------------------------------------
        '										Form: frmLoadReceiptToDB
        ' 						This function gets called when a file was created or renamed
        ' --------------------------------------------------------------------------------------------------------------
        If btnLoadReceiptToDB.Text = strLanguage_LoadReceiptToDB(10) Then
            ' These checks limit the handler to a visible, idle form outside an auto-load. They
            ' also limit it to files whose extension is one of the Z extensions for the current
            ' POSKindNum, so other files in the folder are ignored.
            If Me.Visible = True Then
                If isNotifyingForFileChange = False Then
					If glbAutoLoadToDbInProgress = False Then
						If modCommon.isContained(Of String)(GetExt(e.FullPath), ZsFileExt(POSKindNum), True) Then
							' The flag is held while the modal box is open. Further watcher events
							' arriving meanwhile, such as several for one copied file, are
							' therefore dropped instead of stacking more boxes, and one refresh
							' follows.
							isNotifyingForFileChange = True
							MsgBox(strLanguage_LoadReceiptToDB(76), MsgBoxStyle.Exclamation)
							isNotifyingForFileChange = False
							Call btnRefresh_Click()
						End If
					End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same checks and notice pattern as the create and rename handler, only with its own
    ''' message, so a deleted Z file also triggers a refresh.
    ''' </summary>
    Private Sub fswFiles_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles fswFiles.Deleted
        ' --------------------------------------------------------------------------------------------------------------
        '										Form: frmLoadReceiptToDB
        ' 						This function gets called when a file was deleted
        ' --------------------------------------------------------------------------------------------------------------
        If btnLoadReceiptToDB.Text = strLanguage_LoadReceiptToDB(10) Then
            If Me.Visible = True Then
                If isNotifyingForFileChange = False Then
                    If glbAutoLoadToDbInProgress = False Then
						If modCommon.isContained(Of String)(GetExt(e.FullPath), ZsFileExt(POSKindNum), True) Then
							isNotifyingForFileChange = True
							MsgBox(strLanguage_LoadReceiptToDB(75), MsgBoxStyle.Exclamation)
							isNotifyingForFileChange = False
							Call btnRefresh_Click()
						End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a receipts folder and points the file watcher at it, optionally storing
    ''' it in the settings. It then resets all three combo boxes and reloads store numbers from the
    ''' new folder.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' --------------------------------------------------------------------------------------------------------------
        '										Form: frmLoadReceiptToDB
        ' - Button: btnBrowse - Label: ReceiptPath
        ' --------------------------------------------------------------------------------------------------------------
        If fbdReceiptsPath.ShowDialog() = DialogResult.OK Then
            txtReceiptPath.Text = fbdReceiptsPath.SelectedPath
            fswFiles.Path = doProperPathName(txtReceiptPath.Text)

            ' Settings are read fresh from the ini file before slots 31 and 32 change, so the
            ' write below is based on the file's current contents rather than an older copy.
            ReadFile(strSettingsIni, strSettings, "ReadToEnd", False, 1)
            If rdbYesRemPath.Checked Then
                ' Picking the default folder, compared without regard to case, clears the override
                ' instead of storing a path equal to the default.
                If fbdReceiptsPath.SelectedPath.ToLower = strDefZPath.ToLower Then
                    strSettings(31) = "031OverRideReceptsPath=" & "False"
                    strSettings(32) = "032NewPath="
                    strZPath = doProperPathName(strDefZPath)
                Else
                    strSettings(31) = "031OverRideReceptsPath=" & "True"
                    ' The setting stores the unresolved form of the path, while strZPath gets the
                    ' resolved form that the scan uses.
                    strSettings(32) = "032NewPath=" & doUnresolveWildNames(doProperPathName(txtReceiptPath.Text))
                    strZPath = doProperPathName(doResolveWildNames(txtReceiptPath.Text, False))
                End If
                WriteSettings(strSettings, "Form: frmLoadReceiptToDb -> btnBrowse: if rdbYesRemPath.Checked")
            End If

            ' The language file is read again and applied to the form, and the combo boxes are
            ' then reset to the placeholder text it supplies.
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & Me.Name & ".lng", strLanguage_LoadReceiptToDB, "ReadToEnd", False, 1)
            LoadReceiptToDB_Language(Me)

            ' Each list goes back to its single placeholder. LoadStoreNumbersValues only appends,
            ' and the register and level lists are filled again later by the store and register
            ' handlers.
            cbStoreNum.Items.Clear()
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

            ' The setting's text is converted to Boolean implicitly, so it must read True or
            ' False. When remembering without an override (the default folder was picked), the
            ' text box and strZPath fall back to strDefZPath. Otherwise they keep strZPath, which
            ' txtReceiptPath_TextChanged set to the picked folder; unremembered, it is not stored.
            If rdbYesRemPath.Checked AndAlso strSettings(31).Substring("031OverRideReceptsPath=".Length) = False Then
                txtReceiptPath.Text = strDefZPath
                strZPath = doProperPathName(strDefZPath)
            Else
                txtReceiptPath.Text = strZPath
            End If

Begin:
            ' An empty path shows a message and falls back to the default folder. It stores that
            ' choice as the no-override setting and then jumps back to Begin to try again.
            If txtReceiptPath.Text <> "" Then
                LoadStoreNumbersValues(Me)
            Else
                MsgBox(strLanguage_LoadReceiptToDB(18) & vbNewLine & strLanguage_LoadReceiptToDB(19) & vbNewLine & vbNewLine & strLanguage_LoadReceiptToDB(24))
                txtReceiptPath.Text = strDefZPath
                strSettings(31) = "031OverRideReceptsPath=" & "False"
                strSettings(32) = "032NewPath="
                WriteSettings(strSettings, "Form: frmLoadReceiptToDb -> btnBrowse: Label: begin")
                strZPath = doProperPathName(strDefZPath)

                GoTo Begin
            End If
        End If
    End Sub
End Class
