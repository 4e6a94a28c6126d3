' Builds a general-journal workbook from payroll payments and saves it as an .xlsx file with
' ClosedXML. For each row of the PNM_CMB2 table, and for each index from 1 to IncomeList.Count, it
' sums the PRT_Payment amounts that match the form's period and filter settings. Each sum becomes
' one or more journal lines. KPSum reads its inputs from form controls and from shared members
' such as ds, da, incomenot, WhereUser, WhereCompany, CompanyID and GroupOrderby, and it reuses
' the form-level sqlStr and TmpYMP strings as scratch space. Items whose incomenot entry is 'E5'
' get one line per returned row; other items get one debit or credit line, or a debit/credit pair
' for income type Z. Line numbers and sheet rows keep counting across all groups, and a progress
' bar advances once per group.
Option Compare Text

Imports System.IO
Imports System.Text.UnicodeEncoding
Imports System.Text.Encoding
Imports Microsoft.Office.Interop
Imports System.Net.Mail
Imports ClosedXML.Excel
Imports Newtonsoft.Json


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public Sub KPSum()
        ' The workbook lives only in memory until SaveAs at the end, so an exception raised before
        ' that point leaves no file behind.
        Dim pExcel As New ClosedXML.Excel.XLWorkbook()
        Dim ws As ClosedXML.Excel.IXLWorksheet = pExcel.Worksheets.Add("sheet1")
        Row = 1
        Col = 1
        ' Row 1 holds the fixed headers, and data rows start at row 2 because every line is
        ' written at 1 + Count. These column numbers must match every SetValue below: 6 is the
        ' account, 10 the description, 13 the debit amount and 14 the credit amount.
        ws.Cell(1, 1).SetValue("Journal Template")
        ws.Cell(1, 2).SetValue("Line No.")
        ws.Cell(1, 3).SetValue("Posting Date")
        ws.Cell(1, 4).SetValue("Document Date")
        ws.Cell(1, 5).SetValue("Account Type")
        ws.Cell(1, 6).SetValue("Account No.")
        ws.Cell(1, 7).SetValue("Document Type")
        ws.Cell(1, 8).SetValue("Document No.")
        ws.Cell(1, 9).SetValue("External Document")
        ws.Cell(1, 10).SetValue("Description")
        ws.Cell(1, 11).SetValue("Bal Account Type")
        ws.Cell(1, 12).SetValue("Bal Account No.")
        ws.Cell(1, 13).SetValue("Debit Amount")
        ws.Cell(1, 14).SetValue("Credit Amount")
        ws.Cell(1, 15).SetValue("Dimension code")
        ws.Cell(1, 16).SetValue("Source code")
        ws.Cell(1, 17).SetValue("Journal")
        ws.Cell(1, 18).SetValue("Source code")
        ws.Cell(1, 19).SetValue("Source code")
        ws.Cell(1, 20).SetValue("Source code")
        ' Picks the period filter for TmpYMP. A month range within one year is used when the
        ' second month box has text. A single month is used when chkmonth is checked. Otherwise it
        ' filters one pay period inside the chosen month.
        If MccMonth2.Text <> "" Then
            ' The range compares the joined PayYear + PayMonth text with the year followed by a
            ' two-digit month, so it relies on string order. The padding matters: month 3 must
            ' read '03', because a bound ending in '3' would compare greater than one ending in
            ' '10'. Both bounds use the same year, so a range cannot cross a year end.
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "' " & _
                " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        Else

            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                ' Apostrophes in the period text are doubled before it goes inside the quoted
                ' literal. The result is then padded, so period "1" becomes '01'.
                TmpYMP = " and PRT_Payment.PayPeriod='" & Replace(Trim(ccmPeriod.Text), "'", "''").PadLeft(2, "0") & "'  " & _
                        " and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If

        ' Wh is captured once here and reused unchanged in every query built inside the loops.
        Wh = _Wh()
        Dim Count As Integer = 0
        Dim i As Integer = 0
        Dim n As Integer = 0
        Dim sqlN As String = ""
        ' All Cmb2 rows are loaded with no filter. Each one later drives its own queries, so the
        ' number of queries run is the row count times IncomeList.Count.
        sqlStr = "select * from PNM_CMB2 "
        Try
            ' Clearing inside Try lets the first run pass when the table is not yet in ds. On
            ' later runs it stops rows from an earlier call from being loaded a second time.
            ds.Tables("PNM_CMB2").Clear()
        Catch ex As Exception

        End Try
        Dim Cn2 As New Mydata(adoConn)
        Cn2.GetDataset(ds, sqlStr, "PNM_CMB2")

        Dim condition As String
        ' When chkNoTawi50 is checked, only payments whose NoTawi50 is 0 or NULL are kept;
        ' otherwise this fragment adds nothing.
        If chkNoTawi50.Checked = True Then
            condition = " and ( NoTawi50  = 0  or Notawi50 is null ) "
        Else
            condition = "  "
        End If
        ' When chkN is checked, only negative amounts are selected; the non-zero test added later
        ' still applies.
        If chkN.Checked Then
            sqlN = " and amount < 0 "
        Else
            sqlN = ""
        End If
        ' PgBar(0) holds the number of groups and PgBar(1) counts finished groups; both feed the
        ' percentage set after each group.
        PgBar(0) = ds.Tables("PNM_CMB2").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        ' Each group row is run against every income index before the progress bar moves. n and
        ' Count are not reset here, so journal line numbers keep rising across groups.
        For Each dr As DataRow In ds.Tables("PNM_CMB2").Rows
            ' incomenot must have entries at indexes 1 through IncomeList.Count, because it is
            ' read with this 1-based index.
            For j As Integer = 1 To IncomeList.Count
                ' The incomenot entries carry their own quotes, since they go straight into the
                ' SQL IN list, so the match here includes them. Under Option Compare Text the
                ' match ignores case, so 'e5' also takes this branch.
                If incomenot(j) = "'E5'" Then


                    ' Unlike the query in the other branch, this one selects and groups by
                    ' PRT_datapay.taxemp3. A group can therefore return a separate sum for each
                    ' taxemp3 value, and each sum is written as its own line below.
                    sqlStr = "  SELECT  PNM_Cmb2.Cmb2Code ,PNM_Cmb2.Cmb2NameT,SUM(PRT_Payment.Amount) AS amount,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Status, PRT_datapay.taxemp3  "
                    sqlStr = sqlStr & " FROM PRT_DataPay "
                    sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                    sqlStr = sqlStr & " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                    sqlStr = sqlStr & " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                    sqlStr = sqlStr & " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    ' The WHERE text is a plain concatenation of the user, company, period, Wh,
                    ' negative-amount and NoTawi50 fragments, so each fragment after the first
                    ' must begin with its own "and". GroupOrderby(1) is also placed inside the
                    ' WHERE, ahead of the fixed filters added next.
                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & sqlN & condition & _
                    "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & _
                            " and PRM_DetailPaymentSeltalix.ID_Company  = " & CompanyID & GroupOrderby(1)

                    ' Only income types A, E and Z with a non-zero amount are taken. The item
                    ' filter uses the entry from incomenot(j) exactly as stored.
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & incomenot(j) & ") "
                    ' Limits the sums to the current group. Apostrophes in the code are doubled,
                    ' and a NULL code becomes an empty string through the & "" concatenation.
                    sqlStr += " and PNM_Cmb2.Cmb2Code ='" & Replace(dr("Cmb2Code") & "", "'", "''") & "'"
                    sqlStr += " group by PNM_Cmb2.Cmb2Code ,PNM_Cmb2.Cmb2NameT ,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.Remark , PRM_DetailPaymentSeltalix.Status, PRT_datapay.taxemp3"
                    sqlStr += " order by PNM_Cmb2.Cmb2Code "
                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception

                    End Try
                    ' Each query replaces the contents of the Export table, so the rows read below
                    ' always belong to the current group and income index.
                    da.GetDataset(ds, sqlStr, "Export")
                    Dim Test As Object = captionListT(j) & ""

                    Dim H As String = mccMonth.Text
                    Dim Z As String

                    Select Case H
                        Case "มกราคม" : Z = "January"
                        Case "กุมภาพันธ์" : Z = "February"
                        Case "มีนาคม" : Z = "March"
                        Case "เมษายน" : Z = "April"
                        Case "พฤษภาคม" : Z = "May"
                        Case "มิถุนายน" : Z = "June"
                        Case "กรกฎาคม" : Z = "July"
                        Case "สิงหาคม" : Z = "August"
                        Case "กันยายน" : Z = "September"
                        Case "ตุลาคม" : Z = "October"
                        Case "พฤศจิกายน" : Z = "November"
                        Case "ธันวาคม" : Z = "December"
                    End Select
                    Dim capNative As String
                    Dim H2 As String

                    ' An empty result writes nothing and does not advance n or Count, so the line
                    ' numbers have no gaps.
                    If ds.Tables("Export").Rows.Count = 0 Then

                    Else

                        ' Each row here is one grouped sum and is written to column 14 with the
                        ' debit column left blank. The balancing bank account SCBCA001 is the same
                        ' on every line the method writes.
                        For Each drxcel As Object In ds.Tables("Export").Rows
                            n = n + 1
                            Count = Count + 1
                            ws.Cell(1 + Count, 1).SetValue("GENERAL")
                            ws.Cell(1 + Count, 2).SetValue("" & n)
                            ' Posting and document dates both come from the pay-date picker,
                            ' stored as dd/MM/yyyy text rather than as date values.
                            ws.Cell(1 + Count, 3).SetValue("" & Format(calenPayDate.Value, "dd/MM/yyyy"))
                            ws.Cell(1 + Count, 4).SetValue("" & Format(calenPayDate.Value, "dd/MM/yyyy"))
                            ws.Cell(1 + Count, 5).SetValue("G/L Account")
                            ws.Cell(1 + Count, 7).SetValue("Payment")
                            ws.Cell(1 + Count, 8).SetValue("")
                            ws.Cell(1 + Count, 9).SetValue("")
                            ws.Cell(1 + Count, 11).SetValue("Bank")
                            ws.Cell(1 + Count, 12).SetValue("SCBCA001")
                            ' Rows whose taxemp3 is True post to account 222002; all other rows
                            ' post to the MatGroup of the first returned row.
                            If drxcel("taxemp3") = True Then
                                ws.Cell(1 + Count, 6).SetValue("222002")

                                Try
                                    ' Each returned row is credited with its own amount.
                                    ws.Cell(1 + Count, 14).SetValue(Val(drxcel("amount") & ""))
                                Catch ex As Exception
                                    ' If reading this row's amount throws, the first returned
                                    ' row's amount is written instead.
                                    ws.Cell(1 + Count, 14).SetValue(Val(ds.Tables("Export").Rows(0).Item("amount") & ""))
                                End Try

                            Else
                                ws.Cell(1 + Count, 6).SetValue("" & ds.Tables("Export").Rows(0).Item("MatGroup"))
                                ws.Cell(1 + Count, 14).SetValue(Val(drxcel("amount") & ""))

                            End If
                            ' The description and dimension (columns 10 and 15) come from the
                            ' first returned row for every line written in this loop.
                            ws.Cell(1 + Count, 10).SetValue("" & ds.Tables("Export").Rows(0).Item("Remark"))
                            ws.Cell(1 + Count, 13).SetValue("")
                            ws.Cell(1 + Count, 15).SetValue(ds.Tables("Export").Rows(0).Item("Cmb2NameT"))
                            ws.Cell(1 + Count, 16).SetValue("GENJNL")
                            ws.Cell(1 + Count, 17).SetValue("PAYROLL")
                            ws.Cell(1 + Count, 18).SetValue("Purchase")
                            ws.Cell(1 + Count, 19).SetValue("DOMESTIC")
                            ws.Cell(1 + Count, 20).SetValue("GL")
                        Next

                    End If
                Else
                    ' Uses the same joins and filters as the E5 query but without taxemp3. The
                    ' grouping returns one row per combination of income type, MatGroup, Remark
                    ' and Status within the group.
                    sqlStr = "  SELECT  PNM_Cmb2.Cmb2Code ,PNM_Cmb2.Cmb2NameT,SUM(PRT_Payment.Amount) AS amount,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark, PRM_DetailPaymentSeltalix.Status  "
                    sqlStr = sqlStr & " FROM PRT_DataPay "
                    sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                    sqlStr = sqlStr & " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                    sqlStr = sqlStr & " INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                    sqlStr = sqlStr & " INNER JOIN COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & sqlN & condition & _
                    "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & _
                            " and PRM_DetailPaymentSeltalix.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

                    sqlStr += " and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.incomeauto in (" & incomenot(j) & ") "
                    sqlStr += " and PNM_Cmb2.Cmb2Code ='" & Replace(dr("Cmb2Code") & "", "'", "''") & "'"
                    sqlStr += " group by PNM_Cmb2.Cmb2Code ,PNM_Cmb2.Cmb2NameT ,  PR_ConfigIncome.IncomeType ,PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.Remark , PRM_DetailPaymentSeltalix.Status"
                    sqlStr += " order by PNM_Cmb2.Cmb2Code "
                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception

                    End Try
                    da.GetDataset(ds, sqlStr, "Export")
                    Dim Test As Object = captionListT(j) & ""


                    Dim H As String = mccMonth.Text
                    Dim Z As String

                    Select Case H
                        Case "มกราคม" : Z = "January"
                        Case "กุมภาพันธ์" : Z = "February"
                        Case "มีนาคม" : Z = "March"
                        Case "เมษายน" : Z = "April"
                        Case "พฤษภาคม" : Z = "May"
                        Case "มิถุนายน" : Z = "June"
                        Case "กรกฎาคม" : Z = "July"
                        Case "สิงหาคม" : Z = "August"
                        Case "กันยายน" : Z = "September"
                        Case "ตุลาคม" : Z = "October"
                        Case "พฤศจิกายน" : Z = "November"
                        Case "ธันวาคม" : Z = "December"
                    End Select
                    Dim capNative As String


                    ' Only the first returned row is used below. It fixes the income type,
                    ' account, text and amount of the line written for this group and income
                    ' index.
                    If ds.Tables("Export").Rows.Count = 0 Then

                    Else
                        ' n and Count advance once here; the two-account Z case advances them
                        ' again for its second line.
                        n = n + 1

                        Count = Count + 1
                        ws.Cell(1 + Count, 1).SetValue("GENERAL")
                        ws.Cell(1 + Count, 2).SetValue("" & n)
                        ws.Cell(1 + Count, 3).SetValue("" & Format(calenPayDate.Value, "dd/MM/yyyy"))
                        ws.Cell(1 + Count, 4).SetValue("" & Format(calenPayDate.Value, "dd/MM/yyyy"))
                        ws.Cell(1 + Count, 5).SetValue("G/L Account")
                        ws.Cell(1 + Count, 7).SetValue("Payment")
                        ws.Cell(1 + Count, 8).SetValue("")
                        ws.Cell(1 + Count, 9).SetValue("")
                        ws.Cell(1 + Count, 11).SetValue("Bank")
                        ws.Cell(1 + Count, 12).SetValue("SCBCA001")
                        ' The income type decides the side of the entry. Type A posts the amount
                        ' as a debit in column 13. Z is split as described below. Any other type,
                        ' which the query limits to E, posts it as a credit in column 14. Under
                        ' Option Compare Text this match ignores case.
                        If "" & ds.Tables("Export").Rows(0).Item("incometype") = "A" Then

                            ws.Cell(1 + Count, 6).SetValue("" & ds.Tables("Export").Rows(0).Item("MatGroup"))
                            ws.Cell(1 + Count, 10).SetValue("" & ds.Tables("Export").Rows(0).Item("Remark"))
                            ws.Cell(1 + Count, 13).SetValue(Val(ds.Tables("Export").Rows(0).Item("amount") & ""))
                            ws.Cell(1 + Count, 14).SetValue("")
                            ws.Cell(1 + Count, 15).SetValue(ds.Tables("Export").Rows(0).Item("Cmb2NameT"))
                            ws.Cell(1 + Count, 16).SetValue("GENJNL")
                            ws.Cell(1 + Count, 17).SetValue("PAYROLL")
                            ws.Cell(1 + Count, 18).SetValue("Purchase")
                            ws.Cell(1 + Count, 19).SetValue("DOMESTIC")
                            ws.Cell(1 + Count, 20).SetValue("GL")

                        ElseIf "" & ds.Tables("Export").Rows(0).Item("incometype") = "Z" Then
                            ' For income type Z, MatGroup and Remark each hold two parts split by
                            ' "/". The first part is the debit account and text, and the second is
                            ' the credit account and text. Both lines get the same amount, so the
                            ' pair balances. For example, MatGroup "A1/B2" gives a debit to A1 and
                            ' a credit to B2. When Remark has no "/", the credit line gets no text.
                            Dim Array() As Object

                            ' Split always returns at least one element, and a NULL MatGroup turns
                            ' into an empty string through ToString, so Array(0) can be read even
                            ' when no account is set.
                            Array = ds.Tables("Export").Rows(0).Item("MatGroup").ToString.Split("/")

                            'แบ่งว่างครั้งที่ 1
                            Dim Array1() As Object
                            ' Remark is split the same way, and its parts pair with MatGroup's
                            ' parts by position.
                            Array1 = ds.Tables("Export").Rows(0).Item("Remark").ToString.Split("/")

                            ' Example: MatGroup "A1/" splits into "A1" and "", so this test fails
                            ' and a single credit to A1 is written. Parts beyond the second are
                            ' ignored: "A1/B2/C3" posts only to A1 and B2.
                            If Array.Count > 1 AndAlso Array(1) <> "" Then
                                ' Only reached when there is text after the slash.
                                If Array(1) <> "" Then
                                    ws.Cell(1 + Count, 6).SetValue("" & Array(0))
                                    ws.Cell(1 + Count, 10).SetValue("" & Array1(0))
                                    ws.Cell(1 + Count, 13).SetValue(Val(ds.Tables("Export").Rows(0).Item("amount") & ""))
                                    ws.Cell(1 + Count, 14).SetValue("")
                                    ws.Cell(1 + Count, 15).SetValue(ds.Tables("Export").Rows(0).Item("Cmb2NameT"))
                                    ws.Cell(1 + Count, 16).SetValue("GENJNL")
                                    ws.Cell(1 + Count, 17).SetValue("PAYROLL")
                                    ws.Cell(1 + Count, 18).SetValue("Purchase")
                                    ws.Cell(1 + Count, 19).SetValue("DOMESTIC")
                                    ws.Cell(1 + Count, 20).SetValue("GL")
                                    'แบ่งว่างครั้งที่ 2
                                    Count = Count + 1
                                    ' Moves to a fresh sheet row with the next line number, so the
                                    ' credit half does not overwrite the debit half written just
                                    ' above.
                                    n = n + 1

                                    ws.Cell(1 + Count, 1).SetValue("GENERAL")
                                    ws.Cell(1 + Count, 2).SetValue("" & n)
                                    ws.Cell(1 + Count, 3).SetValue("" & Format(calenPayDate.Value, "dd/MM/yyyy"))
                                    ws.Cell(1 + Count, 4).SetValue("" & Format(calenPayDate.Value, "dd/MM/yyyy"))
                                    ws.Cell(1 + Count, 5).SetValue("G/L Account")
                                    ws.Cell(1 + Count, 7).SetValue("Payment")
                                    ws.Cell(1 + Count, 8).SetValue("")
                                    ws.Cell(1 + Count, 9).SetValue("")
                                    ws.Cell(1 + Count, 11).SetValue("Bank")
                                    ws.Cell(1 + Count, 12).SetValue("SCBCA001")
                                    ws.Cell(1 + Count, 6).SetValue("" & Array(1))
                                    ws.Cell(1 + Count, 10).SetValue("" & If(Array1.Length > 1, Array1(1), ""))
                                    ws.Cell(1 + Count, 13).SetValue("")
                                    ws.Cell(1 + Count, 14).SetValue(Val(ds.Tables("Export").Rows(0).Item("amount") & ""))
                                    ws.Cell(1 + Count, 15).SetValue(ds.Tables("Export").Rows(0).Item("Cmb2NameT"))
                                    ws.Cell(1 + Count, 16).SetValue("GENJNL")
                                    ws.Cell(1 + Count, 17).SetValue("PAYROLL")
                                    ws.Cell(1 + Count, 18).SetValue("Purchase")
                                    ws.Cell(1 + Count, 19).SetValue("DOMESTIC")
                                    ws.Cell(1 + Count, 20).SetValue("GL")
                                End If

                            Else
                                ' A MatGroup with no slash, or nothing after it, is posted as a
                                ' single credit line to the part before any slash.
                                ws.Cell(1 + Count, 6).SetValue("" & Array(0))
                                ws.Cell(1 + Count, 10).SetValue("" & ds.Tables("Export").Rows(0).Item("Remark"))
                                ws.Cell(1 + Count, 13).SetValue("")
                                ws.Cell(1 + Count, 14).SetValue(Val(ds.Tables("Export").Rows(0).Item("amount") & ""))
                                ws.Cell(1 + Count, 15).SetValue(ds.Tables("Export").Rows(0).Item("Cmb2NameT"))
                                ws.Cell(1 + Count, 16).SetValue("GENJNL")
                                ws.Cell(1 + Count, 17).SetValue("PAYROLL")
                                ws.Cell(1 + Count, 18).SetValue("Purchase")
                                ws.Cell(1 + Count, 19).SetValue("DOMESTIC")
                                ws.Cell(1 + Count, 20).SetValue("GL")
                            End If

                        Else
                            ' Reached for income type E, or any other type that is not A or Z. The
                            ' amount goes to the credit column against the MatGroup account, and
                            ' the debit column is left blank.
                            ws.Cell(1 + Count, 6).SetValue("" & ds.Tables("Export").Rows(0).Item("MatGroup"))
                            ws.Cell(1 + Count, 10).SetValue("" & ds.Tables("Export").Rows(0).Item("Remark"))
                            ws.Cell(1 + Count, 13).SetValue("")
                            ws.Cell(1 + Count, 14).SetValue(Val(ds.Tables("Export").Rows(0).Item("amount") & ""))
                            ws.Cell(1 + Count, 15).SetValue(ds.Tables("Export").Rows(0).Item("Cmb2NameT"))
                            ws.Cell(1 + Count, 16).SetValue("GENJNL")
                            ws.Cell(1 + Count, 17).SetValue("PAYROLL")
                            ws.Cell(1 + Count, 18).SetValue("Purchase")
                            ws.Cell(1 + Count, 19).SetValue("DOMESTIC")
                            ws.Cell(1 + Count, 20).SetValue("GL")
                        End If

                    End If
                End If
            Next

            ' DoEvents lets the form repaint and handle input between groups, since the whole
            ' export runs on the UI thread.
            System.Windows.Forms.Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' The bar value is the share of finished groups as a whole percentage: 3 of 8
                ' groups gives Int(37.5) = 37. PgBar(0) is at least 1 here, because the loop body
                ' only runs when rows exist.
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next
        XtraProgressBar1.Visible = False
        Dim DD As String
        ' The file name joins the position text box with today's date as yyyyMMdd. A second export
        ' on the same day with the same text therefore targets the same file name.
        DD = txtPosition.Text & Format(Now.Date, "yyyyMMdd") & ".xlsx"
        Dim filePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        ' The file is saved on the user's desktop.
        pExcel.SaveAs(Path.Combine(filePath, DD))
        ' The message shows only the file name, not the folder it was saved to.
        MessageBox.Show("Export" & " :" & DD, "Export File", MessageBoxButtons.OK)
    End Sub
End Class
