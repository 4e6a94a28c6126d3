' Builds a payroll summary spreadsheet in Excel for a chosen pay period. Three queries feed it:
' one lists the people to report, sorted by the chosen grouping. One sums each person's amount per
' income item. One gives the income items that become columns. The header row and each person's
' row both walk the income items in the same order, so each total lands under its own header.
Option Compare Text
Imports System.data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports VB = Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Exports one row per person, with code, name and two grouping fields, then one column per
    ''' shown income item holding that person's total for the period.
    ''' </summary>
    Private Sub ExportExcel_PayrollReport2()

        ' Each DataSet has its own Mydata reader: xld holds the person list, xld3 the per-person
        ' income totals and xld4 the income columns.
        Dim xld As New DataSet
        Dim xrd As New Mydata(adoConn)
        Dim xld3 As New DataSet()
        Dim xrd3 As New Mydata(adoConn)
        Dim xld4 As New DataSet()
        Dim xrd4 As New Mydata(adoConn)

        Dim ds As DataView
        Dim xlApp As New Excel.Application()
        Dim xlrang As Excel.Range
        Dim xlWb As Excel.Workbook
        Dim xlWs As Excel.Worksheet
        Dim Gr(2) As Long
        Dim I As Integer
        Dim ColID As Integer
        Dim SumAmount As Double
        Dim _Where, WhereConfig, wAmount As String
        Dim dr As DataRow
        Dim dr2, dr4 As DataRow

        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))

        ' Joins the non-empty group columns with commas, e.g. Group1 "A", Group2 empty, Group3 "C"
        ' gives "A,C". Person code is then appended as the last sort key, and the full clause is
        ' stored back into GroupOrderby(1).
        Dim strOrderBy As String
        strOrderBy = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            strOrderBy = strOrderBy & If(strOrderBy = "", "", ",") & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            strOrderBy = strOrderBy & If(strOrderBy = "", "", ",") & GroupOrderby(3) & ""
        End If

        If strOrderBy <> "" Then
            GroupOrderby(1) = " Order by  " & strOrderBy & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If


        ' A month range compares PayYear + PayMonth as text, e.g. year 2024 and months 3 to 12
        ' give '202403' to '202412'. Padding to two digits keeps that text order correct. Both
        ' bounds use the same year.
        If MccMonth2.Text <> "" Then
            _Where = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & Year(ccmYear.Value) & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & Year(ccmYear.Value) & Trim(MccMonth2.Value).Replace("'", "''").PadLeft(2, "0") & "' "

        Else
            ' A ticked month box selects every period of the month. Otherwise only the chosen
            ' period within the month is selected.
            If chkmonth.Checked = True Then
                _Where = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Year(ccmYear.Value) & "'  "
            Else
                _Where = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Year(ccmYear.Value) & "'  "

            End If
        End If

        Wh = _Wh()

        ' The zero, negative and WMZero filters only narrow which people are listed. The totals
        ' query below ignores them.
        If chkNoZero.Checked = True Then
            WhereConfig = " and amount <> 0 "
        Else

            WhereConfig = ""
        End If
        If chkN.Checked = True Then
            wAmount = " and amount < 0 "
        Else

            wAmount = ""
        End If
        ' WMZero stays Nothing when unticked, and Nothing concatenates as an empty string. When
        ' ticked, it keeps only people who have an 'A0' row with a zero amount in the same period.
        Dim WMZero As String
        If ChkMZero.Checked = True Then
            WMZero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & _Where & " ) "
        End If


        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code     FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & _Where & Wh & WhereConfig & wAmount & WMZero & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
        ' On a fresh DataSet the table does not exist yet, so Clear fails and the exception is
        ' swallowed.
        Try
            xld.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        xrd.GetDataset(xld, sqlStr, "PersonCode")

        ' Sums Amount per person and IncomeAuto for the period, ordered by person and IncomeID.
        ' The grid below reads these sums through a DataView.
        sqlStr = " SELECT     SUM(PRT_Payment.Amount) AS SumAmount, PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID FROM         PRT_DataPay INNER JOIN " &
             "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " &
             "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " &
             "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " &
             "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " &
             "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " &
             "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " &
             "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " &
             "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " &
             "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " &
             "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " &
             "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " &
             "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " &
             "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " &
             "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " &
             "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " &
             "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID       Where " & WhereUser & WhereCompany & _Where & "  and Pr_ConfigIncome.ID_Company  = " &
                   CompanyID & "  GROUP BY PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID ORDER BY PRT_DataPay.PersonID, PR_ConfigIncome.IncomeID"

        Try
            xld3.Tables("Excel").Clear()
        Catch ex As Exception
        End Try
        xrd3.GetDataset(xld3, sqlStr, "Excel")

        ' A DataView lets the grid loop filter the totals once per person and income item without
        ' querying again.
        ds = New DataView(xld3.Tables("Excel"))

        ' This order decides the column order. The header loop and the row loop both iterate it,
        ' so neither loop may change it.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "
        Try
            xld4.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try
        xrd4.GetDataset(xld4, sqlStr, "IncomeConfig")

        xlWb = xlApp.Workbooks.Add
        xlWs = xlWb.Worksheets("sheet1")


        With xld.Tables("PersonCode")
            I = .Rows.Count
        End With
        ' With no people to export, the empty workbook is closed unsaved and Excel quit before
        ' anything is shown.
        If I = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            xlWb.Close(False)
            xlApp.Quit()
            Exit Sub
        End If
        ' The range starts at A1 and Cells is indexed relative to it, so Row and ColID map
        ' straight to sheet rows and columns, including beyond AZ.
        xlrang = xlWs.Range("A1", "AZ" & I & "")
        Row = 1
        ' Starting at 4 makes the first income header land in column 5, e.g. three income items
        ' fill columns 5, 6 and 7.
        ColID = 4


        'ทำหัวก่อน
        xlrang.Cells(1, 1).value = "รหัสพนักงาน"
        xlrang.Cells(1, 2).value = "ชื่อ"
        xlrang.Cells(1, 3).value = LabelT(0)
        xlrang.Cells(1, 4).value = LabelT(1)

        For Each dr4 In xld4.Tables("IncomeConfig").Rows

            ColID = ColID + 1

            xlrang.Cells(Row, ColID).value = dr4("IncomeNameT")

        Next dr4
        ' Gr(0) is the person count and Gr(1) the running position, used to compute the progress
        ' percentage.
        Row = 1
        ColID = 0
        Gr(0) = 0
        Gr(1) = 0
        Gr(2) = 0
        Gr(0) = xld.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each dr2 In xld.Tables("PersonCode").Rows
            ' DoEvents lets the form repaint the progress bar during the long export.
            Application.DoEvents()
            Gr(1) = Gr(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Gr(1) / Gr(0) divides as floating point and Int truncates it, e.g. person 37 of
                ' 200 gives 18.
                XtraProgressBar1.BarValue = Int(Gr(1) / Gr(0) * 100)
                XtraProgressBar1.TextBegin = dr2("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            ' The first person goes on row 2, below the header.
            Row = Row + 1
            ColID = ColID + 1
            ' The leading apostrophe makes Excel keep the code as text, so leading zeros are not
            ' lost.
            xlrang.Cells(Row, ColID).value = "'" & dr2("PersonCode")
            ColID = ColID + 1
            xlrang.Cells(Row, ColID).value = dr2("FNAmeT") & " " & dr2("LNAmeT")
            ColID = ColID + 1
            ' Columns 3 and 4 hold code plus name for Cmb1 and Cmb2, under the LabelT headers.
            xlrang.Cells(Row, ColID).value = dr2("Cmb1Code") & " " & dr2("Cmb1NameT")
            ColID = ColID + 1
            xlrang.Cells(Row, ColID).value = dr2("Cmb2Code") & " " & dr2("Cmb2NameT")

            For Each dr4 In xld4.Tables("IncomeConfig").Rows

                ColID = ColID + 1

                ' Only the first match is read. Row 2 of the totals holds at most one sum per
                ' person and IncomeAuto pair, the grouping key above.
                ds.RowFilter = "PersonID = " & dr2("PersonID") & " and IncomeAuto = '" & dr4("IncomeAuto") & "'  "
                SumAmount = 0
                If ds.Count > 0 Then

                    ' Appending "" turns a DBNull sum into an empty string, which Val reads as 0.
                    SumAmount = Val(ds(0).Row("SumAmount") & "")
                    ' Only non-zero totals are written. Zero totals leave the cell blank.
                    If SumAmount <> 0 Then
                        xlrang.Cells(Row, ColID).value = SumAmount
                    End If
                End If


            Next dr4
            ' Resetting to 0 makes the next person's row start again at column 1.
            ColID = 0
        Next dr2

        XtraProgressBar1.Visible = False

        ' The workbook is shown rather than saved, leaving saving to the user in Excel.
        xlApp.Visible = True

    End Sub
End Class
