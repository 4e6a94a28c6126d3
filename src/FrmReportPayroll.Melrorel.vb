' Exports one pay period's payroll totals as general-ledger journal lines, written both to a
' ClosedXML worksheet and to a pipe-delimited UTF-8 text file whose path comes from txtPayer.
' melrorel builds a period filter from the month, year and period controls, then walks every cost
' centre code. For each code it runs one grouped query per entry of the income-code lists and
' turns each result row into one or two lines. If a salary (A0) row was seen, it adds a closing
' block of three salary lines. The form-level income-code lists must be filled beforehand, as must
' the query pieces WhereUser, WhereCompany and GroupOrderby. With Option Compare Text, every
' string comparison here, including the Select Case tests on account, ignores case.
Option Compare Text

Imports System.ComponentModel
Imports System.IO
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Janus.Windows.GridEX
Imports Microsoft.Win32
Imports CrystalDecisions.Windows.Forms
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports ClosedXML.Excel

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the sheet and the text file in the same order, so Excel row k+1 and text line k
    ''' describe the same journal line. The sheet is saved to a temporary folder under the startup
    ''' path and opened at the end; the text file is written to whatever path the user typed.
    ''' </summary>
    Public Sub melrorel()
        Dim wb As New ClosedXML.Excel.XLWorkbook
        Dim xlSheet1 As ClosedXML.Excel.IXLWorksheet = wb.Worksheets.Add("sheet1")

        Row = 1
        Col = 1

        ' Row 1 holds the 30 column headings. Every later write, to both the sheet and the text
        ' file, fills these same 30 columns in this order.
        xlSheet1.Cell(1, 1).SetValue("Status")
        xlSheet1.Cell(1, 2).SetValue("Ledger_ID")
        xlSheet1.Cell(1, 3).SetValue("Accounting Date")
        xlSheet1.Cell(1, 4).SetValue("Currency")
        xlSheet1.Cell(1, 5).SetValue("Currency Conversion Date")
        xlSheet1.Cell(1, 6).SetValue("Currency Conversion Rate")
        xlSheet1.Cell(1, 7).SetValue("Category")
        xlSheet1.Cell(1, 8).SetValue("Source")
        xlSheet1.Cell(1, 9).SetValue("Period")
        xlSheet1.Cell(1, 10).SetValue("Actual Flag")
        xlSheet1.Cell(1, 11).SetValue("Company Code")
        xlSheet1.Cell(1, 12).SetValue("Building")
        xlSheet1.Cell(1, 13).SetValue("Visit Type")
        xlSheet1.Cell(1, 14).SetValue("Location Code")
        xlSheet1.Cell(1, 15).SetValue("Specialty")
        xlSheet1.Cell(1, 16).SetValue("Account Code")
        xlSheet1.Cell(1, 17).SetValue("Intercompany")
        xlSheet1.Cell(1, 18).SetValue("Reserve")
        xlSheet1.Cell(1, 19).SetValue("Debit")
        xlSheet1.Cell(1, 20).SetValue("Credit")
        xlSheet1.Cell(1, 21).SetValue("Accounted Debit")
        xlSheet1.Cell(1, 22).SetValue("Accounted Credit")
        xlSheet1.Cell(1, 23).SetValue("Transaction Date")
        xlSheet1.Cell(1, 24).SetValue("Batch Name")
        xlSheet1.Cell(1, 25).SetValue("Journal Name")
        xlSheet1.Cell(1, 26).SetValue("Journal Description")
        xlSheet1.Cell(1, 27).SetValue("Line Description")
        xlSheet1.Cell(1, 28).SetValue("Date Create")
        xlSheet1.Cell(1, 29).SetValue("Date Create in GL")
        xlSheet1.Cell(1, 30).SetValue("Created By")

        ' Picks the period filter. A filled second month gives a range within the one year from
        ' ccmYear, compared as text on PayYear + PayMonth. Both months are padded to two digits,
        ' so year 2024 with months 3 and 6 gives '202403' to '202406', and the text order then
        ' matches the month order.
        If Not (Me.MccMonth2.Text = "") Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & Me.ccmYear.Value.Year & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  " & "and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & Me.ccmYear.Value.Year & Trim(Me.MccMonth2.Value).PadLeft(2, "0") & "' "
        Else
            ' Without a second month, chkmonth decides the scope: the whole month, or one pay
            ' period inside it. For the period, the text from ccmPeriod has its quotes doubled and
            ' is padded to two digits.
            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
            Else
                TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(Me.ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
            End If
        End If

        Dim CellNum As Integer
        Dim CellMember As Integer
        Dim i As Integer
        Dim sDate As DateTime
        Dim daN As Mydata
        Dim TmpS1 As String
        Dim sync As System.IO.StreamWriter

        Dim cnt As Integer

        Dim MyFilelOCAL, MyFileExcel As String

        Dim headers() As String
        Dim headersq() As String

        Dim N, m As Double
        Dim incomeCodes As Object
        Dim captionText As Object

        Dim ssq, ccq As String
        Dim ssp, ccp As String
        Dim ssa, cca As String

        Dim ln As Double

        Wh = _Wh()
        CellNum = 0
        CellMember = 0
        cnt = 0

        ' An empty txtPayer makes the StreamWriter constructor throw. That happens before the Try,
        ' so nothing is written. Append is False, so an existing file at that path is overwritten.
        MyFilelOCAL = Trim(txtPayer.Text & "")
        sync = New System.IO.StreamWriter(MyFilelOCAL, False, System.Text.Encoding.UTF8)
        ' The Finally below closes the text file even when a query or a split throws. The
        ' exception still leaves the method, so the progress bar stays visible and no workbook is
        ' saved.
        Try

        Dim account As String = ""
        Dim account1 As String = ""
        Dim cost1 As String = ""
        Dim cost As String = ""

        ' The th-TH culture uses the Thai Buddhist calendar by default. Its year is the Gregorian
        ' year plus 543, so any sDate.ToString with thaiCul shows that year; for example, March
        ' 2024 formats as "256703" with "yyyyMM".
        Dim thaiCul As New System.Globalization.CultureInfo("th-TH")

        ' If calenPayDate.Value is a DateTime it passes through unchanged. Only a text value is
        ' parsed under th-TH rules.
        sDate = Convert.ToDateTime(Me.calenPayDate.Value, thaiCul)

        ' Lists each cost centre code of the current company once, skipping the placeholder "-".
        ' Each code drives one pass of the outer loop below.
        sqlStr = "select distinct CostCenterCode  from PRM_CostCenterCode where CostCenterCode <> '-' and ID_Company = " & CompanyID
        ' Clearing fails when the table doesn't exist yet, as on the first run, because the lookup
        ' returns Nothing. The empty Catch lets the fill below create the table instead.
        Try
            ds.Tables("CostCenterCode").Clear()
        Catch ex As Exception
        End Try
        daN = New Mydata(adoConn)
        daN.GetDataset(ds, sqlStr, "CostCenterCode")

        ' PgBar(0) is the number of cost centres and PgBar(1) counts those done. Both feed the
        ' percentage shown at the end of each outer pass.
        PgBar(0) = ds.Tables("CostCenterCode").Rows.Count

        PgBar(1) = 0
        XtraProgressBar1.Visible = True

        ' Data starts on row 2, under the headings. CellNum always points at the next empty sheet
        ' row.
        CellNum = 2

        For Each dr As DataRow In ds.Tables("CostCenterCode").Rows

            ' These resets scope the salary state to one cost centre. account1 controls the
            ' credit-only rule below. ln decides whether the three-line salary block is written.
            ' The ss and cc parts feed that block.
            account1 = ""

            cca = ""
            ccp = ""
            ccq = ""

            ssa = ""
            ssp = ""
            ssq = ""

            ln = 0
            ' The loop bound comes from IncomeList, but the codes are read from incomenot by the
            ' same 1-based index. incomenot must therefore hold at least IncomeList.Count items.
            For i = 1 To IncomeList.Count
                incomeCodes = incomenot.Item(i)

                ' Sums Amount times IncomeTypeNum per cost centre and per posting-detail row
                ' (MatGroup, Remark, Status). A cost centre can therefore return several rows for
                ' one income list when its codes map to different detail rows.
                sqlStr = "  SELECT PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount, PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Status  "
                sqlStr = sqlStr & " FROM PRT_DataPay "
                sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr = sqlStr & " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
                sqlStr = sqlStr & " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
                sqlStr = sqlStr & " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "

                ' TmpYMP and the lines after it start with " and", so WhereUser and WhereCompany
                ' together must form a complete first condition.
                sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & GroupOrderby(1)
                ' incomeCodes is inserted as written, so it must already be a comma-separated list of
                ' single-quoted codes.
                sqlStr += " and incometype in('A','E','Z')  and amount <> 0 and PR_ConfigIncome.incomeauto in (" & incomeCodes & ") "
                ' Filtering on PRM_CostCenterCode and PRM_DetailPaymentSeltalix columns in the
                ' WHERE drops rows where their LEFT joins found nothing. In effect, those two
                ' joins act as inner joins.
                sqlStr += " and PRM_CostCenterCode.CostCenterCode ='" & dr.Item("CostCenterCode").ToString().Replace("'", "''") & "'  and PRM_CostCenterCode.ID_Company = " & CompanyID
                sqlStr += " group by PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description ,  PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.Remark , PRM_DetailPaymentSeltalix.Status"
                sqlStr += " order by PRM_CostCenterCode.CostCenterCode "

                Try
                    ' Clear, rather than a new table, so the fill reuses the same Export table for
                    ' each income list. The empty Catch covers the first call, when the table is
                    ' missing.
                    ds.Tables("Export").Clear()
                Catch ex As Exception
                End Try

                da.GetDataset(ds, sqlStr, "Export")

                ' captionListT is read on every pass, so it also needs an item at index i.
                captionText = captionListT.Item(i) & ""

                ' An income list with no amounts for this cost centre writes nothing. The jump
                ' goes straight to the next income list.
                If ds.Tables("Export").Rows.Count = 0 Then
                    GoTo le
                End If

                ' row1 is typed Object, so row1("amount") and the comparisons on it are resolved
                ' at run time.
                For Each row1 As Object In ds.Tables("Export").Rows
                    account = ""
                    cost1 = ""
                    N = 0
                    m = 0
                    ' Columns 1 to 6 get the same literals and the pay date on every line. Format
                    ' uses the current culture here, not thaiCul, unlike the period and batch-name
                    ' columns.
                    xlSheet1.Cell(CellNum, 1).SetValue("NEW")
                    xlSheet1.Cell(CellNum, 2).SetValue("2021")
                    xlSheet1.Cell(CellNum, 3).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                    xlSheet1.Cell(CellNum, 4).SetValue("THB")
                    xlSheet1.Cell(CellNum, 5).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                    xlSheet1.Cell(CellNum, 6).SetValue("1")

                    ' incomeCodes is the same list of quoted codes that goes into the IN clause above. The
                    ' quotes are part of the match, so "'A0'" does not match a code such as 'A01'.
                    ' The checks run in this order, so a list holding both A21 and A0 is treated
                    ' as SSO.
                    If incomeCodes.IndexOf("'A21'") >= 0 Then
                        xlSheet1.Cell(CellNum, 7).SetValue("SSO Accrual")
                        account = "SSO Accrual"
                    ElseIf incomeCodes.IndexOf("'A22'") >= 0 Then
                        xlSheet1.Cell(CellNum, 7).SetValue("PVD Accrual")
                        account = "PVD Accrual"

                    ElseIf incomeCodes.IndexOf("'A0'") >= 0 Then
                        xlSheet1.Cell(CellNum, 7).SetValue("Salary Accrual")
                        account = "Salary Accrual"

                        ' Once set, account1 stays "Pay Sal" until the next cost centre. Every
                        ' later row of this cost centre, other than SSO and PVD rows, is then
                        ' written as a credit by the branch below.
                        account1 = "Pay Sal"

                        ' If several A0 rows come back for one cost centre, the last row's amount
                        ' and splits replace the earlier ones. ln then holds only that row's
                        ' amount.
                        ln = Val(row1("amount") & "")

                        ' MatGroup and Remark must each hold at least three dash-separated parts.
                        ' A value such as "P-Q-R" gives ssa = "P", ssp = "Q" and ssq = "R". Fewer
                        ' parts throw IndexOutOfRangeException, which ends the export.
                        headers = row1("MatGroup").ToString().Split("-")
                        headersq = row1("Remark").ToString().Split("-")
                        ssa = headers(0)
                        cca = headersq(0)
                        ssp = headers(1)
                        ccp = headersq(1)
                        ssq = headers(2)
                        ccq = headersq(2)

                    Else
                        xlSheet1.Cell(CellNum, 7).SetValue("Salary Accrual")
                        account = "Salary Accrual"
                    End If

                    ' The label doubles as storage for the period text in column 9 and in the text
                    ' file. It gives the abbreviated Thai month name and the Buddhist-era
                    ' two-digit year of sDate.
                    lblThai.Text = sDate.ToString("MMM-yy", thaiCul)

                    xlSheet1.Cell(CellNum, 8).SetValue("TG Salary")
                    xlSheet1.Cell(CellNum, 9).SetValue(lblThai.Text)
                    xlSheet1.Cell(CellNum, 10).SetValue("A")
                    xlSheet1.Cell(CellNum, 11).SetValue("01")
                    xlSheet1.Cell(CellNum, 12).SetValue("00")
                    xlSheet1.Cell(CellNum, 13).SetValue("00")
                    xlSheet1.Cell(CellNum, 14).SetValue(dr.Item("CostCenterCode"))
                    xlSheet1.Cell(CellNum, 15).SetValue("0100")


                    ' Every branch takes the first dash part of MatGroup as the account code
                    ' (column 16) and the first part of Remark as the line description (column
                    ' 27). Split always returns at least one element, so index 0 exists even for
                    ' an empty value.
                    Select Case account
                        Case "SSO Accrual"
                            headers = row1("MatGroup").ToString().Split("-")
                            headersq = row1("Remark").ToString().Split("-")
                            cost1 = headers(0)
                            cost = headersq(0)

                        Case "PVD Accrual"
                            headers = row1("MatGroup").ToString().Split("-")
                            headersq = row1("Remark").ToString().Split("-")
                            cost1 = headers(0)
                            cost = headersq(0)

                        Case Else
                            Try
                                headers = row1("MatGroup").ToString().Split("-")
                                headersq = row1("Remark").ToString().Split("-")
                                cost1 = headers(0)
                                cost = headersq(0)

                            Catch exx As Exception
                                ' This fallback writes the whole MatGroup and Remark values
                                ' instead of their first parts.
                                headers = row1("MatGroup").ToString().Split("-")
                                headersq = row1("Remark").ToString().Split("-")
                                cost1 = row1("MatGroup")
                                cost = row1("Remark")

                            End Try
                    End Select

                    xlSheet1.Cell(CellNum, 16).SetValue(cost1)
                    xlSheet1.Cell(CellNum, 17).SetValue("00")
                    xlSheet1.Cell(CellNum, 18).SetValue("000")

                    ' After an A0 row is seen in this cost centre, every later non-SSO, non-PVD
                    ' row, including that A0 row, goes to the credit columns 20 and 22 with its
                    ' raw amount. For example, a salary amount of 50000 gives Credit 50000 and
                    ' Debit 0. N and m keep the debit and credit for the text line.
                    If account1 = "Pay Sal" AndAlso account <> "SSO Accrual" AndAlso account <> "PVD Accrual" Then
                        xlSheet1.Cell(CellNum, 20).SetValue(Val(row1("amount") & ""))
                        xlSheet1.Cell(CellNum, 22).SetValue(Val(row1("amount") & ""))
                        m = Val(row1("amount") & "")
                        N = 0.0
                        xlSheet1.Cell(CellNum, 19).SetValue(N)
                        xlSheet1.Cell(CellNum, 21).SetValue(N)
                    Else
                        ' Otherwise the sign decides the side. A positive amount is a debit, so
                        ' 750 gives Debit 750. Zero or negative becomes a credit with the sign
                        ' flipped, so -1200 gives Credit 1200.
                        If row1("amount") > 0 Then
                            xlSheet1.Cell(CellNum, 19).SetValue(Val(row1("amount") & ""))
                            xlSheet1.Cell(CellNum, 21).SetValue(Val(row1("amount") & ""))
                            N = Val(row1("amount") & "")
                            m = 0.0
                            xlSheet1.Cell(CellNum, 20).SetValue(m)
                            xlSheet1.Cell(CellNum, 22).SetValue(m)
                        Else
                            xlSheet1.Cell(CellNum, 20).SetValue(Val(row1("amount") * -1 & ""))
                            xlSheet1.Cell(CellNum, 22).SetValue(Val(row1("amount") * -1 & ""))
                            m = Val(row1("amount") * -1 & "")
                            N = 0.0
                            xlSheet1.Cell(CellNum, 19).SetValue(N)
                            xlSheet1.Cell(CellNum, 21).SetValue(N)

                        End If

                    End If

                    ' Columns 24 to 26 all get the category name followed by the Thai-calendar
                    ' yyyyMM of the pay date, for example "SSO Accrual256703".
                    xlSheet1.Cell(CellNum, 23).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                    xlSheet1.Cell(CellNum, 24).SetValue(account & sDate.ToString("yyyyMM", thaiCul))
                    xlSheet1.Cell(CellNum, 25).SetValue(account & sDate.ToString("yyyyMM", thaiCul))
                    xlSheet1.Cell(CellNum, 26).SetValue(account & sDate.ToString("yyyyMM", thaiCul))
                    xlSheet1.Cell(CellNum, 27).SetValue(cost)
                    xlSheet1.Cell(CellNum, 28).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                    xlSheet1.Cell(CellNum, 29).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                    xlSheet1.Cell(CellNum, 30).SetValue("0")

                    ' The row counter advances before the text line. The text line repeats the
                    ' same 30 values separated by pipes, with N and m standing in for the four
                    ' amount cells, and ends with a trailing pipe.
                    CellNum = CellNum + 1

                    '''''''''write file to toxt
                    sync.WriteLine("NEW|2021|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|THB|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|1|" & account & "|TG Salary|" & lblThai.Text & "|A|01|00|00|" & dr.Item("CostCenterCode") & "|0100|" & cost1 & "|00|000|" & N & "|" & m & "|" & N & "|" & m & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & account & sDate.ToString("yyyyMM", thaiCul) & "|" & account & sDate.ToString("yyyyMM", thaiCul) & "|" & account & sDate.ToString("yyyyMM", thaiCul) & "|" & cost & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|0|")


                    ' SSO and PVD rows get a second, offsetting line right after the first. The
                    ' same amount is written as a credit on the second dash part of MatGroup and
                    ' Remark. A positive amount of 750 thus yields Debit 750 on part one and
                    ' Credit 750 on part two. A negative amount is credited here with its sign
                    ' kept.
                    Select Case account
                        Case "SSO Accrual"

                            xlSheet1.Cell(CellNum, 1).SetValue("NEW")
                            xlSheet1.Cell(CellNum, 2).SetValue("2021")
                            xlSheet1.Cell(CellNum, 3).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                            xlSheet1.Cell(CellNum, 4).SetValue("THB")
                            xlSheet1.Cell(CellNum, 5).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                            xlSheet1.Cell(CellNum, 6).SetValue("1")
                            xlSheet1.Cell(CellNum, 7).SetValue("SSO Accrual")
                            account = "SSO Accrual"

                            xlSheet1.Cell(CellNum, 8).SetValue("TG Salary")
                            xlSheet1.Cell(CellNum, 9).SetValue(lblThai.Text)
                            xlSheet1.Cell(CellNum, 10).SetValue("A")
                            xlSheet1.Cell(CellNum, 11).SetValue("01")
                            xlSheet1.Cell(CellNum, 12).SetValue("00")
                            xlSheet1.Cell(CellNum, 13).SetValue("00")
                            xlSheet1.Cell(CellNum, 14).SetValue(dr.Item("CostCenterCode"))
                            xlSheet1.Cell(CellNum, 15).SetValue("0100")


                            ' Index 1 requires at least two dash-separated parts in both MatGroup
                            ' and Remark; otherwise the export stops with an exception.
                            headers = row1("MatGroup").ToString().Split("-")
                            headersq = row1("Remark").ToString().Split("-")

                            cost1 = headers(1)
                            cost = headersq(1)

                            xlSheet1.Cell(CellNum, 16).SetValue(cost1)
                            xlSheet1.Cell(CellNum, 17).SetValue("00")
                            xlSheet1.Cell(CellNum, 18).SetValue("000")

                            ' The offsetting amount is credited without the sign handling used for
                            ' the first line. Debit stays 0.
                            xlSheet1.Cell(CellNum, 20).SetValue(Val(row1("amount") & ""))
                            xlSheet1.Cell(CellNum, 22).SetValue(Val(row1("amount") & ""))
                            N = 0.0

                            m = Val(row1("amount") & "")

                            xlSheet1.Cell(CellNum, 19).SetValue(N)
                            xlSheet1.Cell(CellNum, 21).SetValue(N)


                            xlSheet1.Cell(CellNum, 23).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                            xlSheet1.Cell(CellNum, 24).SetValue(account & sDate.ToString("yyyyMM", thaiCul))
                            xlSheet1.Cell(CellNum, 25).SetValue(account & sDate.ToString("yyyyMM", thaiCul))
                            xlSheet1.Cell(CellNum, 26).SetValue(account & sDate.ToString("yyyyMM", thaiCul))
                            xlSheet1.Cell(CellNum, 27).SetValue(cost)
                            xlSheet1.Cell(CellNum, 28).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                            xlSheet1.Cell(CellNum, 29).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                            xlSheet1.Cell(CellNum, 30).SetValue("0")

                            ' Each SSO or PVD result row uses two sheet rows and two text lines in
                            ' total.
                            CellNum = CellNum + 1

                            '''''''''write file to toxt
                            sync.WriteLine("NEW|2021|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|THB|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|1|" & account & "|TG Salary|" & lblThai.Text & "|A|01|00|00|" & dr.Item("CostCenterCode") & "|0100|" & cost1 & "|00|000|" & N & "|" & m & "|" & N & "|" & m & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & account & sDate.ToString("yyyyMM", thaiCul) & "|" & account & sDate.ToString("yyyyMM", thaiCul) & "|" & account & sDate.ToString("yyyyMM", thaiCul) & "|" & cost & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|0|")

                        ' Same two-line pattern as SSO, with the category "PVD Accrual".
                        Case "PVD Accrual"

                            xlSheet1.Cell(CellNum, 1).SetValue("NEW")
                            xlSheet1.Cell(CellNum, 2).SetValue("2021")
                            xlSheet1.Cell(CellNum, 3).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                            xlSheet1.Cell(CellNum, 4).SetValue("THB")
                            xlSheet1.Cell(CellNum, 5).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                            xlSheet1.Cell(CellNum, 6).SetValue("1")
                            xlSheet1.Cell(CellNum, 7).SetValue("PVD Accrual")
                            account = "PVD Accrual"

                            xlSheet1.Cell(CellNum, 8).SetValue("TG Salary")
                            xlSheet1.Cell(CellNum, 9).SetValue(lblThai.Text)
                            xlSheet1.Cell(CellNum, 10).SetValue("A")
                            xlSheet1.Cell(CellNum, 11).SetValue("01")
                            xlSheet1.Cell(CellNum, 12).SetValue("00")
                            xlSheet1.Cell(CellNum, 13).SetValue("00")
                            xlSheet1.Cell(CellNum, 14).SetValue(dr.Item("CostCenterCode"))
                            xlSheet1.Cell(CellNum, 15).SetValue("0100")

                            headers = row1("MatGroup").ToString().Split("-")
                            headersq = row1("Remark").ToString().Split("-")
                            ' As in the SSO case, the second parts of MatGroup and Remark give the
                            ' account code and the description of the offsetting line.
                            cost1 = headers(1)
                            cost = headersq(1)

                            xlSheet1.Cell(CellNum, 16).SetValue(cost1)
                            xlSheet1.Cell(CellNum, 17).SetValue("00")
                            xlSheet1.Cell(CellNum, 18).SetValue("000")


                            xlSheet1.Cell(CellNum, 20).SetValue(Val(row1("amount") & ""))
                            xlSheet1.Cell(CellNum, 22).SetValue(Val(row1("amount") & ""))
                            N = 0.0
                            m = Val(row1("amount") & "")

                            xlSheet1.Cell(CellNum, 19).SetValue(N)
                            xlSheet1.Cell(CellNum, 21).SetValue(N)


                            xlSheet1.Cell(CellNum, 23).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                            xlSheet1.Cell(CellNum, 24).SetValue(account & sDate.ToString("yyyyMM", thaiCul))
                            xlSheet1.Cell(CellNum, 25).SetValue(account & sDate.ToString("yyyyMM", thaiCul))
                            xlSheet1.Cell(CellNum, 26).SetValue(account & sDate.ToString("yyyyMM", thaiCul))
                            xlSheet1.Cell(CellNum, 27).SetValue(cost)
                            xlSheet1.Cell(CellNum, 28).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                            xlSheet1.Cell(CellNum, 29).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                            xlSheet1.Cell(CellNum, 30).SetValue("0")

                            CellNum = CellNum + 1

                            '''''''''write file to toxt
                            sync.WriteLine("NEW|2021|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|THB|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|1|" & account & "|TG Salary|" & lblThai.Text & "|A|01|00|00|" & dr.Item("CostCenterCode") & "|0100|" & cost1 & "|00|000|" & N & "|" & m & "|" & N & "|" & m & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & account & sDate.ToString("yyyyMM", thaiCul) & "|" & account & sDate.ToString("yyyyMM", thaiCul) & "|" & account & sDate.ToString("yyyyMM", thaiCul) & "|" & cost & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|0|")

                    End Select

                Next

' Target of the GoTo above, so an empty result moves on to the next income list.
le:
            Next

            'income+
            If ln <> 0 Then
                ' Runs only when this cost centre had an A0 row with a non-zero amount. The query
                ' repeats the salary sum, limited to income code A0 and pay type B, to find how
                ' much of the salary is paid that way.
                sqlStr = "  SELECT PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount, PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Status  "
                sqlStr = sqlStr & " FROM PRT_DataPay "
                sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr = sqlStr & " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
                sqlStr = sqlStr & " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
                sqlStr = sqlStr & " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PRM_CostCenterCode ON PNT_Person.Cmb3ID = PRM_CostCenterCode.Cmb2ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "

                sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & GroupOrderby(1)
                ' The extra condition on PRT_DataPay.PaytypeID is the only difference from the
                ' per-list query. Its result therefore sums a subset of the same salary rows.
                sqlStr += " and incometype in('A','E','Z')  and amount <> 0 and PR_ConfigIncome.incomeauto in ('A0') and PRT_DataPay.PaytypeID = 'B' "
                sqlStr += " and PRM_CostCenterCode.CostCenterCode ='" & dr.Item("CostCenterCode").ToString().Replace("'", "''") & "'  and PRM_CostCenterCode.ID_Company = " & CompanyID
                sqlStr += " group by PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description ,  PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.Remark , PRM_DetailPaymentSeltalix.Status"
                sqlStr += " order by PRM_CostCenterCode.CostCenterCode "


                Try
                    ' Same reuse pattern as the Export table: clear it when present, let the fill
                    ' create it on the first run.
                    ds.Tables("Export_B").Clear()
                Catch ex As Exception
                End Try

                da.GetDataset(ds, sqlStr, "Export_B")

                ' Three lines are written side by side at CellNum, CellNum + 1 and CellNum + 2.
                ' The first is a debit of the whole salary, and the other two are credits that
                ' split it. Category and batch names use account1, which is "Pay Sal" here.
                xlSheet1.Cell(CellNum, 1).SetValue("NEW")
                xlSheet1.Cell(CellNum + 1, 1).SetValue("NEW")
                xlSheet1.Cell(CellNum + 2, 1).SetValue("NEW")

                xlSheet1.Cell(CellNum, 2).SetValue("2021")
                xlSheet1.Cell(CellNum + 1, 2).SetValue("2021")
                xlSheet1.Cell(CellNum + 2, 2).SetValue("2021")

                xlSheet1.Cell(CellNum, 3).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                xlSheet1.Cell(CellNum + 1, 3).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                xlSheet1.Cell(CellNum + 2, 3).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))

                xlSheet1.Cell(CellNum, 4).SetValue("THB")
                xlSheet1.Cell(CellNum + 1, 4).SetValue("THB")
                xlSheet1.Cell(CellNum + 2, 4).SetValue("THB")

                xlSheet1.Cell(CellNum, 5).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                xlSheet1.Cell(CellNum + 1, 5).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                xlSheet1.Cell(CellNum + 2, 5).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))

                xlSheet1.Cell(CellNum, 6).SetValue("1")
                xlSheet1.Cell(CellNum + 1, 6).SetValue("1")
                xlSheet1.Cell(CellNum + 2, 6).SetValue("1")

                xlSheet1.Cell(CellNum, 7).SetValue(account1)
                xlSheet1.Cell(CellNum + 1, 7).SetValue(account1)
                xlSheet1.Cell(CellNum + 2, 7).SetValue(account1)

                xlSheet1.Cell(CellNum, 8).SetValue("TG Salary")
                xlSheet1.Cell(CellNum + 1, 8).SetValue("TG Salary")
                xlSheet1.Cell(CellNum + 2, 8).SetValue("TG Salary")

                xlSheet1.Cell(CellNum, 9).SetValue(lblThai.Text)
                xlSheet1.Cell(CellNum + 1, 9).SetValue(lblThai.Text)
                xlSheet1.Cell(CellNum + 2, 9).SetValue(lblThai.Text)

                xlSheet1.Cell(CellNum, 10).SetValue("A")
                xlSheet1.Cell(CellNum + 1, 10).SetValue("A")
                xlSheet1.Cell(CellNum + 2, 10).SetValue("A")

                xlSheet1.Cell(CellNum, 11).SetValue("01")
                xlSheet1.Cell(CellNum + 1, 11).SetValue("01")
                xlSheet1.Cell(CellNum + 2, 11).SetValue("01")

                xlSheet1.Cell(CellNum, 12).SetValue("00")
                xlSheet1.Cell(CellNum + 1, 12).SetValue("00")
                xlSheet1.Cell(CellNum + 2, 12).SetValue("00")

                xlSheet1.Cell(CellNum, 13).SetValue("00")
                xlSheet1.Cell(CellNum + 1, 13).SetValue("00")
                xlSheet1.Cell(CellNum + 2, 13).SetValue("00")

                xlSheet1.Cell(CellNum, 14).SetValue(dr.Item("CostCenterCode"))
                xlSheet1.Cell(CellNum + 1, 14).SetValue(dr.Item("CostCenterCode"))
                xlSheet1.Cell(CellNum + 2, 14).SetValue(dr.Item("CostCenterCode"))

                xlSheet1.Cell(CellNum, 15).SetValue("0100")
                xlSheet1.Cell(CellNum + 1, 15).SetValue("0100")
                xlSheet1.Cell(CellNum + 2, 15).SetValue("0100")

                ' The three lines take their account codes from the three MatGroup parts saved
                ' from the A0 row, in order ssa, ssp and ssq.
                xlSheet1.Cell(CellNum, 16).SetValue(ssa)
                xlSheet1.Cell(CellNum + 1, 16).SetValue(ssp)
                xlSheet1.Cell(CellNum + 2, 16).SetValue(ssq)

                xlSheet1.Cell(CellNum, 17).SetValue("00")
                xlSheet1.Cell(CellNum + 1, 17).SetValue("00")
                xlSheet1.Cell(CellNum + 2, 17).SetValue("00")

                xlSheet1.Cell(CellNum, 18).SetValue("000")
                xlSheet1.Cell(CellNum + 1, 18).SetValue("000")
                xlSheet1.Cell(CellNum + 2, 18).SetValue("000")

                ' First line: debit of the full salary ln, with zero credit.
                xlSheet1.Cell(CellNum, 19).SetValue(ln)
                xlSheet1.Cell(CellNum, 21).SetValue(ln)
                N = ln
                m = 0

                xlSheet1.Cell(CellNum, 20).SetValue(m)
                xlSheet1.Cell(CellNum, 22).SetValue(m)


                ' Only the first row of Export_B is read; with none, the B amount is 0. m becomes
                ' the part of the salary paid under pay type B.
                m = If(ds.Tables("Export_B").Rows.Count > 0, CDbl(ds.Tables("Export_B").Rows(0)("Amount")), 0)
                ' N is reset so the two credit lines below show zero debit.
                N = 0

                xlSheet1.Cell(CellNum + 1, 20).SetValue(m)
                xlSheet1.Cell(CellNum + 1, 22).SetValue(m)

                ' The third line credits what remains after the pay-type-B part, so the two
                ' credits always add up to the debit. For ln = 100000 and a B amount of 30000, the
                ' lines are Debit 100000, Credit 30000 and Credit 70000. When no B rows exist, the
                ' whole 100000 lands on the third line.
                xlSheet1.Cell(CellNum + 2, 20).SetValue(ln - m)
                xlSheet1.Cell(CellNum + 2, 22).SetValue(ln - m)

                xlSheet1.Cell(CellNum + 1, 19).SetValue(N)
                xlSheet1.Cell(CellNum + 1, 21).SetValue(N)

                xlSheet1.Cell(CellNum + 2, 19).SetValue(N)
                xlSheet1.Cell(CellNum + 2, 21).SetValue(N)

                xlSheet1.Cell(CellNum, 23).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                xlSheet1.Cell(CellNum + 1, 23).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                xlSheet1.Cell(CellNum + 2, 23).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))

                xlSheet1.Cell(CellNum, 24).SetValue(account1 & sDate.ToString("yyyyMM", thaiCul))
                xlSheet1.Cell(CellNum + 1, 24).SetValue(account1 & sDate.ToString("yyyyMM", thaiCul))
                xlSheet1.Cell(CellNum + 2, 24).SetValue(account1 & sDate.ToString("yyyyMM", thaiCul))

                xlSheet1.Cell(CellNum, 25).SetValue(account1 & sDate.ToString("yyyyMM", thaiCul))
                xlSheet1.Cell(CellNum + 1, 25).SetValue(account1 & sDate.ToString("yyyyMM", thaiCul))
                xlSheet1.Cell(CellNum + 2, 25).SetValue(account1 & sDate.ToString("yyyyMM", thaiCul))

                xlSheet1.Cell(CellNum, 26).SetValue(account1 & sDate.ToString("yyyyMM", thaiCul))
                xlSheet1.Cell(CellNum + 1, 26).SetValue(account1 & sDate.ToString("yyyyMM", thaiCul))
                xlSheet1.Cell(CellNum + 2, 26).SetValue(account1 & sDate.ToString("yyyyMM", thaiCul))

                ' Descriptions come from the three Remark parts saved with the A0 row, matching
                ' the account codes above line for line.
                xlSheet1.Cell(CellNum, 27).SetValue(cca)
                xlSheet1.Cell(CellNum + 1, 27).SetValue(ccp)
                xlSheet1.Cell(CellNum + 2, 27).SetValue(ccq)


                xlSheet1.Cell(CellNum, 28).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                xlSheet1.Cell(CellNum + 1, 28).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                xlSheet1.Cell(CellNum + 2, 28).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))

                xlSheet1.Cell(CellNum, 29).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                xlSheet1.Cell(CellNum + 1, 29).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))
                xlSheet1.Cell(CellNum + 2, 29).SetValue(Format(calenPayDate.Value, "dd-MM-yyyy"))

                xlSheet1.Cell(CellNum, 30).SetValue("0")
                xlSheet1.Cell(CellNum + 1, 30).SetValue("0")
                xlSheet1.Cell(CellNum + 2, 30).SetValue("0")

                ' Moves past all three salary lines before the text file gets the same three
                ' lines, in the same order.
                CellNum = CellNum + 3

                '''''''''write file to toxt
                sync.WriteLine("NEW|2021|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|THB|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|1|" & account1 & "|TG Salary|" & lblThai.Text & "|A|01|00|00|" & dr.Item("CostCenterCode") & "|0100|" & ssa & "|00|000|" & ln & "|0|" & ln & "|0|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & account1 & sDate.ToString("yyyyMM", thaiCul) & "|" & account1 & sDate.ToString("yyyyMM", thaiCul) & "|" & account1 & sDate.ToString("yyyyMM", thaiCul) & "|" & cca & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|0|")

                '''''''''write file to toxt
                sync.WriteLine("NEW|2021|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|THB|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|1|" & account1 & "|TG Salary|" & lblThai.Text & "|A|01|00|00|" & dr.Item("CostCenterCode") & "|0100|" & ssp & "|00|000|0|" & m & "|0|" & m & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & account1 & sDate.ToString("yyyyMM", thaiCul) & "|" & account1 & sDate.ToString("yyyyMM", thaiCul) & "|" & account1 & sDate.ToString("yyyyMM", thaiCul) & "|" & ccp & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|0|")

                '''''''''write file to toxt
                sync.WriteLine("NEW|2021|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|THB|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|1|" & account1 & "|TG Salary|" & lblThai.Text & "|A|01|00|00|" & dr.Item("CostCenterCode") & "|0100|" & ssq & "|00|000|0|" & (ln - m) & "|0|" & (ln - m) & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & account1 & sDate.ToString("yyyyMM", thaiCul) & "|" & account1 & sDate.ToString("yyyyMM", thaiCul) & "|" & account1 & sDate.ToString("yyyyMM", thaiCul) & "|" & ccq & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|" & Format(calenPayDate.Value, "dd-MM-yyyy") & "|0|")

            End If
            ' Lets the form repaint and handle input between cost centres, since the whole export
            ' runs on the UI thread.
            Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Converts the count done into a whole percentage; 3 of 8 cost centres gives
                ' Int(37.5) = 37. PgBar(0) can't be zero here, because this code runs only inside
                ' the loop over those same rows.
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If

        Next

        Finally
            ' Closing flushes the buffered text lines to disk. Without it, the tail of the file
            ' could be lost.
            sync.Close()
        End Try
        XtraProgressBar1.Visible = False

        ' The HHmmss stamp gives a different name each second. Older sheets are deleted below in
        ' any case.
        MyFileExcel = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"

        TmpS1 = ""
        TmpS1 = Application.StartupPath

        Try
            ' MkDir throws when the folder already exists. The empty Catch makes this a
            ' create-if-missing step.
            MkDir(TmpS1 & "\tmpExcel")
        Catch ex As Exception
        End Try
        Try
            ' Clears every earlier .xlsx from the temporary folder before saving. A file that
            ' can't be deleted, for example one still open, is skipped silently.
            Dim fileA As String() = System.IO.Directory.GetFiles(TmpS1 & "\tmpExcel", "*.xlsx")

            For Each FileToDelete As String In fileA
                Try
                    System.IO.File.Delete(FileToDelete)
                Catch ex As Exception
                End Try
            Next

            wb.SaveAs(TmpS1 & "\tmpExcel\" & MyFileExcel)
        Catch ex As Exception
            ' Only a failure in listing the folder or in saving reaches this message. The launch
            ' below still runs, and fails quietly if no file was saved.
            MsgBox(Err.Description)
        End Try
        Try
            ' Opens the new workbook through the system's file association. Any failure to start
            ' it is ignored.
            System.Diagnostics.Process.Start(TmpS1 & "\tmpExcel\" & MyFileExcel)
        Catch ex As Exception
        End Try
    End Sub

End Class
