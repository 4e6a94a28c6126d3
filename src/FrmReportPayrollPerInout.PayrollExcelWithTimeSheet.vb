' Builds an Excel sheet with one row per employee, showing six organisation units, position, cost
' centre, salary, summed amounts for each shown income item and time-sheet totals for a chosen
' month range. ExportExcel_PayrollReport3 first loads the employee list and the list of shown
' income items, writes a header row, then runs two further queries for each employee: one for
' income sums and one for time-sheet sums. GetName fills the OT heading fields, so it runs before
' the headers are written. The first radio button choice picks English or Thai columns throughout.
' Option Compare Text makes string tests such as NameCheck = "E" ignore case.
Option Compare Text
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Uses four DataSet/Mydata pairs, each feeding one named table. The column written by each
    ''' step depends on the running counter iCol, so the header order and the row order have to stay
    ''' in step.
    ''' </summary>
    Private Sub ExportExcel_PayrollReport3()

        ' Req receives the employee list ("PersonCode"), PersonDs the income items
        ' ("IncomeConfig"), PayMoneyDs one employee's income sums ("Excel") and TSDs one
        ' employee's time-sheet sums ("TS").
        Dim Req As System.Data.DataSet = New System.Data.DataSet
        Dim MyDataReq As Mydata = New Mydata(adoConn)
        Dim TSDs As System.Data.DataSet = New System.Data.DataSet
        Dim MyDataTSD As Mydata = New Mydata(adoConn)
        Dim PayMoneyDs As System.Data.DataSet = New System.Data.DataSet
        Dim MyDataPayM As Mydata = New Mydata(adoConn)
        Dim PersonDs As System.Data.DataSet = New System.Data.DataSet
        Dim MyDataPerson As Mydata = New Mydata(adoConn)

        Dim PayMoneyDr, hdr, StatusDs As System.Data.DataRow
        Dim PersonDvs, IncomeDvs, PMDVs As System.Data.DataView

        Dim iRowsPerson As Integer
        Dim RowCountDatasource, iCol As Integer
        Dim IncomeSum As Double

        ' Excel starts as soon as this declaration runs. Every exit therefore deals with it: the
        ' no-data branch quits it, the Catch quits it, and the success path hands it to the user
        ' as a visible window.
        Dim xlApp As New Excel.Application()
        Dim rangeleak As Excel.Range
        Dim xlWorkBook As Excel.Workbook
        Dim xlWorkSheet As Excel.Worksheet

        ' iMax(0) holds the employee count and iMax(1) the number processed so far. Together they
        ' drive the progress percentage.
        Dim iMax(2) As Long

        ' strSql is reused later as the text written into each time-sheet cell. strTsYM and
        ' strTsYM1 hold the period filters that are spliced into the queries.
        Dim strSql, strSql3, strSqlY As String
        Dim strTsYM, GroupOrder, strWhere, strTsYM1 As String

        Dim X1 As Integer

        Dim NameCheck As String

        Try
        ' "E" selects English headings and name columns. Any other choice gives "T", the Thai
        ' ones.
        if RadioButton2.Checked = True Then
            NameCheck = "E"
        Else
            NameCheck = "T"
        End If

        ' Each slot receives the sort expression for one group dropdown. An empty result means no
        ' sorting at that level.
        GroupOrderby(1) = _getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group1")))
        GroupOrderby(2) = _getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group2")))
        GroupOrderby(3) = _getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group3")))

        ' Joins the non-empty levels with commas. For example, level 1 "A", level 2 "" and level 3
        ' "C" give "A,C".
        GroupOrder = GroupOrderby(1)

        If GroupOrderby(2) <> "" Then
            GroupOrder = GroupOrder & "," & GroupOrderby(2) & ""
        End If

        If GroupOrderby(3) <> "" Then
            GroupOrder = GroupOrder & "," & GroupOrderby(3) & ""
        End If
        ' Strips the leading commas left when level 1 is empty. For example, levels "", "B" and ""
        ' give ",B" and then "B".
        GroupOrder = GroupOrder.TrimStart(","c)

        ' PersonCode is always the last sort key, so employees with equal group values come out in
        ' code order. Slot 1 is overwritten with the whole ORDER BY clause, and that is the form
        ' the employee query appends.
        If GroupOrder <> "" Then
            GroupOrderby(1) = " Order by  " & GroupOrder & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        ' Must run before the header row so that NameOT1 to NameOT5 hold their OT headings.
        Call GetName()

        If MccMonth2.Text <> "" Then
            ' Compares the concatenated year and month text against year plus a two-digit month.
            ' For example, year 2024 with months 3 to 5 gives '202403' to '202405'. Padding "3" to
            ' "03" keeps text order equal to month order. If the second month box is empty,
            ' strTsYM stays empty and no period filter applies.
            strTsYM = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        Else
        End If

        ' The WHERE pieces are joined with no separator, so each filter piece brings its own
        ' leading "and". strTsYM shows this pattern.
        Wh = _Wh()

        If NameCheck = "E" Then
            ' The INNER JOINs to PRT_Payment and PR_ConfigIncome mean only employees with a
            ' payment row that passes the filter are listed. DISTINCT collapses their many payment
            ' rows to one row per employee. The LEFT JOINs keep employees who lack a unit,
            ' position or cost centre; those columns come back NULL.
            sqlStr = " SELECT DISTINCT  PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                     " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                     "                      PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                     "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, " & _
                     "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE   ," & _
                     "    PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2," & _
                     "   PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ," & _
                     "   PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ," & _
                     "   PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ," & _
                     "   PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ," & _
                     "   PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6 ," & _
                     "COM_Company.Company_NameT" & _
            " FROM         PRT_DataPay INNER JOIN" & _
                     "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                     "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                     "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                     "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                     "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                     "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                     "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                     "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                     "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                     "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                     "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
            " Where " & WhereUser & WhereCompany & strTsYM & Wh & strSql3 & strTsYM1 & strSqlY & _
            "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        Else
            ' Same joins and filters as the English query; only the name columns differ. The row
            ' loop reads these T columns when NameCheck is not "E", so the two queries must change
            ' together.
            sqlStr = " SELECT DISTINCT  PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                     " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                     "                      PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                     "                      PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, " & _
                     "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT  ," & _
                     "    PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2," & _
                     "   PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ," & _
                     "   PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ," & _
                     "   PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ," & _
                     "   PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ," & _
                     "   PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ," & _
                     "COM_Company.Company_NameT" & _
            " FROM         PRT_DataPay INNER JOIN" & _
                     "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                     "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                     "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                     "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                     "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                     "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                     "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                     "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                     "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                     "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                     "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                     "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
            " Where " & WhereUser & WhereCompany & strTsYM & Wh & strSql3 & strTsYM1 & strSqlY & _
            "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        End If

        ' On a fresh DataSet the table lookup returns Nothing, so Clear throws and the empty Catch
        ' swallows it. The call only empties rows when the table already exists.
        Try
            Req.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        MyDataReq.[GetDataset](Req, sqlStr, "PersonCode")

        ' The filter (IncomeShow = 1 for this company) and the IncomeType, IncomeID order fix the
        ' income heading columns. The per-employee sum query uses the same filter and leading sort
        ' keys, so the nth sum lands under the nth heading.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "

        Try
            PersonDs.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try

        MyDataPerson.[GetDataset](PersonDs, sqlStr, "IncomeConfig")

        ' Writes into the sheet named sheet1 of a newly added, unsaved workbook.
        xlWorkBook = xlApp.Workbooks.Add
        xlWorkSheet = xlWorkBook.Worksheets("sheet1")

        RowCountDatasource = Req.Tables("PersonCode").Rows.Count

        ' With no employees, shows a message, closes the workbook without saving and quits Excel.
        ' The progress bar is never shown in this case.
        If RowCountDatasource = 0 Then

            MsgBox("ไม่มีข้อมูลส่งออก")
            xlWorkBook.Close(False)
            xlApp.Quit()
        Else

            ' Cells(row, col) on a range counts from its top-left cell A1 and may reach past the
            ' range. The row and column numbers used below are therefore plain sheet positions,
            ' for example Cells(2, 12) is L2. The AZ bound does not limit what gets written.
            rangeleak = xlWorkSheet.Range("A1", "AZ" & RowCountDatasource)

            ' Row 1 is the header row. Columns 1 to 11 hold fixed headings, so income headings
            ' start at column 12.
            iRowsPerson = 1
            iCol = 11

            If NameCheck = "E" Then
                ' The fixed headings are code, name, the six LabelE entries over the Cmb1 to Cmb6
                ' columns, position, cost centre and salary. This is the same order the row loop
                ' writes them in.
                rangeleak.Cells(1, 1).value = "Employee Code"
                rangeleak.Cells(1, 2).value = "Name-SurName"
                rangeleak.Cells(1, 3).value = LabelE(0)
                rangeleak.Cells(1, 4).value = LabelE(1)
                rangeleak.Cells(1, 5).value = LabelE(2)
                rangeleak.Cells(1, 6).value = LabelE(3)
                rangeleak.Cells(1, 7).value = LabelE(4)
                rangeleak.Cells(1, 8).value = LabelE(5)
                rangeleak.Cells(1, 9).value = "Position"
                rangeleak.Cells(1, 10).value = "Cost - Center"
                rangeleak.Cells(1, 11).value = "Salary"
            Else
                rangeleak.Cells(1, 1).value = "รหัสพนักงาน"
                rangeleak.Cells(1, 2).value = "ชื่อ"
                rangeleak.Cells(1, 3).value = LabelT(0)
                rangeleak.Cells(1, 4).value = LabelT(1)
                rangeleak.Cells(1, 5).value = LabelT(2)
                rangeleak.Cells(1, 6).value = LabelT(3)
                rangeleak.Cells(1, 7).value = LabelT(4)
                rangeleak.Cells(1, 8).value = LabelT(5)
                rangeleak.Cells(1, 9).value = "ตำแหน่ง"
                rangeleak.Cells(1, 10).value = "กลุ่มค่าใช้จ่าย"
                rangeleak.Cells(1, 11).value = "อัตราเงินเดือน"
            End If

            ' Each shown income item gets the next column. For example, five items fill columns 12
            ' to 16.
            For Each PayMoneyDr In PersonDs.Tables("IncomeConfig").Rows
                iCol = iCol + 1

                If NameCheck = "E" Then
                    rangeleak.Cells(iRowsPerson, iCol).value = PayMoneyDr("IncomeNameE")
                Else
                    rangeleak.Cells(iRowsPerson, iCol).value = PayMoneyDr("IncomeNameT")
                End If


            Next
            ' Eleven time-sheet headings follow the income items. With five items they fill
            ' columns 17 (work) to 27 (early), in the order the time-sheet cells are written
            ' below.
            iCol = iCol + 1

            If NameCheck = "E" Then
                rangeleak.Cells(iRowsPerson, iCol).value = "Wage"
                iCol = iCol + 1
                ' NameOT1 to NameOT5 come from GetName and stay Nothing, giving a blank heading,
                ' if no company setting row was found. The sixth OT heading is fixed text.
                rangeleak.Cells(iRowsPerson, iCol).value = NameOT1
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = NameOT2
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = NAmeOT3
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = NameOT4
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = NameOT5
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = "OT 6"
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = "Absent"
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = "Leave"
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = "Late"
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = "Early"
            Else
                rangeleak.Cells(iRowsPerson, iCol).value = "วันมาทำงาน"
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = NameOT1
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = NameOT2
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = NAmeOT3
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = NameOT4
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = NameOT5
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = "OT 6"
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = "ขาดงาน"
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = "ลาหักเงิน"
                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = "มาสาย"

                iCol = iCol + 1
                rangeleak.Cells(iRowsPerson, iCol).value = "ออกก่อน"
            End If

            ' iRowsPerson is bumped before each employee is written, so the first employee lands
            ' on row 2. iCol is bumped before every cell, so column 1 comes first.
            iRowsPerson = 1
            iCol = 0

            iMax(0) = 0
            iMax(1) = 0
            iMax(2) = 0

            ' Cannot be zero here because the empty case was handled above, so the percentage
            ' division is defined.
            iMax(0) = Req.Tables("PersonCode").Rows.Count

            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            If MccMonth2.Text <> "" Then
                ' Rebuilt only after the employee query has used the narrower form. This version
                ' also accepts a NULL period. In the sum query it sits inside the LEFT JOIN's ON
                ' clause, so it filters payments without removing income items.
                strTsYM = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'   and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "
            Else
            End If


            'TSYear,TSMonth,TSPeriod
            If MccMonth2.Text <> "" Then
                ' The matching filter for time-sheet periods. It is assigned only here, so the
                ' employee query above received strTsYM1 as an empty string.
                strTsYM1 = " and (( PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'   and PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "'  ) or PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth  is null  )   "
            Else
            End If


            For Each hdr In Req.Tables("PersonCode").Rows
                ' Lets the form repaint the progress bar during the long run of queries and Excel
                ' calls. Other UI events can also run while the export is in progress.
                Application.DoEvents()
                iMax(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Int truncates the percentage. For example, employee 7 of 40 gives 17.5,
                    ' which becomes 17.
                    XtraProgressBar1.BarValue = Int(iMax(1) / iMax(0) * 100)
                    XtraProgressBar1.TextBegin = hdr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                iRowsPerson += 1
                iCol = iCol + 1
                ' The leading apostrophe makes Excel keep the code as text, so "00123" does not
                ' become 123.
                rangeleak.Cells(iRowsPerson, iCol).value = "'" & hdr("PersonCode")
                iCol = iCol + 1
                If NameCheck = "E" Then
                    ' A NULL column concatenates as empty text. A missing unit or cost centre
                    ' therefore shows as a lone space, not as an error.
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("FNameE") & " " & hdr("LNameE")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb1Code") & " " & hdr("Cmb1NameE")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb2Code") & " " & hdr("Cmb2NameE")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb3Code") & " " & hdr("Cmb3NameE")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb4Code") & " " & hdr("Cmb4NameE")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb5Code") & " " & hdr("Cmb5NameE")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb6Code") & " " & hdr("Cmb6NameE")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("PositionCode") & " " & hdr("PositionNameE")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("CostCenterCode") & " " & hdr("CostCenterNameE")

                Else
                    ' DataRow column lookup ignores case when unambiguous, so "FNAmeT" finds
                    ' FnameT.
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("FNAmeT") & " " & hdr("LNAmeT")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb1Code") & " " & hdr("Cmb1NameT")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb2Code") & " " & hdr("Cmb2NameT")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb3Code") & " " & hdr("Cmb3NameT")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb4Code") & " " & hdr("Cmb4NameT")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb5Code") & " " & hdr("Cmb5NameT")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("Cmb6Code") & " " & hdr("Cmb6NameT")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("PositionCode") & " " & hdr("PositionNameT")
                    iCol = iCol + 1
                    rangeleak.Cells(iRowsPerson, iCol).value = hdr("CostCenterCode") & " " & hdr("CostCenterNameT")
                End If

                iCol = iCol + 1
                ' Column 11, under the salary heading. The raw value is written as is.
                rangeleak.Cells(iRowsPerson, iCol).value = hdr("Salary")

                ' Throws and is swallowed for the first employee. For each later employee it
                ' empties the previous employee's sums before the reload.
                Try
                    PayMoneyDs.Tables("Excel").Clear()
                Catch ex As Exception
                End Try

                ' PR_ConfigIncome is the left side, and the employee and period tests sit in the
                ' ON clause. So every shown income item yields one grouped row, and items with no
                ' matching payment get a NULL SumAmount. This keeps the row count and order equal
                ' to the income headings.
                sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   " & _
                         "PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount  " & _
                         "FROM   PR_ConfigIncome LEFT OUTER JOIN " & _
                         " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto  " & _
                         "and ((PRT_Payment.PersonID =  " & hdr("PersonID") & _
                         "   OR   PRT_Payment.PersonID IS NULL)   " & strTsYM & _
                         "     )          " & _
                         "WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)   " & _
                         "GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   " & _
                         "PR_ConfigIncome.IncomeAuto   order by   PR_ConfigIncome.IncomeType, " & _
                         "PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto "
                MyDataPayM.[GetDataset](PayMoneyDs, sqlStr, "Excel")

                ' Walks the sums in heading order, one column each.
                For Each PayMoneyDr In PayMoneyDs.Tables("Excel").Rows
                    iCol = iCol + 1
                    IncomeSum = 0
                    ' Only non-zero sums are written. Zero or NULL sums leave the cell blank, but
                    ' iCol still advances, so later columns stay aligned. Appending "" turns
                    ' DBNull into "", which Val reads as 0.
                    If Val(PayMoneyDr("SumAmount") & "") <> 0 Then
                        ' Val reads the text form of the sum. For example, 1500.5 is written as
                        ' the number 1500.5.
                        IncomeSum = Val(PayMoneyDr("SumAmount") & "")
                        rangeleak.Cells(iRowsPerson, iCol).value = IncomeSum
                    End If
                Next

                ' Grouping by PersonID gives one row with the totals of every period in the range,
                ' which the cells written below read from Rows(0).
                sqlStr = "SELECT     SUM(WorkD) AS Workd, SUM(WorkH) AS WorkH, SUM(WorkM) AS WorkM, SUM(WorkB) AS WorkB, SUM(WorkHoliday) AS WorkHoliday, " & _
                         "                      SUM(HolidayPay) AS HolidayPay, SUM(HolidayNoPay) AS HolidayNoPay, SUM(AbsentD) AS AbsentD, SUM(AbsentH) AS AbsentH, SUM(AbsentM) " & _
                         "                      AS AbsentM, SUM(AbsentB) AS AbsentB, SUM(WorkDec) AS WorkDec, SUM(LeaveDD) AS LeaveDD, SUM(LeaveDH) AS LeaveDH, SUM(LeaveDM) " & _
                         "                      AS LeaveDM, SUM(LeaveDB) AS LeaveDB, SUM(LeaveID) AS LeaveID, SUM(LeaveIH) AS LeaveIH, SUM(LeaveIM) AS LeaveIM, SUM(LeaveIB) " & _
                         "                      AS LeaveIB, SUM(EarlyH) AS EarlyH, SUM(EarlyM) AS EarlyM, SUM(EarlyB) AS EarlyB, SUM(OT1N_H) AS OT1N_H, SUM(OT1N_M) AS OT1N_M, " & _
                         "                      SUM(OT1N_B) AS OT1N_B, SUM(OT2N_H) AS OT2N_H, SUM(OT2N_M) AS OT2N_M, SUM(OT2N_B) AS OT2N_B, SUM(OT3N_H) AS OT3N_H, " & _
                         "                      SUM(OT3N_M) AS OT3N_M, SUM(OT3N_B) AS OT3N_B, SUM(OT4N_H) AS OT4N_H, SUM(OT4N_M) AS OT4N_M, SUM(OT4N_B) AS OT4N_B, " & _
                         "                      SUM(OT5N_H) AS OT5N_H, SUM(OT5N_M) AS OT5N_M, SUM(OT5N_B) AS OT5N_B, SUM(OT1WH_H) AS OT1WH_H, SUM(OT1WH_M) AS OT1WH_M, " & _
                         "                      SUM(OT1WH_B) AS OT1WH_B, SUM(OT2WH_H) AS OT2WH_H, SUM(OT2WH_M) AS OT2WH_M, SUM(OT2WH_B) AS OT2WH_B, SUM(OT3WH_H) " & _
                         "                      AS OT3WH_H, SUM(OT3WH_M) AS OT3WH_M, SUM(OT3WH_B) AS OT3WH_B, SUM(OT4WH_H) AS OT4WH_H, SUM(OT4WH_M) AS OT4WH_M, " & _
                         "                      SUM(OT4WH_B) AS OT4WH_B, SUM(OT5WH_H) AS OT5WH_H, SUM(OT5WH_M) AS OT5WH_M, SUM(OT5WH_B) AS OT5WH_B, SUM(OT1H_H) " & _
                         "                      AS OT1H_H, SUM(OT1H_M) AS OT1H_M, SUM(OT1H_B) AS OT1H_B, SUM(OT2H_H) AS OT2H_H, SUM(OT2H_M) AS OT2H_M, SUM(OT2H_B) " & _
                         "                      AS OT2H_B, SUM(OT3H_H) AS OT3H_H, SUM(OT3H_M) AS OT3H_M, SUM(OT3H_B) AS OT3H_B, SUM(OT4H_H) AS OT4H_H, SUM(OT4H_M) " & _
                         "                      AS OT4H_M, SUM(OT4H_B) AS OT4H_B, SUM(OT5H_H) AS OT5H_H, SUM(OT5H_M) AS OT5H_M, SUM(OT5H_B) AS OT5H_B, SUM(ShiftN) AS ShiftN, " & _
                         "                      SUM(FoodN) AS FoodN, SUM(ShiftOT) AS ShiftOT, SUM(FoodOT) AS FoodOT, SUM(ShiftOVOT) AS ShiftOVOT, SUM(FoodOVOT) AS FoodOVOT, " & _
                         "                      SUM(Special1) AS Special1, SUM(Special2) AS Special2, SUM(Special3) AS Special3, SUM(Special4) AS Special4, SUM(OT6N_H) AS OT6N_H, " & _
                         "                      SUM(OT6N_M) AS OT6N_M, SUM(OT6N_B) AS OT6N_B, SUM(OT6WH_H) AS OT6WH_H, SUM(OT6WH_M) AS OT6WH_M, SUM(OT6WH_B) " & _
                         "                      AS OT6WH_B, SUM(OT6H_H) AS OT6H_H, SUM(OT6H_M) AS OT6H_M, SUM(OT6H_B) AS OT6H_B, SUM(LateH) AS LateH, SUM(LateM) AS LateM, " & _
                         "                      SUM(LateB) AS LateB, SUM(OT1H) AS OT1H, SUM(OT1M) AS OT1M, SUM(OT1B) AS OT1B, SUM(OT2H) AS OT2H, SUM(OT2M) AS OT2M, SUM(OT2B) " & _
                         "                      AS OT2B, SUM(OT3H) AS OT3H, SUM(OT3M) AS OT3M, SUM(OT3B) AS OT3B, SUM(OT4H) AS OT4H, SUM(OT4M) AS OT4M, SUM(OT4B) AS OT4B, " & _
                         "                      SUM(OT5H) AS OT5H, SUM(OT5M) AS OT5M, SUM(OT5B) AS OT5B, SUM(OT6H) AS OT6H, SUM(OT6M) AS OT6M, SUM(OT6B) AS OT6B, " & _
                         "                      SUM(OTTDK_03H) AS OTTDK_03H, SUM(OTTDK_03M) AS OTTDK_03M, SUM(OTTDK_05H) AS OTTDK_05H, SUM(OTTDK_05M) AS OTTDK_05M, " & _
                         "                      (SUM(WorkD) * 60) + SUM(WorkH) + (SUM(WorkM) / 60) AS WORK, (SUM(OT1H) * 60) + (SUM(OT1M)) AS OT1, (SUM(OT2H) * 60) + (SUM(OT2M)) AS OT2, " & _
                         "                      (SUM(OT3H) * 60) + (SUM(OT3M)) AS OT3, (SUM(OT4H) * 60) + (SUM(OT4M)) AS OT4, (SUM(OT5H) * 60) + (SUM(OT5M)) AS OT5, PersonID, MAX(TSYear) AS TSYear,             MAX(TSMonth) AS TSMonth , MAX(TSPeriod) AS TSPeriod   " & _
                         " FROM  PRT_TimeSheet  Where PRT_TimeSheet.PersonID =  " & hdr("PersonID") & " " & strTsYM1 & _
                         "  GROUP BY PersonID "
                Try
                    ' Empties the previous employee's time-sheet row before the reload. For the
                    ' first employee the table does not exist yet, and the swallowed exception
                    ' covers that.
                    TSDs.Tables("TS").Clear()
                Catch ex As Exception

                End Try
                MyDataTSD.[GetDataset](TSDs, sqlStr, "TS")

                ' If the employee has no time-sheet rows in the range, the grouped query returns
                ' none and all eleven time-sheet cells stay blank. Resetting iCol afterwards keeps
                ' the next row aligned.
                If TSDs.Tables("TS").Rows.Count > 0 Then
                    iCol += 1
                    ' Writes days, hours and minutes as text. For example, sums 20, 3 and 15 show
                    ' as 20 - 3 : 15. A NULL sum leaves its part empty. "Workm" matches WorkM
                    ' because the lookup ignores case.
                    strSql = "'" & TSDs.Tables("TS").Rows(0)("Workd") & " - " & TSDs.Tables("TS").Rows(0)("WorkH") & " : " & TSDs.Tables("TS").Rows(0)("Workm")

                    rangeleak.Cells(iRowsPerson, iCol).value = strSql

                    iCol += 1
                    ' Hours and minutes are summed separately and written as is, so minutes can
                    ' pass 59. For example, three periods of 40 minutes show as 0 :  120.
                    strSql = "'" & TSDs.Tables("TS").Rows(0)("OT1H") & " :  " & TSDs.Tables("TS").Rows(0)("OT1M")
                    rangeleak.Cells(iRowsPerson, iCol).value = strSql

                    iCol += 1
                    strSql = "'" & TSDs.Tables("TS").Rows(0)("OT2H") & " :  " & TSDs.Tables("TS").Rows(0)("OT2M")
                    rangeleak.Cells(iRowsPerson, iCol).value = strSql

                    iCol += 1
                    strSql = "'" & TSDs.Tables("TS").Rows(0)("OT3H") & " :  " & TSDs.Tables("TS").Rows(0)("OT3M")
                    rangeleak.Cells(iRowsPerson, iCol).value = strSql

                    iCol += 1
                    strSql = "'" & TSDs.Tables("TS").Rows(0)("OT4H") & " :  " & TSDs.Tables("TS").Rows(0)("OT4M")
                    rangeleak.Cells(iRowsPerson, iCol).value = strSql

                    iCol += 1
                    strSql = "'" & TSDs.Tables("TS").Rows(0)("OT5H") & " :  " & TSDs.Tables("TS").Rows(0)("OT5M")
                    rangeleak.Cells(iRowsPerson, iCol).value = strSql

                    iCol += 1
                    ' Filled from OT6H and OT6M, under the fixed "OT 6" heading.
                    strSql = "'" & TSDs.Tables("TS").Rows(0)("OT6H") & " :  " & TSDs.Tables("TS").Rows(0)("OT6M")
                    rangeleak.Cells(iRowsPerson, iCol).value = strSql

                    iCol += 1
                    ' Absence is written as days - hours : minutes, in the same layout as the work
                    ' cell.
                    strSql = "'" & TSDs.Tables("TS").Rows(0)("AbsentD") & " -  " & TSDs.Tables("TS").Rows(0)("AbsentH") & " :  " & TSDs.Tables("TS").Rows(0)("AbsentM")
                    rangeleak.Cells(iRowsPerson, iCol).value = strSql

                    iCol += 1
                    ' The leave cell reads only the LeaveD sums; the LeaveI sums are not written.
                    strSql = "'" & TSDs.Tables("TS").Rows(0)("LeaveDD") & " -  " & TSDs.Tables("TS").Rows(0)("LeaveDH") & " :  " & TSDs.Tables("TS").Rows(0)("LeaveDM")
                    rangeleak.Cells(iRowsPerson, iCol).value = strSql

                    iCol += 1
                    ' Late and early cells show hours : minutes only.
                    strSql = "'" & TSDs.Tables("TS").Rows(0)("LateH") & " :  " & TSDs.Tables("TS").Rows(0)("LateM")
                    rangeleak.Cells(iRowsPerson, iCol).value = strSql

                    iCol += 1
                    strSql = "'" & TSDs.Tables("TS").Rows(0)("EarlyH") & " :  " & TSDs.Tables("TS").Rows(0)("EarlyM")
                    rangeleak.Cells(iRowsPerson, iCol).value = strSql
                End If

                ' Resets the column counter so the next employee starts again at column 1.
                iCol = 0

            Next
            XtraProgressBar1.Visible = False
            ' Leaves the workbook open and unsaved in a visible Excel window. Saving and closing
            ' are left to the user.
            xlApp.Visible = True
        End If
        Catch ex As Exception
            ' Turning alerts off lets Quit close the unsaved workbook without a save prompt. Throw
            ' then passes the original exception and stack to the caller.
            xlApp.DisplayAlerts = False
            xlApp.Quit()
            Throw
        End Try

    End Sub


    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Dim NameOT1 As String
    ''' <summary>
    ''' Header text for the five OT columns. GetName fills these fields; they keep their previous
    ''' value, or Nothing, when no setting row is found.
    ''' </summary>
    Dim NameOT2 As String
    Dim NAmeOT3 As String
    Dim NameOT4 As String
    Dim NameOT5 As String

    ''' <summary>The OT headings NameOT1 to NameOT5: "OT" and the company's rate of each kind (PR_ConfigCompany OT1 to OT5), as the slips head them.</summary>
    Private Sub GetName()
        ' Passes CompanyID as the parameter @c and reads only the first row returned.
        Dim t As DataTable = QueryTable("SELECT OT1, OT2, OT3, OT4, OT5 FROM PR_ConfigCompany WHERE ID_Company = @c", "@c", CompanyID)
        ' With no result the fields are left untouched, so a previous call's headings or Nothing
        ' remain.
        If t Is Nothing OrElse t.Rows.Count = 0 Then Exit Sub
        ' Prefixes each rate with "OT". For example, a rate of 1.5 gives "OT1.5", and a NULL rate
        ' gives "OT" alone.
        NameOT1 = "OT" & t.Rows(0)("OT1")
        NameOT2 = "OT" & t.Rows(0)("OT2")
        NAmeOT3 = "OT" & t.Rows(0)("OT3")
        NameOT4 = "OT" & t.Rows(0)("OT4")
        NameOT5 = "OT" & t.Rows(0)("OT5")
    End Sub
End Class
