' Builds month-by-month figures for a yearly payroll report on the form. For each of the twelve
' months it counts the distinct people with qualifying payments. It then sums each person's
' monthly income, split three ways, from one grouped query, and adds the per-person part above
' 20000 to running totals. A first query finds the highest PersonID, which sets both the number of
' passes of the outer loop and the progress bar's scale; each pass reruns the month counts, the
' person list, the grouped sums and the per-person arithmetic. Every query reuses sqlStr, ds and
' da and filters on ccmYear, WhereUser, WhereCompany and CompanyID, so those must hold their
' values before the call.
Option Compare Text
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' TmpWH is spliced as raw text into the first query only, right after the NoTawi50 test, so it
    ''' must be empty or begin with its own " and ..." clause to keep that SQL valid. The month,
    ''' person and sum queries never read it. The method returns early, before the progress bar is
    ''' made visible, when that first query yields no row or a PersonID that reads as 0.
    ''' </summary>
    Sub SumkortorDetail(ByVal TmpWH)
        ' Progress bookkeeping. Slot 0 holds the pass count k1 used as the divisor, slot 1 counts
        ' passes done so far, and slot 2 is only ever set to 0.
        Dim PersonId(2) As Long
        ' k11 takes the highest PersonID found and k1 the pass count derived from it. The Integer
        ' counters each take one month's distinct-person count: k2 January, k6 to k10 February to
        ' June, and k3, k4 and k5 October, November and December. The numbering does not follow
        ' the calendar, so check this mapping before reading any month's count.
        Dim k1 As Long, k2, k3, k4, k5, k6, k7, k8, k9, k10 As Integer, k11 As Long, d As Integer, TMAX As Long
        ' k12, k13 and k14 take the July, August and September counts, filled by the PersonID7,
        ' PersonID8 and PersonID9 queries.
        Dim k12, k13, k14 As Integer
        ' Scratch total of one person's three income buckets for the month in hand; it is
        ' overwritten for each month before that month's threshold test.
        Dim tmppre As Double
        ' Holds either an empty string or an extra SQL condition appended verbatim to the February
        ' to December count queries. Its leading space and "and" let it follow the NoTawi50 test
        ' directly without further joining text.
        Dim ChkNotZero As String
        ' Per-person, per-month values, refilled for every person: the bare tmNN takes that
        ' month's income whose IncomeAuto is not a1, whatever the salary type.
        Dim tm01, tm02, tm03, tm04, tm05, tm06, tm07, tm08, tm09, tm10, tm11, tm12 As Double
        ' The M forms take a1 income whose TypeProcessSalary is M, for one person in one month.
        Dim tm01M, tm02M, tm03M, tm04M, tm05M, tm06M, tm07M, tm08M, tm09M, tm10M, tm11M, tm12M As Double
        ' The D forms take a1 income whose TypeProcessSalary is D. An a1 row with any other type
        ' lands in none of the three buckets.
        Dim tm01D, tm02D, tm03D, tm04D, tm05D, tm06D, tm07D, tm08D, tm09D, tm10D, tm11D, tm12D As Double
        ' Each tmNNT is the month total minus 20000 when the total is above 20000, otherwise 0;
        ' e.g. 22500 gives 2500 and exactly 20000 gives 0.
        Dim tm01T, tm02T, tm03T, tm04T, tm05T, tm06T, tm07T, tm08T, tm09T, tm10T, tm11T, tm12T As Double
        ' The S families are running totals over all persons visited, declared without
        ' initializers so they start at 0. MS adds the M values and DS the D values.
        Dim tm01MS, tm02MS, tm03MS, tm04MS, tm05MS, tm06MS, tm07MS, tm08MS, tm09MS, tm10MS, tm11MS, tm12MS As Double
        Dim tm01DS, tm02DS, tm03DS, tm04DS, tm05DS, tm06DS, tm07DS, tm08DS, tm09DS, tm10DS, tm11DS, tm12DS As Double
        ' S adds the bare non-a1 values; like the other totals it only ever grows by addition.
        Dim tm01S, tm02S, tm03S, tm04S, tm05S, tm06S, tm07S, tm08S, tm09S, tm10S, tm11S, tm12S As Double
        ' TS adds each person's own excess over 20000, so it is a sum of per-person excesses and
        ' not an excess of the summed totals.
        Dim tm01TS, tm02TS, tm03TS, tm04TS, tm05TS, tm06TS, tm07TS, tm08TS, tm09TS, tm10TS, tm11TS, tm12TS As Double

        ' Finds the highest PersonID among payments of the chosen year that are not flagged
        ' through NoTawi50, narrowed further by TmpWH. Ordering descending and taking TOP 1
        ' returns that single largest ID. ccmYear.Value.Year is an Integer turned into text inside
        ' quotes, so PayYear is compared with its four-digit text form.
        sqlStr = " SELECT     TOP 1  PersonID " & "        FROM PRT_Payment WHERE  Payyear = '" & ccmYear.Value.Year & "' and (NoTawi50 = 0 or NoTawi50 is null )  " & TmpWH & "  ORDER BY PersonID DESC "
        ' Clears the previous call's rows so the row count below reflects only this query. If ds
        ' has no maxid table yet, Tables returns Nothing, Clear throws, and the empty Catch
        ' swallows it.
        Try
            ds.Tables("maxid").Clear()
        Catch ex As Exception

        End Try

        ' The name passed here is the one read back through ds.Tables on the following lines, so
        ' the two strings must stay in step if either changes.
        da.GetDataset(ds, sqlStr, "maxid")
        ' No qualifying payment at all: leave before the bar is shown or any count is taken.
        If ds.Tables("maxid").Rows.Count = 0 Then Exit Sub
        ' Appending an empty string turns a DBNull PersonID into an empty string, which Val reads
        ' as 0 and the next test then rejects. Val reads the leading number of the text, so "57"
        ' becomes 57.
        k11 = Val(ds.Tables("maxid").Rows(0)("Personid") & "")
        If k11 = 0 Then
            Exit Sub
        End If
        ' For IDs above 100 the pass count is the ID divided by 100 and truncated by Int: 12345
        ' gives 123 and 101 gives 1. IDs of 100 and below are used as they are, so 100 gives 100
        ' and 80 gives 80.
        If k11 > 100 Then
            k1 = Int(k11 / 100)
        Else
            k1 = Int(k11)
        End If
        ' All three slots are cleared before slot 0 takes k1, the divisor the progress percentage
        ' uses in the loop.
        PersonId(0) = 0
        PersonId(1) = 0
        PersonId(2) = 0
        PersonId(0) = k1
        ' The bar starts at 0 and is hidden again after the loop. Because both early exits come
        ' before this line, neither of them can leave the bar visible.
        Me.XtraProgressBar1.Visible = True
        Me.XtraProgressBar1.BarValue = 0
        ' TMAX starts at 1 and grows by 100 on each pass.
        TMAX = 1
        ' Every month counter starts at 0 on each call; each pass then overwrites all twelve with
        ' its own query's row count.
        k2 = 0
        k6 = 0
        k7 = 0
        k8 = 0
        k9 = 0
        k10 = 0
        k12 = 0
        k13 = 0
        k14 = 0
        k3 = 0
        k4 = 0
        k5 = 0
        ' The choice is made once, before the loop. If the box changes while DoEvents runs,
        ' ChkNotZero keeps its value for the February to December queries, while the January
        ' branch inside the loop rereads the box on every pass.
        If chkNotzero20.Checked = True Then
            ChkNotZero = " and Prt_Payment.amount <> 0  "
        Else
            ChkNotZero = ""
        End If
        ' Runs k1 + 1 passes; e.g. a highest ID of 12345 gives k1 = 123 and so 124 passes, each
        ' rerunning every query and every per-person sum below.
        For d = 1 To k1 + 1
            ' Processes pending window messages so the bar can repaint between passes; other form
            ' events can also run at this point.
            Application.DoEvents()
            ' Slot 1 counts passes, starting at 1 on the first pass, and feeds the percentage on
            ' the next lines.
            PersonId(1) = PersonId(1) + 1
            ' Once BarValue reaches BarMax the bar is no longer updated. The value is passes over
            ' k1 times 100, truncated: with k1 = 123, pass 62 gives Int(50.4) = 50 and the last
            ' pass, 124, gives Int(100.8) = 100.
            If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                Me.XtraProgressBar1.BarValue = Int((PersonId(1) / PersonId(0)) * 100)
                Me.XtraProgressBar1.TextBegin = ""
                Me.XtraProgressBar1.BarPerformStep(False)
            End If
            ' After n passes TMAX is 1 + 100n, e.g. 201 after the second pass.
            TMAX = TMAX + 100
            ' Only the January count has a query of its own for each state of the box. The other
            ' eleven month counts take ChkNotZero, and the Person and PersonM queries and the
            ' per-person sums run in either state.
            If chkNotzero20.Checked = True Then
                ' Selects the distinct people with a nonzero January payment. The inner joins keep
                ' only people whose payment rows match a pay type, bank, company and income
                ' setting, while the left joins to the lookup tables never drop a row. WhereUser
                ' and WhereCompany sit directly after Where, so together they must form a complete
                ' condition that the following "and" can extend.
                sqlStr = " SELECT  DISTINCT PNT_Person.PersonID" _
                         + " FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  and PRT_Payment.PayMonth = '01' and PRT_DataPay.ChkSSF = 1  and PRT_Payment.Amount <> 0 and PR_ConfigIncome.ID_Company = " & CompanyID & "   and (NoTawi50 = 0 or NoTawi50 is null ) "
                ' Same clear-then-reload step as for maxid; the swallowed exception covers a
                ' PersonID table that is not yet in ds on the first pass.
                Try
                    ds.Tables("PersonID").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID")
                ' Rows.Count is already 0 when the query returns nothing, so both branches give k2
                ' the number of distinct January people.
                If ds.Tables("PersonID").Rows.Count <> 0 Then
                    k2 = ds.Tables("PersonID").Rows.Count
                Else
                    k2 = 0
                End If
            Else
                ' Identical to the checked January query except that zero amounts are kept, so a
                ' person whose only January row has amount 0 still counts here.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                         + " FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '01' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) "
                Try
                    ds.Tables("PersonID").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID")
                If ds.Tables("PersonID").Rows.Count <> 0 Then
                    k2 = ds.Tables("PersonID").Rows.Count
                Else
                    k2 = 0
                End If
            End If

                ' The eleven queries from here to December differ only in PayMonth, the table they
                ' fill and the counter they set. With the box checked, ChkNotZero drops zero
                ' amounts from them as the January query does. February goes to PersonID2 and k6.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                         + " FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '02' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) " & ChkNotZero
                ' Each month keeps its own table name, so the twelve result sets sit side by side
                ' in ds and do not replace one another between months.
                Try
                    ds.Tables("PersonID2").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID2")
                If ds.Tables("PersonID2").Rows.Count <> 0 Then
                    k6 = ds.Tables("PersonID2").Rows.Count
                Else
                    k6 = 0
                End If

                ' March version of the February query. Its result goes to PersonID3 and its count
                ' to k7. PayMonth is matched as two-digit text, so '03' matches but '3' would not.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                         + " FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '03' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) " & ChkNotZero
                Try
                    ds.Tables("PersonID3").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID3")
                If ds.Tables("PersonID3").Rows.Count <> 0 Then
                    k7 = ds.Tables("PersonID3").Rows.Count
                Else
                    k7 = 0
                End If
                ' April version; result in PersonID4, count in k8. The joins and the other filters
                ' are the same as for February, so a change to one month's query must be copied to
                ' all twelve.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                         + " FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '04' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) " & ChkNotZero
                Try
                    ds.Tables("PersonID4").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID4")
                If ds.Tables("PersonID4").Rows.Count <> 0 Then
                    k8 = ds.Tables("PersonID4").Rows.Count
                Else
                    k8 = 0
                End If
                ' May version; result in PersonID5, count in k9.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                         + " FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '05' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) " & ChkNotZero
                Try
                    ds.Tables("PersonID5").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID5")
                If ds.Tables("PersonID5").Rows.Count <> 0 Then
                    k9 = ds.Tables("PersonID5").Rows.Count
                Else
                    k9 = 0
                End If
                ' June version; result in PersonID6, count in k10, which ends the run of
                ' consecutive counters that began with k6.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                         + " FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '06' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) " & ChkNotZero
                Try
                    ds.Tables("PersonID6").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID6")
                If ds.Tables("PersonID6").Rows.Count <> 0 Then
                    k10 = ds.Tables("PersonID6").Rows.Count
                Else
                    k10 = 0
                End If
                ' July version; result in PersonID7, count in k12. The counter skips k11 because
                ' k11 holds the highest PersonID from the first query.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                         + " FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '07' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) " & ChkNotZero
                Try
                    ds.Tables("PersonID7").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID7")
                If ds.Tables("PersonID7").Rows.Count <> 0 Then
                    k12 = ds.Tables("PersonID7").Rows.Count
                Else
                    k12 = 0
                End If
                ' August version; result in PersonID8, count in k13.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                         + " FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '08' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) " & ChkNotZero
                Try
                    ds.Tables("PersonID8").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID8")
                If ds.Tables("PersonID8").Rows.Count <> 0 Then
                    k13 = ds.Tables("PersonID8").Rows.Count
                Else
                    k13 = 0
                End If
                ' September version; result in PersonID9, count in k14.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                         + " FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '09' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) " & ChkNotZero
                Try
                    ds.Tables("PersonID9").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID9")
                If ds.Tables("PersonID9").Rows.Count <> 0 Then
                    k14 = ds.Tables("PersonID9").Rows.Count
                Else
                    k14 = 0
                End If
                ' October version; result in PersonID10, count in k3. From here the counters wrap
                ' back to the low numbers: October k3, November k4, December k5.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                        + " FROM         PRT_DataPay INNER JOIN" _
                        + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                        + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                        + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                        + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                        + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                        + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                        + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                        + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                        + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                        + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '10' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) " & ChkNotZero
                Try
                    ds.Tables("PersonID10").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "PersonID10")
                If ds.Tables("PersonID10").Rows.Count <> 0 Then
                    k3 = ds.Tables("PersonID10").Rows.Count
                Else
                    k3 = 0
                End If
                ' November version; result in PersonID11, count in k4.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                        + " FROM         PRT_DataPay INNER JOIN" _
                        + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                        + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                        + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                        + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                        + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                        + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                        + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                        + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                        + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                        + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                        + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '11' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) " & ChkNotZero
                Try
                    ds.Tables("PersonID11").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID11")
                If ds.Tables("PersonID11").Rows.Count <> 0 Then
                    k4 = ds.Tables("PersonID11").Rows.Count
                Else
                    k4 = 0
                End If
                ' December version; result in PersonID12, count in k5, the last of the twelve
                ' month counts.
                sqlStr = "SELECT  DISTINCT PNT_Person.PersonID" _
                         + " FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & "   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' and PRT_Payment.PayMonth = '12' and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) " & ChkNotZero
                Try
                    ds.Tables("PersonID12").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "PersonID12")
                If ds.Tables("PersonID12").Rows.Count <> 0 Then
                    k5 = ds.Tables("PersonID12").Rows.Count
                Else
                    k5 = 0
                End If

                ' Lists every distinct Personcode with a qualifying row anywhere in the year.
                ' Unlike the month counts it also requires PRT_Payment.ChkSSF = 1 and has no
                ' PayMonth filter, so a person counted in a month query can be absent here and add
                ' nothing to the sums. The per-person loop below visits exactly these codes.
                sqlStr = "SELECT  DISTINCT Personcode   FROM         PRT_DataPay INNER JOIN" _
                         + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                         + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                         + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                         + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                         + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                         + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                         + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                         + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                         + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                         + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                         + " Where  " & WhereUser & WhereCompany & " and PRT_Payment.ChkSSF = 1   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'    and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null )  "
                Try
                    ds.Tables("Person").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "Person")
                ' Returns one row per person, salary type, month and IncomeAuto code, holding the
                ' sum of each amount times its IncomeTypeNum. For example, two January rows of
                ' 5000 and 3000 under one code, both with IncomeTypeNum 1, give a single row of
                ' 8000. The WHERE clause matches the Person query, so every code summed here also
                ' appears in the Person list.
                sqlStr = "SELECT sum(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as PersonM , Personcode , PNT_Person.TypeProcessSalary , PRT_Payment.PayMonth , PRT_Payment.IncomeAuto  FROM         PRT_DataPay INNER JOIN" _
                 + "                          PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
                 + "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                 + "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
                 + "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" _
                 + "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN" _
                 + "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN" _
                 + "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                 + "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
                 + "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                 + "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                 + "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                 + "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                 + "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                 + "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                 + "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " _
                 + " Where  " & WhereUser & WhereCompany & " and PRT_Payment.ChkSSF = 1   and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'    and PRT_DataPay.ChkSSF = 1  and PR_ConfigIncome.ID_Company = " & CompanyID & "  and (NoTawi50 = 0 or NoTawi50 is null ) group by PNT_Person.Personcode , PNT_Person.TypeProcessSalary , PRT_Payment.PayMonth , PRT_Payment.IncomeAuto "

                Try
                    ds.Tables("PersonM").Clear()
                Catch ex As Exception

                End Try
                ' The summed column keeps the alias PersonM, the same word as the table name, and
                ' every Compute call below sums that column over the rows its filter selects.
                da.GetDataset(ds, sqlStr, "PersonM")


                ' For each person the twelve months are handled alike. Three Compute sums split
                ' the month's income into buckets, their total is tested against 20000, and all
                ' four values are added to the running totals. Compute returns DBNull when no row
                ' matches, which appending an empty string and Val turn into 0.
                For Each dr In ds.Tables("Person").Rows
                    ' Single quotes in the code are doubled so the code stays inside the quoted
                    ' filter literal; e.g. A'12 becomes A''12. Without this, a quote inside a code
                    ' would end the literal early and break the filter expression.
                    Dim PersonCodeFilter As String = (dr("Personcode") & "").Replace("'", "''")
                    ' a1 income is split by TypeProcessSalary into the M and D buckets, each
                    ' filtered on the same person and month.
                    tm01M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='01' and incomeauto='a1' and typeprocessSalary='M' ") & "")
                    tm01D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='01' and incomeauto='a1' and typeprocessSalary='D' ") & "")
                    ' The third bucket takes every row whose IncomeAuto is not a1, with no test on
                    ' TypeProcessSalary, so a person's other income is counted whatever their
                    ' salary type.
                    tm01 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='01' and incomeauto<>'a1' ") & "")

                    ' Worked example: M 15000, D 0 and other 7500 give 22500, so tm01T becomes
                    ' 2500. A total of exactly 20000 gives 0, since the test is strictly greater
                    ' than.
                    tmppre = tm01M + tm01D + tm01
                    If tmppre > 20000 Then
                        tm01T = tmppre - 20000
                    Else
                        tm01T = 0
                    End If
                    ' Adding per person means tm01TS sums each person's own excess: two people at
                    ' 25000 and 10000 give 5000, not the 15000 by which their combined 35000
                    ' exceeds 20000.
                    tm01MS = tm01MS + tm01M
                    tm01DS = tm01DS + tm01D
                    tm01S = tm01S + tm01
                    tm01TS = tm01TS + tm01T
                        ' February repeats January's steps with PayMonth '02' and the tm02
                        ' variables; the same pattern then runs through December, each month
                        ' touching only its own four totals.
                        tm02M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='02' and incomeauto='a1' and typeprocessSalary='M'") & "")
                        tm02D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='02' and incomeauto='a1' and typeprocessSalary='D'") & "")
                        tm02 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='02' and incomeauto<>'a1' ") & "")
                        ' tmppre is reused, so it holds the February total from here on; nothing
                        ' reads the January total again after tm01T is set.
                        tmppre = tm02M + tm02D + tm02
                        If tmppre > 20000 Then
                            tm02T = tmppre - 20000
                        Else
                            tm02T = 0
                        End If
                        tm02MS = tm02MS + tm02M
                        tm02DS = tm02DS + tm02D
                        tm02S = tm02S + tm02
                        tm02TS = tm02TS + tm02T

                        ' March: same buckets and threshold as before, feeding the tm03 totals.
                        tm03M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='03' and incomeauto='a1' and typeprocessSalary='M'") & "")
                        tm03D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='03' and incomeauto='a1' and typeprocessSalary='D'") & "")
                        tm03 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='03' and incomeauto<>'a1' ") & "")
                        tmppre = tm03M + tm03D + tm03
                        ' Any amount strictly above 20000 counts: a total of 20000.5 gives tm03T =
                        ' 0.5, while 19999 gives 0.
                        If tmppre > 20000 Then
                            tm03T = tmppre - 20000
                        Else
                            tm03T = 0
                        End If
                        tm03MS = tm03MS + tm03M
                        tm03DS = tm03DS + tm03D
                        tm03S = tm03S + tm03
                        tm03TS = tm03TS + tm03T

                        ' April: the April buckets, tested against the same 20000 as every other
                        ' month.
                        tm04M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='04' and incomeauto='a1' and typeprocessSalary='M'") & "")
                        tm04D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='04' and incomeauto='a1' and typeprocessSalary='D'") & "")
                        tm04 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='04' and incomeauto<>'a1' ") & "")
                        tmppre = tm04M + tm04D + tm04
                        ' If a month's buckets net to a negative total, this branch gives 0, yet
                        ' the negative bucket values themselves are still added to the MS, DS and
                        ' S totals below.
                        If tmppre > 20000 Then
                            tm04T = tmppre - 20000
                        Else
                            tm04T = 0
                        End If
                        tm04MS = tm04MS + tm04M
                        tm04DS = tm04DS + tm04D
                        tm04S = tm04S + tm04
                        tm04TS = tm04TS + tm04T

                        ' May: same buckets and threshold, feeding the tm05 totals.
                        tm05M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='05' and incomeauto='a1' and typeprocessSalary='M'") & "")
                        tm05D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='05' and incomeauto='a1' and typeprocessSalary='D'") & "")
                        tm05 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='05' and incomeauto<>'a1' ") & "")
                        tmppre = tm05M + tm05D + tm05
                        If tmppre > 20000 Then
                            tm05T = tmppre - 20000
                        Else
                            tm05T = 0
                        End If
                        tm05MS = tm05MS + tm05M
                        tm05DS = tm05DS + tm05D
                        tm05S = tm05S + tm05
                        tm05TS = tm05TS + tm05T

                        ' June: same buckets and threshold, feeding the tm06 totals.
                        tm06M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='06' and incomeauto='a1' and typeprocessSalary='M'") & "")
                        tm06D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='06' and incomeauto='a1' and typeprocessSalary='D'") & "")
                        tm06 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='06' and incomeauto<>'a1' ") & "")
                        ' The threshold is tested per month, so 30000 in June and 0 in July give
                        ' 10000 for June and nothing for July, not an average over the two months.
                        tmppre = tm06M + tm06D + tm06
                        If tmppre > 20000 Then
                            tm06T = tmppre - 20000
                        Else
                            tm06T = 0
                        End If
                        tm06MS = tm06MS + tm06M
                        tm06DS = tm06DS + tm06D
                        tm06S = tm06S + tm06
                        tm06TS = tm06TS + tm06T

                        ' July: same buckets and threshold, feeding the tm07 totals.
                        tm07M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='07' and incomeauto='a1' and typeprocessSalary='M'") & "")
                        tm07D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='07' and incomeauto='a1' and typeprocessSalary='D'") & "")
                        tm07 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='07' and incomeauto<>'a1' ") & "")
                        tmppre = tm07M + tm07D + tm07
                        If tmppre > 20000 Then
                            tm07T = tmppre - 20000
                        Else
                            tm07T = 0
                        End If
                        tm07MS = tm07MS + tm07M
                        tm07DS = tm07DS + tm07D
                        tm07S = tm07S + tm07
                        tm07TS = tm07TS + tm07T

                        ' August: same buckets and threshold, feeding the tm08 totals.
                        tm08M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='08' and incomeauto='a1' and typeprocessSalary='M'") & "")
                        tm08D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='08' and incomeauto='a1' and typeprocessSalary='D'") & "")
                        tm08 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='08' and incomeauto<>'a1' ") & "")
                        tmppre = tm08M + tm08D + tm08
                        If tmppre > 20000 Then
                            tm08T = tmppre - 20000
                        Else
                            tm08T = 0
                        End If
                        tm08MS = tm08MS + tm08M
                        tm08DS = tm08DS + tm08D
                        tm08S = tm08S + tm08
                        tm08TS = tm08TS + tm08T

                        ' September: same buckets and threshold, feeding the tm09 totals.
                        tm09M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='09' and incomeauto='a1' and typeprocessSalary='M'") & "")
                        tm09D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='09' and incomeauto='a1' and typeprocessSalary='D'") & "")
                        tm09 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='09' and incomeauto<>'a1' ") & "")
                        tmppre = tm09M + tm09D + tm09
                        If tmppre > 20000 Then
                            tm09T = tmppre - 20000
                        Else
                            tm09T = 0
                        End If
                        tm09MS = tm09MS + tm09M
                        tm09DS = tm09DS + tm09D
                        tm09S = tm09S + tm09
                        tm09TS = tm09TS + tm09T

                        ' October: same buckets and threshold, feeding the tm10 totals.
                        tm10M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='10' and incomeauto='a1' and typeprocessSalary='M'") & "")
                        tm10D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='10' and incomeauto='a1' and typeprocessSalary='D'") & "")
                        tm10 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='10' and incomeauto<>'a1' ") & "")
                        tmppre = tm10M + tm10D + tm10
                        If tmppre > 20000 Then
                            tm10T = tmppre - 20000
                        Else
                            tm10T = 0
                        End If
                        tm10MS = tm10MS + tm10M
                        tm10DS = tm10DS + tm10D
                        tm10S = tm10S + tm10
                        tm10TS = tm10TS + tm10T
                        ' November: same buckets and threshold, feeding the tm11 totals.
                        tm11M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='11' and incomeauto='a1' and typeprocessSalary='M'") & "")
                        tm11D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='11' and incomeauto='a1' and typeprocessSalary='D'") & "")
                        tm11 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='11' and incomeauto<>'a1' ") & "")
                        tmppre = tm11M + tm11D + tm11
                        If tmppre > 20000 Then
                            tm11T = tmppre - 20000
                        Else
                            tm11T = 0
                        End If
                        tm11MS = tm11MS + tm11M
                        tm11DS = tm11DS + tm11D
                        tm11S = tm11S + tm11
                        tm11TS = tm11TS + tm11T

                        ' December: the last of the twelve months for this person, after which the
                        ' loop moves to the next Personcode.
                        tm12M = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='12' and incomeauto='a1' and typeprocessSalary='M'") & "")
                        tm12D = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='12' and incomeauto='a1' and typeprocessSalary='D'") & "")
                        tm12 = Val(ds.Tables("PersonM").Compute("sum(PersonM)", "personcode='" & PersonCodeFilter & "' and PayMonth='12' and incomeauto<>'a1' ") & "")
                        tmppre = tm12M + tm12D + tm12
                        If tmppre > 20000 Then
                            tm12T = tmppre - 20000
                        Else
                            tm12T = 0
                        End If
                        ' A person with no December rows adds 0 to each December total, because
                        ' all three December Compute sums read back as 0.
                        tm12MS = tm12MS + tm12M
                        tm12DS = tm12DS + tm12D
                        tm12S = tm12S + tm12
                        tm12TS = tm12TS + tm12T

                Next

        Next
        ' Reached only after the last pass; the early exits above return before the bar is shown,
        ' so they need no matching step to hide it.
        Me.XtraProgressBar1.Visible = False
    End Sub

End Class
