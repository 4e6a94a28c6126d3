' Exports the payroll report to a new Excel workbook. It turns the three group dropdowns into an
' ORDER BY clause, queries the distinct persons that match the filters, and loads the visible
' income items to use as column headers. For each person it writes identity, six category columns
' and salary. It then runs a per-person aggregate query and writes each income total under the
' matching header. It reads shared form state such as sqlStr, Wh, WhereUser, WhereCompany,
' CompanyID and LabelT, and overwrites GroupOrderby(1) with the finished ORDER BY text.
Option Compare Text

Imports Janus.Windows.GridEX
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO.Directory
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GotDotNet.XPTable
Imports GotDotNet.XPTable.Models
Imports GotDotNet.XPTable.Events
Imports CrystalDecisions.Windows.Forms

Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the sheet one person row at a time, with nine fixed columns followed by one column per
    ''' visible income item, and finally hands the workbook to the user in Excel without saving it.
    ''' </summary>
    Private Sub ExportExcel_PayrollReport()
        Dim Ds_Excel_Report As New DataSet
        Dim AdoPerson As New Mydata(adoConn)
        Dim Ds_Income As New DataSet
        Dim AdoPayroll As New Mydata(adoConn)
        Dim Ds_ConFigIncome As New DataSet
        Dim AdoConFigIncome As New Mydata(adoConn)

        Dim W_Personel, W_Company, W_DateWork, W_DaleWork2 As String
        Dim Dr_Excel As DataRow
        Dim I, J, NumberRow As Integer
        Dim IncomeSum As Double

        Dim DrCheck As DataRow

        Dim GroupBy As String

        Dim xlApp As New Microsoft.Office.Interop.Excel.Application()
        Dim xlWorkbook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorksheet As Microsoft.Office.Interop.Excel.Worksheet
        ' Col(0) holds the total person count and Col(1) the number processed so far; together
        ' they drive the progress percentage.
        Dim Col() As Long = {0, 0, 0}


        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))
        GroupBy = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            GroupBy = GroupBy & "," & GroupOrderby(2) & ""
        End If

        If GroupOrderby(3) <> "" Then
            GroupBy = GroupBy & "," & GroupOrderby(3) & ""
        End If
        ' If the first group is empty but a later one is set, GroupBy starts with a comma, so the
        ' leading comma is trimmed to keep the SQL valid.
        GroupBy = GroupBy.TrimStart(","c)

        If GroupBy <> "" Then
            ' PersonCode is always the last sort key, so persons within the same group come out in
            ' code order.
            GroupOrderby(1) = " Order by  " & GroupBy & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If


        ' Year and month are concatenated as text and the month is padded to two digits, so month
        ' 3 becomes "03" and the six-character strings compare in period order. Both bounds use
        ' the same year. When no end month is given, W_DaleWork2 stays Nothing, which concatenates
        ' as an empty string.
        If MccMonth2.Text <> "" Then
            W_DaleWork2 = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "' " _
                          & " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "

        Else

        End If
        Wh = _Wh()

        ' DISTINCT is needed because the joins to payment and pay-data rows repeat each person
        ' once per matching row.
        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT" _
           & " ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code    ,Pnt_Person.Salary" _
           & "  , PNM_Cmb3.Cmb3NAmeT , PNM_Cmb4.Cmb4NAmeT , PNM_Cmb5.Cmb5NAmeT, PNM_Cmb6.Cmb6NAmeT  " _
           & " FROM         PRT_DataPay" _
          & " INNER JOIN " _
          & "    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID" _
          & " INNER JOIN " _
          & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID" _
          & " INNER JOIN " _
          & "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID" _
          & " INNER JOIN " _
          & "    PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" _
          & " INNER JOIN " _
          & "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company" _
          & " LEFT OUTER JOIN " _
          & "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
          & " LEFT OUTER JOIN " _
          & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" _
          & " LEFT OUTER JOIN " _
          & "      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" _
          & " LEFT OUTER JOIN " _
          & " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID" _
          & " LEFT OUTER JOIN " _
          & "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID" _
          & " LEFT OUTER JOIN " _
          & "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" _
          & " LEFT OUTER JOIN " _
          & "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" _
          & " LEFT OUTER JOIN " _
          & "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" _
          & " LEFT OUTER JOIN " _
          & "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" _
          & " LEFT OUTER JOIN " _
          & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" _
           & " LEFT OUTER JOIN" _
             & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" _
         & " Where " & WhereUser & WhereCompany & W_DaleWork2 & Wh & W_Personel _
         & W_Company & W_DateWork _
                      & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        ' On this fresh DataSet the named table does not exist yet, so Clear fails on Nothing and
        ' the error is swallowed.
        Try
            Ds_Excel_Report.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try

        AdoPerson.GetDataset(Ds_Excel_Report, sqlStr, "PersonCode")

        ' Orders by IncomeType then IncomeID so the header columns line up with the per-person
        ' sums, which use the same leading sort keys.
        sqlStr = " Select * from PR_ConfigIncome" _
                 & " Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            Ds_ConFigIncome.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try

        AdoConFigIncome.GetDataset(Ds_ConFigIncome, sqlStr, "IncomeConfig")
        xlWorkbook = xlApp.Workbooks.Add
        xlWorksheet = xlWorkbook.Worksheets("sheet1")
        NumberRow = Ds_Excel_Report.Tables("PersonCode").Rows.Count

        ' The workbook is already open, so an empty result must close it and quit Excel before
        ' leaving.
        If NumberRow = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            xlWorkbook.Close(False)
            xlApp.Quit()
            Exit Sub
        End If
        With xlWorksheet
            Dim Dat As Microsoft.Office.Interop.Excel.Range
            ' Cells(row, col) is relative to A1, so the indexes used below address sheet rows and
            ' columns directly.
            Dat = .Range("A1", "AZ" & NumberRow)
            I = 1
            ' Starting J at 9 places the first income header in column 10, right after the nine
            ' fixed headers.
            J = 9
            Dat.Cells(1, 1).value = "รหัสพนักงาน"
            Dat.Cells(1, 2).value = "ชื่อ"
            Dim ASD As Integer
            Dat.Cells(1, 3).value = LabelT(0)
            Dat.Cells(1, 4).value = LabelT(1)
            Dat.Cells(1, 5).value = LabelT(2)
            Dat.Cells(1, 6).value = LabelT(3)
            Dat.Cells(1, 7).value = LabelT(4)
            Dat.Cells(1, 8).value = LabelT(5)
            Dat.Cells(1, 9).value = "อัตราเงินเดือน"
            For Each Dr_Excel In Ds_ConFigIncome.Tables("IncomeConfig").Rows
                J = J + 1
                Dat.Cells(I, J).value = Dr_Excel("IncomeNameT")

            Next
            I = 1
            J = 0
            Col(0) = 0
            Col(1) = 0
            Col(2) = 0
            Col(0) = Ds_Excel_Report.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            ' The period filter is rebuilt to sit inside the JOIN's ON clause, with an extra null
            ' branch, so it filters payments without removing income items that have no payment.
            If MccMonth2.Text <> "" Then
                W_DaleWork2 = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "' " _
                              & "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null " _
                              & " )   "

            Else
            End If

            For Each DrCheck In Ds_Excel_Report.Tables("PersonCode").Rows
                Application.DoEvents()

                Col(1) = Col(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' For example, with Col(0) = 4, after the second person Col(1) = 2 and the bar
                    ' shows 50.
                    XtraProgressBar1.BarValue = Int((Col(1) / Col(0)) * 100)
                    XtraProgressBar1.TextBegin = DrCheck("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                I = I + 1
                J = J + 1
                ' The leading apostrophe makes Excel store the code as text, so leading zeros are
                ' kept.
                Dat.Cells(I, J).value = "'" & DrCheck("PersonCode")
                J = J + 1
                Dat.Cells(I, J).value = DrCheck("FNAmeT") & " " & DrCheck("LNAmeT")
                J = J + 1
                Dat.Cells(I, J).value = DrCheck("Cmb1Code") & " " & DrCheck("Cmb1NameT")
                J = J + 1
                Dat.Cells(I, J).value = DrCheck("Cmb2Code") & " " & DrCheck("Cmb2NameT")
                J = J + 1
                Dat.Cells(I, J).value = DrCheck("Cmb3Code") & " " & DrCheck("Cmb3NameT")
                J = J + 1
                Dat.Cells(I, J).value = DrCheck("Cmb4Code") & " " & DrCheck("Cmb4NameT")
                J = J + 1
                Dat.Cells(I, J).value = DrCheck("Cmb5Code") & " " & DrCheck("Cmb5NameT")
                J = J + 1
                Dat.Cells(I, J).value = DrCheck("Cmb6Code") & " " & DrCheck("Cmb6NameT")

                J = J + 1
                Dat.Cells(I, J).value = DrCheck("Salary")
                Try
                    Ds_Income.Tables("Excel").Clear()
                Catch ex As Exception
                End Try

                ' LEFT OUTER JOIN from PR_ConfigIncome yields one row per visible income item,
                ' even when there are no payments. The row order matches the headers, so J
                ' advances in step with the header columns. SumAmount is null for items with no
                ' matching payment.
                sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount " _
                          & " FROM   PR_ConfigIncome LEFT OUTER JOIN " _
                          & " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto  and ((PRT_Payment.PersonID =  " & DrCheck("PersonID") & "   OR   PRT_Payment.PersonID IS NULL) " _
                          & "  " & W_DaleWork2 & "     )     " _
                          & "     WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)  " _
                          & " GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto  " _
                          & " order by   PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto "
                AdoPayroll.GetDataset(Ds_Income, sqlStr, "Excel")
                For Each Dr_Excel In Ds_Income.Tables("Excel").Rows
                    J = J + 1
                    IncomeSum = 0
                    ' Appending "" turns a null sum into an empty string, which Val reads as 0.
                    ' Only non-zero totals are written, so zero and missing amounts leave the
                    ' cell blank.
                    If Val(Dr_Excel("SumAmount") & "") <> 0 Then
                        IncomeSum = Val(Dr_Excel("SumAmount") & "")
                        Dat.Cells(I, J).value = IncomeSum
                    End If
                Next
                ' Resetting J makes the next person's row start again at column 1.
                J = 0
            Next

            XtraProgressBar1.Visible = False
            ' The workbook is only shown, not saved; saving is left to the user in Excel.
            xlApp.Visible = True

        End With


    End Sub

End Class
