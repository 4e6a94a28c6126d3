' Writes provident-fund and A18 payment rows into PRT_Payment for the employee and pay period held
' in C_Salary and the class's Tmp* fields. Save_Provident inserts an E8 employee-deduction row and
' then an A22 company-contribution row in one transaction. Customers matched in its first branch
' get extra rate columns. Save_CPS_1 copies an A18 amount from PRT_Payment_Temp, or failing that
' from PRT_Amount, into PRT_Payment, then passes the E6 amount to CPSTAX. Both overwrite the
' class-level cExecute, ChkIncome and sqlStr fields. Option Compare Text makes every string
' comparison here case-insensitive, so ChkCust = "pos" matches "POS".
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class C_ProcessSalary
#Region " Define Variable "

#End Region

#Region " Value Property "

#End Region


    ''' <summary>
    ''' No return type is declared and no value is assigned, so callers get Nothing; failure shows
    ''' only as a message box and a rollback.
    ''' </summary>
    Public Function Save_Provident()
        Dim Ep As Double
        Dim Co As Double

        Dim tmpAuto As String
        ' Only these three customer codes get the 25-column insert that also fills RatePFEmp_P and
        ' RatePFCom_P; every other code takes the Else branch, whose 23-column insert omits them.
        If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Pelteno" Then
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                ' Pass 0 handles the employee deduction (code E8) and pass 1 the company
                ' contribution (code A22); each pass inserts exactly one row on the shared
                ' transaction.
                For i As Integer = 0 To 1
                    If i = 0 Then
                        WritePayment(" -----รายการหักกองทุนสำรองเลี้ยงชีพ " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")
                        ' A non-zero CkPeriodSP switches the source to the Sp amounts; the result
                        ' is still stored back into the plain V_PFPayEmp field below.
                        If CkPeriodSP <> 0 Then
                            ChkIncome = C_Salary.V_PFPayEmpSp
                        Else
                            ChkIncome = C_Salary.V_PFPayEmp
                        End If
                        tmpAuto = "E8"
                        ' The amount inserted is whatever ChkIncome holds after this call, not
                        ' necessarily the value read from C_Salary just above.
                        Check_Temp(tmpAuto, ChkIncome, ChkIncome)
                        ' Writing the figure back means later code reading C_Salary.V_PFPayEmp
                        ' sees this pass's amount, e.g. the Sp amount when CkPeriodSP is non-zero.
                        C_Salary.V_PFPayEmp = ChkIncome
                        If ChkCust = "quarato" Or ChkCust = "evrevel" Or ChkCust = "sf" Then
                            Ep = ChkIncome
                        End If
                    Else
                        WritePayment(" -----รายการได้กองทุนสำรองเลี้ยงชีพบริษัทจ่ายให้ " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")
                        If CkPeriodSP <> 0 Then
                            ChkIncome = C_Salary.V_PFPayComSp
                        Else
                            ChkIncome = C_Salary.V_PFPayCom
                        End If
                        tmpAuto = "A22"
                        Check_Temp(tmpAuto, ChkIncome, ChkIncome)
                        C_Salary.V_PFPayCom = ChkIncome
                        If ChkCust = "quarato" Or ChkCust = "evrevel" Or ChkCust = "sf" Then
                            Co = ChkIncome
                        End If
                    End If

                    ' The 25 column names and the 25 ? markers must stay in step with @p1 to @p25
                    ' in the same order; adding a column means adding a marker and a parameter at
                    ' the matching position.
                    cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount" & _
                    " ,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT" & _
                    " ,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50" & _
                    " ,RatePFEmp , RatePFCom ,RatePFEmp_P,RatePFCom_P ) Values " & _
                    "(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?  ) "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                    cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                    cExecute.sqlParameter_Value("@p5", "NV", tmpAuto)
                    ' Date.MinValue marks "no end date". If the employee left before the period's
                    ' work start, the row is written with amount 0, but C_Salary.V_PFPayEmp or
                    ' V_PFPayCom already keeps the unzeroed figure. For example, an end date two
                    ' weeks before the start gives Amount 0 here while the in-memory value stays
                    ' at its computed amount.
                    If C_Salary.V_EmpEndDate <> Date.MinValue And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork Then
                        ChkIncome = 0
                    End If
                    cExecute.sqlParameter_Value("@p6", "DO", Val(ChkIncome))
                    cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
                    cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
                    cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
                    cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
                    cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
                    cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
                    cExecute.sqlParameter_Value("@p13", "NV", TmpPos)
                    cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
                    cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
                    cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
                    cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
                    cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
                    cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
                    cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)
                    ' NoTawi50 is written as 0 for both provident rows.
                    cExecute.sqlParameter_Value("@p21", "B", 0)
                    cExecute.sqlParameter_Value("@p22", "DO", RatePFEmp)
                    cExecute.sqlParameter_Value("@p23", "DO", RatePFCom)
                    ' The _P columns receive the same two rates as RatePFEmp and RatePFCom;
                    ' nothing separate is computed for them.
                    cExecute.sqlParameter_Value("@p24", "DO", RatePFEmp)
                    cExecute.sqlParameter_Value("@p25", "DO", RatePFCom)
                    ' Each row is executed inside the transaction begun before the loop, and
                    ' Commit runs only after both passes. A failure on the A22 row therefore rolls
                    ' back the E8 row too.
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                Next
                If ChkCust = "quarato" Or ChkCust = "evrevel" Or ChkCust = "sf" Then
                    ' SavePF runs before Commit, so its work shares the fate of the two inserted
                    ' rows. It receives Ep and Co as captured in the two passes, or 0 when they
                    ' were never set.
                    SavePF(Trim(C_Salary.V_PersonID), Trim(C_Salary.V_Period), Trim(C_Salary.V_Month), Trim(C_Salary.V_Year), RatePFEmp, RatePFCom, Val(Ep), Val(Co))
                End If
                cExecute.Commit()
            Catch ex As Exception
                ' Any failure in this branch rolls back all rows and shows the error.
                MsgBox(ex.Message, , "Save_Provident")
                cExecute.Rollback()
            End Try

        Else
            ' Same two-pass flow as above, but the insert leaves out RatePFEmp_P and RatePFCom_P.
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                For i As Integer = 0 To 1
                    If i = 0 Then
                        WritePayment(" -----รายการหักกองทุนสำรองเลี้ยงชีพ " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")
                        If CkPeriodSP <> 0 Then
                            ChkIncome = C_Salary.V_PFPayEmpSp
                        Else
                            ChkIncome = C_Salary.V_PFPayEmp
                        End If
                        tmpAuto = "E8"
                        Check_Temp(tmpAuto, ChkIncome, ChkIncome)
                        C_Salary.V_PFPayEmp = ChkIncome
                        If ChkCust = "quarato" Or ChkCust = "evrevel" Or ChkCust = "sf" Then
                            Ep = ChkIncome
                        End If
                    Else
                        WritePayment(" -----รายการได้กองทุนสำรองเลี้ยงชีพบริษัทจ่ายให้ " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----")
                        If CkPeriodSP <> 0 Then
                            ChkIncome = C_Salary.V_PFPayComSp
                        Else
                            ChkIncome = C_Salary.V_PFPayCom
                        End If
                        tmpAuto = "A22"
                        Check_Temp(tmpAuto, ChkIncome, ChkIncome)
                        C_Salary.V_PFPayCom = ChkIncome
                        If ChkCust = "quarato" Or ChkCust = "evrevel" Or ChkCust = "sf" Then
                            Co = ChkIncome
                        End If
                    End If

                    ' There are 23 columns and 23 markers here, matched in order to @p1 through
                    ' @p23 below.
                    cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount" & _
                    " ,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT" & _
                    " ,Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50" & _
                    " ,RatePFEmp , RatePFCom  ) Values " & _
                    "(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?  ) "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", Trim(C_Salary.V_PersonID))
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(C_Salary.V_Period))
                    cExecute.sqlParameter_Value("@p3", "NV", Trim(C_Salary.V_Month))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(C_Salary.V_Year))
                    cExecute.sqlParameter_Value("@p5", "NV", tmpAuto)
                    If C_Salary.V_EmpEndDate <> Date.MinValue And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork Then
                        ChkIncome = 0
                    End If
                    cExecute.sqlParameter_Value("@p6", "DO", Val(ChkIncome))
                    cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
                    cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
                    cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
                    cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
                    cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
                    cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
                    cExecute.sqlParameter_Value("@p13", "NV", TmpPos)
                    cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
                    cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
                    cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
                    cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
                    cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
                    cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
                    cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)
                    cExecute.sqlParameter_Value("@p21", "B", 0)
                    cExecute.sqlParameter_Value("@p22", "DO", RatePFEmp)
                    cExecute.sqlParameter_Value("@p23", "DO", RatePFCom)
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                Next
                ' This is the branch where quarato, evrevel and sf (in any letter case) reach
                ' SavePF, using the Ep and Co values set in the loop.
                If ChkCust = "quarato" Or ChkCust = "evrevel" Or ChkCust = "sf" Then
                    SavePF(Trim(C_Salary.V_PersonID), Trim(C_Salary.V_Period), Trim(C_Salary.V_Month), Trim(C_Salary.V_Year), RatePFEmp, RatePFCom, Val(Ep), Val(Co))
                End If
                cExecute.Commit()
            Catch ex As Exception
                ' The message box appears before the rollback, so the rows stay uncommitted until
                ' it is dismissed.
                MsgBox(ex.Message, , "Save_Provident")
                cExecute.Rollback()
            End Try
        End If

    End Function

    ''' <summary>
    ''' Picks the A18 amount for one person and period and inserts it into PRT_Payment, then hands
    ''' the E6 amount to CPSTAX. PRT_Payment_Temp rows take precedence over PRT_Amount rows. The
    ''' period keys are concatenated into the SQL text, and Month, Year and Period are quoted while
    ''' PersonID is not, so PersonID must be numeric text. Nothing is returned; errors surface as a
    ''' message box.
    ''' </summary>
    Public Function Save_CPS_1(ByVal PersonID As String, ByVal Period As String, ByVal Month As String, ByVal Year As String)
        Dim daCps1 As New Mydata(adoConn)
        Dim dsCps1 As New DataSet
        Dim AMount As Double
        ' Sorting by IncomeAuto puts any A18 row before any E6 row. The code below relies on that,
        ' reading row 0 as the A18 amount and row 1 as the amount passed to CPSTAX when an A18 row exists.
        sqlStr = " select * from PRT_Payment_Temp  where PersonID =" & PersonID & " and PayMonth = '" & Month & "' " & " and PayYear = '" & Year & "'  and PayPeriod = '" & Period & "'  and (IncomeAuto = 'A18' or IncomeAuto = 'E6') " & " order by IncomeAuto"
        ' ds is a shared field, so it is cleared first to keep an earlier person's rows from being
        ' read at index 0 or 1. The Try swallows the error raised when the table does not exist
        ' yet.
        Try
            ds.Tables("PRT_Payment_Temp").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PRT_Payment_Temp")
        sqlStr = "select * From PRT_Amount where PersonID = " & PersonID & "  and AmountPeriod = '" & Period & "' " _
               & "and AmountMonth = '" & Month & "' and AmountYear = '" & Year & "' and (IncomeAuto = 'A18' or IncomeAuto = 'E6') " _
         & " order by IncomeAuto"
        ' dsCps1 is created fresh on every call, so the CPS1 table never exists here; Clear fails
        ' and the empty Catch ignores it.
        Try
            dsCps1.Tables("CPS1").Clear()
        Catch
        End Try
        daCps1.GetDataset(dsCps1, sqlStr, "CPS1")
        ' Only when PRT_Payment_Temp has no A18 or E6 rows is PRT_Amount consulted. When neither
        ' table has rows, nothing is inserted and CPSTAX is not called.
        If ds.Tables("PRT_Payment_Temp").Rows.Count <> 0 Then
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try
                ' Row 0 is inserted under code A18 when it is an A18 row; otherwise the A18 amount is 0.
                If Trim(ds.Tables("PRT_Payment_Temp").Rows(0)("IncomeAuto") & "") = "A18" Then
                    ChkIncome = ds.Tables("PRT_Payment_Temp").Rows(0)("Amount")
                Else
                    ChkIncome = 0
                End If
                cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount" & _
                     " ,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT" & _
                    ",Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50  )" & _
                    "Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?  ) "

                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "NM", Trim(PersonID))
                cExecute.sqlParameter_Value("@p2", "NV", Trim(Period))
                cExecute.sqlParameter_Value("@p3", "NV", Trim(Month))
                cExecute.sqlParameter_Value("@p4", "NV", Trim(Year))
                cExecute.sqlParameter_Value("@p5", "NV", "A18")
                ' This is the same end-date rule as in Save_Provident: a leaver whose end date
                ' precedes the period's work start gets an A18 row with amount 0.
                If C_Salary.V_EmpEndDate <> Date.MinValue And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork Then
                    ChkIncome = 0
                End If
                cExecute.sqlParameter_Value("@p6", "DO", Val(ChkIncome))
                cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
                cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
                cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
                cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
                cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
                cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
                cExecute.sqlParameter_Value("@p13", "NV", TmpPos)
                cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
                cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
                cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
                cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
                cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
                cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
                cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)
                cExecute.sqlParameter_Value("@p21", "B", 0)
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                ' The A18 insert commits on its own here, so it stays saved even if CPSTAX fails
                ' afterwards.
                cExecute.Commit()
            Catch ex As Exception
                MsgBox(ex.Message, , "Save_CPS_1")
                cExecute.Rollback()
                ' After a failed insert, the jump to UpdateErr skips CPSTAX entirely.
                GoTo UpdateErr
            End Try
            ' When an A18 row sorts first, the E6 amount is row 1; otherwise row 0 is the E6 row.
            ' For example, rows A18=500 and E6=300 give 300, and a lone E6=300 gives 300. A lone
            ' A18 row makes Rows(1) fail, and the Catch sets 0. A null Amount also lands in the
            ' Catch and gives 0.
            Try
                If Trim(ds.Tables("PRT_Payment_Temp").Rows(0)("IncomeAuto") & "") = "A18" Then
                    AMount = ds.Tables("PRT_Payment_Temp").Rows(1)("Amount")
                Else
                    AMount = ds.Tables("PRT_Payment_Temp").Rows(0)("Amount")
                End If
            Catch
                AMount = 0
            End Try
            ' CPSTAX receives the untrimmed arguments, whereas the insert above trimmed them.
            CPSTAX(PersonID, Period, Month, Year, AMount)
        ElseIf dsCps1.Tables("CPS1").Rows.Count <> 0 Then
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            Try
                ' PRT_Amount stores the figure in AmountMoney rather than Amount; otherwise this
                ' branch mirrors the temp-table branch.
                If Trim(dsCps1.Tables("CPS1").Rows(0)("IncomeAuto") & "") = "A18" Then
                    ChkIncome = dsCps1.Tables("CPS1").Rows(0)("AmountMoney")
                Else
                    ChkIncome = 0
                End If
                cmdsqlStr = "Insert Into PRT_Payment(PersonID,PayPeriod,PayMonth,PayYear,IncomeAuto,Amount" & _
                    " ,Cmb1NameT , Cmb2NameT , Cmb3NameT , Cmb4NameT , Cmb5NameT ,  Cmb6NameT , PositionNameT" & _
                    ",Cmb1Code ,Cmb2Code ,Cmb3Code ,Cmb4Code , Cmb5Code ,Cmb6Code ,PositionCode ,NoTawi50  )" & _
                    "Values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?  ) "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "NM", Trim(PersonID))
                cExecute.sqlParameter_Value("@p2", "NV", Trim(Period))
                cExecute.sqlParameter_Value("@p3", "NV", Trim(Month))
                cExecute.sqlParameter_Value("@p4", "NV", Trim(Year))
                cExecute.sqlParameter_Value("@p5", "NV", "A18")
                If C_Salary.V_EmpEndDate <> Date.MinValue And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork Then
                    ChkIncome = 0
                End If
                cExecute.sqlParameter_Value("@p6", "DO", Val(ChkIncome))
                cExecute.sqlParameter_Value("@p7", "NV", TmpCmb1)
                cExecute.sqlParameter_Value("@p8", "NV", TmpCmb2)
                cExecute.sqlParameter_Value("@p9", "NV", TmpCmb3)
                cExecute.sqlParameter_Value("@p10", "NV", TmpCmb4)
                cExecute.sqlParameter_Value("@p11", "NV", TmpCmb5)
                cExecute.sqlParameter_Value("@p12", "NV", TmpCmb6)
                cExecute.sqlParameter_Value("@p13", "NV", TmpPos)
                cExecute.sqlParameter_Value("@p14", "NV", TmpCmb1Code)
                cExecute.sqlParameter_Value("@p15", "NV", TmpCmb2Code)
                cExecute.sqlParameter_Value("@p16", "NV", TmpCmb3Code)
                cExecute.sqlParameter_Value("@p17", "NV", TmpCmb4Code)
                cExecute.sqlParameter_Value("@p18", "NV", TmpCmb5Code)
                cExecute.sqlParameter_Value("@p19", "NV", TmpCmb6Code)
                cExecute.sqlParameter_Value("@p20", "NV", TmpPosCode)
                cExecute.sqlParameter_Value("@p21", "B", 0)
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                MsgBox(ex.Message, , "Save_CPS_1")
                cExecute.Rollback()
                GoTo UpdateErr
            End Try
            ' The same row-0/row-1 selection applies, with missing rows or null values giving 0.
            Try
                If Trim(dsCps1.Tables("CPS1").Rows(0)("IncomeAuto") & "") = "A18" Then
                    AMount = dsCps1.Tables("CPS1").Rows(1)("AmountMoney")
                Else
                    AMount = dsCps1.Tables("CPS1").Rows(0)("AmountMoney")
                End If
            Catch
                AMount = 0
            End Try
            CPSTAX(PersonID, Period, Month, Year, AMount)
        End If
' Both failure jumps land here, so the function ends without calling CPSTAX.
UpdateErr:
    End Function

End Class
