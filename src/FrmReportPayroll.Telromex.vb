' Exports one payroll period as an Excel journal. The period and filters chosen on the form become
' SQL conditions. Each cost centre and pay item list is queried and written as line items, and
' fixed deduction, bank and summary rows are placed after them. Every query refills a named table
' in the form's shared DataSet ds and reuses the shared filter strings WhereUser, WhereCompany, Wh
' and GroupOrderby. Order matters: o must be final before any offset row is written, net pay must
' be computed before the bank lines copy it, and FirstAmount reads back tables filled earlier in
' the same run.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the journal export in a new Excel workbook and leaves it open for the user; nothing
    ''' is saved here. Rows 1–2 hold captions and row 3 the document header. Rows 4 to 3+o hold one
    ''' line per cost centre, pay item and account group. Every later row is an offset from the
    ''' final o: +2 social security, +3 tax, +4 staff bank, +5 secondment bank, +6 to +8 fund
    ''' lines, +10 total breakdown, +11 staff breakdown, +12 secondment breakdown. With o = 5
    ''' these fall on rows 10–16 and 18–20, leaving rows 9 and 17 empty.
    ''' </summary>
    Sub telromex()

        ' Starts a separate Excel process through COM interop. Only the Catch at the end closes
        ' it. On success it stays running and visible, so from then on the user owns the workbook
        ' and decides whether to save it.
        Dim Objxls As New Excel.Application
        Dim myworkbook As Excel.Workbook
        Dim myworksheet As Excel.Worksheet
        Dim mymonth As String
        ' sumNet collects every journal line's amount for the whole population. SumNetEm collects
        ' the ContractID 2 subset and SumNetTELROMEX the ContractID 3 or 4 subset. All three start
        ' at 0, grow inside the cost-centre loop and are turned into net pay after it.
        Dim sumNet, SumNetEm, SumNetTELROMEX As Double
        ' Deduction amounts per contract group. The Em variables come from ContractID 2 queries;
        ' the PTT and TELROMEX ones come from ContractID 3 or 4. Each stays 0 when its query finds
        ' no row, and the breakdown rows then show that 0.
        Dim SSFEm, SSFPTT, TaxEm, TaxTELROMEX As Double
        ' Fund amounts by group: PFC from item A22, PF from item E8 and PFS from item 83. Em
        ' stands for ContractID 2 and PTT for ContractID 3 or 4, the same split as the line above.
        Dim PFCEm, PFCPTT, PFEm, PFPTT, PFSEm, PFSPTT As Double

        ' Covers everything after Excel has started. Any failure goes to the Catch that shuts
        ' Excel down: a year text that is not numeric, a query error, a null amount or a COM
        ' error.
        Try

        ' Workbooks.Add creates a new workbook with its default sheets. The sheet is then looked
        ' up by name, and Excel matches sheet names without regard to case.
        myworkbook = Objxls.Workbooks.Add
        myworksheet = myworkbook.Worksheets("sheet1")
        Row = 1
        Col = 1

        ' Range.Cells counts from the range's top-left cell A1, so .Cells(r, c) here is plain
        ' sheet row r, column c. The A1:E5 bounds do not limit it, which is why rows far below 5
        ' and columns up to 38 are reachable through this range.
        With myworksheet.Range("A1", "E5")


            ' Row 1 captions describe the header-record fields, each with its expected length or
            ' date format. Column A is left empty on every journal row; only the breakdown rows at
            ' the end use it.
            .Cells(1, 2).value = "TranNo (4 CHAR)"
            .Cells(1, 3).value = "H (1 CHAR)"
            .Cells(1, 4).value = "Doc.Date(10 Date-DD.MM.YYYY)"
            .Cells(1, 5).value = "Posting Date(10 Date-DD.MM.YYYY)"
            .Cells(1, 6).value = "Doc type(2 CHAR)"
            .Cells(1, 7).value = "Company Code(4 CHAR)"
            .Cells(1, 8).value = "Ledger Group (4 CHAR)"
            .Cells(1, 9).value = "Currency Key (5 CHAR)"
            .Cells(1, 10).value = "Rate (9.5)"
            .Cells(1, 11).value = "Translation date (10 Date-DD.MM.YYYY)"
            .Cells(1, 12).value = "Business Place (4 CHAR)"
            .Cells(1, 13).value = "Reference (16 CHAR)"
            .Cells(1, 14).value = "Doc Header Text (25 CHAR) "
            .Cells(1, 15).value = "Ref.key(head.)2 (20 CHAR)"
            .Cells(1, 16).value = "BCOD_BCODE(5 CHAR)"


            ' Row 2 captions describe the line-item fields. The G lines fill columns 2 to 22 to
            ' match them. The V fund lines also write columns 23, 26 and 38, which have no caption
            ' in this row.
            .Cells(2, 2).value = "TranNo (4 CHAR)"
            .Cells(2, 3).value = "G (1 CHAR)"
            .Cells(2, 4).value = "Posting Key (2 CHAR)"
            .Cells(2, 5).value = "GL Account (10 CHAR)"
            .Cells(2, 6).value = "Amount in DC (13,2)"
            .Cells(2, 7).value = "Amt in LC1 (13,2)"
            .Cells(2, 8).value = "Group Currency (13,2)"
            .Cells(2, 9).value = "Tax Code (2 CHAR)"
            .Cells(2, 10).value = "Business Area (4 CHAR)"
            .Cells(2, 11).value = "Business Place (4 CHAR)"
            .Cells(2, 12).value = "Trading Partner (6 CHAR)"
            .Cells(2, 13).value = "Cost Center (10 CHAR)"
            .Cells(2, 14).value = "Profit Center (10 CHAR)"
            .Cells(2, 15).value = "Internal Order (12 CHAR)"
            .Cells(2, 16).value = "Bline Date (10 Date-DD.MM.YYYY)"
            .Cells(2, 17).value = "PO (10 CHAR)"
            .Cells(2, 18).value = "PO Item (5 NUMC)"
            .Cells(2, 19).value = "Quantity (13 QUAN)"
            .Cells(2, 20).value = "UOM (3 UNIT)"
            .Cells(2, 21).value = "Assignment (18 CHAR)"
            .Cells(2, 22).value = "Item Text (50 CHAR)"

        End With

        ' The three period modes are checked in this order. A second month gives a range, chkmonth
        ' gives a whole month across all periods, and otherwise one pay period is used. In range
        ' mode, year 2024 with months 3 to 11 compares PayYear + PayMonth against '202403' and
        ' '202411'. Padding keeps the text order equal to month order; unpadded, '20249' would
        ' sort after '202411'. Both ends take the same ccmYear, so a range cannot cross into
        ' another year.
        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'" & _
                     "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        Else
            ' A whole month: every pay period of that month and year is included, because
            ' PayPeriod is not tested.
            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                ' A single pay period of one month. The period text is trimmed, has any quote
                ' doubled and is padded, so "1" becomes '01' before it is compared with PayPeriod.
                TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(Replace(ccmPeriod.Text, "'", "''")).PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If


        ' Wh receives the stored extra filter and is appended unchanged to the WHERE clause of
        ' every query below. It must therefore be empty or start with its own " and ... "
        ' fragment.
        Wh = _Wh

        ' Distinct cost centre codes of the current company. Each row drives one pass of the outer
        ' loop, and the row count becomes the progress bar's total.
        sqlStr = "select CostCenterCode from PRM_CostCenterCode where ID_Company = " & CompanyID & " Group by CostCenterCode "
        Try
            ' Clearing empties rows left in this table by an earlier run before it is filled
            ' again. On the first run the table does not exist yet: DataSet.Tables returns Nothing
            ' for an unknown name, Clear throws, and the empty Catch lets the code continue. Every
            ' Try/Clear pair below follows this pattern.
            ds.Tables("PRM_CostCenterCode").Clear()
        Catch ex As Exception
        End Try

        ' Fills ds through a new Mydata on the same connection. The per-item queries later use the
        ' form's da instead, but every result lands in the same DataSet ds, under the table name
        ' given.
        Dim da1 As New Mydata(adoConn)
        da1.GetDataset(ds, sqlStr, "PRM_CostCenterCode")

        sqlStr = "select * from PRM_DetailPaymentUttc  where ID_Company = " & CompanyID & ""

        Try
            ds.Tables("PRM_DetailPaymentUttc").Clear()
        Catch ex As Exception
        End Try
        Dim da2 As New Mydata(adoConn)
        da2.GetDataset(ds, sqlStr, "PRM_DetailPaymentUttc")

        Dim dv2 As DataView
        dv2 = New DataView(ds.Tables("PRM_DetailPaymentUttc"))

        Dim k As Integer
        Dim o As Integer
        Dim t As Integer
        Dim ch As String

        ' o counts the journal lines written so far. Starting at 0 puts the first line on row 4.
        ' Every fixed row after the loop is positioned from o's final value, so nothing may be
        ' written at an offset until the loop ends.
        o = 0
        k = 0
        ' Option Compare Text makes these Case matches ignore letter case; otherwise the month
        ' text must equal one listed spelling as written. If nothing matches, ch stays Nothing and
        ' the month part of the header dates comes out empty, for example "25//2024".
        Select Case mccMonth.Text
            Case "มกราคม", "Janury"
                ch = "01"
            Case "กุมภาพันธ์", "Febury"
                ch = "02"
            Case "มีนาคม", "March"
                ch = "03"
            Case "เมษายน", "Apirl"
                ch = "04"
            Case "พฤษภาคม", "May"
                ch = "05"
            Case "มิถุนายน", "June"
                ch = "06"
            Case "กรกฎาคม", "July"
                ch = "07"
            Case "สิงหาคม", "Auguest"
                ch = "08"
            Case "กันยายน", "September"
                ch = "09"
            Case "ตุลาคม", "October"
                ch = "10"
            Case "พฤศจิกายน", "November"
                ch = "11"
            Case "ธันวาคม", "December"
                ch = "12"
            Case Else
        End Select

        ' Years above 2500 are treated as Buddhist-era and moved back by 543: 2567 becomes 2024,
        ' while 2024 is kept as is. If the text is not numeric, CDbl throws and the outer Catch
        ' closes Excel.
        If CDbl(ccmYear.Text) > 2500 Then
            t = CInt(CDbl(ccmYear.Text) - 543)
        Else
            t = CInt(ccmYear.Text)
        End If

        With myworksheet.Range("A1", "E5")

            ' A leading apostrophe makes Excel store the value as text, so "0001" and "0000" keep
            ' their leading zeros. The apostrophe itself is not shown in the cell.
            .Cells(3, 2).value = "'0001"
            .Cells(3, 3).value = "H"
            ' The day comes from calenPayDate, but the month comes from the month selector and the
            ' year from ccmYear. A pay date on the 25th with March and 2567 selected gives
            ' "25/03/2024" followed by three spaces, stored as text.
            .Cells(3, 4).value = "'" & Format(calenPayDate.Value, "dd") & "/" & ch & "/" & t & "   "
            .Cells(3, 5).value = "'" & Format(calenPayDate.Value, "dd") & "/" & ch & "/" & t & "   "
            .Cells(3, 6).value = "KA"
            .Cells(3, 7).value = "156"
            .Cells(3, 8).value = ""
            .Cells(3, 9).value = "THB"
            .Cells(3, 10).value = ""
            .Cells(3, 11).value = ""
            .Cells(3, 12).value = "'0000"
            ' Reference and header text both get "Payroll" joined straight to the same date
            ' without the trailing spaces, for example "Payroll25/03/2024".
            .Cells(3, 13).value = "Payroll" & Format(calenPayDate.Value, "dd") & "/" & ch & "/" & t
            .Cells(3, 14).value = "Payroll" & Format(calenPayDate.Value, "dd") & "/" & ch & "/" & t
            .Cells(3, 15).value = ""
            .Cells(3, 16).value = ""


            ' PgBar(0) holds the total number of cost centres and PgBar(1) the number finished.
            ' Both are updated here, before the loop starts.
            PgBar(0) = ds.Tables("PRM_CostCenterCode").Rows.Count
            PgBar(1) = 0
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            ' Outer loop: one pass per cost centre code. Each pass queries every pay item list for
            ' that code.
            For Each dr As DataRow In ds.Tables("PRM_CostCenterCode").Rows


                ' incomenot, captionListE and captionListT are indexed with the same 1-based cc as
                ' IncomeList. Each must therefore hold an entry at every position from 1 to
                ' IncomeList.Count.
                For cc As Integer = 1 To IncomeList.Count

                    ' incomeauto is the text placed inside "in (...)", a comma list of quoted
                    ' codes. The later comparisons with "'A22'" and "'A21'" match only when the
                    ' list is exactly that single quoted code.
                    Dim incomeauto As Object = incomenot(cc)

                    ' The main query sums amount for one cost centre and one pay item list. It
                    ' returns one row per distinct combination of the grouped columns.
                    sqlStr = "  select PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,sum(amount) as amount,incometype,accountcode, PRM_DetailPaymentUttc.MatGroup, PRM_DetailPaymentUttc.Remark,  "
                    sqlStr = sqlStr + "  PRM_DetailPaymentUttc.CodeFunds, PRM_DetailPaymentUttc.NameFunds,  PRM_DetailPaymentUttc.Status "
                    sqlStr = sqlStr + " FROM PRT_DataPay "
                    sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                    sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                    sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
                    ' The filter fragments are joined with no separator of their own. Each
                    ' fragment must bring its own spacing and leading "and"; TmpYMP already starts
                    ' with " and". The same chain recurs in every query below.
                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                    ' Only income types A, E and Z are kept, zero amounts are dropped, and only
                    ' pay items whose PRM_DetailPaymentUttc row has Status 'True' are exported.
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & incomeauto & ") and  PRM_DetailPaymentUttc.Status = 'True' "
                    ' The cost centre code is quoted with any quote doubled. Appending "" turns a
                    ' DBNull code into an empty string before Replace runs.
                    sqlStr += " and PRM_CostCenterCode.CostCenterCode ='" & Replace(dr("CostCenterCode") & "", "'", "''") & "'"
                    sqlStr = sqlStr + " group by PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,incometype,accountcode, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark , PRM_DetailPaymentUttc.CodeFunds,   PRM_DetailPaymentUttc.NameFunds,  PRM_DetailPaymentUttc.Status "
                    sqlStr = sqlStr + " order by PRM_CostCenterCode.CostCenterCode"

                    Try
                        ' Cleared on every pass, so the Export table holds only the current cost
                        ' centre and pay item list when its rows are written.
                        ds.Tables("Export").Clear()
                    Catch ex As Exception

                    End Try

                    ' The query groups by type, account, MatGroup, remark and fund fields.
                    da.GetDataset(ds, sqlStr, "Export")
                    Dim capply As Object = captionListE(cc) & "" & " - " & captionListT(cc) & ""


                    ' When the main query finds nothing, no line is written and both contract
                    ' subset queries are skipped. The subset totals therefore grow only from items
                    ' that produced a journal line.
                    If ds.Tables("Export").Rows.Count = 0 Then

                    Else

                        dv2.RowFilter = " incomeauto in (" & incomeauto & ")"

                        ' One line for each group the query returns (type, account, MatGroup, remark,
                        ' funds), each added to the totals.
                        For Each drx As DataRow In ds.Tables("Export").Rows
                            ' o is raised before writing, so the lines land on rows 4, 5, 6 and so
                            ' on. After the loop, o equals the number of journal lines.
                            o = o + 1

                            .Cells(3 + o, 2).value = "'0001"
                            .Cells(3 + o, 3).value = "G"
                            ' Posting key 40 is used for any type A row and for every row from a
                            ' list that is exactly 'A22' or 'A21'. Any other E or Z row gets 50.
                            ' Under Option Compare Text, a lower-case "a" in incometype also
                            ' counts as A.
                            If drx("incometype") & "" = "A" Or incomeauto = "'A22'" Then
                                .Cells(3 + o, 4).value = "40"
                            ElseIf incomeauto = "'A21'" Then
                                .Cells(3 + o, 4).value = "40"
                            Else
                                .Cells(3 + o, 4).value = "50"
                            End If

                            ' MatGroup goes into the GL account column. The same summed amount
                            ' fills both the document-currency and local-currency columns.
                            .Cells(3 + o, 5).value = drx("MatGroup") & ""
                            .Cells(3 + o, 6).value = drx("amount") & ""
                            .Cells(3 + o, 7).value = drx("amount") & ""
                            .Cells(3 + o, 8).value = ""
                            .Cells(3 + o, 9).value = ""
                            ' Business area and business place are constants on every line. The
                            ' apostrophe keeps "0000" as text.
                            .Cells(3 + o, 10).value = "12"
                            .Cells(3 + o, 11).value = "'0000"
                            .Cells(3 + o, 12).value = ""

                            ' Only type A lines carry the cost centre code. E and Z lines leave
                            ' the cost centre column empty.
                            If drx("incometype") & "" = "A" Then
                                .Cells(3 + o, 13).value = drx("CostCenterCode") & ""
                            Else
                                .Cells(3 + o, 13).value = ""
                            End If

                            .Cells(3 + o, 14).value = ""

                            ' The cost centre description goes into the internal order column,
                            ' again only on type A lines.
                            If drx("incometype") & "" = "A" Then
                                .Cells(3 + o, 15).value = drx("Description") & ""
                            Else
                                .Cells(3 + o, 15).value = ""
                            End If

                            ' The remark is stored as text in the item text column.
                            .Cells(3 + o, 22).value = "'" & drx("Remark") & ""
                            'ทุกคน
                            sumNet = sumNet + drx("amount")
                        Next

                        ''กบข พนักงานไม่รวมพนักงาน TELROMEX
                        sqlStr = "  select PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,sum(amount) as amount,incometype,accountcode, PRM_DetailPaymentUttc.MatGroup, PRM_DetailPaymentUttc.Remark,  "
                        sqlStr = sqlStr + "  PRM_DetailPaymentUttc.CodeFunds, PRM_DetailPaymentUttc.NameFunds,  PRM_DetailPaymentUttc.Status "
                        sqlStr = sqlStr + " FROM PRT_DataPay "
                        sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                        sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                        sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                        sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                        sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                        sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
                        sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                        sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                        sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                        sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & incomeauto & ") and  PRM_DetailPaymentUttc.Status = 'True' "
                        sqlStr += " and PRM_CostCenterCode.CostCenterCode ='" & Replace(dr("CostCenterCode") & "", "'", "''") & "'"
                        ' Apart from the PNM_Contract join it needs, this is the only change from
                        ' the main query. Rows for persons whose contract is not 2 drop out. A
                        ' person with no contract row gets a null ContractID through the LEFT join
                        ' and drops out as well.
                        sqlStr += " and PNM_Contract.ContractID =2 "
                        sqlStr = sqlStr + " group by PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,incometype,accountcode, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark , PRM_DetailPaymentUttc.CodeFunds,   PRM_DetailPaymentUttc.NameFunds,  PRM_DetailPaymentUttc.Status "
                        sqlStr = sqlStr + " order by PRM_CostCenterCode.CostCenterCode"

                        Try
                            ds.Tables("SumNetEm").Clear()
                        Catch ex As Exception

                        End Try

                        da.GetDataset(ds, sqlStr, "SumNetEm")

                        ' The count check keeps DBNull out of the running total, because Compute
                        ' over an empty table returns DBNull rather than 0.
                        If ds.Tables("SumNetEm").Rows.Count <> 0 Then
                            ' Accumulated over all cost centres and pay items, with every group of
                            ' each result.
                            SumNetEm = SumNetEm + Val(ds.Tables("SumNetEm").Compute("sum(amount)", ""))
                        End If

                        ''กบข พนักงาน  TELROMEX
                        sqlStr = "  select PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,sum(amount) as amount,incometype,accountcode, PRM_DetailPaymentUttc.MatGroup, PRM_DetailPaymentUttc.Remark,  "
                        sqlStr = sqlStr + "  PRM_DetailPaymentUttc.CodeFunds, PRM_DetailPaymentUttc.NameFunds,  PRM_DetailPaymentUttc.Status "
                        sqlStr = sqlStr + " FROM PRT_DataPay "
                        sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                        sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                        sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                        sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                        sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                        sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
                        sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                        sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                        sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                        sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                        sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & incomeauto & ") and  PRM_DetailPaymentUttc.Status = 'True' "
                        sqlStr += " and PRM_CostCenterCode.CostCenterCode ='" & Replace(dr("CostCenterCode") & "", "'", "''") & "'"
                        ' ContractID 3 or 4 feeds the secondment (TELROMEX/TELROMEX) figures.
                        sqlStr += " and (PNM_Contract.ContractID =3 or PNM_Contract.ContractID =4) "
                        sqlStr = sqlStr + " group by PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,incometype,accountcode, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark , PRM_DetailPaymentUttc.CodeFunds,   PRM_DetailPaymentUttc.NameFunds,  PRM_DetailPaymentUttc.Status "
                        sqlStr = sqlStr + " order by PRM_CostCenterCode.CostCenterCode"

                        Try
                            ds.Tables("SumNetTELROMEX").Clear()
                        Catch ex As Exception

                        End Try

                        da.GetDataset(ds, sqlStr, "SumNetTELROMEX")

                        If ds.Tables("SumNetTELROMEX").Rows.Count <> 0 Then
                            SumNetTELROMEX = SumNetTELROMEX + ds.Tables("SumNetTELROMEX").Compute("sum(amount)", "")
                        End If


                    End If


                Next
                ' DoEvents lets the form repaint and update the progress bar between cost centres,
                ' since this loop runs on the UI thread.
                System.Windows.Forms.Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                ' Progress is the whole percentage done. After 3 of 8 cost centres, Int(3 / 8 ×
                ' 100) gives 37. With no cost centres the loop never runs, so the division by
                ' PgBar(0) is never reached.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int((CDbl(PgBar(1)) / CDbl(PgBar(0))) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next

            'เงินสมทบประกันสังคม
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('E7') and  PRM_DetailPaymentUttc.Status = 'True' "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("SSF").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "SSF")

            ' When no E7 row exists for the period, this line is left empty and the totals row
            ' counts it as 0. The same holds for the Tax, PFC, PF and PFS lines below.
            If ds.Tables("SSF").Rows.Count <> 0 Then
            ' Only Rows(0) is used, so if E7 splits into several MatGroup/Remark groups only the
            ' first is written. The amount is doubled, so 750 becomes 1500 in both amount columns.
            ' The breakdown rows double SSFEm and SSFPTT the same way, so the three figures stay
            ' comparable.
            .Cells(3 + o + 2, 2).value = "'0001"
            .Cells(3 + o + 2, 3).value = "G"
            .Cells(3 + o + 2, 4).value = "50"
            .Cells(3 + o + 2, 5).value = ds.Tables("SSF").Rows(0)("MatGroup") & ""
            .Cells(3 + o + 2, 6).value = (Val(ds.Tables("SSF").Rows(0)("amount")) * 2) & ""
            .Cells(3 + o + 2, 7).value = (Val(ds.Tables("SSF").Rows(0)("amount")) * 2) & ""
            .Cells(3 + o + 2, 22).value = "'" & ds.Tables("SSF").Rows(0)("Remark") & ""
            End If


            'กันสะไน พนักงานไม่รวม  TELROMEX
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('E7') and  PRM_DetailPaymentUttc.Status = 'True' "
            ' The E7 query again, limited to ContractID 2. Its first group's amount becomes SSFEm
            ' for the staff breakdown row.
            sqlStr += " and PNM_Contract.ContractID =2 "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("SSFEm").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "SSFEm")

            If ds.Tables("SSFEm").Rows.Count <> 0 Then
                ' Takes the first group's amount, not a sum across groups, which matches how the
                ' journal line above uses Rows(0).
                SSFEm = ds.Tables("SSFEm").Rows(0)("amount")
            End If

            ''กันสะไน พนักงาน  TELROMEX
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('E7') and  PRM_DetailPaymentUttc.Status = 'True' "
            ' The E7 query limited to ContractID 3 or 4. Its first group gives SSFPTT for the
            ' secondment breakdown row.
            sqlStr += " and (PNM_Contract.ContractID =3 or PNM_Contract.ContractID =4) "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("SSFPTT").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "SSFPTT")

            If ds.Tables("SSFPTT").Rows.Count <> 0 Then
                SSFPTT = ds.Tables("SSFPTT").Rows(0)("amount")
            End If


            ' ภาษี
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('E5','E6') and  PRM_DetailPaymentUttc.Status = 'True' "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("Tax").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "Tax")

            If ds.Tables("Tax").Rows.Count <> 0 Then
            ' The tax line sits three rows after the last journal line and is not doubled. Only
            ' the first group of the Tax table is written.
            .Cells(3 + o + 3, 2).value = "'0001"
            .Cells(3 + o + 3, 3).value = "G"
            .Cells(3 + o + 3, 4).value = "50"
            .Cells(3 + o + 3, 5).value = ds.Tables("Tax").Rows(0)("MatGroup") & ""
            .Cells(3 + o + 3, 6).value = ds.Tables("Tax").Rows(0)("amount") & ""
            .Cells(3 + o + 3, 7).value = ds.Tables("Tax").Rows(0)("amount") & ""
            .Cells(3 + o + 3, 22).value = "'" & ds.Tables("Tax").Rows(0)("Remark") & ""
            End If

            'ภาษี TELROMEX Employee Expat Local
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('E5','E6') and  PRM_DetailPaymentUttc.Status = 'True' "
            ' The tax query limited to ContractID 2; its first group's amount becomes TaxEm.
            sqlStr += " and PNM_Contract.ContractID =2 "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("TaxEm").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "TaxEm")

            If ds.Tables("TaxEm").Rows.Count <> 0 Then
                TaxEm = ds.Tables("TaxEm").Rows(0)("amount")
            End If


            'TELROMEX พนัก
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('E5','E6')  and  PRM_DetailPaymentUttc.Status = 'True' "
            ' The tax query limited to ContractID 3 or 4; its first group's amount becomes
            ' TaxTELROMEX.
            sqlStr += " and (PNM_Contract.ContractID =3 or PNM_Contract.ContractID =4) "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("TaxTELROMEX").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "TaxTELROMEX")

            If ds.Tables("TaxTELROMEX").Rows.Count <> 0 Then
                TaxTELROMEX = ds.Tables("TaxTELROMEX").Rows(0)("amount")
            End If

            ' กองทุน
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('A22') and  PRM_DetailPaymentUttc.Status = 'True' "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("PFC").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "PFC")

            If ds.Tables("PFC").Rows.Count <> 0 Then
            ' V lines use a different layout from G lines: posting key 31, the amount in columns
            ' 22 and 23 instead of 6 and 7, "12" in column 26 and a fixed value in column 38. Here
            ' column 38 does not take the Remark of A22, unlike the PF and PFS lines.
            .Cells(3 + o + 6, 2).value = "'0001"
            .Cells(3 + o + 6, 3).value = "V"
            .Cells(3 + o + 6, 4).value = "31"
            .Cells(3 + o + 6, 5).value = ds.Tables("PFC").Rows(0)("MatGroup") & ""
            .Cells(3 + o + 6, 22).value = ds.Tables("PFC").Rows(0)("amount") & ""
            .Cells(3 + o + 6, 23).value = ds.Tables("PFC").Rows(0)("amount") & ""
            .Cells(3 + o + 6, 26).value = "12"
            .Cells(3 + o + 6, 38).value = "10000058"
            End If

            'TELROMEX+-
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('A22') and  PRM_DetailPaymentUttc.Status = 'True' "
            sqlStr += " and PNM_Contract.ContractID =2 "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("PFCEm").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "PFCEm")

            If ds.Tables("PFCEm").Rows.Count <> 0 Then
                ' PFCEm is the first A22 group for ContractID 2, used in the staff breakdown row.
                PFCEm = ds.Tables("PFCEm").Rows(0)("amount")
            End If

            ''TELROMEX +-
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('A22')  and  PRM_DetailPaymentUttc.Status = 'True' "
            sqlStr += " and (PNM_Contract.ContractID =3 or PNM_Contract.ContractID =4) "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("PFCPTT").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "PFCPTT")

            If ds.Tables("PFCPTT").Rows.Count <> 0 Then
                ' PFCPTT is the first A22 group for ContractID 3 or 4, used in the secondment
                ' breakdown row.
                PFCPTT = ds.Tables("PFCPTT").Rows(0)("amount")
            End If

            ' กบข update 14 สค 2560

            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            ' Item E8 over the whole population. Its first group becomes the V line seven rows
            ' after the last journal line.
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('E8') and  PRM_DetailPaymentUttc.Status = 'True' "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("PF").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "PF")

            If ds.Tables("PF").Rows.Count <> 0 Then
            ' The same V layout as the A22 line, except that column 38 receives the E8 Remark as
            ' text.
            .Cells(3 + o + 7, 2).value = "'0001"
            .Cells(3 + o + 7, 3).value = "V"
            .Cells(3 + o + 7, 4).value = "31"
            .Cells(3 + o + 7, 5).value = ds.Tables("PF").Rows(0)("MatGroup") & ""
            .Cells(3 + o + 7, 22).value = ds.Tables("PF").Rows(0)("amount") & ""
            .Cells(3 + o + 7, 23).value = ds.Tables("PF").Rows(0)("amount") & ""
            .Cells(3 + o + 7, 26).value = "12"
            .Cells(3 + o + 7, 38).value = "'" & ds.Tables("PF").Rows(0)("Remark") & ""
            End If

            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('E8') and  PRM_DetailPaymentUttc.Status = 'True' "
            ' Item E8 limited to ContractID 2; its first group gives PFEm.
            sqlStr += " and PNM_Contract.ContractID =2 "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("PFEm").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "PFEm")

            If ds.Tables("PFEm").Rows.Count <> 0 Then
                PFEm = ds.Tables("PFEm").Rows(0)("amount")
            End If


            ''กบข
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('E8')  and  PRM_DetailPaymentUttc.Status = 'True' "
            sqlStr += " and (PNM_Contract.ContractID =3 or PNM_Contract.ContractID =4) "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("PFPTT").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "PFPTT")

            If ds.Tables("PFPTT").Rows.Count <> 0 Then
                ' PFPTT is the first E8 group for ContractID 3 or 4.
                PFPTT = ds.Tables("PFPTT").Rows(0)("amount")
            End If


            'Pay EMPLOYEE (TELROMEX)-(TELROMEX)+-

            ''กสน.
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            ' Item 83 over the whole population. Its first group becomes the V line eight rows
            ' after the last journal line.
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('83') and  PRM_DetailPaymentUttc.Status = 'True' "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("PFS").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "PFS")

            If ds.Tables("PFS").Rows.Count <> 0 Then
            ' The same V layout again, with the item 83 Remark in column 38.
            .Cells(3 + o + 8, 2).value = "'0001"
            .Cells(3 + o + 8, 3).value = "V"
            .Cells(3 + o + 8, 4).value = "31"
            .Cells(3 + o + 8, 5).value = ds.Tables("PFS").Rows(0)("MatGroup") & ""
            .Cells(3 + o + 8, 22).value = ds.Tables("PFS").Rows(0)("amount") & ""
            .Cells(3 + o + 8, 23).value = ds.Tables("PFS").Rows(0)("amount") & ""
            .Cells(3 + o + 8, 26).value = "12"
            .Cells(3 + o + 8, 38).value = "'" & ds.Tables("PFS").Rows(0)("Remark") & ""
            End If

            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('83') and  PRM_DetailPaymentUttc.Status = 'True' "
            sqlStr += " and PNM_Contract.ContractID =2 "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("PFSEm").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "PFSEm")

            If ds.Tables("PFSEm").Rows.Count <> 0 Then
                ' PFSEm is the first item 83 group for ContractID 2.
                PFSEm = ds.Tables("PFSEm").Rows(0)("amount")
            End If

            ''กสน.
            sqlStr = "  select sum(amount) as amount, PRM_DetailPaymentUttc.MatGroup , PRM_DetailPaymentUttc.Remark "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr += " LEFT OUTER JOIN  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID"
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr = sqlStr + " LEFT OUTER JOIN PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID "
            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('83')  and  PRM_DetailPaymentUttc.Status = 'True' "
            sqlStr += " and (PNM_Contract.ContractID =3 or PNM_Contract.ContractID =4) "
            sqlStr = sqlStr + " group by  PRM_DetailPaymentUttc.MatGroup ,PRM_DetailPaymentUttc.Remark "

            Try
                ds.Tables("PFSPTT").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "PFSPTT")

            If ds.Tables("PFSPTT").Rows.Count <> 0 Then
                ' PFSPTT is the first item 83 group for ContractID 3 or 4. This is the last figure
                ' the breakdown rows need.
                PFSPTT = ds.Tables("PFSPTT").Rows(0)("amount")
            End If

            ' The staff breakdown row, from column 1 to 7, holds gross, social security doubled,
            ' tax, E8, A22, item 83 and net. Column 1 is written before the subtraction below, so
            ' it keeps the gross figure.
            .Cells(3 + o + 11, 1).value = SumNetEm & ""
            .Cells(3 + o + 11, 2).value = (SSFEm * 2)
            .Cells(3 + o + 11, 3).value = (TaxEm)
            .Cells(3 + o + 11, 4).value = (PFEm)
            .Cells(3 + o + 11, 5).value = (PFCEm)
            .Cells(3 + o + 11, 6).value = (PFSEm)

            ' The bank lines further down must stay after this subtraction, because they write
            ' SumNetEm and SumNetTELROMEX as net pay. Moving them earlier would export gross
            ' amounts. Example: 100000 − 750×2 − 3000 − 2000 − 1000 − 500 = 92000.
            SumNetEm = SumNetEm - (SSFEm * 2) - (TaxEm) - (PFEm) - (PFCEm) - (PFSEm)
            ' Column 7 receives the net value just computed, so gross minus columns 2 to 6 should
            ' equal it.
            .Cells(3 + o + 11, 7).value = (SumNetEm)

            ' The secondment breakdown row uses the same column order, from the ContractID 3 or 4
            ' figures.
            .Cells(3 + o + 12, 1).value = SumNetTELROMEX & ""
            .Cells(3 + o + 12, 2).value = (SSFPTT * 2)
            .Cells(3 + o + 12, 3).value = (TaxTELROMEX)
            .Cells(3 + o + 12, 4).value = (PFPTT)
            .Cells(3 + o + 12, 5).value = (PFCPTT)
            .Cells(3 + o + 12, 6).value = (PFSPTT)

            ' The same subtraction for the secondment subset: 40000 − 300×2 − 1200 − 800 − 400 −
            ' 200 = 36800. The secondment bank line below then receives 36800.
            SumNetTELROMEX = SumNetTELROMEX - (SSFPTT * 2) - (TaxTELROMEX) - (PFPTT) - (PFCPTT) - (PFSPTT)
            .Cells(3 + o + 12, 7).value = (SumNetTELROMEX)

            '' thai
            .Cells(3 + o + 4, 2).value = "'0001"
            .Cells(3 + o + 4, 3).value = "G"
            .Cells(3 + o + 4, 4).value = "50"
            .Cells(3 + o + 4, 5).value = "10225832"
            .Cells(3 + o + 4, 6).value = SumNetEm & ""
            .Cells(3 + o + 4, 7).value = SumNetEm & ""
            .Cells(3 + o + 4, 22).value = "Bank BAY 4818 (Staff)"

            '' oversea
            .Cells(3 + o + 5, 2).value = "'0001"
            .Cells(3 + o + 5, 3).value = "G"
            .Cells(3 + o + 5, 4).value = "50"
            .Cells(3 + o + 5, 5).value = "10225832"

            .Cells(3 + o + 5, 6).value = SumNetTELROMEX & ""

            .Cells(3 + o + 5, 7).value = SumNetTELROMEX & ""
            .Cells(3 + o + 5, 22).value = "Bank BAY 4818 (Secondment)"


            'sum total
            .Cells(3 + o + 10, 1).value = sumNet & ""
            .Cells(3 + o + 10, 2).value = FirstAmount("SSF") * 2
            .Cells(3 + o + 10, 3).value = FirstAmount("Tax")
            .Cells(3 + o + 10, 4).value = FirstAmount("PF")
            .Cells(3 + o + 10, 5).value = FirstAmount("PFC")
            .Cells(3 + o + 10, 6).value = FirstAmount("PFS")

            ' sumNet becomes net pay for everyone. For example, 150000 − 1200×2 − 5000 − 3000 −
            ' 2000 − 800 = 136800. Unlike the two subsets, no bank line uses this figure; it
            ' appears only in the total row.
            sumNet = sumNet - FirstAmount("SSF") * 2 - FirstAmount("Tax") - FirstAmount("PF") - FirstAmount("PFC") - FirstAmount("PFS")

            .Cells(3 + o + 10, 7).value = sumNet & ""

        End With

        ' Reached only when every query and write has succeeded.
        XtraProgressBar1.Visible = False
        ' AutoFit acts on the columns of the active sheet, which is the new workbook's sheet.
        Objxls.Columns.AutoFit()
        ' Making Excel visible last shows the user the finished sheet. The process and workbook
        ' stay open after the method returns, and nothing is saved.
        Objxls.Visible = True
        Catch
            ' DisplayAlerts is turned off so that Quit does not stop to ask about saving the
            ' unsaved workbook. The bare Throw then passes the original exception, with its stack,
            ' to the caller.
            Objxls.DisplayAlerts = False
            Objxls.Quit()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the amount of the first row of a table already filled by telromex, or 0 when that
    ''' table has no rows. Appending "" turns DBNull into an empty string, which Val reads as 0, and
    ''' Val reads "1234.50" as 1234.5 whatever the locale. The table must already exist in ds,
    ''' because for an unknown name ds.Tables returns Nothing and reading Rows throws.
    ''' </summary>
    Private Function FirstAmount(ByVal tableName As String) As Double
        If ds.Tables(tableName).Rows.Count = 0 Then Return 0
        Return Val(ds.Tables(tableName).Rows(0)("amount") & "")
    End Function

End Class
