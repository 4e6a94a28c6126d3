' Exports a net-pay sheet to a new Excel workbook, one row per employee, for the selected period
' and report filters. The first query builds the list of employees, sorted by up to three chosen
' grouping fields and then by PersonCode. The second query totals each person's 'A0' payment
' amounts. The loop matches each employee to that total through a DataView row filter, fills the
' sheet, advances the progress bar, and finally shows Excel to the user. Option Compare Text makes
' the string comparisons below, such as the checks against "", case-insensitive.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Slots 1 to 3 receive the three grouping choices. Slot 1 is then overwritten with the
    ''' finished ORDER BY clause that is appended to the employee query.
    ''' </summary>
    Dim GroupOrderby() As String

    ''' <summary>
    ''' When checked, and no second month is set, the period filter uses month and year only and
    ''' ignores the pay period.
    ''' </summary>
    Friend WithEvents chkmonth As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' When checked, payment rows with a zero amount are left out of the employee query.
    ''' </summary>
    Friend WithEvents chkNoZero As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' When checked, the employee query keeps only payment rows with a negative amount.
    ''' </summary>
    Friend WithEvents chkN As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' When checked, the list is limited to persons who have an 'A0' payment of zero within the
    ''' same period filter.
    ''' </summary>
    Friend WithEvents ChkMZero As System.Windows.Forms.CheckBox

    '----Export Net Pay------
    Private Sub ExportExcel_NetPay()
        ' Each DataSet is paired with a Mydata helper on adoConn. ds holds the employee list and
        ' dsEx holds the per-person totals; dsEx3 and dsEx4 are not used here.
        Dim ds As New DataSet, dst As New Mydata(adoConn)
        Dim dsEx As New DataSet, dsEx1 As New Mydata(adoConn)
        Dim dsEx3 As New DataSet, dsEx4 As New Mydata(adoConn)
        Dim dafi As DataView
        Dim Amount As Integer
        Dim rs As DataRow

        Dim xlApp As New Excel.Application
        Dim xlDoc As Excel.Workbook
        Dim xlSheet As Excel.Worksheet
        Dim r As Excel.Range
        ' Slot 0 holds the total employee count and slot 1 the running row index, and together
        ' they drive the progress percentage.
        Dim Summary(2) As Long
        Dim I_Ro1 As Integer
        Dim I_Col1 As Integer
        Dim Amountn As Double
        ' Mzero is assigned only when its box is checked; otherwise it stays Nothing, which
        ' concatenates as an empty string.
        Dim NoZeroFilter, Nminus, Mzero As String
        Dim chkMonthFrom As String


        ' Looks up the sort expression for each grouping column of the row currently selected in
        ' the Janus drop-down grid.
        GroupOrderby(1) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(CType(mcc_GroupReport.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("Group3"))

        Dim OrderbyStr As String = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            OrderbyStr += "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            OrderbyStr += "," & GroupOrderby(3) & ""
        End If
        ' Removes the leading comma left when group 1 is empty but a later group is set. For
        ' example, "" plus ",B" becomes "B", giving " Order by  B, Pnt_Person.PersonCode".
        OrderbyStr = OrderbyStr.TrimStart(","c)
        If OrderbyStr <> "" Then
            GroupOrderby(1) = " Order by  " & OrderbyStr & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If


        ' Picks one of three period filters. With a second month set, PayYear+PayMonth is compared
        ' as text between the year followed by the zero-padded start month and the year followed
        ' by the end month; month 3 becomes "03", so the text ordering matches calendar order.
        ' Otherwise the filter is a single month, with the pay period added unless chkmonth is
        ' checked.
        If (MccMonth2.Text <> "") Then
            chkMonthFrom = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Replace(Trim(mccMonth.Value), "'", "''").PadLeft(2, "0") & "' " & " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Replace(Trim(MccMonth2.Value), "'", "''").PadLeft(2, "0") & "' "
        ElseIf chkmonth.Checked = True Then
            chkMonthFrom = "  and PRT_Payment.PayMonth='" & Replace(Trim(mccMonth.Value), "'", "''").PadLeft(2, "0") & "' " & " and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' " & " "
        Else
            chkMonthFrom = " and PRT_Payment.PayPeriod='" & Replace(Trim(ccmPeriod.Text), "'", "''").PadLeft(2, "0") & "' " & "  and PRT_Payment.PayMonth='" & Replace(Trim(mccMonth.Value), "'", "''").PadLeft(2, "0") & "' " & " and PRT_Payment.PayYear='" & ccmYear.Value.Year & "' " & " "
        End If

        ' Wh holds the extra report conditions built by _Wh and is added only to the employee
        ' query, not to the totals query.
        Wh = _Wh()

        If chkNoZero.Checked Then
            NoZeroFilter = " and amount <> 0 "
        Else : NoZeroFilter = ""
        End If

        If chkN.Checked Then
            Nminus = " and amount < 0 "
        Else : Nminus = ""
        End If

        If ChkMZero.Checked Then
            Mzero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & chkMonthFrom & " ) "
        End If

        ' DISTINCT returns one row per person even though the join produces one row per payment.
        ' The amount filters therefore keep a person if any of that person's payment rows pass
        ' them. Only people whose PayTypeID is 'B' are included.
        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , " & _
                 "PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code , " & _
                 " PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameT ,BranchBankNameT  " & _
                 " ,AccountNo ,  PNM_Cmb2.Cmb2Code + PNM_Cmb2.Cmb2NameT AS Expr2,  " & _
                 " PNM_Cmb1.Cmb1Code + PNM_Cmb1.Cmb1NameT AS Expr1 ,  " & _
                 " PNM_Cmb3.Cmb3Code + PNM_Cmb3.Cmb3NameT AS Expr3 ,  " & _
                 " PNM_Cmb4.Cmb4Code + PNM_Cmb4.Cmb4NameT AS Expr4 ,  " & _
                 " PNM_Cmb5.Cmb5Code + PNM_Cmb5.Cmb5NameT AS Expr5 ,  " & _
                 " PNM_Cmb6.Cmb6Code + PNM_Cmb6.Cmb6NameT AS Expr6  ,COM_Company.Company_NameT" & _
                 " FROM         PRT_DataPay INNER JOIN" & _
                 "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID" & _
                 " INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID" & _
                 " INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID" & _
                 " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                 " INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company" & _
                 " LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" & _
                 " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                 " LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" & _
                 " LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID" & _
                 " LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID" & _
                 " LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                 " LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                 " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                 " LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                 " LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                 " LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                 " Where " & WhereUser & WhereCompany & chkMonthFrom & Wh & NoZeroFilter & Nminus & Mzero & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        ' ds was just created, so the named table may not exist yet; the exception in that case is
        ' swallowed.
        Try
            ds.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try
        dst.GetDataset(ds, sqlStr, "PersonCode")

        ' Sums the 'A0' payment amounts per person over the same period, user and company filters.
        ' Rows are grouped by person, IncomeAuto and IncomeID and ordered by PersonID so that each
        ' person's rows sit together.
        sqlStr = " SELECT     SUM(PRT_Payment.Amount) AS SumAmount, PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID " & _
             "FROM         PRT_DataPay INNER JOIN" & _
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
                      "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                      "       Where " & WhereUser & WhereCompany & chkMonthFrom & "  and PRT_Payment.IncomeAuto = 'A0' and Pr_ConfigIncome.ID_Company  = " & CompanyID & "   GROUP BY PRT_DataPay.PersonID," & _
                      " PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID ORDER BY PRT_DataPay.PersonID, PR_ConfigIncome.IncomeID"

        Try
            dsEx.Tables("Excel").Clear()
        Catch ex As Exception

        End Try

        dsEx1.GetDataset(dsEx, sqlStr, "Excel")


        dafi = New DataView(dsEx.Tables("Excel"))
        ' No totals for the period means nothing to report. Excel is closed before any workbook is
        ' created.
        If dafi.Count <= 0 Then
            MsgBox("ไม่มีข้อมูล", MsgBoxStyle.OkOnly, "")
            xlApp.Quit()
            Exit Sub
        End If

        xlDoc = xlApp.Workbooks.Add
        xlSheet = xlDoc.Worksheets("sheet1")

        Amount = ds.Tables("PersonCode").Rows.Count

        If Amount = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            xlDoc.Close(False)
            xlApp.Quit()
            Exit Sub
        End If

        ' Column A holds the code, B the name, C and D the first two grouping codes under the
        ' LabelT captions, E the net amount, and F to H the account, bank and branch.
        r = xlSheet.Range("A1", "AZ" & Amount)
        I_Ro1 = 1
        I_Col1 = 4

        r.Cells(1, 1).value = "รหัสพนักงาน"
        r.Cells(1, 2).value = "ชื่อ"
        r.Cells(1, 3).value = LabelT(0)
        r.Cells(1, 4).value = LabelT(1)
        r.Cells(1, 5).value = "เงินได้สุทธิ"
        r.Cells(1, 6).value = "เลขที่บัญชี"
        r.Cells(1, 7).value = "ชื่อธนาคาร"
        r.Cells(1, 8).value = "สาขา"


        I_Ro1 = 1
        I_Col1 = 0
        Summary(0) = 0
        Summary(1) = 0
        Summary(2) = 0

        Summary(0) = ds.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        ' Writes one sheet row per employee, starting at row 2 under the headers. DoEvents lets
        ' the form repaint during a long export.
        For Each rs In ds.Tables("PersonCode").Rows
            System.Windows.Forms.Application.DoEvents()
            Summary(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Shows the share done as a whole percent. For example, employee 3 of 8 gives
                ' Int(37.5) = 37.
                XtraProgressBar1.BarValue = Int((Summary(1) / Summary(0)) * 100)
                XtraProgressBar1.TextBegin = rs("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            I_Col1 = 0
            I_Ro1 += 1
            I_Col1 += 1
            ' The leading apostrophe makes Excel store the code as text, so leading zeros are
            ' kept.
            r.Cells(I_Ro1, I_Col1).value = "'" & rs("PersonCode")

            I_Col1 += 1
            r.Cells(I_Ro1, I_Col1).value = rs("FNAmeT") & " " & rs("LNameT")

            I_Col1 += 1
            r.Cells(I_Ro1, I_Col1).value = rs("Cmb1Code") & " " & rs("Cmb1NameT")

            I_Col1 += 1
            r.Cells(I_Ro1, I_Col1).value = rs("Cmb2Code") & " " & rs("Cmb2NameT")

            I_Col1 += 1
            ' Narrows the totals view to this person. When several IncomeID groups exist for one
            ' person, only the first row found is used.
            dafi.RowFilter = "PersonID = " & rs("PersonID") & ""
            If dafi.Count > 0 Then
                ' Appending "" turns a DBNull sum into an empty string, which Val reads as 0.
                Amountn = Val(dafi(0).Row("SumAmount") & "")
                ' Zero or negative totals leave the net-pay cell blank.
                If Amountn > 0 Then
                    r.Cells(I_Ro1, I_Col1).value = Amountn
                End If
            End If


            I_Col1 += 1
            r.Cells(I_Ro1, I_Col1).value = rs("AccountNo")

            I_Col1 += 1
            r.Cells(I_Ro1, I_Col1).value = rs("BankNameT")

            I_Col1 += 1
            r.Cells(I_Ro1, I_Col1).value = rs("BranchBankNameT")
        Next
        XtraProgressBar1.Visible = False
        ' The workbook is left open and unsaved, so the user decides whether to keep it.
        xlApp.Visible = True
    End Sub

End Class
