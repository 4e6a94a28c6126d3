' Exports a payroll summary to a new Excel workbook through COM interop. Each person gets one row
' with their code, name, six grouping columns and salary, followed by one column per visible
' income item of the company. ExportExcel_PayrollReport first builds an ordered person query from
' the group dropdowns, period controls and filter checkboxes. It then reads the visible income
' configuration for the header row and runs one summed-amount query per person to fill the income
' columns in the same IncomeType, IncomeID order. SqlText doubles quotes in text spliced into SQL,
' and progress is shown on XtraProgressBar1 while rows are written.
Option Compare Text
Imports System
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports TigerMenu
Imports TigerMenu.Core
Imports ClosedXML
Imports ClosedXML.Excel
Imports System.Math
Imports Janus.Windows.GridEX
Imports GotDotNet.XPTaskBar
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Windows.Forms
Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

#Region "Excel"

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal; O'Neil becomes
    ''' O''Neil. Replace is called on the argument, so it must not be Nothing.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function


    Private Sub ExportExcel_PayrollReport()
        Dim No, pcount As Integer
        Dim DtSet As New DataSet
        Dim odb As New Mydata(adoConn)
        Dim PS_Excel As New DataSet
        Dim od As New Mydata(adoConn)
        Dim dtsetIncomeconfig As New DataSet
        Dim odIncome As New Mydata(adoConn)
        Dim Drow, drpercel, dr3 As DataRow
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlRange As Microsoft.Office.Interop.Excel.Range
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook
        Dim dv, dv_CheckZero As DataView
        Dim TT(2) As Long, I As Integer
        Dim strMonth2, strAmountN, StrAmountN2, strMzero As String
        Dim IncomeSum As Double

        ' Each group dropdown maps to an ORDER BY expression. GroupOrderby(1) is then overwritten
        ' with the whole clause, ending with PersonCode so that ties within a group sort by code.
        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))
        Dim StrOrder As String = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            StrOrder = StrOrder + "," + GroupOrderby(2) + ""
        End If
        If GroupOrderby(3) <> "" Then
            StrOrder = StrOrder + "," + GroupOrderby(3) + ""
        End If
        If StrOrder <> "" Then
            GroupOrderby(1) = " Order by  " & StrOrder & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If
        ' A second month takes precedence over chkmonth, which takes precedence over the period.
        ' With months 3 to 5, PayYear+PayMonth is compared as text against 'YYYY03' to 'YYYY05'.
        ' The months are zero-padded to two digits so the text comparison orders correctly.
        If MccMonth2.Text <> "" Then
            strMonth2 = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlText(Trim(MccMonth2.Value).PadLeft(2, "0")) & "' "
        ElseIf chkmonth.Checked = True Then
            strMonth2 = "  and PRT_Payment.PayMonth='" & SqlText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            strMonth2 = " and PRT_Payment.PayPeriod='" & SqlText(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "'   and PRT_Payment.PayMonth='" & SqlText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If
        Wh = _Wh()
        ' chkNoZero and chkN both add amount conditions; when both are checked, only negative
        ' amounts remain.
        If chkNoZero.Checked = True Then
            StrAmountN2 = " and amount <> 0 "
        Else
            StrAmountN2 = ""
        End If

        If chkN.Checked = True Then
            strAmountN = " and amount < 0 "
        Else
            strAmountN = ""
        End If
        ' Keeps only persons who have an A0 income row with a zero amount in the same period. When
        ' the box is unchecked, strMzero stays Nothing, which concatenates as empty text.
        If ChkMZero.Checked = True Then
            strMzero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & strMonth2 & " ) "
        End If
        ' DISTINCT collapses the one-row-per-payment join into one row per person. Because of the
        ' inner joins, a person appears only with a PRT_DataPay row and a filtered payment whose
        ' income is configured. WhereUser and WhereCompany follow Where directly, and every later
        ' fragment starts with and.
        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ," _
           & "  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code    ,Pnt_Person.Salary " _
           & " , PNM_Cmb3.Cmb3NAmeT , PNM_Cmb4.Cmb4NAmeT , PNM_Cmb5.Cmb5NAmeT, PNM_Cmb6.Cmb6NAmeT  " _
           & " FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID" _
           & " INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
           & "     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
           & "     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" _
           & "   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " _
           & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " _
           & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
           & "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
           & " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " _
           & " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
           & "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
           & "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " _
           & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " _
           & "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
           & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
           & "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" _
           & " Where " & WhereUser & WhereCompany & strMonth2 & Wh & StrAmountN2 & strAmountN & strMzero & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        ' DtSet is new, so the table does not exist yet, Clear throws, and the error is ignored;
        ' GetDataset then creates the table.
        Try
            DtSet.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try
        odb.GetDataset(DtSet, sqlStr, "PersonCode")
        ' Header source: visible income items sorted by IncomeType then IncomeID, the same order
        ' as the per-person query below, so the first summed row lands under the first income
        ' header.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            dtsetIncomeconfig.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try
        odIncome.GetDataset(dtsetIncomeconfig, sqlStr, "IncomeConfig")

        xlBook = xlApp.Workbooks.Add
        ws = xlBook.Worksheets("sheet1")
        No = DtSet.Tables("PersonCode").Rows.Count
        ' With no persons, a message reports that there is no data to export and the method
        ' returns before writing headers or showing Excel.
        If No = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            Return
        Else
            ' Cells on a Range are addressed relative to its top-left corner, and indexes beyond
            ' its bounds still reach sheet cells. A1:AZn therefore does not limit how many rows or
            ' columns are written.
            xlRange = ws.Range("A1", "AZ" & No)
        End If
        I = 1
        pcount = 9
        xlRange.Cells(1, 1).value = "รหัสพนักงาน"
        xlRange.Cells(1, 2).value = "ชื่อ"
        xlRange.Cells(1, 3).value = LabelT(0)
        xlRange.Cells(1, 4).value = LabelT(1)
        xlRange.Cells(1, 5).value = LabelT(2)
        xlRange.Cells(1, 6).value = LabelT(3)
        xlRange.Cells(1, 7).value = LabelT(4)
        xlRange.Cells(1, 8).value = LabelT(5)
        xlRange.Cells(1, 9).value = "อัตราเงินเดือน"
        ' pcount starts at 9, so the income headers fill row 1 from column 10 (J) onward.
        For Each Drow In dtsetIncomeconfig.Tables("IncomeConfig").Rows
            pcount = pcount + 1
            xlRange.Cells(I, pcount).value = Drow("IncomeNameT")
        Next

        I = 1
        pcount = 0
        TT(0) = 0
        TT(1) = 0
        TT(2) = 0
        TT(0) = DtSet.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        ' This second period filter adds "or ... is null" alternatives because it is placed in a
        ' LEFT JOIN ON clause. Income items with no matching payment still yield a row with a null
        ' sum, keeping one row per configured item.
        If MccMonth2.Text <> "" Then
            strMonth2 = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'   and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlText(Trim(MccMonth2.Value).PadLeft(2, "0")) & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "
        ElseIf chkmonth.Checked = True Then
            strMonth2 = "  and ( PRT_Payment.PayMonth='" & SqlText(Trim(mccMonth.Value).PadLeft(2, "0")) & "' or PRT_Payment.Paymonth is null )  and ( PRT_Payment.PayYear='" & ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "
        Else
            strMonth2 = " and (PRT_Payment.PayPeriod='" & SqlText(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "' or Prt_Payment.PayPeriod is Null  )  and ( PRT_Payment.PayMonth='" & SqlText(Trim(mccMonth.Value).PadLeft(2, "0")) & "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "
        End If
        For Each Drow In DtSet.Tables("PersonCode").Rows
            Application.DoEvents()
            TT(1) = TT(1) + 1
            ' Progress is the percentage of persons done; 25 of 200 gives Int(12.5) = 12. TT(0) is
            ' never zero here because the empty case returned earlier.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(TT(1) / TT(0) * 100)
                XtraProgressBar1.TextBegin = Drow("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            I = I + 1
            pcount = pcount + 1
            ' The leading apostrophe makes Excel store the code as text, which keeps any leading
            ' zeros.
            xlRange.Cells(I, pcount).value = "'" & Drow("PersonCode")
            pcount = pcount + 1
            xlRange.Cells(I, pcount).value = Drow("FNAmeT") & " " & Drow("LNAmeT")
            pcount = pcount + 1
            xlRange.Cells(I, pcount).value = Drow("Cmb1Code") & " " & Drow("Cmb1NameT")

            pcount = pcount + 1
            xlRange.Cells(I, pcount).value = Drow("Cmb2Code") & " " & Drow("Cmb2NameT")

            pcount = pcount + 1
            xlRange.Cells(I, pcount).value = Drow("Cmb3Code") & " " & Drow("Cmb3NameT")

            pcount = pcount + 1
            xlRange.Cells(I, pcount).value = Drow("Cmb4Code") & " " & Drow("Cmb4NameT")

            pcount = pcount + 1
            xlRange.Cells(I, pcount).value = Drow("Cmb5Code") & " " & Drow("Cmb5NameT")

            pcount = pcount + 1
            xlRange.Cells(I, pcount).value = Drow("Cmb6Code") & " " & Drow("Cmb6NameT")

            pcount = pcount + 1
            xlRange.Cells(I, pcount).value = Drow("Salary")
            Try
                PS_Excel.Tables("Excel").Clear()
            Catch ex As Exception

            End Try
            ' Sums this person's amounts per visible income item, with PersonID concatenated from
            ' the current row. Grouping and ordering match the header query, so the nth result
            ' goes under the nth income header.
            sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,   PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount " _
                & " FROM   PR_ConfigIncome LEFT OUTER JOIN " _
                & " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto  and ((PRT_Payment.PersonID =  " & Drow("PersonID") & "  " _
                & " OR   PRT_Payment.PersonID IS NULL)   " & strMonth2 & "     )  " _
                & "        WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)  " _
                & " GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,  " _
                & " PR_ConfigIncome.IncomeAuto  " _
                & " order by  " _
                & " PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,  " _
                & " PR_ConfigIncome.IncomeAuto "
            ' PS_Excel is cleared above on every pass, so each person's sums replace the previous
            ' person's rather than being appended to them.
            od.GetDataset(PS_Excel, sqlStr, "Excel")

            For Each dr3 In PS_Excel.Tables("Excel").Rows
                pcount = pcount + 1
                IncomeSum = 0
                ' Only non-zero sums are written. Zero and null sums leave the cell blank, but
                ' pcount still advances, so later columns stay aligned.
                If Val(dr3("SumAmount") & "") <> 0 Then
                    IncomeSum = Val(dr3("SumAmount") & "")
                    xlRange.Cells(I, pcount).value = IncomeSum
                End If
            Next

            ' Resets the column counter so the next person's row starts again at column A.
            pcount = 0
        Next
        XtraProgressBar1.Visible = False
        ' Shows Excel with the filled workbook; the code does not save it.
        xlApp.Visible = True
    End Sub
#End Region


End Class
