' Builds a payroll spreadsheet in a new Excel instance. It writes one header row, then one row per
' employee who matches the form's period, company and amount filters, with fixed identity columns,
' one column per shown income type and a block of time-sheet columns. ExportTest first queries the
' employee list, then the income configuration that fixes the income column order. For each
' employee it then runs an income-sum query and a time-sheet query and writes the results cell by
' cell, moving a shared column counter forward. The header and detail phases must place columns in
' the same order, because only that counter ties a value to its header. Option Compare Text makes
' string comparisons case-insensitive, so a check such as TypeProcessSalary = "D" also matches
' "d".
Option Compare Text
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports ClosedXML
Imports ClosedXML.Excel
Imports DocumentFormat.OpenXml
Imports System.Security.Permissions
Imports Janus.Windows.GridEX
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads form controls directly and calls Application.DoEvents, so it has to run on the UI
    ''' thread. It returns nothing: on success the finished, unsaved workbook is handed to the user
    ''' by making Excel visible.
    ''' </summary>
    Private Sub ExportTest()
        Dim myds As New DataSet
        Dim myData1 As New Mydata(adoConn)
        Dim myDatatime As New DataSet
        Dim dayspayOt As New Mydata(adoConn)
        Dim myDayspay As New DataSet
        Dim dayspay As New Mydata(adoConn)


        Dim repre As Integer

        Dim IncomeConfig As New DataSet
        Dim IncomeData As New Mydata(adoConn)
        Dim Dsx1 As DataView
        Dim Dsx2 As DataView
        Dim DSx3 As DataView

        Dim ColNumber As Integer
        Dim DataRow As Integer
        Dim DsTmp As DataRow
        Dim DsTmpItem As DataRow
        Dim DsTmpPerson As DataRow

        ' A new Excel application is started here and stays hidden while cells are filled. The
        ' empty-result exit and the handler around the detail loop quit it, and the normal path
        ' makes it visible.
        Dim xlsApp As New Microsoft.Office.Interop.Excel.Application
        Dim range As Microsoft.Office.Interop.Excel.Range
        Dim wb As Microsoft.Office.Interop.Excel.Workbook
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet
        Dim obj() As Long
        Dim RowReport As Integer
        Dim pT As Double
        ' obj holds progress counters: obj(0) is the number of employees and obj(1) counts those
        ' processed so far, which together give the bar's percentage.
        ReDim obj(0 To 2)


        Dim stIn, pday_d, str, OrderBy1, con_OTtd As String
        Dim concatStr As String


        ' stIn picks the language for the whole export. "E" reads the English name columns (suffix
        ' E) and writes English headers. "T" reads the Thai columns (suffix T) and writes Thai
        ' headers.
        If RadioButton2.Checked = True Then
            stIn = "E"
        Else
            stIn = "T"
        End If

        GetName()

        ' The employee query always sorts by PersonCode. The detail loop walks the result in query
        ' order, so sheet rows also come out in PersonCode order.
        GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        OrderBy1 = GroupOrderby(1)
        ' This first form of pday_d filters only the employee list. With a second month it
        ' compares year and month glued together as text. For example, year 2024 with months 1 and
        ' 3 gives '202401' to '202403'. PadLeft turns a month such as 3 into "03" so the text
        ' ordering matches month order; otherwise '20243' would sort after '202410'. Both bounds
        ' use the same year, so a range cannot span two years.
        If MccMonth2.Text <> "" Then
            pday_d = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        Else
            ' Without a second month, the list matches one exact period, month and year. Quotes in
            ' the period text are doubled before padding, and a period of "1" becomes "01".
            pday_d = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If
        Wh = _Wh()
        ' chkNoZero removes zero-amount payment rows before DISTINCT. An employee whose only
        ' payments in the period are zero therefore drops out of the list entirely.
        If chkNoZero.Checked Then
            concatStr = " and amount <> 0 "
        Else
            concatStr = ""
        End If

        Dim i_nz As String
        Dim con_Mzero As String
        ' chkN keeps only negative payment rows, so only employees with at least one negative
        ' payment in the period are listed. If chkNoZero is also ticked, both conditions apply.
        If chkN.Checked Then
            i_nz = " and amount < 0 "
        Else
            i_nz = ""
        End If
        ' con_Mzero keeps only employees who have an IncomeAuto 'A0' payment of zero amount in the
        ' same period. When the box is unticked the variable stays Nothing, which & concatenates
        ' as an empty string.
        If ChkMZero.Checked Then con_Mzero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & pday_d & " ) "
        If stIn = "E" Then
            ' The payment-related joins are INNER, so an employee is listed only with a
            ' PRT_DataPay row, a PRT_Payment row whose IncomeAuto exists in PR_ConfigIncome, and a
            ' company row. The lookup tables are LEFT joins, so a missing code gives NULL columns
            ' instead of dropping the employee. DISTINCT folds the many payment rows into rows of
            ' distinct selected values. pday_d and every later filter begin with "and", so
            ' WhereUser & WhereCompany must end in a complete condition.
            sqlStr = " SELECT DISTINCT " &
                          "                      PNT_Person.PersonID, PNT_Person.PersonCode,PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE, " &
                           " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " &
                          "                      PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " &
                          "                     PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE,        " &
                                  " PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ," &
                                  "PNM_Position.PositionCode, PNM_Position.PositionNameE  " &
                                  ",   PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " &
                                    " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " &
                                    " PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " &
                                    " PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " &
                                    " PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " &
                                    " PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6 " &
                                    ",COM_Company.Company_NameT,  PNM_Initial.InitialE" &
                                    ",PNT_Person.TypeProcessSalary " &
                "                   FROM  PRT_DataPay INNER JOIN     " &
                         " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " &
                         " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   " &
                           " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  " &
                           " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " &
                          "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN       " &
                          " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN       " &
                          "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN    " &
                          "   PNM_Initial AS PNM_Initial_1 ON PNT_Person.InitialID = PNM_Initial_1.InitialID LEFT OUTER JOIN      " &
                          " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " &
                           " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " &
                          "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " &
                          "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   " &
                          "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " &
                          "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      " &
                          "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " &
                          "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " &
                        "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      " &
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & pday_d & Wh & concatStr & i_nz & con_Mzero & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        Else
            ' Thai-name version of the query above, with the same joins and WHERE text. A filter
            ' change must be made in both branches, or the two languages will list different
            ' employees.
            sqlStr = " SELECT DISTINCT " &
                          "                      PNT_Person.PersonID, PNT_Person.PersonCode,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, " &
                           " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " &
                          "                      PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " &
                          "                     PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT,        " &
                                  " PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ," &
                                  "PNM_Position.PositionCode, PNM_Position.PositionNameT  " &
                                  ",   PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2, " &
                                  "  PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 , " &
                                  "  PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " &
                                  "  PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " &
                                  "  PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 , " &
                                  "  PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  " &
                                  ",COM_Company.Company_NameT,  PNM_Initial.InitialT" &
                                    ",PNT_Person.TypeProcessSalary " &
                "                    FROM  PRT_DataPay INNER JOIN     " &
                         " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " &
                         " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   " &
                           " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  " &
                           " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " &
                          "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN       " &
                          " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN       " &
                          "  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN    " &
                          "   PNM_Initial AS PNM_Initial_1 ON PNT_Person.InitialID = PNM_Initial_1.InitialID LEFT OUTER JOIN      " &
                          " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     " &
                           " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " &
                          "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " &
                          "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   " &
                          "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " &
                          "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      " &
                          "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " &
                          "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " &
                        "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      " &
                        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & pday_d & Wh & concatStr & i_nz & con_Mzero & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        End If

        ' If the table is not present, the indexer yields Nothing and the resulting exception is
        ' swallowed. Either way, the fill below starts without leftover rows.
        Try
            myds.Tables("PersonCode").Clear()

        Catch ex As Exception

        End Try
        ' Fills a table named "PersonCode". Every later read of the employee list uses this name.
        myData1.GetDataset(myds, sqlStr, "PersonCode")
        wb = xlsApp.Workbooks.Add()
        ws = wb.Worksheets("sheet1")

        ' An empty list shows a message, closes the blank workbook without saving and quits Excel,
        ' so no hidden instance is left running. The method then returns before writing any
        ' header.
        RowReport = myds.Tables("PersonCode").Rows.Count
        If RowReport = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            wb.Close(False)
            xlsApp.Quit()
            Exit Sub
        End If
        range = ws.Range("A1", "AZ" & RowReport)
        ''Head
        DataRow = 1
        ' Columns 1 to 11 are fixed. Starting the counter at 11 places the first income header in
        ' column 12 after its increment.
        ColNumber = 11
        ' These rows define the income columns: every income of the company with IncomeShow = 1,
        ' ordered by IncomeType then IncomeID. The per-employee income query uses the same filter
        ' and order, which is what lines its values up under these headers.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            IncomeConfig.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try
        IncomeData.GetDataset(IncomeConfig, sqlStr, "IncomeConfig")

        ' With four income rows, for example, the incomes fill columns 12 to 15 and "Wage" lands
        ' in 16. The five OT names follow in 17 to 21, then "OT 6" in 22, Absent 23, Leave 24,
        ' Late 25 and Early 26. Both language branches take IncomeNameT for the income headers.
        If stIn = "E" Then
            ws.Cells(1, 1).value = "Employee Code"
            ws.Cells(1, 2).value = "Name-SurName"
            ws.Cells(1, 3).value = LabelE(0)
            ws.Cells(1, 4).value = LabelE(1)
            ws.Cells(1, 5).value = LabelE(2)
            ws.Cells(1, 6).value = LabelE(3)
            ws.Cells(1, 7).value = LabelE(4)
            ws.Cells(1, 8).value = LabelE(5)
            ws.Cells(1, 9).value = "Position"
            ws.Cells(1, 10).value = "Cost - Center"
            ws.Cells(1, 11).value = "Salary"
            ' Each configured income adds exactly one header column. The detail loop must likewise
            ' advance exactly one column per income row for the values to stay under the right
            ' heading.
            For Each DsTmpItem In IncomeConfig.Tables("IncomeConfig").Rows
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpItem("IncomeNameT")
            Next
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "Wage"
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = NameOT1
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = NameOT2
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = NAmeOT3
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = NameOT4
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = NameOT5
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "OT 6"
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "Absent"
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "Leave"
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "Late"
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "Early"
        Else
            ' Thai headers. Positions must match the English branch one for one, since the detail
            ' phase writes the same columns for both languages.
            ws.Cells(1, 1).value = "รหัสพนักงาน"
            ws.Cells(1, 2).value = "ชื่อ"
            ws.Cells(1, 3).value = LabelT(0)
            ws.Cells(1, 4).value = LabelT(1)
            ws.Cells(1, 5).value = LabelT(2)
            ws.Cells(1, 6).value = LabelT(3)
            ws.Cells(1, 7).value = LabelT(4)
            ws.Cells(1, 8).value = LabelT(5)
            ws.Cells(1, 9).value = "ตำแหน่ง"
            ws.Cells(1, 10).value = "กลุ่มค่าใช้จ่าย"
            ws.Cells(1, 11).value = "อัตราเงินเดือน"
            For Each DsTmpItem In IncomeConfig.Tables("IncomeConfig").Rows
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpItem("IncomeNameT")
            Next
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "วันมาทำงาน"
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = NameOT1
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = NameOT2
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = NAmeOT3
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = NameOT4
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = NameOT5
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "OT 6"
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "ขาดงาน"
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "ลาหักเงิน"
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "มาสาย"
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = "ออกก่อน"
        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''          Data
        '''''''''''''''''''''''''''''''''''''
        DataRow = 1
        ' The counter restarts at 0 because detail columns begin at column 1. DataRow stays at 1
        ' so the loop's first increment puts the first employee on row 2, under the header.
        ColNumber = 0
        obj(0) = 0
        obj(1) = 0
        obj(2) = 0

        ' This count is the progress divisor. It cannot be zero here, since an empty list already
        ' returned above.
        obj(0) = myds.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        ' The filters are rebuilt for the detail queries, and each condition now also accepts NULL
        ' in the compared column. pday_d goes into the ON clause of the income LEFT JOIN, and
        ' con_OTtd goes into the time-sheet WHERE. A month range uses the same year-plus-month
        ' text comparison as before.
        If MccMonth2.Text <> "" Then
            pday_d = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'   and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "
            con_OTtd = " and (( PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'   and PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "'  ) or PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  is null  )   "
        Else
            ' chkmonth, which only matters without a second month, matches month and year but
            ' ignores the pay and time-sheet period. The whole month is therefore covered.
            If chkmonth.Checked Then
                pday_d = "  and ( PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' or PRT_Payment.Paymonth is null )  and ( PRT_Payment.PayYear='" & ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "
                con_OTtd = "  and ( PRT_TimeSheet.TSMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' or PRT_TimeSheet.TSmonth is null )  and ( PRT_TimeSheet.TSYear='" & ccmYear.Value.Year & "' or Prt_TimeSheet.TSyear is null  )  "
            Else
                ' The default case matches one exact period within the month and year, on both the
                ' payment and time-sheet tables.
                pday_d = " and (PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' or Prt_Payment.PayPeriod is Null  )  and ( PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "
                con_OTtd = " and (PRT_TimeSheet.TSPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' or Prt_TimeSheet.TSPeriod is Null  )  and ( PRT_TimeSheet.TSMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' or Prt_TimeSheet.TSmonth is null  )  and (PRT_TimeSheet.TSYear='" & ccmYear.Value.Year & "'  or Prt_TimeSheet.TSYear is null  ) "
            End If
        End If

        ' The handler covers the whole detail loop. Any failure closes the workbook unsaved, quits
        ' Excel and rethrows the exception to the caller.
        Try
        For Each DsTmpPerson In myds.Tables("PersonCode").Rows
            ' Lets the form repaint and handle pending messages between employees, so the progress
            ' bar redraws during a long export.
            System.Windows.Forms.Application.DoEvents()
            obj(1) = obj(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' The percentage is truncated. For example, 3 of 8 employees gives Int(37.5) = 37.
                ' Once BarValue reaches BarMax, the bar and its text stop updating.
                XtraProgressBar1.BarValue = Int(obj(1) / obj(0) * 100)
                XtraProgressBar1.TextBegin = DsTmpPerson("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            ' One sheet row per employee. The counter is then set to column 1, where the person
            ' code goes. The code carries a leading apostrophe, so Excel stores it as text and
            ' keeps leading zeros such as in "00123".
            DataRow = DataRow + 1
            ColNumber = ColNumber + 1
            '''''''''
            ''Data  Detail ''
            ''''''''''
            ws.Cells(DataRow, ColNumber).value = "'" & DsTmpPerson("PersonCode")
            ColNumber = ColNumber + 1
            ' Columns 2 to 10 hold the name, the six Cmb code-and-name pairs, the position and the
            ' cost center, each pair joined by a space. The English and Thai branches must write
            ' the same number of cells.
            If stIn = "E" Then
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("InitialE") & " " & DsTmpPerson("FNameE") & " " & DsTmpPerson("LNameE")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb1Code") & " " & DsTmpPerson("Cmb1NameE")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb2Code") & " " & DsTmpPerson("Cmb2NameE")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb3Code") & " " & DsTmpPerson("Cmb3NameE")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb4Code") & " " & DsTmpPerson("Cmb4NameE")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb5Code") & " " & DsTmpPerson("Cmb5NameE")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb6Code") & " " & DsTmpPerson("Cmb6NameE")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("PositionCode") & " " & DsTmpPerson("PositionNameE")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("CostCenterCode") & " " & DsTmpPerson("CostCenterNameE")
            Else
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("InitialT") & " " & DsTmpPerson("FNAmeT") & " " & DsTmpPerson("LNAmeT")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb1Code") & " " & DsTmpPerson("Cmb1NameT")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb2Code") & " " & DsTmpPerson("Cmb2NameT")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb3Code") & " " & DsTmpPerson("Cmb3NameT")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb4Code") & " " & DsTmpPerson("Cmb4NameT")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb5Code") & " " & DsTmpPerson("Cmb5NameT")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Cmb6Code") & " " & DsTmpPerson("Cmb6NameT")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("PositionCode") & " " & DsTmpPerson("PositionNameT")
                ColNumber = ColNumber + 1
                ws.Cells(DataRow, ColNumber).value = DsTmpPerson("CostCenterCode") & " " & DsTmpPerson("CostCenterNameT")

            End If
            ' Salary goes into column 11 as the raw database value, not as text, so it stays
            ' numeric in Excel.
            ColNumber = ColNumber + 1
            ws.Cells(DataRow, ColNumber).value = DsTmpPerson("Salary")

            ' The same DataSet is reused for every employee, so its table is cleared before each
            ' fill. This keeps the previous employee's sums out of the rows read below.
            Try
                myDayspay.Tables("Excel").Clear()
            Catch ex As Exception

            End Try
            ' The query starts from PR_ConfigIncome with the same company, IncomeShow and ordering
            ' as the header query. It LEFT JOINs the payments, so every configured income yields
            ' one row even when the employee has no payment, and SumAmount is NULL in that case.
            ' The PersonID test and pday_d sit in the ON clause, not WHERE, so they limit which
            ' payments are summed without removing any income row.
            sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount  FROM   PR_ConfigIncome LEFT OUTER JOIN  PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto  and ((PRT_Payment.PersonID =  " & DsTmpPerson("PersonID") & "   OR   PRT_Payment.PersonID IS NULL)   " & pday_d & "     )          WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND (PR_ConfigIncome.IncomeShow = 1)   GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto   order by   PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto "
            dayspay.GetDataset(myDayspay, sqlStr, "Excel")
            ' The column advances for every income row, whether or not a value is written. A
            ' skipped value therefore leaves a blank cell instead of shifting later incomes left.
            For Each DsTmp In myDayspay.Tables("Excel").Rows
                ColNumber = ColNumber + 1
                pT = 0
                ' Val(x & "") turns a NULL sum into 0. Positive sums are always written, and
                ' negative sums only when chkAll is ticked; zero and NULL leave the cell blank.
                ' For example, -150 with chkAll off gives an empty cell.
                If Val(DsTmp("SumAmount") & "") > 0 Then
                    pT = Val(DsTmp("SumAmount") & "")
                    ws.Cells(DataRow, ColNumber).value = pT
                ElseIf chkAll.Checked = True And Val(DsTmp("SumAmount") & "") < 0 Then
                    pT = Val(DsTmp("SumAmount") & "")
                    ws.Cells(DataRow, ColNumber).value = pT
                Else

                End If

            Next

            ' With chkmonth, the time sheet is summed per PersonID, TSYear and TSMonth, covering
            ' every period in the month. Otherwise TSPeriod is also grouped, so each period is its
            ' own row. Only the first returned row is read below.
            If chkmonth.Checked Then
                sqlStr = "SELECT     SUM(WorkD) AS Workd, SUM(WorkH) AS WorkH, SUM(WorkM) AS WorkM, SUM(WorkB) AS WorkB, SUM(WorkHoliday) AS WorkHoliday, " &
                         "                      SUM(HolidayPay) AS HolidayPay, SUM(HolidayNoPay) AS HolidayNoPay, SUM(AbsentD) AS AbsentD, SUM(AbsentH) AS AbsentH, SUM(AbsentM) " &
                         "                      AS AbsentM, SUM(AbsentB) AS AbsentB, SUM(WorkDec) AS WorkDec, SUM(LeaveDD) AS LeaveDD, SUM(LeaveDH) AS LeaveDH, SUM(LeaveDM) " &
                         "                      AS LeaveDM, SUM(LeaveDB) AS LeaveDB, SUM(LeaveID) AS LeaveID, SUM(LeaveIH) AS LeaveIH, SUM(LeaveIM) AS LeaveIM, SUM(LeaveIB) " &
                         "                      AS LeaveIB, SUM(EarlyH) AS EarlyH, SUM(EarlyM) AS EarlyM, SUM(EarlyB) AS EarlyB, SUM(OT1N_H) AS OT1N_H, SUM(OT1N_M) AS OT1N_M, " &
                         "                      SUM(OT1N_B) AS OT1N_B, SUM(OT2N_H) AS OT2N_H, SUM(OT2N_M) AS OT2N_M, SUM(OT2N_B) AS OT2N_B, SUM(OT3N_H) AS OT3N_H, " &
                         "                      SUM(OT3N_M) AS OT3N_M, SUM(OT3N_B) AS OT3N_B, SUM(OT4N_H) AS OT4N_H, SUM(OT4N_M) AS OT4N_M, SUM(OT4N_B) AS OT4N_B, " &
                         "                      SUM(OT5N_H) AS OT5N_H, SUM(OT5N_M) AS OT5N_M, SUM(OT5N_B) AS OT5N_B, SUM(OT1WH_H) AS OT1WH_H, SUM(OT1WH_M) AS OT1WH_M, " &
                         "                      SUM(OT1WH_B) AS OT1WH_B, SUM(OT2WH_H) AS OT2WH_H, SUM(OT2WH_M) AS OT2WH_M, SUM(OT2WH_B) AS OT2WH_B, SUM(OT3WH_H) " &
                         "                      AS OT3WH_H, SUM(OT3WH_M) AS OT3WH_M, SUM(OT3WH_B) AS OT3WH_B, SUM(OT4WH_H) AS OT4WH_H, SUM(OT4WH_M) AS OT4WH_M, " &
                         "                      SUM(OT4WH_B) AS OT4WH_B, SUM(OT5WH_H) AS OT5WH_H, SUM(OT5WH_M) AS OT5WH_M, SUM(OT5WH_B) AS OT5WH_B, SUM(OT1H_H) " &
                         "                      AS OT1H_H, SUM(OT1H_M) AS OT1H_M, SUM(OT1H_B) AS OT1H_B, SUM(OT2H_H) AS OT2H_H, SUM(OT2H_M) AS OT2H_M, SUM(OT2H_B) " &
                         "                      AS OT2H_B, SUM(OT3H_H) AS OT3H_H, SUM(OT3H_M) AS OT3H_M, SUM(OT3H_B) AS OT3H_B, SUM(OT4H_H) AS OT4H_H, SUM(OT4H_M) " &
                         "                      AS OT4H_M, SUM(OT4H_B) AS OT4H_B, SUM(OT5H_H) AS OT5H_H, SUM(OT5H_M) AS OT5H_M, SUM(OT5H_B) AS OT5H_B, SUM(ShiftN) AS ShiftN, " &
                         "                      SUM(FoodN) AS FoodN, SUM(ShiftOT) AS ShiftOT, SUM(FoodOT) AS FoodOT, SUM(ShiftOVOT) AS ShiftOVOT, SUM(FoodOVOT) AS FoodOVOT, " &
                         "                      SUM(Special1) AS Special1, SUM(Special2) AS Special2, SUM(Special3) AS Special3, SUM(Special4) AS Special4, SUM(OT6N_H) AS OT6N_H, " &
                         "                      SUM(OT6N_M) AS OT6N_M, SUM(OT6N_B) AS OT6N_B, SUM(OT6WH_H) AS OT6WH_H, SUM(OT6WH_M) AS OT6WH_M, SUM(OT6WH_B) " &
                         "                      AS OT6WH_B, SUM(OT6H_H) AS OT6H_H, SUM(OT6H_M) AS OT6H_M, SUM(OT6H_B) AS OT6H_B, SUM(LateH) AS LateH, SUM(LateM) AS LateM, " &
                         "                      SUM(LateB) AS LateB, SUM(OT1H) AS OT1H, SUM(OT1M) AS OT1M, SUM(OT1B) AS OT1B, SUM(OT2H) AS OT2H, SUM(OT2M) AS OT2M, SUM(OT2B) " &
                         "                      AS OT2B, SUM(OT3H) AS OT3H, SUM(OT3M) AS OT3M, SUM(OT3B) AS OT3B, SUM(OT4H) AS OT4H, SUM(OT4M) AS OT4M, SUM(OT4B) AS OT4B, " &
                         "                      SUM(OT5H) AS OT5H, SUM(OT5M) AS OT5M, SUM(OT5B) AS OT5B, SUM(OT6H) AS OT6H, SUM(OT6M) AS OT6M, SUM(OT6B) AS OT6B, " &
                         "                      SUM(OTTDK_03H) AS OTTDK_03H, SUM(OTTDK_03M) AS OTTDK_03M, SUM(OTTDK_05H) AS OTTDK_05H, SUM(OTTDK_05M) AS OTTDK_05M, " &
                         "                      (SUM(WorkD) * 60) + SUM(WorkH) + (SUM(WorkM) / 60) AS WORK, (SUM(OT1H) * 60) + (SUM(OT1M)) AS OT1, (SUM(OT2H) * 60) + (SUM(OT2M)) AS OT2, " &
                         "                      (SUM(OT3H) * 60) + (SUM(OT3M)) AS OT3, (SUM(OT4H) * 60) + (SUM(OT4M)) AS OT4, (SUM(OT5H) * 60) + (SUM(OT5M)) AS OT5, PersonID, TSYear,  " &
                         "           TSMonth    FROM  PRT_TimeSheet  Where PRT_TimeSheet.PersonID =  " & DsTmpPerson("PersonID") & " " & con_OTtd & "  GROUP BY PersonID, TSYear, TSMonth "
            Else
                sqlStr = "SELECT     SUM(WorkD) AS Workd, SUM(WorkH) AS WorkH, SUM(WorkM) AS WorkM, SUM(WorkB) AS WorkB, SUM(WorkHoliday) AS WorkHoliday, " &
                         "                      SUM(HolidayPay) AS HolidayPay, SUM(HolidayNoPay) AS HolidayNoPay, SUM(AbsentD) AS AbsentD, SUM(AbsentH) AS AbsentH, SUM(AbsentM) " &
                         "                      AS AbsentM, SUM(AbsentB) AS AbsentB, SUM(WorkDec) AS WorkDec, SUM(LeaveDD) AS LeaveDD, SUM(LeaveDH) AS LeaveDH, SUM(LeaveDM) " &
                         "                      AS LeaveDM, SUM(LeaveDB) AS LeaveDB, SUM(LeaveID) AS LeaveID, SUM(LeaveIH) AS LeaveIH, SUM(LeaveIM) AS LeaveIM, SUM(LeaveIB) " &
                         "                      AS LeaveIB, SUM(EarlyH) AS EarlyH, SUM(EarlyM) AS EarlyM, SUM(EarlyB) AS EarlyB, SUM(OT1N_H) AS OT1N_H, SUM(OT1N_M) AS OT1N_M, " &
                         "                      SUM(OT1N_B) AS OT1N_B, SUM(OT2N_H) AS OT2N_H, SUM(OT2N_M) AS OT2N_M, SUM(OT2N_B) AS OT2N_B, SUM(OT3N_H) AS OT3N_H, " &
                         "                      SUM(OT3N_M) AS OT3N_M, SUM(OT3N_B) AS OT3N_B, SUM(OT4N_H) AS OT4N_H, SUM(OT4N_M) AS OT4N_M, SUM(OT4N_B) AS OT4N_B, " &
                         "                      SUM(OT5N_H) AS OT5N_H, SUM(OT5N_M) AS OT5N_M, SUM(OT5N_B) AS OT5N_B, SUM(OT1WH_H) AS OT1WH_H, SUM(OT1WH_M) AS OT1WH_M, " &
                         "                      SUM(OT1WH_B) AS OT1WH_B, SUM(OT2WH_H) AS OT2WH_H, SUM(OT2WH_M) AS OT2WH_M, SUM(OT2WH_B) AS OT2WH_B, SUM(OT3WH_H) " &
                         "                      AS OT3WH_H, SUM(OT3WH_M) AS OT3WH_M, SUM(OT3WH_B) AS OT3WH_B, SUM(OT4WH_H) AS OT4WH_H, SUM(OT4WH_M) AS OT4WH_M, " &
                         "                      SUM(OT4WH_B) AS OT4WH_B, SUM(OT5WH_H) AS OT5WH_H, SUM(OT5WH_M) AS OT5WH_M, SUM(OT5WH_B) AS OT5WH_B, SUM(OT1H_H) " &
                         "                      AS OT1H_H, SUM(OT1H_M) AS OT1H_M, SUM(OT1H_B) AS OT1H_B, SUM(OT2H_H) AS OT2H_H, SUM(OT2H_M) AS OT2H_M, SUM(OT2H_B) " &
                         "                      AS OT2H_B, SUM(OT3H_H) AS OT3H_H, SUM(OT3H_M) AS OT3H_M, SUM(OT3H_B) AS OT3H_B, SUM(OT4H_H) AS OT4H_H, SUM(OT4H_M) " &
                         "                      AS OT4H_M, SUM(OT4H_B) AS OT4H_B, SUM(OT5H_H) AS OT5H_H, SUM(OT5H_M) AS OT5H_M, SUM(OT5H_B) AS OT5H_B, SUM(ShiftN) AS ShiftN, " &
                         "                      SUM(FoodN) AS FoodN, SUM(ShiftOT) AS ShiftOT, SUM(FoodOT) AS FoodOT, SUM(ShiftOVOT) AS ShiftOVOT, SUM(FoodOVOT) AS FoodOVOT, " &
                         "                      SUM(Special1) AS Special1, SUM(Special2) AS Special2, SUM(Special3) AS Special3, SUM(Special4) AS Special4, SUM(OT6N_H) AS OT6N_H, " &
                         "                      SUM(OT6N_M) AS OT6N_M, SUM(OT6N_B) AS OT6N_B, SUM(OT6WH_H) AS OT6WH_H, SUM(OT6WH_M) AS OT6WH_M, SUM(OT6WH_B) " &
                         "                      AS OT6WH_B, SUM(OT6H_H) AS OT6H_H, SUM(OT6H_M) AS OT6H_M, SUM(OT6H_B) AS OT6H_B, SUM(LateH) AS LateH, SUM(LateM) AS LateM, " &
                         "                      SUM(LateB) AS LateB, SUM(OT1H) AS OT1H, SUM(OT1M) AS OT1M, SUM(OT1B) AS OT1B, SUM(OT2H) AS OT2H, SUM(OT2M) AS OT2M, SUM(OT2B) " &
                         "                      AS OT2B, SUM(OT3H) AS OT3H, SUM(OT3M) AS OT3M, SUM(OT3B) AS OT3B, SUM(OT4H) AS OT4H, SUM(OT4M) AS OT4M, SUM(OT4B) AS OT4B, " &
                         "                      SUM(OT5H) AS OT5H, SUM(OT5M) AS OT5M, SUM(OT5B) AS OT5B, SUM(OT6H) AS OT6H, SUM(OT6M) AS OT6M, SUM(OT6B) AS OT6B, " &
                         "                      SUM(OTTDK_03H) AS OTTDK_03H, SUM(OTTDK_03M) AS OTTDK_03M, SUM(OTTDK_05H) AS OTTDK_05H, SUM(OTTDK_05M) AS OTTDK_05M, " &
                         "                      (SUM(WorkD) * 60) + SUM(WorkH) + (SUM(WorkM) / 60) AS WORK, (SUM(OT1H) * 60) + (SUM(OT1M)) AS OT1, (SUM(OT2H) * 60) + (SUM(OT2M)) AS OT2, " &
                         "                      (SUM(OT3H) * 60) + (SUM(OT3M)) AS OT3, (SUM(OT4H) * 60) + (SUM(OT4M)) AS OT4, (SUM(OT5H) * 60) + (SUM(OT5M)) AS OT5, PersonID, TSYear,  " &
                         "           TSMonth , TSPeriod    FROM  PRT_TimeSheet  Where PRT_TimeSheet.PersonID =  " & DsTmpPerson("PersonID") & " " & con_OTtd & "  GROUP BY PersonID, TSYear, TSMonth, TSPeriod "
            End If
            ' A month range is summed into a single row.
            If MccMonth2.Text <> "" Then
                ' Each month's grouped row is summed again into one total. An aggregate without
                ' GROUP BY returns one all-NULL row even on empty input. HAVING COUNT(*) > 0
                ' suppresses that row, so "no time sheet" still means zero rows. The outer query
                ' re-sums only the columns read below, so any new cell field must be added here as
                ' well.
                sqlStr = "SELECT SUM(Workd) AS Workd, SUM(HolidayPay) AS HolidayPay, SUM(WorkHoliday) AS WorkHoliday, SUM(WorkH) AS WorkH, SUM(WorkM) AS WorkM, " &
                         " SUM(OT1H) AS OT1H, SUM(OT1M) AS OT1M, SUM(OT2H) AS OT2H, SUM(OT2M) AS OT2M, SUM(OT3H) AS OT3H, SUM(OT3M) AS OT3M, " &
                         " SUM(OT4H) AS OT4H, SUM(OT4M) AS OT4M, SUM(OT5H) AS OT5H, SUM(OT5M) AS OT5M, SUM(OT6H) AS OT6H, SUM(OT6M) AS OT6M, " &
                         " SUM(AbsentD) AS AbsentD, SUM(AbsentH) AS AbsentH, SUM(AbsentM) AS AbsentM, SUM(LeaveDD) AS LeaveDD, SUM(LeaveDH) AS LeaveDH, SUM(LeaveDM) AS LeaveDM, " &
                         " SUM(LateH) AS LateH, SUM(LateM) AS LateM, SUM(EarlyH) AS EarlyH, SUM(EarlyM) AS EarlyM " &
                         " FROM (" & sqlStr & ") AS TSRange HAVING COUNT(*) > 0 "
            End If
            ' Cleared for the same reason as the income table: the DataSet is shared by every
            ' iteration.
            Try
                myDatatime.Tables("TS").Clear()

            Catch ex As Exception

            End Try
            dayspayOt.GetDataset(myDatatime, sqlStr, "TS")
            ' With no time-sheet row, all eleven time columns stay blank. The counter reset at the
            ' end of the iteration keeps the next employee aligned.
            If myDatatime.Tables("TS").Rows.Count > 0 Then
                ColNumber = ColNumber + 1
                ' Take Workd 20, HolidayPay 2, WorkHoliday 1, WorkH 3 and Workm 30. Because +
                ' binds tighter than &, the days are added numerically first. Type "D" gives "22 -
                ' 3 : 30", other types give "20(3) - 3 : 30", and with ChkHoliday unticked the
                ' result is "20 - 3 : 30". The apostrophe stops Excel from reading the text as a
                ' time.
                If ChkHoliday.Checked Then
                    If DsTmpPerson("TypeProcessSalary") = "D" Then
                        str = "'" & myDatatime.Tables("TS").Rows(0)("Workd") + myDatatime.Tables("TS").Rows(0)("HolidayPay") & " - " & myDatatime.Tables("TS").Rows(0)("WorkH") & " : " & myDatatime.Tables("TS").Rows(0)("Workm")
                    Else
                        str = "'" & myDatatime.Tables("TS").Rows(0)("Workd") & "(" & myDatatime.Tables("TS").Rows(0)("HolidayPay") + myDatatime.Tables("TS").Rows(0)("WorkHoliday") & ") - " & myDatatime.Tables("TS").Rows(0)("WorkH") & " : " & myDatatime.Tables("TS").Rows(0)("Workm")
                    End If
                Else
                    str = "'" & myDatatime.Tables("TS").Rows(0)("Workd") & " - " & myDatatime.Tables("TS").Rows(0)("WorkH") & " : " & myDatatime.Tables("TS").Rows(0)("Workm")
                End If

                ws.Cells(DataRow, ColNumber).value = str
                ColNumber = ColNumber + 1
                ' The six OT columns each show hours and minutes for one OT level. For example,
                ' OT1H 2 and OT1M 15 give "2 :  15".
                str = "'" & myDatatime.Tables("TS").Rows(0)("OT1H") & " :  " & myDatatime.Tables("TS").Rows(0)("OT1M")
                ws.Cells(DataRow, ColNumber).value = str
                ColNumber = ColNumber + 1
                str = "'" & myDatatime.Tables("TS").Rows(0)("OT2H") & " :  " & myDatatime.Tables("TS").Rows(0)("OT2M")
                ws.Cells(DataRow, ColNumber).value = str
                ColNumber = ColNumber + 1
                str = "'" & myDatatime.Tables("TS").Rows(0)("OT3H") & " :  " & myDatatime.Tables("TS").Rows(0)("OT3M")
                ws.Cells(DataRow, ColNumber).value = str
                ColNumber = ColNumber + 1
                str = "'" & myDatatime.Tables("TS").Rows(0)("OT4H") & " :  " & myDatatime.Tables("TS").Rows(0)("OT4M")
                ws.Cells(DataRow, ColNumber).value = str
                ColNumber = ColNumber + 1
                str = "'" & myDatatime.Tables("TS").Rows(0)("OT5H") & " :  " & myDatatime.Tables("TS").Rows(0)("OT5M")
                ws.Cells(DataRow, ColNumber).value = str
                ColNumber = ColNumber + 1
                str = "'" & myDatatime.Tables("TS").Rows(0)("OT6H") & " :  " & myDatatime.Tables("TS").Rows(0)("OT6M")
                ws.Cells(DataRow, ColNumber).value = str
                ColNumber = ColNumber + 1
                ' Absence and deductible leave are written as days - hours : minutes. The late and
                ' early columns that follow use hours : minutes only.
                str = "'" & myDatatime.Tables("TS").Rows(0)("AbsentD") & " -  " & myDatatime.Tables("TS").Rows(0)("AbsentH") & " :  " & myDatatime.Tables("TS").Rows(0)("AbsentM")
                ws.Cells(DataRow, ColNumber).value = str
                ColNumber = ColNumber + 1
                str = "'" & myDatatime.Tables("TS").Rows(0)("LeaveDD") & " -  " & myDatatime.Tables("TS").Rows(0)("LeaveDH") & " :  " & myDatatime.Tables("TS").Rows(0)("LeaveDM")
                ws.Cells(DataRow, ColNumber).value = str
                ColNumber = ColNumber + 1
                str = "'" & myDatatime.Tables("TS").Rows(0)("LateH") & " :  " & myDatatime.Tables("TS").Rows(0)("LateM")
                ws.Cells(DataRow, ColNumber).value = str
                ColNumber = ColNumber + 1
                str = "'" & myDatatime.Tables("TS").Rows(0)("EarlyH") & " :  " & myDatatime.Tables("TS").Rows(0)("EarlyM")
                ws.Cells(DataRow, ColNumber).value = str

            End If

            ' Resetting per employee starts every sheet row at column 1. This holds whether or not
            ' the time-sheet block ran.
            ColNumber = 0

        Next

        ' Hidden only after the loop completes; the error path leaves the bar's state as it was.
        XtraProgressBar1.Visible = False
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace once the unsaved
            ' workbook is closed and Excel has quit.
            wb.Close(False)
            xlsApp.Quit()
            Throw
        End Try

        ' Excel becomes visible only after every row is written. The workbook is not saved by this
        ' code, so the user decides whether to keep it.
        xlsApp.Visible = True

    End Sub

End Class
