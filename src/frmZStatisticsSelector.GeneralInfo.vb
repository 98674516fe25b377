' Builds the header section of a statistics report in the shared dtReport table. It adds the
' company name and address, then the period covered by the purchased products' modify dates, and,
' when any filter is active, a list of the filter values that were applied. Each filter is
' switched on by a non-empty glbPurch string and described by three parallel lists indexed by
' filter position: lstCustomisationSingleValue, lstCustomisationValueRange and
' lstCustomisationExceptFor. A single value other than -1 takes priority over a range string for
' the same filter, and the except flag chooses between the normal and the exception wording.
' Labels come from the strLanguage_ZStatisticsSelector text table, and range strings are parsed by
' isNumRangeReturned.
Imports OleDb = System.Data.OleDb
Imports SQL = System.Data.SqlClient

Partial Public Class frmZStatisticsSelector
    Inherits Form

    ''' <summary>
    ''' Appends rows to dtReport, so PurchProducts and the customisation lists must be filled before
    ''' it is called. StoreNum defaults to -1, and only then is the store filter row written. Any
    ''' other value skips that row, but the store filter can still open the selected-values section
    ''' through the outer condition below.
    ''' </summary>
    Private Sub ApplyGeneralInfo(Optional ByVal StoreNum As Integer = -1)
        ' The two columns are created before any row is built, because drLine(0) and drLine(1)
        ' further down index into them directly; this call has to stay ahead of every row.
        AddColumnsToDatatable(dtReport, 2)

        ' Company info
        AddRowToDatatable(dtReport, "", "", UserName)
        ' Address rows follow the name in a fixed order, so the company block always reads name,
        ' street, then postal line.
        AddRowToDatatable(dtReport, "", "", UserStreetAddress)
        ' Zip code and city share one row, joined by a single space; for example, a zip code of
        ' 1234 and a city named Town give the value "1234 Town".
        AddRowToDatatable(dtReport, "", "", UserZipCode & " " & UserCity)

        ' The earliest and latest ModifyPDate over every purchased-product row give the reporting
        ' period. Both lookups scan the same rows, so the period reflects exactly the rows
        ' PurchProducts holds when this runs.
        Dim minModPDate As Date = PurchProducts.Select(Function(x) x("ModifyPDate")).Min
        Dim maxModPDate As Date = PurchProducts.Select(Function(x) x("ModifyPDate")).Max

        ' The period row is built directly instead of through AddRowToDatatable, so the label
        ' lands in column 0 and the date text in column 1 of a fresh detached row.
        drLine = dtReport.NewRow
        ' The label is taken from the language table, so the row follows the current user language
        ' like every other label here.
        drLine(0) = strLanguage_ZStatisticsSelector(48)
        ' Dates are compared by their short-date text, which ignores the time of day. Purchases at
        ' 09:00 and 17:30 on the same day compare equal and produce one date, while purchases on
        ' different days produce a range.
        If minModPDate.ToShortDateString = maxModPDate.ToShortDateString Then
            ' A single-day period shows just that one date, with no separator.
            drLine(1) = minModPDate.ToShortDateString
        Else
            ' For a minimum on one day and a maximum three days later, the value is the two short
            ' dates joined by " - ".
            drLine(1) = minModPDate.ToShortDateString & " - " & maxModPDate.ToShortDateString
        End If
        ' The row becomes part of the report only here; until Add is called it exists detached
        ' from dtReport.
        dtReport.Rows.Add(drLine)

        ' If default setting group(System Selected Data) is selected  and all values are applied and normal or 
        ' if all or only some values are sent from another form (Daily, Weekly, Monthly Sheets) 
        If (glbPurchStoreNum <> String.Empty AndAlso _
            (lstCustomisationSingleValue(0) <> -1 OrElse lstCustomisationValueRange(0) <> "")) OrElse _
        (glbPurchCashRegisterNum <> String.Empty AndAlso _
            (lstCustomisationSingleValue(1) <> -1 OrElse lstCustomisationValueRange(1) <> "")) OrElse _
        (glbPurchZlvl <> String.Empty AndAlso _
            (lstCustomisationSingleValue(2) <> -1 OrElse lstCustomisationValueRange(2) <> "")) OrElse _
        (glbPurchZNum <> String.Empty AndAlso _
            (lstCustomisationSingleValue(3) <> -1 OrElse lstCustomisationValueRange(3) <> "")) OrElse _
        (glbPurchVAT <> String.Empty AndAlso _
            (lstCustomisationSingleValue(5) <> -1 OrElse lstCustomisationValueRange(5) <> "")) OrElse _
        (glbPurchPaymentMethod <> String.Empty AndAlso _
            (lstCustomisationSingleValue(6) <> -1 OrElse lstCustomisationValueRange(6) <> "")) OrElse _
        (glbPurchCustomerAcc <> String.Empty AndAlso _
            (lstCustomisationSingleValue(7) <> -1 OrElse lstCustomisationValueRange(7) <> "")) OrElse _
        (glbPurchTable <> String.Empty AndAlso _
            (lstCustomisationSingleValue(11) <> -1 OrElse lstCustomisationValueRange(11) <> "")) OrElse _
        (glbPurchWaiter <> String.Empty AndAlso _
            (lstCustomisationSingleValue(8) <> -1 OrElse lstCustomisationValueRange(8) <> "")) OrElse _
        (glbPurchMagneticKey <> String.Empty AndAlso _
            (lstCustomisationSingleValue(9) <> -1 OrElse lstCustomisationValueRange(9) <> "")) OrElse _
        (glbPurchFreeProdID <> String.Empty AndAlso _
            (lstCustomisationSingleValue(10) <> -1 OrElse lstCustomisationValueRange(10) <> "")) OrElse _
        (glbPurchDiscountID <> String.Empty AndAlso _
            (lstCustomisationSingleValue(12) <> -1 OrElse lstCustomisationValueRange(12) <> "")) OrElse _
        (glbPurchProductID <> String.Empty AndAlso _
            (lstCustomisationSingleValue(4) <> -1 OrElse lstCustomisationValueRange(4) <> "")) OrElse _
        (glbPurchOrderSN <> String.Empty AndAlso _
            (lstCustomisationValueRange(13) <> "")) OrElse _
        (glbPurchCustomerCard <> String.Empty AndAlso (CustomerCardSelectedIndex <> 0)) Then

            ' Reached only when at least one filter is both switched on by its glbPurch string and
            ' has a value, meaning a single value other than -1 or a non-empty range string. The
            ' order serial number is tested on its range only, and the customer card on
            ' CustomerCardSelectedIndex differing from 0. One empty line separates the company
            ' block and period from the selected-values section.
            AddLinesToDatatable(dtReport, 1)

            ' The header is written once for the whole section. The per-filter rows that follow
            ' appear in the fixed order of the blocks below, not in list index order.
            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(117)) 'Selected Values Header

            ' if store filter is applied and normal (non-unicum) and (all or only some values are sent from another form (Daily, Weekly, Monthly Sheets)) 
            If StoreNum = -1 AndAlso glbPurchStoreNum <> String.Empty Then
                ' Store filter, list position 0. The exception check comes first, so a flagged
                ' single value gets the exception label and an unflagged single value gets the
                ' plain one. Only when the single value is -1 is the range string consulted.
                If lstCustomisationSingleValue(0) <> -1 AndAlso lstCustomisationExceptFor(0) = True Then
                    ' The single value is printed with ToString, so the row shows the stored
                    ' number itself.
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(122), lstCustomisationSingleValue(0).ToString) 'Exception to store number 
                ElseIf lstCustomisationSingleValue(0) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(123), lstCustomisationSingleValue(0).ToString) 'Store number
                ElseIf lstCustomisationValueRange(0) <> "" Then
                    ' Both bounds start at 0. They are read back from the variables handed to
                    ' isNumRangeReturned and used only when that call returns True.
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer


                    If isNumRangeReturned(lstCustomisationValueRange(0), numValueFrom, numValueTo) = True Then

                        ' For ranges, normal and exception rows share one label, and only the
                        ' signs around the bounds change. With bounds 5 and 10, the exception form
                        ' is "<5", then the text at table index 80, then ">10"; the normal form
                        ' below is ">5", the same text, then "<10".
                        If lstCustomisationExceptFor(0) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(124), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to Store number interval
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(124), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Store number interval
                        End If

                    Else
                        ' A range string that isNumRangeReturned cannot parse produces a critical
                        ' message box followed by a close of the form. The same handling repeats
                        ' in every range filter below.
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' Cash register filter, list position 1. Unlike the store block it does not depend on
            ' StoreNum, so it is written whenever its glbPurch string is set. The priority is the
            ' same: exception single value, plain single value, then range.
            If glbPurchCashRegisterNum <> String.Empty Then
                If lstCustomisationSingleValue(1) <> -1 AndAlso lstCustomisationExceptFor(1) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(125), lstCustomisationSingleValue(1).ToString) 'Exception to Cash register number
                ElseIf lstCustomisationSingleValue(1) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(126), lstCustomisationSingleValue(1).ToString) 'Cash register number 
                ElseIf lstCustomisationValueRange(1) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer


                    ' The bounds are only meaningful after a True result; a False result leads to
                    ' the error branch instead of a row.
                    If isNumRangeReturned(lstCustomisationValueRange(1), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(1) = True Then
                            ' The exception range reuses the interval label 127 and differs from
                            ' the normal range only in the reversed comparison signs.
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(127), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to Cash register number range
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(127), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Cash register number interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' Z-level filter, list position 2, with labels 128 for the exception, 129 for the
            ' plain value and 130 for both range forms.
            If glbPurchZlvl <> String.Empty Then
                If lstCustomisationSingleValue(2) <> -1 AndAlso lstCustomisationExceptFor(2) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(128), lstCustomisationSingleValue(2).ToString) 'Exception to Z-level
                ElseIf lstCustomisationSingleValue(2) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(129), lstCustomisationSingleValue(2).ToString) 'Z-level
                ElseIf lstCustomisationValueRange(2) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer


                    ' An empty range string never reaches this parse, because the ElseIf above
                    ' requires a non-empty value first.
                    If isNumRangeReturned(lstCustomisationValueRange(2), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(2) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(130), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to Z-level range
                        Else

                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(130), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Z-level interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' Z-number filter, list position 3, following the same single, exception and range
            ' order as the filters above.
            If glbPurchZNum <> String.Empty Then
                If lstCustomisationSingleValue(3) <> -1 AndAlso lstCustomisationExceptFor(3) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(131), lstCustomisationSingleValue(3).ToString) 'Exception to Z-number
                ElseIf lstCustomisationSingleValue(3) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(132), lstCustomisationSingleValue(3).ToString) 'Z-number
                ElseIf lstCustomisationValueRange(3) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer

                    ' The parsed bounds are concatenated into the text, so they appear as plain
                    ' integers with no padding or separators.
                    If isNumRangeReturned(lstCustomisationValueRange(3), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(3) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(133), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to Z-number range
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(133), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Z-number interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If


            ' VAT filter, list position 5. Position 4 belongs to the product number filter, which
            ' is written last, so the report order differs from the list order.
            If glbPurchVAT <> String.Empty Then
                If lstCustomisationSingleValue(5) <> -1 AndAlso lstCustomisationExceptFor(5) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(134), lstCustomisationSingleValue(5).ToString) 'Exception to VAT
                ElseIf lstCustomisationSingleValue(5) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(135), lstCustomisationSingleValue(5).ToString) 'VAT
                ElseIf lstCustomisationValueRange(5) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer

                    ' A VAT range is parsed into Integer bounds like every other numeric filter,
                    ' so it is shown as whole numbers only.
                    If isNumRangeReturned(lstCustomisationValueRange(5), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(5) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(136), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to VAT range
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(136), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'VAT interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' Payment method filter, list position 6. Single values are printed with ToString, so
            ' the row shows the stored number rather than a method name.
            If glbPurchPaymentMethod <> String.Empty Then
                If lstCustomisationSingleValue(6) <> -1 AndAlso lstCustomisationExceptFor(6) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(137), lstCustomisationSingleValue(6).ToString) 'Exception to Payment method
                ElseIf lstCustomisationSingleValue(6) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(138), lstCustomisationSingleValue(6).ToString) 'Payment method
                ElseIf lstCustomisationValueRange(6) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer

                    ' A range with the except flag set is written with the reversed comparison
                    ' signs under label 139, the same label as the normal range.
                    If isNumRangeReturned(lstCustomisationValueRange(6), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(6) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(139), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to Payment method range
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(139), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Payment method interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' Customer account filter, list position 7, using labels 140, 141 and 142 for the
            ' exception, plain and range rows.
            If glbPurchCustomerAcc <> String.Empty Then
                If lstCustomisationSingleValue(7) <> -1 AndAlso lstCustomisationExceptFor(7) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(140), lstCustomisationSingleValue(7).ToString) 'Exception to Customer account
                ElseIf lstCustomisationSingleValue(7) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(141), lstCustomisationSingleValue(7).ToString) 'Customer account
                ElseIf lstCustomisationValueRange(7) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer


                    ' As in the other blocks, a single value set to anything but -1 prevents this
                    ' range branch from running even when a range string is also present.
                    If isNumRangeReturned(lstCustomisationValueRange(7), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(7) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(142), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to Customer account range
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(142), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Customer account interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' Table filter, list position 11. It is written before the waiter (8), magnetic key
            ' (9) and free product (10) filters, the same order the outer condition tests them in.
            If glbPurchTable <> String.Empty Then
                If lstCustomisationSingleValue(11) <> -1 AndAlso lstCustomisationExceptFor(11) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(143), lstCustomisationSingleValue(11).ToString) 'Exception to table
                ElseIf lstCustomisationSingleValue(11) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(144), lstCustomisationSingleValue(11).ToString) 'Table
                ElseIf lstCustomisationValueRange(11) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer


                    ' The bounds from this parse are used only inside this block; each block
                    ' declares its own pair, so values never carry over between filters.
                    If isNumRangeReturned(lstCustomisationValueRange(11), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(11) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(145), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to table range
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(145), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Table interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' Waiter filter, list position 8, written after the table filter, with labels 146, 147
            ' and 148.
            If glbPurchWaiter <> String.Empty Then
                If lstCustomisationSingleValue(8) <> -1 AndAlso lstCustomisationExceptFor(8) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(146), lstCustomisationSingleValue(8).ToString) 'Exception to Waiter
                ElseIf lstCustomisationSingleValue(8) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(147), lstCustomisationSingleValue(8).ToString) 'Waiter
                ElseIf lstCustomisationValueRange(8) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer


                    ' A parse failure here is reported with the same message index 100 used by
                    ' every other filter, so the message does not say which filter was malformed.
                    If isNumRangeReturned(lstCustomisationValueRange(8), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(8) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(148), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to Waiter range
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(148), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Waiter interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' Magnetic key filter, list position 9, following the same pattern with labels 149,
            ' 150 and 151.
            If glbPurchMagneticKey <> String.Empty Then
                If lstCustomisationSingleValue(9) <> -1 AndAlso lstCustomisationExceptFor(9) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(149), lstCustomisationSingleValue(9).ToString) 'Exception to Magnetic key
                ElseIf lstCustomisationSingleValue(9) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(150), lstCustomisationSingleValue(9).ToString) 'Magnetic key
                ElseIf lstCustomisationValueRange(9) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer

                    ' A range is written only after a True parse result; until then no row for
                    ' this filter exists.
                    If isNumRangeReturned(lstCustomisationValueRange(9), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(9) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(151), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to Magnetic key range
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(151), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Magnetic key interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' Free product ID filter, list position 10, with labels 152, 153 and 154.
            If glbPurchFreeProdID <> String.Empty Then
                If lstCustomisationSingleValue(10) <> -1 AndAlso lstCustomisationExceptFor(10) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(152), lstCustomisationSingleValue(10).ToString) 'Exception to Free product ID
                ElseIf lstCustomisationSingleValue(10) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(153), lstCustomisationSingleValue(10).ToString) 'Free product ID
                ElseIf lstCustomisationValueRange(10) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer

                    ' The exception flag is checked only after a successful parse, so it decides
                    ' the signs and never whether the row appears.
                    If isNumRangeReturned(lstCustomisationValueRange(10), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(10) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(154), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to Free product ID range
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(154), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Free product ID interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' Discount ID filter, list position 12, with labels 155, 156 and 157.
            If glbPurchDiscountID <> String.Empty Then
                If lstCustomisationSingleValue(12) <> -1 AndAlso lstCustomisationExceptFor(12) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(155), lstCustomisationSingleValue(12).ToString) 'Exception to Discount ID
                ElseIf lstCustomisationSingleValue(12) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(156), lstCustomisationSingleValue(12).ToString) 'Discount ID
                ElseIf lstCustomisationValueRange(12) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer

                    ' As elsewhere, a True parse fills both bounds, which then appear as From and
                    ' To in the text, in that order.
                    If isNumRangeReturned(lstCustomisationValueRange(12), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(12) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(157), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to Discount ID range
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(157), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Discount ID interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' Product number filter, list position 4. It is written last among the numeric filters
            ' even though its list position is low.
            If glbPurchProductID <> String.Empty Then
                If lstCustomisationSingleValue(4) <> -1 AndAlso lstCustomisationExceptFor(4) = True Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(158), lstCustomisationSingleValue(4).ToString) 'Exception to Product number
                ElseIf lstCustomisationSingleValue(4) <> -1 Then
                    AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(159), lstCustomisationSingleValue(4).ToString) 'Product number
                ElseIf lstCustomisationValueRange(4) <> "" Then
                    Dim numValueFrom As Integer
                    Dim numValueTo As Integer

                    ' Product ranges use label 160 for both forms, with the signs around the
                    ' bounds carrying the exception meaning.
                    If isNumRangeReturned(lstCustomisationValueRange(4), numValueFrom, numValueTo) = True Then

                        If lstCustomisationExceptFor(4) = True Then
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(160), _
                                              "<" & numValueFrom & strLanguage_ZStatisticsSelector(80) & ">" & numValueTo) 'Exception to Product number range
                        Else
                            AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(160), _
                                              ">" & numValueFrom & strLanguage_ZStatisticsSelector(80) & "<" & numValueTo) 'Product number interval
                        End If

                    Else
                        MsgBox(strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical) ' Incorrect format for selection
                        Me.Close()
                    End If
                End If
            End If

            ' The order serial number filter has no single-value or exception form. Its range
            ' string is printed exactly as stored and is never passed to isNumRangeReturned, so
            ' this block cannot raise the format error.
            If glbPurchOrderSN <> String.Empty AndAlso Not lstCustomisationValueRange(13) = "" Then
                AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(84), lstCustomisationValueRange(13)) 'Serial Number

            End If

            ' The customer card row requires an index other than both -1 and 0, so index 0 counts
            ' as no selection. The outer condition excludes only 0, so an index of -1 can open the
            ' section without adding a row here.
            If glbPurchCustomerCard <> String.Empty AndAlso CustomerCardSelectedIndex <> -1 AndAlso Not CustomerCardSelectedIndex = 0 Then
                ' The printed text comes from the combo box's current SelectedItem, not from the
                ' stored index, so cbCustomerCard must still show the selection the report was
                ' built from when this runs.
                AddRowToDatatable(dtReport, strLanguage_ZStatisticsSelector(104), cbCustomerCard.SelectedItem.ToString) 'Customer card
            End If

        End If

    End Sub

End Class
