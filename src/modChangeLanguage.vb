''' <summary>
''' Localizes each of the program's forms. Each Sub reads a per-form language file, named
''' strLanguageFolders &amp; CurrentLanguage &amp; "\" &amp; form Name &amp; ".lng", through
''' ReadFile into a string array field on that form. It then copies numbered entries of that array
''' into control captions, the form title and some item lists. CurrentLanguage and
''' strLanguageFolders must be set before any of these Subs is called. About_Language also builds
''' part of its text from frmMain's menu captions, so it reads whatever captions frmMain holds at
''' that moment.
''' </summary>
Module modChangeLanguage
    'change language
    'Load Main language
    Public Sub Main_Language(ByVal frm As frmMain)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_Main, "ReadToEnd", False, 1)
            ' Lang is taken from the form's field after ReadFile returns, so it holds whatever
            ' ReadFile stored there. The numbers below are positions in that array, not line
            ' counts of any kind.
            Dim Lang() As String = frm.strLanguage_Main
            'Load language
            On Error Resume Next
            'menu file
            .mniFileMenu.Text = Lang(1)
            .mniSettings.Text = Lang(2)
            ' The Settings menu item and the Settings button share one entry, so one translation
            ' covers both.
            .cmdSettings.Text = Lang(2)
            .mniExit.Text = Lang(3)
            'Menu Help
            .mniHelpMenu.Text = Lang(4)
            .mniCredits.Text = Lang(5)
            .mniAbout.Text = Lang(6)
            .mniProgramsDir.Text = Lang(7)
            .btnExit.Text = Lang(8)
            .mniActionsMenu.Text = Lang(9)
            .mniEULA.Text = Lang(10)
            .mniDirectoriesMenu.Text = Lang(12)
            .mniDatabaseDir.Text = Lang(13)
            'Links
            .mniLinksMenu.Text = Lang(14)
            .mniProgramWebsite.Text = Lang(15)
            .mniRegistrationMenu.Text = Lang(18)
            .mniRegister.Text = Lang(19)
            .mniRevokeRegistration.Text = Lang(20)
            .mniProgrammerWebsite.Text = Lang(21)
            .mniShowPresentation.Text = Lang(22)
            .mniShowWelcomeScreen.Text = Lang(23)
            .mniDatabaseMaintenance.Text = Lang(24)
            .mniHelp.Text = Lang(25)
            .cmdHelp.Text = Lang(25)
            ' The same string is kept in the form's CommandsDefaultText property and also shown in
            ' txtCommands, so the form holds the localized default alongside the displayed text.
            .CommandsDefaultText = Lang(26)
            .txtCommands.Text = Lang(26)
            .cmdExpirationDate.Text = Lang(27)
            .mniShowExpirationDate.Text = Lang(27)
            .cmdGo.Text = Lang(28)
            'Change log Text
            .mniChangeLog.Text = Lang(29)
            .gbCommands.Text = Lang(30)
            .lblUnknownCmd.Text = Lang(31)
            .mniSuggestOrComplain.Text = Lang(32)
            .mniOpenSettingsFile.Text = Lang(33)
            .mniExtrasDir.Text = Lang(36)
            .mniLanguageDir.Text = Lang(37)
            .mniSettingsDir.Text = Lang(38)
            .mniSkinDir.Text = Lang(39)
            .mniCompanySite.Text = Lang(43)

            ' Runs after the captions above are assigned and before the link menu visibility is
            ' decided.
            UpdateTexts(frmMain)
            ' Inside this nested With, a leading dot refers to My.Settings, so the form's menus
            ' have to be named through frm explicitly.
            With My.Settings
                ' When all three website settings are empty, the empty branch changes nothing.
                ' Visibility is only ever set to True here, never False, so menus keep whatever
                ' visibility they already had.
                If .ProgrammeWebsite = "" AndAlso .ProgrammersWebsite = "" AndAlso .CompanyWebsite = "" Then
                Else
                    frm.mniLinksMenu.Visible = True
                    If .ProgrammeWebsite <> "" Then
                        frm.mniProgramWebsite.Visible = True
                    End If
                    If .ProgrammersWebsite <> "" Then
                        frm.mniProgrammerWebsite.Visible = True
                    End If
                    If .CompanyWebsite <> "" Then
                        frm.mniCompanySite.Visible = True
                    End If
                End If
            End With
            ' After the inner End With, a leading dot refers to frm again, so the frm. prefix here
            ' behaves the same as a bare dot.
            frm.mniZdir.Text = Lang(62)
            .btnLoadReceiptToDB.Text = Lang(65)
            .cmdLoadAllZs.Text = Lang(63)
            .gbFunctions.Text = Lang(66)
            .mniAlreadyLoadedZ.Text = Lang(71)
            ' Reuses entry 24, the same text given to the Database Maintenance menu item.
            .btnDatabaseMaintenance.Text = Lang(24)
            .cmdLastAutoload.Text = Lang(64)
            .btnStatZToday.Text = Lang(67)
            .btnGeneralStatistics.Text = Lang(75)
            .btnStatZTotal.Text = Lang(76)
            .btnServerStat.Text = Lang(77)
            .btnProductsStat.Text = Lang(79)
            .btnFreeProductStat.Text = Lang(80)
            .btnOrderStat.Text = Lang(81)
        End With
    End Sub
    'Load Settings language
    Public Sub Settings_Language(ByVal frm As frmSettings)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_Settings, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_Settings
            'Load language
            On Error Resume Next
            ' Entry 10 sets the window title, so titles do not sit at a fixed index across the
            ' language files.
            .Text = Lang(10)
            .cmdExit.Text = Lang(12)
            .cmdApply.Text = Lang(13)
            .gbCommands.Text = Lang(16)
            .cmdCurrent.Text = Lang(17)
            .cmdDefault.Text = Lang(18)
            .tpGeneral.Text = Lang(19)
            .lblLanguage.Text = Lang(20)
            .lblSkin.Text = Lang(23)
            .lblCheckForNewVersion.Text = Lang(24)
            .lblDBpass.Text = Lang(25)
            .lblDBtype.Text = Lang(26)
            .lblStartWithWin.Text = Lang(27)
            .lblAccessType.Text = Lang(28)
            .lblDelayTime.Text = Lang(29)
            .lblSecs.Text = Lang(30)
            .lblSplitDbEveryMonth.Text = Lang(31)
            .lblDBFile.Text = Lang(32)
            .lblShowStartupForm.Text = Lang(33)
            .tpDatabase.Text = Lang(34)
            .lblDatabaseTables.Text = Lang(35)
            ' Puts entry 3 into every TextBox and ComboBox that sits directly on a tab page, as a
            ' placeholder text. Controls nested deeper, for example inside a GroupBox on a page,
            ' are not reached by this loop. Labels are left alone, so the assignments after the
            ' loop are not overwritten.
            For i As Integer = 0 To frm.tcSettings.TabPages.Count - 1
                For Each ctrl As Control In frm.tcSettings.TabPages.Item(i).Controls
                    If TypeOf ctrl Is TextBox Then
                        DirectCast(ctrl, TextBox).Text = Lang(3)  'Not set
                    ElseIf TypeOf ctrl Is ComboBox Then
                        DirectCast(ctrl, ComboBox).Text = Lang(3)  'Not set
                    End If
                Next
            Next
            ' These labels come after the placeholder loop; because the loop skips labels, their
            ' text stays as set here.
            .lblReceiptsPath.Text = Lang(55)
            .lblRemZPath.Text = Lang(47)
            .lblMoveZAfterLoad.Text = Lang(51)
            .chkAutoLoad.Text = Lang(49)
            .lblUseTimePeriod.Text = Lang(50)
            .lblShowFormOnAutoload.Text = Lang(52)
            .lblAlreadyLoadedZpath.Text = Lang(48)
            .tpLoadToDatabase.Text = Lang(53)
            .lblAlwaysIgnoreUploadedFiles.Text = Lang(54)
            'reports
            .tpReports.Text = Lang(56)
            .lblCurrency.Text = Lang(57)
            .lblPOSType.Text = Lang(58)
        End With
    End Sub
    Public Sub About_Language(ByVal frm As frmAbout)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_About, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_About
            'about credits
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & "_Textbox.lng", frm.txtCredits, "ReadToEnd", False, 1, False)
            'Load language
            On Error Resume Next
            ' Both ReadFile calls run before On Error Resume Next. The second one writes the
            ' credits file into txtCredits, and the credits assignment below then builds on that
            ' content.
            .lblAssemblyName.Text = Lang(1)
            .lblCompanyName.Text = Lang(2)
            .lblCopyright.Text = Lang(3)
            .lblDirectoryPath.Text = Lang(4)
            .lblProductName.Text = Lang(5)
            .lblTitle.Text = Lang(6)
            .lblVersion.Text = Lang(7)
            .lblWorkingSet.Text = Lang(8)
            .lblHash.Text = Lang(9)
            .lblUser.Text = Lang(10)
            .Text = Lang(12)
            ' Builds a heading line and puts it in front of the file text. The line is entry 15,
            ' then the Help menu caption, then entry 17, then the Credits menu caption, then entry
            ' 16, then a newline. The captions are taken from frmMain after RemMniHotLetter, so
            ' they show frmMain's current language only if Main_Language has already run.
            .txtCredits.Text = Lang(15) & RemMniHotLetter(frmMain.mniHelpMenu) & Lang(17) & RemMniHotLetter(frmMain.mniCredits) & Lang(16) & vbNewLine & .txtCredits.Text
            .cmdExit.Text = Lang(20)
            .lblLicense.Text = Lang(21)
            .lblTrademark.Text = Lang(22)
        End With
    End Sub
    Public Sub Presentation_Language(ByVal frm As frmPresentation)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_Presentation, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_Presentation
            'Load language
            On Error Resume Next
            .btnNext.Text = Lang(1)
            .btnExit.Text = Lang(2)
            .btnPrevious.Text = Lang(6)
            ' The title comes from the form's MeText property rather than from the array.
            .Text = .MeText
            ' Sets the global presentation folder to the current language's "Presentation"
            ' subfolder, with a trailing backslash so a file name can be appended directly.
            strPresentation = strLanguageFolders & CurrentLanguage & "\Presentation\"
        End With
    End Sub
    Public Sub FirstTime_Language(ByVal frm As frmFirstTime)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_FirstTime, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_FirstTime
            'Load language
            On Error Resume Next
            .Text = Lang(1)
            .btnNext.Text = Lang(2)
            ' Unlike the extra reads in the About and Register Subs, this second ReadFile runs
            ' after On Error Resume Next, so an exception from it is skipped. The welcome text
            ' comes from the form's "_txtInfo.lng" file.
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & "_txtInfo.lng", frm.txtWelcome, "ReadToEnd", False, 1, False)
        End With
    End Sub
    Public Sub Typebox_Language(ByVal frm As dlgTypeBox)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_Typebox, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_Typebox
            'Load language
            On Error Resume Next
            ' Only the two dialog buttons are localized. Their entries start at 4.
            .OK_Button.Text = Lang(4)
            .Cancel_Button.Text = Lang(5)
        End With
    End Sub
    Public Sub SkinCreator_Language(ByVal frm As frmSkinCreator)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_SkinCreator, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_SkinCreator
            'Load language
            On Error Resume Next
            ' Entry numbers here follow the order of the controls, 1 through 17, with the control
            ' image label at 26.
            .Text = Lang(1)
            .gbSkins.Text = Lang(2)
            .gbItems.Text = Lang(3)
            .lblSelForm.Text = Lang(4)
            .lblSelControl.Text = Lang(5)
            .gbActions.Text = Lang(6)
            .lblSplashScreenImage.Text = Lang(7)
            .lblImage.Text = Lang(8)
            .lblBigImage.Text = Lang(9)
            .lblForeColour.Text = Lang(10)
            .lblBackColour.Text = Lang(11)
            .gbCommands.Text = Lang(12)
            .btnNewSkin.Text = Lang(13)
            .btnRename.Text = Lang(14)
            .btnDelSkin.Text = Lang(15)
            .btnApply.Text = Lang(16)
            .btnClose.Text = Lang(17)
            .lblCtrlImage.Text = Lang(26)
        End With
    End Sub

    Public Sub Register_Language(ByVal frm As frmRegister)
        With frmRegister
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frmRegister.Name & ".lng", frmRegister.strLanguage_Register, "ReadToEnd", False, 1)
            Dim Lang() As String = frmRegister.strLanguage_Register
            'assurance
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frmRegister.Name & "_Assurance.lng", frmRegister.txtAssurance, "ReadToEnd", False, 1, False)
            'Load language
            On Error Resume Next
            ' The title is entry 10 and is assigned before entries 1 to 4. Order does not matter
            ' here because each statement sets a different control. The assurance text is read
            ' from "_Assurance.lng" into txtAssurance before errors are suppressed.
            .Text = Lang(10)
            .lblAccName.Text = Lang(1)
            .lblRegCode.Text = Lang(2)
            .btnCancel.Text = Lang(3)
            .btnRegister.Text = Lang(4)
            .lblEdition.Text = Lang(11)
            .lblStreetAddress.Text = Lang(18)
            .lblZipCode.Text = Lang(19)
            .lblCity.Text = Lang(20)
            .lblEmail.Text = Lang(30)
            .lblCountry.Text = Lang(31)
            .lblLandline.Text = Lang(32)
            .lblMobile.Text = Lang(33)
            .lblAlreadyRegistered.Text = Lang(34)
        End With
    End Sub
    Public Sub frmHelp_Language(ByVal frm As frmHelp)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_frmHelp, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_frmHelp
            'Load language
            On Error Resume Next
            ' Four captions are taken straight from entries 1 to 4.
            .Text = Lang(1)
            .btnClose.Text = Lang(2)
            .lblCommands.Text = Lang(3)
            .lblUsage.Text = Lang(4)
        End With
    End Sub
    Public Sub DatabaseMaintenance_Language(ByVal frm As frmDatabaseMaintenance)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_DatabaseMaintenance, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_DatabaseMaintenance
            'Load language
            On Error Resume Next
            ' Entries 1 to 6 map in order to the title, the exit button, the options group and the
            ' three maintenance buttons.
            .Text = Lang(1)
            .btnExit.Text = Lang(2)
            .gbMaintenanceOptions.Text = Lang(3)
            .btnClearAll.Text = Lang(4)
            .btnClearSingleTable.Text = Lang(5)
            .btnCompactDB.Text = Lang(6)
        End With
    End Sub
    Public Sub SuggestionAndComplaint_Language(ByVal frm As frmSuggestionAndComplaint)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_SuggestionAndComplaint, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_SuggestionAndComplaint
            'Load language
            On Error Resume Next
            .Text = Lang(1)
            .lblInfo.Text = Lang(2)
            .gbInformation.Text = Lang(3)
            .lblType.Text = Lang(4)
            'type
            .lstType.Clear()
            ' The list is cleared just above, so calling this Sub again replaces the items instead
            ' of appending duplicates. Add order fixes the positions: Lang(5) is item 0, Lang(6)
            ' item 1 and Lang(7) item 2.
            .lstType.Add(Lang(5))
            .lstType.Add(Lang(6))
            .lstType.Add(Lang(7))
            ' The combo box is bound to lstType after the list has been refilled, so it shows
            ' these three localized items.
            .cbType.DataSource = .lstType
            .lblCategory.Text = Lang(8)
            '1st category
            .lstFirstCategory.Clear()
            ' Both category lists start with Lang(5), the same first entry as the type list, and
            ' both end with Lang(11). Their positions follow Add order, so Lang(9) is item 1 of
            ' the first list.
            .lstFirstCategory.Add(Lang(5))
            .lstFirstCategory.Add(Lang(9))
            .lstFirstCategory.Add(Lang(10))
            .lstFirstCategory.Add(Lang(11))
            '2nd category
            .lstSecondCategory.Clear()
            ' Seven items: Lang(5), entries 12 to 16, then Lang(11) at position 6.
            .lstSecondCategory.Add(Lang(5))
            .lstSecondCategory.Add(Lang(12))
            .lstSecondCategory.Add(Lang(13))
            .lstSecondCategory.Add(Lang(14))
            .lstSecondCategory.Add(Lang(15))
            .lstSecondCategory.Add(Lang(16))
            .lstSecondCategory.Add(Lang(11))

            .lblName.Text = Lang(17)
            .lblEmail.Text = Lang(18)
            .gbMessage.Text = Lang(19)
            .btnCancel.Text = Lang(20)
            .btnNext.Text = Lang(21)
        End With
    End Sub
    Public Sub PleaseWait_Language(ByVal frm As frmPleaseWait)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_PleaseWait, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_PleaseWait
            'Load language
            On Error Resume Next
            ' The only localized text on this form is the waiting message, entry 1.
            .lblPleaseWait.Text = Lang(1)
        End With
    End Sub
    Public Sub LoadReceiptToDB_Language(ByVal frm As frmLoadReceiptToDB)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_LoadReceiptToDB, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_LoadReceiptToDB
            'Load language
            On Error Resume Next
            'gbInfo
            .gbInfo.Text = Lang(1)
            ' Entry numbering matches this form's own file. Entries 10 and 12 to 20 are not read
            ' here.
            .lblStoreNum.Text = Lang(2)
            .lblBoxNum.Text = Lang(3)
            .lblZlvl.Text = Lang(4)
            .chkTimePeriod.Text = Lang(5)
            .lblFromDate.Text = Lang(6)
            .lblToDate.Text = Lang(7)
            'gbReceiptsPath
            .gbReceiptsPath.Text = Lang(8)
            .btnBrowse.Text = Lang(9)
            .btnExit.Text = Lang(11)
            ' The yes/no radio button captions come from entries 21 and 22, and the label they
            ' belong to from entry 23.
            .rdbYesRemPath.Text = Lang(21)
            .rdbNoRemPath.Text = Lang(22)
            .lblRemPath.Text = Lang(23)
            .btnRestoreZsPath.Text = Lang(25)
            'gbSettings
            .gbSettings.Text = Lang(27)
            .lblMoveZtoTranfered.Text = Lang(28)
            .rdbYesMoveZ.Text = Lang(29)
            .rdbNoMoveZ.Text = Lang(30)
            .btnRefresh.Text = Lang(38)
            .lblDBtype.Text = Lang(39)
            .lblOverallProgress.Text = Lang(40)
            .lblFileProgress.Text = Lang(41)
            .btnClearDatabase.Text = Lang(45)
            ' The highest index used here is 65, so this form's file needs at least 66 entries for
            ' every caption to change.
            .lblCurrentlyWorkingOn.Text = Lang(65)
        End With
    End Sub
    Public Sub ZStatisticsSelector_Language(ByVal frm As frmZStatisticsSelector)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_ZStatisticsSelector, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_ZStatisticsSelector
            'Load language
            On Error Resume Next
            'gbInfo
            .gbInfo.Text = Lang(1)
            .chkReceiptTimePeriod.Text = Lang(5)
            .lblReceiptFromDate.Text = Lang(6)
            ' The receipt and Z date ranges share entries 6 and 7, so both "from" labels and both
            ' "to" labels read the same.
            .lblZFromDate.Text = Lang(6)
            .lblReceiptToDate.Text = Lang(7)
            .lblZToDate.Text = Lang(7)
            'gbReceiptsPath
            .gbReceiptsPath.Text = Lang(8)
            .rdbDatabase.Text = Lang(9)
            .rdbReceiptfiles.Text = Lang(21)
            .btnExit.Text = Lang(11)
            .chkZTimePeriod.Text = Lang(22)
            .btnRestoreZsPath.Text = Lang(25)
            .btnRefresh.Text = Lang(38)
            .lblCustomerCard.Text = Lang(39)
            .gbSource.Text = Lang(60)
            .lblSingleValue.Text = Lang(81)
            .lblValueRange.Text = Lang(83)
            .chkExceptFor.Text = Lang(107)
            .btnDelCustomisationItem.Text = Lang(121)
            .lblCustomisationItem.Text = Lang(97)
            .btnAddCustomisationItem.Text = Lang(94)
            .lblCustomisationPreferences.Text = Lang(92)
            ' Cleared before refilling, so repeated calls do not accumulate duplicate entries.
            .lstCustomisationItems.Clear()
            ' The 14 items are added in a mixed index order. Positions follow Add order, not entry
            ' numbers: Lang(2) is item 0, Lang(34) is item 3, Lang(102) is item 4 and Lang(85) is
            ' item 13.
            .lstCustomisationItems.Add(Lang(2))
            .lstCustomisationItems.Add(Lang(3))
            .lstCustomisationItems.Add(Lang(4))
            .lstCustomisationItems.Add(Lang(34))
            .lstCustomisationItems.Add(Lang(102))
            .lstCustomisationItems.Add(Lang(23))
            .lstCustomisationItems.Add(Lang(27))
            .lstCustomisationItems.Add(Lang(28))
            .lstCustomisationItems.Add(Lang(29))
            .lstCustomisationItems.Add(Lang(30))
            .lstCustomisationItems.Add(Lang(32))
            .lstCustomisationItems.Add(Lang(101))
            .lstCustomisationItems.Add(Lang(33))
            .lstCustomisationItems.Add(Lang(85))
        End With
    End Sub
    Public Sub ZStatisticsSheet_Language(ByVal frm As frmZStatisticsSheet)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_ZStatisticsSheet, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_ZStatisticsSheet
            'Load language
            On Error Resume Next
            .Text = Lang(1)
            ' Each counter label gets its caption with "0" appended, so it shows the caption
            ' followed by a zero count when this Sub runs.
            .lblMoneySum.Text = Lang(5) & "0"
            .lblSelectedCells.Text = Lang(6) & "0"
            .lblSelectedRows.Text = Lang(7) & "0"
            .lblRowsCount.Text = Lang(12) & "0"
            .lblColumnsCount.Text = Lang(13) & "0"
            .lblCurRow.Text = Lang(14) & "0"
            .lblCurColumn.Text = Lang(15) & "0"
        End With
    End Sub
    Public Sub Waiters_Language(ByVal frm As frmWaiters)
        With frm
            'load language into cache
            ReadFile(strLanguageFolders & CurrentLanguage & "\" & frm.Name & ".lng", frm.strLanguage_Waiters, "ReadToEnd", False, 1)
            Dim Lang() As String = frm.strLanguage_Waiters
            'Load language
            On Error Resume Next
            ' Entries 2 to 25 are not read here. The captions start at entry 26, apart from the
            ' title in entry 1.
            .Text = Lang(1)
            .lblMessageEditingDisabled.Text = Lang(26)
            .rdbDatabase.Text = Lang(27)
            .lblWaiterID.Text = Lang(28)
            .lblBreakTime.Text = Lang(29)
            .lblBeginTime.Text = Lang(30)
            .lblEndtime.Text = Lang(31)
            .lblModifiedOn.Text = Lang(32)
            .rdbStatistics.Text = Lang(33)
            .lblStatWaiterID.Text = Lang(34)
            .lblStatFromDate.Text = Lang(35)
            .lblStatToDate.Text = Lang(36)
            .btnClose.Text = Lang(37)
            .btnShowStatistics.Text = Lang(38)
        End With
    End Sub
End Module
