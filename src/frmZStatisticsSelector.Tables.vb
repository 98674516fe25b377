Imports System.Data.OleDb

Partial Public Class frmZStatisticsSelector
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds and runs the six SELECT statements for purchases, deletions, returns, products,
    ''' customers and discounts, then fills each dataset and its row count and row query. StoreNum
    ''' left at -1 takes the store filter from customisation slot 0. Any other value forces an exact
    ''' store match on the four transaction tables.
    ''' </summary>
    Private Sub ConnectToDatabasesAndLoadTables(Optional ByVal StoreNum As Integer = -1)

        ' Every step from closing the old connection to the last Fill runs inside this one Try. An
        ' exception at any point, whether from Open, a table-name lookup or a malformed SELECT,
        ' skips all later steps and goes straight to the handler at the bottom, which sets Abort
        ' and closes the form.
        Try
            'Close MainDB connection, if open
            Try
                ' ConnectionString can only be changed while the connection is closed, so any open
                ' connection from an earlier load is closed first. An error from Close is ignored
                ' so that a reload always goes ahead.
                OleDbConnection.Close()
            Catch ex As Exception
            End Try


            'Load list of table names
            Call LoadDatabaseTableNames()
            ' Both loaders run before any SELECT is built. By then DataBaseTables must hold at
            ' least six names, used as 0 purchases, 1 deletions, 2 returns, 3 products, 4
            ' customers and 5 discounts.
            Call LoadDatabaseTableItemsNames(Me.strLanguage_ZStatisticsSelector(108) + vbCrLf + Me.strLanguage_ZStatisticsSelector(109))

            'Load MainDB
            MainConnectionString = LoadDBConnectionString(DatabaseIDType, DataBaseFile, DataBasePass, dbSource, dbProvider)
            ' The connection string is rebuilt on every call, so a change of database file,
            ' password or provider takes effect on the next load.
            OleDbConnection.ConnectionString = MainConnectionString
            ' Open runs before any dataset is cleared. If the file, password or provider is wrong,
            ' the exception reaches the handler while the six datasets still hold the rows of the
            ' previous successful load.
            OleDbConnection.Open()

            'Look for each table
            PurchDataSet.Clear()
            ' The field list is joined straight onto "FROM" with no space between, so every
            ' Db...FieldsToSelect string has to end with a space or its last column name runs into
            ' the keyword. Each selection string starts out ending in " WHERE ", and every filter
            ' below appends "condition AND ". The trimming step after the filters is what turns
            ' this into a valid statement.
            PurchSelectionStr = "SELECT " + DbPurchFieldsToSelect + "FROM " + DataBaseTables(DataBaseTablesNum.TablePurchased) + " WHERE "
            ' Each dataset is cleared before its new query is built. Fill adds rows to the table
            ' it finds, so without the clear, rows from the previous filter would stay beside the
            ' new ones.
            DelDataSet.Clear()
            ' Deletions read DataBaseTables entry 1 with their own field list. The string gets the
            ' same " WHERE " tail whether or not a deletion filter follows, so the trimming
            ' section can treat all six strings the same way.
            DelSelectionStr = "SELECT " + DbDelFieldsToSelect + "FROM " + DataBaseTables(DataBaseTablesNum.TableDeleted) + " WHERE "
            ' The returns dataset is emptied here, before any filter is known. An exception later
            ' in the method therefore leaves it empty rather than holding stale rows.
            RetDataSet.Clear()
            ' Returns read DataBaseTables entry 2. Like purchases and deletions, this string
            ' receives store, register, Z and receipt filters further down.
            RetSelectionStr = "SELECT " + DbRetFieldsToSelect + "FROM " + DataBaseTables(DataBaseTablesNum.TableReturned) + " WHERE "
            ' Clearing the products dataset here means a failed load later in the method leaves no
            ' old product rows behind.
            ProdsDataSet.Clear()
            ' The products string is built in the same shape as the transaction strings, so the
            ' shared trimming pattern below can strip its unused " WHERE " like any other.
            ProdsSelectionStr = "SELECT " + DbProdsFieldsToSelect + "FROM " + DataBaseTables(DataBaseTablesNum.TableProducts) + " WHERE "
            ' The customers dataset is cleared before its query exists, in the same order as the
            ' other five.
            CustDataSet.Clear()
            ' Customers read DataBaseTables entry 4. Nothing below appends to this string before
            ' it is trimmed.
            CustSelectionStr = "SELECT " + DbCustFieldsToSelect + "FROM " + DataBaseTables(DataBaseTablesNum.TableCustomers) + " WHERE "
            ' The discounts dataset is cleared now and again just before its Fill. The discount
            ' query is the last one to run.
            DiscDataSet.Clear()
            ' The discount string is the only one that can grow after the trimming section: when
            ' no discount ID clause was added, the CurrentValidDiscountID condition is appended to
            ' it just before its Fill.
            DiscSelectionStr = "SELECT " + DbDiscFieldsToSelect + "FROM " + DataBaseTables(DataBaseTablesNum.TableDiscounts) + " WHERE "

            ' The store filter is the only one that can come from the caller instead of the
            ' customisation lists. Every filter after this If runs for both branches.
            If StoreNum = -1 Then

                'Store Num
                If glbPurchStoreNum <> String.Empty Then
                    ' Every numeric filter follows the same order on its slot. A single value
                    ' other than -1 wins over the range text, and ExceptFor turns "=" into "<>" or
                    ' the inclusive range into everything outside it. ExceptFor on its own, with
                    ' neither a value nor a range, adds nothing. The same slot is applied to each
                    ' table in turn. An empty column name means that table has no such column and
                    ' gets no clause.
                    If lstCustomisationSingleValue(0) <> -1 AndAlso lstCustomisationExceptFor(0) = True Then
                        ' With slot 0 holding 5 and ExceptFor set, this appends "col <> 5 AND ",
                        ' which keeps every store except 5. The value is joined with & and not
                        ' quoted, so the database compares the column as a number.
                        PurchSelectionStr = PurchSelectionStr + glbPurchStoreNum + " <> " & lstCustomisationSingleValue(0) & " AND "
                    ElseIf lstCustomisationSingleValue(0) <> -1 Then
                        ' Without ExceptFor the same value 5 gives "col = 5 AND ". Because -1
                        ' marks an empty slot, a store numbered -1 cannot be selected through the
                        ' single value.
                        PurchSelectionStr = PurchSelectionStr + glbPurchStoreNum + " = " & lstCustomisationSingleValue(0) & " AND "
                    ElseIf lstCustomisationValueRange(0) <> "" Then
                        ' ValFrom and ValTo are declared inside this branch. Each table's block
                        ' gets its own pair, and both start at 0 before isNumRangeReturned sets
                        ' them.
                        Dim ValFrom As Integer
                        Dim ValTo As Integer
                        ' isNumRangeReturned fills ValFrom and ValTo from the range text, and both
                        ' bounds are inclusive. With ValFrom 3 and ValTo 7, the except form adds
                        ' "( col < 3 OR col > 7 ) AND " and the normal form adds "col >= 3 AND col
                        ' <= 7 AND ". The OR pair is wrapped in parentheses so that the ANDs
                        ' joining the other filters cannot split it. Both bounds are Integer, so
                        ' ranges are whole numbers only.
                        If isNumRangeReturned(lstCustomisationValueRange(0), ValFrom, ValTo) = True Then
                            ' With ValFrom 2 and ValTo 4 and ExceptFor set, this keeps stores 1
                            ' and 5 but drops 2, 3 and 4. If the two bounds are equal, for example
                            ' 3 and 3, only store 3 is left out.
                            If lstCustomisationExceptFor(0) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchStoreNum + " < " & ValFrom & " OR " + glbPurchStoreNum + " > " & ValTo & " ) AND "
                            ' The two Ifs test ExceptFor separately rather than with Else.
                            ' ExceptFor is Boolean, so exactly one of them appends a clause. With
                            ' bounds 2 and 4 this one keeps stores 2, 3 and 4.
                            If lstCustomisationExceptFor(0) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchStoreNum + " >= " & ValFrom & " AND " + glbPurchStoreNum + " <= " & ValTo & " AND "
                        Else
                            ' Range text that cannot be parsed shows message 100 and closes the
                            ' form. No clause is added for this table in that case.
                            MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                            ' Close does not return from this method. The statements after this
                            ' block still run, so the deletion, discount and return store filters
                            ' are still built, just as they would be without the failed parse.
                            Me.Close()
                        End If
                    End If
                End If

                ' Deletions use the same slot 0 settings as purchases, so one store choice filters
                ' every transaction table alike.
                If glbDelStoreNum <> String.Empty Then
                    ' Deletions repeat the same four-way test on slot 0, in the same order. Only
                    ' the column name changes, so a store choice of 5 gives "col = 5 AND " on this
                    ' string too.
                    If lstCustomisationSingleValue(0) <> -1 AndAlso lstCustomisationExceptFor(0) = True Then
                        DelSelectionStr = DelSelectionStr + glbDelStoreNum + " <> " & lstCustomisationSingleValue(0) & " AND "
                    ElseIf lstCustomisationSingleValue(0) <> -1 Then
                        ' When ExceptFor is off and a single value is present, a filled range text
                        ' in slot 0 is ignored for deletions, just as it is for purchases.
                        DelSelectionStr = DelSelectionStr + glbDelStoreNum + " = " & lstCustomisationSingleValue(0) & " AND "
                    ElseIf lstCustomisationValueRange(0) <> "" Then
                        Dim ValFrom As Integer
                        Dim ValTo As Integer
                        ' The range text is parsed again for each table rather than reusing the
                        ' purchase bounds, so every table runs its own call to isNumRangeReturned.
                        If isNumRangeReturned(lstCustomisationValueRange(0), ValFrom, ValTo) = True Then
                            If lstCustomisationExceptFor(0) = True Then DelSelectionStr = DelSelectionStr + "( " + glbDelStoreNum + " < " & ValFrom & " OR " + glbDelStoreNum + " > " & ValTo & " ) AND "
                            If lstCustomisationExceptFor(0) = False Then DelSelectionStr = DelSelectionStr + glbDelStoreNum + " >= " & ValFrom & " AND " + glbDelStoreNum + " <= " & ValTo & " AND "
                        Else
                            ' Since each table parses slot 0 separately, range text that cannot be
                            ' read can bring up message 100 once for each transaction table that
                            ' has a store column, up to four times.
                            MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                            Me.Close()
                        End If
                    End If
                End If

                ' Discounts come third in the store group and returns last. Each table writes only
                ' its own string, so this order decides only the order in which messages for bad
                ' range text appear.
                If glbDiscStoreNum <> String.Empty Then
                    If lstCustomisationSingleValue(0) <> -1 AndAlso lstCustomisationExceptFor(0) = True Then
                        ' The discount store column uses the same "<>" form. A discount row is
                        ' kept only if its store differs from the slot 0 value.
                        DiscSelectionStr = DiscSelectionStr + glbDiscStoreNum + " <> " & lstCustomisationSingleValue(0) & " AND "
                    ElseIf lstCustomisationSingleValue(0) <> -1 Then
                        DiscSelectionStr = DiscSelectionStr + glbDiscStoreNum + " = " & lstCustomisationSingleValue(0) & " AND "
                    ElseIf lstCustomisationValueRange(0) <> "" Then
                        Dim ValFrom As Integer
                        Dim ValTo As Integer
                        ' On success the discount string gets the same inclusive or outside-range
                        ' form as purchases, written on the discount store column.
                        If isNumRangeReturned(lstCustomisationValueRange(0), ValFrom, ValTo) = True Then
                            If lstCustomisationExceptFor(0) = True Then DiscSelectionStr = DiscSelectionStr + "( " + glbDiscStoreNum + " < " & ValFrom & " OR " + glbDiscStoreNum + " > " & ValTo & " ) AND "
                            If lstCustomisationExceptFor(0) = False Then DiscSelectionStr = DiscSelectionStr + glbDiscStoreNum + " >= " & ValFrom & " AND " + glbDiscStoreNum + " <= " & ValTo & " AND "
                        Else
                            MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                            Me.Close()
                        End If
                    End If
                End If

                ' Returns are the last table in the store group. As in the others, an empty column
                ' name skips the whole block, including the range parse.
                If glbRetStoreNum <> String.Empty Then
                    If lstCustomisationSingleValue(0) <> -1 AndAlso lstCustomisationExceptFor(0) = True Then
                        ' With slot 0 holding 5 and ExceptFor set, returns from store 5 are left
                        ' out.
                        RetSelectionStr = RetSelectionStr + glbRetStoreNum + " <> " & lstCustomisationSingleValue(0) & " AND "
                    ElseIf lstCustomisationSingleValue(0) <> -1 Then
                        RetSelectionStr = RetSelectionStr + glbRetStoreNum + " = " & lstCustomisationSingleValue(0) & " AND "
                    ElseIf lstCustomisationValueRange(0) <> "" Then
                        Dim ValFrom As Integer
                        Dim ValTo As Integer
                        ' A failed parse here adds no store clause to the returns. Whatever
                        ' clauses the returns string already had are kept.
                        If isNumRangeReturned(lstCustomisationValueRange(0), ValFrom, ValTo) = True Then
                            If lstCustomisationExceptFor(0) = True Then RetSelectionStr = RetSelectionStr + "( " + glbRetStoreNum + " < " & ValFrom & " OR " + glbRetStoreNum + " > " & ValTo & " ) AND "
                            If lstCustomisationExceptFor(0) = False Then RetSelectionStr = RetSelectionStr + glbRetStoreNum + " >= " & ValFrom & " AND " + glbRetStoreNum + " <= " & ValTo & " AND "
                        Else
                            MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                            Me.Close()
                        End If
                    End If
                End If

            Else

                ' An explicit store number ignores slot 0 entirely: its single value, its range
                ' and ExceptFor. It is written as an equality on purchases, deletions, returns and
                ' discounts, each only when that table's column name is set, and never on
                ' products or customers.
                If glbRetStoreNum <> String.Empty Then RetSelectionStr = RetSelectionStr + glbRetStoreNum + " = " & StoreNum & " AND "
                ' With StoreNum 7 this gives "col = 7 AND " on the discounts. Any value other than
                ' -1 is written as it is, so a caller passing 0 filters for store 0.
                If glbDiscStoreNum <> String.Empty Then DiscSelectionStr = DiscSelectionStr + glbDiscStoreNum + " = " & StoreNum & " AND "
                ' Deletions get the same equality as purchases and discounts, so all four
                ' transaction strings select one store.
                If glbDelStoreNum <> String.Empty Then DelSelectionStr = DelSelectionStr + glbDelStoreNum + " = " & StoreNum & " AND "
                ' The purchases clause is written last in this branch. Each string is independent,
                ' so the order among these four lines has no effect on the SQL.
                If glbPurchStoreNum <> String.Empty Then PurchSelectionStr = PurchSelectionStr + glbPurchStoreNum + " = " & StoreNum & " AND "

            End If

            'Cash Register
            If glbPurchCashRegisterNum <> String.Empty Then
                ' Slot 1 is the cash register filter. It follows the store rules and is applied to
                ' purchases, deletions, discounts and returns, each only when that table's column
                ' name is set.
                If lstCustomisationSingleValue(1) <> -1 AndAlso lstCustomisationExceptFor(1) = True Then
                    ' Register 2 with ExceptFor gives "col <> 2 AND ". Because all clauses are
                    ' joined with AND, this keeps every other register of whatever stores the
                    ' store clause allows.
                    PurchSelectionStr = PurchSelectionStr + glbPurchCashRegisterNum + " <> " & lstCustomisationSingleValue(1) & " AND "
                ElseIf lstCustomisationSingleValue(1) <> -1 Then
                    ' Without ExceptFor this narrows purchases to one register, for example "col =
                    ' 2 AND ", on top of the store filter above.
                    PurchSelectionStr = PurchSelectionStr + glbPurchCashRegisterNum + " = " & lstCustomisationSingleValue(1) & " AND "
                ElseIf lstCustomisationValueRange(1) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' Slot 1's range text is parsed the same way as slot 0's, with inclusive
                    ' whole-number bounds.
                    If isNumRangeReturned(lstCustomisationValueRange(1), ValFrom, ValTo) = True Then
                        ' With ValFrom 1 and ValTo 3 and ExceptFor set, purchases from registers 1
                        ' to 3 are left out and all others kept.
                        If lstCustomisationExceptFor(1) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchCashRegisterNum + " < " & ValFrom & " OR " + glbPurchCashRegisterNum + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(1) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchCashRegisterNum + " >= " & ValFrom & " AND " + glbPurchCashRegisterNum + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Each table in the register group checks its own column name, not the purchases one.
            ' Deletions still get a register clause when purchases have no register column.
            If glbDelCashRegisterNum <> String.Empty Then
                If lstCustomisationSingleValue(1) <> -1 AndAlso lstCustomisationExceptFor(1) = True Then
                    DelSelectionStr = DelSelectionStr + glbDelCashRegisterNum + " <> " & lstCustomisationSingleValue(1) & " AND "
                ElseIf lstCustomisationSingleValue(1) <> -1 Then
                    ' Register 2 without ExceptFor gives "col = 2 AND " on the deletion string.
                    DelSelectionStr = DelSelectionStr + glbDelCashRegisterNum + " = " & lstCustomisationSingleValue(1) & " AND "
                ElseIf lstCustomisationValueRange(1) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(1), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(1) = True Then DelSelectionStr = DelSelectionStr + "( " + glbDelCashRegisterNum + " < " & ValFrom & " OR " + glbDelCashRegisterNum + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(1) = False Then DelSelectionStr = DelSelectionStr + glbDelCashRegisterNum + " >= " & ValFrom & " AND " + glbDelCashRegisterNum + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Discounts take slot 1 on their own register column, with the same precedence of
            ' single value over range text.
            If glbDiscCashRegisterNum <> String.Empty Then
                If lstCustomisationSingleValue(1) <> -1 AndAlso lstCustomisationExceptFor(1) = True Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscCashRegisterNum + " <> " & lstCustomisationSingleValue(1) & " AND "
                ElseIf lstCustomisationSingleValue(1) <> -1 Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscCashRegisterNum + " = " & lstCustomisationSingleValue(1) & " AND "
                ElseIf lstCustomisationValueRange(1) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' A successful parse adds the range clause to the discounts. A failed one
                    ' shows message 100 and adds no register clause.
                    If isNumRangeReturned(lstCustomisationValueRange(1), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(1) = True Then DiscSelectionStr = DiscSelectionStr + "( " + glbDiscCashRegisterNum + " < " & ValFrom & " OR " + glbDiscCashRegisterNum + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(1) = False Then DiscSelectionStr = DiscSelectionStr + glbDiscCashRegisterNum + " >= " & ValFrom & " AND " + glbDiscCashRegisterNum + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Returns get the register filter last in this group, under the same rules.
            If glbRetCashRegisterNum <> String.Empty Then
                If lstCustomisationSingleValue(1) <> -1 AndAlso lstCustomisationExceptFor(1) = True Then
                    RetSelectionStr = RetSelectionStr + glbRetCashRegisterNum + " <> " & lstCustomisationSingleValue(1) & " AND "
                ElseIf lstCustomisationSingleValue(1) <> -1 Then
                    RetSelectionStr = RetSelectionStr + glbRetCashRegisterNum + " = " & lstCustomisationSingleValue(1) & " AND "
                ElseIf lstCustomisationValueRange(1) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' The bounds come from slot 1's range text, parsed again for returns.
                    If isNumRangeReturned(lstCustomisationValueRange(1), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(1) = True Then RetSelectionStr = RetSelectionStr + "( " + glbRetCashRegisterNum + " < " & ValFrom & " OR " + glbRetCashRegisterNum + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(1) = False Then RetSelectionStr = RetSelectionStr + glbRetCashRegisterNum + " >= " & ValFrom & " AND " + glbRetCashRegisterNum + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            'Zlvl
            If glbPurchZlvl <> String.Empty Then
                ' Slot 2 filters the Z level on all four transaction tables, with the same
                ' single-value, range and ExceptFor rules.
                If lstCustomisationSingleValue(2) <> -1 AndAlso lstCustomisationExceptFor(2) = True Then
                    ' Z level 3 with ExceptFor gives "col <> 3 AND ", so every other level stays
                    ' in the purchases.
                    PurchSelectionStr = PurchSelectionStr + glbPurchZlvl + " <> " & lstCustomisationSingleValue(2) & " AND "
                ElseIf lstCustomisationSingleValue(2) <> -1 Then
                    ' Without ExceptFor only rows at that Z level remain. Together with a store
                    ' and register clause, all three must match.
                    PurchSelectionStr = PurchSelectionStr + glbPurchZlvl + " = " & lstCustomisationSingleValue(2) & " AND "
                ElseIf lstCustomisationValueRange(2) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' Slot 2's range text is read here. A Z level range of 1 to 2 keeps levels 1
                    ' and 2 when ExceptFor is off.
                    If isNumRangeReturned(lstCustomisationValueRange(2), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(2) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchZlvl + " < " & ValFrom & " OR " + glbPurchZlvl + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(2) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchZlvl + " >= " & ValFrom & " AND " + glbPurchZlvl + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Deletions use their own Z level column with slot 2's settings.
            If glbDelZlvl <> String.Empty Then
                If lstCustomisationSingleValue(2) <> -1 AndAlso lstCustomisationExceptFor(2) = True Then
                    DelSelectionStr = DelSelectionStr + glbDelZlvl + " <> " & lstCustomisationSingleValue(2) & " AND "
                ElseIf lstCustomisationSingleValue(2) <> -1 Then
                    DelSelectionStr = DelSelectionStr + glbDelZlvl + " = " & lstCustomisationSingleValue(2) & " AND "
                ElseIf lstCustomisationValueRange(2) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(2), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(2) = True Then DelSelectionStr = DelSelectionStr + "( " + glbDelZlvl + " < " & ValFrom & " OR " + glbDelZlvl + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(2) = False Then DelSelectionStr = DelSelectionStr + glbDelZlvl + " >= " & ValFrom & " AND " + glbDelZlvl + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Discounts get the slot 2 Z level filter on their own column.
            If glbDiscZlvl <> String.Empty Then
                If lstCustomisationSingleValue(2) <> -1 AndAlso lstCustomisationExceptFor(2) = True Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscZlvl + " <> " & lstCustomisationSingleValue(2) & " AND "
                ElseIf lstCustomisationSingleValue(2) <> -1 Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscZlvl + " = " & lstCustomisationSingleValue(2) & " AND "
                ElseIf lstCustomisationValueRange(2) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(2), ValFrom, ValTo) = True Then
                        ' With ValFrom 1 and ValTo 2 and ExceptFor set, discounts at Z levels 1
                        ' and 2 are left out.
                        If lstCustomisationExceptFor(2) = True Then DiscSelectionStr = DiscSelectionStr + "( " + glbDiscZlvl + " < " & ValFrom & " OR " + glbDiscZlvl + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(2) = False Then DiscSelectionStr = DiscSelectionStr + glbDiscZlvl + " >= " & ValFrom & " AND " + glbDiscZlvl + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Returns close the Z level group under the same rules.
            If glbRetZlvl <> String.Empty Then
                If lstCustomisationSingleValue(2) <> -1 AndAlso lstCustomisationExceptFor(2) = True Then
                    RetSelectionStr = RetSelectionStr + glbRetZlvl + " <> " & lstCustomisationSingleValue(2) & " AND "
                ElseIf lstCustomisationSingleValue(2) <> -1 Then
                    RetSelectionStr = RetSelectionStr + glbRetZlvl + " = " & lstCustomisationSingleValue(2) & " AND "
                ElseIf lstCustomisationValueRange(2) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(2), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(2) = True Then RetSelectionStr = RetSelectionStr + "( " + glbRetZlvl + " < " & ValFrom & " OR " + glbRetZlvl + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(2) = False Then RetSelectionStr = RetSelectionStr + glbRetZlvl + " >= " & ValFrom & " AND " + glbRetZlvl + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            'Zsdate
            If glbPurchZsDate <> String.Empty AndAlso Me.chkZTimePeriod.Checked = True Then
                ' Dates are written as #month/day/year# from their separate parts. This way the
                ' current culture cannot swap day and month inside the Jet date literal. Only the
                ' calendar date is used, and both ends are inclusive. The equality branch is taken
                ' only when the two picker values are identical, time of day included. Two pickers
                ' on the same day with different times take the range branch, which selects the
                ' same day.
                If dtZFromDate.Value <> dtZToDate.Value Then
                    ' Month, day and year are joined with & from their Integer parts, with no
                    ' leading zeros, so each bound takes the form #m/d/yyyy#. The To bound uses
                    ' only the date part of dtZToDate.
                    PurchSelectionStr = PurchSelectionStr + glbPurchZsDate + " >= #" & dtZFromDate.Value.Month & "/" & dtZFromDate.Value.Day & "/" & dtZFromDate.Value.Year & "# AND " + glbPurchZsDate + " <= #" & dtZToDate.Value.Month & "/" & dtZToDate.Value.Day & "/" & dtZToDate.Value.Year & "# AND "
                Else
                    ' Identical picker values give one equality on the From date. Any time of day
                    ' on the picker is left out of the literal.
                    PurchSelectionStr = PurchSelectionStr + glbPurchZsDate + " = #" & dtZFromDate.Value.Month & "/" & dtZFromDate.Value.Day & "/" & dtZFromDate.Value.Year & "# AND "
                End If
            End If

            ' The Z date window only applies while chkZTimePeriod is checked. Deletions, discounts
            ' and returns get the same bounds as purchases.
            If glbDelZsDate <> String.Empty AndAlso Me.chkZTimePeriod.Checked = True Then
                ' Deletions repeat the Z date test on the same two pickers, so they get either the
                ' range or the equality, whichever the purchases got.
                If dtZFromDate.Value <> dtZToDate.Value Then
                    DelSelectionStr = DelSelectionStr + glbDelZsDate + " >= #" & dtZFromDate.Value.Month & "/" & dtZFromDate.Value.Day & "/" & dtZFromDate.Value.Year & "# AND " + glbDelZsDate + " <= #" & dtZToDate.Value.Month & "/" & dtZToDate.Value.Day & "/" & dtZToDate.Value.Year & "# AND "
                Else
                    DelSelectionStr = DelSelectionStr + glbDelZsDate + " = #" & dtZFromDate.Value.Month & "/" & dtZFromDate.Value.Day & "/" & dtZFromDate.Value.Year & "# AND "
                End If
            End If

            ' Discounts use their own Z date column and are also gated by chkZTimePeriod.
            If glbDiscZsDate <> String.Empty AndAlso Me.chkZTimePeriod.Checked = True Then
                If dtZFromDate.Value <> dtZToDate.Value Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscZsDate + " >= #" & dtZFromDate.Value.Month & "/" & dtZFromDate.Value.Day & "/" & dtZFromDate.Value.Year & "# AND " + glbDiscZsDate + " <= #" & dtZToDate.Value.Month & "/" & dtZToDate.Value.Day & "/" & dtZToDate.Value.Year & "# AND "
                Else
                    DiscSelectionStr = DiscSelectionStr + glbDiscZsDate + " = #" & dtZFromDate.Value.Month & "/" & dtZFromDate.Value.Day & "/" & dtZFromDate.Value.Year & "# AND "
                End If
            End If

            ' Returns are the last table to get the Z date window.
            If glbRetZsDate <> String.Empty AndAlso Me.chkZTimePeriod.Checked = True Then
                If dtZFromDate.Value <> dtZToDate.Value Then
                    RetSelectionStr = RetSelectionStr + glbRetZsDate + " >= #" & dtZFromDate.Value.Month & "/" & dtZFromDate.Value.Day & "/" & dtZFromDate.Value.Year & "# AND " + glbRetZsDate + " <= #" & dtZToDate.Value.Month & "/" & dtZToDate.Value.Day & "/" & dtZToDate.Value.Year & "# AND "
                Else
                    RetSelectionStr = RetSelectionStr + glbRetZsDate + " = #" & dtZFromDate.Value.Month & "/" & dtZFromDate.Value.Day & "/" & dtZFromDate.Value.Year & "# AND "
                End If
            End If

            'ZNum
            If glbPurchZNum <> String.Empty Then
                ' Slot 3 filters the Z number on all four transaction tables. The table order
                ' inside this group does not matter, because each table has its own string.
                If lstCustomisationSingleValue(3) <> -1 AndAlso lstCustomisationExceptFor(3) = True Then
                    ' A Z number of 40 with ExceptFor gives "col <> 40 AND ", so all other Z
                    ' reports stay in the purchases.
                    PurchSelectionStr = PurchSelectionStr + glbPurchZNum + " <> " & lstCustomisationSingleValue(3) & " AND "
                ElseIf lstCustomisationSingleValue(3) <> -1 Then
                    ' Without ExceptFor, only purchases from that one Z number remain.
                    PurchSelectionStr = PurchSelectionStr + glbPurchZNum + " = " & lstCustomisationSingleValue(3) & " AND "
                ElseIf lstCustomisationValueRange(3) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' Slot 3's range text is parsed here. ValFrom 40 and ValTo 45 select six Z
                    ' numbers, 40 to 45, on the normal form.
                    If isNumRangeReturned(lstCustomisationValueRange(3), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(3) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchZNum + " < " & ValFrom & " OR " + glbPurchZNum + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(3) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchZNum + " >= " & ValFrom & " AND " + glbPurchZNum + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Deletions take slot 3 on their own Z number column.
            If glbDelZNum <> String.Empty Then
                If lstCustomisationSingleValue(3) <> -1 AndAlso lstCustomisationExceptFor(3) = True Then
                    DelSelectionStr = DelSelectionStr + glbDelZNum + " <> " & lstCustomisationSingleValue(3) & " AND "
                ElseIf lstCustomisationSingleValue(3) <> -1 Then
                    DelSelectionStr = DelSelectionStr + glbDelZNum + " = " & lstCustomisationSingleValue(3) & " AND "
                ElseIf lstCustomisationValueRange(3) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(3), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(3) = True Then DelSelectionStr = DelSelectionStr + "( " + glbDelZNum + " < " & ValFrom & " OR " + glbDelZNum + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(3) = False Then DelSelectionStr = DelSelectionStr + glbDelZNum + " >= " & ValFrom & " AND " + glbDelZNum + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Returns come before discounts in this group, which differs from the store group.
            ' Each table writes only its own string, so the order has no effect on the queries.
            If glbRetZNum <> String.Empty Then
                If lstCustomisationSingleValue(3) <> -1 AndAlso lstCustomisationExceptFor(3) = True Then
                    RetSelectionStr = RetSelectionStr + glbRetZNum + " <> " & lstCustomisationSingleValue(3) & " AND "
                ElseIf lstCustomisationSingleValue(3) <> -1 Then
                    RetSelectionStr = RetSelectionStr + glbRetZNum + " = " & lstCustomisationSingleValue(3) & " AND "
                ElseIf lstCustomisationValueRange(3) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(3), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(3) = True Then RetSelectionStr = RetSelectionStr + "( " + glbRetZNum + " < " & ValFrom & " OR " + glbRetZNum + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(3) = False Then RetSelectionStr = RetSelectionStr + glbRetZNum + " >= " & ValFrom & " AND " + glbRetZNum + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Discounts are filtered by Z number with the same single-value, range and ExceptFor
            ' rules.
            If glbDiscZNum <> String.Empty Then
                If lstCustomisationSingleValue(3) <> -1 AndAlso lstCustomisationExceptFor(3) = True Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscZNum + " <> " & lstCustomisationSingleValue(3) & " AND "
                ElseIf lstCustomisationSingleValue(3) <> -1 Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscZNum + " = " & lstCustomisationSingleValue(3) & " AND "
                ElseIf lstCustomisationValueRange(3) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(3), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(3) = True Then DiscSelectionStr = DiscSelectionStr + "( " + glbDiscZNum + " < " & ValFrom & " OR " + glbDiscZNum + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(3) = False Then DiscSelectionStr = DiscSelectionStr + glbDiscZNum + " >= " & ValFrom & " AND " + glbDiscZNum + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            'ProductID
            If glbPurchProductID <> String.Empty Then
                ' Slot 4 filters the product ID on purchases, deletions and returns. Discount rows
                ' are never filtered by product.
                If lstCustomisationSingleValue(4) <> -1 AndAlso lstCustomisationExceptFor(4) = True Then
                    ' Product 12 with ExceptFor gives "col <> 12 AND ", so purchases of every
                    ' other product are kept.
                    PurchSelectionStr = PurchSelectionStr + glbPurchProductID + " <> " & lstCustomisationSingleValue(4) & " AND "
                ElseIf lstCustomisationSingleValue(4) <> -1 Then
                    ' Without ExceptFor only lines for that product remain in the purchases.
                    PurchSelectionStr = PurchSelectionStr + glbPurchProductID + " = " & lstCustomisationSingleValue(4) & " AND "
                ElseIf lstCustomisationValueRange(4) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' Slot 4's range text gives inclusive product bounds. ValFrom 10 and ValTo 12
                    ' keep products 10, 11 and 12.
                    If isNumRangeReturned(lstCustomisationValueRange(4), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(4) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchProductID + " < " & ValFrom & " OR " + glbPurchProductID + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(4) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchProductID + " >= " & ValFrom & " AND " + glbPurchProductID + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Deletions get the same product filter on their own product column.
            If glbDelProductID <> String.Empty Then
                If lstCustomisationSingleValue(4) <> -1 AndAlso lstCustomisationExceptFor(4) = True Then
                    DelSelectionStr = DelSelectionStr + glbDelProductID + " <> " & lstCustomisationSingleValue(4) & " AND "
                ElseIf lstCustomisationSingleValue(4) <> -1 Then
                    DelSelectionStr = DelSelectionStr + glbDelProductID + " = " & lstCustomisationSingleValue(4) & " AND "
                ElseIf lstCustomisationValueRange(4) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(4), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(4) = True Then DelSelectionStr = DelSelectionStr + "( " + glbDelProductID + " < " & ValFrom & " OR " + glbDelProductID + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(4) = False Then DelSelectionStr = DelSelectionStr + glbDelProductID + " >= " & ValFrom & " AND " + glbDelProductID + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Returns are the last table filtered by product, so the same product choice narrows
            ' all three line tables alike.
            If glbRetProductID <> String.Empty Then
                If lstCustomisationSingleValue(4) <> -1 AndAlso lstCustomisationExceptFor(4) = True Then
                    RetSelectionStr = RetSelectionStr + glbRetProductID + " <> " & lstCustomisationSingleValue(4) & " AND "
                ElseIf lstCustomisationSingleValue(4) <> -1 Then
                    RetSelectionStr = RetSelectionStr + glbRetProductID + " = " & lstCustomisationSingleValue(4) & " AND "
                ElseIf lstCustomisationValueRange(4) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(4), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(4) = True Then RetSelectionStr = RetSelectionStr + "( " + glbRetProductID + " < " & ValFrom & " OR " + glbRetProductID + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(4) = False Then RetSelectionStr = RetSelectionStr + glbRetProductID + " >= " & ValFrom & " AND " + glbRetProductID + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            'VAT
            If glbPurchVAT <> String.Empty Then
                ' Unlike the other numeric filters, VAT always adds a clause when the column
                ' exists. With no single value and no range text, it keeps VAT between 0 and
                ' CurVAT_IDs.Length inclusive. For example, 4 current VAT IDs give "( col >= 0 AND
                ' col <= 4 )". Slot 5 applies only to purchases and discounts.
                If lstCustomisationSingleValue(5) <> -1 AndAlso lstCustomisationExceptFor(5) = True Then
                    ' VAT 2 with ExceptFor gives "col <> 2 AND ". The default window below is not
                    ' added in this case.
                    PurchSelectionStr = PurchSelectionStr + glbPurchVAT + " <> " & lstCustomisationSingleValue(5) & " AND "
                ElseIf lstCustomisationSingleValue(5) <> -1 Then
                    ' A single VAT value replaces the default window, so only rows with exactly
                    ' that VAT ID remain.
                    PurchSelectionStr = PurchSelectionStr + glbPurchVAT + " = " & lstCustomisationSingleValue(5) & " AND "
                ElseIf lstCustomisationValueRange(5) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' When this parse fails, the default window in the outer Else is not reached,
                    ' so purchases end up with no VAT clause at all.
                    If isNumRangeReturned(lstCustomisationValueRange(5), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(5) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchVAT + " < " & ValFrom & " OR " + glbPurchVAT + " > " & ValTo & " ) AND "
                        ' The parentheses around this inclusive range change nothing, since every
                        ' clause is joined with AND. They only make it look like the VAT default
                        ' clause.
                        If lstCustomisationExceptFor(5) = False Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchVAT + " >= " & ValFrom & " AND " + glbPurchVAT + " <= " & ValTo & " ) AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                Else
                    'Add "VAT is one of the CurVAT_IDs" selection
                    PurchSelectionStr = PurchSelectionStr + "( " + glbPurchVAT + " >= 0 AND " + glbPurchVAT + " <= " & CurVAT_IDs.Length & " ) AND "
                End If
            End If

            ' The discount VAT column follows the purchase rules, including the default window
            ' from 0 to CurVAT_IDs.Length when slot 5 has neither a single value nor range text.
            If glbDiscVAT <> String.Empty Then
                If lstCustomisationSingleValue(5) <> -1 AndAlso lstCustomisationExceptFor(5) = True Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscVAT + " <> " & lstCustomisationSingleValue(5) & " AND "
                ElseIf lstCustomisationSingleValue(5) <> -1 Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscVAT + " = " & lstCustomisationSingleValue(5) & " AND "
                ElseIf lstCustomisationValueRange(5) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' With ValFrom 1 and ValTo 3 and ExceptFor off, discounts with VAT 1, 2 or 3
                    ' are kept.
                    If isNumRangeReturned(lstCustomisationValueRange(5), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(5) = True Then DiscSelectionStr = DiscSelectionStr + "( " + glbDiscVAT + " < " & ValFrom & " OR " + glbDiscVAT + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(5) = False Then DiscSelectionStr = DiscSelectionStr + "( " + glbDiscVAT + " >= " & ValFrom & " AND " + glbDiscVAT + " <= " & ValTo & " ) AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                Else
                    'Add "VAT is one of the CurVAT_IDs" selection
                    DiscSelectionStr = DiscSelectionStr + "( " + glbDiscVAT + " >= 0 AND " + glbDiscVAT + " <= " & CurVAT_IDs.Length & " ) AND "
                End If
            End If

            'PaymentMethod
            If glbPurchPaymentMethod <> String.Empty Then
                ' Slot 6 filters the payment method on purchases and discounts only. Deletions and
                ' returns have no payment-method clause here.
                If lstCustomisationSingleValue(6) <> -1 AndAlso lstCustomisationExceptFor(6) = True Then
                    ' Payment method 2 with ExceptFor gives "col <> 2 AND " on the purchases.
                    PurchSelectionStr = PurchSelectionStr + glbPurchPaymentMethod + " <> " & lstCustomisationSingleValue(6) & " AND "
                ElseIf lstCustomisationSingleValue(6) <> -1 Then
                    ' Without ExceptFor only purchases paid with that method remain.
                    PurchSelectionStr = PurchSelectionStr + glbPurchPaymentMethod + " = " & lstCustomisationSingleValue(6) & " AND "
                ElseIf lstCustomisationValueRange(6) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' Slot 6's range text gives inclusive bounds on the payment method number.
                    If isNumRangeReturned(lstCustomisationValueRange(6), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(6) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchPaymentMethod + " < " & ValFrom & " OR " + glbPurchPaymentMethod + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(6) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchPaymentMethod + " >= " & ValFrom & " AND " + glbPurchPaymentMethod + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Discounts take slot 6 on their own payment-method column, so discount rows can be
            ' narrowed the same way as purchases.
            If glbDiscPaymentMethod <> String.Empty Then
                If lstCustomisationSingleValue(6) <> -1 AndAlso lstCustomisationExceptFor(6) = True Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscPaymentMethod + " <> " & lstCustomisationSingleValue(6) & " AND "
                ElseIf lstCustomisationSingleValue(6) <> -1 Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscPaymentMethod + " = " & lstCustomisationSingleValue(6) & " AND "
                ElseIf lstCustomisationValueRange(6) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(6), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(6) = True Then DiscSelectionStr = DiscSelectionStr + "( " + glbDiscPaymentMethod + " < " & ValFrom & " OR " + glbDiscPaymentMethod + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(6) = False Then DiscSelectionStr = DiscSelectionStr + glbDiscPaymentMethod + " >= " & ValFrom & " AND " + glbDiscPaymentMethod + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            'CustomerAcc
            If glbPurchCustomerAcc <> String.Empty Then
                ' Slot 7 filters the customer account on purchases, deletions and returns. It has
                ' no effect on discounts.
                If lstCustomisationSingleValue(7) <> -1 AndAlso lstCustomisationExceptFor(7) = True Then
                    ' Account 100 with ExceptFor gives "col <> 100 AND ", which keeps purchases on
                    ' every other account.
                    PurchSelectionStr = PurchSelectionStr + glbPurchCustomerAcc + " <> " & lstCustomisationSingleValue(7) & " AND "
                ElseIf lstCustomisationSingleValue(7) <> -1 Then
                    ' Without ExceptFor only purchases on that account remain.
                    PurchSelectionStr = PurchSelectionStr + glbPurchCustomerAcc + " = " & lstCustomisationSingleValue(7) & " AND "
                ElseIf lstCustomisationValueRange(7) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' Slot 7's range text gives inclusive account bounds. ValFrom 100 and ValTo
                    ' 199 keep one hundred accounts.
                    If isNumRangeReturned(lstCustomisationValueRange(7), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(7) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchCustomerAcc + " < " & ValFrom & " OR " + glbPurchCustomerAcc + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(7) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchCustomerAcc + " >= " & ValFrom & " AND " + glbPurchCustomerAcc + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Deletions use slot 7 on their own customer account column.
            If glbDelCustomerAcc <> String.Empty Then
                If lstCustomisationSingleValue(7) <> -1 AndAlso lstCustomisationExceptFor(7) = True Then
                    DelSelectionStr = DelSelectionStr + glbDelCustomerAcc + " <> " & lstCustomisationSingleValue(7) & " AND "
                ElseIf lstCustomisationSingleValue(7) <> -1 Then
                    DelSelectionStr = DelSelectionStr + glbDelCustomerAcc + " = " & lstCustomisationSingleValue(7) & " AND "
                ElseIf lstCustomisationValueRange(7) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(7), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(7) = True Then DelSelectionStr = DelSelectionStr + "( " + glbDelCustomerAcc + " < " & ValFrom & " OR " + glbDelCustomerAcc + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(7) = False Then DelSelectionStr = DelSelectionStr + glbDelCustomerAcc + " >= " & ValFrom & " AND " + glbDelCustomerAcc + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Returns are the last table filtered by customer account.
            If glbRetCustomerAcc <> String.Empty Then
                If lstCustomisationSingleValue(7) <> -1 AndAlso lstCustomisationExceptFor(7) = True Then
                    RetSelectionStr = RetSelectionStr + glbRetCustomerAcc + " <> " & lstCustomisationSingleValue(7) & " AND "
                ElseIf lstCustomisationSingleValue(7) <> -1 Then
                    RetSelectionStr = RetSelectionStr + glbRetCustomerAcc + " = " & lstCustomisationSingleValue(7) & " AND "
                ElseIf lstCustomisationValueRange(7) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(7), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(7) = True Then RetSelectionStr = RetSelectionStr + "( " + glbRetCustomerAcc + " < " & ValFrom & " OR " + glbRetCustomerAcc + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(7) = False Then RetSelectionStr = RetSelectionStr + glbRetCustomerAcc + " >= " & ValFrom & " AND " + glbRetCustomerAcc + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            'Waiter
            If glbPurchWaiter <> String.Empty Then
                ' Slot 8 filters the waiter. Purchases, deletions and returns use their waiter
                ' columns.
                If lstCustomisationSingleValue(8) <> -1 AndAlso lstCustomisationExceptFor(8) = True Then
                    ' Waiter 4 with ExceptFor gives "col <> 4 AND " on the purchases.
                    PurchSelectionStr = PurchSelectionStr + glbPurchWaiter + " <> " & lstCustomisationSingleValue(8) & " AND "
                ElseIf lstCustomisationSingleValue(8) <> -1 Then
                    ' Without ExceptFor only purchases served by that waiter remain.
                    PurchSelectionStr = PurchSelectionStr + glbPurchWaiter + " = " & lstCustomisationSingleValue(8) & " AND "
                ElseIf lstCustomisationValueRange(8) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' Slot 8's range text gives inclusive waiter bounds, parsed again for each
                    ' table.
                    If isNumRangeReturned(lstCustomisationValueRange(8), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(8) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchWaiter + " < " & ValFrom & " OR " + glbPurchWaiter + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(8) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchWaiter + " >= " & ValFrom & " AND " + glbPurchWaiter + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Deletions take slot 8 on their own waiter column.
            If glbDelWaiter <> String.Empty Then
                If lstCustomisationSingleValue(8) <> -1 AndAlso lstCustomisationExceptFor(8) = True Then
                    DelSelectionStr = DelSelectionStr + glbDelWaiter + " <> " & lstCustomisationSingleValue(8) & " AND "
                ElseIf lstCustomisationSingleValue(8) <> -1 Then
                    DelSelectionStr = DelSelectionStr + glbDelWaiter + " = " & lstCustomisationSingleValue(8) & " AND "
                ElseIf lstCustomisationValueRange(8) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(8), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(8) = True Then DelSelectionStr = DelSelectionStr + "( " + glbDelWaiter + " < " & ValFrom & " OR " + glbDelWaiter + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(8) = False Then DelSelectionStr = DelSelectionStr + glbDelWaiter + " >= " & ValFrom & " AND " + glbDelWaiter + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Returns take slot 8 on their waiter column under the same rules.
            If glbRetWaiter <> String.Empty Then
                If lstCustomisationSingleValue(8) <> -1 AndAlso lstCustomisationExceptFor(8) = True Then
                    RetSelectionStr = RetSelectionStr + glbRetWaiter + " <> " & lstCustomisationSingleValue(8) & " AND "
                ElseIf lstCustomisationSingleValue(8) <> -1 Then
                    RetSelectionStr = RetSelectionStr + glbRetWaiter + " = " & lstCustomisationSingleValue(8) & " AND "
                ElseIf lstCustomisationValueRange(8) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(8), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(8) = True Then RetSelectionStr = RetSelectionStr + "( " + glbRetWaiter + " < " & ValFrom & " OR " + glbRetWaiter + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(8) = False Then RetSelectionStr = RetSelectionStr + glbRetWaiter + " >= " & ValFrom & " AND " + glbRetWaiter + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Discounts take their slot 8 filter on glbDiscServer, so the one waiter choice
            ' applies to that column as well.
            If glbDiscServer <> String.Empty Then
                ' The discount clause is written on glbDiscServer. A waiter value of 4 therefore
                ' gives "col = 4 AND " on that column.
                If lstCustomisationSingleValue(8) <> -1 AndAlso lstCustomisationExceptFor(8) = True Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscServer + " <> " & lstCustomisationSingleValue(8) & " AND "
                ElseIf lstCustomisationSingleValue(8) <> -1 Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscServer + " = " & lstCustomisationSingleValue(8) & " AND "
                ElseIf lstCustomisationValueRange(8) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' With ValFrom 1 and ValTo 3 and ExceptFor set, discounts whose server is 1, 2
                    ' or 3 are left out.
                    If isNumRangeReturned(lstCustomisationValueRange(8), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(8) = True Then DiscSelectionStr = DiscSelectionStr + "( " + glbDiscServer + " < " & ValFrom & " OR " + glbDiscServer + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(8) = False Then DiscSelectionStr = DiscSelectionStr + glbDiscServer + " >= " & ValFrom & " AND " + glbDiscServer + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            'MagneticKey
            If glbPurchMagneticKey <> String.Empty Then
                ' Slot 9 filters the magnetic key on all four transaction tables.
                If lstCustomisationSingleValue(9) <> -1 AndAlso lstCustomisationExceptFor(9) = True Then
                    ' Key 7 with ExceptFor gives "col <> 7 AND ", so purchases made with every
                    ' other key are kept.
                    PurchSelectionStr = PurchSelectionStr + glbPurchMagneticKey + " <> " & lstCustomisationSingleValue(9) & " AND "
                ElseIf lstCustomisationSingleValue(9) <> -1 Then
                    ' Without ExceptFor only purchases made with that key remain.
                    PurchSelectionStr = PurchSelectionStr + glbPurchMagneticKey + " = " & lstCustomisationSingleValue(9) & " AND "
                ElseIf lstCustomisationValueRange(9) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' Slot 9's range text gives inclusive bounds on the key number.
                    If isNumRangeReturned(lstCustomisationValueRange(9), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(9) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchMagneticKey + " < " & ValFrom & " OR " + glbPurchMagneticKey + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(9) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchMagneticKey + " >= " & ValFrom & " AND " + glbPurchMagneticKey + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Deletions take slot 9 on their own magnetic-key column.
            If glbDelMagneticKey <> String.Empty Then
                If lstCustomisationSingleValue(9) <> -1 AndAlso lstCustomisationExceptFor(9) = True Then
                    DelSelectionStr = DelSelectionStr + glbDelMagneticKey + " <> " & lstCustomisationSingleValue(9) & " AND "
                ElseIf lstCustomisationSingleValue(9) <> -1 Then
                    DelSelectionStr = DelSelectionStr + glbDelMagneticKey + " = " & lstCustomisationSingleValue(9) & " AND "
                ElseIf lstCustomisationValueRange(9) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(9), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(9) = True Then DelSelectionStr = DelSelectionStr + "( " + glbDelMagneticKey + " < " & ValFrom & " OR " + glbDelMagneticKey + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(9) = False Then DelSelectionStr = DelSelectionStr + glbDelMagneticKey + " >= " & ValFrom & " AND " + glbDelMagneticKey + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Returns take slot 9 on their own magnetic-key column.
            If glbRetMagneticKey <> String.Empty Then
                If lstCustomisationSingleValue(9) <> -1 AndAlso lstCustomisationExceptFor(9) = True Then
                    RetSelectionStr = RetSelectionStr + glbRetMagneticKey + " <> " & lstCustomisationSingleValue(9) & " AND "
                ElseIf lstCustomisationSingleValue(9) <> -1 Then
                    RetSelectionStr = RetSelectionStr + glbRetMagneticKey + " = " & lstCustomisationSingleValue(9) & " AND "
                ElseIf lstCustomisationValueRange(9) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(9), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(9) = True Then RetSelectionStr = RetSelectionStr + "( " + glbRetMagneticKey + " < " & ValFrom & " OR " + glbRetMagneticKey + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(9) = False Then RetSelectionStr = RetSelectionStr + glbRetMagneticKey + " >= " & ValFrom & " AND " + glbRetMagneticKey + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Discounts are the last table filtered by magnetic key.
            If glbDiscMagneticKey <> String.Empty Then
                If lstCustomisationSingleValue(9) <> -1 AndAlso lstCustomisationExceptFor(9) = True Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscMagneticKey + " <> " & lstCustomisationSingleValue(9) & " AND "
                ElseIf lstCustomisationSingleValue(9) <> -1 Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscMagneticKey + " = " & lstCustomisationSingleValue(9) & " AND "
                ElseIf lstCustomisationValueRange(9) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(9), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(9) = True Then DiscSelectionStr = DiscSelectionStr + "( " + glbDiscMagneticKey + " < " & ValFrom & " OR " + glbDiscMagneticKey + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(9) = False Then DiscSelectionStr = DiscSelectionStr + glbDiscMagneticKey + " >= " & ValFrom & " AND " + glbDiscMagneticKey + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If


            'OrderDateTime
            If glbPurchOrderDateTime <> String.Empty AndAlso Me.chkReceiptTimePeriod.Checked = True Then
                ' The receipt window is written to the minute, with no seconds. A To value of
                ' 14:30 therefore keeps a record stamped 14:30:00, but not one stamped later
                ' within that minute. The From value likewise starts at the minute's zero second.
                ' The filter only applies while chkReceiptTimePeriod is checked, and it uses the
                ' receipt pickers rather than the Z date pickers.
                PurchSelectionStr = PurchSelectionStr + glbPurchOrderDateTime + " >= #" & dtReceiptFromDate.Value.Month & "/" & dtReceiptFromDate.Value.Day & "/" & dtReceiptFromDate.Value.Year & " " & dtReceiptFromDate.Value.Hour & ":" & dtReceiptFromDate.Value.Minute & "# AND " + glbPurchOrderDateTime + " <= #" & dtReceiptToDate.Value.Month & "/" & dtReceiptToDate.Value.Day & "/" & dtReceiptToDate.Value.Year & " " & dtReceiptToDate.Value.Hour & ":" & dtReceiptToDate.Value.Minute & "# AND "
            End If

            ' Deletions get the same minute-level receipt window from the receipt pickers. Hours
            ' and minutes are joined with no padding, so 9 hours and 5 minutes is written as 9:5.
            If glbDelOrderDateTime <> String.Empty AndAlso Me.chkReceiptTimePeriod.Checked = True Then
                DelSelectionStr = DelSelectionStr + glbDelOrderDateTime + " >= #" & dtReceiptFromDate.Value.Month & "/" & dtReceiptFromDate.Value.Day & "/" & dtReceiptFromDate.Value.Year & " " & dtReceiptFromDate.Value.Hour & ":" & dtReceiptFromDate.Value.Minute & "# AND " + glbDelOrderDateTime + " <= #" & dtReceiptToDate.Value.Month & "/" & dtReceiptToDate.Value.Day & "/" & dtReceiptToDate.Value.Year & " " & dtReceiptToDate.Value.Hour & ":" & dtReceiptToDate.Value.Minute & "# AND "
            End If

            ' Returns use the same two receipt bounds. Unlike the Z date, there is no equality
            ' branch: identical pickers give ">= t AND <= t", which matches only records stamped
            ' exactly at that minute's zero second.
            If glbRetOrderDateTime <> String.Empty AndAlso Me.chkReceiptTimePeriod.Checked = True Then
                RetSelectionStr = RetSelectionStr + glbRetOrderDateTime + " >= #" & dtReceiptFromDate.Value.Month & "/" & dtReceiptFromDate.Value.Day & "/" & dtReceiptFromDate.Value.Year & " " & dtReceiptFromDate.Value.Hour & ":" & dtReceiptFromDate.Value.Minute & "# AND " + glbRetOrderDateTime + " <= #" & dtReceiptToDate.Value.Month & "/" & dtReceiptToDate.Value.Day & "/" & dtReceiptToDate.Value.Year & " " & dtReceiptToDate.Value.Hour & ":" & dtReceiptToDate.Value.Minute & "# AND "
            End If

            ' Discounts are the last table to get the receipt window. It is gated by
            ' chkReceiptTimePeriod, independently of the Z date checkbox.
            If glbDiscOrderDateTime <> String.Empty AndAlso Me.chkReceiptTimePeriod.Checked = True Then
                DiscSelectionStr = DiscSelectionStr + glbDiscOrderDateTime + " >= #" & dtReceiptFromDate.Value.Month & "/" & dtReceiptFromDate.Value.Day & "/" & dtReceiptFromDate.Value.Year & " " & dtReceiptFromDate.Value.Hour & ":" & dtReceiptFromDate.Value.Minute & "# AND " + glbDiscOrderDateTime + " <= #" & dtReceiptToDate.Value.Month & "/" & dtReceiptToDate.Value.Day & "/" & dtReceiptToDate.Value.Year & " " & dtReceiptToDate.Value.Hour & ":" & dtReceiptToDate.Value.Minute & "# AND "
            End If

            'FreeProdID
            If glbPurchFreeProdID <> String.Empty Then
                ' Slot 10 filters the free product ID and exists only on purchases.
                If lstCustomisationSingleValue(10) <> -1 AndAlso lstCustomisationExceptFor(10) = True Then
                    ' Free product 30 with ExceptFor gives "col <> 30 AND " on the purchases.
                    PurchSelectionStr = PurchSelectionStr + glbPurchFreeProdID + " <> " & lstCustomisationSingleValue(10) & " AND "
                ElseIf lstCustomisationSingleValue(10) <> -1 Then
                    ' Without ExceptFor only purchases with that free product ID remain.
                    PurchSelectionStr = PurchSelectionStr + glbPurchFreeProdID + " = " & lstCustomisationSingleValue(10) & " AND "
                ElseIf lstCustomisationValueRange(10) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' Slot 10's range text gives inclusive bounds. If it cannot be parsed, message
                    ' 100 appears at most once here, since only purchases have this column.
                    If isNumRangeReturned(lstCustomisationValueRange(10), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(10) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchFreeProdID + " < " & ValFrom & " OR " + glbPurchFreeProdID + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(10) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchFreeProdID + " >= " & ValFrom & " AND " + glbPurchFreeProdID + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            'Table
            If glbPurchTable <> String.Empty Then
                ' Slot 11 filters the table number on all four transaction tables.
                If lstCustomisationSingleValue(11) <> -1 AndAlso lstCustomisationExceptFor(11) = True Then
                    ' Table 8 with ExceptFor gives "col <> 8 AND ", which keeps purchases from
                    ' every other table.
                    PurchSelectionStr = PurchSelectionStr + glbPurchTable + " <> " & lstCustomisationSingleValue(11) & " AND "
                ElseIf lstCustomisationSingleValue(11) <> -1 Then
                    ' Without ExceptFor only purchases at that table number remain.
                    PurchSelectionStr = PurchSelectionStr + glbPurchTable + " = " & lstCustomisationSingleValue(11) & " AND "
                ElseIf lstCustomisationValueRange(11) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' Slot 11's range text gives inclusive table bounds. ValFrom 1 and ValTo 10
                    ' keep tables 1 to 10.
                    If isNumRangeReturned(lstCustomisationValueRange(11), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(11) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchTable + " < " & ValFrom & " OR " + glbPurchTable + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(11) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchTable + " >= " & ValFrom & " AND " + glbPurchTable + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Deletions take slot 11 on their own table column.
            If glbDelTable <> String.Empty Then
                If lstCustomisationSingleValue(11) <> -1 AndAlso lstCustomisationExceptFor(11) = True Then
                    DelSelectionStr = DelSelectionStr + glbDelTable + " <> " & lstCustomisationSingleValue(11) & " AND "
                ElseIf lstCustomisationSingleValue(11) <> -1 Then
                    DelSelectionStr = DelSelectionStr + glbDelTable + " = " & lstCustomisationSingleValue(11) & " AND "
                ElseIf lstCustomisationValueRange(11) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(11), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(11) = True Then DelSelectionStr = DelSelectionStr + "( " + glbDelTable + " < " & ValFrom & " OR " + glbDelTable + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(11) = False Then DelSelectionStr = DelSelectionStr + glbDelTable + " >= " & ValFrom & " AND " + glbDelTable + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Returns take slot 11 on their own table column.
            If glbRetTable <> String.Empty Then
                If lstCustomisationSingleValue(11) <> -1 AndAlso lstCustomisationExceptFor(11) = True Then
                    RetSelectionStr = RetSelectionStr + glbRetTable + " <> " & lstCustomisationSingleValue(11) & " AND "
                ElseIf lstCustomisationSingleValue(11) <> -1 Then
                    RetSelectionStr = RetSelectionStr + glbRetTable + " = " & lstCustomisationSingleValue(11) & " AND "
                ElseIf lstCustomisationValueRange(11) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(11), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(11) = True Then RetSelectionStr = RetSelectionStr + "( " + glbRetTable + " < " & ValFrom & " OR " + glbRetTable + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(11) = False Then RetSelectionStr = RetSelectionStr + glbRetTable + " >= " & ValFrom & " AND " + glbRetTable + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Discounts are the last table filtered by table number.
            If glbDiscTable <> String.Empty Then
                If lstCustomisationSingleValue(11) <> -1 AndAlso lstCustomisationExceptFor(11) = True Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscTable + " <> " & lstCustomisationSingleValue(11) & " AND "
                ElseIf lstCustomisationSingleValue(11) <> -1 Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscTable + " = " & lstCustomisationSingleValue(11) & " AND "
                ElseIf lstCustomisationValueRange(11) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    If isNumRangeReturned(lstCustomisationValueRange(11), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(11) = True Then DiscSelectionStr = DiscSelectionStr + "( " + glbDiscTable + " < " & ValFrom & " OR " + glbDiscTable + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(11) = False Then DiscSelectionStr = DiscSelectionStr + glbDiscTable + " >= " & ValFrom & " AND " + glbDiscTable + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            'DiscountID
            If glbPurchDiscountID <> String.Empty Then
                ' Slot 12 filters the discount ID on purchases and discounts. A discount-table
                ' clause added here also stops the default CurrentValidDiscountID restriction from
                ' being appended before the discount query runs.
                If lstCustomisationSingleValue(12) <> -1 AndAlso lstCustomisationExceptFor(12) = True Then
                    ' Discount 6 with ExceptFor gives "col <> 6 AND " on the purchases.
                    PurchSelectionStr = PurchSelectionStr + glbPurchDiscountID + " <> " & lstCustomisationSingleValue(12) & " AND "
                ElseIf lstCustomisationSingleValue(12) <> -1 Then
                    ' Without ExceptFor only purchases carrying that discount ID remain.
                    PurchSelectionStr = PurchSelectionStr + glbPurchDiscountID + " = " & lstCustomisationSingleValue(12) & " AND "
                ElseIf lstCustomisationValueRange(12) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' Slot 12's range text gives inclusive discount ID bounds.
                    If isNumRangeReturned(lstCustomisationValueRange(12), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(12) = True Then PurchSelectionStr = PurchSelectionStr + "( " + glbPurchDiscountID + " < " & ValFrom & " OR " + glbPurchDiscountID + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(12) = False Then PurchSelectionStr = PurchSelectionStr + glbPurchDiscountID + " >= " & ValFrom & " AND " + glbPurchDiscountID + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If

            ' Any clause added in this block contains glbDiscDiscountID followed by a space, which
            ' the test before the discount Fill looks for. If slot 12 adds nothing here, the
            ' CurrentValidDiscountID condition is appended later.
            If glbDiscDiscountID <> String.Empty Then
                If lstCustomisationSingleValue(12) <> -1 AndAlso lstCustomisationExceptFor(12) = True Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscDiscountID + " <> " & lstCustomisationSingleValue(12) & " AND "
                ElseIf lstCustomisationSingleValue(12) <> -1 Then
                    DiscSelectionStr = DiscSelectionStr + glbDiscDiscountID + " = " & lstCustomisationSingleValue(12) & " AND "
                ElseIf lstCustomisationValueRange(12) <> "" Then
                    Dim ValFrom As Integer
                    Dim ValTo As Integer
                    ' A failed parse here adds no discount ID clause. The later test then finds no
                    ' such clause and appends the CurrentValidDiscountID condition instead.
                    If isNumRangeReturned(lstCustomisationValueRange(12), ValFrom, ValTo) = True Then
                        If lstCustomisationExceptFor(12) = True Then DiscSelectionStr = DiscSelectionStr + "( " + glbDiscDiscountID + " < " & ValFrom & " OR " + glbDiscDiscountID + " > " & ValTo & " ) AND "
                        If lstCustomisationExceptFor(12) = False Then DiscSelectionStr = DiscSelectionStr + glbDiscDiscountID + " >= " & ValFrom & " AND " + glbDiscDiscountID + " <= " & ValTo & " AND "
                    Else
                        MsgBox(Me.strLanguage_ZStatisticsSelector(100), MsgBoxStyle.Critical)
                        Me.Close()
                    End If
                End If
            End If


            'OrderSN
            If glbPurchOrderSN <> String.Empty Then
                ' The order serial uses slot 13's range text as a string prefix; slot 13's single
                ' value and ExceptFor are never read. Each double quote is doubled so it stays
                ' inside the quoted literal. For example, the text AB"1 becomes LIKE "AB""1%". Any
                ' % or _ the user types is left as it is and acts as a wildcard.
                If lstCustomisationValueRange(13) <> "" Then
                    ' A prefix of 12 gives LIKE "12%". That matches serials such as 120 or 12A as
                    ' well as 12 itself, because only the start of the serial has to match.
                    PurchSelectionStr = PurchSelectionStr + "( " + glbPurchOrderSN + " LIKE """ & lstCustomisationValueRange(13).Replace("""", """""") & "%"" ) AND "
                End If
            End If

            ' Deletions get the same prefix match from slot 13, with the same doubling of quotes.
            If glbDelOrderSN <> String.Empty Then
                If lstCustomisationValueRange(13) <> "" Then
                    DelSelectionStr = DelSelectionStr + "( " + glbDelOrderSN + " LIKE """ & lstCustomisationValueRange(13).Replace("""", """""") & "%"" ) AND "
                End If
            End If

            ' Returns get the same prefix match on their own order-serial column.
            If glbRetOrderSN <> String.Empty Then
                If lstCustomisationValueRange(13) <> "" Then
                    RetSelectionStr = RetSelectionStr + "( " + glbRetOrderSN + " LIKE """ & lstCustomisationValueRange(13).Replace("""", """""") & "%"" ) AND "
                End If
            End If

            ' Discounts are the last table to receive the order-serial prefix.
            If glbDiscOrderSN <> String.Empty Then
                If lstCustomisationValueRange(13) <> "" Then
                    DiscSelectionStr = DiscSelectionStr + "( " + glbDiscOrderSN + " LIKE """ & lstCustomisationValueRange(13).Replace("""", """""") & "%"" ) AND "
                End If
            End If

            'CustomerCard
            If glbPurchCustomerCard <> String.Empty AndAlso Me.cbCustomerCard.SelectedIndex <> 0 AndAlso Me.cbCustomerCard.SelectedIndex <> -1 Then
                ' Customer card index 0 and -1 mean no filter. Index 1 keeps rows where the card
                ' flag is True, and any higher index keeps rows where it is False. The Boolean is
                ' turned into the words True and False by the & operator. This filter exists only
                ' on purchases.
                If Me.cbCustomerCard.SelectedIndex = 1 Then
                    ' Index 1 writes "col = True AND ", which keeps only purchases where the card
                    ' flag is set.
                    PurchSelectionStr = PurchSelectionStr + glbPurchCustomerCard + " = " & True & " AND "
                Else
                    ' Index 2 or any higher index writes "col = False AND ", so every index above
                    ' 1 gives the same filter.
                    PurchSelectionStr = PurchSelectionStr + glbPurchCustomerCard + " = " & False & " AND "
                End If
            End If

            'Remove " AND " from the end of selectionstring
            If PurchSelectionStr.EndsWith(" AND ") = True Then
                ' Each check strips at most one trailing token. "SELECT f FROM T WHERE a = 3 AND "
                ' becomes "SELECT f FROM T WHERE a = 3". A string that got no filters, "SELECT f
                ' FROM T WHERE ", becomes "SELECT f FROM T" and reads every row of the table.
                PurchSelectionStr = PurchSelectionStr.Substring(0, PurchSelectionStr.Length - (" AND ").Length)
            End If
            ' This second check matches only when no filter was added at all. Any filter leaves
            ' its condition between " WHERE " and the cut-off " AND ", so the string no longer
            ' ends in " WHERE ".
            If PurchSelectionStr.EndsWith(" WHERE ") = True Then
                ' Removing " WHERE " turns "SELECT f FROM T WHERE " into "SELECT f FROM T", so
                ' purchases with no filter load in full.
                PurchSelectionStr = PurchSelectionStr.Substring(0, PurchSelectionStr.Length - (" WHERE ").Length)
            End If

            ' Deletions are trimmed in the same two steps. One cut is enough, because every clause
            ' adds exactly one trailing " AND ".
            If DelSelectionStr.EndsWith(" AND ") = True Then
                DelSelectionStr = DelSelectionStr.Substring(0, DelSelectionStr.Length - (" AND ").Length)
            End If
            ' A deletion string with no filters loses its " WHERE " here and reads the whole
            ' table.
            If DelSelectionStr.EndsWith(" WHERE ") = True Then
                DelSelectionStr = DelSelectionStr.Substring(0, DelSelectionStr.Length - (" WHERE ").Length)
            End If

            ' Returns are trimmed in the same two steps as purchases and deletions.
            If RetSelectionStr.EndsWith(" AND ") = True Then
                RetSelectionStr = RetSelectionStr.Substring(0, RetSelectionStr.Length - (" AND ").Length)
            End If
            ' Returns with no filters are queried without a WHERE clause.
            If RetSelectionStr.EndsWith(" WHERE ") = True Then
                RetSelectionStr = RetSelectionStr.Substring(0, RetSelectionStr.Length - (" WHERE ").Length)
            End If

            ' Products and customers receive no filter anywhere in this method, so their WHERE is
            ' always stripped here and their whole tables are loaded.
            If ProdsSelectionStr.EndsWith(" AND ") = True Then
                ' For products this first check never matches, since no clause was appended to
                ' them. The string goes straight to the " WHERE " cut below.
                ProdsSelectionStr = ProdsSelectionStr.Substring(0, ProdsSelectionStr.Length - (" AND ").Length)
            End If
            ' Products always end in " WHERE " at this point, so this cut always runs for them.
            If ProdsSelectionStr.EndsWith(" WHERE ") = True Then
                ProdsSelectionStr = ProdsSelectionStr.Substring(0, ProdsSelectionStr.Length - (" WHERE ").Length)
            End If

            ' Customers are trimmed the same way. Their " AND " check cannot match, because no
            ' clause was ever appended.
            If CustSelectionStr.EndsWith(" AND ") = True Then
                CustSelectionStr = CustSelectionStr.Substring(0, CustSelectionStr.Length - (" AND ").Length)
            End If
            ' Customers end in " WHERE " at this point, so their query loses the WHERE clause
            ' here.
            If CustSelectionStr.EndsWith(" WHERE ") = True Then
                CustSelectionStr = CustSelectionStr.Substring(0, CustSelectionStr.Length - (" WHERE ").Length)
            End If

            ' The discount string is trimmed like the others. Its " WHERE " may be removed here
            ' and then written again below if the CurrentValidDiscountID condition is appended.
            If DiscSelectionStr.EndsWith(" AND ") = True Then
                DiscSelectionStr = DiscSelectionStr.Substring(0, DiscSelectionStr.Length - (" AND ").Length)
            End If
            ' After this cut, the discount string contains " WHERE " only if at least one discount
            ' filter was added. The test before the discount Fill relies on that.
            If DiscSelectionStr.EndsWith(" WHERE ") = True Then
                DiscSelectionStr = DiscSelectionStr.Substring(0, DiscSelectionStr.Length - (" WHERE ").Length)
            End If

            'Load Database
            ' All six adapters share the one connection opened above. Fill leaves an already-open
            ' connection open, so it stays open until the Close after the discount load.
            PurchDataAdapter = New OleDbDataAdapter(PurchSelectionStr, OleDbConnection)
            ' The DataTable is named after DataBaseTables entry 0, and the next lines look it up
            ' by the same name. Under any other name that lookup would find no table and the Rows
            ' access would throw.
            PurchDataAdapter.Fill(PurchDataSet, DataBaseTables(DataBaseTablesNum.TablePurchased))
            ' The command builder derives its insert, update and delete commands from this SELECT.
            ' Updates can only be generated when the selected field list includes the table's key.
            PurchCommandBuilding = New OleDb.OleDbCommandBuilder(PurchDataAdapter)
            ' The row count is a snapshot taken right after Fill. The row query on the next
            ' statement is deferred and reads the table again each time it is enumerated.
            PurchRowCount = PurchDataSet.Tables(DataBaseTables(DataBaseTablesNum.TablePurchased)).Rows.Count

            'Select all rows to manipulate data
            PurchProducts = From row In PurchDataSet.Tables(DataBaseTables(DataBaseTablesNum.TablePurchased))


            ' The deletion dataset is cleared again right before its Fill, so the Fill always
            ' starts from an empty table.
            DelDataSet.Clear()
            ' The adapter is recreated on every load, so it always carries the SELECT just built
            ' rather than an earlier one.
            DelDataAdapter = New OleDbDataAdapter(DelSelectionStr, OleDbConnection)
            ' Fill names the table after DataBaseTables entry 1, matching the lookups on the next
            ' two lines.
            DelDataAdapter.Fill(DelDataSet, DataBaseTables(DataBaseTablesNum.TableDeleted))
            ' The command builder is tied to this new adapter. Any builder from an earlier load
            ' belongs to the old adapter.
            DelCommandBuilding = New OleDb.OleDbCommandBuilder(DelDataAdapter)
            ' The deletion count is taken right after Fill. Later changes to the dataset do not
            ' update it.
            DelRowCount = DelDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableDeleted)).Rows.Count

            'Select all rows to manipulate data
            DelProducts = From row In DelDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableDeleted))

            ' The returns dataset is emptied once more just before it is filled.
            RetDataSet.Clear()
            RetDataAdapter = New OleDbDataAdapter(RetSelectionStr, OleDbConnection)
            ' The returns table takes the name in DataBaseTables entry 2.
            RetDataAdapter.Fill(RetDataSet, DataBaseTables(DataBaseTablesNum.TableReturned))
            RetCommandBuilding = New OleDb.OleDbCommandBuilder(RetDataAdapter)
            ' The returns count reflects the filters built above for returns only.
            RetRowCount = RetDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableReturned)).Rows.Count

            'Select all rows to manipulate data
            RetProducts = From row In RetDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableReturned))


            ' Products are reloaded in full on every call, whatever filters the user chose.
            ProdsDataSet.Clear()
            ProdsDataAdapter = New OleDbDataAdapter(ProdsSelectionStr, OleDbConnection)
            ' The product table is named after DataBaseTables entry 3.
            ProdsDataAdapter.Fill(ProdsDataSet, DataBaseTables(DataBaseTablesNum.TableProducts))
            ProdsCommandBuilding = New OleDb.OleDbCommandBuilder(ProdsDataAdapter)
            ' The product count is the number of rows in the whole products table, since no WHERE
            ' is applied to it.
            ProdsRowCount = ProdsDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableProducts)).Rows.Count

            'Select all rows to manipulate data
            ProductItems = From row In ProdsDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableProducts))


            ' Customers are also reloaded in full on every call.
            CustDataSet.Clear()
            CustDataAdapter = New OleDbDataAdapter(CustSelectionStr, OleDbConnection)
            ' The customer table is named after DataBaseTables entry 4.
            CustDataAdapter.Fill(CustDataSet, DataBaseTables(DataBaseTablesNum.TableCustomers))
            CustCommandBuilding = New OleDb.OleDbCommandBuilder(CustDataAdapter)
            ' The customer count covers the whole customers table.
            CustRowCount = CustDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableCustomers)).Rows.Count

            'Select all rows to manipulate data
            CustomerItems = From row In CustDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableCustomers))

            ' This test finds out whether any discount ID clause was added above. Every such
            ' clause puts a space right after the column name, including the parenthesised
            ' except-range that starts with "( ". When none was added, the discount rows are
            ' limited to the IDs in CurrentValidDiscountID, using the condition
            ' RangeArrayToLINQstring builds joined with OR. The leading " AND " is written here
            ' because the trailing one was already cut off above, or " WHERE " when no other
            ' clause was added and it was cut off too.
            If DiscSelectionStr.Contains(glbDiscDiscountID + " ") = False Then
                ' With the trimmed string "SELECT f FROM D WHERE a = 1", this appends " AND " and
                ' then the condition. With "SELECT f FROM D" it appends " WHERE " instead, so the
                ' condition always follows a valid keyword.
                DiscSelectionStr = DiscSelectionStr + If(DiscSelectionStr.Contains(" WHERE "), " AND ", " WHERE ") + RangeArrayToLINQstring(glbDiscDiscountID, CurrentValidDiscountID, "OR")
            End If
            ' The discount dataset is cleared again just before the Fill, after its final SELECT
            ' has been settled.
            DiscDataSet.Clear()
            ' The discount adapter is built from the string as it stands after the possible
            ' CurrentValidDiscountID addition.
            DiscDataAdapter = New OleDbDataAdapter(DiscSelectionStr, OleDbConnection)
            ' The discount table is named after DataBaseTables entry 5.
            DiscDataAdapter.Fill(DiscDataSet, DataBaseTables(DataBaseTablesNum.TableDiscounts))
            ' The command builder for discounts works from the final SELECT, including any
            ' appended discount ID condition.
            DiscCommandBuilding = New OleDb.OleDbCommandBuilder(DiscDataAdapter)
            ' The discount count is taken after the last Fill and before the connection is closed.
            DiscRowCount = DiscDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableDiscounts)).Rows.Count

            'Select all rows to manipulate data
            DiscProducts = From row In DiscDataSet.Tables(DataBaseTables(DataBaseTablesNum.TableDiscounts))

            ' The datasets stay usable after this Close, because they hold their own copy of the
            ' rows.
            OleDbConnection.Close()

        Catch ex As Exception
            ' Any failure while opening, building or filling leads here. In that case the Close
            ' after the last Fill is skipped and the connection may stay open. The Close at the
            ' start of the next call deals with that.
            CreateCrushFile(ex, True, "", MsgBoxStyle.Exclamation)
            ' A caller that shows this form as a dialog receives Abort when loading fails.
            DialogResult = DialogResult.Abort
            ' DialogResult is set before Close, so the Abort value is already in place when the
            ' form closes and control returns to its caller.
            Me.Close()
        End Try

    End Sub


End Class
