' Builds one expense row per configured expense income code in C_Salary._dTAmount for the current
' person and pay period, and adds each row's money into the running totals on C_Salary. For the
' callalio and Transition customers it first looks up three configured income codes whose amounts
' are later replaced by provident-fund or share figures. For each code, the row's total is built
' in this order: the per-period amount from PRT_Amount, the fixed amount from PRT_AmountFix, any
' loan instalment, post-processing edits and rounding. A trace is written through File_WriteLine
' whenever CK_File is True. After the loop the category sums are taken from _dTAmount as a whole.
' Option Compare Text makes every string equality and every string Select Case in this file
' case-insensitive.
Option Compare Text

Partial Public Class C_ProcessSalary
    Public Function Cal_Exp()
        ' Set per row by getChkRoundSP; only read when CkPeriodSP is not 0.
        Dim chkRoundSP As Boolean
        Dim IncomeResult As Double
        ' Holds the per-period amount from PRT_Amount, converted for brasafen. It is the fallback
        ' total kept when special-period rounding is off.
        Dim Cal As Double
        Dim Cal_Pront As Double
        Dim Cal_Fix As Double
        Dim status As Integer
        Dim PeriodTotal As Integer
        ' Filled by chkcurr together with the currency abbreviation and name; only the rate is
        ' used here.
        Dim exchagerate As Double
        Dim curr_ABBR As String
        Dim curr_Name As String
        Dim PLoanCode As String
        ' Income-auto ids of the three callalio codes, or of the three Transition codes for the *1
        ' variables. Each stays 0 when its customer does not match or its code is not configured,
        ' and the Select Case blocks in the loop compare against them either way.
        Dim SSO_Em As Long
        Dim SSO_Com As Long
        Dim SSO_S As Long
        Dim SSO_Em1 As Long
        Dim SSO_Com1 As Long
        Dim SSO_S1 As Long

        ' Heading line of the trace file, holding year, month and period.
        If CK_File = True Then
            Me.chkString = " ----- รายการหักแต่ละเดือน ประจำ ปี " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----"""
            Call Me.File_WriteLine(Me.chkString)
        End If

        ' Each of the three lookups clears TmpIncomeAuto first, so that Rows(0) comes from the
        ' current query and not from the previous one.
        If ChkCust = "callalio" Then
            Dim sSSO_Em As String = "callalio01"
            Dim sSSO_Com As String = "callalio03"
            Dim sSSO_Shard As String = "callalio02"
            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & sSSO_Em & "' "
            Try
                ' The Clear is wrapped in Try because on the first call the table does not exist
                ' yet. In that case ds.Tables returns Nothing and the Clear throws.
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                ' Only the first matching config row is used; duplicate rows for the same income
                ' code are ignored.
                SSO_Em = ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto")
            End If

            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & sSSO_Com & "' "
            Try
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                SSO_Com = ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto")
            End If

            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & sSSO_Shard & "' "
            Try
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                SSO_S = ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto")
            End If

            ' Cal_ProvidentFFC runs before the loop, so the V_FCPay values read in the loop's
            ' first Select Case are the ones in place after this call.
            If C_Salary.V_FCChk = True And ChkCust = "callalio" Then

                Call Cal_ProvidentFFC("E")
            End If

        End If
        ' Same three-step lookup as for callalio, using the Share codes and the separate SSO_*1
        ' variables, so both customer setups can be matched independently in the loop.
        If ChkCust = "Transition" Then
            Dim sSSO_Em As String = "Share01"
            Dim sSSO_Com As String = "Share03"
            Dim sSSO_Shard As String = "Share02"
            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & sSSO_Em & "' "
            Try
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                SSO_Em1 = ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto")
            End If

            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & sSSO_Com & "' "
            Try
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                SSO_Com1 = ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto")
            End If

            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & sSSO_Shard & "' "
            Try
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                SSO_S1 = ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto")
            End If

            If C_Salary.V_ShareType <> "" And ChkCust = "Transition" Then
                Call Cal_ProvidentFShare()
            End If

            If C_Salary.V_ShareType <> "" Then
                Call Cal_ProvidentFShare()
            End If
        End If
        'ใน Config  เข้าเช็ค ส่ง คำนวณ
        For Each dr In ConfigCompany._dTExp.Rows

            ' The loop variable dr walks ConfigCompany._dTExp, one row per expense income code.
            ' Each pass builds one dRow.
            Dim chkRound As Boolean
            If CK_File = True Then
                ' Tracing requires each expense code to exist in LoadAllow. Select returns an
                ' empty array when nothing matches, and iResult(0) then throws.
                Dim iResult As DataRow() = dsLoadAllow.Tables("LoadAllow").Select("IncomeAuto='" & dr("IncomeAuto") & "'")
                Me.chkString = "" & iResult(0)("IncomeAuto") & "  " & iResult(0)("IncomeNameT") & ""
                Call Me.File_WriteLine(Me.chkString)
            End If

            Try
                ' dsAmount is cleared so that a code with no amount in this period does not
                ' inherit the previous code's row.
                dsAmount.Clear()
            Catch ex As Exception
            End Try
            ' Period and month are trimmed and padded to two digits, so period "1" is queried as
            ' "01". The query is limited to one person, one income code and the current company.
            sqlStr = "select PRT_Amount.PersonID, PRT_Amount.AmountPeriod, PRT_Amount.AmountMonth, " & _
                     "                      PRT_Amount.AmountYear, PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, PR_ConfigIncome.IncomeType, PRT_Amount.CurrencyID " & _
                     " from PRT_Amount INNER JOIN PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                     "where AmountPeriod = '" & Trim(C_Salary.V_Period).PadLeft(2, "0"c) & "' and AmountMonth='" & Trim(C_Salary.V_Month).PadLeft(2, "0"c) & "' and AmountYear='" & C_Salary.V_Year & "' and PRT_Amount.IncomeAuto='" & dr("IncomeAuto") & "'  and PersonID='" & C_Salary.V_PersonID & "'  and PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID & "   "
            daAmount.GetDataset(dsAmount, sqlStr, "Amount")

            Dim dRow As DataRow
            ' The new row stays detached until Rows.Add at the end of the pass, so a code that
            ' throws before then leaves nothing in _dTAmount. AmountTotal starts as DBNull.
            dRow = C_Salary._dTAmount.NewRow
            dRow("IncomeAuto") = dr("IncomeAuto")
            dRow("IncomeFix") = dr("IncomeFix")
            dRow("IncomeTax") = dr("IncomeTax")
            dRow("IncomeSSF") = dr("IncomeSSF")
            dRow("IncomePF") = dr("IncomePF")
            dRow("IncomeOT") = dr("IncomeOT")
            dRow("IncomeType") = dr("IncomeType")
            dRow("Prorate") = dr("Prorate")
            dRow("Income20") = dr("Income20")
            dRow("IncomeAB") = dr("IncomeAB")
            dRow("IncomeLE") = dr("IncomeLE")
            dRow("IncomeLA") = dr("IncomeLA")
            dRow("IncomeER") = dr("IncomeER")
            ' agcauto rows carry the Per5 flag; if reading it fails, for example because the
            ' column is absent, the flag is set to False.
            If ChkCust = "agcauto" Then
                Try
                    dRow("Per5") = Trim(dr("Per5") & "")
                Catch ex As Exception
                    dRow("Per5") = False
                End Try

            End If
            ' Only the first PRT_Amount row is used. With no row, both the row amount and Cal are
            ' 0.
            If dsAmount.Tables("Amount").Rows.Count > 0 Then
                dRow("AmountMoney") = dsAmount.Tables("Amount").Rows(0).Item("AmountMoney")
                Cal = dsAmount.Tables("Amount").Rows(0).Item("AmountMoney")
                ' Only for brasafen: a foreign-currency amount is multiplied by the rate, so 100
                ' at 35.5 becomes 3550. A rate of 0 keeps the amount unconverted.
                If ChkCust = "brasafen" And Not IsDBNull(dsAmount.Tables("Amount").Rows(0).Item("CurrencyID")) Then
                    Call chkcurr(dsAmount.Tables("Amount").Rows(0).Item("CurrencyID"), exchagerate, curr_ABBR, curr_Name)
                    If exchagerate <> 0 Then
                        dRow("AmountMoney") = dsAmount.Tables("Amount").Rows(0).Item("AmountMoney") * exchagerate
                        Cal = dsAmount.Tables("Amount").Rows(0).Item("AmountMoney") * exchagerate
                    End If
                End If
            Else
                dRow("AmountMoney") = 0
                Cal = 0
            End If

            ' Overrides the loaded amount for the configured provident/share codes: the employee
            ' and company codes both take the company pay value, and the shared code takes the
            ' employee pay value. Cal is not changed, so the fallback at the end of the loop still
            ' uses the PRT_Amount figure.
            Select Case dRow("IncomeAuto")
                Case SSO_Em
                    dRow("AmountMoney") = C_Salary.V_FCPayCom

                Case SSO_Com
                    dRow("AmountMoney") = C_Salary.V_FCPayCom

                Case SSO_S
                    dRow("AmountMoney") = C_Salary.V_FCPayEmp
            End Select
            Select Case dRow("IncomeAuto")
                Case SSO_Em1
                    dRow("AmountMoney") = C_Salary.V_SharePayCom
                Case SSO_Com1
                    dRow("AmountMoney") = C_Salary.V_SharePayCom
                Case SSO_S1
                    dRow("AmountMoney") = C_Salary.V_SharePayEmp
            End Select


            ' Val of DBNull concatenated with "" is 0, so on this first accumulation AmountTotal
            ' equals AmountMoney; 1200 gives 1200.
            dRow("AmountTotal") = Val(dRow("AmountTotal") & "") + dRow("AmountMoney")
            ' The same field is passed as both source and target, so the value left after
            ' Check_TempN and then IncomeRound is the one summed into E_SumTax below.
            Call Check_TempN(dr("IncomeAuto"), dRow("AmountTotal"), dRow("AmountTotal"), ChkEdit)
            Call IncomeRound(dr("IncomeAuto"), dRow("AmountTotal"), dRow("AmountTotal"), chkRound)
            If CK_File = True Then
                If chkRound = True Then
                    Me.chkString = "มีการปัดเศษเป็น = " & " " & dRow("AmountTotal")
                    Call Me.File_WriteLine(Me.chkString)
                End If
            End If
            ' Only the per-period part is added to E_SumTax here; a taxable fixed amount is added
            ' separately further down.
            If dRow("IncomeTax") = True Then
                C_Salary.E_SumTax = C_Salary.E_SumTax + dRow("AmountTotal")
            End If
            ' Each Chk flag is True only when both the income config and the person's matching
            ' switch on C_Salary are set. For example, a taxable income for a person with V_TaxChk
            ' False gets ChkTax False.
            dRow("ChkTax") = False
            If dRow("IncomeTax") = True And C_Salary.V_TaxChk = True Then
                dRow("ChkTax") = True
            End If
            dRow("ChkSSF") = False
            If dRow("IncomeSSF") = True And C_Salary.V_SSFChk = True Then
                dRow("ChkSSF") = True
            End If
            dRow("ChkPF") = False
            If dRow("IncomePF") = True And C_Salary.V_PFChk = True Then
                dRow("ChkPF") = True
            End If
            dRow("Chk20") = False
            If dRow("Income20") = True And C_Salary.V_20Chk = True Then
                dRow("Chk20") = True
            End If
            If CK_File = True Then
                Me.chkString = "รายการหักต่องวด =" & dRow("AmountTotal")
                Call Me.File_WriteLine(Me.chkString)
            End If
            'AmountFix หักรายเดือน
            Try
                ' The fixed-amount query depends on CkPeriodSP. When it is 0, only rows whose
                ' period column (named by V_PeriodFix and placed directly into the SQL) equals 1
                ' are loaded. Otherwise every fixed row of the code is loaded, whatever its period
                ' flags.
                dsAmountFix.Clear()
            Catch ex As Exception
            End Try
            If CkPeriodSP = 0 Then
                sqlStr = "select * from PRT_AmountFix  where " & C_Salary.V_PeriodFix & "= 1 and IncomeAuto='" & dr("IncomeAuto") & "'  and PersonID='" & C_Salary.V_PersonID & "' "
            Else
                sqlStr = "select * from PRT_AmountFix  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PersonID='" & C_Salary.V_PersonID & "' "
            End If

            daAmountFix.GetDataset(dsAmountFix, sqlStr, "AmountFix")

            ' When CkEndDateNoPay is True, the fixed amount is skipped entirely, just as when no
            ' row is found.
            If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And Not CkEndDateNoPay Then
                PeriodTotalAllowance = 0
                ' A null PeriodTotal counts as 1, for both the local PeriodTotal and the shared
                ' PeriodTotalAllowance.
                If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")) Then
                    PeriodTotal = 1
                    PeriodTotalAllowance = 1
                Else
                    PeriodTotal = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")
                    PeriodTotalAllowance = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")
                End If
                ' For evrevel, absence and leave are subtracted from the full fixed amount after
                ' calAmountFix. For example, 3000 - 200 - 100 = 2700.
                If ChkCust = "evrevel" Then
                    If dRow("Prorate") = False Then
                        C_Salary.V_ProAmountFix = "N"


                        ' Format produces a string with two decimals that is converted back to
                        ' Double, so 1234.567 becomes 1234.57. calAmountFix is expected to fill
                        ' the absent and leave parts from V_AmountFixALLB.
                        Cal_Fix = Format(FuncGetAmountFixNProrate(dr("IncomeAuto")), "#0.00")
                        C_Salary.V_AmountFixALLB = Cal_Fix
                        Call calAmountFix()
                        Cal_Fix = C_Salary.V_AmountFixALLB - C_Salary.V_AmountFixAbsent - C_Salary.V_AmountFixLeave


                    Else
                        C_Salary.V_ProAmountFix = "Y"


                        Cal_Fix = Format(FuncGetAmountFix(dr("IncomeAuto")), "#0.00")
                        C_Salary.V_AmountFixALLB = Cal_Fix
                        Call calAmountFix()
                        Cal_Fix = C_Salary.V_AmountFixALLB - C_Salary.V_AmountFixAbsent - C_Salary.V_AmountFixLeave


                    End If
                Else
                    ' Non-prorate incomes take the unprorated fixed amount and prorate incomes
                    ' take the prorated one. V_ProAmountFix records which branch was taken.
                    If dRow("Prorate") = False Then
                        C_Salary.V_ProAmountFix = "N"
                        Cal_Fix = Format(FuncGetAmountFixNProrate(dr("IncomeAuto")), "#0.00")
                    Else
                        C_Salary.V_ProAmountFix = "Y"
                        Cal_Fix = Format(FuncGetAmountFix(dr("IncomeAuto")), "#0.00")
                    End If
                End If

                dRow("AmountMoney") = Cal_Fix

                Cal_Pront = Cal_Fix


                ' A taxable fixed income counts toward tax in one of two ways. With IncomeFix set,
                ' it is rounded and added both to E_SumTotalTax, through Cal_SumAllowFix with the
                ' period count and maximum, and to E_SumFixTax. Otherwise it is added to E_SumTax,
                ' and also to E_SumTaxCom when the code appears in dvPersonTaxCom.
                If dRow("IncomeTax") = True Then
                    If dRow("IncomeFix") = True Then

                        Call IncomeRound(dr("IncomeAuto"), dRow("AmountMoney"), dRow("AmountMoney"), chkRound)
                        If CK_File = True Then
                            If chkRound = True Then
                                Me.chkString = "มีการปัดเศษเป็น = " & " " & dRow("AmountMoney")
                                Call Me.File_WriteLine(Me.chkString)
                            End If
                        End If

                        PeriodMaxFix = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodMax")
                        C_Salary.E_SumTotalTax = C_Salary.E_SumTotalTax + Cal_SumAllowFix(dr("IncomeAuto"), dRow("AmountMoney"), "Y", PeriodTotal, PeriodMaxFix)
                        C_Salary.E_SumFixTax = C_Salary.E_SumFixTax + dRow("AmountMoney")
                    Else

                        C_Salary.E_SumTax = C_Salary.E_SumTax + dRow("AmountMoney")
                        ' The RowFilter is left set on the shared dvPersonTaxCom view after this
                        ' check.
                        dvPersonTaxCom.RowFilter = "IncomeAuto= '" & dRow("IncomeAuto") & "' "
                        If dvPersonTaxCom.Count <> 0 Then
                            C_Salary.E_SumTaxCom = C_Salary.E_SumTaxCom + dRow("AmountMoney")
                        End If
                    End If
                End If
            Else

                dRow("AmountMoney") = 0
                Cal_Pront = 0
            End If

            ' A fixed amount is paid only in periods 01 to 05 whose PeriodN flag is True, or in
            ' period 11 for miralin. Every other period is zeroed. The tax sums above were taken
            ' before this filter, so zeroing here does not take them back.
            If dsAmountFix.Tables("AmountFix").Rows.Count > 0 Then
                ' V_Period is compared as it stands, without the padding used in the query, so a
                ' value of "1" falls to Case Else and is zeroed.
                Select Case C_Salary.V_Period
                    Case "01"
                        If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1")) Then
                            dRow("AmountMoney") = 0
                            Cal_Pront = 0
                        ElseIf dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1") = False Then

                            dRow("AmountMoney") = 0
                            Cal_Pront = 0
                        End If
                    Case "02"
                        If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period2")) Then
                            dRow("AmountMoney") = 0
                            Cal_Pront = 0
                        ElseIf dsAmountFix.Tables("AmountFix").Rows(0).Item("Period2") = False Then

                            dRow("AmountMoney") = 0
                            Cal_Pront = 0
                        End If
                    Case "03"
                        If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3")) Then
                            dRow("AmountMoney") = 0
                            Cal_Pront = 0
                        ElseIf dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3") = False Then

                            dRow("AmountMoney") = 0
                            Cal_Pront = 0
                        End If
                    Case "04"
                        If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period4")) Then
                            dRow("AmountMoney") = 0
                            Cal_Pront = 0
                        ElseIf dsAmountFix.Tables("AmountFix").Rows(0).Item("Period4") = False Then

                            dRow("AmountMoney") = 0
                            Cal_Pront = 0
                        End If
                    Case "05"
                        If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period5")) Then
                            dRow("AmountMoney") = 0
                            Cal_Pront = 0
                        ElseIf dsAmountFix.Tables("AmountFix").Rows(0).Item("Period5") = False Then
                            dRow("AmountMoney") = 0
                            Cal_Pront = 0
                        End If

                    ' For customers other than miralin, period 11 still matches this case, but
                    ' nothing happens, so the fixed amount computed above is kept.
                    Case "11"
                        If ChkCust = "miralin" Then
                            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period11")) Then
                                dRow("AmountMoney") = 0
                                Cal_Pront = 0
                            ElseIf dsAmountFix.Tables("AmountFix").Rows(0).Item("Period11") = False Then
                                dRow("AmountMoney") = 0
                                Cal_Pront = 0
                            End If
                        End If
                    Case Else
                        dRow("AmountMoney") = 0
                        Cal_Pront = 0
                End Select

            Else
                dRow("AmountMoney") = 0
                Cal_Pront = 0
            End If
            ' An unset end date equals Nothing and skips this check. An end date before the
            ' period's start date zeroes the fixed amount.
            If C_Salary.V_EmpEndDate <> Nothing And C_Salary.V_EmpEndDate < C_Salary.V_PeriodDateStartWork Then
                dRow("AmountMoney") = 0
                Cal_Pront = 0
            End If

            ' A loan mapping replaces AmountMoney even if it was zeroed above, because this step
            ' runs after the period and end-date checks. A principal mapping on IncomeAuto takes
            ' priority over an interest mapping on IncomeAutoInt. Any exception is swallowed,
            ' leaving AmountMoney as it was.
            Try
                If dsConfigLoan.Tables("ConfigLoan").Rows.Count > 0 Then

                    If dsConfigLoanInt.Tables("ConfigLoanInt").Rows.Count > 0 Then
                        Dim dv1 As DataView = New DataView(dsConfigLoan.Tables("ConfigLoan"))
                        dv1.RowFilter = "IncomeAuto = '" & dr("IncomeAuto") & "'"

                        Dim dv2 As DataView = New DataView(dsConfigLoanInt.Tables("ConfigLoanInt"))
                        dv2.RowFilter = "IncomeAutoInt = '" & dr("IncomeAuto") & "'"
                        If dv1.Count > 0 Then

                            PLoanCode = dv1(0)("Loan_Code")
                            dRow("AmountMoney") = GetLoan(dr("IncomeAuto"), C_Salary.V_PersonID, PLoanCode)

                        ElseIf dv2.Count > 0 Then

                            Try
                                PLoanCode = dv2(0)("Loan_Code")
                                dRow("AmountMoney") = GetLoanint(dr("IncomeAuto"), C_Salary.V_PersonID, PLoanCode)
                            Catch ex As Exception
                                PLoanCode = ""
                            End Try
                        End If
                    Else
                        ' Without interest configuration, only principal loan mappings are
                        ' checked.
                        Dim dv1 As DataView = New DataView(dsConfigLoan.Tables("ConfigLoan"))
                        dv1.RowFilter = "IncomeAuto = '" & dr("IncomeAuto") & "'"

                        If dv1.Count > 0 Then
                            PLoanCode = dv1(0)("Loan_Code")
                            dRow("AmountMoney") = GetLoan(dr("IncomeAuto"), C_Salary.V_PersonID, PLoanCode)
                        End If
                    End If
                End If

            Catch ex As Exception

            End Try

            If CK_File = True Then
                Me.chkString = "รายการหักประจำ =" & dRow("AmountMoney")
                Call Me.File_WriteLine(Me.chkString)
            End If
            ' The per-period total and the fixed or loan amount are added together; for example,
            ' 500 + 1000 = 1500.
            dRow("AmountTotal") = Val(dRow("AmountTotal") & "") + dRow("AmountMoney")
            If CK_File = True Then
                Me.chkString = "รายการหักประจำ + รายการหักต่อเดือน =" & dRow("AmountTotal")
                Call Me.File_WriteLine(Me.chkString)
            End If
            ' A non-zero status lets a post-processing edit to 0 take effect: IncomeResult 0 with
            ' status 1 sets the total to 0, while 0 with status 0 keeps it.
            Call CheckTemp(dRow("IncomeAuto"), IncomeResult, status)
            If IncomeResult <> 0 Or status <> 0 Then
                dRow("AmountTotal") = IncomeResult
                If CK_File = True Then
                    Me.chkString = "มีการแก้ไขหลังการประมวลผลเป็น = " & " " & dRow("AmountTotal")
                    Call Me.File_WriteLine(Me.chkString)
                End If

            End If
            If CK_File = True Then
                Me.chkString = " -------------------"
                Call Me.File_WriteLine(Me.chkString)
            End If

            ' Rounding runs again because the addition of the fixed amount or an edit may have
            ' produced a value that needs it.
            Call IncomeRound(dr("IncomeAuto"), dRow("AmountTotal"), dRow("AmountTotal"), chkRound)
            If CK_File = True Then
                If chkRound = True Then
                    Me.chkString = "มีการปัดเศษเป็น = " & " " & dRow("AmountTotal")
                    Call Me.File_WriteLine(Me.chkString)
                End If
            End If
            ' When CkPeriodSP is not 0 (other than miralin period 11) and getChkRoundSP gives
            ' False, the total falls back to Cal. Cal is the per-period amount only, so fixed,
            ' loan, share overrides, edits and rounding are dropped. For example, Cal 500 plus
            ' fixed 1000 gives 500.
            If CkPeriodSP = 0 Or (C_Salary.V_Period = "11" And ChkCust = "miralin") Then
                ' Normal periods, and miralin period 11, keep the full built total and add it to
                ' E_SumTaxSalary.
                C_Salary._dTAmount.Rows.Add(dRow)
                C_Salary.E_SumTaxSalary = C_Salary.E_SumTaxSalary + dRow("AmountTotal")
            Else
                ' In special periods the per-code round setting decides whether the built total or
                ' the plain Cal amount is stored and summed.
                Call getChkRoundSP(dRow("IncomeAuto"), chkRoundSP)
                If chkRoundSP = True Then
                    dRow("AmountTotal") = dRow("AmountTotal")
                    C_Salary._dTAmount.Rows.Add(dRow)
                    C_Salary.E_SumTaxSalary = C_Salary.E_SumTaxSalary + dRow("AmountTotal")
                Else
                    dRow("AmountTotal") = Cal
                    C_Salary._dTAmount.Rows.Add(dRow)
                    C_Salary.E_SumTaxSalary = C_Salary.E_SumTaxSalary + Cal
                End If
            End If



        Next
        ' These category sums run once, after every expense row of this call has been added to
        ' _dTAmount, and are added onto the existing totals.
        C_Salary.E_SumAB = C_Salary.E_SumAB + C_Salary.Sum_dTAmount("AB", True, "E")
        C_Salary.E_SumLA = C_Salary.E_SumLA + C_Salary.Sum_dTAmount("LA", True, "E")
        C_Salary.E_SumLE = C_Salary.E_SumLE + C_Salary.Sum_dTAmount("LE", True, "E")
        C_Salary.E_SumER = C_Salary.E_SumER + C_Salary.Sum_dTAmount("ER", True, "E")
        C_Salary.E_SumSSFC = C_Salary.E_SumSSFC + C_Salary.Sum_dTAmount("SSF", True, "E")
        C_Salary.E_Sum20C = C_Salary.E_Sum20C + C_Salary.Sum_dTAmount("20", True, "E")
        C_Salary.E_SumPFC = C_Salary.E_SumPFC + C_Salary.Sum_dTAmount("PF", True, "E")
        C_Salary.E_SumOTC = C_Salary.E_SumOTC + C_Salary.Sum_dTAmount("OT", True, "E")

        ' E_SumOTCP receives the same OT sum that is added to E_SumOTC.
        C_Salary.E_SumOTCP = C_Salary.E_SumOTCP + C_Salary.Sum_dTAmount("OT", True, "E")


        'sso เพิ่ม
        C_Salary.E_SumSSFCSp = C_Salary.E_SumSSFCSp + C_Salary.Sum_dTAmount("SSF", True, "E")
        ' The SSF and PF sums are also added to the separate Sp totals.
        C_Salary.E_SumPFCSp = C_Salary.E_SumPFCSp + C_Salary.Sum_dTAmount("PF", True, "E")

        ' agcauto gets an extra Per5 summary over the same rows.
        If ChkCust = "agcauto" Then
            C_Salary.Sum_dTAmountagc_S("Per5", True, "E")

        End If
        ' dvAmount is rebuilt over _dTAmount so that it covers the rows added here.
        dvAmount = New DataView(C_Salary._dTAmount)
    End Function

End Class
