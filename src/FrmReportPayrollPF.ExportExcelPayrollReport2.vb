' Builds an Excel payroll summary with one row per employee and one column per displayed income
' item. Three queries run in order. The first lists employees, honouring every filter and the
' chosen grouping order. The second totals each employee's amounts per income item over the
' selected pay period. The third returns the income items flagged for display. Employee rows drive
' the output loop, the income-item rows fix the column order for both the header and every
' employee row, and a DataView over the totals supplies each cell.
Option Compare Text

Imports Janus.Windows.GridEX
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop


Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Depends on form-level state: GroupOrderby, sqlStr, Wh, WhereUser, WhereCompany, CompanyID
    ''' and LabelT. GroupOrderby(1) is overwritten below with the complete ORDER BY clause.
    ''' </summary>
    Private Sub ExportExcel_PayrollReport2()
        Dim Wh3 As String
        Dim dtsH As DataSet = New DataSet
        Dim Mydata_H As New Mydata(AdoConn)

        Dim dtsI As DataSet = New DataSet
        Dim Mydata_I As New Mydata(AdoConn)

        Dim dtsT As DataSet = New DataSet
        Dim Mydata_T As New Mydata(AdoConn)

        Dim drowH, drowT, drowI As DataRow
        Dim xlapp As New Excel.Application()
        Dim xlbook As Excel.Workbook
        Dim xlsheet As Excel.Worksheet
        Dim Amtstr As String
        Dim Wh2 As String

        Dim TmpAmt(2) As Long
        Dim rowindex As Integer
        Dim tmpsum As Double
        Dim TmpOrder, Tmpstr As String
        ' Each grouping choice becomes a column expression, or an empty string when nothing is
        ' selected.
        GroupOrderby(1) = ModulClass._getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = ModulClass._getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = ModulClass._getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))
        TmpOrder = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            TmpOrder = TmpOrder & "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            TmpOrder = TmpOrder & "," & GroupOrderby(3) & ""
        End If
        ' Removes the leading comma left when the first group is empty. For example, an empty
        ' Group1 and a Group2 of X give ",X", which becomes "X".
        TmpOrder = TmpOrder.TrimStart(","c)
        ' PersonCode is always the final sort key, so employees within the same group come out in
        ' code order.
        If TmpOrder <> "" Then
            GroupOrderby(1) = " Order by  " & TmpOrder & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        ' A filled second month selects a month range. Otherwise the checkbox selects a whole
        ' month, and failing both, a single period within the month. Months are padded to two
        ' digits, so 3 becomes "03", and the range compares PayYear concatenated with PayMonth
        ' against year & "03"-style bounds.
        If MccMonth2.Text <> "" Then
            Tmpstr = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "' " & _
                     " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0").Replace("'", "''") & "' "
        ElseIf chkmonth.Checked Then
            Tmpstr = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            Tmpstr = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' " & _
                     "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "' " & _
                     " and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If
        ' Wh, Wh2, Amtstr and Wh3 narrow only the employee list, not the totals query further
        ' down.
        Wh = _Wh()
        If chkNoZero.Checked = True Then
            Wh2 = " and amount <> 0 "
        Else
            Wh2 = ""
        End If

        If chkN.Checked = True Then
            ' This only decides which employees are listed. The income cells show every nonzero
            ' total, so a listed employee's negative amounts appear.
            Amtstr = " and amount < 0 "
        Else
            Amtstr = ""
        End If

        ' When unchecked, Wh3 stays Nothing, and VB concatenates Nothing as an empty string. When
        ' checked, it keeps only people who have an A0 row with a zero amount in the same period.
        If ChkMZero.Checked = True Then
            Wh3 = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & Tmpstr & " ) "
        End If

        ' DISTINCT is needed because the payment join yields one row per payment. Without it an
        ' employee would be repeated once for each payment line.
        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , " & _
                         "PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  " & _
                         "PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code    " & _
                         " FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                         " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                         " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                         " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                         " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    " & _
                         " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                         " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                         "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                         "Where " & WhereUser & WhereCompany & Tmpstr & Wh & Wh2 & Amtstr & Wh3 & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & _
                         GroupOrderby(1)
        ' Clears any previous contents of the table. If the table does not exist yet, the error is
        ' ignored and GetDataset fills it.
        Try
            dtsH.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try
        Mydata_H.GetDataset(dtsH, sqlStr, "PersonCode")

        ' Filters only by user, company and period. The totals therefore cover every payment of a
        ' listed employee, even when zero-amount or negative-amount filters chose that employee.
        sqlStr = " SELECT     SUM(PRT_Payment.Amount) AS SumAmount, PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID" & _
                    " FROM         PRT_DataPay INNER JOIN" & _
                    "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                    "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                    "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                    "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" & _
                    "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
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
                    "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID       Where " & WhereUser & WhereCompany & Tmpstr & _
                            "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & "  " & _
                            "GROUP BY PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID " & _
                            "ORDER BY PRT_DataPay.PersonID, PR_ConfigIncome.IncomeID"


        Try
            dtsI.Tables("Excel").Clear()
        Catch ex As Exception

        End Try

        Mydata_I.GetDataset(dtsI, sqlStr, "Excel")
        ' One DataView is reused for every cell, and its RowFilter is reset before each lookup.
        Dim dv As DataView = New DataView(dtsI.Tables("Excel"))

        ' The order by IncomeType then IncomeID fixes the left-to-right order of the income
        ' columns. Only items with IncomeShow = 1 become columns.
        sqlStr = " Select * from PR_ConfigIncome " & _
                  "Where ID_Company  = " & CompanyID & " and IncomeShow =1 " & _
                    " Order by IncomeType , IncomeID  "

        Try
            dtsT.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try
        Mydata_T.GetDataset(dtsT, sqlStr, "IncomeConfig")


        xlbook = xlapp.Workbooks.Add
        xlsheet = xlbook.Worksheets("sheet1")

        ' With no employees, the workbook is closed unsaved and Excel quits before any progress UI
        ' appears.
        Dim a As Integer = dtsH.Tables("PersonCode").Rows.Count
        If a = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            xlbook.Close(False)
            xlapp.Quit()
            Exit Sub
        End If
        Dim xlrange As Excel.Range
        ' Cells indexes are relative to the range's top-left corner, A1, so they correspond
        ' directly to sheet rows and columns.
        xlrange = xlsheet.Range("A1", "AZ" & a)
        rowindex = 1


        ' Starts at 4 and increments before each write, so income headers begin at column 5, right
        ' after the four fixed columns.
        Dim colIndex As Integer = 4
        xlrange.Cells(1, 1).value = "รหัสพนักงาน"
        xlrange.Cells(1, 2).value = "ชื่อ"
        xlrange.Cells(1, 3).value = LabelT(0) ' 1 Cmb1Code
        xlrange.Cells(1, 4).value = LabelT(1) ' 2 Cmb2Code

        For Each drowT In dtsT.Tables("IncomeConfig").Rows
            colIndex = colIndex + 1
            xlrange.Cells(rowindex, colIndex).value = drowT("IncomeNameT")
        Next
        rowindex = 1
        colIndex = 0
        TmpAmt(0) = 0
        TmpAmt(1) = 0
        TmpAmt(2) = 0
        ' TmpAmt(0) holds the employee count and TmpAmt(1) counts rows processed. TmpAmt(2) is not
        ' used.
        TmpAmt(0) = dtsH.Tables("PersonCode").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each drowH In dtsH.Tables("PersonCode").Rows
            ' Lets the form repaint the progress bar during the long Excel loop.
            Application.DoEvents()
            TmpAmt(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Percentage of rows done. For example, the third of eight employees gives
                ' Int(37.5) = 37.
                XtraProgressBar1.BarValue = Int(TmpAmt(1) / TmpAmt(0) * 100)
                XtraProgressBar1.TextBegin = drowH("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            rowindex = rowindex + 1
            colIndex = colIndex + 1
            ' The leading apostrophe makes Excel store the code as text, so leading zeros are
            ' kept.
            xlrange.Cells(rowindex, colIndex).value = "'" & drowH("PersonCode") '1
            colIndex = colIndex + 1
            xlrange.Cells(rowindex, colIndex).value = drowH("FNAmeT") & " " & drowH("LNAmeT") '2 

            colIndex = colIndex + 1
            xlrange.Cells(rowindex, colIndex).value = drowH("Cmb1Code") & " " & drowH("Cmb1NameT") '3 
            colIndex = colIndex + 1
            xlrange.Cells(rowindex, colIndex).value = drowH("Cmb2Code") & " " & drowH("Cmb2NameT") '4 

            ' Walks the same IncomeConfig rows in the same order as the header loop. This keeps
            ' each amount under its matching income header.
            For Each drowT In dtsT.Tables("IncomeConfig").Rows
                colIndex = colIndex + 1
                ' IncomeAuto is quoted as a string literal, while PersonID is inserted unquoted.
                dv.RowFilter = "PersonID = " & drowH("PersonID") & " and IncomeAuto = '" & drowT("IncomeAuto") & "'  "
                tmpsum = 0
                If dv.Count > 0 Then
                    ' Appending "" turns a DBNull sum into an empty string, which Val reads as 0.
                    ' Only the first matching row is used.
                    tmpsum = Val(dv(0).Row("SumAmount") & "")
                    ' Zero totals leave the cell blank.
                    If tmpsum <> 0 Then
                        xlrange.Cells(rowindex, colIndex).value = tmpsum
                    End If
                End If

            Next
            ' Resets so the next employee's row starts again at column 1.
            colIndex = 0
        Next
        XtraProgressBar1.Visible = False
        ' Hands the unsaved workbook to the user by showing Excel. Nothing is written to disk
        ' here.
        xlapp.Visible = True

    End Sub

End Class
