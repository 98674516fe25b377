' Handles the button that either starts loading the selected receipt (Z) files into the database
' or cancels a load already running, using the button's caption to tell the two states apart.
' Starting checks the user's choices, disables the form, confirms that the database file and both
' folders exist, and blanks out files outside the chosen time period or already present in the
' loaded folder. It then runs the bgwLoadZtoDB background worker only when the database type is
' Access. Every failure either sends the user to frmSettings and closes the form, or restores the
' controls and reports.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO

Partial Public Class frmLoadReceiptToDB
    Inherits System.Windows.Forms.Form

#Region " Sub btnLoadReceiptToDB_Click(sender As Object, e As EventArgs) handles btnLoadReceiptToDB.Click "

    Private Sub btnLoadReceiptToDB_Click(sender As Object, e As EventArgs) Handles btnLoadReceiptToDB.Click
        Try

            ' The receipt folder and the already-loaded folder are compared case-insensitively
            ' after doProperPathName. If they match, loading is refused and the user is sent to
            ' the settings, so files are never read from the folder that records what was already
            ' loaded.
            If Not doProperPathName(strZPath.ToLower) = doProperPathName(strAlreadyLoadedZpath.ToLower) Then

                If btnLoadReceiptToDB.Text = strLanguage_LoadReceiptToDB(10) Then

                    ' When the database is busy, only message 64 is shown and nothing is changed.
                    If isDatabaseBusy = False Then
                        '------------------------------------------------------------------------------------------
                        '   Dim the orignal list of required  Zs
                        '   that we want to load
                        '------------------------------------------------------------------------------------------

                        If cbStoreNum.SelectedIndex = 0 Then
                            ' Index 0 of each combo box counts as "nothing chosen". These checks
                            ' return before any control is disabled, so a failed check leaves the
                            ' form usable.
                            MsgBox(strLanguage_LoadReceiptToDB(13), MsgBoxStyle.Critical)
                            Return
                        End If
                        If cbBoxNum.SelectedIndex = 0 Then
                            MsgBox(strLanguage_LoadReceiptToDB(14), MsgBoxStyle.Critical)
                            Return
                        End If
                        If cbZlvl.SelectedIndex = 0 Then
                            MsgBox(strLanguage_LoadReceiptToDB(15), MsgBoxStyle.Critical)
                            Return
                        End If

                        If txtReceiptPath.Text = "" Then
                            MsgBox(strLanguage_LoadReceiptToDB(16), MsgBoxStyle.Critical)
                            Return
                        End If

                        ' This runs only after all four inputs have passed their checks.
                        LoadSelectedZFiles(Me)

                        '------------------------------------------------------------------------------------------
                        '   If we got this far create the database and load it
                        '------------------------------------------------------------------------------------------
                        btnLoadReceiptToDB.Enabled = False
                        ' These controls stay disabled while a job runs. They are re-enabled only
                        ' at NothingToLoad or in the Catch block.
                        btnClearDatabase.Enabled = False
                        btnExit.Enabled = False

                        gbInfo.Enabled = False
                        gbReceiptsPath.Enabled = False
                        gbSettings.Enabled = False
                        gbTimePeriod.Enabled = False
                        chkTimePeriod.Enabled = False

                        '------------------------------------------------------------------------------------------
                        '   vb this is global variable
                        '   that will be TRUE or false depending on autoload from database
                        '   to determine if MY modules need to be run
                        '   on not valid zfiles found in _plu_database_store directory
                        '------------------------------------------------------------------------------------------
                        glbAutoLoadToDbInProgress = False


                        '------------------------------------------------------------------------------------------
                        '   Double check that all Z paths exists
                        '------------------------------------------------------------------------------------------

                        Dim i As Integer
                        Dim strZDate As String
                        Dim dtZDate As DateTime

                        ' The three existence checks run in this order: database file, receipt
                        ' folder, then already-loaded folder. The first one missing shows its own
                        ' message, opens frmSettings and closes this form.
                        If File.Exists(DataBaseFile) Then
                            If Directory.Exists(strZPath) Then
                                If Directory.Exists(strAlreadyLoadedZpath) Then


                                    '-----------------------------------------------------------------------------------------------------
                                    '   remove files selected by user to be loaded but outside of the time period select by user
                                    '-----------------------------------------------------------------------------------------------------
                                    If chkTimePeriod.Checked = True Then

                                        ' Out-of-range files are blanked rather than removed, so
                                        ' the array keeps its length and the indices collected in
                                        ' seq below still match their entries.
                                        For i = 0 To strSelectedZFiles.Length - 1

                                            ' ZFileDate's result is read as year in characters
                                            ' 1–4, month in 5–6 and day in 7–8, then rebuilt in
                                            ' dd.MM.yyyy form for ParseExact. A result that is too
                                            ' short or not a valid date throws and ends in the
                                            ' Catch block.
                                            strZDate = Mid(ZFileDate(strSelectedZFiles(i)), 7, 2) & "." & Mid(ZFileDate(strSelectedZFiles(i)), 5, 2) & "." & Mid(ZFileDate(strSelectedZFiles(i)), 1, 4)

                                            dtZDate = DateTime.ParseExact(strZDate, "dd.MM.yyyy", CultureInfo.InvariantCulture)

                                            ' The lower bound uses only the date of dtFromDate.
                                            ' The upper bound uses dtToDate's full value, so a Z
                                            ' dated on the To day (at midnight) is kept whenever
                                            ' that value falls on the same day.
                                            If dtZDate < dtFromDate.Value.Date OrElse dtZDate > dtToDate.Value Then
                                                strSelectedZFiles(i) = ""
                                                ' The text box is refreshed after each blanking, so
                                                ' it shows empty lines where files were dropped.
                                                txtSelectedZFiles.Lines = strSelectedZFiles
                                            End If

                                        Next i

                                    End If
                                    '-----------------------------------------------------------------------------------------------------

                                    '-----------------------------------------------------------------------------------------------------
                                    '   remove files selected by user to be loaded but already exists in _load_receipts_to_database directory
                                    '-----------------------------------------------------------------------------------------------------

                                    Dim AlreadyLoadedZfiles() As String = Directory.GetFiles(strAlreadyLoadedZpath)

                                    ' Indices of files whose names already exist in the loaded
                                    ' folder are collected first. This lets the user be asked once
                                    ' for the whole set instead of once per file.
                                    Dim seq As New List(Of Integer)
                                    For i = 0 To strSelectedZFiles.Length - 1
                                        If strSelectedZFiles(i) <> "" Then
                                            ' Only the file name is compared against the paths in
                                            ' the loaded folder, so two files with the same name
                                            ' in different source folders count as duplicates.
                                            If isContained(GetFileName(strSelectedZFiles(i)), AlreadyLoadedZfiles, True) Then
                                                seq.Add(i)
                                            End If
                                        End If
                                    Next i

                                    ' When AlwaysIgnoreAlreadyUploadedFiles is True, no question
                                    ' is asked and the duplicates in seq are always blanked by the
                                    ' loop at 135.
                                    If AlwaysIgnoreAlreadyUploadedFiles = False Then

                                        If seq.Count > 0 Then
                                            ' Answering Yes falls through to the removal loop.
                                            ' Answering No jumps past it, so the already-loaded
                                            ' files are loaded again.
                                            If MsgBox(strLanguage_LoadReceiptToDB(68) & vbNewLine &
                                                      strLanguage_LoadReceiptToDB(69) & vbNewLine &
                                                      strLanguage_LoadReceiptToDB(70),
                                                      MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                                            Else
                                                GoTo SkipRemoval

                                            End If
                                        Else
                                            ' There are no duplicates, so there is nothing to
                                            ' blank.
                                            GoTo SkipRemoval
                                        End If

                                    End If

                                    ' This reuses the Integer i as the loop variable over the
                                    ' stored indices.
                                    For Each i In seq
                                        strSelectedZFiles(i) = ""
                                    Next i

SkipRemoval:              '-----------------------------------------------------------------------------------------------------

                                    ' If every entry is blank, the code jumps to NothingToLoad, which
                                    ' re-enables the controls and shows message 44.
                                    Dim AnyFileLeft As Boolean = False

                                    ' Entries were blanked by the time filter, the duplicate
                                    ' filter or both. One non-empty entry is enough to go on.
                                    For i = 0 To strSelectedZFiles.Length - 1
                                        If strSelectedZFiles(i) <> "" Then
                                            AnyFileLeft = True
                                            Exit For
                                        End If
                                    Next i

                                    If AnyFileLeft = True Then

                                        ' strSettings(16) is expected to start with
                                        ' "016DataBaseType="; the rest is the database type. SQL
                                        ' is not supported: the user is told, and the combo
                                        ' box's handler sets, saves and so uses Access. It is
                                        ' called directly, as Mono raises the event later.
                                        If strSettings(16).Substring("016DataBaseType=".Length).ToUpper = "SQL" Then
                                            MsgBox(strLanguage_LoadReceiptToDB(48), MsgBoxStyle.Information)
                                            cbDBtype.Text = cbDBtype.Items(1).ToString
                                            cbDBtype_SelectedIndexChanged(cbDBtype, EventArgs.Empty)
                                        End If

                                        ' strSettings(16) is read again here, so a setting the SQL
                                        ' branch just changed to Access is seen now. Only the
                                        ' Access type starts the worker.
                                        If strSettings(16).Substring("016DataBaseType=".Length).ToLower = "access" Then
                                            With pbFileProgress
                                                .Value = 0
                                                .Visible = True
                                            End With
                                            With pbOverallProgress
                                                .Value = 0
                                                .Visible = True
                                            End With
                                            ' Both bars were just reset to 0, so both labels show
                                            ' "0 %" when the job starts.
                                            lblpbOverallProgress.Text = pbOverallProgress.Value & " %"
                                            lblpbFileProgress.Text = pbFileProgress.Value & " %"
                                            lblpbFileProgress.Visible = True
                                            lblpbOverallProgress.Visible = True
                                            lblOverallProgress.Visible = True
                                            lblCurrentFile.Visible = True
                                            lblCurrentlyWorkingOn.Visible = True
                                            lblFileProgress.Visible = True
                                            ' The button is enabled again with the running
                                            ' caption, so the user can click it to ask for
                                            ' cancellation while the other controls stay disabled.
                                            btnLoadReceiptToDB.Text = strLanguage_LoadReceiptToDB(77)
                                            btnLoadReceiptToDB.Enabled = True
                                            ' RunWorkerAsync returns at once, and the load goes on
                                            ' in the worker. The handler then reaches the Exit Sub
                                            ' and leaves the controls disabled.
                                            bgwLoadZtoDB.RunWorkerAsync()
                                        End If
                                    Else
                                        GoTo NothingToLoad
                                    End If

                                Else
                                    MsgBox(strLanguage_LoadReceiptToDB(63) & strAlreadyLoadedZpath & strLanguage_LoadReceiptToDB(37) & vbNewLine & strLanguage_LoadReceiptToDB(62), MsgBoxStyle.Critical)
                                    frmSettings.Show()
                                    Me.Close()
                                End If
                            Else
' Reached when the receipt folder does not exist.
                                'Replace the word "directory" with the location of the zPath.

                                MsgBox(strLanguage_LoadReceiptToDB(36) & strZPath & strLanguage_LoadReceiptToDB(37) & vbNewLine & strLanguage_LoadReceiptToDB(62), MsgBoxStyle.Critical)
                                frmSettings.Show()
                                Me.Close()
                            End If
                        Else
' Reached when the database file does not exist.
                            'Replace the word "database" with the location of the database.
                            MsgBox(strLanguage_LoadReceiptToDB(35) & DataBaseFile & strLanguage_LoadReceiptToDB(37) & vbNewLine & strLanguage_LoadReceiptToDB(62), MsgBoxStyle.Critical)
                            frmSettings.Show()
                            Me.Close()
                        End If
' All paths that do not end at NothingToLoad arrive here, including a started job and the error messages.
' The Exit Sub keeps them from falling into NothingToLoad's reset.
                        Exit Sub
' Reached only through the GoTo at 187, when every selected file has been filtered out.
NothingToLoad:

                        ' This undoes the disabling done before the checks and restores the idle
                        ' caption, so the next click starts a new load.
                        btnLoadReceiptToDB.Enabled = True
                        btnLoadReceiptToDB.Text = strLanguage_LoadReceiptToDB(10)
                        btnClearDatabase.Enabled = True
                        btnExit.Enabled = True

                        gbInfo.Enabled = True
                        gbReceiptsPath.Enabled = True
                        gbSettings.Enabled = True
                        gbTimePeriod.Enabled = True
                        chkTimePeriod.Enabled = True

                        MsgBox(strLanguage_LoadReceiptToDB(44), MsgBoxStyle.Information)
                        '------------------------------------------------------------------------------------------

                    Else
                        MsgBox(strLanguage_LoadReceiptToDB(64), MsgBoxStyle.Exclamation)
                    End If

                Else
                    ' The cancel branch is reached while a job is running. Only Yes asks for
                    ' cancellation; No and Cancel let the job continue.
                    Dim answer As MsgBoxResult = MsgBox(strLanguage_LoadReceiptToDB(58), MsgBoxStyle.YesNoCancel)

                    If answer = MsgBoxResult.Yes Then
                        ' CancelAsync only sets CancellationPending, and the worker has to notice
                        ' it and stop. A second request while one is pending gets message 78
                        ' instead.
                        If bgwLoadZtoDB.CancellationPending = False Then
                            bgwLoadZtoDB.CancelAsync()
                        Else
                            MsgBox(strLanguage_LoadReceiptToDB(78), MsgBoxStyle.Exclamation)
                        End If
                    End If
                End If

            Else
                MsgBox(strLanguage_LoadReceiptToDB(60) & vbNewLine & strLanguage_LoadReceiptToDB(61), MsgBoxStyle.Exclamation)
                frmSettings.Show()
                Me.Close()
            End If
        Catch ex As Exception

            ' Any exception in the handler, including a ParseExact failure at 90, restores the
            ' same controls as NothingToLoad. It then passes the exception to CreateCrushFile and
            ' closes the form.
            btnLoadReceiptToDB.Enabled = True
            btnLoadReceiptToDB.Text = strLanguage_LoadReceiptToDB(10)
            btnClearDatabase.Enabled = True
            btnExit.Enabled = True

            gbInfo.Enabled = True
            gbReceiptsPath.Enabled = True
            gbSettings.Enabled = True
            gbTimePeriod.Enabled = True
            chkTimePeriod.Enabled = True

            CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
            Me.Close()
        End Try
    End Sub

#End Region

End Class
