Imports System.Data.OleDb
Imports System.Threading
Imports System.Security
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class frmZStatisticsSelector
    Inherits System.Windows.Forms.Form

#Region "General Restrictions"

    Private Sub RestrictAccessToRangeVariables()

        lblValueRange.Enabled = False
        txtValueRange.Enabled = False
        txtValueRange.BackColor = Color.DarkGray
        chkExceptFor.Enabled = False

    End Sub

#End Region

#Region "Close Event"

    Private Sub frmZStatisticsSelector_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' AutoAction must be set before the form closes, or ToLower throws. Only these exact
        ' spaced spellings decrement a counter, although GeneralRequestHandler also accepts forms
        ' such as "todaydb".
        If AutoAction.ToLower = "today database" Then
            'event handling: count the number of open form instances
            StatZTodayFormsOpen -= 1
            'event handling: update the label
            frmMain.lblStatZToday.Text = StatZTodayFormsOpen

            'event handling: delete the label and progress bar if all forms, containing the same stuff, are closed
            If StatZTodayFormsOpen <= 0 Then
                ' The test is <= 0 rather than = 0, so the label and bar are also hidden if the
                ' counter has gone below zero.
                frmMain.lblStatZToday.Visible = False
                frmMain.pbStatZToday.Visible = False
            End If
        ElseIf AutoAction.ToLower = "general" Then
            'event handling: count the number of open form instances
            StatGeneralFormsOpen -= 1
            'event handling: update the label
            frmMain.lblStatGeneral.Text = StatGeneralFormsOpen

            'event handling: delete the label and progress bar if all forms, containing the same stuff, are closed
            If StatGeneralFormsOpen <= 0 Then
                frmMain.lblStatGeneral.Visible = False
                frmMain.pbStatGeneral.Visible = False
            End If
        ElseIf AutoAction.ToLower = "total database" Then
            'event handling: count the number of open form instances
            StatZTotalFormsOpen -= 1
            'event handling: update the label
            frmMain.lblStatZTotal.Text = StatZTotalFormsOpen

            'event handling: delete the label and progress bar if all forms, containing the same stuff, are closed
            If StatZTotalFormsOpen <= 0 Then
                frmMain.lblStatZTotal.Visible = False
                frmMain.pbStatZTotal.Visible = False
            End If
        ElseIf AutoAction.ToLower = "products database" Then
            'event handling: count the number of open form instances
            ProductsStatFormsOpen -= 1
            'event handling: update the label
            frmMain.lblProductsStat.Text = ProductsStatFormsOpen

            'event handling: delete the label and progress bar if all forms, containing the same stuff, are closed
            If ProductsStatFormsOpen <= 0 Then
                frmMain.lblProductsStat.Visible = False
                frmMain.pbProductsStat.Visible = False
            End If
        ElseIf AutoAction.ToLower = "free products database" Then
            'event handling: count the number of open form instances
            FreeProductStatFormsOpen -= 1
            'event handling: update the label
            frmMain.lblFreeProductStat.Text = FreeProductStatFormsOpen

            'event handling: delete the label and progress bar if all forms, containing the same stuff, are closed
            If FreeProductStatFormsOpen <= 0 Then
                frmMain.lblFreeProductStat.Visible = False
                frmMain.pbFreeProductStat.Visible = False
            End If
        ElseIf AutoAction.ToLower = "order database" Then
            'event handling: count the number of open form instances
            OrderStatFormsOpen -= 1
            'event handling: update the label
            frmMain.lblOrderStat.Text = OrderStatFormsOpen

            'event handling: delete the label and progress bar if all forms, containing the same stuff, are closed
            If OrderStatFormsOpen <= 0 Then
                frmMain.lblOrderStat.Visible = False
                frmMain.pbOrderStat.Visible = False
            End If
        End If


    End Sub

#End Region

#Region "Load"

    Private Sub frmZStatisticsSelector_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try

            'Initialisise
            isInitializing = True

            'Check Security Restrictions
            If EditionNum < 1 Then
                ' Editions below 1 cannot use the value range or the except-for filter.
                RestrictAccessToRangeVariables()
            End If

            'load ZStatisticsSelector into strLanguage_ZStatisticsSelector
            ZStatisticsSelector_Language(Me)
            'skin the form according to the skin
            frmSkin(Me)
            'flash filter labels
            tmrFlash.Enabled = True

            'set form title
            Me.Text = strLanguage_ZStatisticsSelector(26)

            'set the text for the different buttons
            btnNext.Text = strLanguage_ZStatisticsSelector(10)

            'set the different card options
            cbCustomerCard.Items.Clear()
            cbCustomerCard.Items.Add(strLanguage_ZStatisticsSelector(12))
            cbCustomerCard.Items.Add(strLanguage_ZStatisticsSelector(40))
            cbCustomerCard.Items.Add(strLanguage_ZStatisticsSelector(41))
            ' Start on the first card option (language index 12).
            cbCustomerCard.Text = cbCustomerCard.Items.Item(0).ToString
            cbCustomerCard.SelectedIndex = 0

            lstCustomisationExceptFor.AddRange(New Boolean() {False, False, False, False, False, False, False, False, False, False, False, False, False, False})
            ' AddRange appends, so every Load adds 14 more entries; the three lists must already
            ' exist and get the same count so one index addresses the same item in each.
            lstCustomisationSingleValue.AddRange(New Integer() {-1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1, -1})
            lstCustomisationValueRange.AddRange(New String() {"", "", "", "", "", "", "", "", "", "", "", "", "", ""})

            'set the default time period
            dtReceiptFromDate.Value = Today.Date
            ' The default period covers today from 00:00 to 23:59; for example, a sale at 23:59:30
            ' falls after the to-date.
            dtReceiptToDate.Value = Today.Date.AddHours(23).AddMinutes(59)

            txtReceiptPath.Text = strZPath

            'check if the Z directory value has been set to anything other than ''
            Do
                ' This Exit Do is the only way out of the loop, so the loop ends only once
                ' strZPath is non-empty and differs from the localised 'unknown' text (index 17);
                ' the other branch repeats the check until that holds.
                If strZPath <> "" AndAlso strZPath.ToLower <> strLanguage_ZStatisticsSelector(17).ToLower Then
                    'check if the directory name exists
                    'checks if the directory name exists, if not use the standard Z directory name
                    If Directory.Exists(txtReceiptPath.Text) = True Then
                        'nothing should be done, as the directory exists
                    Else
                        'reset the path
                        RestoreZpath()

                        ' A missing folder is replaced by the restored Z path, then the loop is
                        ' left.
                        MsgBox(strLanguage_ZStatisticsSelector(73) & vbNewLine & strLanguage_ZStatisticsSelector(74), MsgBoxStyle.Information)
                    End If
                    Exit Do

                Else
                    'the path is either '' or unknown
                    MsgBox(strLanguage_ZStatisticsSelector(18) & vbNewLine & strLanguage_ZStatisticsSelector(19) & " (" & txtReceiptPath.Text & ")" & vbNewLine & vbNewLine & strLanguage_ZStatisticsSelector(24))
                    ' Show the default path in the box; the message above shows the rejected path.
                    txtReceiptPath.Text = strDefZPath
                    ' Turn the receipts path override off and clear the custom path in the saved
                    ' settings, so the default path is also used on the next start.
                    strSettings(31) = "031OverRideReceptsPath=False"
                    strSettings(32) = "032NewPath="
                    WriteSettings(strSettings, "Form: ZStatisticsSelector Load -> 'If not txtReceiptPath.Text <> '' or .Text <> 'unknown'")
                End If
            Loop

            'retrieve the Avaliable database product tables
            LoadDatabaseTableNames()

            ' Bind only after LoadDatabaseTableNames, so the combo box and list show the loaded
            ' items.
            cbCustomisationItem.DataSource = lstCustomisationItems
            lsbCustomisationItems.DataSource = lstCustomisationStrings

            'initialisation finished
            isInitializing = False

            'If AutoAction flag is set... generate report
            If AutoAction.ToLower = "today database" Then
                ' Only the "today database" action runs its report straight away; every other
                ' action waits for the Next button. It runs after isInitializing is cleared.
                GeneralRequestHandler(AutoAction)
            End If

        Catch ex As Exception

            ' If anything above throws, the remaining setup is skipped and isInitializing stays
            ' True.
            CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)

        End Try

    End Sub

#End Region

#Region "Next Button"

    Private Sub btnNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNext.Click

        Try

            'push the button
            GeneralRequestHandler(AutoAction)

        Catch ex As Exception

            'error raised, free resource
            btnNext.Enabled = True
            ' Re-enable the controls before closing, so the form is not left locked while the
            ' crash file message is shown.
            btnNext.Text = strLanguage_ZStatisticsSelector(10)
            btnExit.Enabled = True
            gbInfo.Enabled = True
            gbReceiptsPath.Enabled = True
            gbReceiptTimePeriod.Enabled = True

            'create crush file
            CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)

            ' After any error from the request the form is closed; its FormClosing handler then
            ' updates the open-form counters.
            Me.Close()

        End Try

    End Sub

    Public Sub GeneralRequestHandler(Operation As String)

        Try

            ' Only database mode disables the UI and builds a report; with receipt files selected
            ' nothing happens here.
            If rdbDatabase.Checked Then

                'disable ui
                btnNext.Enabled = False
                btnExit.Enabled = False
                gbInfo.Enabled = False
                gbReceiptsPath.Enabled = False
                gbReceiptTimePeriod.Enabled = False
                gbZTimePeriod.Enabled = False

                'Initialise frmNewsheet to a new instance
                frmNewSheet = New frmZStatisticsSheet

                'load ZStatisticsSelector into strLanguage_ZStatisticsSelector
                ZStatisticsSelector_Language(Me)

                ' Several spellings map to each report; anything else shows an error and closes
                ' the form, and the lines after the Select still run on the closing form.
                Select Case Operation.ToLower
                    Case "general"
                        CaseGeneralDB()
                    Case "todaydatabase", "today database", "todaydb", "today db"
                        CaseTodayDB()
                    Case "total database", "totaldatabase", "total db", "totaldb"
                        CaseTotalDB()
                    Case "products database", "productsdatabase", "products db", "productsdb"
                        CaseProductDB()
                    Case "free products database", "freeproductsdatabase", "free products db", "freeproductsdb"
                        CaseFreeProductDB()
                    Case "order database", "orderdatabase", "order db", "orderdb"
                        CaseOrderDB()
                    Case Else
                        MsgBox(strLanguage_ZStatisticsSelector(65), MsgBoxStyle.Critical)
                        Me.Close()
                End Select

                ' Restore the UI after the report; the time period groups come back only when
                ' their checkbox is ticked, so a closed period stays locked.
                btnNext.Enabled = True
                btnNext.Text = strLanguage_ZStatisticsSelector(10)
                btnExit.Enabled = True
                gbInfo.Enabled = True
                gbReceiptsPath.Enabled = True
                If chkReceiptTimePeriod.Checked Then gbReceiptTimePeriod.Enabled = True
                If chkZTimePeriod.Checked Then gbZTimePeriod.Enabled = True

            ElseIf rdbReceiptfiles.Checked Then

            End If

        Catch ex As Exception

            CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)

            ' Cancel tells a caller using ShowDialog that no report was produced.
            Me.DialogResult = DialogResult.Cancel
            Me.Close()

        End Try

    End Sub


#End Region

End Class
