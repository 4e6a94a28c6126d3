' Exports the payroll report to a new Excel workbook with one row per employee: code, name, six
' grouping codes with names, and salary, then one column per shown income type holding that
' employee's summed amount for the chosen period. It first builds an ORDER BY from three group
' selections and a period filter from the month and period controls. It then loads the matching
' employees and the visible income configurations and writes a header row. For each employee a
' second query returns income rows in the same order as the header, so the sums line up column by
' column. The workbook is left open and unsaved in a visible Excel window.
Option Compare Text
Option Strict Off
Option Explicit On

Imports ReportPayroll
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft
Imports System.Runtime.InteropServices

Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form


#Region "ExportExcel_PayrollReport_Click"

    Private Sub ExportExcel_PayrollReport()
        Dim dsPerson As New DataSet
        Dim PeData As New Mydata(adoConn)
        Dim dsExcel As New DataSet
        Dim ExcelData As New Mydata(adoConn)
        Dim dsIncome As New DataSet
        Dim IncomeData As New Mydata(adoConn)
        ' Excel starts as soon as this is declared, before any query runs, so the empty-result
        ' exit below has to close the workbook and quit Excel itself.
        Dim ExcelApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim workBk As Microsoft.Office.Interop.Excel.Workbook
        Dim workSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim MergeRange As Microsoft.Office.Interop.Excel.Range
        Dim Sum As Double
        Dim lcol As Integer
        Dim ColumnStr As Integer
        Dim i As Integer
        Dim drResult, drTemp As DataRow

        Dim TM As String
        Dim CNoZero As String
        Dim Cn As String
        Dim CZero As String
        Dim total(2) As Long

        ' ----------------------
        ' ---- MultiGroup ------

        Dim OrderBy As String = ""
        ' GetValue reads the Group1 to Group3 cells of the dropdown grid's current row; an empty
        ' result means that grouping level is not used.
        GroupOrderby(1) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group3"))

        OrderBy = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then OrderBy = OrderBy & "," & GroupOrderby(2) & ""
        If GroupOrderby(3) <> "" Then OrderBy = OrderBy & "," & GroupOrderby(3) & ""
        ' TrimStart covers an empty first group, for example "" then "B" gives ",B", which becomes
        ' "B". PersonCode is always appended last, so employees within the same group keep a
        ' stable order.
        OrderBy = OrderBy.TrimStart(","c)
        If OrderBy <> "" Then
            GroupOrderby(1) = " Order by  " & OrderBy & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        'กำหนดเงือนไขสำหรับเดือนถึงเดือน
        If MccMonth2.Text <> "" Then
            ' PayYear and PayMonth are concatenated and compared as text against year plus a
            ' two-digit month, for example 2024 with months 3 to 6 gives '202403' to '202406'. The
            ' zero padding keeps text order equal to month order, so '202409' sorts before
            ' '202410'.
            TM = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "' " & _
                 " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlLiteral(Trim(MccMonth2.Value).PadLeft(2, "0")) & "' "
        Else
            ' กำหนดเงื่อนไขเดือนเดียว
            If chkmonth.Checked = True Then
                ' With a single month and no period, only month and year are matched; the next
                ' branch also requires the pay period.
                TM = "  and PRT_Payment.PayMonth='" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                TM = " and PRT_Payment.PayPeriod='" & SqlLiteral(Trim(Me.ccmPeriod.Text).PadLeft(2, "0")) & "'   and PRT_Payment.PayMonth='" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
            End If
        End If

        ' ------------------

        Wh = Me._Wh

        If chkNoZero.Checked = True Then
            ' These three fragments, like TM, begin with " and ", so the text placed after "Where
            ' " ahead of them must supply the first condition. When ChkMZero is unchecked, CZero
            ' is never assigned and concatenates as an empty string.
            CNoZero = " and amount <> 0 "
        Else
            CNoZero = ""
        End If
        If chkN.Checked = True Then
            Cn = " and amount < 0 "
        Else
            Cn = ""
        End If
        If ChkMZero.Checked = True Then
            ' Keeps only employees who have an A0 payment with a zero amount in the same period,
            ' reusing TM inside the subquery.
            CZero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & TM & " ) "
        End If

        ' DISTINCT is needed because joining PRT_Payment yields one row per payment, while the
        ' sheet needs one row per employee.
        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code " & _
                    "   ,Pnt_Person.Salary  , PNM_Cmb3.Cmb3NAmeT , PNM_Cmb4.Cmb4NAmeT , PNM_Cmb5.Cmb5NAmeT, PNM_Cmb6.Cmb6NAmeT  " & _
                 " FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
       "INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
   "INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
       "LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID " & _
       "LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
   "LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
              "Where " & WhereUser & WhereCompany & TM & Wh & CNoZero & Cn & CZero & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        Try
            ' On a new DataSet the table does not exist yet, so Clear fails and the exception is
            ' swallowed.
            dsPerson.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try

        PeData.GetDataset(dsPerson, sqlStr, "PersonCode")

        ' IncomeType, IncomeID is the same order used by the per-employee query below, which is
        ' what keeps header columns and amount columns aligned.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            dsIncome.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try

        IncomeData.GetDataset(dsIncome, sqlStr, "IncomeConfig")

        workBk = ExcelApp.Workbooks.Add
        workSheet = workBk.Worksheets("sheet1")

        'กำหนดขนาดของ Excel
        lcol = dsPerson.Tables("PersonCode").Rows.Count


        If lcol = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            workBk.Close(False)
            ExcelApp.Quit()
            Exit Sub
        End If

        ' Cells(row, col) on this range counts from A1, so the indices used below are ordinary
        ' sheet coordinates.
        MergeRange = workSheet.Range("A1", "AZ" & lcol)

        i = 1
        ' Columns 1 to 9 are fixed: code, name, six grouping labels and salary. The income names
        ' therefore start in column 10.
        ColumnStr = 9
        ' *** Label

        MergeRange.Cells(1, 1).value = "รหัสพนักงาน"
        MergeRange.Cells(1, 2).value = "ชื่อ"

        MergeRange.Cells(1, 3).value = LabelT(0)
        MergeRange.Cells(1, 4).value = LabelT(1)
        MergeRange.Cells(1, 5).value = LabelT(2)
        MergeRange.Cells(1, 6).value = LabelT(3)
        MergeRange.Cells(1, 7).value = LabelT(4)
        MergeRange.Cells(1, 8).value = LabelT(5)

        MergeRange.Cells(1, 9).value = "อัตราเงินเดือน"

        For Each drTemp In dsIncome.Tables("IncomeConfig").Rows
            ColumnStr = ColumnStr + 1
            MergeRange.Cells(i, ColumnStr).value = drTemp("IncomeNameT")
        Next

        i = 1
        ColumnStr = 0
        total(0) = 0
        total(1) = 0
        total(2) = 0
        ' total(0) holds the employee count and total(1) the running count. For example, employee
        ' 3 of 12 sets the bar to Int(0.25 * 100) = 25.
        total(0) = dsPerson.Tables("PersonCode").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0


        'กำหนดเงือนไขสำหรับเดือนถึงเดือน


        If MccMonth2.Text <> "" Then
            ' The second filter form adds IS NULL alternatives and is inserted into the LEFT OUTER
            ' JOIN condition, not into WHERE. Filtering payments there never drops an income
            ' configuration row, so every income column gets a row even when the employee has no
            ' payment.
            TM = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  " & _
                 " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlLiteral(Trim(MccMonth2.Value).PadLeft(2, "0")) & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "
        Else
            ' กำหนดเงื่อนไขเดือนเดียว
            If chkmonth.Checked = True Then
                TM = "  and ( PRT_Payment.PayMonth='" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "' or PRT_Payment.Paymonth is null )  and ( PRT_Payment.PayYear='" & ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "
            Else
                TM = " and (PRT_Payment.PayPeriod='" & SqlLiteral(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "' or Prt_Payment.PayPeriod is Null  )  and ( PRT_Payment.PayMonth='" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0")) & "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "
            End If
        End If
        For Each drResult In dsPerson.Tables("PersonCode").Rows
            ' DoEvents keeps the form and the progress bar repainting during the long per-employee
            ' query loop.
            Application.DoEvents()
            'กำหนด Progress Bar

            total(1) = total(1) + 1
            ' Once the bar reaches BarMax it is no longer updated, even though the loop continues.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int((total(1) / total(0)) * 100)
                XtraProgressBar1.TextBegin = drResult("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            i = i + 1
            ColumnStr = ColumnStr + 1
            ' The leading apostrophe makes Excel store the code as text, so leading zeros are
            ' kept.
            MergeRange.Cells(i, ColumnStr).value = "'" & drResult("PersonCode")
            ColumnStr = ColumnStr + 1
            MergeRange.Cells(i, ColumnStr).value = drResult("FNAmeT") & " " & drResult("LNAmeT")
            ColumnStr = ColumnStr + 1
            MergeRange.Cells(i, ColumnStr).value = drResult("Cmb1Code") & " " & drResult("Cmb1NameT")
            ColumnStr = ColumnStr + 1
            MergeRange.Cells(i, ColumnStr).value = drResult("Cmb2Code") & " " & drResult("Cmb2NameT")
            ColumnStr = ColumnStr + 1
            MergeRange.Cells(i, ColumnStr).value = drResult("Cmb3Code") & " " & drResult("Cmb3NameT")
            ColumnStr = ColumnStr + 1
            MergeRange.Cells(i, ColumnStr).value = drResult("Cmb4Code") & " " & drResult("Cmb4NameT")
            ColumnStr = ColumnStr + 1
            MergeRange.Cells(i, ColumnStr).value = drResult("Cmb5Code") & " " & drResult("Cmb5NameT")
            ColumnStr = ColumnStr + 1
            MergeRange.Cells(i, ColumnStr).value = drResult("Cmb6Code") & " " & drResult("Cmb6NameT")
            ColumnStr = ColumnStr + 1
            MergeRange.Cells(i, ColumnStr).value = drResult("Salary")
            Try
                ' From the second employee on, this empties the rows left from the previous
                ' employee before the reload.
                dsExcel.Tables("Excel").Clear()
            Catch ex As Exception

            End Try
            ' Grouping by income configuration with a LEFT OUTER JOIN returns one row per shown
            ' income for this employee, with a null SUM when nothing matched.
            sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,  " & _
                        " PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount " & _
                        " FROM   PR_ConfigIncome LEFT OUTER JOIN " & _
                        " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto  and ((PRT_Payment.PersonID =  " & drResult("PersonID") & "   OR   PRT_Payment.PersonID IS NULL)   " & TM & "     )    " & _
                        "      WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1) " & _
                        "  GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto " & _
                        "  order by " & _
                        "  PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto "

            ExcelData.GetDataset(dsExcel, sqlStr, "Excel")

            For Each drTemp In dsExcel.Tables("Excel").Rows
                ColumnStr = ColumnStr + 1
                Sum = 0
                ' Only non-zero totals are written. Zero and null sums leave the cell blank,
                ' whatever the zero checkbox selects.
                If Val(drTemp("SumAmount") & "") <> 0 Then
                    ' Concatenating with "" turns DBNull into an empty string, which Val reads as
                    ' 0.
                    Sum = Val(drTemp("SumAmount") & "")
                    MergeRange.Cells(i, ColumnStr).value = Sum
                End If


            Next
            ' Resetting to 0 makes the next employee's row start again at column 1.
            ColumnStr = 0

        Next

        XtraProgressBar1.Visible = False
        ' Showing Excel hands the unsaved workbook to the user; nothing here saves or releases it.
        ExcelApp.Visible = True

    End Sub

#End Region

End Class
