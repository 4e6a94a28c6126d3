' Builds a payroll journal export from summed payments: for every pair of a PNM_CMB3 row and a
' cost center code it runs one header query, then one detail query per income group, and writes
' matching pipe-delimited lines to a UTF-8 text file and rows to a ClosedXML worksheet. Lookup
' tables are loaded into the shared DataSet ds first, and the detail lines read their account from
' the Acc_Code table by Account_2. The text writer is closed in a Finally before the workbook is
' saved under the startup folder's tmpExcel directory and opened. Option Compare Text makes string
' comparisons such as the Select Case on cost center codes and the "PY01" checks case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math
Imports System.IO
Imports System.Text
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports ClosedXML.Excel
Imports System.Data.OleDb

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


#Region "Selnevo"

    ''' <summary>
    ''' Writes the text file and the worksheet together, so each header (H) or detail (D) line in
    ''' the file matches one worksheet row, with its fields in the same order as the worksheet
    ''' columns.
    ''' </summary>
    Sub elvivik_BK()
        ' The workbook is only built in memory here and is written to disk after the main loop has
        ' finished.
        Dim wb As New XLWorkbook
        Dim ws As IXLWorksheet = wb.Worksheets.Add("sheet1")
        Dim A As String
        Dim Line As String
        Dim give As String
        Dim PostKey As String
        Dim i As Integer
        Dim strMessage As String
        ' Row and Col are form-level fields; this method itself places cells through the counter
        ' i.
        Row = 1
        Col = 1
        ' Row 1 titles the columns of H records and row 2 titles the columns of D records, so the
        ' 11 columns mean different things depending on the record type.
        ws.Cell(1, 1).SetValue("Record Type")
        ws.Cell(1, 2).SetValue("Pattern")
        ws.Cell(1, 3).SetValue("Document Type")
        ws.Cell(1, 4).SetValue("Document Date")
        ws.Cell(1, 5).SetValue("Posting Date")
        ws.Cell(1, 6).SetValue("Document Header Text")
        ws.Cell(1, 7).SetValue("Reference")
        ws.Cell(1, 8).SetValue("Company Code")
        ws.Cell(1, 9).SetValue("Business Place")
        ws.Cell(1, 10).SetValue("ผลรวมจากยอด Dr.")
        ws.Cell(1, 11).SetValue("ผลรวมจากยอด Cr.")
        ws.Cell(2, 1).SetValue("Record Type")
        ws.Cell(2, 2).SetValue("Posting Key")
        ws.Cell(2, 3).SetValue("Account (Customer)")
        ws.Cell(2, 4).SetValue("Special GL")
        ws.Cell(2, 5).SetValue("Amount")
        ws.Cell(2, 6).SetValue("Base Amount")
        ws.Cell(2, 7).SetValue("Tax code")
        ws.Cell(2, 8).SetValue("BaseLine Date")
        ws.Cell(2, 9).SetValue("Assignment")
        ws.Cell(2, 10).SetValue("Text")
        ws.Cell(2, 11).SetValue("Cost Center")

        Dim strvalue As String
        Dim YearMonth As String
        Dim obj As Object
        Dim s() As String

        Dim StCode As String
        Dim MatGroup As String

        ' Three filter modes. If a second month is given, the filter is a range on the string
        ' PayYear + PayMonth, e.g. year 2024 and months 1 and 3 give '202401' to '202403'.
        ' Two-digit padding keeps the string comparison in month order. Otherwise a checked
        ' chkmonth filters on one month and year, and an unchecked one filters on period, month
        ' and year.
        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Replace(Trim(mccMonth.Value & "").PadLeft(2, "0"), "'", "''") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Replace(Trim(MccMonth2.Value & "").PadLeft(2, "0"), "'", "''") & "' "
        Else
            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" & Replace(Trim(mccMonth.Value & "").PadLeft(2, "0"), "'", "''") & "' " & " and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            Else
                TmpYMP = " and PRT_Payment.PayPeriod='" & Replace(Trim(ccmPeriod.Text & "").PadLeft(2, "0"), "'", "''") & "' " & "  and PRT_Payment.PayMonth='" & Replace(Trim(mccMonth.Value & "").PadLeft(2, "0"), "'", "''") & "' " & " and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
            End If
        End If

        ' Wh is an extra condition from _Wh() that is appended to every query below.
        Wh = _Wh()

        i = 0
        Dim colNo As Integer = 0
        Dim cht As Integer = 0
        Dim QueryAcc As String
        Dim AccName, YMP, Department, namechk As String
        Dim PathSave As String
        Dim IsCheckCom As Boolean
        Dim inc As Object
        Dim PathS As String

        ' The output path comes straight from txtPayer. Append is False, so an existing file is
        ' overwritten.
        PathSave = Trim(txtPayer.Text & "")

        Dim Sr As IO.StreamWriter
        Sr = New IO.StreamWriter(PathSave, False, System.Text.Encoding.UTF8)
        ' The Finally closes the writer even when a query throws. The exception still propagates,
        ' so in that case the workbook is never saved.
        Try

        Dim usCulture As CultureInfo = New CultureInfo("th-TH")
        Dim PaymentDate As Date = Convert.ToDateTime(calenPayDate.Value, usCulture)

        ' The cost center codes of the company, excluding '-', drive the inner loop. The empty
        ' Catch covers the first run, when the named table does not yet exist in ds and the lookup
        ' returns Nothing.
        sqlStr = "select * from PRM_CostCenterCode where CostCenterCode <> '-' and ID_Company = " & CompanyID
        Try
            ds.Tables("CostCenterCode").Clear()
        Catch ex As Exception

        End Try
        Dim daCost = New Mydata(adoConn)
        daCost.GetDataset(ds, sqlStr, "CostCenterCode")
        ' Active account-mapping rows for the company. Each detail line later picks its account
        ' columns from the row whose Account_2 matches.
        sqlStr = "select * from PRM_DetailPaymentUttc where Status = 'True' and ID_Company = " & CompanyID
        Try
            ds.Tables("Acc_Code").Clear()
        Catch ex As Exception

        End Try
        Dim daAcc = New Mydata(adoConn)
        daAcc.GetDataset(ds, sqlStr, "Acc_Code")

        ' All Cmb3 rows, with no company filter, drive the outer loop.
        sqlStr = "select * from PNM_CMB3 "
        Try
            ds.Tables("PNM_CMB3").Clear()
        Catch ex As Exception

        End Try
        Dim daCMB3 = New Mydata(adoConn)
        daCMB3.GetDataset(ds, sqlStr, "PNM_CMB3")

        ' The progress total is one step per pair, e.g. 3 Cmb3 rows × 4 cost centers = 12 steps.
        PgBar(0) = (ds.Tables("PNM_CMB3").Rows.Count * ds.Tables("CostCenterCode").Rows.Count)
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        ' Data starts at row 3, below the two title rows.
        i = 3

        namechk = ""
        YMP = ""
        Department = ""
        Dim amount As Double = 0.0
        For Each rowCMB As DataRow In ds.Tables("PNM_CMB3").Rows
            For Each rowCost As DataRow In ds.Tables("CostCenterCode").Rows
                ' The header amount is the sum of Amount × IncomeTypeNum for income 'A0' only, so
                ' IncomeTypeNum sets the sign of each payment. Cost center codes are joined
                ' through Cmb2ID, not CostCenterID.
                sqlStr = "  SELECT  PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount, PRM_DetailPaymentUttc.Account_2 "
                sqlStr = sqlStr & " FROM PRT_DataPay "
                sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr = sqlStr & " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
                sqlStr = sqlStr & " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
                sqlStr = sqlStr & " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
                sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID  = PRM_CostCenterCode.Cmb2ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto  "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                sqlStr = sqlStr & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                sqlStr = sqlStr & " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                ' Both ID_Company conditions tie the income configuration and the account mapping
                ' to the current company. GroupOrderby(1) adds its fragment inside the Where
                ' clause.
                sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID _
                & " and  PRM_DetailPaymentUttc.ID_Company = " & CompanyID & GroupOrderby(1)
                sqlStr = sqlStr & " and incometype in('A','E','Z')  and amount <> 0 and PR_ConfigIncome.incomeauto in ('A0') "

                ' Single quotes are doubled so the Cmb3 code and the description stay one SQL
                ' literal.
                sqlStr += " and PNM_CMB3.Cmb3Code ='" & Replace(rowCMB("Cmb3Code") & "", "'", "''") & "' "
                sqlStr += " and PRM_CostCenterCode.Description ='" & Replace(rowCost("description") & "", "'", "''") & "'  and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentUttc.Status = 'True' "

                sqlStr = sqlStr & " group by PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description , PRM_DetailPaymentUttc.Account_2 "
                sqlStr = sqlStr & " order by PRM_CostCenterCode.CostCenterCode "
                Try
                    ds.Tables("ExportNet").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "ExportNet")
                ' A pair with no 'A0' sum writes neither a header nor details, but it still
                ' advances the progress count.
                If ds.Tables("ExportNet").Rows.Count = 0 Then

                Else
                    ' The document header text is the pay date as MMyyyy, the first two characters
                    ' of CompanyCode and the Cmb3 code. For example, on a Gregorian calendar,
                    ' January 2024 with "AB12" and "PY01" gives "012024-AB-PY01".
                    lblThai.Text = Format(calenPayDate.Value, "MMyyyy") & "-" & Mid(CompanyCode, 1, 2) & "-" & rowCMB("Cmb3Code")

                    ' The pay date fills both the document and posting dates. Business place is
                    ' fixed at 0001, and the first ExportNet row's amount fills both the Dr and Cr
                    ' totals.
                    Line = "H|P1|XA|" & Format(calenPayDate.Value, "ddMMyyyy") & "|" & Format(calenPayDate.Value, "ddMMyyyy") & "|" & lblThai.Text & "|" & rowCost("Description") & "|" & CompanyCode & "|0001|" & ds.Tables("ExportNet").Rows(0).Item("amount") & "|" & ds.Tables("ExportNet").Rows(0).Item("amount")

                    Sr.WriteLine(Line)

                    ws.Cell(i, 1).SetValue("H")
                    ws.Cell(i, 2).SetValue("P1")
                    ws.Cell(i, 3).SetValue("XA")
                    ws.Cell(i, 4).SetValue(Format(calenPayDate.Value, "ddMMyyyy"))
                    ws.Cell(i, 5).SetValue(Format(calenPayDate.Value, "ddMMyyyy"))
                    ws.Cell(i, 6).SetValue(lblThai.Text)
                    ws.Cell(i, 7).SetValue(rowCost("Description"))
                    ws.Cell(i, 8).SetValue(CompanyCode)
                    ws.Cell(i, 9).SetValue("0001")
                    ws.Cell(i, 10).SetValue(ds.Tables("ExportNet").Rows(0).Item("amount"))
                    ws.Cell(i, 11).SetValue(ds.Tables("ExportNet").Rows(0).Item("amount"))

                    i = i + 1
                    ' incomenot and captionListT are read from index 1 up to IncomeList.Count, so
                    ' they must hold at least that many entries. Each incomenot entry is one
                    ' income group queried separately.
                    For K = 1 To IncomeList.Count

                        inc = incomenot(K)
                        sqlStr = "  SELECT  PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount, PRM_DetailPaymentUttc.Account_2 "
                        sqlStr = sqlStr & " FROM PRT_DataPay "
                        sqlStr = sqlStr & " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                        sqlStr = sqlStr & " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
                        sqlStr = sqlStr & " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
                        sqlStr = sqlStr & " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PRM_DetailPaymentUttc ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentUttc.IncomeAuto  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                        sqlStr = sqlStr & " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                        sqlStr = sqlStr & " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID _
                        & " and  PRM_DetailPaymentUttc.ID_Company = " & CompanyID & GroupOrderby(1)

                        ' inc is placed verbatim inside IN (...), so it must already be a list of
                        ' quoted income codes.
                        sqlStr += " and incometype in('A','E','Z')  and amount <> 0 and PR_ConfigIncome.incomeauto in (" & inc & ") "

                        sqlStr += " and PNM_CMB3.Cmb3Code ='" & Replace(rowCMB("Cmb3Code") & "", "'", "''") & "' "
                        sqlStr += " and PRM_CostCenterCode.Description ='" & Replace(rowCost("Description") & "", "'", "''") & "'  and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentUttc.Status = 'True'  "
                        sqlStr = sqlStr & " group by PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description , PRM_DetailPaymentUttc.Account_2 "
                        sqlStr = sqlStr & " order by PRM_CostCenterCode.CostCenterCode "
                        Try
                            ds.Tables("Export").Clear()
                        Catch ex As Exception
                        End Try
                        da.GetDataset(ds, sqlStr, "Export")

                        obj = captionListT(K) & ""

                        If ds.Tables("Export").Rows.Count = 0 Then

                        Else

                            ' Each Account_2 group returned for this income group becomes one D
                            ' line.
                            For Each rowExport In ds.Tables("Export").Rows

                                ws.Cell(i, 1).SetValue("D")

                                ' The sign of the sum picks the posting key. A negative sum such
                                ' as -1500 gives key 50 and amount 1500, while zero or a positive
                                ' sum gives key 40. Val of an empty value gives 0.
                                If Val(rowExport("amount") & "") < 0 Then
                                    PostKey = "50"
                                    amount = Val(rowExport("amount") & "") * -1
                                    ws.Cell(i, 2).SetValue(PostKey)
                                Else
                                    PostKey = "40"
                                    amount = Val(rowExport("amount") & "")
                                    ws.Cell(i, 2).SetValue(PostKey)
                                End If

                                ' Only the first matching mapping row, rowA(0), is read for the
                                ' account columns below.
                                Dim rowA As DataRow() = ds.Tables("Acc_Code").Select(" Account_2= '" & rowExport("Account_2") & "'")

                                ' The account column depends on the cost center code and the key.
                                ' OFF reads Remark for key 50 and MatGroup for key 40, Direct
                                ' reads CodeFunds and CC_SeparationCode, and Indirect reads
                                ' Account_1 and NameFunds. Any other code leaves AccName as it
                                ' was.
                                Select Case rowExport("CostCenterCode")
                                    Case "OFF"
                                        If PostKey = "50" Then
                                            ' A value such as "A/B" gives "A" for Cmb3 code PY01
                                            ' and "B" for any other code. IndexOf > 0 means a
                                            ' value starting with "/" is used whole, unsplit.
                                            If Trim(rowA(0).Item("Remark")).IndexOf("/") > 0 Then
                                                s = Trim(rowA(0).Item("Remark")).Split("/")
                                                If rowCMB("Cmb3Code") = "PY01" Then
                                                    AccName = s(0)
                                                Else
                                                    AccName = s(1)
                                                End If
                                            Else
                                                AccName = rowA(0).Item("Remark")
                                            End If
                                        Else
                                            ' Same slash rule for key 40, using MatGroup.
                                            If Trim(rowA(0).Item("MatGroup")).IndexOf("/") > 0 Then
                                                s = Trim(rowA(0).Item("MatGroup")).Split("/")
                                                If rowCMB("Cmb3Code") = "PY01" Then
                                                    AccName = s(0)
                                                Else
                                                    AccName = s(1)
                                                End If
                                            Else
                                                AccName = rowA(0).Item("MatGroup")
                                            End If
                                        End If
                                    ' Direct follows the same slash rule, using CodeFunds for key
                                    ' 50 and CC_SeparationCode for key 40.
                                    Case "Direct"
                                        If PostKey = "50" Then
                                            If Trim(rowA(0).Item("CodeFunds")).IndexOf("/") > 0 Then
                                                s = Trim(rowA(0).Item("CodeFunds")).Split("/")
                                                If rowCMB("Cmb3Code") = "PY01" Then
                                                    AccName = s(0)
                                                Else
                                                    AccName = s(1)
                                                End If
                                            Else
                                                AccName = rowA(0).Item("CodeFunds")
                                            End If
                                        Else
                                            If Trim(rowA(0).Item("CC_SeparationCode")).IndexOf("/") > 0 Then
                                                s = Trim(rowA(0).Item("CC_SeparationCode")).Split("/")
                                                If rowCMB("Cmb3Code") = "PY01" Then
                                                    AccName = s(0)
                                                Else
                                                    AccName = s(1)
                                                End If
                                            Else
                                                AccName = rowA(0).Item("CC_SeparationCode")
                                            End If
                                        End If
                                    ' Indirect follows the same slash rule, using Account_1 for
                                    ' key 50 and NameFunds for key 40.
                                    Case "Indirect"
                                        If PostKey = "50" Then
                                            If Trim(rowA(0).Item("Account_1")).IndexOf("/") > 0 Then
                                                s = Trim(rowA(0).Item("Account_1")).Split("/")
                                                If rowCMB("Cmb3Code") = "PY01" Then
                                                    AccName = s(0)
                                                Else
                                                    AccName = s(1)
                                                End If
                                            Else
                                                AccName = rowA(0).Item("Account_1")
                                            End If
                                        Else
                                            If Trim(rowA(0).Item("NameFunds")).IndexOf("/") > 0 Then
                                                s = Trim(rowA(0).Item("NameFunds")).Split("/")
                                                If rowCMB("Cmb3Code") = "PY01" Then
                                                    AccName = s(0)
                                                Else
                                                    AccName = s(1)
                                                End If
                                            Else
                                                AccName = rowA(0).Item("NameFunds")
                                            End If
                                        End If
                                End Select

                                ' Column 3 holds the account, column 5 the unsigned amount and
                                ' column 7 the fixed tax code NV. Columns 9 and 11 both hold the
                                ' cost center description, and the other columns stay empty.
                                ws.Cell(i, 3).SetValue(AccName)
                                ws.Cell(i, 4).SetValue("")
                                ws.Cell(i, 5).SetValue(amount)
                                ws.Cell(i, 6).SetValue("")
                                ws.Cell(i, 7).SetValue("NV")
                                ws.Cell(i, 8).SetValue("")
                                ws.Cell(i, 9).SetValue(rowCost("Description"))
                                ws.Cell(i, 10).SetValue("")
                                ws.Cell(i, 11).SetValue(rowCost("Description"))
                                i = i + 1

                                ' Empty fields are kept as adjacent pipes, so every D line has the
                                ' same 11 positions as the worksheet row.
                                give = "D|" & PostKey & "|" & AccName & "||" & amount & "||NV||" & rowCost("Description") & "||" & rowCost("Description")
                                Sr.WriteLine(give)
                            Next

                        End If
                    Next

                End If
                ' DoEvents lets the form repaint the progress bar during the long nested loop.
                Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                ' BarValue is the completed percentage truncated by Int, e.g. 6 of 12 pairs gives
                ' 50. No further update happens once BarValue reaches BarMax.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next
        Next

        Finally
            ' Closing the writer flushes the buffered lines to the text file.
            Sr.Close()
        End Try
        XtraProgressBar1.Visible = False
        Dim tmp As String
        Dim PathExcel As String

        ' The workbook name carries the current time as HHmmss, e.g. TmpData143005.xlsx.
        PathExcel = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"


        PathS = ""
        PathS = Application.StartupPath

        Try
            ' MkDir throws when the folder already exists, and that case is ignored.
            MkDir(PathS & "\tmpExcel")
        Catch ex As Exception

        End Try

        Try
            ' Earlier .xlsx files in tmpExcel are removed before saving. Files that cannot be
            ' deleted are skipped silently.
            Dim arrPath() As String = Directory.GetFiles(PathS & "\tmpExcel", "*.xlsx")
            For Each path As String In arrPath
                Try
                    File.Delete(path)
                Catch ex As Exception

                End Try
            Next

            wb.SaveAs(PathS & "\tmpExcel\" & PathExcel)
        Catch ex As Exception
            ' A failure to list or save is reported through Err.Description, and execution
            ' continues to the open step.
            MsgBox(Err.Description)
        End Try
        Try
            ' Opens the saved workbook with the application associated with .xlsx. Any failure
            ' here is ignored.
            Process.Start(PathS & "\tmpExcel\" & PathExcel)
        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class
