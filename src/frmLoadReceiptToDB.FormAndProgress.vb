' Shows the progress of loading receipts into a database and prepares the form when it opens.
' Three setters let a background thread update the progress bars and labels: when called off the
' UI thread, each re-invokes itself through Invoke with a matching callback delegate. The Closing
' handler detects a running load from the button's caption and asks whether to cancel the
' bgwLoadZtoDB worker instead of closing. Load applies language and skin, fills controls from
' strSettings, loops until the receipt path and database type are usable, and then loads table
' names, with protectGeneral raised meanwhile.
Imports System.ComponentModel
Imports System.IO
Partial Public Class frmLoadReceiptToDB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The value must lie within the bar's Minimum..Maximum, or setting ProgressBar.Value throws;
    ''' the label shows it as a percentage, e.g. 45 becomes "45 %".
    ''' </summary>
    Public Sub SetPBOverallValue(ByVal Value As Integer) 'Sets the Progress Bar Value
        If Me.pbOverallProgress.InvokeRequired Then
            Dim d As New SetPBOverallValueCallback(AddressOf SetPBOverallValue)
            Me.Invoke(d, New Object() {Value})
        Else
            Me.pbOverallProgress.Value = Value
        End If

        If Me.lblpbOverallProgress.InvokeRequired Then
            Dim d As New SetPBOverallValueCallback(AddressOf SetPBOverallValue)
            Me.Invoke(d, New Object() {Value})
        Else
            Me.lblpbOverallProgress.Text = Value & " %"
        End If
    End Sub
    ''' <summary>
    ''' After storing the value the bar switches to Marquee style, which animates continuously
    ''' instead of drawing the value, so the percentage is readable only in the label.
    ''' </summary>
    Public Sub SetPBFileMarquee(ByVal Value As Integer) 'Sets the Progress Bar Marquee
        If pbFileProgress.InvokeRequired Then
            Dim d As New SetPBFileMarqueeValueCallback(AddressOf SetPBFileMarquee)
            Me.Invoke(d, New Object() {Value})
        Else
            pbFileProgress.Value = Value
            pbFileProgress.Style = ProgressBarStyle.Marquee
        End If

        If lblpbFileProgress.InvokeRequired Then
            Dim d As New SetPBFileMarqueeValueCallback(AddressOf SetPBFileMarquee)
            Me.Invoke(d, New Object() {Value})
        Else
            lblpbFileProgress.Text = Value & " %"
            pbFileProgress.Style = ProgressBarStyle.Marquee
        End If
    End Sub

    ''' <summary>
    ''' Off the UI thread the call is re-run on it through Invoke, which waits until the label text
    ''' is set.
    ''' </summary>
    Public Sub SetCurrentFileStr(ByVal Value As String) 'Sets the current file thats being loaded label on the form
        If lblCurrentFile.InvokeRequired Then
            Dim d As New SetCurrentFileStrValueCallback(AddressOf SetCurrentFileStr)
            Me.Invoke(d, New Object() {Value})
        Else
            lblCurrentFile.Text = Value
        End If
    End Sub

    ''' <summary>
    ''' A load is taken to be running while the button shows language string 77.
    ''' </summary>
    Private Sub frmLoadReceiptToDB_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing 'If form closes as the user has clicked the X
        Dim Answer As MsgBoxResult
        If btnLoadReceiptToDB.Text = strLanguage_LoadReceiptToDB(77) Then 'Getting files from Pull
            ' Cancel is set before asking, so the form stays open whatever the answer, including
            ' Yes; only the worker is told to stop.
            e.Cancel = True
            Answer = MsgBox(strLanguage_LoadReceiptToDB(58), MsgBoxStyle.YesNoCancel)

            If Answer = MsgBoxResult.Yes Then 'The progress
                ' CancelAsync only raises CancellationPending; a second request while one is
                ' pending just shows a warning.
                If bgwLoadZtoDB.CancellationPending = False Then
                    bgwLoadZtoDB.CancelAsync()
                Else
                    MsgBox(strLanguage_LoadReceiptToDB(78), MsgBoxStyle.Exclamation)
                End If
            End If

        Else
            ' Clearing Open marks the form as closed when no load is running.
            Open = False
        End If
    End Sub

    Private Sub frmLoadReceiptToDB_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            protectGeneral = True
            Open = True
            Call LoadReceiptToDB_Language(Me)
            Call frmSkin(Me)

            Me.Text = strLanguage_LoadReceiptToDB(26)
            btnLoadReceiptToDB.Text = strLanguage_LoadReceiptToDB(10)

            'check if the difault path has been overwriten if so set it to the new path
            If CBool(strSettings(31).Substring(Len("031OverRideReceptsPath="))) = False Then
                ' Settings are stored as "key=value" strings, and Substring(Len(key)) strips the
                ' key, so "031OverRideReceptsPath=True" yields "True" for CBool; any non-boolean
                ' text throws and reaches the Catch below.
                txtReceiptPath.Text = strDefZPath
            Else
                txtReceiptPath.Text = strZPath
            End If

            ' Both dates start at today, so the default range covers a single day.
            dtFromDate.Value = Today.Date
            dtToDate.Value = Today.Date

            ' Each combo box starts with language string 12 as its only, selected entry.
            cbStoreNum.Items.Clear()
            cbStoreNum.Items.Add(strLanguage_LoadReceiptToDB(12))
            cbStoreNum.SelectedIndex = 0
            cbStoreNum.Text = cbStoreNum.Items.Item(0).ToString

            cbBoxNum.Items.Clear()
            cbBoxNum.Items.Add(strLanguage_LoadReceiptToDB(12))
            cbBoxNum.SelectedIndex = 0
            cbBoxNum.Text = cbBoxNum.Items.Item(0).ToString

            cbZlvl.Items.Clear()
            cbZlvl.Items.Add(strLanguage_LoadReceiptToDB(12))
            cbZlvl.SelectedIndex = 0
            cbZlvl.Text = cbZlvl.Items.Item(0).ToString

            If CBool(strSettings(35).Substring(Len("035UseTimePeriod="))) = True Then
                chkTimePeriod.Checked = True
            Else
                chkTimePeriod.Checked = False
            End If

            If CBool(strSettings(33).Substring(Len("033RemZDir="))) = True Then
                rdbYesRemPath.Checked = True
            Else
                rdbNoRemPath.Checked = True
            End If

            If CBool(strSettings(34).Substring(Len("034MoveZ="))) = True Then
                rdbYesMoveZ.Checked = True
            Else
                rdbNoMoveZ.Checked = True
            End If

            ' The loop leaves only through Exit Do once the path is non-empty and a database type
            ' is stored; an empty path is reset to the default and retried.
            Do
                If Not txtReceiptPath.Text = "" Then 'restore zpath if the path contains a value!
                    ' A missing folder is restored through RestoreZpath and the user is told
                    ' before the watcher is pointed at it.
                    If Not Directory.Exists(txtReceiptPath.Text) Then
                        'Restore Registry Settings
                        Call RestoreZpath(Me)
                        MsgBox(strLanguage_LoadReceiptToDB(73) & vbCrLf & strLanguage_LoadReceiptToDB(74), MsgBoxStyle.Information)
                    End If

                    ' The watcher gets the folder with the system's separators, as it watches the
                    ' file system directly.
                    fswFiles.Path = doProperPathName(txtReceiptPath.Text)
                    Call LoadStoreNumbersValues(Me)

                    If strSettings(16).Substring(Len("016DataBaseType=")) <> "" Then 'Load DB type
                        cbDBtype.Text = strSettings(16).Substring(Len("016DataBaseType="))
                        Exit Do
                    Else
                        MsgBox(strLanguage_LoadReceiptToDB(32) & vbCrLf & strLanguage_LoadReceiptToDB(33) & vbCrLf & vbCrLf & strLanguage_LoadReceiptToDB(34))
                        ' Item 1 is selected and "Access" is saved, so the next pass finds a type
                        ' and exits the loop.
                        cbDBtype.Text = cbDBtype.Items.Item(1).ToString
                        strSettings(16) = "016DataBaseType=Access"
                        Call WriteSettings(strSettings, "Form: LoadReceiptToDB Load -> 'If not Access Type <> '' or 'unknown'")
                    End If
                Else
                    ' An empty path drops the override and clears the custom path, and both are
                    ' written to settings.
                    MsgBox(strLanguage_LoadReceiptToDB(18) & vbCrLf & strLanguage_LoadReceiptToDB(19) & " (" & txtReceiptPath.Text & ")" & vbCrLf & vbCrLf & strLanguage_LoadReceiptToDB(24))
                    'reset settings
                    txtReceiptPath.Text = strDefZPath
                    strSettings(31) = "031OverRideReceptsPath=False"
                    strSettings(32) = "032NewPath="
                    Call WriteSettings(strSettings, "Form: LoadReceiptToDB Load -> 'If not txtReceiptPath.Text <> '' or .Text <> 'unknown'")
                End If
            Loop

            ' Table names load only after the path and database type are settled.
            Call LoadDatabaseTableNames()
            protectGeneral = False
        Catch ex As Exception
            ' Any failure during loading is handed to CreateCrushFile with an exclamation-style
            ' message.
            Call CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
        End Try
    End Sub

End Class
