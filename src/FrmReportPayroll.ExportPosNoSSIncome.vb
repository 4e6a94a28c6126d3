' Builds an Excel workbook from the selected payroll period, with one row per employee and one
' column per visible income type, then saves it and opens it. The person list comes first, then
' the ordered set of income columns, and then one grouped sum query per person. Each person's sums
' are placed by matching IncomeAuto against that ordered column list. All three queries share the
' same user, company and period filters, so the header columns and the detail values line up.
' Option Compare Text makes every "=" string comparison here case-insensitive, including the
' tmppay checks and the IncomeAuto match.
Option Compare Text

Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.IO
Imports Janus.Windows.GridEX
Imports ClosedXML.Excel


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TmpWh is a caller-supplied filter fragment that is appended to the income header and
    ''' per-person queries, while the person query uses Wh instead. The method ends by closing the
    ''' form, including after a successful export.
    ''' </summary>
    Private Sub Export_POS_NoSSIncome(ByVal TmpWh As String)

        ' Each Mydata wrapper is built on the shared adoConn and fills its own DataSet: persons,
        ' the per-person sums ("Excel") and the income column list.
        Dim myDetail As New Mydata(adoConn)
        Dim myPerson As New DataSet
        Dim myDetail2 As New Mydata(adoConn)
        Dim myIncome As New DataSet
        Dim myDetail3 As New Mydata(adoConn)
        Dim myExcel As New DataSet

        Dim myDetail4 As New Mydata(adoConn)
        Dim myIncomeConfig As New DataSet

        Dim Row As DataRow
        Dim dr As DataRow
        Dim row2 As DataRow

        Dim dv As DataView
        Dim dv2 As DataView
        Dim dv3 As DataView


        Dim iResult As Integer
        Dim i As Integer
        Dim j As Integer
        Dim dr1() As DataRow

        Dim xlApp As New ClosedXML.Excel.XLWorkbook
        Dim ValueIncome As Double
        Dim Path As String
        Dim tmppay As String
        Dim NameReport As String

        ' iSum(0) holds the total person count and iSum(1) the number processed so far, which
        ' together drive the progress percentage.
        Dim iSum(2) As Long
        Dim tmpPeriod As String
        Dim iExcel As Integer
        Dim iRow As Integer
        Dim Approve As String
        ' Fallback text for the first header cell when the approval text box is left empty.
        Const DateApprove As String = "Recon04"
        Dim W1 As String
        Dim PayerBy As String

        Dim xlSheet As ClosedXML.Excel.IXLWorksheet

        ' tmppay "E" selects the English name columns and headings. Any other choice gives the
        ' Thai ones.
        If RadioButton2.Checked = True Then
            tmppay = "E"
        Else
            tmppay = "T"
        End If

        ' W1 is appended to the person query, the header query and the per-person query.
        If chkshowresign.Checked = True Then
            W1 = " and PNT_Person.ResignStatus = 1"
        Else
            W1 = ""
        End If

        ' Period and month are trimmed and left-padded to two characters, so a period "1" becomes
        ' "01". The year comes from the year picker's date. This fragment is reused inside the
        ' TmpWh2 subqueries.
        tmpPeriod = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") _
                    & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                    & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "

        ' Keeps only persons who, in the same period, have an E7 payment line of zero and also an
        ' A0 line that is not zero. The inner IN nests inside the outer subquery.
        Dim TmpWh2 As String = " and PRT_Payment.Personid in ( select Personid From Prt_payment " _
                              & "where IncomeAuto = 'E7'  and Amount = 0 " & tmpPeriod _
                              & " and   PRT_Payment.Personid in ( select Personid From Prt_payment " _
                            & "where IncomeAuto = 'A0'  and Amount <> 0 " & tmpPeriod & " )) "
        Dim TmpWh3 As String

        ' With this box checked, payment lines whose amount is zero are dropped from all three
        ' queries.
        If chkNoZero.Checked = True Then
            TmpWh3 = " and amount <> 0 "
        Else
            TmpWh3 = ""
        End If
        Dim TmpWh4 As String

        ' TmpWh4 keeps only negative amounts. It is appended to the person query only, not to the
        ' header or detail queries.
        If chkN.Checked = True Then
            TmpWh4 = " and amount < 0 "
        Else
            TmpWh4 = ""
        End If
        Dim TmpWh5 As String

        ' This option replaces the E7/A0 condition entirely, so only persons whose A0 line is zero
        ' for the period remain.
        If ChkMZero.Checked = True Then
            TmpWh2 = " and PRT_Payment.Personid in ( select Personid From Prt_payment " _
                                     & "where IncomeAuto = 'A0' and Amount = 0 " & tmpPeriod & " ) "
        End If

        ' Both branches select the same joins and filters and differ only in the E or T name
        ' columns. DISTINCT collapses the one-row-per-payment-line join back to one row per
        ' person. The column names selected here are the ones read later by name, such as InitialE
        ' and FnameE.
        If tmppay = "E" Then

            sqlStr = " SELECT DISTINCT                       " _
                               & "PNT_Person.PersonID, PNT_Person.PersonCode,PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE, " _
                               & " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " _
                               & "                      PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " _
                               & "  " _
                               & "                     PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE,        " _
                               & " PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE  " _
                               & "  ,    PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " _
                               & " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " _
                               & " PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " _
                               & " PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " _
                               & " PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " _
                               & " PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6 , " _
                               & " PNM_Position.PositionCode   + PNM_Position.PositionNameT AS Expr7  " _
                               & " ,COM_Company.Company_NameT , PNM_Initial.InitialE ,PNT_Person.TypeProcessSalary " _
                               & " FROM  PRT_DataPay INNER JOIN      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " _
                               & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   " _
                               & " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  " _
                               & "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN     " _
                               & " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN      " _
                               & "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN      " _
                               & "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                               & "  PNM_Initial AS PNM_Initial_1 ON PNT_Person.InitialID = PNM_Initial_1.InitialID LEFT OUTER JOIN     " _
                               & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    " _
                               & "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " _
                               & "PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " _
                               & " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " _
                               & "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " _
                               & "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " _
                               & "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " _
                               & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " _
                               & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " _
                               & "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " _
                               & "Where " & WhereUser & W1 & WhereCompany & tmpPeriod & Wh & TmpWh3 & TmpWh4 & TmpWh2 & TmpWh5 _
                               & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        Else
            sqlStr = " SELECT DISTINCT                       " _
                             & "PNT_Person.PersonID, PNT_Person.PersonCode,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, " _
                             & " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " _
                             & "                      PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " _
                             & "  " _
                             & "                     PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT,        " _
                             & " PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT   " _
                             & " ,  " _
                             & "     PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " _
                             & " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " _
                             & " PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " _
                             & " PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " _
                             & " PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " _
                             & " PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,  " _
                             & " PNM_Position.PositionCode   + PNM_Position.PositionNameT AS Expr7  " _
                             & " ,COM_Company.Company_NameT , PNM_Initial.InitialT ,PNT_Person.TypeProcessSalary " _
                             & " FROM  PRT_DataPay INNER JOIN      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " _
                             & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   " _
                             & " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  " _
                             & "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN     " _
                             & " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN      " _
                             & "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN      " _
                             & "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                             & "  PNM_Initial AS PNM_Initial_1 ON PNT_Person.InitialID = PNM_Initial_1.InitialID LEFT OUTER JOIN     " _
                             & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    " _
                             & "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " _
                             & "PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " _
                             & " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " _
                             & "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " _
                             & "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    " _
                             & "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " _
                             & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " _
                             & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " _
                             & "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " _
                             & "Where " & WhereUser & W1 & WhereCompany & tmpPeriod & Wh & TmpWh3 & TmpWh4 & TmpWh2 & TmpWh5 _
                             & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        End If
        ' On the first run the "PersonCode" table does not exist yet, so the Clear call throws and
        ' the exception is ignored.
        Try
            myPerson.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try
        myDetail.GetDataset(myPerson, sqlStr, "PersonCode")

        ' Lists each distinct income type with IncomeShow = 1 for the period. This order
        ' (IncomeType, IncomeCode, IncomeAuto, names) fixes the left-to-right order of the income
        ' columns and the scan order used when placing each person's sums.
        sqlStr = " Select DISTINCT Pr_ConfigIncome.IncomeType, Pr_ConfigIncome.IncomeCode,PRT_Payment.IncomeAuto , Pr_ConfigIncome.IncomeNameT" _
                           & " , Pr_ConfigIncome.IncomeNameE " _
                           & "   FROM     PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " _
                           & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   " _
                           & "    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " _
                           & "    PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN   " _
                           & "     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                           & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " _
                           & "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                           & "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " _
                           & "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " _
                           & "       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " _
                           & "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " _
                           & "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN     " _
                           & "     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " _
                           & "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                           & " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID  " _
                           & "Where " & WhereUser & W1 & WhereCompany & " and PRT_Payment.PayPeriod='" _
           & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" _
           & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" _
           & Me.ccmYear.Value.Year & "'" _
           & "    and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and Pr_ConfigIncome.IncomeShow = 1 " & TmpWh & TmpWh3 & TmpWh2 _
           & " Order By Pr_ConfigIncome.IncomeType, Pr_ConfigIncome.IncomeCode,PRT_Payment.IncomeAuto , Pr_ConfigIncome.IncomeNameT" _
                           & " , Pr_ConfigIncome.IncomeNameE "
        Try
            myIncomeConfig.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try
        myDetail4.GetDataset(myIncomeConfig, sqlStr, "IncomeConfig")
        ' The worksheet is created before the empty check below, but nothing is saved when no
        ' persons are found.
        xlSheet = xlApp.Worksheets.Add("sheet1")
        iResult = myPerson.Tables("PersonCode").Rows.Count

        ' With no persons, a message tells the user there is nothing to export and the method
        ' returns before the progress bar is shown or the form is closed.
        If iResult = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            Exit Sub
        End If
        ' Row 7 is the column header row. Column 4 is the last fixed column, so income headers
        ' start at column 5.
        iRow = 7
        iExcel = 4
        If txtDateApprove.Text = "" Then
            Approve = DateApprove
        Else
            Approve = txtDateApprove.Text
        End If
        ' An empty payer box falls back to a fixed label, which is written to row 2, column 20.
        If txtPayer.Text = "" Then
            PayerBy = "**PREPARED BY POS**"
        Else
            PayerBy = txtPayer.Text
        End If
        ' Rows 1–5 hold approval text, today's date as day/abbreviated month/four-digit year, the
        ' payer, the company name, the report title and the company code. Row 6 stays blank and
        ' row 7 holds headers.
        If tmppay = "E" Then
            xlSheet.Cell(1, 1).SetValue(Approve)
            xlSheet.Cell(2, 1).SetValue(Format(Now.Date, "dd/MMM/yyyy"))
            xlSheet.Cell(2, 20).SetValue(PayerBy)
            xlSheet.Cell(3, 1).SetValue(TmpCompanyName)
            xlSheet.Cell(4, 1).SetValue(Report_Name.Resignation_LeaveDetail_NoSSIncome)
            xlSheet.Cell(5, 1).SetValue(CompanyCode)
            xlSheet.Cell(7, 1).SetValue("Employee Code")
            xlSheet.Cell(7, 2).SetValue("Name-SurName")
            ' Appending "" turns a Nothing label into an empty string, so SetValue never receives
            ' Nothing.
            xlSheet.Cell(7, 3).SetValue(LabelE(0) & "")
            xlSheet.Cell(7, 4).SetValue("Salary")
        Else
            xlSheet.Cell(1, 1).SetValue(Approve)
            xlSheet.Cell(2, 1).SetValue(Format(Now.Date, "dd/MMM/yyyy"))
            xlSheet.Cell(2, 20).SetValue(PayerBy)
            xlSheet.Cell(3, 1).SetValue(TmpCompanyName)
            xlSheet.Cell(4, 1).SetValue(Report_Name.Resignation_LeaveDetail_NoSSIncome)
            xlSheet.Cell(5, 1).SetValue(CompanyCode)
            xlSheet.Cell(7, 1).SetValue("รหัสพนักงาน")
            xlSheet.Cell(7, 2).SetValue("ชื่อ")

            xlSheet.Cell(7, 3).SetValue(LabelT(0) & "")
            xlSheet.Cell(7, 4).SetValue("อัตราเงินเดือน")
        End If


        ' Each income config row adds one header to the right. With three income types, for
        ' example, the headers land in columns 5, 6 and 7, in the query's order.
        For Each dr In myIncomeConfig.Tables("IncomeConfig").Rows
            iExcel += 1
            If tmppay = "E" Then
                xlSheet.Cell(iRow, iExcel).SetValue(dr("IncomeNameE") & "")
            Else
                xlSheet.Cell(iRow, iExcel).SetValue(dr("IncomeNameT") & "")
            End If
        Next
        iExcel += 1


        iRow = 7

        ' Column and sum counters are reset before the detail pass. iRow restarts at the header
        ' row and is incremented before each person is written.
        iExcel = 0
        iSum(0) = 0
        iSum(1) = 0
        iSum(2) = 0
        iSum(0) = myPerson.Tables("PersonCode").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        ' Each person's data is written to the next row, starting at row 8, in the order the
        ' person query returned.
        For Each Row In myPerson.Tables("PersonCode").Rows
            ' DoEvents lets the form repaint the progress bar during the long loop, which runs one
            ' database query per person.
            Application.DoEvents()
            iSum(1) = iSum(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Gives a whole-number percentage. For example, the 3rd of 12 persons gives Int(3
                ' / 12 * 100) = 25. The update is skipped once BarValue has reached BarMax.
                XtraProgressBar1.BarValue = Int(iSum(1) / iSum(0) * 100)

                XtraProgressBar1.TextBegin = Row("PersonCode") & "  "

                XtraProgressBar1.BarPerformStep(False)
            End If

            ' Columns 1–4 are fixed: code, full name, Cmb1 code plus name, and salary. After
            ' salary, iExcel is 4, the base for income placement.
            iExcel = 0
            iRow = iRow + 1
            iExcel = iExcel + 1
            xlSheet.Cell(iRow, iExcel).SetValue(Row("PersonCode") & "")

            iExcel = iExcel + 1
            If tmppay = "E" Then
                xlSheet.Cell(iRow, iExcel).SetValue(Row("InitialE") & " " & Row("FNameE") & " " & Row("LNameE") & "")
                iExcel = iExcel + 1
                xlSheet.Cell(iRow, iExcel).SetValue(Row("Cmb1Code") & " " & Row("Cmb1NameE") & "")
            Else
                xlSheet.Cell(iRow, iExcel).SetValue(Row("InitialT") & " " & Row("FNAmeT") & " " & Row("LNAmeT") & "")
                iExcel = iExcel + 1
                xlSheet.Cell(iRow, iExcel).SetValue(Row("Cmb1Code") & " " & Row("Cmb1NameT") & "")
            End If

            iExcel = iExcel + 1
            xlSheet.Cell(iRow, iExcel).SetValue(Row("Salary"))
            ' From the second person on, the table exists and is emptied here, so rows left from
            ' the previous person do not remain under the "Excel" name when the next query loads.
            Try
                myExcel.Tables("Excel").Clear()
            Catch ex As Exception

            End Try

            ' Sums each income type for this one person, using the same filters as the header
            ' query plus this PersonID. The GROUP BY yields one SumAmount per IncomeAuto.
            sqlStr = " Select  Pr_ConfigIncome.IncomeType, Pr_ConfigIncome.IncomeCode,PRT_Payment.IncomeAuto , Pr_ConfigIncome.IncomeNameT" _
                       & " , Pr_ConfigIncome.IncomeNameE ,  SUM(PRT_Payment.Amount) AS SumAmount " _
                           & "  FROM     PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " _
                           & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   " _
                           & "    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " _
                           & "    PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN   " _
                           & "     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                           & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " _
                           & "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                           & "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " _
                           & "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " _
                           & "       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " _
                           & "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " _
                           & "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN     " _
                           & "     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   " _
                           & "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                           & " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID  " _
                           & "Where " & WhereUser & W1 & WhereCompany & " and PRT_Payment.PayPeriod='" _
           & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" _
           & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" _
           & Me.ccmYear.Value.Year & "'" _
           & "    and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and Pr_ConfigIncome.IncomeShow = 1 and (PRT_Payment.PersonID =  " & Row("PersonID") & "   OR   PRT_Payment.PersonID IS NULL) " & TmpWh & TmpWh3 & TmpWh2 _
           & " Group By Pr_ConfigIncome.IncomeType, Pr_ConfigIncome.IncomeCode,PRT_Payment.IncomeAuto , Pr_ConfigIncome.IncomeNameT" _
                           & " , Pr_ConfigIncome.IncomeNameE "

            myDetail3.GetDataset(myExcel, sqlStr, "Excel")

            ' Each summed row is placed by scanning the header list, adding one to iExcel for
            ' every config row passed. For header order A, B, C, a sum for B checks A (iExcel 5),
            ' matches B (iExcel 6), writes column 6 and stops the scan.
            For Each dr In myExcel.Tables("Excel").Rows
                For Each row2 In myIncomeConfig.Tables("IncomeConfig").Rows
                    ' Appending "" turns a DBNull IncomeAuto in the config row into an empty
                    ' string before the case-insensitive comparison.
                    If dr("IncomeAuto") = row2("IncomeAuto") & "" Then
                        iExcel = iExcel + 1
                        ValueIncome = 0
                        ' Val of SumAmount & "" turns a DBNull sum into 0 instead of throwing.
                        ValueIncome = Val(dr("SumAmount") & "")
                        xlSheet.Cell(iRow, iExcel).SetValue(ValueIncome)
                        Exit For
                    End If
                    iExcel = iExcel + 1
                    ValueIncome = 0

                Next
                ' After a match this writes the same value to the same cell again, because iExcel
                ' and ValueIncome are unchanged after Exit For.
                xlSheet.Cell(iRow, iExcel).SetValue(ValueIncome)
                ' iExcel goes back to the salary column, so the next summed row is placed relative
                ' to column 4 again rather than after the previous income.
                iExcel = 4
            Next


        Next
        XtraProgressBar1.Visible = False


        ' The time of day makes the name, so an export at 14:05:09 is saved as TmpData140509.xlsx.
        NameReport = "TmpData" & DateTime.Now.ToString("HHmmss") & ".xlsx"
        Path = ""
        Path = Application.StartupPath

        Try
            ' MkDir throws when the folder already exists. That exception is ignored, so the
            ' folder is simply reused.
            MkDir(Path + "\tmpExcel")
        Catch ex As Exception

        End Try

        Dim filenames As String()
        Try
            ' Every .xlsx already in the folder is deleted before saving, so normally only the
            ' newest export remains. A file that cannot be deleted, for example because it is
            ' still open, is skipped without notice.
            filenames = IO.Directory.GetFiles(Path + "\tmpExcel", "*.xlsx")

            For Each strFilename As String In filenames
                Try
                    File.Delete(strFilename)
                Catch ex As Exception

                End Try

            Next
            ' A failure while listing, deleting or saving goes to the message box with the error
            ' text. The open and the form close below still run.
            xlApp.SaveAs(Path + "\tmpExcel\" & NameReport)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try
            ' Opens the saved file with the program Windows associates with .xlsx. If the save
            ' failed, the error from this call is ignored.
            Process.Start(Path + "\tmpExcel\" & NameReport)
        Catch ex As Exception

        End Try
        Me.Close()


    End Sub

End Class
