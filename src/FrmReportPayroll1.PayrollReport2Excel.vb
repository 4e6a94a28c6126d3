' Builds an Excel workbook of payroll totals for the chosen period, with one row per employee and
' one column per visible income type. Three queries feed it. The person list query carries every
' filter and the sort order, the amount query sums payments per person and income, and the income
' config query fixes the column order. That income order is used for both the headers and each
' person's amounts. Amounts are matched in memory through a DataView filter while a progress bar
' advances. Option Compare Text makes the string tests here case-insensitive.
Option Compare Text
Imports Janus.Windows.GridEX

Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, turning a'b into
    ''' a''b. Nothing gives an empty string instead of failing.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' On success Excel is left open and visible with an unsaved workbook. On any error Excel is
    ''' quit and the exception is rethrown to the caller.
    ''' </summary>
    Private Sub ExportExcel_PayrollReport2()
        Dim ds As New DataSet, sqlConn As New Mydata(adoConn) _
        , ds_Excel As New DataSet, myConnExcel As New Mydata(adoConn) _
        , ds_IncomeConfig As New DataSet, myConnIncomeConfig As New Mydata(adoConn)
        Dim dv_Excel As DataView
        Dim All_Rows, All_Column, r As Integer
        Dim Rowdata, Rowdata2, Row As DataRow
        Dim rng As Microsoft.Office.Interop.Excel.Range
        Dim wb As Microsoft.Office.Interop.Excel.Workbook
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet
        Dim ObjApp As New Microsoft.Office.Interop.Excel.Application()
        Dim Amt() As Long = New Long(2) {}
        Dim C As Integer
        Dim Sum_Amount As Double
        Dim sWhere, sWhere1, sMCode, sAmt As String
        Dim GO As String
        Try
        GroupOrderby(1) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, GridEX).GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, GridEX).GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, GridEX).GetValue("Group3"))

        ' Joins the non-empty grouping columns with commas. TrimStart drops the leading comma left
        ' when Group1 is empty, so empty, X, Y yields X,Y.
        GO = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then GO = GO & "," & GroupOrderby(2) & ""
        If GroupOrderby(3) <> "" Then GO = GO & "," & GroupOrderby(3) & ""
        GO = GO.TrimStart(","c)
        If GO <> "" Then
            ' PersonCode is always the last sort key, so people inside one group come out in code
            ' order.
            GroupOrderby(1) = " Order by  " & GO & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        If MccMonth2.Text <> "" Then
            ' Compares PayYear+PayMonth as text. Months are padded to two digits so 3 to 11
            ' becomes 03 to 11 and fixed-width string order matches month order.
            sWhere = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlLiteral(Trim(MccMonth2.Value).PadLeft(2, "0"c)) & "' "
        ElseIf chkmonth.Checked = True Then
            sWhere = "  and PRT_Payment.PayMonth='" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            ' Without a month range or the month checkbox, the report is limited to one pay period
            ' within the month.
            sWhere = " and PRT_Payment.PayPeriod='" & SqlLiteral(Trim(ccmPeriod.Text).PadLeft(2, "0"c)) & "'   and PRT_Payment.PayMonth='" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If

        Wh = _Wh()

        If chkNoZero.Checked = True Then
            sAmt = " and amount <> 0 "
        Else
            sAmt = ""
        End If

        If chkN.Checked = True Then
            sMCode = " and amount < 0 "
        Else
            sMCode = ""
        End If

        If ChkMZero.Checked = True Then
            ' Keeps only people who have an A0 payment of zero in the same period. When unchecked,
            ' sWhere1 stays Nothing, which & joins as empty text.
            sWhere1 = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & sWhere & " ) "
        End If

        ' DISTINCT collapses the payment join to one row per person, which becomes one spreadsheet
        ' row.
        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code    " _
                          & " FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID" _
                     & " LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " + WhereUser + WhereCompany + sWhere + Wh & sAmt & sMCode & sWhere1 & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        Try
            ' A new DataSet has no such table yet, so Clear throws and the error is ignored.
            ds.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        sqlConn.GetDataset(ds, sqlStr, "PersonCode")
        '----------
        sqlStr = " SELECT     SUM(PRT_Payment.Amount) AS SumAmount, PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID       Where " & _
                   WhereUser & WhereCompany & sWhere & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & "  GROUP BY PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID ORDER BY PRT_DataPay.PersonID, PR_ConfigIncome.IncomeID"
        Try
            ds_Excel.Tables("Excel").Clear()
        Catch ex As Exception
        End Try
        ' This query omits the Wh, zero and negative filters. Its sums are only read for people
        ' already in the filtered person list.
        myConnExcel.GetDataset(ds_Excel, sqlStr, "Excel")
        dv_Excel = New DataView(ds_Excel.Tables("Excel"))
        '-------
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            ds_IncomeConfig.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try
        ' Only incomes with IncomeShow = 1 become columns, ordered by IncomeType then IncomeID.
        ' Both loops below rely on this same order.
        myConnIncomeConfig.GetDataset(ds_IncomeConfig, sqlStr, "IncomeConfig")

        wb = ObjApp.Workbooks.Add

        ws = wb.Worksheets("sheet1")
        All_Rows = ds.Tables("PersonCode").Rows.Count
        ' With no people, a message box is shown, the workbook is closed without saving, Excel is
        ' quit and nothing is exported.
        If All_Rows = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            wb.Close(False)
            ObjApp.Quit()
            Exit Sub
        Else
            ' Cells are addressed as (row, column) counted from A1. All_Column holds the row and r
            ' holds the column.
            rng = ws.Range("A1", "AZ" & All_Rows)
        End If

        All_Column = 1
        r = 4
        ' Row 1 holds the headers. Columns 1 to 4 are fixed and income names start at column 5.
        rng.Cells(1, 1).Value = "รหัสพนักงาน"
        rng.Cells(1, 2).Value = "ชื่อ"
        rng.Cells(1, 3).Value = LabelT(0)
        rng.Cells(1, 4).Value = LabelT(1)
        For Each Row In ds_IncomeConfig.Tables("IncomeConfig").Rows
            r = r + 1
            rng.Cells(All_Column, r).Value = Row("IncomeNameT")
        Next

        All_Column = 1
        r = 0
        Amt(0) = 0
        Amt(1) = 0
        Amt(2) = 0
        Amt(0) = ds.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each Rowdata In ds.Tables("PersonCode").Rows

            ' DoEvents lets the form repaint the progress bar during the long loop.
            Application.DoEvents()
            Amt(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Amt(0) is the person count and Amt(1) the number done, so 3 of 12 gives 25
                ' percent. Int truncates the fraction.
                XtraProgressBar1.BarValue = Int(CType(Amt(1) / Amt(0) * 100, Double))
                XtraProgressBar1.TextBegin = Rowdata("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If


            ' The first person lands on row 2, below the header row.
            All_Column = All_Column + 1
            r = r + 1
            ' The leading apostrophe makes Excel keep the code as text, so leading zeros survive.
            rng.Cells(All_Column, r).Value = "'" & Rowdata("PersonCode")
            ''''' Personcode
            r = r + 1
            rng.Cells(All_Column, r).Value = Rowdata("FNAmeT") & " " & Rowdata("LNAmeT")
            '''''' ชื่อพนัก
            r = r + 1
            rng.Cells(All_Column, r).Value = Rowdata("Cmb1Code") & " " & Rowdata("Cmb1NameT")

            r = r + 1
            rng.Cells(All_Column, r).Value = Rowdata("Cmb2Code") & " " & Rowdata("Cmb2NameT")

            For Each Row In ds_IncomeConfig.Tables("IncomeConfig").Rows
                r = r + 1
                ' Each income column looks up this person's grouped sum. A missing match leaves
                ' the cell empty.
                dv_Excel.RowFilter = "PersonID = " & Rowdata("PersonID") & " and IncomeAuto = '" & Row("IncomeAuto") & "'  "
                Sum_Amount = 0
                If dv_Excel.Count > 0 Then

                    ' Appending "" turns a DB null into empty text, which Val reads as 0.
                    Sum_Amount = Val(dv_Excel.Item(0).Row("SumAmount") & "")
                    ' Only nonzero totals are written. Zero totals leave the cell
                    ' blank.
                    If Sum_Amount <> 0 Then
                        rng.Cells(All_Column, r).Value = Sum_Amount
                    End If
                End If
            Next
            ' Resets the column so the next person starts again at column 1.
            r = 0
        Next

        XtraProgressBar1.Visible = False
        ' Hands the workbook to the user rather than saving it.
        ObjApp.Visible = True
        Catch exOuter As Exception
            ' Suppressing alerts stops Quit from prompting to save the half-built workbook. Throw
            ' then rethrows the original exception.
            ObjApp.DisplayAlerts = False
            ObjApp.Quit()
            Throw
        End Try

    End Sub

End Class
