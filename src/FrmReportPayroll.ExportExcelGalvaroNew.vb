' Exports a payroll earnings summary to an Excel workbook, with one block of rows for each
' selected person. The single procedure first turns the form's filter controls into SQL fragments
' and an ORDER BY clause. It then loads the matching people and the visible income definitions,
' and writes a header whose income columns follow those definitions. For each person it queries
' the pay periods that have payments and writes one row per period, holding timesheet totals
' followed by income sums, then saves a temporary .xlsx under the startup folder and opens it.
' Option Compare Text makes string tests such as tmptext = "E" and TypeProcessSalary = "D"
' case-insensitive in this file.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports system.IO
Imports ClosedXML.Excel


Imports PayrollNet.ModulClass

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds every query by concatenating form values and relies on form-level state: sqlStr, Wh,
    ''' GroupOrderby, WhereUser, WhereCompany, CompanyID, CompanyNameE, LabelE and the NameOT
    ''' labels. GroupOrderby(1) is overwritten here with a full ORDER BY clause, so code that reads
    ''' it afterwards gets the clause rather than a single group column.
    ''' </summary>
    Private Sub ExportExcel_PayrollReport_Galvaro_New()
        Dim tmpStr, tmptext, TmpStr2, TypeAmount As String

        ' Ds1 receives the person list and Ds2 the income definitions. DS and DsTS are reused for
        ' every person and period, which is why each fill below is preceded by a Clear.
        Dim Ds1, Ds2 As New DataSet

        Dim i, j, K, B, A, Tmp As Integer
        Dim P(2) As Long
        Dim Wb As New XLWorkbook
        Dim oTr, Oson, ostsonP As DataRow
        Dim Db As New Mydata(adoconn)
        Dim Dm As New Mydata(adoconn)
        Dim DS As New DataSet
        Dim Db1 As New Mydata(adoconn)
        Dim Dp As New Mydata(adoconn)
        Dim DsTS As New DataSet
        Dim Dv As DataView
        Dim Dvi As DataView
        Dim DV5 As DataView
        Dim FileName As String

        Dim drTsd, drIncome As DataRow()
        Dim TempI As Integer
        Dim Tmpfirstcode As String
        Dim T1, TAmount As Double
        Dim AmId, StrTmp As String
        Dim Ws As IXLWorksheet
        Dim AppPath As String
        Dim ex As Exception
        Dim ex2, ex3 As Exception
        Dim ex1 As Exception

        ' tmptext picks the language. "E" makes the person query and the income headers use the
        ' English name columns; anything else uses the Thai ones.
        If RadioButton2.Checked = True Then
            tmptext = "E"
        Else
            tmptext = "T"
        End If
        Dim TmpDisplayABS As String
        ' When chkNoTawi50 is ticked, only payment rows whose NoTawi50 is 0 or null can qualify a
        ' person. Otherwise the fragment is blank and adds nothing to the WHERE clause.
        If chkNoTawi50.Checked = True Then
            TmpDisplayABS = " and ( NoTawi50  = 0  or Notawi50 is null ) "
        Else
            TmpDisplayABS = "  "
        End If
        ' _getGroupOrderby maps each group choice to a column expression. An empty result means
        ' that level is not grouped.
        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))

        ' Joins the non-empty group columns with commas and skips gaps, so Group1 = "A", an empty
        ' Group2 and Group3 = "C" give "A,C".
        TmpStr = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then TmpStr = TmpStr & If(TmpStr = "", "", ",") & GroupOrderby(2) & ""
        If GroupOrderby(3) <> "" Then TmpStr = TmpStr & If(TmpStr = "", "", ",") & GroupOrderby(3) & ""

        ' PersonCode is always appended as the last sort key, so people within the same group come
        ' out in code order. With no grouping it is the only key.
        If TmpStr <> "" Then
            GroupOrderby(1) = " Order by  " & TmpStr & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If
        Call GetName()
        Dim TmpPeriod, TmpPeriod1 As String

        ' The period filter has three forms. A month range is used when MccMonth2 has text, a
        ' whole month when chkmonth is ticked, and otherwise a single pay period within the month.
        If MccMonth2.Text <> "" Then
            ' A range from month 1 to month 12 is reduced to a plain year test, which covers every
            ' month of ccmYear's year.
            If MccMonth2.Value = 12 And mccMonth.Value = 1 Then
                If chkExcelnew.Checked = True Then
                    TmpPeriod = " and  PRT_Payment.PayYear  ='" & ccmYear.Value.Year & "' "

                Else
                    TmpPeriod = " and  PRT_Payment.PayYear  ='" & ccmYear.Value.Year & "' "

                End If
            Else
                ' PayYear and PayMonth are compared as one concatenated string, so both months are
                ' padded. For months 3 to 11 the bounds become the year followed by "03" and "11".
                ' An unpadded lower bound "3" would sort after "11" and the range would match
                ' nothing. Both bounds use the same year, so a range cannot cross a year end.
                If chkExcelnew.Checked = True Then
                    TmpPeriod = " and   PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "' " _
                       & " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
                Else
                    TmpPeriod = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "' " _
                    & " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "

                End If

            End If

        Else
            ' Whole-month mode has no PayPeriod test, so it matches every period of the chosen
            ' month and year.
            If chkmonth.Checked = True Then
                TmpPeriod = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' " _
                & " and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else

                ' Period mode pads the period text to two characters, so "1" becomes "01", and
                ' doubles any single quote before embedding it.
                TmpPeriod = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' " _
               & "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' " _
               & " and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If

        End If

        ' _Wh supplies further filter conditions, which are appended after the period filter.
        Wh = _Wh()

        ' These amount conditions apply to the payment rows joined in the person query. Since only
        ' person columns are selected with DISTINCT, they decide which people appear, not which
        ' amounts are exported later.
        If chkNoZero.Checked = True Then
            TmpStr2 = " and amount <> 0 "
        Else
            TmpStr2 = ""
        End If
        ' @4/2/2014
        If chkN.Checked = True Then
            ' With chkN ticked, a person is listed only if at least one of their joined payment
            ' rows in the period is negative.
            TypeAmount = " and amount < 0 "
        Else
            TypeAmount = ""
        End If
        ' Limits the list to people who have an 'A0' payment of exactly 0 in the same period. When
        ' unchecked, AmId stays Nothing, which concatenates as an empty string.
        If ChkMZero.Checked = True Then
            AmId = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & TmpPeriod & " ) "
        End If
        ' The English and Thai queries differ only in the initial, name, group and position name
        ' columns; the Expr columns and Company_NameT are Thai in both. Each non-blank fragment
        ' built above begins with its own " and ", and the ORDER BY clause comes last.
        If tmptext = "E" Then
            sqlStr = " SELECT DISTINCT  " & _
                     "                      PNT_Person.PersonID, PNT_Person.PersonCode , PNM_Initial.InitialE  , PNT_Person.FnameE  , PNT_Person.LnameE,  PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                     "                      PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                     "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE,  " & _
                     "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE   ,  " & _
                     "  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
                     " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
                     " PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
                     " PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
                     " PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
                     " PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6 ," & _
                     "COM_Company.Company_NameT , PNM_Initial.InitialE ,PNT_Person.TypeProcessSalary " & _
                     " FROM  PRT_DataPay INNER JOIN   " & _
                     "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " & _
                     " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
                     "  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                     "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                     " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                     "       PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   " & _
                     "     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                     "     PNM_Initial AS PNM_Initial_1 ON PNT_Person.InitialID = PNM_Initial_1.InitialID LEFT OUTER JOIN" & _
                     "       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                     "     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                     "PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                     "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   " & _
                     " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " & _
                     " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     " & _
                     "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                     " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                     " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " & _
                     "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                     "Where " & _
                       WhereUser & _
                       WhereCompany & _
                       TmpPeriod & _
                       Wh & _
                       TmpStr2 & _
                       TypeAmount & AmId & TmpDisplayABS & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & _
                       GroupOrderby(1)
        Else
            ' Thai variant, with the same joins, filters and ordering but the T name columns.
            sqlStr = " SELECT DISTINCT  " & _
                     "                      PNT_Person.PersonID, PNT_Person.PersonCode  ,  PNM_Initial.InitialT  ,  PNT_Person.FnameT  ,  PNT_Person.LnameT,  PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                     "                      PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                     "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT,  " & _
                     "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT  ,  " & _
                     "  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
                     " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
                     " PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
                     " PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
                     " PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
                     " PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ," & _
                     "COM_Company.Company_NameT , PNM_Initial.InitialT ,PNT_Person.TypeProcessSalary " & _
                     " FROM  PRT_DataPay INNER JOIN   " & _
                     "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " & _
                     " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
                     "  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                     "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                     " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                     "       PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   " & _
                     "     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                     "     PNM_Initial AS PNM_Initial_1 ON PNT_Person.InitialID = PNM_Initial_1.InitialID LEFT OUTER JOIN" & _
                     "       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                     "     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                     "PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                     "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   " & _
                     " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " & _
                     " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     " & _
                     "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                     " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                     " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " & _
                     "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                     "Where " & _
                       WhereUser & _
                       WhereCompany & _
                       TmpPeriod & _
                       Wh & _
                       TmpStr2 & _
                       TypeAmount & AmId & TmpDisplayABS & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & _
                       GroupOrderby(1)
        End If
        ' On first use the table does not exist yet, so Tables returns Nothing and Clear throws.
        ' The empty Catch lets the fill go ahead.
        Try
            Ds1.Tables("PersonCode").Clear()
        Catch ex1
        End Try
        Db.GetDataset(Ds1, sqlStr, "PersonCode")
        ' Loads income definitions ordered by IncomeType, then IncomeID. Their number and order
        ' set the income header columns from column 17 onward. The per-period income queries below
        ' use the same company and IncomeShow filter and sort on the same keys.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            Ds2.Tables("IncomeConfig").Clear()
        Catch ex2
        End Try
        Dp.GetDataset(Ds2, sqlStr, "IncomeConfig")

        ' The sheet is added before the empty check. With no people the workbook is never saved.
        Ws = Wb.Worksheets.Add("sheet1")
        J = Ds1.Tables("PersonCode").Rows.Count

        ' If no person matched, a message is shown and nothing is written to disk or opened.
        If J = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            Exit Sub
        End If
        ' Rows 1 and 2 hold the company name and a title with the start and end dates, and row 4
        ' holds the column titles. Columns 1 to 16 are fixed, and B starts at 16 so the first
        ' income title lands in column 17.
        TempI = 4
        B = 16
        With Ws
            .Cell(1, 5).Value = CompanyNameE
            .Cell(2, 5).Value = "  Employees earnings summary Report " & Format(ccbstartPeriod.Value, "dd/MMM/yyyy") & "-" & Format(ccbendPeriod.Value, "dd/MMM/yyyy")
            .Cell(4, 1).SetValue("ID")
            .Cell(4, 2).SetValue("Name")

            .Cell(4, 3).SetValue("Payment Periode (P1-P2-P3)")
            .Cell(4, 4).SetValue(LabelE(0) & "")
            .Cell(4, 5).SetValue(LabelE(4) & "")
            .Cell(4, 6).SetValue("Mounth")
            .Cell(4, 7).SetValue("Total (Working day)")
            .Cell(4, 8).SetValue("Total (Traditional Holiday)")
            .Cell(4, 9).SetValue("Total (Leave with Pay)")
            .Cell(4, 10).SetValue("Total (min)")
            .Cell(4, 11).SetValue("OT(min)")
            .Cell(4, 12).SetValue(NameOT1 & "(min)")
            .Cell(4, 13).SetValue(NameOT2 & "(min)")
            .Cell(4, 14).SetValue(NAmeOT3 & "(min)")
            .Cell(4, 15).SetValue(NameOT4 & "(min)")
            .Cell(4, 16).SetValue("Total(H)")

            ' Writes one title per income definition, in English or Thai according to tmptext. A
            ' null name becomes empty through & "".
            For Each oTr In Ds2.Tables("IncomeConfig").Rows

                B = B + 1
                If tmptext = "E" Then

                    .Cell(TempI, B).SetValue(oTr("IncomeNameE") & "")
                Else
                    .Cell(TempI, B).SetValue(oTr("IncomeNameT") & "")

                End If
            Next
            ' TempI tracks the last sheet row written, with 4 being the header, and B the current
            ' column. P(0) holds the person count and P(1) the number processed, for the progress
            ' bar.
            TempI = 4
            B = 0
            P(0) = 0
            P(1) = 0
            P(2) = 0

            P(0) = Ds1.Tables("PersonCode").Rows.Count

            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            ' Rebuilds the payment period filter for the per-person period query. Each test also
            ' accepts a null year, month or period.
            If MccMonth2.Text <> "" Then
                TmpPeriod = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "' " _
                                        & "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' " _
                                        & " ) or " _
                                        & "PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "


            Else
                If chkmonth.Checked = True Then
                    TmpPeriod = "  and ( PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' or PRT_Payment.Paymonth is null ) " _
                    & " and ( PRT_Payment.PayYear='" & ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "
                Else

                    TmpPeriod = " and (PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' or Prt_Payment.PayPeriod is Null  ) " _
                   & " and ( PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' or Prt_Payment.PAymonth is null  ) " _
                   & " and (PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "
                End If

            End If


            If MccMonth2.Text <> "" Then

                TmpPeriod1 = " and (( PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "' " _
                                        & "  and PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' " _
                                        & " ) or " _
                                        & "PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  is null  )   "


            Else
                If chkmonth.Checked = True Then
                    TmpPeriod1 = "  and ( PRT_TimeSheet.TSMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' or PRT_TimeSheet.TSmonth is null ) " _
                    & " and ( PRT_TimeSheet.TSYear='" & ccmYear.Value.Year & "' or Prt_TimeSheet.TSyear is null  )  "
                Else

                    TmpPeriod1 = " and (PRT_TimeSheet.TSPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' or Prt_TimeSheet.TSPeriod is Null  ) " _
                   & " and ( PRT_TimeSheet.TSMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' or Prt_TimeSheet.TSmonth is null  ) " _
                   & " and (PRT_TimeSheet.TSYear='" & ccmYear.Value.Year & "'  or Prt_TimeSheet.TSYear is null  ) "
                End If
            End If




            ' Each person starts on the row after the previous person's last period row and takes
            ' one row for each pay period found.
            For Each Oson In Ds1.Tables("PersonCode").Rows

                ' DoEvents lets the form repaint and respond to input during this long loop.
                Application.DoEvents()
                P(1) = P(1) + 1

                ' The percentage is the truncated ratio, so 37 of 200 people gives Int(18.5) = 18.
                ' Updates stop once BarValue reaches BarMax.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(P(1) / P(0) * 100)
                    XtraProgressBar1.TextBegin = Oson("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep()
                End If

                ' Column 1 gets the code and column 2 the code plus initial and names. Columns 4
                ' and 5 get the Cmb1 and Cmb5 code and name, under the LabelE(0) and LabelE(4)
                ' headers. B ends at 2 in both branches.
                If tmptext = "E" Then

                    TempI = TempI + 1
                    B = B + 1
                    .Cell(TempI, B).SetValue(Oson("PersonCode"))
                    B = B + 1
                    .Cell(TempI, B).SetValue(Oson("PersonCode") & " " & Oson("InitialE") & " " & Oson("FNameE") & " " & Oson("LNameE") & "")
                    .Cell(TempI, B + 2).SetValue(Oson("Cmb1Code") & " " & Oson("Cmb1NameE") & "")
                    .Cell(TempI, B + 3).SetValue(Oson("Cmb5Code") & " " & Oson("Cmb5NameE") & "")

                Else

                    TempI = TempI + 1
                    B = B + 1
                    .Cell(TempI, B).SetValue(Oson("PersonCode"))
                    B = B + 1
                    .Cell(TempI, B).SetValue(Oson("PersonCode") & " " & Oson("InitialT") & " " & Oson("FNameT") & " " & Oson("LNameT") & "")
                    .Cell(TempI, B + 2).SetValue(Oson("Cmb1Code") & " " & Oson("Cmb1NameT") & "")
                    .Cell(TempI, B + 3).SetValue(Oson("Cmb5Code") & " " & Oson("Cmb5NameT") & "")

                End If

                ' Clearing removes the previous person's periods, since DS and its "Period" table
                ' are reused on every pass.
                Try
                    DS.Tables("Period").Clear()
                Catch ex1
                End Try
                ' Lists the distinct year, month and period combinations in which this person has
                ' payments for the company's visible incomes, sorted by year, then month, then
                ' period. Each combination becomes one sheet row.
                sqlStr = " SELECT     PRT_Payment.Payyear ,PRT_Payment.Paymonth, PRT_Payment.Payperiod " _
                       & " FROM   PR_ConfigIncome LEFT OUTER JOIN " _
                       & " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto   " _
                       & " WHERE    ((PRT_Payment.PersonID =  " & Oson("PersonID") & "  )   " & TmpPeriod _
                       & "     )         and     (PR_ConfigIncome.ID_Company = " & CompanyID & " )" _
                       & " AND (PR_ConfigIncome.IncomeShow = 1)   GROUP BY  PRT_Payment.Payyear ,PRT_Payment.Paymonth, PRT_Payment.Payperiod   " _
                       & " order by   PRT_Payment.Payyear ,PRT_Payment.Paymonth, PRT_Payment.Payperiod   "
                Dm.GetDataset(DS, sqlStr, "Period")


                ' B becomes 3, the period column, and K starts at the person's row, so the first
                ' period shares the row that holds the code and name.
                B = B + 1
                K = TempI
                For Each Ostson As Object In DS.Tables("Period").Rows

                    ' Column 3 gets the period and column 6 (B + 3) gets the month.
                    .Cell(K, B).SetValue(Ostson("Payperiod"))
                    .Cell(K, B + 3).SetValue(Ostson("PayMonth"))


                    ' Sums the person's timesheet figures for this row's month and period within
                    ' ccmYear's year. Only some of the summed columns are written below, all read
                    ' from the first result row.
                    sqlStr = "SELECT     SUM(WorkD) AS Workd, SUM(WorkH) AS WorkH, SUM(WorkM) AS WorkM, SUM(WorkB) AS WorkB, SUM(WorkHoliday) AS WorkHoliday, " _
                               & "                      SUM(HolidayPay) AS HolidayPay, SUM(HolidayNoPay) AS HolidayNoPay, SUM(AbsentD) AS AbsentD, SUM(AbsentH) AS AbsentH, SUM(AbsentM) " _
                               & "                      AS AbsentM, SUM(AbsentB) AS AbsentB, SUM(WorkDec) AS WorkDec, SUM(LeaveDD) AS LeaveDD, SUM(LeaveDH) AS LeaveDH, SUM(LeaveDM) " _
                               & "                      AS LeaveDM, SUM(LeaveDB) AS LeaveDB, SUM(LeaveID) AS LeaveID, SUM(LeaveIH) AS LeaveIH, SUM(LeaveIM) AS LeaveIM, SUM(LeaveIB) " _
                               & "                      AS LeaveIB, SUM(EarlyH) AS EarlyH, SUM(EarlyM) AS EarlyM, SUM(EarlyB) AS EarlyB, SUM(OT1N_H) AS OT1N_H, SUM(OT1N_M) AS OT1N_M, " _
                               & "                      SUM(OT1N_B) AS OT1N_B, SUM(OT2N_H) AS OT2N_H, SUM(OT2N_M) AS OT2N_M, SUM(OT2N_B) AS OT2N_B, SUM(OT3N_H) AS OT3N_H, " _
                               & "                      SUM(OT3N_M) AS OT3N_M, SUM(OT3N_B) AS OT3N_B, SUM(OT4N_H) AS OT4N_H, SUM(OT4N_M) AS OT4N_M, SUM(OT4N_B) AS OT4N_B, " _
                               & "                      SUM(OT5N_H) AS OT5N_H, SUM(OT5N_M) AS OT5N_M, SUM(OT5N_B) AS OT5N_B, SUM(OT1WH_H) AS OT1WH_H, SUM(OT1WH_M) AS OT1WH_M, " _
                               & "                      SUM(OT1WH_B) AS OT1WH_B, SUM(OT2WH_H) AS OT2WH_H, SUM(OT2WH_M) AS OT2WH_M, SUM(OT2WH_B) AS OT2WH_B, SUM(OT3WH_H) " _
                               & "                      AS OT3WH_H, SUM(OT3WH_M) AS OT3WH_M, SUM(OT3WH_B) AS OT3WH_B, SUM(OT4WH_H) AS OT4WH_H, SUM(OT4WH_M) AS OT4WH_M, " _
                               & "                      SUM(OT4WH_B) AS OT4WH_B, SUM(OT5WH_H) AS OT5WH_H, SUM(OT5WH_M) AS OT5WH_M, SUM(OT5WH_B) AS OT5WH_B, SUM(OT1H_H) " _
                               & "                      AS OT1H_H, SUM(OT1H_M) AS OT1H_M, SUM(OT1H_B) AS OT1H_B, SUM(OT2H_H) AS OT2H_H, SUM(OT2H_M) AS OT2H_M, SUM(OT2H_B) " _
                               & "                      AS OT2H_B, SUM(OT3H_H) AS OT3H_H, SUM(OT3H_M) AS OT3H_M, SUM(OT3H_B) AS OT3H_B, SUM(OT4H_H) AS OT4H_H, SUM(OT4H_M) " _
                               & "                      AS OT4H_M, SUM(OT4H_B) AS OT4H_B, SUM(OT5H_H) AS OT5H_H, SUM(OT5H_M) AS OT5H_M, SUM(OT5H_B) AS OT5H_B, SUM(ShiftN) AS ShiftN, " _
                               & "                      SUM(FoodN) AS FoodN, SUM(ShiftOT) AS ShiftOT, SUM(FoodOT) AS FoodOT, SUM(ShiftOVOT) AS ShiftOVOT, SUM(FoodOVOT) AS FoodOVOT, " _
                               & "                      SUM(Special1) AS Special1, SUM(Special2) AS Special2, SUM(Special3) AS Special3, SUM(Special4) AS Special4, SUM(OT6N_H) AS OT6N_H, " _
                               & "                      SUM(OT6N_M) AS OT6N_M, SUM(OT6N_B) AS OT6N_B, SUM(OT6WH_H) AS OT6WH_H, SUM(OT6WH_M) AS OT6WH_M, SUM(OT6WH_B) " _
                               & "                      AS OT6WH_B, SUM(OT6H_H) AS OT6H_H, SUM(OT6H_M) AS OT6H_M, SUM(OT6H_B) AS OT6H_B, SUM(LateH) AS LateH, SUM(LateM) AS LateM, " _
                               & "                      SUM(LateB) AS LateB, SUM(OT1H) AS OT1H, SUM(OT1M) AS OT1M, SUM(OT1B) AS OT1B, SUM(OT2H) AS OT2H, SUM(OT2M) AS OT2M, SUM(OT2B) " _
                               & "                      AS OT2B, SUM(OT3H) AS OT3H, SUM(OT3M) AS OT3M, SUM(OT3B) AS OT3B, SUM(OT4H) AS OT4H, SUM(OT4M) AS OT4M, SUM(OT4B) AS OT4B, " _
                               & "                      SUM(OT5H) AS OT5H, SUM(OT5M) AS OT5M, SUM(OT5B) AS OT5B, SUM(OT6H) AS OT6H, SUM(OT6M) AS OT6M, SUM(OT6B) AS OT6B, " _
                               & "                      SUM(OTTDK_03H) AS OTTDK_03H, SUM(OTTDK_03M) AS OTTDK_03M, SUM(OTTDK_05H) AS OTTDK_05H, SUM(OTTDK_05M) AS OTTDK_05M, " _
                               & "                      (SUM(WorkD) * 60) + SUM(WorkH) + (SUM(WorkM) / 60) AS WORK, (SUM(OT1H) * 60) + (SUM(OT1M)) AS OT1, (SUM(OT2H) * 60) + (SUM(OT2M)) AS OT2, " _
                               & "                      (SUM(OT3H) * 60) + (SUM(OT3M)) AS OT3, (SUM(OT4H) * 60) + (SUM(OT4M)) AS OT4, (SUM(OT5H) * 60) + (SUM(OT5M)) AS OT5, PersonID, TSYear, " _
                               & "            TSMonth    FROM  PRT_TimeSheet  Where PRT_TimeSheet.PersonID =  " & Oson("PersonID") _
                               & " and ( PRT_TimeSheet.TSMonth='" & Ostson("PayMonth") & "' or PRT_TimeSheet.TSmonth is null )  and ( PRT_TimeSheet.TSYear='" & ccmYear.Value.Year & "' or Prt_TimeSheet.TSyear is null  ) and (PRT_TimeSheet.TSPeriod='" & Ostson("Payperiod") & "' ) " _
                               & " GROUP BY PersonID, TSYear, TSMonth "

                    Try
                        ' DsTS is reused for every period, so clearing it drops the previous
                        ' period's totals before the fill.
                        DsTS.Tables("TS").Clear()
                    Catch ex
                    End Try
                    Db1.GetDataset(DsTS, sqlStr, "TS")

                    ' Both branches leave B at 16 before the income loop. This branch adds 3 and
                    ' then ten single steps, and the other adds 13. So each period's amounts start
                    ' in the same column whether or not a timesheet row exists.
                    If DsTS.Tables("TS").Rows.Count > 0 Then

                        B = B + 3
                        ' Column 7 shows days - hours : minutes. With ChkHoliday ticked, the day
                        ' count also reflects holidays.
                        If ChkHoliday.Checked = True Then


                            ' Because + binds tighter than &, Workd + HolidayPay is evaluated
                            ' before concatenation. For a "D" person with Workd 20, HolidayPay 2,
                            ' WorkH 5 and Workm 30, the text is '22 - 5 : 30.
                            If Oson("TypeProcessSalary") = "D" Then
                                StrTmp = "'" & DsTS.Tables("TS").Rows(0)("Workd") + DsTS.Tables("TS").Rows(0)("HolidayPay") & " - " & DsTS.Tables("TS").Rows(0)("WorkH") & " : " & DsTS.Tables("TS").Rows(0)("Workm")
                            Else
                                ' Other salary types keep the worked days and show paid holidays
                                ' plus worked holidays in parentheses. Workd 20, HolidayPay 2 and
                                ' WorkHoliday 1 give '20(3) - 5 : 30.
                                StrTmp = "'" & DsTS.Tables("TS").Rows(0)("Workd") & "(" & DsTS.Tables("TS").Rows(0)("HolidayPay") + DsTS.Tables("TS").Rows(0)("WorkHoliday") & ") - " & DsTS.Tables("TS").Rows(0)("WorkH") & " : " & DsTS.Tables("TS").Rows(0)("Workm")
                            End If
                        Else
                            ' Without ChkHoliday, only worked days, hours and minutes are shown.
                            StrTmp = "'" & DsTS.Tables("TS").Rows(0)("Workd") & " - " & DsTS.Tables("TS").Rows(0)("WorkH") & " : " & DsTS.Tables("TS").Rows(0)("Workm")

                        End If

                        ' Fills columns 7 to 11 in turn: the work text, HolidayPay, leave as days
                        ' - hours : minutes from the LeaveI sums, the same work text again under
                        ' Total (min), and a blank OT(min).
                        B = B + 1
                        .Cell(K, B).SetValue(StrTmp)
                        B = B + 1
                        .Cell(K, B).SetValue(DsTS.Tables("TS").Rows(0)("HolidayPay"))
                        B = B + 1
                        .Cell(K, B).SetValue(DsTS.Tables("TS").Rows(0)("LeaveID") & " -  " & DsTS.Tables("TS").Rows(0)("LeaveIH") & " :  " & DsTS.Tables("TS").Rows(0)("LeaveIM"))
                        B = B + 1
                        .Cell(K, B).SetValue(StrTmp)
                        B = B + 1
                        .Cell(K, B).SetValue("")
                        B = B + 1

                        ' Columns 12 to 15 hold OT1 to OT4 in minutes, computed as hours times 60
                        ' plus minutes, so 2 h 15 m gives 135. Each value passes through the
                        ' String StrTmp before it is written.
                        StrTmp = DsTS.Tables("TS").Rows(0)("OT1H") * 60 + DsTS.Tables("TS").Rows(0)("OT1M")
                        .Cell(K, B).SetValue(StrTmp)
                        B = B + 1
                        StrTmp = DsTS.Tables("TS").Rows(0)("OT2H") * 60 + DsTS.Tables("TS").Rows(0)("OT2M")
                        .Cell(K, B).SetValue(StrTmp)
                        B = B + 1
                        StrTmp = DsTS.Tables("TS").Rows(0)("OT3H") * 60 + DsTS.Tables("TS").Rows(0)("OT3M")
                        .Cell(K, B).SetValue(StrTmp)
                        B = B + 1
                        StrTmp = DsTS.Tables("TS").Rows(0)("OT4H") * 60 + DsTS.Tables("TS").Rows(0)("OT4M")
                        .Cell(K, B).SetValue(StrTmp)
                        B = B + 1
                        ' Column 16, Total(H), is left blank, which leaves B at 16 for the income
                        ' loop.
                        StrTmp = ""
                        .Cell(K, B).SetValue(StrTmp)

                        ' Sums this person's payments for each visible income in the row's period
                        ' and month within ccmYear's year, grouped and ordered by IncomeType,
                        ' IncomeID and IncomeAuto.
                        sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount " _
                                 & " FROM   PR_ConfigIncome LEFT OUTER JOIN " _
                                 & " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto        " _
                                 & " WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)  and ((PRT_Payment.PersonID =  " & Oson("PersonID") & "  ) " _
                                 & " and ( PRT_Payment.PayPeriod='" & Ostson("Payperiod") & "' or Prt_Payment.PayPeriod is Null  )  and ( PRT_Payment.PayMonth='" & Ostson("PayMonth") & "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  )) " _
                                 & "   GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto   order by   PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto "

                        Try
                            DS.Tables("Excel").Clear()
                        Catch ex2
                        End Try
                        Dm.GetDataset(DS, sqlStr, "Excel")


                        ' Each result row takes the next column from 17 onward. A zero or null sum
                        ' leaves the cell empty but still uses up its column.
                        For Each oTr In DS.Tables("Excel").Rows
                            B = B + 1
                            T1 = 0
                            ' A null sum concatenated with "" gives Val 0. Positive sums are
                            ' always written; negative ones only with chkAll ticked, so -150
                            ' appears only then.
                            If Val(oTr("SumAmount") & "") > 0 Then
                                T1 = Val(oTr("SumAmount") & "")
                                .Cell(K, B).SetValue(T1)
                            Else
                                If chkAll.Checked = True And Val(oTr("SumAmount") & "") < 0 Then
                                    T1 = Val(oTr("SumAmount") & "")
                                    .Cell(K, B).SetValue(T1)
                                End If
                            End If


                        Next
                    Else
                        ' Without timesheet data the timesheet columns stay empty.
                        B = B + 13

                        ' Same income query and column rule as in the timesheet branch, starting
                        ' after the thirteen skipped columns.
                        sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount " _
                         & " FROM   PR_ConfigIncome LEFT OUTER JOIN " _
                         & " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto        " _
                         & " WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)  and ((PRT_Payment.PersonID =  " & Oson("PersonID") & "  ) " _
                         & " and ( PRT_Payment.PayPeriod='" & Ostson("Payperiod") & "' or Prt_Payment.PayPeriod is Null  )  and ( PRT_Payment.PayMonth='" & Ostson("PayMonth") & "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  )) " _
                         & "   GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto   order by   PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto "

                        Try
                            DS.Tables("Excel").Clear()
                        Catch ex3
                        End Try
                        Dm.GetDataset(DS, sqlStr, "Excel")


                        ' As above, zero or null sums leave an empty cell, and negative sums need
                        ' chkAll.
                        For Each oTr In DS.Tables("Excel").Rows
                            B = B + 1
                            T1 = 0
                            If Val(oTr("SumAmount") & "") > 0 Then
                                T1 = Val(oTr("SumAmount") & "")
                                .Cell(K, B).SetValue(T1)
                            Else
                                If chkAll.Checked = True And Val(oTr("SumAmount") & "") < 0 Then
                                    T1 = Val(oTr("SumAmount") & "")
                                    .Cell(K, B).SetValue(T1)
                                End If
                            End If


                        Next
                    End If
                    ' Moves to the next period row and resets B to 3, the period column, for the
                    ' next combination.
                    K = K + 1
                    B = 3
                Next
                ' Records the last period row written, so the next person starts below it.
                TempI = K - 1




                ' B goes back to 0 so the next person's code lands in column 1.
                B = 0
            Next
            XtraProgressBar1.Visible = False
            ' The name carries the current time, so 14:05:09 gives TmpData140509.xlsx.
            FileName = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"

            AppPath = ""
            AppPath = Application.StartupPath
            ' MkDir throws when the folder already exists, and the empty Catch lets the export
            ' continue.
            Try
                MkDir(AppPath & "\tmpExcel")
            Catch ex1
            End Try


            ' Earlier exports in tmpExcel are deleted first. A file that cannot be deleted, for
            ' example one still open, is skipped silently.
            Try
                For Each X As String In Directory.GetFiles(AppPath & "\tmpExcel", "*.xlsx")

                    Try
                        IO.File.Delete(X)
                    Catch
                    End Try


                Next
                ' If saving fails, Err.Description is shown. The Process.Start below still runs
                ' and its error is swallowed.
                Wb.SaveAs(AppPath & "\tmpExcel\" & FileName)
            Catch ex
                MsgBox(Err.Description)
            End Try
            Try
                ' Opens the saved workbook with the program Windows associates with .xlsx files.
                System.Diagnostics.Process.Start(AppPath & "\tmpExcel\" & FileName)
            Catch
            End Try

        End With

    End Sub



End Class
