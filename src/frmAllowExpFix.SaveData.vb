' Saves one person's allowance grid and then expense grid to PRT_AmountFix, and writes a history
' row to PRT_AmountFix_Log for every delete, update or insert it runs. SaveData visits only the
' Modified rows of dvAllow and then dvExp. For each row it works out a period count and a highest
' period from the Period flags, then picks an action from the row's ckh flag and its amount or
' percent. Allowance codes that were inserted or updated are gathered in IncomeLang, and after the
' single Commit each one is checked for an amount change and sent to SaveLogFile. Any exception
' inside the outer Try reaches a Catch that calls Rollback and shows an error message. Option
' Compare Text makes the ChkCust string comparisons ignore letter case.
Option Compare Text

Partial Public Class frmAllowExpFix
    Inherits Form
    ''' <summary>
    ''' Tells whether the current comma-separated code string already has a first entry. At 0 the
    ''' next code starts the string, and at 1 the code is appended after a comma. It is a form
    ''' field, and within SaveData it is cleared only between the two grid loops.
    ''' </summary>
    Dim ckCount As Integer
    ''' <summary>
    ''' Receives the person row read after the commit. Its PersonCode column becomes the first
    ''' argument passed to SaveLogFile.
    ''' </summary>
    Dim dr As DataRow
    ''' <summary>
    ''' Form-level counter. Each For loop below leaves it one past the last index of the view it
    ''' walked, so its value outlives the call.
    ''' </summary>
    Dim i As Integer
    ''' <summary>
    ''' View over the LoadAllow table of dsLoadAllow. SaveData sets a ModifiedCurrent filter on it,
    ''' so only edited allowance rows are visited, with their current values.
    ''' </summary>
    Dim dvAllow As New DataView
    ''' <summary>
    ''' View over the LoadExp table of dsLoadExp. It is filtered the same way as dvAllow just before
    ''' the expense loop.
    ''' </summary>
    Dim dvExp As New DataView

    ''' <summary>
    ''' Takes no arguments. The person key comes from TmpID, the editor from UserName and ComName,
    ''' and the customer switch from ChkCust. Both grid loops send their statements through one
    ''' connExecute inside one BeginTransaction, and Commit is called once after both loops. Row
    ''' flags (ckh) are changed in the DataTables as statements run, and IncomeLang is left holding
    ''' the allowance codes saved by this call. Once the commit is done, a message box reports the
    ''' result. On any exception, Rollback is called on the same connExecute.
    ''' </summary>
    Private Sub SaveData()
        ' Highest period number flagged on the current row. It is 1 to 5 from the regular flags,
        ' or 11 in the miralin case, and stays 0 when no flag is set. It is written to the
        ' PeriodMax column.
        Dim IPeriodMax As Integer
        ' Builds the comma-separated list of allowance IncomeAuto codes that were updated or
        ' inserted. It is split into IncomeLang after each addition.
        Dim IStr1 As String = ""
        Dim IStr2 As String = ""
        Dim IStr3 As String = ""
        ' IStr4 to IStr7 each collect expense codes from one expense branch. Those branches are
        ' delete, update, insert because of an amount, and insert because of a percent.
        Dim IStr4 As String = ""
        Dim IStr5 As String = ""
        Dim IStr6 As String = ""
        Dim IStr7 As String = ""
        ' i is not declared here and serves as the loop index for both grids. It is reset again
        ' before the expense grid.
        i = 0
        ' Number of period flags set on the current row, written to PeriodTotal. Example: Period1
        ' and Period4 set, the others False or null, gives 2.
        Dim ICountPeriod As Integer
        ' For the brasafen customer, takes the row's Typecur value when that value converts to
        ' True. Otherwise it keeps the 0 set at the start of the row.
        Dim wType As Integer
        ' Holds the Boolean form of one Period or Typecur cell at a time. The cell is trimmed to
        ' text and converted implicitly, so a cell reading True counts as set.
        Dim ChkMinZero As Boolean
        ' The grid and its binding manager are flushed before the view reads row states. This puts
        ' an edit still in progress into its DataRow. Without it, the last changed cell would not
        ' yet mark its row Modified, and the loop would pass the row over.
        grpAllow.UpdateData()
        Me.BindingContext(dsLoadAllow, "LoadAllow").EndCurrentEdit()
        ' The filter is set before the table is attached. With both set, the view lists only rows
        ' in the Modified state, showing their current values, so rows still in the Added or
        ' Unchanged state are not visited.
        dvAllow.RowStateFilter = DataViewRowState.ModifiedCurrent
        dvAllow.Table = dsLoadAllow.Tables("LoadAllow")
        '----------------------------------------------------------------
        cExecute = New connExecute("")
        ' Begun before the outer Try, so the Catch can call Rollback on a transaction that already
        ' exists.
        cExecute.BeginTransaction()
        Try
            ' dvAllow(i) returns a DataRowView over the filtered view. Its Row property gives the
            ' underlying DataRow, whose RowState is tested next.
            For i = 0 To dvAllow.Count - 1
                ' The empty Then branch skips any row that is not Modified. All work for a row
                ' sits in the Else branch.
                If dvAllow(i).Row.RowState <> DataRowState.Modified Then
                Else
                    ' The counters restart for each row, so the previous row's values cannot reach
                    ' this row's PeriodMax or PeriodTotal.
                    ICountPeriod = 0
                    IPeriodMax = 0
                    wType = 0
                    ' A null flag is skipped. A flag that converts to True adds one to the count
                    ' and sets IPeriodMax to this period's number. Because the periods are checked
                    ' in ascending order, IPeriodMax ends as the highest set period. Example:
                    ' Period2 and Period5 set, the others False, gives count 2 and maximum 5.
                    If Not IsDBNull(dvAllow(i).Item("Period1")) Then
                        ChkMinZero = Trim(dvAllow(i).Item("Period1"))
                        If ChkMinZero Then
                            ICountPeriod += 1
                            IPeriodMax = 1
                        End If
                    End If
                    If Not IsDBNull(dvAllow(i).Item("Period2")) Then
                        ChkMinZero = Trim(dvAllow(i).Item("Period2"))
                        If ChkMinZero Then
                            ICountPeriod += 1
                            IPeriodMax = 2
                        End If
                    End If
                    ' Period3 follows the same rule. If only Period1 and Period3 are set, the
                    ' result is count 2 and maximum 3.
                    If Not IsDBNull(dvAllow(i).Item("Period3")) Then
                        ChkMinZero = Trim(dvAllow(i).Item("Period3"))
                        If ChkMinZero Then
                            ICountPeriod += 1
                            IPeriodMax = 3
                        End If
                    End If
                    If Not IsDBNull(dvAllow(i).Item("Period4")) Then
                        ChkMinZero = Trim(dvAllow(i).Item("Period4"))
                        If ChkMinZero Then
                            ICountPeriod += 1
                            IPeriodMax = 4
                        End If
                    End If
                    ' Period5 is the last regular flag. After it, IPeriodMax is at most 5 unless
                    ' the miralin block below raises it.
                    If Not IsDBNull(dvAllow(i).Item("Period5")) Then
                        ChkMinZero = Trim(dvAllow(i).Item("Period5"))
                        If ChkMinZero Then
                            ICountPeriod += 1
                            IPeriodMax = 5
                        End If
                    End If

                    ' Period11 counts only when ChkCust equals miralin, in any letter case because
                    ' of Option Compare Text. Then it adds one period and sets the maximum to 11.
                    ' Example: Period1 and Period11 set gives count 2 and maximum 11. For other
                    ' customers Period11 is still written to the tables but is not counted.
                    If ChkCust = "miralin" Then
                        If Not IsDBNull(dvAllow(i).Item("Period11")) Then
                            ChkMinZero = Trim(dvAllow(i).Item("Period11"))
                            If ChkMinZero Then
                                ICountPeriod += 1
                                IPeriodMax = 11
                            End If
                        End If
                    End If

                    ' For brasafen only, Typecur is first read as a flag. When it converts to
                    ' True, its trimmed value is copied into wType. Neither the period count nor
                    ' the maximum changes here.
                    If ChkCust = "brasafen" Then
                        If Not IsDBNull(dvAllow(i).Item("Typecur")) Then
                            ChkMinZero = Trim(dvAllow(i).Item("Typecur"))
                            If ChkMinZero Then
                                wType = Trim(dvAllow(i).Item("Typecur"))
                            End If
                        End If
                    End If

                    ' ckh chooses the action. At 1 the row is treated as already stored in
                    ' PRT_AmountFix, so it is deleted or updated. Any other value leads to the
                    ' insert branches. Each branch resets ckh afterwards, so the next save of the
                    ' same row takes the matching path.
                    If dvAllow(i).Item("ckh") = 1 Then
                        ' Appending an empty string before Val turns a DBNull amount into empty
                        ' text, and Val of that is 0. A cleared amount therefore counts as zero.
                        ' Example: ckh 1 with AmountMoney null deletes the stored record.
                        ' PercentSalary is not looked at on this path.
                        If Val(dvAllow(i).Item("AmountMoney") & "") = 0 Then
                            ' Removes the stored record for this person and income code. The
                            ' statement uses question-mark placeholders, so each
                            ' sqlParameter_Value call fills the next one in order. A column added
                            ' to any statement here needs its value added at the matching
                            ' position.
                            cmdsqlStr = "Delete PRT_AmountFix  where PersonID=?  and IncomeAuto= ?  "
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            ' TmpID is the person key used by every statement in this method.
                            ' IncomeAuto picks out the row's item within that person.
                            cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(dvAllow(i).Item("IncomeAuto") & ""))
                            ' Every statement follows the same call order: set sqlStr,
                            ' cmdConnection, add the parameters, Transaction, then
                            ' ExecuteNonQuery.
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")

                            '--------------------------Insert Log
                            cmdsqlStr = "Insert Into PRT_AmountFix_Log (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,DateSave,Status,IncomeType,PersonEdit,ComName,Period11,TypeCur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            ' The deletion is still logged with the values the row held in the
                            ' grid at save time. The history therefore keeps the amount, flags and
                            ' dates of the removed record.
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(dvAllow(i).Item("IncomeAuto") & ""))
                            ' Val makes a null or non-numeric amount 0. On this delete path the
                            ' amount is already 0 by the test above.
                            cExecute.sqlParameter_Value("@p3", "DO", Val(dvAllow(i).Item("AmountMoney") & ""))
                            ' A null period flag is written as 0 rather than null, here and in
                            ' every other statement of this method.
                            If IsDBNull(dvAllow(i).Item("Period1")) Then
                                cExecute.sqlParameter_Value("@p4", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p4", "B", Trim(dvAllow(i).Item("Period1")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period2")) Then
                                cExecute.sqlParameter_Value("@p5", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p5", "B", Trim(dvAllow(i).Item("Period2")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period3")) Then
                                cExecute.sqlParameter_Value("@p6", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p6", "B", Trim(dvAllow(i).Item("Period3")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period4")) Then
                                cExecute.sqlParameter_Value("@p7", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p7", "B", Trim(dvAllow(i).Item("Period4")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period5")) Then
                                cExecute.sqlParameter_Value("@p8", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p8", "B", Trim(dvAllow(i).Item("Period5")))
                            End If
                            ' Unlike the period flags, dates keep null: a missing DateStart or
                            ' DateEnd goes out as DBNull.Value. A present date is passed as its
                            ' trimmed string form.
                            If IsDBNull(dvAllow(i).Item("DateStart")) Then
                                cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p9", "D", Trim(dvAllow(i).Item("DateStart")))
                            End If
                            If IsDBNull(dvAllow(i).Item("DateEnd")) Then
                                cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p10", "D", Trim(dvAllow(i).Item("DateEnd")))
                            End If
                            ' PeriodMax and PeriodTotal are the two numbers worked out for this
                            ' row at the top of the loop.
                            cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                            cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)
                            ' DateSave is today's date with the time part removed, taken from
                            ' Now.Date.
                            cExecute.sqlParameter_Value("@p13", "D", Now.Date)
                            ' Status D is written by the delete branches. The update branches
                            ' write U, and the insert branches write I.
                            cExecute.sqlParameter_Value("@p14", "C", "D")
                            ' IncomeType A tags log rows from the allowance grid. The expense loop
                            ' writes E in this position.
                            cExecute.sqlParameter_Value("@p15", "C", "A")
                            ' UserName and ComName are taken as they stand from values set outside
                            ' this method.
                            cExecute.sqlParameter_Value("@p16", "NV", UserName)
                            cExecute.sqlParameter_Value("@p17", "NV", ComName)
                            ' Period11 is passed on only when at least one of Period1 to Period5
                            ' is non-null, and a null Period11 then stays null. When all five
                            ' regular flags are null, 0 is sent whatever Period11 holds.
                            If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                If IsDBNull(dvAllow(i).Item("Period11")) Then
                                    cExecute.sqlParameter_Value("@p18", "B", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p18", "B", Trim(dvAllow(i).Item("Period11")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p18", "B", 0)
                            End If

                            ' TypeCur uses the same gate, but the all-null case sends null instead
                            ' of 0. Example: all five flags null and Typecur holding a value still
                            ' logs TypeCur as null.
                            If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                If IsDBNull(dvAllow(i).Item("Typecur")) Then
                                    cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p19", "I", Trim(dvAllow(i).Item("Typecur")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                            End If
                            ' PercentSalary goes through Val, so a null percent is logged as 0.
                            cExecute.sqlParameter_Value("@p20", "DO", Val(dvAllow(i).Item("PercentSalary") & ""))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            ' After the delete, ckh returns to 0 so a later save of this row goes
                            ' to the insert branches. The deleted code is not added to IStr1, so
                            ' no amount-change log is written for it after the commit.
                            dvAllow(i).Item("ckh") = 0
                        Else

                            ' Overwrites the stored record for this person and code. The SET list
                            ' has thirteen columns, and PersonID and IncomeAuto follow in the
                            ' WHERE clause. The fifteen parameter calls below follow exactly that
                            ' order.
                            cmdsqlStr = "Update PRT_AmountFix Set AmountMoney=?,Period1=?,Period2=?,Period3=?,Period4=?,Period5=?,DateStart=?,DateEnd=?,PeriodMax=?,PeriodTotal=?,Period11=?,TypeCur=? , PercentSalary=? " &
                                                        "where PersonID=?  and IncomeAuto= ?  "
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            ' The amount is passed as it stands, without Val. On this path Val of
                            ' the amount is non-zero, so the cell holds a value rather than
                            ' DBNull.
                            cExecute.sqlParameter_Value("@p1", "DO", dvAllow(i).Item("AmountMoney"))
                            If IsDBNull(dvAllow(i).Item("Period1")) Then
                                cExecute.sqlParameter_Value("@p2", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p2", "B", Trim(dvAllow(i).Item("Period1")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period2")) Then
                                cExecute.sqlParameter_Value("@p3", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p3", "B", Trim(dvAllow(i).Item("Period2")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period3")) Then
                                cExecute.sqlParameter_Value("@p4", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p4", "B", Trim(dvAllow(i).Item("Period3")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period4")) Then
                                cExecute.sqlParameter_Value("@p5", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p5", "B", Trim(dvAllow(i).Item("Period4")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period5")) Then
                                cExecute.sqlParameter_Value("@p6", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p6", "B", Trim(dvAllow(i).Item("Period5")))
                            End If
                            If IsDBNull(dvAllow(i).Item("DateStart")) Then
                                cExecute.sqlParameter_Value("@p7", "D", DBNull.Value)
                            Else
                                ' The update sends the Date part of the value through late
                                ' binding, which drops any time of day. The log statements send
                                ' the trimmed text instead.
                                cExecute.sqlParameter_Value("@p7", "D", dvAllow(i).Item("DateStart").date)
                            End If
                            If IsDBNull(dvAllow(i).Item("DateEnd")) Then
                                cExecute.sqlParameter_Value("@p8", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p8", "D", dvAllow(i).Item("DateEnd").date)
                            End If
                            ' Placed at @p9 and @p10 because PeriodMax and PeriodTotal follow the
                            ' two dates in this statement's SET list.
                            cExecute.sqlParameter_Value("@p9", "I", IPeriodMax)
                            cExecute.sqlParameter_Value("@p10", "I", ICountPeriod)
                            ' Same Period11 gate as the log rows: the row's value goes through
                            ' only when some regular period flag is non-null, and otherwise 0 is
                            ' stored.
                            If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                If IsDBNull(dvAllow(i).Item("Period11")) Then
                                    cExecute.sqlParameter_Value("@p11", "B", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p11", "B", Trim(dvAllow(i).Item("Period11")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p11", "B", 0)
                            End If

                            ' Same TypeCur gate as the log rows: null is stored when all five
                            ' regular flags are null.
                            If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                If IsDBNull(dvAllow(i).Item("Typecur")) Then
                                    cExecute.sqlParameter_Value("@p12", "I", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p12", "I", Trim(dvAllow(i).Item("Typecur")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p12", "I", DBNull.Value)
                            End If

                            cExecute.sqlParameter_Value("@p13", "DO", Val(dvAllow(i).Item("PercentSalary") & ""))
                            ' The key values come last because the WHERE clause follows the SET
                            ' list in the SQL text.
                            cExecute.sqlParameter_Value("@p14", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p15", "NV", Trim(dvAllow(i).Item("IncomeAuto") & ""))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")

                            ' The update is logged right after it runs, inside the same
                            ' BeginTransaction and Commit span as the update itself.
                            cmdsqlStr = "Insert Into PRT_AmountFix_Log (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,DateSave,Status,IncomeType,PersonEdit,ComName,Period11,TypeCur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(dvAllow(i).Item("IncomeAuto") & ""))
                            cExecute.sqlParameter_Value("@p3", "DO", Val(dvAllow(i).Item("AmountMoney") & ""))
                            If IsDBNull(dvAllow(i).Item("Period1")) Then
                                cExecute.sqlParameter_Value("@p4", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p4", "B", Trim(dvAllow(i).Item("Period1")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period2")) Then
                                cExecute.sqlParameter_Value("@p5", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p5", "B", Trim(dvAllow(i).Item("Period2")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period3")) Then
                                cExecute.sqlParameter_Value("@p6", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p6", "B", Trim(dvAllow(i).Item("Period3")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period4")) Then
                                cExecute.sqlParameter_Value("@p7", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p7", "B", Trim(dvAllow(i).Item("Period4")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period5")) Then
                                cExecute.sqlParameter_Value("@p8", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p8", "B", Trim(dvAllow(i).Item("Period5")))
                            End If
                            If IsDBNull(dvAllow(i).Item("DateStart")) Then
                                cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                            Else
                                ' The log takes the trimmed string form of DateStart, while the
                                ' update above sent its Date part.
                                cExecute.sqlParameter_Value("@p9", "D", Trim(dvAllow(i).Item("DateStart")))
                            End If
                            If IsDBNull(dvAllow(i).Item("DateEnd")) Then
                                cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p10", "D", Trim(dvAllow(i).Item("DateEnd")))
                            End If
                            cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                            cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)
                            cExecute.sqlParameter_Value("@p13", "D", Now.Date)
                            ' Status U marks the log row of an update.
                            cExecute.sqlParameter_Value("@p14", "C", "U")
                            cExecute.sqlParameter_Value("@p15", "C", "A")
                            cExecute.sqlParameter_Value("@p16", "NV", UserName)
                            cExecute.sqlParameter_Value("@p17", "NV", ComName)
                            If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                If IsDBNull(dvAllow(i).Item("Period11")) Then
                                    cExecute.sqlParameter_Value("@p18", "B", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p18", "B", Trim(dvAllow(i).Item("Period11")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p18", "B", 0)
                            End If

                            If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                If IsDBNull(dvAllow(i).Item("TypeCur")) Then
                                    cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p19", "I", Trim(dvAllow(i).Item("TypeCur")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                            End If
                            cExecute.sqlParameter_Value("@p20", "DO", Val(dvAllow(i).Item("PercentSalary") & ""))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            ' ckh stays 1, so this row remains on the update or delete path for
                            ' later saves.
                            dvAllow(i).Item("ckh") = 1
                            ' The first code recorded starts IStr1, and later codes are appended
                            ' after a comma. Example: codes 101 then 205 give IStr1 equal to
                            ' 101,205.
                            If ckCount = 0 Then
                                IStr1 = Trim(dvAllow(i).Item("IncomeAuto") & "") & ""
                                ckCount = 1
                            Else
                                IStr1 = IStr1 & "," & Trim(dvAllow(i).Item("IncomeAuto") & "") & ""
                            End If
                            ' IncomeLang is split again from the whole string after every code, so
                            ' it holds every allowance code updated or inserted so far, in view
                            ' order. With IStr1 equal to 101,205, it becomes a two-element array.
                            IncomeLang = Split(IStr1, ",")
                        End If
                    Else
                        ' A row not yet stored is inserted when its amount is non-zero. Example:
                        ' ckh 0 and AmountMoney 1500 takes this branch, while ckh 0 with an amount
                        ' that is null or 0 falls through to the percent test.
                        If Val(dvAllow(i).Item("AmountMoney") & "") <> 0 Then
                            ' Fifteen columns, with values added in the listed order: the person
                            ' key, the code, the amount, five flags, two dates, PeriodMax,
                            ' PeriodTotal, Period11, Typecur and PercentSalary.
                            cmdsqlStr = "Insert Into PRT_AmountFix (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,Period11,Typecur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(dvAllow(i).Item("IncomeAuto") & ""))
                            cExecute.sqlParameter_Value("@p3", "DO", Val(dvAllow(i).Item("AmountMoney") & ""))
                            If IsDBNull(dvAllow(i).Item("Period1")) Then
                                cExecute.sqlParameter_Value("@p4", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p4", "B", Trim(dvAllow(i).Item("Period1")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period2")) Then
                                cExecute.sqlParameter_Value("@p5", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p5", "B", Trim(dvAllow(i).Item("Period2")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period3")) Then
                                cExecute.sqlParameter_Value("@p6", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p6", "B", Trim(dvAllow(i).Item("Period3")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period4")) Then
                                cExecute.sqlParameter_Value("@p7", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p7", "B", Trim(dvAllow(i).Item("Period4")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period5")) Then
                                cExecute.sqlParameter_Value("@p8", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p8", "B", Trim(dvAllow(i).Item("Period5")))
                            End If
                            If IsDBNull(dvAllow(i).Item("DateStart")) Then
                                cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p9", "D", Trim(dvAllow(i).Item("DateStart")))
                            End If
                            If IsDBNull(dvAllow(i).Item("DateEnd")) Then
                                cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p10", "D", Trim(dvAllow(i).Item("DateEnd")))
                            End If
                            ' The counts worked out at the top of the loop are stored with the new
                            ' record, just as in the update.
                            cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                            cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)

                            If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                If IsDBNull(dvAllow(i).Item("Period11")) Then
                                    cExecute.sqlParameter_Value("@p13", "B", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p13", "B", Trim(dvAllow(i).Item("Period11")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p13", "B", 0)
                            End If

                            If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                If IsDBNull(dvAllow(i).Item("Typecur")) Then
                                    cExecute.sqlParameter_Value("@p14", "I", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p14", "I", Trim(dvAllow(i).Item("Typecur")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p14", "I", DBNull.Value)
                            End If
                            ' PercentSalary is stored as well, even though the amount caused this
                            ' insert.
                            cExecute.sqlParameter_Value("@p15", "DO", Val(dvAllow(i).Item("PercentSalary") & ""))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")

                            ' History row for the insert, with the same twenty columns and order
                            ' as the delete and update logs.
                            cmdsqlStr = "Insert Into PRT_AmountFix_Log (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,DateSave,Status,IncomeType,PersonEdit,ComName,Period11,TypeCur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(dvAllow(i).Item("IncomeAuto") & ""))
                            cExecute.sqlParameter_Value("@p3", "DO", Val(dvAllow(i).Item("AmountMoney") & ""))
                            If IsDBNull(dvAllow(i).Item("Period1")) Then
                                cExecute.sqlParameter_Value("@p4", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p4", "B", Trim(dvAllow(i).Item("Period1")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period2")) Then
                                cExecute.sqlParameter_Value("@p5", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p5", "B", Trim(dvAllow(i).Item("Period2")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period3")) Then
                                cExecute.sqlParameter_Value("@p6", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p6", "B", Trim(dvAllow(i).Item("Period3")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period4")) Then
                                cExecute.sqlParameter_Value("@p7", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p7", "B", Trim(dvAllow(i).Item("Period4")))
                            End If
                            If IsDBNull(dvAllow(i).Item("Period5")) Then
                                cExecute.sqlParameter_Value("@p8", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p8", "B", Trim(dvAllow(i).Item("Period5")))
                            End If
                            If IsDBNull(dvAllow(i).Item("DateStart")) Then
                                cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p9", "D", Trim(dvAllow(i).Item("DateStart")))
                            End If
                            If IsDBNull(dvAllow(i).Item("DateEnd")) Then
                                cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p10", "D", Trim(dvAllow(i).Item("DateEnd")))
                            End If
                            cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                            cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)
                            cExecute.sqlParameter_Value("@p13", "D", Now.Date)
                            cExecute.sqlParameter_Value("@p14", "C", "I")
                            cExecute.sqlParameter_Value("@p15", "C", "A")
                            cExecute.sqlParameter_Value("@p16", "NV", UserName)
                            cExecute.sqlParameter_Value("@p17", "NV", ComName)
                            If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                If IsDBNull(dvAllow(i).Item("Period11")) Then
                                    cExecute.sqlParameter_Value("@p18", "B", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p18", "B", Trim(dvAllow(i).Item("Period11")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p18", "B", 0)
                            End If


                            If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                If IsDBNull(dvAllow(i).Item("TypeCur")) Then
                                    cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p19", "I", Trim(dvAllow(i).Item("TypeCur")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                            End If
                            cExecute.sqlParameter_Value("@p20", "DO", Val(dvAllow(i).Item("PercentSalary") & ""))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            ' The row now counts as stored, so its next save updates or deletes
                            ' instead of inserting again.
                            dvAllow(i).Item("ckh") = 1
                            If ckCount = 0 Then
                                IStr1 = Trim(dvAllow(i).Item("IncomeAuto") & "") & ""
                                ckCount = 1
                            Else
                                IStr1 = IStr1 & "," & Trim(dvAllow(i).Item("IncomeAuto") & "") & ""
                            End If
                            ' Insert codes join the same IStr1 list as update codes, so both reach
                            ' the amount-change check after the commit.
                            IncomeLang = Split(IStr1, ",")
                        Else
                            ' With a zero or null amount, the row is still inserted when its
                            ' PercentSalary is non-zero. When amount and percent are both zero or
                            ' null, no statement runs for the row and ckh is left unchanged.
                            If Val(dvAllow(i).Item("PercentSalary") & "") <> 0 Then
                                ' Same fifteen-column insert as the amount branch. AmountMoney is
                                ' written as Val of the cell, which is 0 on this path.
                                cmdsqlStr = "Insert Into PRT_AmountFix (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,Period11,Typecur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cExecute.sqlStr = cmdsqlStr
                                cExecute.cmdConnection()
                                cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                                cExecute.sqlParameter_Value("@p2", "NV", Trim(dvAllow(i).Item("IncomeAuto") & ""))
                                cExecute.sqlParameter_Value("@p3", "DO", Val(dvAllow(i).Item("AmountMoney") & ""))
                                If IsDBNull(dvAllow(i).Item("Period1")) Then
                                    cExecute.sqlParameter_Value("@p4", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p4", "B", Trim(dvAllow(i).Item("Period1")))
                                End If
                                If IsDBNull(dvAllow(i).Item("Period2")) Then
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p5", "B", Trim(dvAllow(i).Item("Period2")))
                                End If
                                If IsDBNull(dvAllow(i).Item("Period3")) Then
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p6", "B", Trim(dvAllow(i).Item("Period3")))
                                End If
                                If IsDBNull(dvAllow(i).Item("Period4")) Then
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p7", "B", Trim(dvAllow(i).Item("Period4")))
                                End If
                                If IsDBNull(dvAllow(i).Item("Period5")) Then
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p8", "B", Trim(dvAllow(i).Item("Period5")))
                                End If
                                If IsDBNull(dvAllow(i).Item("DateStart")) Then
                                    cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p9", "D", Trim(dvAllow(i).Item("DateStart")))
                                End If
                                If IsDBNull(dvAllow(i).Item("DateEnd")) Then
                                    cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p10", "D", Trim(dvAllow(i).Item("DateEnd")))
                                End If
                                cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                                cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)
                                If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                    If IsDBNull(dvAllow(i).Item("Period11")) Then
                                        cExecute.sqlParameter_Value("@p13", "B", DBNull.Value)
                                    Else
                                        cExecute.sqlParameter_Value("@p13", "B", Trim(dvAllow(i).Item("Period11")))
                                    End If
                                Else
                                    cExecute.sqlParameter_Value("@p13", "B", 0)
                                End If
                                If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                    If IsDBNull(dvAllow(i).Item("Typecur")) Then
                                        cExecute.sqlParameter_Value("@p14", "I", DBNull.Value)
                                    Else
                                        cExecute.sqlParameter_Value("@p14", "I", Trim(dvAllow(i).Item("Typecur")))
                                    End If
                                Else
                                    cExecute.sqlParameter_Value("@p14", "I", DBNull.Value)
                                End If
                                ' The percent that caused this insert is the last value in the
                                ' insert's list.
                                cExecute.sqlParameter_Value("@p15", "DO", Val(dvAllow(i).Item("PercentSalary") & ""))
                                cExecute.Transaction()
                                cExecute.ExecuteNonQuery("")

                                cmdsqlStr = "Insert Into PRT_AmountFix_Log (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,DateSave,Status,IncomeType,PersonEdit,ComName,Period11,TypeCur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cExecute.sqlStr = cmdsqlStr
                                cExecute.cmdConnection()
                                cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                                cExecute.sqlParameter_Value("@p2", "NV", Trim(dvAllow(i).Item("IncomeAuto") & ""))
                                cExecute.sqlParameter_Value("@p3", "DO", Val(dvAllow(i).Item("AmountMoney") & ""))
                                If IsDBNull(dvAllow(i).Item("Period1")) Then
                                    cExecute.sqlParameter_Value("@p4", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p4", "B", Trim(dvAllow(i).Item("Period1")))
                                End If
                                If IsDBNull(dvAllow(i).Item("Period2")) Then
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p5", "B", Trim(dvAllow(i).Item("Period2")))
                                End If
                                If IsDBNull(dvAllow(i).Item("Period3")) Then
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p6", "B", Trim(dvAllow(i).Item("Period3")))
                                End If
                                If IsDBNull(dvAllow(i).Item("Period4")) Then
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p7", "B", Trim(dvAllow(i).Item("Period4")))
                                End If
                                If IsDBNull(dvAllow(i).Item("Period5")) Then
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p8", "B", Trim(dvAllow(i).Item("Period5")))
                                End If
                                If IsDBNull(dvAllow(i).Item("DateStart")) Then
                                    cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p9", "D", Trim(dvAllow(i).Item("DateStart")))
                                End If
                                If IsDBNull(dvAllow(i).Item("DateEnd")) Then
                                    cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p10", "D", Trim(dvAllow(i).Item("DateEnd")))
                                End If
                                cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                                cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)
                                cExecute.sqlParameter_Value("@p13", "D", Now.Date)
                                cExecute.sqlParameter_Value("@p14", "C", "I")
                                cExecute.sqlParameter_Value("@p15", "C", "A")
                                cExecute.sqlParameter_Value("@p16", "NV", UserName)
                                cExecute.sqlParameter_Value("@p17", "NV", ComName)
                                If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                    If IsDBNull(dvAllow(i).Item("Period11")) Then
                                        cExecute.sqlParameter_Value("@p18", "B", DBNull.Value)
                                    Else
                                        cExecute.sqlParameter_Value("@p18", "B", Trim(dvAllow(i).Item("Period11")))
                                    End If
                                Else
                                    cExecute.sqlParameter_Value("@p18", "B", 0)
                                End If


                                If Not IsDBNull(dvAllow(i).Item("Period1")) Or Not IsDBNull(dvAllow(i).Item("Period2")) Or Not IsDBNull(dvAllow(i).Item("Period3")) Or Not IsDBNull(dvAllow(i).Item("Period4")) Or Not IsDBNull(dvAllow(i).Item("Period5")) Then
                                    If IsDBNull(dvAllow(i).Item("TypeCur")) Then
                                        cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                                    Else
                                        cExecute.sqlParameter_Value("@p19", "I", Trim(dvAllow(i).Item("TypeCur")))
                                    End If
                                Else
                                    cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                                End If
                                cExecute.sqlParameter_Value("@p20", "DO", Val(dvAllow(i).Item("PercentSalary") & ""))
                                cExecute.Transaction()
                                cExecute.ExecuteNonQuery("")
                                ' ckh becomes 1 here as well, so the next save updates or deletes
                                ' this row.
                                dvAllow(i).Item("ckh") = 1
                                If ckCount = 0 Then
                                    IStr1 = Trim(dvAllow(i).Item("IncomeAuto") & "") & ""
                                    ckCount = 1
                                Else
                                    IStr1 = IStr1 & "," & Trim(dvAllow(i).Item("IncomeAuto") & "") & ""
                                End If
                                ' Inserts caused only by a percent also add their code, so their
                                ' amount is still compared after the commit.
                                IncomeLang = Split(IStr1, ",")
                            End If
                        End If
                    End If
                End If
            Next i
            ' Codes collected by the allowance grid, used by the amount-change log after the commit.
            Dim AllowLang As String() = IncomeLang
            ' Shared state is reset before the expense grid. ckCount restarts the list of codes,
            ' and i goes back to 0.
            ckCount = 0
            i = 0
            ICountPeriod = 0
            wType = 0
            ' The expense grid and its binding manager are flushed before the view reads row
            ' states, as with the allowance grid.
            grpExp.UpdateData()
            Me.BindingContext(dsLoadExp, "LoadExp").EndCurrentEdit()
            ' The filter is set before the table, as with dvAllow, so only Modified rows of
            ' LoadExp are listed.
            dvExp.RowStateFilter = DataViewRowState.ModifiedCurrent
            dvExp.Table = dsLoadExp.Tables("LoadExp")
            ' Each expense row gets its own period count and highest period, reset at the top of
            ' the loop.
            For i = 0 To dvExp.Count - 1
                ICountPeriod = 0
                IPeriodMax = 0
                wType = 0
            ' Here the flags are scanned for every row in the view before the Modified test below,
            ' while the allowance loop tests the row state first.
            If dvExp.Count > 0 Then
                ' Same ascending scan of Period1 to Period5 as in the allowance loop: each flag
                ' that converts to True adds one and raises the maximum.
                If Not IsDBNull(dvExp(i).Item("Period1")) Then
                    ChkMinZero = Trim(dvExp(i).Item("Period1"))
                    If ChkMinZero Then
                        ICountPeriod += 1
                        IPeriodMax = 1
                    End If
                End If
                If Not IsDBNull(dvExp(i).Item("Period2")) Then
                    ChkMinZero = Trim(dvExp(i).Item("Period2"))
                    If ChkMinZero Then
                        ICountPeriod += 1
                        IPeriodMax = 2
                    End If
                End If
                If Not IsDBNull(dvExp(i).Item("Period3")) Then
                    ChkMinZero = Trim(dvExp(i).Item("Period3"))
                    If ChkMinZero Then
                        ICountPeriod += 1
                        IPeriodMax = 3
                    End If
                End If
                If Not IsDBNull(dvExp(i).Item("Period4")) Then
                    ChkMinZero = Trim(dvExp(i).Item("Period4"))
                    If ChkMinZero Then
                        ICountPeriod += 1
                        IPeriodMax = 4
                    End If
                End If
                If Not IsDBNull(dvExp(i).Item("Period5")) Then
                    ChkMinZero = Trim(dvExp(i).Item("Period5"))
                    If ChkMinZero Then
                        ICountPeriod += 1
                        IPeriodMax = 5
                    End If
                End If

                ' Period11 counts only for miralin. When set, it makes the maximum 11 whatever the
                ' regular flags gave.
                If ChkCust = "miralin" Then
                    If Not IsDBNull(dvExp(i).Item("Period11")) Then
                        ChkMinZero = Trim(dvExp(i).Item("Period11"))
                        If ChkMinZero Then
                            ICountPeriod += 1
                            IPeriodMax = 11
                        End If
                    End If
                End If

                ' For brasafen, wType takes the Typecur value when that value converts to True.
                If ChkCust = "brasafen" Then
                    If Not IsDBNull(dvExp(i).Item("Typecur")) Then
                        ChkMinZero = Trim(dvExp(i).Item("Typecur"))
                        If ChkMinZero Then
                            wType = Trim(dvExp(i).Item("Typecur"))
                        End If
                    End If
                End If
            End If

            ' Processes the expense rows with the same delete, update and insert rules as the
            ' allowance rows. Log rows carry IncomeType "E".
                ' Rows that are not Modified are skipped.
                If dvExp(i).Row.RowState <> DataRowState.Modified Then
                Else
                    ' ckh 1 sends a stored expense to delete or update, and any other value goes
                    ' to the insert branches.
                    If dvExp(i).Item("ckh") = 1 Then

                        ' A zero or null amount with ckh 1 deletes the stored expense record.
                        ' PercentSalary is not tested on this path, so a row with a percent but no
                        ' amount is removed.
                        If Val(dvExp(i).Item("AmountMoney") & "") = 0 Then
                            cmdsqlStr = "Delete PRT_AmountFix  where PersonID=?  and IncomeAuto= ?  "
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(dvExp(i).Item("IncomeAuto") & ""))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")

                            ' The deleted expense's values are logged with Status D before ckh is
                            ' reset.
                            cmdsqlStr = "Insert Into PRT_AmountFix_Log (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,DateSave,Status,IncomeType,PersonEdit,ComName,Period11,Typecur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(dvExp(i).Item("IncomeAuto") & ""))
                            cExecute.sqlParameter_Value("@p3", "DO", Val(dvExp(i).Item("AmountMoney") & ""))
                            If IsDBNull(dvExp(i).Item("Period1")) Then
                                cExecute.sqlParameter_Value("@p4", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p4", "B", Trim(dvExp(i).Item("Period1")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period2")) Then
                                cExecute.sqlParameter_Value("@p5", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p5", "B", Trim(dvExp(i).Item("Period2")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period3")) Then
                                cExecute.sqlParameter_Value("@p6", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p6", "B", Trim(dvExp(i).Item("Period3")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period4")) Then
                                cExecute.sqlParameter_Value("@p7", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p7", "B", Trim(dvExp(i).Item("Period4")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period5")) Then
                                cExecute.sqlParameter_Value("@p8", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p8", "B", Trim(dvExp(i).Item("Period5")))
                            End If
                            If IsDBNull(dvExp(i).Item("DateStart")) Then
                                cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p9", "D", Trim(dvExp(i).Item("DateStart")))
                            End If
                            If IsDBNull(dvExp(i).Item("DateEnd")) Then
                                cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p10", "D", Trim(dvExp(i).Item("DateEnd")))
                            End If
                            ' PeriodMax and PeriodTotal come from the scan at the top of this
                            ' iteration.
                            cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                            cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)
                            cExecute.sqlParameter_Value("@p13", "D", Now.Date)
                            cExecute.sqlParameter_Value("@p14", "C", "D")
                            cExecute.sqlParameter_Value("@p15", "C", "E")
                            cExecute.sqlParameter_Value("@p16", "NV", UserName)
                            cExecute.sqlParameter_Value("@p17", "NV", ComName)
                            If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                If IsDBNull(dvExp(i).Item("Period11")) Then
                                    cExecute.sqlParameter_Value("@p18", "B", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p18", "B", Trim(dvExp(i).Item("Period11")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p18", "B", 0)
                            End If

                            If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                ' The row is read with TypeCur here, while the counting block
                                ' reads Typecur. DataTable column lookup falls back to a
                                ' case-insensitive match, so both names reach one column when only
                                ' one column matches.
                                If IsDBNull(dvExp(i).Item("TypeCur")) Then
                                    cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p19", "I", Trim(dvExp(i).Item("TypeCur")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                            End If
                            cExecute.sqlParameter_Value("@p20", "DO", Val(dvExp(i).Item("PercentSalary") & ""))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            ' Back to 0 after the delete, so the next save of this row takes the
                            ' insert path.
                            dvExp(i).Item("ckh") = 0

                            ' The expense delete records its code in IStr4, unlike the allowance
                            ' delete, which records nothing. ckCount was cleared before this loop
                            ' and is shared by IStr4 to IStr7.
                            If ckCount = 0 Then
                                IStr4 = Trim(dvExp(i).Item("IncomeAuto") & "") & ""
                                ckCount = 1
                            Else
                                IStr4 = IStr4 & "," & Trim(dvExp(i).Item("IncomeAuto") & "") & ""
                            End If
                            ' IncomeLang is filled from expense codes during this loop, but it is
                            ' replaced by the saved allowance list once the loop ends.
                            IncomeLang = Split(IStr4, ",")
                        Else
                            ' The expense update orders its SET list differently from the
                            ' allowance update: PeriodMax and PeriodTotal come before the dates.
                            ' The calls below follow this order, so @p7 and @p8 carry the period
                            ' numbers and @p9 and @p10 the dates.
                            cmdsqlStr = "Update PRT_AmountFix Set AmountMoney=?,Period1=?,Period2=?,Period3=?,Period4=?,Period5=? ,PeriodMax = ?,PeriodTotal = ? ,DateStart=?,DateEnd=?,Period11=?,TypeCur=?,PercentSalary=? where PersonID=?  and IncomeAuto= ?  "
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            ' Passed as it stands. On this path Val of the amount is non-zero, so
                            ' the cell is not null.
                            cExecute.sqlParameter_Value("@p1", "DO", dvExp(i).Item("AmountMoney"))
                            If IsDBNull(dvExp(i).Item("Period1")) Then
                                cExecute.sqlParameter_Value("@p2", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p2", "B", Trim(dvExp(i).Item("Period1")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period2")) Then
                                cExecute.sqlParameter_Value("@p3", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p3", "B", Trim(dvExp(i).Item("Period2")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period3")) Then
                                cExecute.sqlParameter_Value("@p4", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p4", "B", Trim(dvExp(i).Item("Period3")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period4")) Then
                                cExecute.sqlParameter_Value("@p5", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p5", "B", Trim(dvExp(i).Item("Period4")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period5")) Then
                                cExecute.sqlParameter_Value("@p6", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p6", "B", Trim(dvExp(i).Item("Period5")))
                            End If
                            ' At @p7 and @p8 to match PeriodMax and PeriodTotal in this
                            ' statement's SET list.
                            cExecute.sqlParameter_Value("@p7", "I", IPeriodMax)
                            cExecute.sqlParameter_Value("@p8", "I", ICountPeriod)
                            ' The dates take @p9 and @p10 here, after the period numbers, and only
                            ' their Date part is sent.
                            If IsDBNull(dvExp(i).Item("DateStart")) Then
                                cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p9", "D", dvExp(i).Item("DateStart").date)
                            End If
                            If IsDBNull(dvExp(i).Item("DateEnd")) Then
                                cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p10", "D", dvExp(i).Item("DateEnd").date)
                            End If
                            ' Period11 is stored only when some regular period flag is non-null,
                            ' and otherwise 0 is stored.
                            If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                If IsDBNull(dvExp(i).Item("Period11")) Then
                                    cExecute.sqlParameter_Value("@p11", "B", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p11", "B", Trim(dvExp(i).Item("Period11")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p11", "B", 0)
                            End If

                            If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                If IsDBNull(dvExp(i).Item("TypeCur")) Then
                                    cExecute.sqlParameter_Value("@p12", "I", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p12", "I", Trim(dvExp(i).Item("TypeCur")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p12", "I", DBNull.Value)
                            End If

                            ' The key values come last, matching the WHERE clause.
                            cExecute.sqlParameter_Value("@p13", "DO", Val(dvExp(i).Item("PercentSalary") & ""))
                            cExecute.sqlParameter_Value("@p14", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p15", "NV", Trim(dvExp(i).Item("IncomeAuto") & ""))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")

                            ' The log uses its usual column order, so PeriodMax and PeriodTotal go
                            ' back to @p11 and @p12 for this statement.
                            cmdsqlStr = "Insert Into PRT_AmountFix_Log (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,DateSave,Status,IncomeType,PersonEdit,ComName,Period11,TypeCur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(dvExp(i).Item("IncomeAuto") & ""))
                            cExecute.sqlParameter_Value("@p3", "DO", Val(dvExp(i).Item("AmountMoney") & ""))
                            If IsDBNull(dvExp(i).Item("Period1")) Then
                                cExecute.sqlParameter_Value("@p4", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p4", "B", Trim(dvExp(i).Item("Period1")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period2")) Then
                                cExecute.sqlParameter_Value("@p5", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p5", "B", Trim(dvExp(i).Item("Period2")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period3")) Then
                                cExecute.sqlParameter_Value("@p6", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p6", "B", Trim(dvExp(i).Item("Period3")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period4")) Then
                                cExecute.sqlParameter_Value("@p7", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p7", "B", Trim(dvExp(i).Item("Period4")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period5")) Then
                                cExecute.sqlParameter_Value("@p8", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p8", "B", Trim(dvExp(i).Item("Period5")))
                            End If
                            If IsDBNull(dvExp(i).Item("DateStart")) Then
                                cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p9", "D", Trim(dvExp(i).Item("DateStart")))
                            End If
                            If IsDBNull(dvExp(i).Item("DateEnd")) Then
                                cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p10", "D", Trim(dvExp(i).Item("DateEnd")))
                            End If
                            cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                            cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)
                            cExecute.sqlParameter_Value("@p13", "D", Now.Date)
                            ' Status U for an expense update.
                            cExecute.sqlParameter_Value("@p14", "C", "U")
                            cExecute.sqlParameter_Value("@p15", "C", "E")
                            cExecute.sqlParameter_Value("@p16", "NV", UserName)
                            cExecute.sqlParameter_Value("@p17", "NV", ComName)
                            If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                If IsDBNull(dvExp(i).Item("Period11")) Then
                                    cExecute.sqlParameter_Value("@p18", "B", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p18", "B", Trim(dvExp(i).Item("Period11")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p18", "B", 0)
                            End If

                            If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                If IsDBNull(dvExp(i).Item("TypeCur")) Then
                                    cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p19", "I", Trim(dvExp(i).Item("TypeCur")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                            End If
                            cExecute.sqlParameter_Value("@p20", "DO", Val(dvExp(i).Item("PercentSalary") & ""))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")

                            ' ckh stays 1 after an update.
                            dvExp(i).Item("ckh") = 1
                            If ckCount = 0 Then
                                IStr5 = Trim(dvExp(i).Item("IncomeAuto") & "") & ""
                                ckCount = 1
                            Else
                                IStr5 = IStr5 & "," & Trim(dvExp(i).Item("IncomeAuto") & "") & ""
                            End If
                            ' IStr5 collects the codes of expense updates.
                            IncomeLang = Split(IStr5, ",")
                        End If
                    Else

                        ' An expense row not yet stored is inserted when its amount is non-zero.
                        ' Otherwise the percent test below decides.
                        If Val(dvExp(i).Item("AmountMoney") & "") <> 0 Then
                            ' Fifteen columns with values in the listed order, the same shape as
                            ' the allowance insert.
                            cmdsqlStr = "Insert Into PRT_AmountFix (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,Period11,TypeCur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(dvExp(i).Item("IncomeAuto") & ""))
                            cExecute.sqlParameter_Value("@p3", "DO", Val(dvExp(i).Item("AmountMoney") & ""))
                            If IsDBNull(dvExp(i).Item("Period1")) Then
                                cExecute.sqlParameter_Value("@p4", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p4", "B", Trim(dvExp(i).Item("Period1")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period2")) Then
                                cExecute.sqlParameter_Value("@p5", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p5", "B", Trim(dvExp(i).Item("Period2")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period3")) Then
                                cExecute.sqlParameter_Value("@p6", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p6", "B", Trim(dvExp(i).Item("Period3")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period4")) Then
                                cExecute.sqlParameter_Value("@p7", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p7", "B", Trim(dvExp(i).Item("Period4")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period5")) Then
                                cExecute.sqlParameter_Value("@p8", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p8", "B", Trim(dvExp(i).Item("Period5")))
                            End If
                            If IsDBNull(dvExp(i).Item("DateStart")) Then
                                cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p9", "D", Trim(dvExp(i).Item("DateStart")))
                            End If
                            If IsDBNull(dvExp(i).Item("DateEnd")) Then
                                cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p10", "D", Trim(dvExp(i).Item("DateEnd")))
                            End If
                            cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                            cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)
                            If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                If IsDBNull(dvExp(i).Item("Period11")) Then
                                    cExecute.sqlParameter_Value("@p13", "B", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p13", "B", Trim(dvExp(i).Item("Period11")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p13", "B", 0)
                            End If

                            If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                If IsDBNull(dvExp(i).Item("TypeCur")) Then
                                    cExecute.sqlParameter_Value("@p14", "I", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p14", "I", Trim(dvExp(i).Item("TypeCur")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p14", "I", DBNull.Value)
                            End If
                            cExecute.sqlParameter_Value("@p15", "DO", Val(dvExp(i).Item("PercentSalary") & ""))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")

                            cmdsqlStr = "Insert Into PRT_AmountFix_Log (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,DateSave,Status,IncomeType,PersonEdit,ComName,Period11,TypeCur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(dvExp(i).Item("IncomeAuto") & ""))
                            cExecute.sqlParameter_Value("@p3", "DO", Val(dvExp(i).Item("AmountMoney") & ""))
                            If IsDBNull(dvExp(i).Item("Period1")) Then
                                cExecute.sqlParameter_Value("@p4", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p4", "B", Trim(dvExp(i).Item("Period1")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period2")) Then
                                cExecute.sqlParameter_Value("@p5", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p5", "B", Trim(dvExp(i).Item("Period2")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period3")) Then
                                cExecute.sqlParameter_Value("@p6", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p6", "B", Trim(dvExp(i).Item("Period3")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period4")) Then
                                cExecute.sqlParameter_Value("@p7", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p7", "B", Trim(dvExp(i).Item("Period4")))
                            End If
                            If IsDBNull(dvExp(i).Item("Period5")) Then
                                cExecute.sqlParameter_Value("@p8", "B", 0)
                            Else
                                cExecute.sqlParameter_Value("@p8", "B", Trim(dvExp(i).Item("Period5")))
                            End If
                            If IsDBNull(dvExp(i).Item("DateStart")) Then
                                cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p9", "D", Trim(dvExp(i).Item("DateStart")))
                            End If
                            If IsDBNull(dvExp(i).Item("DateEnd")) Then
                                cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                            Else
                                cExecute.sqlParameter_Value("@p10", "D", Trim(dvExp(i).Item("DateEnd")))
                            End If
                            cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                            cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)
                            cExecute.sqlParameter_Value("@p13", "D", Now.Date)
                            cExecute.sqlParameter_Value("@p14", "C", "I")
                            cExecute.sqlParameter_Value("@p15", "C", "E")
                            cExecute.sqlParameter_Value("@p16", "NV", UserName)
                            cExecute.sqlParameter_Value("@p17", "NV", ComName)
                            If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                If IsDBNull(dvExp(i).Item("Period11")) Then
                                    cExecute.sqlParameter_Value("@p18", "B", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p18", "B", Trim(dvExp(i).Item("Period11")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p18", "B", 0)
                            End If

                            If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                If IsDBNull(dvExp(i).Item("TypeCur")) Then
                                    cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p19", "I", Trim(dvExp(i).Item("TypeCur")))
                                End If
                            Else
                                cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                            End If
                            cExecute.sqlParameter_Value("@p20", "DO", Val(dvExp(i).Item("PercentSalary") & ""))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            ' Marked as stored, so the next save updates instead of inserting
                            ' again.
                            dvExp(i).Item("ckh") = 1
                            If ckCount = 0 Then
                                ' IStr6 collects the codes of expenses inserted because of a
                                ' non-zero amount.
                                IStr6 = Trim(dvExp(i).Item("IncomeAuto") & "") & ""
                                ckCount = 1
                            Else
                                IStr6 = IStr6 & "," & Trim(dvExp(i).Item("IncomeAuto") & "") & ""
                            End If
                            IncomeLang = Split(IStr6, ",")
                        Else
                            ' An expense with a zero or null amount is inserted only when its
                            ' percent is non-zero. With both at zero, the row produces no
                            ' statement.
                            If Val(dvExp(i).Item("PercentSalary") & "") <> 0 Then
                                ' AmountMoney is written as 0 here, since Val of the cell is 0 on
                                ' this path.
                                cmdsqlStr = "Insert Into PRT_AmountFix (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,Period11,TypeCur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cExecute.sqlStr = cmdsqlStr
                                cExecute.cmdConnection()
                                cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                                cExecute.sqlParameter_Value("@p2", "NV", Trim(dvExp(i).Item("IncomeAuto") & ""))
                                cExecute.sqlParameter_Value("@p3", "DO", Val(dvExp(i).Item("AmountMoney") & ""))
                                If IsDBNull(dvExp(i).Item("Period1")) Then
                                    cExecute.sqlParameter_Value("@p4", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p4", "B", Trim(dvExp(i).Item("Period1")))
                                End If
                                If IsDBNull(dvExp(i).Item("Period2")) Then
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p5", "B", Trim(dvExp(i).Item("Period2")))
                                End If
                                If IsDBNull(dvExp(i).Item("Period3")) Then
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p6", "B", Trim(dvExp(i).Item("Period3")))
                                End If
                                If IsDBNull(dvExp(i).Item("Period4")) Then
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p7", "B", Trim(dvExp(i).Item("Period4")))
                                End If
                                If IsDBNull(dvExp(i).Item("Period5")) Then
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p8", "B", Trim(dvExp(i).Item("Period5")))
                                End If
                                If IsDBNull(dvExp(i).Item("DateStart")) Then
                                    cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p9", "D", Trim(dvExp(i).Item("DateStart")))
                                End If
                                If IsDBNull(dvExp(i).Item("DateEnd")) Then
                                    cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p10", "D", Trim(dvExp(i).Item("DateEnd")))
                                End If
                                cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                                cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)
                                If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                    If IsDBNull(dvExp(i).Item("Period11")) Then
                                        cExecute.sqlParameter_Value("@p13", "B", DBNull.Value)
                                    Else
                                        cExecute.sqlParameter_Value("@p13", "B", Trim(dvExp(i).Item("Period11")))
                                    End If
                                Else
                                    cExecute.sqlParameter_Value("@p13", "B", 0)
                                End If

                                If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                    If IsDBNull(dvExp(i).Item("TypeCur")) Then
                                        cExecute.sqlParameter_Value("@p14", "I", DBNull.Value)
                                    Else
                                        cExecute.sqlParameter_Value("@p14", "I", Trim(dvExp(i).Item("TypeCur")))
                                    End If
                                Else
                                    cExecute.sqlParameter_Value("@p14", "I", DBNull.Value)
                                End If
                                cExecute.sqlParameter_Value("@p15", "DO", Val(dvExp(i).Item("PercentSalary") & ""))
                                cExecute.Transaction()
                                cExecute.ExecuteNonQuery("")

                                ' History for an expense insert caused only by a percent.
                                cmdsqlStr = "Insert Into PRT_AmountFix_Log (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,DateSave,Status,IncomeType,PersonEdit,ComName,Period11,TypeCur,PercentSalary) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                                cExecute.sqlStr = cmdsqlStr
                                cExecute.cmdConnection()
                                cExecute.sqlParameter_Value("@p1", "NM", Trim(TmpID))
                                cExecute.sqlParameter_Value("@p2", "NV", Trim(dvExp(i).Item("IncomeAuto") & ""))
                                cExecute.sqlParameter_Value("@p3", "DO", Val(dvExp(i).Item("AmountMoney") & ""))
                                If IsDBNull(dvExp(i).Item("Period1")) Then
                                    cExecute.sqlParameter_Value("@p4", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p4", "B", Trim(dvExp(i).Item("Period1")))
                                End If
                                If IsDBNull(dvExp(i).Item("Period2")) Then
                                    cExecute.sqlParameter_Value("@p5", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p5", "B", Trim(dvExp(i).Item("Period2")))
                                End If
                                If IsDBNull(dvExp(i).Item("Period3")) Then
                                    cExecute.sqlParameter_Value("@p6", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p6", "B", Trim(dvExp(i).Item("Period3")))
                                End If
                                If IsDBNull(dvExp(i).Item("Period4")) Then
                                    cExecute.sqlParameter_Value("@p7", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p7", "B", Trim(dvExp(i).Item("Period4")))
                                End If
                                If IsDBNull(dvExp(i).Item("Period5")) Then
                                    cExecute.sqlParameter_Value("@p8", "B", 0)
                                Else
                                    cExecute.sqlParameter_Value("@p8", "B", Trim(dvExp(i).Item("Period5")))
                                End If
                                If IsDBNull(dvExp(i).Item("DateStart")) Then
                                    cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p9", "D", Trim(dvExp(i).Item("DateStart")))
                                End If
                                If IsDBNull(dvExp(i).Item("DateEnd")) Then
                                    cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
                                Else
                                    cExecute.sqlParameter_Value("@p10", "D", Trim(dvExp(i).Item("DateEnd")))
                                End If
                                cExecute.sqlParameter_Value("@p11", "I", IPeriodMax)
                                cExecute.sqlParameter_Value("@p12", "I", ICountPeriod)
                                cExecute.sqlParameter_Value("@p13", "D", Now.Date)
                                cExecute.sqlParameter_Value("@p14", "C", "I")
                                cExecute.sqlParameter_Value("@p15", "C", "E")
                                cExecute.sqlParameter_Value("@p16", "NV", UserName)
                                cExecute.sqlParameter_Value("@p17", "NV", ComName)
                                If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                    If IsDBNull(dvExp(i).Item("Period11")) Then
                                        cExecute.sqlParameter_Value("@p18", "B", DBNull.Value)
                                    Else
                                        cExecute.sqlParameter_Value("@p18", "B", Trim(dvExp(i).Item("Period11")))
                                    End If
                                Else
                                    cExecute.sqlParameter_Value("@p18", "B", 0)
                                End If

                                If Not IsDBNull(dvExp(i).Item("Period1")) Or Not IsDBNull(dvExp(i).Item("Period2")) Or Not IsDBNull(dvExp(i).Item("Period3")) Or Not IsDBNull(dvExp(i).Item("Period4")) Or Not IsDBNull(dvExp(i).Item("Period5")) Then
                                    If IsDBNull(dvExp(i).Item("TypeCur")) Then
                                        cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                                    Else
                                        cExecute.sqlParameter_Value("@p19", "I", Trim(dvExp(i).Item("TypeCur")))
                                    End If
                                Else
                                    cExecute.sqlParameter_Value("@p19", "I", DBNull.Value)
                                End If
                                cExecute.sqlParameter_Value("@p20", "DO", Val(dvExp(i).Item("PercentSalary") & ""))
                                cExecute.Transaction()
                                cExecute.ExecuteNonQuery("")
                                ' ckh is set to 1 as in the other inserts.
                                dvExp(i).Item("ckh") = 1
                                If ckCount = 0 Then
                                    IStr7 = Trim(dvExp(i).Item("IncomeAuto") & "") & ""
                                    ckCount = 1
                                Else
                                    IStr7 = IStr7 & "," & Trim(dvExp(i).Item("IncomeAuto") & "") & ""
                                End If
                                ' IStr7 holds the codes of expense inserts caused only by a
                                ' percent. Like the other expense lists, it is dropped when
                                ' IncomeLang is restored.
                                IncomeLang = Split(IStr7, ",")
                            End If
                        End If
                    End If
                End If
            Next i
            ' The amount-change log below looks codes up in the allowance table only.
            IncomeLang = AllowLang

            ' One Commit covers every delete, update, insert and log statement from both grids.
            ' The amount-change logging below runs after this call.
            cExecute.Commit()

            ' IncomeLang stays Nothing when no allowance insert or update ran, and
            ' then no amount-change log is written.
            If Not IncomeLang Is Nothing Then
                ' One pass for each allowance code saved in this call, in the order the rows were
                ' visited.
                For ii = 0 To IncomeLang.Length - 1
                    ' The person query depends only on TmpID, so each pass reads the same person
                    ' row.
                    sqlStr = " select personid, personcode, fnamet, lnamet from pnt_person where personid =" & Trim(TmpID) & ""
                    ' Any exception from clearing the data table is ignored, and the query below
                    ' runs anyway.
                    Try
                        ds.Tables("data").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "data")
                    ' The first result row becomes dr. This line is outside the inner Try, so an
                    ' empty result raises into the outer Catch.
                    dr = ds.Tables("data").Rows(0)

                    ' Errors for a single code are caught here. A code whose row or name cannot be
                    ' read is skipped, and the loop moves on to the next code.
                    Try
                        ' Select finds the LoadAllow row for this person and code. The amount as
                        ' loaded (Original) is compared with the amount now in the row (Current).
                        ' Original still holds the loaded value because AcceptChanges is not
                        ' called on the table in this method. Example: loaded 5000 and saved 5500
                        ' differ, so an entry is written. A row whose periods changed but whose
                        ' amount did not is not logged here.
                        If dsLoadAllow.Tables("LoadAllow").Select("personid=" & Trim(TmpID) & " and incomeauto='" & IncomeLang(ii) & "'")(0).Item("AmountMoney", DataRowVersion.Original) <> dsLoadAllow.Tables("LoadAllow").Select("personid=" & Trim(TmpID) & " and incomeauto='" & IncomeLang(ii) & "'")(0).Item("AmountMoney", DataRowVersion.Current) Then
                            ' drIncome, read on the lines below, supplies the income's name once
                            ' GetNameIncome has run.
                            GetNameIncome()
                            Dim StrDepCode As String
                            ' PersonCode is trimmed and used as the first argument of the log
                            ' call.
                            StrDepCode = Trim(dr.Item("PersonCode")) & ""
                            ' SaveLogFile receives the person code, 0, a fixed description text
                            ' joined with the income name, the old amount, the new amount, and the
                            ' same description again. The old and new amounts are read through the
                            ' same Select used for the comparison above.
                            Call SaveLogFile(StrDepCode, 0, "บันทึกรายได้/รายหักประจำ-" & Trim(drIncome.Item("IncomeNameT")) & "", dsLoadAllow.Tables("LoadAllow").Select("personid=" & Trim(TmpID) & " and incomeauto='" & IncomeLang(ii) & "'")(0).Item("AmountMoney", DataRowVersion.Original), dsLoadAllow.Tables("LoadAllow").Select("personid=" & Trim(TmpID) & " and incomeauto='" & IncomeLang(ii) & "'")(0).Item("AmountMoney", DataRowVersion.Current), "บันทึกรายได้/รายหักประจำ-" & Trim(drIncome.Item("IncomeNameT")) & "")
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If
            ' Shown after the commit and the amount-change logging. An exception raised earlier in
            ' the Try skips this message and goes to the Catch.
            MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK)
        Catch ex As Exception
            ' Rollback is called on the same connExecute that began the transaction.
            cExecute.Rollback()
            ' The user sees a failure message. The exception itself is neither shown nor rethrown.
            MessageBox.Show(Tmsg.ไม่สามารถทำการบันทึกข้อมูลได้_กรุณาตรวจสอบข้อมูล, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
