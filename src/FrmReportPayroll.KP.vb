' Builds a payroll general-journal sheet in a new, unsaved Excel workbook that is shown to the
' user at the end. After one header row, it runs one grouped SQL query for each entry of
' IncomeList and writes one row per person, Cmb2Code and income type, with the amount as a debit
' or a credit. The filters come from form controls and shared form state (WhereUser, WhereCompany,
' _Wh(), GroupOrderby). Results go through the shared ds/da "Export" table, which is cleared
' before each query. Option Compare Text makes the string comparisons below, including the Select
' Case and the "A" test, case-insensitive.
Option Compare Text

#Region "Imports"

Imports System.Text
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing

#End Region

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "Variable"

#End Region

    Public Sub KP()
        Dim m As Integer
        Dim f As String

        Dim app As New Excel.Application
        Dim sb As New StringBuilder
        Dim wb As Excel.Workbook = app.Workbooks.Add
        Dim ws As Excel.Worksheet = wb.Worksheets("sheet1")
        Dim rng As Excel.Range

        Row = 1
        Col = 1
        ' The range is only A1:E5, but Cells indexes relative to its top-left corner and may go
        ' past its bounds, so columns 6 to 20 and every data row still land on the sheet.
        rng = ws.Range("A1", "E5")

        rng.Cells(1, 1).value = "Journal Template"
        rng.Cells(1, 2).value = "Line No."
        rng.Cells(1, 3).value = "Posting Date"
        rng.Cells(1, 4).value = "Document Date"
        rng.Cells(1, 5).value = "Account Type"
        rng.Cells(1, 6).value = "Account No."
        rng.Cells(1, 7).value = "Document Type"
        rng.Cells(1, 8).value = "Document No."
        rng.Cells(1, 9).value = "External Document"
        rng.Cells(1, 10).value = "Description"
        rng.Cells(1, 11).value = "Bal Account Type"
        rng.Cells(1, 12).value = "Bal Account No."
        rng.Cells(1, 13).value = "Debit Amount"
        rng.Cells(1, 14).value = "Credit Amount"
        rng.Cells(1, 15).value = "Dimension code"
        rng.Cells(1, 16).value = "Source code"
        rng.Cells(1, 17).value = "Journal"
        rng.Cells(1, 18).value = "Source code"
        rng.Cells(1, 19).value = "Source code"
        rng.Cells(1, 20).value = "Source code"


        ' A second month turns this into a range. PayYear and PayMonth are concatenated and
        ' compared as strings, so months 3 to 5 become the year followed by "03" and "05". This
        ' works only because the months are padded to two digits.
        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).Replace("'", "''").PadLeft(2, "0") & "' "
        Else
            ' chkmonth selects the whole month. Otherwise the pay period must also match.
            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If
        Wh = _Wh()

        Dim d As Integer = 0
        Dim a As Integer = 0
        Dim c As Integer = 0

        Dim Notawi As String

        Dim IncomTAdd As Object
        Dim TmpCaption As Object
        Dim t_ As String

        f = ""
        ' Rows whose NoTawi50 is null count as not flagged and are kept.
        If chkNoTawi50.Checked = True Then
            Notawi = " and ( NoTawi50  = 0  or Notawi50 is null ) "
        Else
            Notawi = "  "
        End If

        ' This condition goes into the HAVING clause, so it keeps only groups whose total is
        ' negative.
        If chkN.Checked = True Then
            f = " and SUM(PRT_Payment.Amount) < 0 "
        Else
            f = ""
        End If

        ' incomenot and captionListT are read with the same 1-based index, so each must hold at
        ' least IncomeList.Count items.
        For m = 1 To IncomeList.Count

            ' This value is pasted into an IN (...) list as it stands, so it must already be a
            ' valid list of incomeauto values.
            IncomTAdd = incomenot.Item(m)

            sqlStr = "  SELECT  PNT_Person.PersonCode,PNM_Cmb2.Cmb2Code ,SUM(PRT_Payment.Amount) AS amount,  PR_ConfigIncome.IncomeType  "
            sqlStr += " FROM PRT_DataPay "
            sqlStr += " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
            sqlStr += " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
            sqlStr += " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
            sqlStr += " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
            sqlStr += " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
            sqlStr += " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr += " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr += " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr += " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr += " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr += " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr += " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID "
            ' The text from GroupOrderby(1) is appended inside the WHERE clause, before the
            ' income-type filter.
            sqlStr += " Where " & WhereUser & WhereCompany & TmpYMP & Wh & Notawi & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += (" and incometype in('A','E') and PR_ConfigIncome.incomeauto in (" & IncomTAdd & ") ")

            ' Each result row is one person, Cmb2Code and income type, and groups that total zero
            ' are dropped.
            sqlStr += " group by PNT_Person.PersonCode,PNM_Cmb2.Cmb2Code,  PR_ConfigIncome.IncomeType "
            sqlStr += " having SUM(PRT_Payment.Amount) <> 0 " & f

            sqlStr += " order by PNT_Person.PersonCode "

            ' The first pass may find no Export table. The exception is ignored so the query can
            ' create it.
            Try
                ds.Tables("Export").Clear()
            Catch ex As Exception
            End Try

            da.GetDataset(ds, sqlStr, "Export")

            ' Concatenating "" turns a missing caption into an empty string.
            TmpCaption = captionListT.Item(m) & ""

            ' The Thai month name is translated for the description column. For an unmatched name,
            ' t_ keeps its value from the previous iteration.
            Select Case mccMonth.Text
                Case "มกราคม"
                    t_ = "January"
                Case "กุมภาพันธ์"
                    t_ = "February"
                Case "มีนาคม"
                    t_ = "March"
                Case "เมษายน"
                    t_ = "April"
                Case "พฤษภาคม"
                    t_ = "May"
                Case "มิถุนายน"
                    t_ = "June"
                Case "กรกฎาคม"
                    t_ = "July"
                Case "สิงหาคม"
                    t_ = "August"
                Case "กันยายน"
                    t_ = "September"
                Case "ตุลาคม"
                    t_ = "October"
                Case "พฤศจิกายน"
                    t_ = "November"
                Case "ธันวาคม"
                    t_ = "December"
                Case Else
            End Select

            ' PgBar(0) is the divisor for the percentage below. Both counters are reset for each
            ' income item, so the bar restarts each time.
            PgBar(0) = ds.Tables("Export").Rows.Count
            PgBar(1) = 0

            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            If ds.Tables("Export").Rows.Count = 0 Then
                Continue For
            End If

            For Each dr As Object In ds.Tables("Export").Rows

                ' c and d are never reset, so line numbers and sheet rows keep counting across
                ' income items. The data starts on row 2, under the header.
                c += 1
                d += 1

                rng.Cells(1 + d, 1).value = "GENERAL"
                rng.Cells(1 + d, 2).value = c
                ' The leading apostrophe makes Excel store the text literally instead of
                ' converting it to a date.
                rng.Cells(1 + d, 3).value = "'" & Format(calenPayDate.Value, "dd/MM/yyyy")
                rng.Cells(1 + d, 4).value = "'" & Format(calenPayDate.Value, "dd/MM/yyyy")
                rng.Cells(1 + d, 5).value = "G/L Account"
                rng.Cells(1 + d, 6).value = "'" & dr("PersonCode")
                rng.Cells(1 + d, 7).value = "Payment"
                ' Document number: "P", then the last two digits of the year, the two-digit month
                ' and a three-digit counter. For month 7 and c = 12, the year digits are followed
                ' by "07012".
                rng.Cells(1 + d, 8).value = "P" & ccmYear.Value.Year.ToString.Substring(2, 2) & Trim(mccMonth.Value).PadLeft(2, "0") & c.ToString.PadLeft(3, "0")
                rng.Cells(1 + d, 9).value = "Payroll" & c.ToString.PadLeft(3, "0")
                rng.Cells(1 + d, 10).value = TmpCaption & "'" & t_ & ccmYear.Value.Year
                rng.Cells(1 + d, 11).value = "Bank"
                rng.Cells(1 + d, 12).value = "SCBCA001"
                ' Type A amounts go in the debit column and type E amounts in the credit column.
                ' The query returns only these two types.
                If dr("incometype") & "" = "A" Then
                    ' Val yields 0 for an empty or non-numeric amount.
                    rng.Cells(1 + d, 13).value = Val(dr("amount") & "")
                    rng.Cells(1 + d, 14).value = ""
                Else
                    rng.Cells(1 + d, 13).value = ""
                    rng.Cells(1 + d, 14).value = Val(dr("amount") & "")
                End If
                rng.Cells(1 + d, 15).value = "'" & dr("Cmb2Code")
                rng.Cells(1 + d, 16).value = "GENJNL"
                rng.Cells(1 + d, 17).value = "Journal Batch Name"
                rng.Cells(1 + d, 18).value = "Gen Posting Type"
                rng.Cells(1 + d, 19).value = "Gen Bus Posting Group"
                rng.Cells(1 + d, 20).value = "Gen Prod Posting Group"

                ' DoEvents lets the form repaint the progress bar during the long export.
                Application.DoEvents()
                PgBar(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' For example, 3 of 8 rows gives Int(37.5) = 37 percent.
                    XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next

        Next
        XtraProgressBar1.Visible = False
        ' AutoFit runs once, after every row is written, so it sizes the columns to the final
        ' content.
        app.Columns.AutoFit()
        app.Visible = True

    End Sub

End Class
