' Exports a payroll report to a new Excel workbook: one row per person, a column for each visible
' income type, and that person's summed amount in each cell. A three-part sort order is built from
' the group dropdown, then a month or period filter, and three queries run: the distinct persons
' to list, per-person per-income sums, and the visible income configuration. The header and data
' loops both walk the same income configuration table, so column positions always match.
' Form-level state (GroupOrderby, sqlStr, WhereUser, WhereCompany, CompanyID, LabelT, adoConn)
' must be set before the call. Option Compare Text makes the string comparisons below
' case-insensitive.
Option Compare Text

Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the group, month, year, period and checkbox controls, so it must run after they are
    ''' filled; it ends by showing Excel to the user and never saves the workbook.
    ''' </summary>
    Private Sub ExportExcel_PayrollReport2()
        Dim rowCount As Integer
        Dim row As Integer
        Dim dsTemp As New DataSet
        Dim adoTemp As New Mydata(adoConn)
        Dim dsConfig As New DataSet
        Dim adoConfig As New Mydata(adoConn)
        Dim dsConfig2 As New DataSet
        Dim adoConfig2 As New Mydata(adoConn)
        Dim Dr As DataRow
        Dim Dr2 As DataRow
        Dim dv As DataView
        Dim xcellWithdraw As String
        Dim xcellNoZero As String
        Dim WhereMonth As String
        Dim Col, row02 As Integer
        Dim App As New Microsoft.Office.Interop.Excel.Application
        Dim xSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim xBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xRg As Microsoft.Office.Interop.Excel.Range
        Dim XCountRow(2) As Long
        Dim XFeildCount As Integer
        Dim X As Double
        Dim Wstr As String
        Dim WstrTmp As String
        Dim MZero As String

        ' Each slot gets the sort expression for one group level; slot 1 is later overwritten with
        ' the complete ORDER BY clause.
        GroupOrderby(1) = _getGroupOrderby(DirectCast(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(DirectCast(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(DirectCast(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group3"))

        ' Non-empty group expressions are joined with commas, and TrimStart drops a leading comma
        ' when group 1 is empty, e.g. "", "A", "B" gives ",A,B" and then "A,B".
        WstrTmp = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then WstrTmp = WstrTmp & "," & GroupOrderby(2) & ""
        If GroupOrderby(3) <> "" Then WstrTmp = WstrTmp & "," & GroupOrderby(3) & ""
        WstrTmp = WstrTmp.TrimStart(","c)

        ' PersonCode is always the last sort key, so people inside the same group come out in code
        ' order.
        If WstrTmp <> "" Then
            GroupOrderby(1) = " Order by  " & WstrTmp & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        ' There are three month modes. A filled second month gives a range within the one selected
        ' year, comparing year and month as concatenated text; padding to two digits keeps that
        ' text comparison in numeric order, e.g. month 3 becomes "03" and sorts before "10".
        If MccMonth2.Text <> "" Then
            WhereMonth = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlLiteralText(Trim(MccMonth2.Value).PadLeft(2, "0"c)) & "' "
        Else
            ' With chkmonth checked the whole month is taken; otherwise only the chosen pay period
            ' inside that month.
            If chkmonth.Checked Then
                WhereMonth = "  and PRT_Payment.PayMonth='" & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                WhereMonth = " and PRT_Payment.PayPeriod='" & SqlLiteralText(Trim(ccmPeriod.Text).PadLeft(2, "0"c)) & "'   and PRT_Payment.PayMonth='" & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If

        Wh = _Wh()
        ' These amount filters and MZero go into the person query only, not the sums query, so
        ' they decide who is listed while the totals still include every amount.
        If chkNoZero.Checked = True Then
            xcellNoZero = " and amount <> 0 "
        Else
            xcellNoZero = ""
        End If

        If chkN.Checked = True Then
            xcellWithdraw = " and amount < 0 "
        Else
            xcellWithdraw = ""
        End If

        ' Keeps only people who have an income 'A0' row with Amount 0 in the same month window.
        ' When unchecked MZero stays Nothing, which concatenates as an empty string.
        If ChkMZero.Checked Then
            MZero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & WhereMonth & " ) "
        End If

        ' DISTINCT collapses the joined payment rows to one row per person, so a person is listed
        ' if any payment row passes the filters.
        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code " & _
        "    FROM         PRT_DataPay INNER JOIN " & _
        "    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
        " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
        "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
        "    PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
        "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
        "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
        " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
        "      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
        " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
        "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
        "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
        "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
        "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
        " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
        "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
        "Where " & WhereUser & WhereCompany & WhereMonth & Wh & xcellNoZero & xcellWithdraw & MZero & _
        "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & _
        GroupOrderby(1)

        ' On a new DataSet the named table does not exist yet, so Tables returns Nothing and Clear
        ' throws; the empty Catch ignores that.
        Try
            dsTemp.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try

        adoTemp.GetDataset(dsTemp, sqlStr, "PersonCode")

        ' Sums each person's amounts per income, using the same user, company and month filters as
        ' the person list.
        sqlStr = " SELECT     SUM(PRT_Payment.Amount) AS SumAmount, PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID" & _
            " FROM         PRT_DataPay" & _
            " INNER JOIN" & _
            "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID" & _
            " INNER JOIN" & _
            "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID" & _
            " INNER JOIN" & _
            "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID" & _
            " INNER JOIN" & _
            "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
            " INNER JOIN" & _
            "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company" & _
            " LEFT OUTER JOIN" & _
            "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
            " LEFT OUTER JOIN" & _
            "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
            " LEFT OUTER JOIN" & _
            "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" & _
            " LEFT OUTER JOIN" & _
            "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID" & _
            " LEFT OUTER JOIN" & _
            "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID" & _
            " LEFT OUTER JOIN" & _
            "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
            " LEFT OUTER JOIN" & _
            "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
            " LEFT OUTER JOIN" & _
            "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
            " LEFT OUTER JOIN" & _
            "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
            " LEFT OUTER JOIN" & _
            "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
            " LEFT OUTER JOIN" & _
            "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
            "       Where " & WhereUser & WhereCompany & WhereMonth & _
            "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & _
            "  GROUP BY PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID" & _
            " ORDER BY PRT_DataPay.PersonID, PR_ConfigIncome.IncomeID"

        Try
            dsConfig.Tables("Excel").Clear()
        Catch ex As Exception

        End Try

        adoConfig.GetDataset(dsConfig, sqlStr, "Excel")
        ' A single view over the sums is reused, its RowFilter changed for every cell.
        dv = New DataView(dsConfig.Tables("Excel"))

        ' Only income types with IncomeShow = 1 become columns, ordered by type and then ID; this
        ' table's order fixes the column order.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "

        Try
            dsConfig2.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try

        adoConfig2.GetDataset(dsConfig2, sqlStr, "IncomeConfig")

        ' The workbook exists before the empty check, so on no data it is closed unsaved and Excel
        ' is quit.
        xBook = App.Workbooks.Add
        xSheet = xBook.Worksheets("sheet1")

        rowCount = dsTemp.Tables("PersonCode").Rows.Count
        If rowCount = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            xBook.Close(False)
            App.Quit()
            Exit Sub
        End If

        ' Cells are addressed relative to A1, so the row and column numbers used below equal
        ' worksheet positions.
        xRg = xSheet.Range("A1", "AZ" & rowCount)

        row = 1
        ' Col is incremented before each write, so the first income header lands in column 5,
        ' right after the four fixed columns.
        Col = 4
        'Set Config Label
        xRg.Cells(1, 1).value = "รหัสพนักงาน"           'PersonCode
        xRg.Cells(1, 2).value = "ชื่อ"
        xRg.Cells(1, 3).value = LabelT(0)           'Label1-6
        xRg.Cells(1, 4).value = LabelT(1)           'Label1-6
        For Each Dr In dsConfig2.Tables("IncomeConfig").Rows
            Col = Col + 1
            xRg.Cells(row, Col).value = Dr("IncomeNameT")       'Income Name
        Next
        row = 1
        Col = 0
        ' Slot 0 holds the total person count and slot 1 the number processed so far, both used
        ' for the progress percentage.
        XCountRow(0) = 0 ' จำนวน Loop
        XCountRow(1) = 0 ' จำนวน Loop
        XCountRow(2) = 0 ' จำนวน Loop

        'Start loop Excel
        XCountRow(0) = dsTemp.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each Dr In dsTemp.Tables("PersonCode").Rows
            ' Lets the form repaint and handle input during the long Excel loop.
            Application.DoEvents()
            'Start Process Bar
            XCountRow(1) = XCountRow(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' The percentage is truncated, e.g. 37 of 200 people gives Int(18.5) = 18; the
                ' check above stops updates once BarMax is reached.
                XtraProgressBar1.BarValue = Int((XCountRow(1) / XCountRow(0)) * 100)
                XtraProgressBar1.TextBegin = Dr("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            '-----------------------
            row = row + 1
            Col = Col + 1
            ' The leading apostrophe makes Excel store the code as text, keeping any leading
            ' zeros.
            xRg.Cells(row, Col).value = "'" & Dr("PersonCode")           'PersonCode
            Col = Col + 1
            xRg.Cells(row, Col).value = Dr("FNAmeT") & " " & Dr("LNAmeT")        ' FNameT LNameT
            Col = Col + 1
            xRg.Cells(row, Col).value = Dr("Cmb1Code") & " " & Dr("Cmb1NameT")        ' Label1-6
            Col = Col + 1
            xRg.Cells(row, Col).value = Dr("Cmb2Code") & " " & Dr("Cmb2NameT")        ' Label1-6
            For Each Dr2 In dsConfig2.Tables("IncomeConfig").Rows
                Col = Col + 1
                ' PersonID is compared as a number and IncomeAuto as quoted text; only the first
                ' match is read below.
                dv.RowFilter = "PersonID = " & Dr("PersonID") & " and IncomeAuto = '" & Dr2("IncomeAuto") & "'  "
                X = 0
                If dv.Count > 0 Then
                    ' Appending "" turns a DBNull sum into an empty string, which Val reads as 0.
                    X = Val(dv(0).Row("SumAmount") & "")
                    ' Only nonzero sums are written. Zero sums leave the cell blank.
                    If X <> 0 Then xRg.Cells(row, Col).value = X
                End If
            Next
            ' Reset so the next person's row starts again at column 1.
            Col = 0
        Next

        XtraProgressBar1.Visible = False

        ' Shows the filled workbook; saving is left to the user.
        App.Visible = True
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the text can sit inside a SQL literal, e.g. a'b becomes a''b;
    ''' Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlLiteralText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

End Class
