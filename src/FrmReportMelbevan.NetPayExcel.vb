' Exports net pay to a new Excel workbook, one row per person. ExportExcel_NetPay first builds an
' ORDER BY from up to three group selections and a period filter from the year, month and period
' controls. It then runs two queries: a distinct list of persons with their grouping and bank
' columns, and per-person sums of Amount for income code 'A0'. It walks the person list, looks up
' each person's sum through a filtered DataView, and fills the sheet while driving the progress
' bar. SqlLiteralText escapes control text placed inside SQL literals, and the text compare option
' makes the string tests here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Windows.Forms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Data
Imports System.Data.SqlClient


Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These checkboxes are read only when the export runs. chkmonth selects a whole-month filter
    ''' instead of one pay period, chkN keeps negative amounts only, and ChkMZero keeps persons who
    ''' have a zero 'A0' row in the same period.
    ''' </summary>
    Friend WithEvents chkmonth As System.Windows.Forms.CheckBox
    Friend WithEvents chkN As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMZero As System.Windows.Forms.CheckBox

#Region "Excel"

    ''' <summary>
    ''' The method also sets the form-level fields sqlStr, Wh and GroupOrderby as side effects. The
    ''' workbook is left open and visible rather than saved, and nothing is written when either
    ''' query returns no rows.
    ''' </summary>
    Private Sub ExportExcel_NetPay()
        Dim rowIndex As Integer
        Dim adoPerson As New DataSet
        Dim Ado As New Mydata(adoConn)
        Dim adoPayment As New DataSet
        Dim dtSWG As New Mydata(adoConn)
        Dim ADO4 As New DataSet
        Dim ADO3 As New Mydata(adoConn)

        Dim data_filtered As DataView

        Dim i As Integer
        Dim TCount As Integer
        Dim celFont As Microsoft.Office.Interop.Excel.Range
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim oApp As New Microsoft.Office.Interop.Excel.Application
        Dim sQty(2) As Long
        Dim cNumber As Integer
        Dim rNumber As Integer
        Dim tAmount As Double
        Dim Amountn As String
        Dim AmountMZero As String
        Dim filename As String

        Dim Group_order_mark As String

        Dim date_end As String
        ' Each group selection maps to a column expression through _getGroupOrderby, and an empty
        ' result means that level is unused.
        GroupOrderby(1) = _getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group1")))
        GroupOrderby(2) = _getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group2")))
        GroupOrderby(3) = _getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group3")))

        ' Joins the non-empty levels with commas. TrimStart drops the leading comma left when
        ' level 1 is empty, so levels "", "B", "C" give ",B,C" and then "B,C". PersonCode is
        ' always appended last, so people within a group come out in code order.
        Group_order_mark = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            Group_order_mark = Group_order_mark & "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            Group_order_mark = Group_order_mark & "," & GroupOrderby(3) & ""
        End If
        Group_order_mark = Group_order_mark.TrimStart(","c)
        If Group_order_mark <> "" Then
            GroupOrderby(1) = " Order by  " & Group_order_mark & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If


        ' Three period modes are checked in order: a second month gives a month range, the month
        ' checkbox gives one whole month, and otherwise one pay period within the month is used.
        ' Months are padded so "3" becomes "03". Year text followed by a two-digit month has a
        ' fixed width, so the range test on PayYear + PayMonth compares as text in year-then-month
        ' order.
        If MccMonth2.Text <> "" Then
            date_end = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlLiteralText(Trim(MccMonth2.Value).PadLeft(2, "0")) & "' "
        ElseIf chkmonth.Checked = True Then
            date_end = "  and PRT_Payment.PayMonth='" & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            date_end = " and PRT_Payment.PayPeriod='" & SqlLiteralText(Trim(Me.ccmPeriod.Text).PadLeft(2, "0")) & "'   and PRT_Payment.PayMonth='" & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If

        ' Wh is an extra filter from _Wh, appended after the period filter in the first query
        ' only.
        Wh = _Wh()

        ' Amountn and AmountMZero are either empty or a leading "and" clause, so they can be
        ' concatenated straight into the WHERE text.
        If chkNoZero.Checked Then
            Amountn = " and amount <> 0 "

        Else
            Amountn = ""

        End If

        If chkN.Checked Then
            AmountMZero = " and amount < 0 "

        Else
            AmountMZero = ""

        End If

        ' When this box is unchecked, filename stays unset and concatenates as empty text. The
        ' subquery reuses date_end, so the zero 'A0' row must fall in the same period.
        If ChkMZero.Checked Then
            filename = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & date_end & " ) "

        End If

        ' Only this first query applies Wh and the amount checkboxes, so it decides which people
        ' appear and in what order. DISTINCT collapses the one row per payment that the
        ' PRT_Payment join produces down to one row per person.
        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , " &
                   "PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT , " &
                   " PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code ,BankNameT ," &
                   "BranchBankNameT   ,AccountNo  " &
                    "FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " &
                   " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " &
                    "    PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON " &
                    "PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = " &
                    "PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = " &
                    "PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " &
                    "LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " &
                    "LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " &
                    "Where " & WhereUser & WhereCompany & date_end & Wh & Amountn & AmountMZero & filename & "  and PRM_PayType.PayTypeID = 'B' and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)


        ' Clear is wrapped because the table does not yet exist in a new DataSet; the exception is
        ' ignored.
        Try
            adoPerson.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try

        Ado.GetDataset(adoPerson, sqlStr, "PersonCode")

        ' The sum query uses only the user, company and period filters plus IncomeAuto 'A0',
        ' grouped per person. It may therefore include persons the first query left out; those
        ' rows are simply never looked up.
        sqlStr = " SELECT     SUM(PRT_Payment.Amount) AS SumAmount, PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID " &
                "FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID       " &
                "Where " & WhereUser & WhereCompany & date_end & "  and PRT_Payment.IncomeAuto = 'A0' and Pr_ConfigIncome.ID_Company  = " & CompanyID & "   GROUP BY PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID ORDER BY PRT_DataPay.PersonID, PR_ConfigIncome.IncomeID"
        Try
            ADO4.Tables("Excel").Clear()
        Catch ex As Exception
        End Try
        dtSWG.GetDataset(ADO4, sqlStr, "Excel")

        ' A DataView over the sums lets the loop filter to one person at a time without running
        ' new queries.
        data_filtered = New DataView(ADO4.Tables("Excel"))

        ' Exits before a workbook is added when there are no 'A0' sums at all.
        If data_filtered.Count <= 0 Then
            MsgBox("ไม่มีข้อมูล", vbOKOnly, "")
            Exit Sub
        End If

        oBook = oApp.Workbooks.Add
        oSheet = oBook.Worksheets("sheet1")


        TCount = adoPerson.Tables("PersonCode").Rows.Count

        ' When sums exist but no persons remain after the extra filters, the empty workbook is
        ' closed unsaved and Excel is quit.
        If TCount = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก", , Nothing)
            oBook.Close(False)
            oApp.Quit()
            Exit Sub
        End If

        ' Cells(row, col) is relative to the range's top-left cell, A1, so row 1 holds the headers
        ' and people start at row 2. Excel lets Cells address rows beyond the range's last row.
        celFont = oSheet.Range("A1", "AZ" & CStr(TCount) & "")

        rNumber = 1
        cNumber = 4

        ' Column layout is code, name, the two labelled group columns, net amount, account, bank
        ' and branch; the loop below writes in the same order.
        celFont.Cells(1, 1).value = "รหัสพนักงาน"
        celFont.Cells(1, 2).value = "ชื่อ"
        celFont.Cells(1, 3).value = LabelT(0)
        celFont.Cells(1, 4).value = LabelT(1)
        celFont.Cells(1, 5).value = "เงินได้สุทธิ"

        celFont.Cells(1, 6).value = "เลขที่บัญชี"
        celFont.Cells(1, 7).value = "ชื่อธนาคาร"
        celFont.Cells(1, 8).value = "สาขา"

        rNumber = 1
        cNumber = 0
        sQty(0) = 0
        sQty(1) = 0
        sQty(2) = 0

        ' sQty(0) holds the total person count and sQty(1) the running count, which together give
        ' the progress percentage.
        sQty(0) = adoPerson.Tables("PersonCode").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each SumPerson As DataRow In adoPerson.Tables("PersonCode").Rows
            ' DoEvents lets the form repaint the progress bar during a long export.
            System.Windows.Forms.Application.DoEvents()
            sQty(1) = sQty(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' The percentage of persons done is truncated, so the 10th of 40 persons gives 25.
                XtraProgressBar1.BarValue = Int(sQty(1) / sQty(0) * 100)
                XtraProgressBar1.TextBegin = SumPerson("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            cNumber = 0
            rNumber = rNumber + 1
            cNumber = cNumber + 1
            ' The leading apostrophe makes Excel store the code as text, which keeps leading
            ' zeros.
            celFont.Cells(rNumber, cNumber).value = "'" & SumPerson("PersonCode")
            cNumber = cNumber + 1
            celFont.Cells(rNumber, cNumber).value = SumPerson("FNAmeT") & " " & SumPerson("LNameT")
            cNumber = cNumber + 1
            celFont.Cells(rNumber, cNumber).value = SumPerson("Cmb1Code") & " " & SumPerson("Cmb1NameT")
            cNumber = cNumber + 1
            celFont.Cells(rNumber, cNumber).value = SumPerson("Cmb2Code") & " " & SumPerson("Cmb2NameT")
            cNumber = cNumber + 1

            ' The filter is reset on each pass so the view holds only this person's summed row,
            ' and the first match is used.
            data_filtered.RowFilter = "PersonID = " & SumPerson("PersonID") & ""

            If data_filtered.Count > 0 Then
                ' Appending "" turns a DBNull sum into empty text, which Val reads as 0.
                tAmount = Val(data_filtered(0).Row("SumAmount") & "")

                ' A zero or negative sum leaves the net-pay cell blank, but the person's row is
                ' still written.
                If tAmount > 0 Then
                    celFont.Cells(rNumber, cNumber).value = tAmount
                End If

            End If

            cNumber = cNumber + 1
            celFont.Cells(rNumber, cNumber).value = SumPerson("AccountNo")

            cNumber = cNumber + 1
            celFont.Cells(rNumber, cNumber).value = SumPerson("BankNameT")

            cNumber = cNumber + 1
            celFont.Cells(rNumber, cNumber).value = SumPerson("BranchBankNameT")
        Next

        XtraProgressBar1.Visible = False
        ' Shows Excel with the filled, unsaved workbook so the user can save it.
        oApp.Visible = True
    End Sub

    ''' <summary>
    ''' Doubles single quotes so control text cannot end a quoted SQL literal, so "a'b" becomes
    ''' "a''b". Nothing becomes empty text.
    ''' </summary>
    Private Shared Function SqlLiteralText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function

#End Region

End Class
