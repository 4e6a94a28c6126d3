' Builds a payroll report in a new Excel workbook with one row per employee. A first query picks
' the distinct employees that match the chosen period, user, company and amount filters, sorted by
' the chosen group columns. A second query lists the shown income types, which become the heading
' columns. Then, for each employee, a third query sums that employee's payments per income type,
' filling one cell per column. The heading query and the per-employee query use the same company
' filter, IncomeShow filter and sort order, so each sum lands under its own heading.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Private Sub ExportExcel_PayrollReport()


        Dim PayrollDS, IncomeConfigDS As New DataSet
        Dim PayrollData As New Mydata(adoConn)
        Dim IncomeConfigData As New Mydata(adoConn)
        Dim PersonCodeDS As New DataSet
        Dim PersonCodeData As New Mydata(adoConn)

        Dim xrow, xCol As Integer
        Dim r1, r2 As DataRow
        Dim xSal As Double
        Dim PendingWhare, NoZeroSalary, onlyPositive, SearchZero As String
        Dim ocx As New Excel.Application
        Dim oWB As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        ' Index 0 holds the total employee count and index 1 the number processed so far, both
        ' used for the progress percentage.
        Dim RecordCount(2) As Long
        Dim oRng As Excel.Range
        Dim Wh_Group As String
        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))
        ' Joins the non-empty group columns with commas. For example, groups "A", "" and "C" give
        ' "A,C" and then " Order by  A,C, Pnt_Person.PersonCode". With no groups, the sort is by
        ' PersonCode alone.
        Wh_Group = GroupOrderby(1)
        If Not GroupOrderby(2) = "" Then Wh_Group &= If(Wh_Group = "", "", ",") & GroupOrderby(2) & ""
        If Not GroupOrderby(3) = "" Then Wh_Group &= If(Wh_Group = "", "", ",") & GroupOrderby(3) & ""
        If Not Wh_Group = "" Then GroupOrderby(1) = " Order by  " & Wh_Group & ", Pnt_Person.PersonCode" Else GroupOrderby(1) = " Order by   pnt_Person.PersonCode "


        ' A second month turns the filter into a range on the string year+month. For year Y and
        ' months 3 to 11, this compares against 'Y03' and 'Y11'. PadLeft is needed so that "3"
        ' becomes "03", because text comparison would put "3" after "11".
        If Not MccMonth2.Text = "" Then
            PendingWhare = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlQuote(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlQuote(Trim(MccMonth2.Value).PadLeft(2, "0")) & "' "
        Else
            ' Without a range, the checkbox picks a single month of the year; otherwise the
            ' period, month and year must all match.
            If chkmonth.Checked Then
                PendingWhare = "  and PRT_Payment.PayMonth='" & SqlQuote(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                PendingWhare = " and PRT_Payment.PayPeriod='" & SqlQuote(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "'   and PRT_Payment.PayMonth='" & SqlQuote(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If

        End If

        ' The extra filter from _Wh is stored in the shared Wh field and added to the employee
        ' query below.
        Wh = _Wh()

        If chkNoZero.Checked Then NoZeroSalary = " and amount <> 0 " Else NoZeroSalary = ""
        ' Despite its name, this filter keeps only rows with a negative amount.
        If chkN.Checked Then onlyPositive = " and amount < 0 " Else onlyPositive = ""
        ' Keeps only employees who have an A0 income row with a zero amount inside the same period
        ' filter. It must be built after PendingWhare, which it embeds.
        If ChkMZero.Checked Then SearchZero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & PendingWhare & " ) "

        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code    ,Pnt_Person.Salary  , PNM_Cmb3.Cmb3NAmeT , PNM_Cmb4.Cmb4NAmeT , PNM_Cmb5.Cmb5NAmeT, PNM_Cmb6.Cmb6NAmeT   FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & PendingWhare & Wh & NoZeroSalary & onlyPositive & SearchZero & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        Try
            ' The Catch absorbs the case where the table does not exist yet, before the first
            ' fill.
            PersonCodeDS.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        PersonCodeData.GetDataset(PersonCodeDS, sqlStr, "PersonCode")
        ' Same company, IncomeShow and IncomeType/IncomeID order as the per-employee sum query, so
        ' heading column k matches sum row k.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            IncomeConfigDS.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try
        IncomeConfigData.GetDataset(IncomeConfigDS, sqlStr, "IncomeConfig")

        oWB = ocx.Workbooks.Add
        oSheet = oWB.Worksheets("sheet1")
        xrow = PersonCodeDS.Tables("PersonCode").Rows.Count
        ' With no employees, the user is told there is no data, and the workbook is closed unsaved
        ' and Excel quit before anything is written.
        If xrow = 0 Then MsgBox("ไม่มีข้อมูลส่งออก", MsgBoxStyle.OkOnly) : oWB.Close(False) : ocx.Quit() : Exit Sub
        ' Cells on this range are indexed from A1, so (row, col) here equals the sheet position.
        oRng = oSheet.Range("A1", "AZ" & xrow)
        xrow = 1
        ' Income headings start at column 10, after the nine fixed columns.
        xCol = 9

        oRng.Cells(1, 1).value = "รหัสพนักงาน"
        oRng.Cells(1, 2).value = "ชื่อ"
        oRng.Cells(1, 3).value = LabelT(0)
        oRng.Cells(1, 4).value = LabelT(1)
        oRng.Cells(1, 5).value = LabelT(2)
        oRng.Cells(1, 6).value = LabelT(3)
        oRng.Cells(1, 7).value = LabelT(4)
        oRng.Cells(1, 8).value = LabelT(5)
        oRng.Cells(1, 9).value = "อัตราเงินเดือน"
        For Each r1 In IncomeConfigDS.Tables("IncomeConfig").Rows

            xCol += 1
            oRng.Cells(xrow, xCol).value = r1("IncomeNameT")
        Next

        xrow = 1
        ' Starting at 0 means the first increment in each data row writes column 1.
        xCol = 0
        RecordCount(0) = 0
        RecordCount(1) = 0
        RecordCount(2) = 0


        RecordCount(0) = PersonCodeDS.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        ' These variants also accept null period values. They are placed inside the LEFT JOIN's ON
        ' clause of the sum query, not in its WHERE.
        If Not MccMonth2.Text = "" Then

            PendingWhare = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlQuote(Trim(mccMonth.Value).PadLeft(2, "0")) & "'   and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlQuote(Trim(MccMonth2.Value).PadLeft(2, "0")) & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "
        Else
            If chkmonth.Checked Then
                PendingWhare = "  and ( PRT_Payment.PayMonth='" & SqlQuote(Trim(mccMonth.Value).PadLeft(2, "0")) & "' or PRT_Payment.Paymonth is null )  and ( PRT_Payment.PayYear='" & ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "
            Else
                PendingWhare = " and (PRT_Payment.PayPeriod='" & SqlQuote(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "' or Prt_Payment.PayPeriod is Null  )  and ( PRT_Payment.PayMonth='" & SqlQuote(Trim(mccMonth.Value).PadLeft(2, "0")) & "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "
            End If
        End If
        For Each r1 In PersonCodeDS.Tables("PersonCode").Rows
            ' Lets the form repaint the progress bar while the loop keeps the UI thread busy.
            Application.DoEvents()
            RecordCount(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Percent done: the 3rd of 12 employees gives Int(0.25 * 100) = 25.
                XtraProgressBar1.BarValue = Int(RecordCount(1) / RecordCount(0) * 100)
                XtraProgressBar1.TextBegin = r1("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            xrow += 1
            xCol += 1
            ' The leading apostrophe makes Excel store the code as text, keeping leading zeros.
            oRng.Cells(xrow, xCol).value = "'" & r1("PersonCode")
            xCol += 1
            oRng.Cells(xrow, xCol).value = r1("FNAmeT") & " " & r1("LNAmeT")
            xCol += 1
            oRng.Cells(xrow, xCol).value = r1("Cmb1Code") & " " & r1("Cmb1NameT")
            xCol += 1
            oRng.Cells(xrow, xCol).value = r1("Cmb2Code") & " " & r1("Cmb2NameT")
            xCol += 1
            oRng.Cells(xrow, xCol).value = r1("Cmb3Code") & " " & r1("Cmb3NameT")
            xCol += 1
            oRng.Cells(xrow, xCol).value = r1("Cmb4Code") & " " & r1("Cmb4NameT")
            xCol += 1
            oRng.Cells(xrow, xCol).value = r1("Cmb5Code") & " " & r1("Cmb5NameT")
            xCol += 1
            oRng.Cells(xrow, xCol).value = r1("Cmb6Code") & " " & r1("Cmb6NameT")
            xCol += 1
            oRng.Cells(xrow, xCol).value = r1("Salary")

            Try
                PayrollDS.Tables("Excel").Clear()
            Catch ex As Exception

            End Try
            ' The LEFT OUTER JOIN from PR_ConfigIncome yields one row per shown income type for
            ' the company even without payments, so each employee row has the same number of
            ' income columns.
            sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount" & _
                     "  FROM   PR_ConfigIncome LEFT OUTER JOIN  PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto  and ((PRT_Payment.PersonID =  " & r1("PersonID") & "   OR   PRT_Payment.PersonID IS NULL)   " & PendingWhare & _
                     "     )          WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)   GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto   order by   PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto "
            PayrollData.GetDataset(PayrollDS, sqlStr, "Excel")


            ' The column advances for every income row, even when the cell stays blank, so later
            ' sums stay under their headings.
            For Each r2 In PayrollDS.Tables("Excel").Rows
                xCol += 1
                xSal = 0
                ' Non-zero sums are written, negative ones too. Zero and null sums (Val of "" is 0)
                ' leave the cell blank.
                If Val(r2("SumAmount") & "") <> 0 Then
                    xSal = Val(r2("SumAmount") & "")
                    oRng.Cells(xrow, xCol).value = xSal
                End If
            Next

            ' Resets the column so the next employee row starts again at column 1.
            xCol = 0
        Next

        XtraProgressBar1.Visible = False
        ' Shows Excel with the finished, unsaved workbook; the Excel process is left running for
        ' the user.
        ocx.Visible = True

    End Sub

    ''' <summary>
    ''' Doubles single quotes for embedding in SQL literals, so "O'Neil" becomes "O''Neil"; Nothing
    ''' becomes "".
    ''' </summary>
    Private Function SqlQuote(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

End Class
