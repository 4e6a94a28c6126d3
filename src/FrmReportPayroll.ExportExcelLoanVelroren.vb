' Builds a spreadsheet of loan repayment deductions for the selected pay window and opens it. The
' export method reads the form's filter controls and turns them into SQL fragments. It joins those
' fragments into one query over payments whose income code is Loan, and loads the result into a
' DataSet. It then writes a titled ClosedXML sheet with one line per returned row and a total. The
' workbook is saved into a tmpExcel folder under the startup path, and that file is launched.
' Option Compare Text makes the string comparisons here, such as the checks against "",
' case-insensitive.
Option Compare Text
Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Private Sub ExportExcel_Loan_Velroren()
        Dim Path As String
        Dim Sql, sql1, Sql_Condition, WhereData, Sql_Group, Groupby, ShowCondition As String
        Dim xRow, xCol, Row As Integer
        Dim IncomeCol1, PFCol, SSOCol, AddLoanCol As Integer
        Dim OtSQL1, otSQL, otSQL2 As String
        Dim ds As New DataSet
        Dim da As New Mydata(adoConn)
        Dim ds1 As New DataSet
        Dim da1 As New Mydata(adoConn)
        Dim ds3 As New DataSet
        Dim da3 As New Mydata(adoConn)
        Dim ds2 As New DataSet
        Dim da2 As New Mydata(adoConn)
        Dim dr, dr1, dr2, dr3 As DataRow
        Dim amt, Cost As Double
        Dim dv, dv1, dv2 As DataView
        Dim Rep As String
        Dim NN, nRows As Integer
        Dim aIncomeCode, aDeductCode() As String
        Dim bIncomeCol1, bDeductCol1 As Long, ExcelApp As Object
        Dim Lstdr(), LstdrP() As DataRow
        Dim bRows, Rows As Integer, PayTypeID As String
        Dim Amount1, Amount2, PF, LoanAmt As Double
        Dim Co_Sql1, Co_98Sql, Co_Sql, Condition, Sql_Co1, Sql_Condi, IncomeCondition As String
        Dim BoxData, PayMonth, PayMonth2, PayYear, PayYear2, PayBank, PayPeriod, Pay_Condition, tPayDate As String
        Dim Emp_Condition, Emp_Condi, sql_An, TaxCode2, FatherName, MotherName, FSpouseName, sql_co As String
        Dim BoxSum, BoxBook, BoxSearch As String, Tax_Deduct, SSOAmt, AntherAmt As Double
        Dim AddLoanWage, SUMPayAnother, SumPAmount, SumPAnother As Double
        Dim bg_Other, bg_Ot2, Other, OtherOrderby, OtherGroupby As String
        Dim Group_Condition, FatherCode, MotherCode, sqlW As String
        Dim PF1, PF2, Pf3 As Double
        Dim sqlG As String
        Dim WHfirst As String
        Dim CountA, mon As Integer
        Dim Inc_Tawi50, Inc_NoTawi50 As String

        Dim Tax2, Tax1, tmascode, tprovincecode As String
        Dim wb As New ClosedXML.Excel.XLWorkbook

        Dim cntf As Long
        Dim cntstep(2) As Long
        Dim wspl As ClosedXML.Excel.IXLWorksheet
        Dim UQC As String

        Dim PayTypeDesc As String


        Dim CBPeo As String
        If RadioButton2.Checked = True Then
            CBPeo = "E"
        Else
            CBPeo = "T"
        End If


        ' When the box is ticked, rows whose NoTawi50 flag is set to a nonzero value are dropped,
        ' while null counts as not set; otherwise the fragment is blank spaces and filters
        ' nothing.
        If chkNoTawi50.Checked = True Then
            Inc_Tawi50 = " and ( NoTawi50  = 0  or Notawi50 is null ) "
        Else
            Inc_Tawi50 = "  "
        End If

        ' Joins up to three chosen group columns with commas and ends the clause with PersonCode.
        ' For example, Group1 "A", Group2 "" and Group3 "C" give " Order by  A,C,
        ' Pnt_Person.PersonCode", and with no groups the clause orders by PersonCode alone.
        GroupOrderby(1) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group3"))
        Groupby = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            Groupby = Groupby & "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            Groupby = Groupby & "," & GroupOrderby(3) & ""
        End If
        If Groupby <> "" Then
            GroupOrderby(1) = " Order by  " & Groupby & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If
        GetName()
        Dim Str_Bdate As String
        ' The date filter compares PayYear + PayMonth as text, so months are padded to two digits
        ' to keep text order equal to month order. Year 2023 with months 3 and 11 gives '202303'
        ' to '202311'; without padding, '20233' would sort after '202311'.
        If mccMonth2.Text <> "" Then
            ' A range from month 1 to month 12 means the whole year, so only PayYear is tested.
            If mccMonth2.Value = 12 And mccMonth.Value = 1 Then
                If chkExcelnew.Checked = True Then
                    Str_Bdate = " and  PRT_Payment.PayYear  ='" & ccmYear.Value.Year & "' "
                Else
                    Str_Bdate = " and  PRT_Payment.PayYear  ='" & ccmYear.Value.Year & "' "
                End If
            Else
                If chkExcelnew.Checked = True Then
                    Str_Bdate = " and   PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "' " _
      & " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
                Else
                    Str_Bdate = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "' " _
      & " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
                End If

            End If
        Else
            ' With no end month the filter is one month, or one pay period of that month when
            ' chkmonth is off; any quote in the period text is doubled before it goes into the SQL
            ' string.
            If chkmonth.Checked = True Then
                Str_Bdate = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                Str_Bdate = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If

        End If

        Wh = _Wh()

        If chkNoZero.Checked = True Then
            BoxData = " and amount <> 0 "
        Else
            BoxData = ""
        End If
        If chkN.Checked = True Then
            tPayDate = " and amount < 0 "
        Else
            tPayDate = ""
        End If

        If ChkMZero.Checked = True Then
            ' Keeps only people who also have an A0 payment of zero inside the same date window.
            ' When the box is unticked this variable stays Nothing, which concatenates into the
            ' SQL as an empty string.
            IncomeCondition = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & Str_Bdate & " ) "
        End If
        ' The LEFT JOIN to PRT_AccLoan matches on both person and income, so a payment with no
        ' loan account still appears with a null AccLoanCode, and a person with two matching
        ' accounts yields two lines. The config filter accepts company-specific incomes that are
        ' not fixed, plus fixed incomes from any company.
        Sql = " SELECT PNT_Person.Personcode,PRT_AccLoan.AccLoanCode,PR_ConfigIncome.IncomeNameT, PNM_Initial.InitialT  + ' ' +  PNT_Person.FnameT  + ' ' + PNT_Person.LnameT as NameT, PRT_Payment.Amount  " _
            & "FROM   PRT_DataPay INNER JOIN    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " _
            & "     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN    " _
            & "     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " _
            & "     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
            & "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
            & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
            & "    PRT_AccLoan ON PRT_Payment.PersonID = PRT_AccLoan.PersonID AND PRT_Payment.IncomeAuto = PRT_AccLoan.IncomeAuto LEFT OUTER JOIN " _
            & "      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " _
            & "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
            & "     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " _
            & "      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
            & "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
            & "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
            & "       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " _
            & "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
            & "       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
            & "       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
            & "     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID " _
            & " Where " _
            & "" & WhereUser _
            & "" & Sql_group _
            & " and PNT_Person.ChkDeletePerson = 1  " _
            & " and PNT_Person.CompanyID = " & CompanyID _
            & "" & Str_Bdate _
            & "" & BoxSearch _
            & " AND (PR_ConfigIncome.IncomeCode = 'Loan') and ((Pr_ConfigIncome.ID_Company  = " & CompanyID & " and incomecodeFix <> '1') or incomecodeFix='1') " _
                & "" & WhereData _
                & "" & BoxData _
                & "" & tPayDate _
                & "" & IncomeCondition _
                & "" & PayTypeDesc _
                & "" & Inc_Tawi50 _
            & " Order by personcode , PR_ConfigIncome.Incomeauto "
        ' The finished query is kept in the form-level sqlStr, and that field is what is handed to
        ' the data adapter.
        sqlStr = Sql

        Try
            ' ds was created empty in this method, so the lookup finds no table and the resulting
            ' exception is swallowed; the clear only matters if the table already exists.
            ds.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "PersonCode")


        '--------------------------------------------------------
        '------------ Add Rows Data Export Excel-----------------
        '-------------------------------------------------------
        wspl = wb.Worksheets.Add("sheet1")

        ' When the query returns no rows, only a message is shown and the workbook is never saved
        ' or opened.
        xRow = ds.Tables("PersonCode").Rows.Count

        If xRow = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
        Else

            ' Rows 1 to 4 hold the title block and row 6 holds the column headings. Data starts at
            ' row 8 because Row is bumped once before the loop; with three records, data fills
            ' rows 8 to 10 and the total lands on row 11.
            Row = 7
            PFCol = 0
            wspl.Cell(1, 1).Value = "รายชื่อและรายละเอียดเกี่ยวกับการผ่อนชำระหนี้เงินกู้โครงการสวัสดิการเงินกู้เพื่อที่อยู่อาศัย"
            wspl.Cell(2, 1).Value = "ชื่อหน่วยงาน " & CompanyNameT

            wspl.Cell(2, 4).Value = "รหัสสวัสดิการ 000W000000"
            wspl.Cell(3, 1).Value = "ประจำเดือน " & Trim(mccMonth.Value).PadLeft(2, "0") & "/" & ccmYear.Value.Year


            wspl.Cell(4, 1).Value = " ชื่อ-สกุลเจ้าหน้าที่ธนาคารที่ติดต่อ ........................................................."

            wspl.Cell(6, 1).Value = " เลขที่บัญชีเงินกู้ "
            wspl.Cell(6, 2).Value = " จำนวนเงิน "
            wspl.Cell(6, 3).Value = " ค่าประกันอัคคีภัย "
            wspl.Cell(6, 4).Value = " ชื่อ-นามสกุล "
            ' cntstep(0) holds the total row count and cntstep(1) counts the rows processed so
            ' far; together they drive the percentage shown on the progress bar.
            cntstep(0) = 0 : cntstep(1) = 0 : cntstep(2) = 0
            cntstep(0) = ds.Tables("PersonCode").Rows.Count()
            XtraProgressBar1.Visible = True

            XtraProgressBar1.BarValue = 0
            Row = Row + 1

            For Each drw As DataRow In ds.Tables("PersonCode").Rows

                ' DoEvents lets the form repaint the progress bar while the loop runs on the UI
                ' thread.
                Application.DoEvents()
                cntstep(1) = cntstep(1) + 1
                ' BarValue is the percentage done; the second of four rows gives Int(2/4*100) =
                ' 50. Updates stop once the bar reaches BarMax.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int((cntstep(1) / cntstep(0)) * 100)
                    XtraProgressBar1.TextBegin = drw("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If


                wspl.Cell(Row, PFCol + 1).SetValue(drw.Item("AccLoanCode"))
                wspl.Cell((Row), PFCol + 2).SetValue(drw.Item("Amount"))
                ' The third column is written as an empty string, so that cell is left blank for
                ' every person.
                wspl.Cell((Row), PFCol + 3).SetValue("")

                wspl.Cell((Row), PFCol + 4).SetValue(drw.Item("NameT"))

                Row = Row + 1
                ' Cost starts at zero and sums every exported Amount; this sum becomes the figure
                ' on the total line written after the loop.
                Cost = Cost + drw.Item("Amount")

            Next
            wspl.Cell((Row), 1).Value = " Total "
            wspl.Cell((Row), 2).Value = Cost

            ' One blank row separates the total from the notes block, which takes two rows and is
            ' followed by the contact line and the timestamp line.
            Row = Row + 2
            wspl.Cell((Row), 1).Value = " หมายเหตุ : "
            wspl.Cell((Row), 2).Value = "- กรณีเปลี่ยนแปลงจำนวนเงิน "
            wspl.Cell((Row), 4).Value = " สั่งจ่ายเช็คในนามธนาคารอาคารสงเคราะห์"
            Row = Row + 1

            wspl.Cell((Row), 2).Value = "- กรณีเพิ่มพนักงาน "
            wspl.Cell((Row), 4).Value = " เช็คลงวันที่ " & Format(calenPayDate.Value, "dd/MMM/yyyy")

            Row = Row + 1

            wspl.Cell((Row), 1).Value = "เบอร์โทรติดต่อ : 02-0000000 ต่อ 000 หรือ 080-0000000"

            Row = Row + 1

            wspl.Cell((Row), 1).Value = " Report DateTime STAFF01/ " & Format(Now, "dd/MMM/yyyy HHmmss") & " / Report Condition"


            XtraProgressBar1.Visible = False

            ' The file name carries the current time down to the second, so two exports made in
            ' the same second get the same name.
            Rep = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"

            Path = ""
            Path = System.Windows.Forms.Application.StartupPath()
            Try
                ' MkDir throws if the folder already exists, and that exception is ignored so
                ' repeated exports reuse the folder.
                MkDir(Path & "\tmpExcel")
            Catch ex As Exception

            End Try
            Try
                ' Every existing .xlsx in tmpExcel is deleted before saving. A file that cannot be
                ' deleted, for example one still open in Excel, is skipped silently.
                Dim files As String() = System.IO.Directory.GetFiles(Path & "\tmpExcel", "*.xlsx")
                For Each file1 As String In files
                    Try
                        IO.File.Delete(file1)
                    Catch ex As Exception
                    End Try
                Next
                wb.SaveAs(Path & "\tmpExcel\" & Rep)
            Catch ex As Exception
                ' Only a failure while listing the folder or saving the workbook reaches the user,
                ' shown through Err.Description.
                MsgBox(Err.Description)
            End Try

            Try
                ' Process.Start opens the saved file with whatever program the shell associates
                ' with .xlsx; a failure to launch is ignored.
                Process.Start(Path & "\tmpExcel\" & Rep)
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
