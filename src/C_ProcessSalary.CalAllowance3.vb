' Builds one amount row per allowance configured for the company, for the current person and pay
' period, and adds each row's money into the running sums kept on C_Salary. Before the loop it may
' load special IncomeAuto ids from pr_configIncome and call Cal_ProvidentFFC or
' Cal_ProvidentFShare, whose C_Salary results the loop later copies into matching rows. Inside the
' loop each row starts from its PRT_Amount entry for the period. It then gains a fixed monthly
' amount from PRT_AmountFix (or PRT_IncomePosition), goes through IncomeRound, period-flag gating,
' end-date checks and CheckTemp overrides, and is appended to C_Salary._dTAmount. After the loop,
' flag-based sums over that table feed the OT, AB, LA, LE, ER, SSF, PF and 20 totals, and dvAmount
' is rebuilt over the table. Much of the state it uses (ChkCust, ChkEdit, CkPeriodSP,
' TmpMonthAmountFix, the datasets and adapters) lives on the class and is shared with the helpers
' it calls.
Option Compare Text
Imports System.Data.SqlClient

Partial Public Class C_ProcessSalary


    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are class fields such as ChkCust,
    ''' CompanyID, CkPeriodSP and the C_Salary person and period values. Its results land in
    ''' C_Salary sums, C_Salary._dTAmount and dvAmount, so the caller must set the person, period
    ''' and customer fields before calling it.
    ''' </summary>
    Private Sub Cal_Allowance3()
        ' H_AmountSalary holds the PRT_Amount money for the current row after any currency
        ' conversion; a special-period run uses it as the row total when getChkRoundSP does not
        ' report rounding.
        Dim H_AmountSalary, H_AmountEdit As Double
        Dim TmpCurrencyName, Tmptax1, TmpCurrencyNameMonth, Tmptax2 As String
        Dim tmpMoneyExrate, tmpMoneyExrateMonth, TmpMonthAmountFix, PeriodTotalFixAmount, TmpAmountOT As Double
        Dim TmpAmountForAB_L, TmpAmountForOTFix, TmpAmountForDay As Double

        ' These hold IncomeAuto ids read from pr_configIncome. An id whose income code has no row
        ' keeps the default 0, and the Select Case blocks in the loop compare every row's
        ' IncomeAuto against these variables.
        Dim IncomeFFC_C_1_5, IncomeFFC_C_5_UP, IncomeFFC_E_1_5 As Int64
        Dim IncomeAutoShare_C_1_5, IncomeAutoShare_C_5_UP, IncomeAutoShare_E_1_5 As Int64
        Dim IncomeCodeFFC_C_1_5, IncomeCodeFFC_C_5_UP, IncomeCodeFFC_E_1_5 As String
        Dim IncomeCodeShare_C_1_5, IncomeCodeShare_C_5_UP, IncomeCodeShare_E_1_5 As String
        Dim iAmountTotalAllow As Integer
        Dim TmpPeriodOT, TmpAmountFixOT As Integer
        Dim TmpTotalEdit As Double
        Dim TmpTmpChkEdit As Integer
        Dim ChkRoundFlag As Boolean = False
        Dim ChkRoundFlagSP As Boolean = False
        ' dAmount is the row under construction for the current allowance. NewRow gives it the
        ' columns of C_Salary._dTAmount, but it joins that table only when Rows.Add runs near the
        ' end of the loop body, so Sum_dTAmount calls made after the loop see it.
        Dim dAmount, dAmountReal As DataRow


        ' Getincome runs before any customer-specific setup or query in this method; nothing it
        ' returns is read here.
        Call Getincome()
        ' Option Compare Text makes these string tests ignore case, so "pos" or "OUTSOURCE" in
        ' ChkCust also selects this branch. The same holds for every ChkCust, ChkEdit, V_Period
        ' and V_IncomeCode comparison in this method.
        Dim chk_Flagsnc As Boolean = ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Workplaze"
        If chk_Flagsnc = True Then
            Try
                ' Real_AmountFix keeps, for the current person and allowance, the fixed monthly
                ' amount read from PRT_AmountFix. The loop below clears and refills it for these
                ' three customer codes when the row has IncomeFix set.
                Dim dTAmountRealFix As New DataTable
                dTAmountRealFix.TableName = "Real_AmountFix"
                dTAmountRealFix.Columns.Add(New DataColumn("PersonidReal", GetType(Int32)))
                dTAmountRealFix.Columns.Add(New DataColumn("IncomeAutoReal", GetType(String)))
                dTAmountRealFix.Columns.Add(New DataColumn("AmountFixReal", GetType(Double)))

                ' Tables.Add throws DuplicateNameException if dsReal already has a table with this
                ' name. On the second and later calls the empty Catch therefore lets the table
                ' created by the first call be reused.
                dsReal.Tables.Add(dTAmountRealFix)
            Catch ex As Exception

            End Try
        End If

        ' The flag is reused for a different customer code. Each of the three income codes set
        ' below is looked up in pr_configIncome for CompanyID, and its IncomeAuto is kept in the
        ' matching Int64.
        chk_Flagsnc = ChkCust = "snc"
        If chk_Flagsnc = True Then
            IncomeCodeFFC_C_1_5 = "snc01"
            IncomeCodeFFC_C_5_UP = "snc03"
            IncomeCodeFFC_E_1_5 = "snc02"

            ' Only the first row returned is used. When the code has no row, IncomeFFC_C_1_5 keeps
            ' its default of 0.
            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & IncomeCodeFFC_C_1_5 & "' "
            Try
                ' Tables returns Nothing on the first run, before TmpIncomeAuto exists, and the
                ' Try absorbs the resulting exception. On later runs the clear ensures that
                ' Rows(0) below cannot be a row left by an earlier lookup.
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                ' The DataTableCollection finds a table by name without regard to case when only
                ' one table matches, so "TmpIncomeauto" resolves to the TmpIncomeAuto table filled
                ' just above.
                IncomeFFC_C_1_5 = CLng(ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto"))
            End If

            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & IncomeCodeFFC_C_5_UP & "' "
            Try
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                IncomeFFC_C_5_UP = CLng(ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto"))
            End If

            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & IncomeCodeFFC_E_1_5 & "' "
            Try
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                IncomeFFC_E_1_5 = CLng(ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto"))
            End If
            ' Cal_ProvidentFFC("A") runs only when C_Salary.V_FCChk is set. It runs before the
            ' loop, which copies V_FCPayCom and V_FCPayEmp into rows whose IncomeAuto equals one
            ' of the three ids loaded above.
            chk_Flagsnc = C_Salary.V_FCChk And ChkCust = "snc"
            If chk_Flagsnc = True Then
                Call Cal_ProvidentFFC("A")
            End If
        End If

        ' Same pattern as the block above, for a different customer code: three share income codes
        ' are looked up, and their ids later select the rows that receive V_SharePayCom or
        ' V_SharePayEmp.
        Dim chk_Flagtransition As Boolean = ChkCust = "transition"
        If chk_Flagtransition = True Then
            IncomeCodeShare_C_1_5 = "Share01"
            IncomeCodeShare_C_5_UP = "Share03"
            IncomeCodeShare_E_1_5 = "Share02"

            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & IncomeCodeShare_C_1_5 & "' "
            Try
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                IncomeAutoShare_C_1_5 = CLng(ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto"))
            End If

            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & IncomeCodeShare_C_5_UP & "' "
            Try
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                IncomeAutoShare_C_5_UP = CLng(ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto"))
            End If

            sqlStr = " select * from pr_configIncome where ID_Company = " & CompanyID & "  and incomecode = '" & IncomeCodeShare_E_1_5 & "' "
            Try
                ds.Tables("TmpIncomeAuto").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpIncomeAuto")
            If ds.Tables("TmpIncomeAuto").Rows.Count > 0 Then
                IncomeAutoShare_E_1_5 = CLng(ds.Tables("TmpIncomeauto").Rows(0).Item("IncomeAuto"))
            End If
            chk_Flagtransition = C_Salary.V_ShareType <> "" And ChkCust = "Transition"
            If chk_Flagtransition = True Then
                Call Cal_ProvidentFShare()
            End If
            chk_Flagtransition = C_Salary.V_ShareType <> ""
            If chk_Flagtransition = True Then
                Call Cal_ProvidentFShare()
            End If
        End If

        ' Runs one iteration per allowance row configured for the company. dr supplies IncomeAuto
        ' and the flag columns, except in the SSFPay case for two customer codes, where the
        ' C_Salary fields ending in Ykk stand in for the configuration row.
        For Each dr In ConfigCompany._dTAllow.Rows
            ' Trace output is written only when CK_File is set: a header with year, month and
            ' period, then the allowance's IncomeAuto and IncomeNameT taken from LoadAllow.
            If CK_File = True Then
                chkString = " ----- รายการได้แต่ละเดือน ประจำ ปี " & TmpYear & " เดือน " & TmpMonth & " งวด  " & TmpPeriod & " -----""" : Call File_WriteLine(chkString)
                If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_IncomeCode = "SSFPay" Then
                    ' Select returns an empty array when LoadAllow has no row for the id, and
                    ' drAllow(0) then throws IndexOutOfRangeException. Tracing therefore needs
                    ' every traced allowance to be present in LoadAllow.
                    Dim drAllow As DataRow() = dsLoadAllow.Tables("LoadAllow").Select("IncomeAuto='" & C_Salary.V_IncomeAutoYkk & "'")
                    chkString = "" & drAllow(0).Item("IncomeAuto") & "  " & drAllow(0).Item("IncomeNameT") & "" : Call File_WriteLine(chkString)
                Else
                    Dim drAllow As DataRow() = dsLoadAllow.Tables("LoadAllow").Select("IncomeAuto='" & dr("IncomeAuto") & "'")
                    chkString = "" & drAllow(0).Item("IncomeAuto") & "  " & drAllow(0).Item("IncomeNameT") & "" : Call File_WriteLine(chkString)
                End If
            End If

            Try
                ' dsAmount is emptied for each allowance so that the Amount table holds only this
                ' row's period entry when its count is tested below.
                dsAmount.Clear()
            Catch ex As Exception
            End Try
            If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_IncomeCode = "SSFPay" Then
                ' Period and month are trimmed and left-padded to two characters, so a V_Period of
                ' "1" matches AmountPeriod '01'. The SSFPay query filters on V_IncomeAutoYkk
                ' instead of dr's IncomeAuto and selects no CurrencyID column.
                sqlStr = "select  PRT_Amount.PersonID, PRT_Amount.AmountPeriod, PRT_Amount.AmountMonth,PRT_Amount.AmountYear, PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, PR_ConfigIncome.IncomeType from PRT_Amount INNER JOIN PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto where AmountPeriod = '" & Trim(C_Salary.V_Period).PadLeft(2, "0") & "' and AmountMonth='" & Trim(C_Salary.V_Month).PadLeft(2, "0") & "' and AmountYear='" & C_Salary.V_Year & "' and PRT_Amount.IncomeAuto='" & C_Salary.V_IncomeAutoYkk & "'  and PersonID='" & C_Salary.V_PersonID & "'  and PR_ConfigIncome.ID_Company = " & CompanyID & "   "
            Else
                ' The two constant-zero columns and CurrencyID come back with every matching row.
                ' CurrencyID is what the currency conversion below reads.
                sqlStr = "select  PRT_Amount.PersonID, PRT_Amount.AmountPeriod, PRT_Amount.AmountMonth,PRT_Amount.AmountYear, PRT_Amount.IncomeAuto, PR_ConfigIncome.IncomeCode, PRT_Amount.AmountMoney, PR_ConfigIncome.IncomeType, 0 as AmountTotalnissinthai ,0 as AmountTotalBaseOTFix, PRT_Amount.CurrencyID" & _
                " from PRT_Amount INNER JOIN PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto where AmountPeriod = '" & Trim(C_Salary.V_Period).PadLeft(2, "0") & "' and AmountMonth='" & Trim(C_Salary.V_Month).PadLeft(2, "0") & "' and AmountYear='" & C_Salary.V_Year & "' and PRT_Amount.IncomeAuto='" & dr("IncomeAuto") & "'  and PersonID='" & C_Salary.V_PersonID & "'  and PR_ConfigIncome.ID_Company = " & CompanyID & "   "
            End If
            daAmount.GetDataset(dsAmount, sqlStr, "Amount")
            If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_IncomeCode = "SSFPay" Then
                ' In the SSFPay case the flags come from the C_Salary fields ending in Ykk, so the
                ' configuration row dr does not decide this row's IncomeTax, IncomeFix, Prorate or
                ' other flags.
                dAmount = C_Salary._dTAmount.NewRow
                dAmount.Item("IncomeAuto") = C_Salary.V_IncomeAutoYkk
                dAmount.Item("IncomeFix") = C_Salary.V_IncomeFixYkk
                dAmount.Item("IncomeTax") = C_Salary.V_IncomeTaxYkk
                dAmount.Item("IncomeSSF") = C_Salary.V_IncomeSSFYkk
                dAmount.Item("IncomePF") = C_Salary.V_IncomePFYkk
                dAmount.Item("IncomeOT") = C_Salary.V_IncomeOTYkk
                dAmount.Item("IncomeType") = C_Salary.V_IncomeTypeYkk
                dAmount.Item("IncomeAB") = C_Salary.V_IncomeABYkk
                dAmount.Item("IncomeLE") = C_Salary.V_IncomeLEYkk
                dAmount.Item("IncomeLA") = C_Salary.V_IncomeLAYkk
                dAmount.Item("IncomeER") = C_Salary.V_IncomeERYkk
                dAmount.Item("Prorate") = C_Salary.V_ProrateYkk
                dAmount.Item("Income20") = C_Salary.V_Income20Ykk
            Else
                ' The flags are copied from the configuration row so that the later steps test
                ' dAmount rather than dr. Val(x & "") turns a DBNull or blank value into 0 for the
                ' numeric carry-over columns.
                dAmount = C_Salary._dTAmount.NewRow
                dAmount.Item("IncomeAuto") = dr("IncomeAuto")
                dAmount.Item("IncomeFix") = dr("IncomeFix")
                dAmount.Item("IncomeTax") = dr("IncomeTax")
                dAmount.Item("IncomeSSF") = dr("IncomeSSF")
                dAmount.Item("IncomePF") = dr("IncomePF")
                dAmount.Item("IncomeOT") = dr("IncomeOT")
                dAmount.Item("IncomeType") = dr("IncomeType")
                dAmount.Item("IncomeAB") = dr("IncomeAB")
                dAmount.Item("IncomeLE") = dr("IncomeLE")
                dAmount.Item("IncomeLA") = dr("IncomeLA")
                dAmount.Item("IncomeER") = dr("IncomeER")
                dAmount.Item("Prorate") = dr("Prorate")
                dAmount.Item("Income20") = dr("Income20")
                dAmount.Item("AmountTotalnissinthai") = Val(dr("AmountTotalnissinthai") & "")
                dAmount.Item("IncomeCode") = Val(dr("IncomeCode") & "")
                ' V_IncomeCode is reassigned for each allowance. The SSFPay and OTFix tests later
                ' in this iteration, and in the next iteration, read this new value.
                C_Salary.V_IncomeCode = dAmount.Item("IncomeCode")
                dAmount.Item("AmountTotalBaseOTFix") = Val(dr("AmountTotalBaseOTFix") & "")
                ' For one customer code, Per5 is copied as trimmed text. If reading or assigning
                ' it throws, for example because the column is missing, Per5 is set to False
                ' instead.
                If ChkCust = "agcauto" Then
                    Try
                        dAmount.Item("Per5") = Trim(dr("Per5") & "")
                    Catch ex As Exception
                        dAmount.Item("Per5") = False
                    End Try
                End If
                ' AmountTotalBaseAB_LFix starts from the configured value, and the fixed-amount
                ' base for AB and LA is added to it after the period gating.
                dAmount.Item("AmountTotalBaseAB_LFix") = Val(dr("AmountTotalBaseAB_LFix") & "")
            End If
            ' With a PRT_Amount entry, AmountMoney is that entry's money, unless one of the two
            ' SSFPay customer codes has a non-zero V_SSFAddIncomYKK, which replaces it.
            ' H_AmountSalary keeps the table value in both cases.
            If dsAmount.Tables("Amount").Rows.Count > 0 Then
                If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_SSFAddIncomYKK <> 0 Then
                    dAmount.Item("AmountMoney") = C_Salary.V_SSFAddIncomYKK
                Else
                    dAmount.Item("AmountMoney") = dsAmount.Tables("Amount").Rows(0).Item("AmountMoney")
                End If
                H_AmountSalary = dsAmount.Tables("Amount").Rows(0).Item("AmountMoney")
                ' For one customer code, an entry with a CurrencyID is passed to chkcurr, and
                ' tmpMoneyExrate is read afterwards. A rate of 0 leaves the amount as it is; any
                ' other rate multiplies both values, so 100 at a rate of 35.5 becomes 3550.
                If ChkCust = "kpmg" And Not IsDBNull(dsAmount.Tables("Amount").Rows(0).Item("CurrencyID")) Then
                    Call chkcurr(dsAmount.Tables("Amount").Rows(0).Item("CurrencyID"), tmpMoneyExrate, TmpCurrencyName, Tmptax1)
                    If tmpMoneyExrate <> 0 Then
                        dAmount.Item("AmountMoney") = dsAmount.Tables("Amount").Rows(0).Item("AmountMoney") * tmpMoneyExrate
                        H_AmountSalary = dsAmount.Tables("Amount").Rows(0).Item("AmountMoney") * tmpMoneyExrate
                    End If
                End If
            Else
                ' Without a period entry the row starts from 0, and only the fixed-amount logic
                ' below can give it money.
                dAmount.Item("AmountMoney") = 0
                H_AmountSalary = 0
            End If

            ' Rows matching the loaded ids take the C_Salary amount instead of the table value,
            ' and the first matching Case wins. Ids that were not configured stay 0, so they can
            ' only match a row whose IncomeAuto is 0. The share Select runs second, so its value
            ' wins if a row matches both sets.
            Select Case dAmount.Item("IncomeAuto")
                Case IncomeFFC_C_1_5
                    dAmount.Item("AmountMoney") = C_Salary.V_FCPayCom
                Case IncomeFFC_C_5_UP
                    dAmount.Item("AmountMoney") = C_Salary.V_FCPayCom
                Case IncomeFFC_E_1_5
                    dAmount.Item("AmountMoney") = C_Salary.V_FCPayEmp
            End Select
            Select Case dAmount.Item("IncomeAuto")
                Case IncomeAutoShare_C_1_5
                    dAmount.Item("AmountMoney") = C_Salary.V_SharePayCom
                Case IncomeAutoShare_C_5_UP
                    dAmount.Item("AmountMoney") = C_Salary.V_SharePayCom
                Case IncomeAutoShare_E_1_5
                    dAmount.Item("AmountMoney") = C_Salary.V_SharePayEmp
            End Select

            ' On a new row without a column default, AmountTotal is DBNull. DBNull & "" gives an
            ' empty string and Val turns it into 0, so the sum starts from zero: AmountMoney 1500
            ' gives AmountTotal 1500.
            dAmount.Item("AmountTotal") = Val(dAmount.Item("AmountTotal") & "") + dAmount.Item("AmountMoney")

            Dim iAmountTotalMoney As Integer = dAmount.Item("AmountTotal")

            If CK_File = True Then
                chkString = "รายการได้ต่องวด =" & dAmount.Item("AmountTotal") : Call File_WriteLine(chkString)
            End If

            ' The same AmountTotal field is passed as both the input and the output argument,
            ' together with ChkEdit. If the parameters are ByRef, Visual Basic copies any changed
            ' value back into the row field after the call, and the ChkEdit = "yes" tests later in
            ' this iteration read the result.
            Call Check_TempN(dr("IncomeAuto"), dAmount.Item("AmountTotal"), dAmount.Item("AmountTotal"), ChkEdit)

            ' For IncomeTax rows the rounded period total is added to A_SumTax. It is also added
            ' to A_SumTaxCom when dvPersonTaxCom has a row for this income.
            If dAmount.Item("IncomeTax") = True Then '____TaxCal______
                Call IncomeRound(dr("IncomeAuto"), dAmount.Item("AmountTotal"), dAmount.Item("AmountTotal"), ChkRoundFlag)
                If CK_File = True Then
                    If ChkRoundFlag = True Then chkString = "มีการปัดเศษเป็น =  " & dAmount.Item("AmountTotal") : Call File_WriteLine(chkString)
                End If
                C_Salary.A_SumTax = C_Salary.A_SumTax + dAmount.Item("AmountTotal")

                If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_IncomeCode = "SSFPay" Then
                    ' The SSFPay case filters on V_IncomeAutoYkk. RowFilter stays set on the
                    ' shared view after this method, and each later use here sets it again before
                    ' reading Count.
                    dvPersonTaxCom.RowFilter = "IncomeAuto= '" & C_Salary.V_IncomeAutoYkk & "' "
                Else
                    dvPersonTaxCom.RowFilter = "IncomeAuto= '" & dAmount.Item("IncomeAuto") & "' "
                End If
                If dvPersonTaxCom.Count <> 0 Then
                    C_Salary.A_SumTaxCom = C_Salary.A_SumTaxCom + dAmount.Item("AmountTotal")
                End If
            Else
                ' Rows without IncomeTax are still passed through IncomeRound so that AmountTotal
                ' is rounded the same way, but no IncomeTax sum receives them.
                Call IncomeRound(dr("IncomeAuto"), dAmount.Item("AmountTotal"), dAmount.Item("AmountTotal"), ChkRoundFlag)
                If CK_File = True Then
                    If ChkRoundFlag = True Then chkString = "มีการปัดเศษเป็น =  " & dAmount.Item("AmountTotal") : Call File_WriteLine(chkString)
                End If
            End If
            ' Each Chk flag needs both the row's income flag and the person's setting: IncomeSSF
            ' True with V_SSFChk False leaves ChkSSF False.
            dAmount.Item("ChkTax") = False
            If dAmount.Item("IncomeTax") = True And C_Salary.V_TaxChk = True Then
                dAmount.Item("ChkTax") = True
            End If
            dAmount.Item("ChkSSF") = False
            If dAmount.Item("IncomeSSF") = True And C_Salary.V_SSFChk = True Then
                dAmount.Item("ChkSSF") = True
            End If
            dAmount.Item("ChkPF") = False
            If dAmount.Item("IncomePF") = True And C_Salary.V_PFChk = True Then
                dAmount.Item("ChkPF") = True
            End If

            dAmount.Item("Chk20") = False
            If dAmount.Item("Income20") = True And C_Salary.V_20Chk = True Then
                dAmount.Item("Chk20") = True
            End If
            ' For IncomeOT rows, TmpPeriodOT takes iAmountTotalAllow, which at this point still
            ' holds the PeriodTotal left by an earlier allowance row (0 on the first row). One
            ' customer code uses TmpPeriodOT after the loop to decide whether to double the OT
            ' sum.
            If dAmount.Item("incomeOt") = True Then
                TmpPeriodOT = iAmountTotalAllow
            End If

            If CK_File = True Then
                chkString = "รายการได้ต่องวด =" & dAmount.Item("AmountTotal") : Call File_WriteLine(chkString)
            End If

            Try
                ' dsAmountFix is emptied so that the AmountFix table reflects only this person and
                ' allowance.
                dsAmountFix.Clear()
            Catch ex As Exception
            End Try
            ' In a normal run (CkPeriodSP = 0) the query adds a condition on PeriodTotal that
            ' excludes rows where it is 0. A special-period run reads every PRT_AmountFix row for
            ' the person and income.
            If CkPeriodSP = 0 Then
                sqlStr = "select * from PRT_AmountFix  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PersonID= " & C_Salary.V_PersonID & " and ( PeriodTotal <> 0  or  PeriodTotal = null) "
            Else
                sqlStr = "select * from PRT_AmountFix  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PersonID= " & C_Salary.V_PersonID & " "
            End If
            daAmountFix.GetDataset(dsAmountFix, sqlStr, "AmountFix")
            ' For this customer code the fixed amount comes first from PRT_IncomePosition, keyed
            ' by TmpPositionid. The person-level AmountFix result already loaded is the fallback
            ' when the position row is missing or has a zero amount.
            If ChkCust = "daicel" Then
                If CkPeriodSP = 0 Then
                    sqlStr = "select * from PRT_IncomePosition  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PositionID= " & TmpPositionid & " and ( PeriodTotal <> 0  or  PeriodTotal = null)  "
                Else
                    sqlStr = "select * from PRT_IncomePosition   where  IncomeAuto='" & dr("IncomeAuto") & "'  and PositionID= " & TmpPositionid & " "
                End If
                Try
                    dsAmountFix.Tables("AmountFixdaicel").Clear()
                Catch ex As Exception
                End Try
                daAmountFix.GetDataset(dsAmountFix, sqlStr, "AmountFixdaicel")
                If dsAmountFix.Tables("AmountFixdaicel").Rows.Count > 0 Then
                    ' A zero AmountMoney on the position row sends control to the Else branch,
                    ' which rebuilds the amount from the person's PRT_AmountFix row instead.
                    If dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("AmountMoney") <> 0 Then
                        ' A DBNull PeriodTotal is treated as 1. iAmountTotalAllow is local, while
                        ' PeriodTotalAmountFix and PeriodTotalAllowance are not declared here, so
                        ' their values outlive this iteration and this call.
                        If IsDBNull(dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("PeriodTotal")) Then
                            iAmountTotalAllow = 1
                            PeriodTotalAmountFix = 1
                            PeriodTotalAllowance = 1
                        Else
                            iAmountTotalAllow = dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("PeriodTotal")
                            PeriodTotalAmountFix = dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("PeriodTotal")
                            PeriodTotalAllowance = dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("PeriodTotal")
                        End If
                        ' TmpAmtFix mirrors IncomeFix as 1 or 0. It is a class field, so it keeps
                        ' its value for code outside this method.
                        If dAmount.Item("IncomeFix") = True Then
                            TmpAmtFix = 1
                        Else
                            TmpAmtFix = 0
                        End If
                        sqlStr = "select * from PRT_IncomePosition  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PositionID= " & TmpPositionid & " "
                        Try
                            ds.Tables("MonthAmountFix").Clear()
                        Catch ex As Exception
                        End Try
                        da.GetDataset(ds, sqlStr, "MonthAmountFix")
                        ' A PeriodTotal of 0 gives a MonthAmountMoney of 0. Otherwise the first
                        ' PRT_IncomePosition row is used, and the same filter has just returned at
                        ' least one row.
                        If iAmountTotalAllow = 0 Then
                            dAmount.Item("MonthAmountMoney") = 0
                        Else
                            dAmount.Item("MonthAmountMoney") = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney")
                        End If
                        'Prorate 
                        If dAmount.Item("Prorate") = False Then
                            C_Salary.V_ProAmountFix = "N"
                            TmpMonthAmountFix = Format(FuncGetAmountFixNProrateDaicel(dr("IncomeAuto")), "#0.00")
                        Else
                            C_Salary.V_ProAmountFix = "Y"
                            TmpMonthAmountFix = Format(FuncGetAmountFixDaicel(dr("IncomeAuto")), "#0.00")
                        End If
                        ' A PeriodTotal of 0 forces the row and PeriodTotalFixAmount to 0 whatever
                        ' the function returned.
                        If iAmountTotalAllow = 0 Then
                            dAmount.Item("AmountMoney") = 0
                            PeriodTotalFixAmount = 0
                        Else
                            dAmount.Item("AmountMoney") = TmpMonthAmountFix
                            PeriodTotalFixAmount = TmpMonthAmountFix
                        End If
                        ' For IncomeFix rows the amount reaches A_SumTotalTax through
                        ' Cal_SumAllowFix, with PeriodMaxFix forced to 1 on this path. Other
                        ' IncomeTax rows go straight into A_SumTax, and the Com variants are
                        ' updated only when dvPersonTaxCom has a row for the income.
                        If dAmount.Item("IncomeTax") = True Then '____TaxCal______
                            If iAmountTotalAllow = 0 Then
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                            Else
                                dAmount.Item("AmountMoney") = TmpMonthAmountFix
                                PeriodTotalFixAmount = TmpMonthAmountFix
                            End If
                            C_Salary.A_SumFixTax = C_Salary.A_SumFixTax + dAmount.Item("AmountMoney")
                            If dAmount.Item("IncomeFix") = True Then
                                PeriodMaxFix = 1
                                C_Salary.A_SumTotalTax = C_Salary.A_SumTotalTax + Cal_SumAllowFix(dr("IncomeAuto"), dAmount.Item("AmountMoney"), "Y", iAmountTotalAllow, PeriodMaxFix)
                                dvPersonTaxCom.RowFilter = "IncomeAuto= '" & dAmount.Item("IncomeAuto") & "' "
                                If dvPersonTaxCom.Count <> 0 Then
                                    C_Salary.A_SumTotalTaxCom = C_Salary.A_SumTotalTaxCom + Cal_SumAllowFix(dr("IncomeAuto"), dAmount.Item("AmountMoney"), "Y", iAmountTotalAllow, PeriodMaxFix)
                                End If
                            Else
                                C_Salary.A_SumTax = C_Salary.A_SumTax + dAmount.Item("AmountMoney")
                                dvPersonTaxCom.RowFilter = "IncomeAuto= '" & dAmount.Item("IncomeAuto") & "' "
                                If dvPersonTaxCom.Count <> 0 Then
                                    C_Salary.A_SumTaxCom = C_Salary.A_SumTaxCom + dAmount.Item("AmountMoney")
                                End If
                            End If
                        End If
                        ' The period gating runs after the sums above, so A_SumFixTax and the
                        ' related totals keep the amount even when this step zeroes the row. For
                        ' example, V_Period "02" with Period2 False leaves AmountMoney 0.
                        Select Case C_Salary.V_Period
                            Case "01"
                                If IsDBNull(dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("Period1")) Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    If dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("Period1") = False Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    End If
                                End If
                            Case "02"
                                If IsDBNull(dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("Period2")) Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    If dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("Period2") = False Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    End If
                                End If
                            Case "03"
                                If IsDBNull(dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("Period3")) Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    If dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("Period3") = False Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    End If
                                End If
                            Case "04"
                                If IsDBNull(dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("Period4")) Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    If dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("Period4") = False Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    End If
                                End If
                            Case "05"
                                If IsDBNull(dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("Period5")) Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    If dsAmountFix.Tables("AmountFixdaicel").Rows(0).Item("Period5") = False Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    End If
                                End If
                            ' Any period other than 01 to 05 zeroes the fixed amount on this path.
                            Case Else
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                        End Select

                    Else
                        ' The position amount is zero, so the row starts from 0 and the
                        ' person-level PRT_AmountFix row, read before this branch, supplies the
                        ' amount instead.
                        dAmount.Item("AmountMoney") = 0
                        PeriodTotalFixAmount = 0

                        ' The fixed amount is applied only when AmountFix returned a row and
                        ' ModulClass.CkEndDateNoPay is False; otherwise the zeroes set above
                        ' stand.
                        If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And ModulClass.CkEndDateNoPay = False Then
                            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")) Then
                                iAmountTotalAllow = 1
                                PeriodTotalAmountFix = 1
                                PeriodTotalAllowance = 1
                            Else
                                iAmountTotalAllow = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")
                                PeriodTotalAmountFix = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")
                                PeriodTotalAllowance = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")
                            End If
                            If dAmount.Item("IncomeFix") = True Then
                                TmpAmtFix = 1
                            Else
                                TmpAmtFix = 0
                            End If
                            ' This second read of PRT_AmountFix has no PeriodTotal condition, so
                            ' it returns the person's row for this income even if the first query
                            ' filtered on it.
                            sqlStr = "select * from PRT_AmountFix  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PersonID='" & C_Salary.V_PersonID & "' "
                            Try
                                ds.Tables("MonthAmountFix").Clear()
                            Catch ex As Exception
                            End Try
                            da.GetDataset(ds, sqlStr, "MonthAmountFix")
                            If iAmountTotalAllow = 0 Then
                                dAmount.Item("MonthAmountMoney") = 0
                            Else
                                ' In the SSFPay case a missing MonthAmountFix row gives 0 instead
                                ' of reading Rows(0), which would throw on an empty table.
                                If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_IncomeCode = "SSFPay" And ds.Tables("MonthAmountFix").Rows.Count = 0 Then
                                    dAmount.Item("MonthAmountMoney") = 0
                                Else
                                    If ChkEdit = "yes" Then
                                        dAmount.Item("MonthAmountMoney") = H_AmountEdit
                                    Else
                                        dAmount.Item("MonthAmountMoney") = Val(ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney") & "")
                                    End If
                                End If
                            End If
                            'Prorate 
                            If dAmount.Item("Prorate") = False Then
                                C_Salary.V_ProAmountFix = "N"
                                TmpMonthAmountFix = Format(FuncGetAmountFixNProrate(dr("IncomeAuto")), "#0.00")
                            Else
                                C_Salary.V_ProAmountFix = "Y"
                                ' TmpAmountFixNew is the monthly amount divided by
                                ' PeriodTotalAmountFix: 3000 with a PeriodTotal of 2 gives 1500.
                                ' It is computed before FuncGetAmountFix is called.
                                TmpAmountFixNew = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney") / PeriodTotalAmountFix
                                TmpMonthAmountFix = Format(FuncGetAmountFix(dr("IncomeAuto")), "#0.00")
                                If ChkEdit = "yes" Then TmpMonthAmountFix = H_AmountEdit
                            End If
                            If iAmountTotalAllow = 0 Then
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                            Else
                                TmpAmountFixNew = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney") / PeriodTotalAmountFix
                                dAmount.Item("AmountMoney") = TmpMonthAmountFix
                                PeriodTotalFixAmount = TmpMonthAmountFix
                                If ChkEdit = "yes" Then PeriodTotalFixAmount = H_AmountEdit
                            End If
                            ' IncomeRound is applied to AmountMoney here, and again below on
                            ' IncomeTax rows after AmountMoney is reset from TmpMonthAmountFix.
                            Call IncomeRound(dr("IncomeAuto"), dAmount.Item("AmountMoney"), dAmount.Item("AmountMoney"), ChkRoundFlag)
                            If CK_File = True Then
                                If ChkRoundFlag = True Then chkString = "มีการปัดเศษเป็น =  " & dAmount.Item("AmountTotal") : Call File_WriteLine(chkString)
                            End If
                            If dAmount.Item("IncomeTax") = True Then
                                If iAmountTotalAllow = 0 Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    dAmount.Item("AmountMoney") = TmpMonthAmountFix
                                    PeriodTotalFixAmount = TmpMonthAmountFix
                                End If
                                Call IncomeRound(dr("IncomeAuto"), dAmount.Item("AmountMoney"), dAmount.Item("AmountMoney"), ChkRoundFlag)
                                If CK_File = True Then
                                    If ChkRoundFlag = True Then chkString = "มีการปัดเศษเป็น =  " & dAmount.Item("AmountMoney") : Call File_WriteLine(chkString)
                                End If
                                C_Salary.A_SumFixTax = C_Salary.A_SumFixTax + dAmount.Item("AmountMoney")
                                ' When the fixed amount does not cover every period of the month,
                                ' finding Period1 set while processing period 01 (or Period3 while
                                ' processing 03) resets A_SumFixTaxPer to 0. Otherwise the amount
                                ' accumulates; with PeriodTotal 1, V_TotalPeriod 2 and TmpPeriod
                                ' "01", a non-null Period1 resets it.
                                If PeriodTotalAmountFix <> C_Salary.V_TotalPeriod Then ' คิดเงินไม่เต็มเดือน
                                    If Not IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1")) And TmpPeriod = "01" Then
                                        C_Salary.A_SumFixTaxPer = 0
                                    ElseIf Not IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3")) And TmpPeriod = "03" Then
                                        C_Salary.A_SumFixTaxPer = 0
                                    Else
                                        C_Salary.A_SumFixTaxPer = C_Salary.A_SumFixTaxPer + dAmount.Item("AmountMoney")
                                    End If
                                Else
                                    C_Salary.A_SumFixTaxPer = C_Salary.A_SumFixTaxPer + dAmount.Item("AmountMoney")
                                End If
                                If dAmount.Item("IncomeFix") = True Then
                                    ' PeriodMaxFix comes from the AmountFix row here rather than
                                    ' being fixed at 1 as on the position path, and
                                    ' Cal_SumAllowFix receives it.
                                    PeriodMaxFix = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodMax")
                                    C_Salary.A_SumTotalTax = C_Salary.A_SumTotalTax + Cal_SumAllowFix(dr("IncomeAuto"), dAmount.Item("AmountMoney"), "Y", iAmountTotalAllow, PeriodMaxFix)
                                    dvPersonTaxCom.RowFilter = "IncomeAuto= '" & dAmount.Item("IncomeAuto") & "' "
                                    If dvPersonTaxCom.Count <> 0 Then
                                        C_Salary.A_SumTotalTaxCom = C_Salary.A_SumTotalTaxCom + Cal_SumAllowFix(dr("IncomeAuto"), dAmount.Item("AmountMoney"), "Y", iAmountTotalAllow, PeriodMaxFix)
                                    End If
                                Else
                                    C_Salary.A_SumTax = C_Salary.A_SumTax + dAmount.Item("AmountMoney")
                                    dvPersonTaxCom.RowFilter = "IncomeAuto= '" & dAmount.Item("IncomeAuto") & "' "
                                    If dvPersonTaxCom.Count <> 0 Then
                                        C_Salary.A_SumTaxCom = C_Salary.A_SumTaxCom + dAmount.Item("AmountMoney")
                                    End If
                                End If
                            End If
                            Select Case C_Salary.V_Period
                                Case "01"
                                    If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1")) Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    Else
                                        If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1") = False Then
                                            dAmount.Item("AmountMoney") = 0
                                            PeriodTotalFixAmount = 0
                                        End If
                                    End If
                                Case "02"
                                    If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period2")) Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    Else
                                        If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period2") = False Then
                                            dAmount.Item("AmountMoney") = 0
                                            PeriodTotalFixAmount = 0
                                        End If
                                    End If
                                Case "03"
                                    If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3")) Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    Else
                                        If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3") = False Then
                                            dAmount.Item("AmountMoney") = 0
                                            PeriodTotalFixAmount = 0
                                        End If
                                    End If
                                Case "04"
                                    If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period4")) Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    Else
                                        If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period4") = False Then
                                            dAmount.Item("AmountMoney") = 0
                                            PeriodTotalFixAmount = 0
                                        End If
                                    End If
                                Case "05"
                                    If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period5")) Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    Else
                                        If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period5") = False Then
                                            dAmount.Item("AmountMoney") = 0
                                            PeriodTotalFixAmount = 0
                                        End If
                                    End If
                                Case Else
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                            End Select
                        Else
                            dAmount.Item("AmountMoney") = 0
                            PeriodTotalFixAmount = 0
                        End If
                        ' An end date that is set (not Date.MinValue) and falls on or before
                        ' V_PeriodDateStartWork zeroes the fixed amount for this period.
                        If C_Salary.V_EmpEndDate <> Date.MinValue And C_Salary.V_EmpEndDate <= C_Salary.V_PeriodDateStartWork Then
                            dAmount.Item("AmountMoney") = 0
                            PeriodTotalFixAmount = 0
                        End If
                    End If
                Else
                    ' No position row exists, so the person's PRT_AmountFix row is used through
                    ' the same steps as the fallback above, without the SSFPay check on an empty
                    ' MonthAmountFix table.
                    If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And ModulClass.CkEndDateNoPay = False Then
                        If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")) Then
                            iAmountTotalAllow = 1
                            PeriodTotalAmountFix = 1
                            PeriodTotalAllowance = 1
                        Else
                            iAmountTotalAllow = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")
                            PeriodTotalAmountFix = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")
                            PeriodTotalAllowance = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")
                        End If
                        If dAmount.Item("IncomeFix") = True Then
                            TmpAmtFix = 1
                        Else
                            TmpAmtFix = 0
                        End If
                        sqlStr = "select * from PRT_AmountFix  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PersonID='" & C_Salary.V_PersonID & "' "
                        Try
                            ds.Tables("MonthAmountFix").Clear()
                        Catch ex As Exception
                        End Try
                        da.GetDataset(ds, sqlStr, "MonthAmountFix")
                        If iAmountTotalAllow = 0 Then
                            dAmount.Item("MonthAmountMoney") = 0
                        Else
                            If ChkEdit = "yes" Then
                                dAmount.Item("MonthAmountMoney") = H_AmountEdit
                            Else
                                dAmount.Item("MonthAmountMoney") = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney")
                            End If
                        End If
                        'Prorate 
                        If dAmount.Item("Prorate") = False Then
                            C_Salary.V_ProAmountFix = "N"
                            TmpMonthAmountFix = Format(FuncGetAmountFixNProrate(dr("IncomeAuto")), "#0.00")
                        Else
                            C_Salary.V_ProAmountFix = "Y"
                            TmpAmountFixNew = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney") / PeriodTotalAmountFix
                            TmpMonthAmountFix = Format(FuncGetAmountFix(dr("IncomeAuto")), "#0.00")
                            If ChkEdit = "yes" Then TmpMonthAmountFix = H_AmountEdit
                        End If
                        If iAmountTotalAllow = 0 Then
                            dAmount.Item("AmountMoney") = 0
                            PeriodTotalFixAmount = 0
                        Else
                            TmpAmountFixNew = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney") / PeriodTotalAmountFix
                            dAmount.Item("AmountMoney") = TmpMonthAmountFix
                            PeriodTotalFixAmount = TmpMonthAmountFix
                            If ChkEdit = "yes" Then PeriodTotalFixAmount = H_AmountEdit
                        End If
                        Call IncomeRound(dr("IncomeAuto"), dAmount.Item("AmountMoney"), dAmount.Item("AmountMoney"), ChkRoundFlag)
                        If CK_File = True Then
                            If ChkRoundFlag = True Then chkString = "มีการปัดเศษเป็น =  " & dAmount.Item("AmountTotal") : Call File_WriteLine(chkString)
                        End If
                        If dAmount.Item("IncomeTax") = True Then
                            If iAmountTotalAllow = 0 Then
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                            Else
                                dAmount.Item("AmountMoney") = TmpMonthAmountFix
                                PeriodTotalFixAmount = TmpMonthAmountFix
                            End If
                            Call IncomeRound(dr("IncomeAuto"), dAmount.Item("AmountMoney"), dAmount.Item("AmountMoney"), ChkRoundFlag)
                            If CK_File = True Then
                                If ChkRoundFlag = True Then chkString = "มีการปัดเศษเป็น =  " & dAmount.Item("AmountMoney") : Call File_WriteLine(chkString)
                            End If
                            C_Salary.A_SumFixTax = C_Salary.A_SumFixTax + dAmount.Item("AmountMoney")
                            If PeriodTotalAmountFix <> C_Salary.V_TotalPeriod Then ' คิดเงินไม่เต็มเดือน
                                If Not IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1")) And TmpPeriod = "01" Then
                                    C_Salary.A_SumFixTaxPer = 0
                                ElseIf Not IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3")) And TmpPeriod = "03" Then
                                    C_Salary.A_SumFixTaxPer = 0
                                Else
                                    C_Salary.A_SumFixTaxPer = C_Salary.A_SumFixTaxPer + dAmount.Item("AmountMoney")
                                End If
                            Else
                                C_Salary.A_SumFixTaxPer = C_Salary.A_SumFixTaxPer + dAmount.Item("AmountMoney")
                            End If
                            If dAmount.Item("IncomeFix") = True Then
                                PeriodMaxFix = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodMax")
                                C_Salary.A_SumTotalTax = C_Salary.A_SumTotalTax + Cal_SumAllowFix(dr("IncomeAuto"), dAmount.Item("AmountMoney"), "Y", iAmountTotalAllow, PeriodMaxFix)
                                dvPersonTaxCom.RowFilter = "IncomeAuto= '" & dAmount.Item("IncomeAuto") & "' "
                                If dvPersonTaxCom.Count <> 0 Then
                                    C_Salary.A_SumTotalTaxCom = C_Salary.A_SumTotalTaxCom + Cal_SumAllowFix(dr("IncomeAuto"), dAmount.Item("AmountMoney"), "Y", iAmountTotalAllow, PeriodMaxFix)
                                End If
                            Else
                                C_Salary.A_SumTax = C_Salary.A_SumTax + dAmount.Item("AmountMoney")
                                dvPersonTaxCom.RowFilter = "IncomeAuto= '" & dAmount.Item("IncomeAuto") & "' "
                                If dvPersonTaxCom.Count <> 0 Then
                                    C_Salary.A_SumTaxCom = C_Salary.A_SumTaxCom + dAmount.Item("AmountMoney")
                                End If
                            End If
                        End If
                        Select Case C_Salary.V_Period
                            Case "01"
                                If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1")) Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1") = False Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    End If
                                End If
                            Case "02"
                                If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period2")) Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period2") = False Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    End If
                                End If
                            Case "03"
                                If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3")) Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3") = False Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    End If
                                End If
                            Case "04"
                                If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period4")) Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period4") = False Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    End If
                                End If
                            Case "05"
                                If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period5")) Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period5") = False Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    End If
                                End If
                            Case Else
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                        End Select
                    Else
                        dAmount.Item("AmountMoney") = 0
                        PeriodTotalFixAmount = 0
                    End If
                    If C_Salary.V_EmpEndDate <> Date.MinValue And C_Salary.V_EmpEndDate <= C_Salary.V_PeriodDateStartWork Then
                        dAmount.Item("AmountMoney") = 0
                        PeriodTotalFixAmount = 0
                    End If
                End If
            Else
                ' This is the path for every other customer code. It adds the percent-of-salary,
                ' currency, deduction, SSFPay and period-11 handling on top of the same
                ' PeriodTotal, rounding, IncomeTax and gating steps.
                If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And ModulClass.CkEndDateNoPay = False Then
                    If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")) Then
                        iAmountTotalAllow = 1
                        PeriodTotalAmountFix = 1
                        PeriodTotalAllowance = 1
                    Else
                        iAmountTotalAllow = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")
                        PeriodTotalAmountFix = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")
                        PeriodTotalAllowance = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodTotal")
                    End If
                    If dAmount.Item("IncomeFix") = True Then
                        TmpAmtFix = 1
                    Else
                        TmpAmtFix = 0
                    End If
                    ' The SSFPay case reads the fixed row for V_IncomeAutoYkk, while everything
                    ' else uses dr's IncomeAuto.
                    If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_IncomeCode = "SSFPay" Then
                        sqlStr = "select * from PRT_AmountFix  where  IncomeAuto='" & C_Salary.V_IncomeAutoYkk & "'  and PersonID='" & C_Salary.V_PersonID & "' "
                    Else
                        sqlStr = "select * from PRT_AmountFix  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PersonID='" & C_Salary.V_PersonID & "' "
                    End If
                    Try
                        ds.Tables("MonthAmountFix").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "MonthAmountFix")
                    ' Real_AmountFix is cleared for each allowance, so for these customer codes it
                    ' holds at most one row: the current income's fixed amount. The code reads
                    ' Rows(0), so MonthAmountFix must have a row whenever TmpAmtFix is set.
                    If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Workplaze" Then
                        Try
                            dsReal.Tables("Real_AmountFix").Clear()
                        Catch ex As Exception
                        End Try
                        ' TmpAmtFix is numeric and is used here as a Boolean, so 1 adds the row
                        ' and 0 skips it.
                        If TmpAmtFix Then
                            dAmountReal = dsReal.Tables("Real_AmountFix").NewRow
                            dAmountReal.Item("PersonidReal") = C_Salary.V_PersonID
                            dAmountReal.Item("IncomeAutoReal") = dr("IncomeAuto")
                            dAmountReal.Item("AmountFixReal") = Val(ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney") & "")
                            dsReal.Tables("Real_AmountFix").Rows.Add(dAmountReal)
                        End If
                    End If
                    ' A zero stored amount combined with a non-zero PercentSalary and V_chkpercent
                    ' "Y" makes the row re-query the table. The re-query computes AmountMoney as
                    ' PercentSalary times a base salary divided by 100: 10 percent of 30000 gives
                    ' 3000.
                    If ds.Tables("MonthAmountFix").Rows.Count > 0 Then
                        If Val(ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney") & "") = 0 And C_Salary.V_chkpercent = "Y" Then
                            If Val(ds.Tables("MonthAmountFix").Rows(0).Item("PercentSalary") & "") <> 0 Then
                                Try
                                    ds.Tables("MonthAmountFix").Clear()
                                Catch ex As Exception
                                End Try

                                ' ChkChangeSalaryWork decides the base. When it is True, Prorate
                                ' rows use V_SumSalaryNet and other rows use V_SalaryWorkP. When
                                ' it is False, the Salary column from PNT_Person is the base.
                                If ChkChangeSalaryWork = True Then
                                    If dAmount.Item("Prorate") = True Then
                                        ' The select list repeats the PRT_AmountFix columns that
                                        ' the later steps read, such as Period1 to Period5,
                                        ' PeriodMax and PeriodTotal, so the rest of the iteration
                                        ' works unchanged on the recomputed table.
                                        sqlStr = "select PRT_AmountFix.PersonID,IncomeAuto,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,(PercentSalary * " & C_Salary.V_SumSalaryNet & ")/100 as AmountMoney  from PRT_AmountFix  LEFT OUTER JOIN  PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PRT_AmountFix.PersonID='" & C_Salary.V_PersonID & "' "
                                    Else
                                        sqlStr = "select PRT_AmountFix.PersonID,IncomeAuto,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,(PercentSalary * " & C_Salary.V_SalaryWorkP & ")/100 as AmountMoney  from PRT_AmountFix  LEFT OUTER JOIN  PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PRT_AmountFix.PersonID='" & C_Salary.V_PersonID & "' "
                                    End If
                                Else
                                    sqlStr = "select PRT_AmountFix.PersonID,IncomeAuto,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,(PercentSalary * Salary)/100 as AmountMoney   from PRT_AmountFix  LEFT OUTER JOIN  PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PRT_AmountFix.PersonID='" & C_Salary.V_PersonID & "' "
                                End If
                                da.GetDataset(ds, sqlStr, "MonthAmountFix")
                            End If
                        End If
                    End If
                    ' A PeriodTotal of 0 gives a MonthAmountMoney of 0. The SSFPay case with no
                    ' fixed row also gives 0; otherwise the first MonthAmountFix row supplies the
                    ' amount.
                    If iAmountTotalAllow = 0 Then
                        dAmount.Item("MonthAmountMoney") = 0
                    Else
                        If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_IncomeCode = "SSFPay" And ds.Tables("MonthAmountFix").Rows.Count = 0 Then
                            dAmount.Item("MonthAmountMoney") = 0
                        Else

                            If ChkEdit = "yes" Then
                                dAmount.Item("MonthAmountMoney") = H_AmountEdit
                            Else
                                dAmount.Item("MonthAmountMoney") = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney")
                            End If

                            ' For one customer code, a TypeCur on the fixed row is passed to
                            ' chkcurr. A non-zero rate read back into tmpMoneyExrateMonth
                            ' multiplies MonthAmountMoney only; AmountMoney is not converted here.
                            If ChkCust = "kpmg" And Not IsDBNull(ds.Tables("MonthAmountFix").Rows(0).Item("TypeCur")) Then
                                Call chkcurr(ds.Tables("MonthAmountFix").Rows(0).Item("TypeCur"), tmpMoneyExrateMonth, TmpCurrencyNameMonth, Tmptax2)
                                If tmpMoneyExrateMonth <> 0 Then
                                    dAmount.Item("MonthAmountMoney") = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney") * tmpMoneyExrateMonth
                                End If
                            End If
                        End If
                    End If
                    ' For one customer code, the fixed amount is reduced by deductions.
                    ' V_AmountFixALLB must be set before calAmountFix runs, and the result is
                    ' V_AmountFixALLB minus V_AmountFixAbsent minus V_AmountFixLeave: 5000 - 200 -
                    ' 300 gives 4500.
                    If ChkCust = "akra" Then
                        If dAmount.Item("Prorate") = False Then
                            C_Salary.V_ProAmountFix = "N"
                            TmpMonthAmountFix = Format(FuncGetAmountFixNProrate(dr("IncomeAuto")), "#0.00")
                            C_Salary.V_AmountFixALLB = TmpMonthAmountFix
                            Call calAmountFix()
                            TmpMonthAmountFix = C_Salary.V_AmountFixALLB - C_Salary.V_AmountFixAbsent - C_Salary.V_AmountFixLeave
                        Else
                            C_Salary.V_ProAmountFix = "Y"
                            TmpMonthAmountFix = Format(FuncGetAmountFix(dr("IncomeAuto")), "#0.00")
                            C_Salary.V_AmountFixALLB = TmpMonthAmountFix
                            Call calAmountFix()
                            TmpMonthAmountFix = C_Salary.V_AmountFixALLB - C_Salary.V_AmountFixAbsent - C_Salary.V_AmountFixLeave
                        End If
                        If iAmountTotalAllow = 0 Then
                            dAmount.Item("AmountMoney") = 0
                            PeriodTotalFixAmount = 0
                        Else
                            dAmount.Item("AmountMoney") = TmpMonthAmountFix
                            PeriodTotalFixAmount = TmpMonthAmountFix
                        End If

                    Else
                        ' TmpPeriodTotalFix is a class field, so the PeriodTotal for this row
                        ' stays available outside this method.
                        TmpPeriodTotalFix = iAmountTotalAllow
                        ' In the SSFPay case the fixed amount is always 0, so only the PRT_Amount
                        ' or V_SSFAddIncomYKK money counts for this row.
                        If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_IncomeCode = "SSFPay" Then
                            If dAmount.Item("Prorate") = False Then
                                C_Salary.V_ProAmountFix = "N"
                                TmpMonthAmountFix = 0
                            Else
                                C_Salary.V_ProAmountFix = "Y"
                                TmpMonthAmountFix = 0
                            End If
                            If iAmountTotalAllow = 0 Then
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                            Else
                                dAmount.Item("AmountMoney") = TmpMonthAmountFix
                                PeriodTotalFixAmount = TmpMonthAmountFix
                            End If

                        Else
                            If dAmount.Item("Prorate") = False Then
                                C_Salary.V_ProAmountFix = "N"
                                TmpMonthAmountFix = Format(FuncGetAmountFixNProrate(dr("IncomeAuto")), "#0.00")
                                If ChkEdit = "yes" Then TmpMonthAmountFix = H_AmountEdit
                            Else
                                C_Salary.V_ProAmountFix = "Y"
                                ' When V_ChkOTFixProrate is "Y", TmpAmountFixNew is the whole
                                ' monthly amount; otherwise it is the per-period share, for
                                ' example 3000 / 2 = 1500.
                                If C_Salary.V_ChkOTFixProrate = "Y" Then
                                    TmpAmountFixNew = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney")
                                Else
                                    TmpAmountFixNew = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney") / PeriodTotalAmountFix
                                End If

                                TmpMonthAmountFix = Format(FuncGetAmountFix(dr("IncomeAuto")), "#0.00")
                                If ChkEdit = "yes" Then TmpMonthAmountFix = H_AmountEdit
                            End If
                            If iAmountTotalAllow = 0 Then
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                            Else
                                If C_Salary.V_ChkOTFixProrate = "Y" Then
                                    TmpAmountFixNew = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney")
                                Else
                                    TmpAmountFixNew = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney") / PeriodTotalAmountFix
                                End If
                                dAmount.Item("AmountMoney") = TmpMonthAmountFix
                                PeriodTotalFixAmount = TmpMonthAmountFix
                                ' TmpAmountFix_AB_L keeps the undivided monthly amount; the period
                                ' gating copies it into TmpAmountForAB_L.
                                TmpAmountFix_AB_L = ds.Tables("MonthAmountFix").Rows(0).Item("AmountMoney")

                                If ChkEdit = "yes" Then PeriodTotalFixAmount = H_AmountEdit
                            End If
                        End If
                    End If
                    ' For one customer code, Amount_Deduct from PRT_Cal_incomeFix for the same
                    ' year, month and period is subtracted from the fixed amount.
                    If ChkCust = "tsubaki" Then
                        If CkPeriodSP = 0 Then
                            sqlStr = "select * from PRT_Cal_incomeFix  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PersonID= " & C_Salary.V_PersonID & " and  Payyear ='" & C_Salary.V_Year & "' and  PayMonth = '" & C_Salary.V_Month & "' and  PayPeriod = '" & C_Salary.V_Period & "'"
                        End If

                        Try
                            dsAmountFix.Tables("AmountFixtsubaki").Clear()
                        Catch ex As Exception
                        End Try
                        daAmountFix.GetDataset(dsAmountFix, sqlStr, "AmountFixtsubaki")
                        If dsAmountFix.Tables("AmountFixtsubaki").Rows.Count > 0 Then
                            ' TmpMonthAmountFix is reduced as well as AmountMoney because the
                            ' IncomeTax branch below resets AmountMoney from TmpMonthAmountFix;
                            ' both must carry the deduction, so 3000 with 500 deducted stays 2500.
                            TmpMonthAmountFix = dAmount.Item("AmountMoney") - Val(dsAmountFix.Tables("AmountFixtsubaki").Rows(0).Item("Amount_Deduct") & "")
                            dAmount.Item("AmountMoney") = dAmount.Item("AmountMoney") - Val(dsAmountFix.Tables("AmountFixtsubaki").Rows(0).Item("Amount_Deduct") & "")
                        End If
                    End If
                    ' The SSFPay case rounds using the rules of V_IncomeAutoYkk rather than those
                    ' of dr's IncomeAuto.
                    If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_IncomeCode = "SSFPay" Then
                        Call IncomeRound(C_Salary.V_IncomeAutoYkk, dAmount.Item("AmountMoney"), dAmount.Item("AmountMoney"), ChkRoundFlag)
                    Else
                        Call IncomeRound(dr("IncomeAuto"), dAmount.Item("AmountMoney"), dAmount.Item("AmountMoney"), ChkRoundFlag)
                    End If

                    If CK_File = True Then
                        If ChkRoundFlag = True Then chkString = "มีการปัดเศษเป็น =  " & dAmount.Item("AmountTotal") : Call File_WriteLine(chkString)
                    End If
                    ' The IncomeTax branch resets AmountMoney from TmpMonthAmountFix, which drops
                    ' the rounding just applied, and then rounds again before adding the amount to
                    ' A_SumFixTax.
                    If dAmount.Item("IncomeTax") = True Then '____TaxCal______
                        If iAmountTotalAllow = 0 Then
                            dAmount.Item("AmountMoney") = 0
                            PeriodTotalFixAmount = 0
                        Else
                            dAmount.Item("AmountMoney") = TmpMonthAmountFix
                            PeriodTotalFixAmount = TmpMonthAmountFix
                        End If
                        If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_IncomeCode = "SSFPay" Then
                            Call IncomeRound(C_Salary.V_IncomeAutoYkk, dAmount.Item("AmountMoney"), dAmount.Item("AmountMoney"), ChkRoundFlag)
                        Else
                            Call IncomeRound(dr("IncomeAuto"), dAmount.Item("AmountMoney"), dAmount.Item("AmountMoney"), ChkRoundFlag)
                        End If

                        If CK_File = True Then
                            If ChkRoundFlag = True Then chkString = "มีการปัดเศษเป็น =  " & dAmount.Item("AmountMoney") : Call File_WriteLine(chkString)
                        End If
                        C_Salary.A_SumFixTax = C_Salary.A_SumFixTax + dAmount.Item("AmountMoney")
                        ' In a partial month, A_SumFixTaxPer grows only when the flag for the
                        ' current period (01 to 04) is True. In any other case, including period
                        ' 05, it is reset to 0. Period2 True during period 02 adds the amount;
                        ' Period2 False resets the sum.
                        If PeriodTotalAmountFix <> C_Salary.V_TotalPeriod Then ' คิดเงินไม่เต็มเดือน
                            If Not IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1")) AndAlso dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1") = True And TmpPeriod = "01" Then
                                C_Salary.A_SumFixTaxPer = C_Salary.A_SumFixTaxPer + dAmount.Item("AmountMoney")
                            ElseIf Not IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period2")) AndAlso dsAmountFix.Tables("AmountFix").Rows(0).Item("Period2") = True And TmpPeriod = "02" Then
                                C_Salary.A_SumFixTaxPer = C_Salary.A_SumFixTaxPer + dAmount.Item("AmountMoney")
                            ElseIf Not IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3")) AndAlso dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3") = True And TmpPeriod = "03" Then
                                C_Salary.A_SumFixTaxPer = C_Salary.A_SumFixTaxPer + dAmount.Item("AmountMoney")
                            ElseIf Not IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period4")) AndAlso dsAmountFix.Tables("AmountFix").Rows(0).Item("Period4") = True And TmpPeriod = "04" Then
                                C_Salary.A_SumFixTaxPer = C_Salary.A_SumFixTaxPer + dAmount.Item("AmountMoney")
                            Else
                                C_Salary.A_SumFixTaxPer = 0
                            End If
                        Else
                            C_Salary.A_SumFixTaxPer = C_Salary.A_SumFixTaxPer + dAmount.Item("AmountMoney")
                        End If
                        ' IncomeFix rows reach A_SumTotalTax through Cal_SumAllowFix using
                        ' PeriodMax from the fixed row. Other rows go straight into A_SumTax.
                        If dAmount.Item("IncomeFix") = True Then
                            PeriodMaxFix = dsAmountFix.Tables("AmountFix").Rows(0).Item("PeriodMax")
                            C_Salary.A_SumTotalTax = C_Salary.A_SumTotalTax + Cal_SumAllowFix(dr("IncomeAuto"), dAmount.Item("AmountMoney"), "Y", iAmountTotalAllow, PeriodMaxFix)
                            dvPersonTaxCom.RowFilter = "IncomeAuto= '" & dAmount.Item("IncomeAuto") & "' "
                            If dvPersonTaxCom.Count <> 0 Then
                                C_Salary.A_SumTotalTaxCom = C_Salary.A_SumTotalTaxCom + Cal_SumAllowFix(dr("IncomeAuto"), dAmount.Item("AmountMoney"), "Y", iAmountTotalAllow, PeriodMaxFix)
                            End If
                        Else
                            C_Salary.A_SumTax = C_Salary.A_SumTax + dAmount.Item("AmountMoney")
                            dvPersonTaxCom.RowFilter = "IncomeAuto= '" & dAmount.Item("IncomeAuto") & "' "
                            If dvPersonTaxCom.Count <> 0 Then
                                C_Salary.A_SumTaxCom = C_Salary.A_SumTaxCom + dAmount.Item("AmountMoney")
                            End If
                        End If

                    End If
                    ' TmpAmountForDay and TmpAmountForOTFix capture the amount before the period
                    ' flag can zero it, so the daily and OT-base sums after the loop still see the
                    ' full fixed amount in periods where it is not paid.
                    Select Case C_Salary.V_Period
                        Case "01"
                            TmpAmountForDay = dAmount.Item("AmountMoney")
                            TmpAmountForOTFix = TmpAmountFixNew
                            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1")) Then
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                            Else
                                If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period1") = False Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                End If
                            End If
                            TmpAmountForAB_L = TmpAmountFix_AB_L
                        Case "02"
                            TmpAmountForDay = dAmount.Item("AmountMoney")
                            TmpAmountForOTFix = TmpAmountFixNew
                            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period2")) Then
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                            Else
                                If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period2") = False Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                End If
                            End If
                            TmpAmountForAB_L = TmpAmountFix_AB_L
                        Case "03"
                            TmpAmountForDay = dAmount.Item("AmountMoney")
                            TmpAmountForOTFix = TmpAmountFixNew
                            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3")) Then
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                            Else
                                If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period3") = False Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                End If
                            End If
                            TmpAmountForAB_L = TmpAmountFix_AB_L
                        Case "04"
                            TmpAmountForDay = dAmount.Item("AmountMoney")
                            TmpAmountForOTFix = TmpAmountFixNew
                            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period4")) Then
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                            Else
                                If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period4") = False Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                End If
                            End If
                            TmpAmountForAB_L = TmpAmountFix_AB_L
                        Case "05"
                            TmpAmountForDay = dAmount.Item("AmountMoney")
                            TmpAmountForOTFix = TmpAmountFixNew
                            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period5")) Then
                                dAmount.Item("AmountMoney") = 0
                                PeriodTotalFixAmount = 0
                            Else
                                If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period5") = False Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                End If
                            End If
                            TmpAmountForAB_L = TmpAmountFix_AB_L
                        ' Period 11 is gated by Period11 only for one customer code. For any other
                        ' code this case leaves AmountMoney as computed and does not update the
                        ' TmpAmountFor values.
                        Case "11"
                            If ChkCust = "pruksa" Then
                                If IsDBNull(dsAmountFix.Tables("AmountFix").Rows(0).Item("Period11")) Then
                                    dAmount.Item("AmountMoney") = 0
                                    PeriodTotalFixAmount = 0
                                Else
                                    If dsAmountFix.Tables("AmountFix").Rows(0).Item("Period11") = False Then
                                        dAmount.Item("AmountMoney") = 0
                                        PeriodTotalFixAmount = 0
                                    End If
                                End If
                            End If
                        ' Any other period zeroes the row's fixed amount but leaves the
                        ' TmpAmountFor values as they stood.
                        Case Else
                            dAmount.Item("AmountMoney") = 0
                            PeriodTotalFixAmount = 0
                    End Select

                Else
                    ' Without a fixed row, or with CkEndDateNoPay set, the row's fixed money and
                    ' all three captured bases are zeroed.
                    dAmount.Item("AmountMoney") = 0
                    PeriodTotalFixAmount = 0
                    TmpAmountForDay = 0
                    TmpAmountForOTFix = 0
                    TmpAmountForAB_L = 0
                End If
                ' An end date on or before the period start zeroes the fixed amount and the
                ' captured bases, so they add nothing to the totals below or to the sums after the
                ' loop.
                If C_Salary.V_EmpEndDate <> Date.MinValue And C_Salary.V_EmpEndDate <= C_Salary.V_PeriodDateStartWork Then
                    dAmount.Item("AmountMoney") = 0
                    PeriodTotalFixAmount = 0
                    TmpAmountForDay = 0
                    TmpAmountForOTFix = 0
                    TmpAmountForAB_L = 0
                End If
            End If
            If CK_File = True Then
                chkString = "รายการได้ประจำ =" & dAmount.Item("AmountMoney") : Call File_WriteLine(chkString)
            End If
            ' For one customer code on daily processing ("D"), period 01 adds the captured amount
            ' to AmountTotalnissinthai instead of AmountTotal, and an OTFix row adds it to
            ' AmountTotal.
            If ChkCust = "nisshinthai" And C_Salary.V_TypeProcessSalary = "D" And C_Salary.V_Period = "01" Then
                dAmount.Item("AmountTotalnissinthai") = Val(dAmount.Item("AmountTotalnissinthai") & "") + TmpAmountForDay
            ElseIf ChkCust = "nisshinthai" And C_Salary.V_TypeProcessSalary = "D" And C_Salary.V_IncomeCode = "OTFix" Then
                dAmount.Item("AmountTotal") = Val(dAmount.Item("AmountTotal") & "") + TmpAmountForDay
            Else
                ' The default adds the fixed amount to AmountTotal: a period entry of 500 plus a
                ' fixed 3000 gives 3500. The OT and AB/LA base columns grow by their captured
                ' values.
                dAmount.Item("AmountTotalBaseOTFix") = Val(dAmount.Item("AmountTotalBaseOTFix") & "") + TmpAmountForOTFix
                dAmount.Item("AmountTotal") = Val(dAmount.Item("AmountTotal") & "") + dAmount.Item("AmountMoney")
                dAmount.Item("AmountTotalBaseAB_LFix") = Val(dAmount.Item("AmountTotalBaseAB_LFix") & "") + TmpAmountForAB_L
            End If
            If CK_File = True Then
                chkString = "รายการได้ประจำ + รายการได้ต่อเดือน =" & dAmount.Item("AmountTotal") : Call File_WriteLine(chkString)
            End If

            ' CheckTemp reports a value stored after processing for this income; the SSFPay case
            ' looks up V_IncomeAutoYkk.
            If (ChkCust = "ykk" Or ChkCust = "kobelco") And C_Salary.V_IncomeCode = "SSFPay" Then
                Call CheckTemp(C_Salary.V_IncomeAutoYkk, TmpTotalEdit, TmpTmpChkEdit)
            Else
                Call CheckTemp(dAmount.Item("IncomeAuto"), TmpTotalEdit, TmpTmpChkEdit)
            End If
            ' A non-zero edit value or edit flag replaces AmountTotal entirely. A flag of 1 with a
            ' value of 0 therefore sets the total to 0.
            If TmpTotalEdit <> 0 Or TmpTmpChkEdit <> 0 Then
                dAmount.Item("AmountTotal") = TmpTotalEdit
                If CK_File = True Then chkString = "มีการแก้ไขหลังการประมวลผลเป็น =  " & dAmount.Item("AmountTotal") : Call File_WriteLine(chkString)
            End If
            If CK_File = True Then
                chkString = " -------------------" : Call File_WriteLine(chkString)
            End If
            ''หมายเหตุ
            ' ถ้าประมวลผลต่อเดือน(เงินเดือน)ไม่ให้แสดง เงินประกันสังคม,ภาษี,กองทุนสำรองเลี้ยงชีพ สะสม ในเมนูเงินเดือน
            If CkPeriodSP = 0 Or (C_Salary.V_Period = "11" And ChkCust = "pruksa") Then
                ' In a normal run, or in period 11 for one customer code, the row is added as
                ' computed, and its total, captured daily amount and OT base feed the running
                ' sums.
                C_Salary._dTAmount.Rows.Add(dAmount)

                ' A_SumTaxSalary receives every row's final total whether or not IncomeTax is set.
                C_Salary.A_SumTaxSalary = C_Salary.A_SumTaxSalary + dAmount.Item("AmountTotal")

                C_Salary.A_SumOTDaynisshin = C_Salary.A_SumOTDaynisshin + TmpAmountForDay
                C_Salary.A_SumBaseOTFixDay = C_Salary.A_SumBaseOTFixDay + TmpAmountForOTFix
            Else
                ' In a special-period run with ChkEdit "yes", the edited total is kept as it is.
                If ChkEdit = "yes" Then
                    C_Salary.A_SumTaxSalary = C_Salary.A_SumTaxSalary + dAmount.Item("AmountTotal")
                Else
                    ' getChkRoundSP decides per income whether the computed total stands. When it
                    ' does not, the total falls back to the raw PRT_Amount money.
                    Call getChkRoundSP(dAmount.Item("IncomeAuto"), ChkRoundFlagSP)
                    If ChkRoundFlagSP = True Then
                        dAmount.Item("AmountTotal") = dAmount.Item("AmountTotal")
                        C_Salary.A_SumTaxSalary = C_Salary.A_SumTaxSalary + dAmount.Item("AmountTotal")
                    Else
                        ' This drops the fixed amount and any rounding: a period entry of 500 with
                        ' a fixed 3000 ends as 500.
                        dAmount.Item("AmountTotal") = H_AmountSalary
                        C_Salary.A_SumTaxSalary = C_Salary.A_SumTaxSalary + H_AmountSalary
                    End If
                End If

                C_Salary._dTAmount.Rows.Add(dAmount)
            End If


            ' In the SSFPay case only the first allowance row is processed. The view is rebuilt
            ' and the method returns, so none of the sums after the loop are updated.
            If C_Salary.V_IncomeCode = "SSFPay" And (ChkCust = "ykk" Or ChkCust = "kobelco") Then
                dvAmount = New DataView(C_Salary._dTAmount)
                Exit Sub
            End If
        Next

        ' These sums run after the loop, so they include every row this call added to
        ' C_Salary._dTAmount.
        C_Salary.A_SumSSFC = C_Salary.A_SumSSFC + C_Salary.Sum_dTAmount("SSF", True, "A")
        C_Salary.A_SumPFC = C_Salary.A_SumPFC + C_Salary.Sum_dTAmount("PF", True, "A")


        ' Sum_dTAmountagc_S is called only for this customer code.
        If ChkCust = "agcauto" Then C_Salary.Sum_dTAmountagc_S("Per5", True, "A")

        ' When V_MonthAmountFix is "Y", the OT, AB, LA, LE and ER totals come from
        ' Sum_dTAmountMonth rather than Sum_dTAmount.
        If C_Salary.V_MonthAmountFix = "Y" Then
            If C_Salary.V_TypeProcessSalary = "D" Then
                TmpAmountOT = 0
                ' On daily processing the monthly OT sum is spread over V_MonthProcess and
                ' formatted to two decimals: 3000 over 2 gives 1500.00. The same value is computed
                ' again for A_SumOTCP.
                TmpAmountOT = Format((C_Salary.Sum_dTAmountMonth("OT", True, "A") / C_Salary.V_MonthProcess), "#.00")
                C_Salary.A_SumOTC = C_Salary.A_SumOTC + TmpAmountOT
                TmpAmountOT = 0
                TmpAmountOT = Format((C_Salary.Sum_dTAmountMonth("OT", True, "A") / C_Salary.V_MonthProcess), "#.00")
                C_Salary.A_SumOTCP = C_Salary.A_SumOTCP + TmpAmountOT
            Else
                ' iAmountTotalAllow and TmpMonthAmountFix hold what the last processed allowance
                ' row left. A PeriodTotal of 2 with a non-zero fixed amount doubles the OT sum, so
                ' 1500 becomes 3000.
                If TmpMonthAmountFix <> 0 And iAmountTotalAllow = 2 Then
                    C_Salary.A_SumOTC = C_Salary.A_SumOTC + C_Salary.Sum_dTAmountMonth("OT", True, "A") * 2
                    C_Salary.A_SumOTCP = C_Salary.A_SumOTCP + C_Salary.Sum_dTAmountMonth("OT", True, "A") * 2
                Else
                    C_Salary.A_SumOTC = C_Salary.A_SumOTC + C_Salary.Sum_dTAmountMonth("OT", True, "A")
                    C_Salary.A_SumOTCP = C_Salary.A_SumOTCP + C_Salary.Sum_dTAmountMonth("OT", True, "A")
                End If
            End If
            ' PeriodMaxFix is also the value left by the last row that set it. A value of 2
            ' doubles the AB, LA, LE and ER sums.
            If PeriodMaxFix = 2 Then
                C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmountMonth("AB", True, "A") * 2
                C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmountMonth("LA", True, "A") * 2
                C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmountMonth("LE", True, "A") * 2
                C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmountMonth("ER", True, "A") * 2
            Else
                C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmountMonth("AB", True, "A")
                C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmountMonth("LA", True, "A")
                C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmountMonth("LE", True, "A")
                C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmountMonth("ER", True, "A")
            End If

        Else
            ' For one customer code on daily processing in period 01, with captured daily amounts
            ' present, OT comes from Sum_dTAmountnissinthai and nothing else in this branch runs.
            If ChkCust = "nisshinthai" And C_Salary.V_TypeProcessSalary = "D" And C_Salary.V_Period = "01" And C_Salary.A_SumOTDaynisshin <> 0 Then
                C_Salary.A_SumOTC = C_Salary.A_SumOTC + C_Salary.Sum_dTAmountnissinthai("OT", True, "A")
            Else    '_______OT____________--------------------_____________
                ' When V_ChkOTFixProrate is "Y", the OT sum is taken with Sum_dTAmountFixnew. When
                ' V_ChkAB_LFixProrate is "Y", the AB, LA, LE and ER sums use
                ' Sum_dTAmountFixnew_ABLE.
                If C_Salary.V_ChkOTFixProrate = "Y" Then
                    If ChkCust = "oilthai" Then
                        ' One customer code decides doubling with TmpPeriodOT, set in the loop
                        ' from IncomeOT rows, instead of iAmountTotalAllow, and adds no
                        ' AB/LA/LE/ER sums in this step.
                        If TmpMonthAmountFix <> 0 And TmpPeriodOT = 2 Then
                            C_Salary.A_SumOTC = C_Salary.A_SumOTC + C_Salary.Sum_dTAmountFixnew("OT", True, "A") * 2
                        Else
                            C_Salary.A_SumOTC = C_Salary.A_SumOTC + C_Salary.Sum_dTAmountFixnew("OT", True, "A")
                        End If
                    Else
                        ' A PeriodTotal of 2 with a non-zero fixed amount doubles both the OT sum
                        ' and the AB, LA, LE and ER sums.
                        If TmpMonthAmountFix <> 0 And iAmountTotalAllow = 2 Then
                            C_Salary.A_SumOTC = C_Salary.A_SumOTC + C_Salary.Sum_dTAmountFixnew("OT", True, "A") * 2
                            If C_Salary.V_ChkAB_LFixProrate = "Y" Then
                                C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmountFixnew_ABLE("AB", True, "A") * 2
                                C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmountFixnew_ABLE("LA", True, "A") * 2
                                C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmountFixnew_ABLE("LE", True, "A") * 2
                                C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmountFixnew_ABLE("ER", True, "A") * 2
                            Else
                                C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmount("AB", True, "A") * 2
                                C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmount("LA", True, "A") * 2
                                C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmount("LE", True, "A") * 2
                                C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmount("ER", True, "A") * 2
                            End If

                        Else
                            C_Salary.A_SumOTC = C_Salary.A_SumOTC + C_Salary.Sum_dTAmountFixnew("OT", True, "A")
                            If C_Salary.V_ChkAB_LFixProrate = "Y" Then
                                C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmountFixnew_ABLE("AB", True, "A")
                                C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmountFixnew_ABLE("LA", True, "A")
                                C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmountFixnew_ABLE("LE", True, "A")
                                C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmountFixnew_ABLE("ER", True, "A")
                            Else
                                C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmount("AB", True, "A")
                                C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmount("LA", True, "A")
                                C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmount("LE", True, "A")
                                C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmount("ER", True, "A")
                            End If

                        End If
                    End If
                Else
                    If ChkCust = "oilthai" Then
                        If TmpMonthAmountFix <> 0 And TmpPeriodOT = 2 Then
                            C_Salary.A_SumOTC = C_Salary.A_SumOTC + C_Salary.Sum_dTAmount("OT", True, "A") * 2
                        Else
                            C_Salary.A_SumOTC = C_Salary.A_SumOTC + C_Salary.Sum_dTAmount("OT", True, "A")
                        End If
                    Else
                        If TmpMonthAmountFix <> 0 And iAmountTotalAllow = 2 Then
                            C_Salary.A_SumOTC = C_Salary.A_SumOTC + C_Salary.Sum_dTAmount("OT", True, "A") * 2
                            ' One customer code is left out here; its doubled AB, LA, LE and ER
                            ' sums are added in the V_MonthProcessOT step below instead.
                            If ChkCust <> "carabao" Then
                                If C_Salary.V_ChkAB_LFixProrate = "Y" Then
                                    C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmountFixnew_ABLE("AB", True, "A") * 2
                                    C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmountFixnew_ABLE("LA", True, "A") * 2
                                    C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmountFixnew_ABLE("LE", True, "A") * 2
                                    C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmountFixnew_ABLE("ER", True, "A") * 2
                                Else
                                    C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmount("AB", True, "A") * 2
                                    C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmount("LA", True, "A") * 2
                                    C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmount("LE", True, "A") * 2
                                    C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmount("ER", True, "A") * 2
                                End If

                            End If

                        Else
                            C_Salary.A_SumOTC = C_Salary.A_SumOTC + C_Salary.Sum_dTAmount("OT", True, "A")
                        End If
                    End If

                    ' FindSalary_ChangeSalaryOT runs only on the path where V_ChkOTFixProrate is
                    ' not "Y". When ChkChangeSalaryOT ends up True, A_SumOTCP is set to equal
                    ' A_SumOTC rather than added to it.
                    Call FindSalary_ChangeSalaryOT()
                    If ChkChangeSalaryOT = True Then C_Salary.A_SumOTCP = C_Salary.A_SumOTC
                End If
            End If

            ' When V_MonthProcessOT is 15, OT goes to A_SumOTCP without doubling, and AB, LA, LE
            ' and ER are summed once.
            If C_Salary.V_MonthProcessOT <> 15 Then
                ' And binds tighter than Or, so the condition reduces to iAmountTotalAllow = 2
                ' whatever TmpMonthAmountFix is.
                If TmpMonthAmountFix <> 0 And iAmountTotalAllow = 2 Or (TmpMonthAmountFix = 0 And iAmountTotalAllow = 2) Then
                    ' Two customer codes (the first one only outside daily processing) double the
                    ' A_SumOTCP, AB, LA, LE and ER additions.
                    If ChkCust = "cni" And C_Salary.V_TypeProcessSalary <> "D" Then
                        C_Salary.A_SumOTCP = C_Salary.A_SumOTCP + C_Salary.Sum_dTAmount("OT", True, "A") * 2
                        C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmount("AB", True, "A") * 2
                        C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmount("LA", True, "A") * 2
                        C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmount("LE", True, "A") * 2
                        C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmount("ER", True, "A") * 2
                    ElseIf ChkCust = "carabao" Then
                        C_Salary.A_SumOTCP = C_Salary.A_SumOTCP + C_Salary.Sum_dTAmount("OT", True, "A") * 2
                        C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmount("AB", True, "A") * 2
                        C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmount("LA", True, "A") * 2
                        C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmount("LE", True, "A") * 2
                        C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmount("ER", True, "A") * 2

                    Else

                        C_Salary.A_SumOTCP = C_Salary.A_SumOTCP + C_Salary.Sum_dTAmount("OT", True, "A")
                        ' A non-zero fixed amount with PeriodTotal 2 adds no AB, LA, LE or ER sums
                        ' here; only a zero fixed amount reaches the else branch.
                        If TmpMonthAmountFix <> 0 And iAmountTotalAllow = 2 Then

                        Else
                            If C_Salary.V_ChkAB_LFixProrate = "Y" Then
                                C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmountFixnew_ABLE("AB", True, "A")
                                C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmountFixnew_ABLE("LA", True, "A")
                                C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmountFixnew_ABLE("LE", True, "A")
                                C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmountFixnew_ABLE("ER", True, "A")

                            Else
                                C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmount("AB", True, "A")
                                C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmount("LA", True, "A")
                                C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmount("LE", True, "A")
                                C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmount("ER", True, "A")
                            End If

                        End If

                    End If

                Else
                    ' Without a PeriodTotal of 2, OT goes into A_SumOTCP once, and AB, LA, LE and
                    ' ER follow the V_ChkAB_LFixProrate choice.
                    C_Salary.A_SumOTCP = C_Salary.A_SumOTCP + C_Salary.Sum_dTAmount("OT", True, "A")
                    If C_Salary.V_ChkAB_LFixProrate = "Y" Then
                        C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmountFixnew_ABLE("AB", True, "A")
                        C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmountFixnew_ABLE("LA", True, "A")
                        C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmountFixnew_ABLE("LE", True, "A")
                        C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmountFixnew_ABLE("ER", True, "A")

                    Else
                        ' With V_ChkOTFixProrate "Y" and V_ChkAB_LFixProrate not "Y", this step
                        ' adds no AB, LA, LE or ER sums.
                        If C_Salary.V_ChkOTFixProrate = "Y" Then
                        Else
                            C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmount("AB", True, "A")
                            C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmount("LA", True, "A")
                            C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmount("LE", True, "A")
                            C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmount("ER", True, "A")
                        End If

                    End If

                End If

            Else
                ' V_MonthProcessOT is 15: no doubling is applied, whatever PeriodTotal the last
                ' row had.
                C_Salary.A_SumOTCP = C_Salary.A_SumOTCP + C_Salary.Sum_dTAmount("OT", True, "A")
                If C_Salary.V_ChkAB_LFixProrate = "Y" Then
                    C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmountFixnew_ABLE("AB", True, "A")
                    C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmountFixnew_ABLE("LA", True, "A")
                    C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmountFixnew_ABLE("LE", True, "A")
                    C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmountFixnew_ABLE("ER", True, "A")
                Else
                    C_Salary.A_SumAB = C_Salary.A_SumAB + C_Salary.Sum_dTAmount("AB", True, "A")
                    C_Salary.A_SumLA = C_Salary.A_SumLA + C_Salary.Sum_dTAmount("LA", True, "A")
                    C_Salary.A_SumLE = C_Salary.A_SumLE + C_Salary.Sum_dTAmount("LE", True, "A")
                    C_Salary.A_SumER = C_Salary.A_SumER + C_Salary.Sum_dTAmount("ER", True, "A")
                End If
            End If
        End If

        ' The SSF and PF sums taken before the branches are added again into separate Sp totals,
        ' together with the sum for the "20" flag.
        C_Salary.A_SumSSFCSp = C_Salary.A_SumSSFCSp + C_Salary.Sum_dTAmount("SSF", True, "A")
        C_Salary.A_SumPFCSp = C_Salary.A_SumPFCSp + C_Salary.Sum_dTAmount("PF", True, "A")
        C_Salary.A_Sum20CSp = C_Salary.A_Sum20CSp + C_Salary.Sum_dTAmount("20", True, "A")

        ' dvAmount is replaced by a new unfiltered view, so callers see every row now in
        ' C_Salary._dTAmount, including those this call added.
        dvAmount = New DataView(C_Salary._dTAmount)

    End Sub

End Class
