' Builds a pipe-delimited text file with one line per person in dsPersonCode who has rows in
' PRT_TmpTax91 and, when chkExcel2564 is ticked, a matching ClosedXML worksheet that is saved
' under the startup folder and opened. Per person, DataViews over the preloaded EmpTax, EmpTaxCPS
' and EmpTaxCom tables are filtered by PersonID, and a fresh PRT_TmpTax91 query fills dsTax91. The
' class-level fields EmpTax, EmpTaxCPS, EmpCode and TranNo are then set before PrepareDetailData
' runs, and Payment, IncomeCode and Tax91_61 are read after it. dsPersonCode, dsEmpTax,
' dsEmpTaxCPS and dsEmpTaxCom must already hold their tables, or the DataView constructors and the
' loop fail into the outer Catch. With Option Compare Text, string tests such as IncomeCode = "1"
' and Payment = "0.00" use text comparison rather than binary comparison.
Option Compare Text

Imports System.Data.SqlClient
Imports PayrollNet.ModulClass
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.EventArgs
Imports System.Object
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Text
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports PayrollNet.frmDiskTax
Imports ClosedXML.Excel


Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    Private Sub WritetoText2564_New(Tmpsql As String)
        ' The workbook is created even when no Excel output is requested; it is saved at the end
        ' only if one of the Excel checkboxes is ticked.
        Dim workbook = New ClosedXML.Excel.XLWorkbook
        Dim ws As Object = workbook.Worksheets.Add("sheet1")
        Dim FILE_NAME As StreamWriter = Nothing
        Try
            Dim nFileName, nFullFile As String
            ' Drive and file name are trimmed and joined with no separator, so txtDrive must end
            ' with a path separator: "C:\" plus "tax91.txt" gives "C:\tax91.txt".
            nFullFile = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            ' False overwrites any existing file, and Encoding.Default means the bytes of the Thai
            ' text depend on the runtime's default encoding.
            FILE_NAME = New StreamWriter(nFullFile, False, System.Text.Encoding.Default)

            ' The message only warns when the withholding agent's tax ID is not 13 characters
            ' after trimming; execution carries on and the file is still written.
            If Len(Trim(txtTaxIDCom.Text)) <> 13 Then
                MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ")

            End If
            ' TranNo counts the records actually written; it is reset here so a second export
            ' starts again from zero.
            TranNo = 0


            ' These three views are built once and re-filtered per person inside the loop, which
            ' avoids creating new views on every iteration.
            Dim dv As New DataView(dsEmpTax.Tables("EmpTax"))
            Dim dvTaxCPS As New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            Dim dvEmpTaxCom As New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))

            Dim S As Integer
            Dim m As Integer
            Dim n As Integer

            ' Row 1 holds column index labels and row 2 holds Thai captions for columns 1 to 64; m
            ' ends at 2, so the first data row written below is row 3.
            If chkExcel2564.Checked = True Then
                S = dsPersonCode.Tables("PersonCode").Rows.Count
                m = 1
                n = 70
                ws.Cell(1, 1).SetValue("")
                ws.Cell(1, 2).SetValue("0")
                ws.Cell(1, 3).SetValue("1")
                ws.Cell(1, 4).SetValue("2")
                ws.Cell(1, 5).SetValue("3")
                ws.Cell(1, 6).SetValue("4")
                ws.Cell(1, 7).SetValue("5")
                ws.Cell(1, 8).SetValue("6")
                ws.Cell(1, 9).SetValue("7")
                ws.Cell(1, 10).SetValue("8")
                ws.Cell(1, 11).SetValue("9")
                ws.Cell(1, 12).SetValue("10")
                ws.Cell(1, 13).SetValue("11")
                ws.Cell(1, 14).SetValue("12")
                ws.Cell(1, 15).SetValue("13")
                ws.Cell(1, 16).SetValue("14")
                ws.Cell(1, 17).SetValue("15")
                ws.Cell(1, 18).SetValue("16")
                ws.Cell(1, 19).SetValue("17")
                ws.Cell(1, 20).SetValue("18")
                ws.Cell(1, 21).SetValue("19")
                ws.Cell(1, 22).SetValue("20")
                ws.Cell(1, 23).SetValue("21")
                ws.Cell(1, 24).SetValue("22")
                ws.Cell(1, 25).SetValue("23")
                ws.Cell(1, 26).SetValue("24")
                ws.Cell(1, 27).SetValue("25")
                ws.Cell(1, 28).SetValue("26")
                ws.Cell(1, 29).SetValue("27")
                ws.Cell(1, 30).SetValue("28")
                ws.Cell(1, 31).SetValue("29")
                ws.Cell(1, 32).SetValue("30")
                ws.Cell(1, 33).SetValue("31")
                ws.Cell(1, 34).SetValue("32")
                ws.Cell(1, 35).SetValue("33")
                ws.Cell(1, 36).SetValue("34")
                ws.Cell(1, 37).SetValue("35")
                ws.Cell(1, 38).SetValue("36")
                ws.Cell(1, 39).SetValue("37")
                ws.Cell(1, 40).SetValue("38")
                ws.Cell(1, 41).SetValue("39")
                ws.Cell(1, 42).SetValue("40")
                ws.Cell(1, 43).SetValue("41")
                ws.Cell(1, 44).SetValue("42")
                ws.Cell(1, 45).SetValue("43")
                ws.Cell(1, 46).SetValue("44")
                ws.Cell(1, 47).SetValue("45")
                ws.Cell(1, 48).SetValue("46")
                ws.Cell(1, 49).SetValue("47")
                ws.Cell(1, 50).SetValue("48")
                ws.Cell(1, 51).SetValue("49")
                ws.Cell(1, 52).SetValue("50")
                ws.Cell(1, 53).SetValue("51")
                ws.Cell(1, 54).SetValue("52")
                ws.Cell(1, 55).SetValue("53")
                ws.Cell(1, 56).SetValue("54")
                ws.Cell(1, 57).SetValue("55")
                ws.Cell(1, 58).SetValue("56")
                ws.Cell(1, 59).SetValue("57")
                ws.Cell(1, 60).SetValue("58")
                ws.Cell(1, 61).SetValue("59")
                ws.Cell(1, 62).SetValue("60")
                ws.Cell(1, 63).SetValue("61")
                ws.Cell(1, 64).SetValue("62")

                ws.Cell(2, 1).SetValue("รหัสพนักงาน")
                ws.Cell(2, 2).SetValue("ลำดับที่")
                ws.Cell(2, 3).SetValue("เลขประชาชน")
                ws.Cell(2, 4).SetValue("คำนำหน้าชื่อ")
                ws.Cell(2, 5).SetValue("ชื่อ")
                ws.Cell(2, 6).SetValue("นามสกุล")
                ws.Cell(2, 7).SetValue("สถานะผู้มีเงินได้")
                ws.Cell(2, 8).SetValue("สถานภาพการสมรส")
                ws.Cell(2, 9).SetValue("เลขประจำตัวประชาชน คู่สมรส")
                ws.Cell(2, 10).SetValue("คำนำหน้าชื่อคู่สมรส")
                ws.Cell(2, 11).SetValue("ชื่อคู่สมรส")
                ws.Cell(2, 12).SetValue("นามสกุลคู่สมรส")
                ws.Cell(2, 13).SetValue("เงินได้พึงประเมิน(ก.1)")
                ws.Cell(2, 14).SetValue("เงินบริจาคเพื่อการศึกษา หักได้ 2เท่าของเงินที่จ่ายฯ (ก.8)")
                ws.Cell(2, 15).SetValue("หักเงินบริจาคฯ (ก.10)")
                ws.Cell(2, 16).SetValue("หักภาษีเงินได้หัก ณ ที่จ่าย(ก.15)")
                ws.Cell(2, 17).SetValue("หักภาษีที่ชำระภ.ง.ด.91กรณียื่นเพิ่มเติม")
                ws.Cell(2, 18).SetValue("รวมภาษีที่ต้องชำระ/ได้คืน")
                ws.Cell(2, 19).SetValue("เงินสะสมกองทุนสำรองเลี้ยงชีพlส่วนที่เกิน 10,000 บาท(ข.1)")
                ws.Cell(2, 20).SetValue("เงินสะสม กบข.(ข2)")
                ws.Cell(2, 21).SetValue("เงินทุนสะสมกองทุนสงเคราะห์ครู(ข.3)")
                ws.Cell(2, 22).SetValue("ค่าลดหย่อนคู่สมรส ค.2")
                ws.Cell(2, 23).SetValue("จำนวนบุตร ลดหย่อน 30,000 บาท")
                ws.Cell(2, 24).SetValue("เลขประจำตัวประชาชนบุตร1")
                ws.Cell(2, 25).SetValue("เลขประจำตัวประชาชนบุตร2")
                ws.Cell(2, 26).SetValue("เลขประจำตัวประชาชนบุตร3")
                ws.Cell(2, 27).SetValue("เลขประจำตัวประชาชนบุตร4")
                ws.Cell(2, 28).SetValue("เลขประจำตัวประชาชนบุตร5")
                ws.Cell(2, 29).SetValue("เลขประจำตัวประชาชนบุตร6")
                ws.Cell(2, 30).SetValue("เลขประจำตัวประชาชนบุตร7")
                ws.Cell(2, 31).SetValue("ค่าลดหยอนบุตร 30,000 บาท(ค.3.2)")
                ws.Cell(2, 32).SetValue("จำนวนบุตรลดหย่อน 60,000 บาท")
                ws.Cell(2, 33).SetValue("เลขประจำตัวประชาชนบุตร1")
                ws.Cell(2, 34).SetValue("เลขประจำตัวประชาชนบุตร2")
                ws.Cell(2, 35).SetValue("เลขประจำตัวประชาชนบุตร3")
                ws.Cell(2, 36).SetValue("เลขประจำตัวประชาชนบุตร4")
                ws.Cell(2, 37).SetValue("เลขประจำตัวประชาชนบุตร5")
                ws.Cell(2, 38).SetValue("ค่าลดหยอนบุตร 60,000 บาท(ค.3.2)")
                ws.Cell(2, 39).SetValue("ค่าลดหย่อนบิดาของผู้มีเงินได้(ค.4.1)")
                ws.Cell(2, 40).SetValue("เลขประจำตัวประชาชนบิดาผู้มีเงินได้")
                ws.Cell(2, 41).SetValue("ค่าลดหย่อนมารดาของผู้มีเงินได้(ค.4.2)")
                ws.Cell(2, 42).SetValue("เลขประจำตัวประชาชนมารดาผู้มีเงินได้")
                ws.Cell(2, 43).SetValue("ค่าลดหย่อนบิดาของคู่สมรส (ค4.3)")
                ws.Cell(2, 44).SetValue("เลขประจำตัวประชาชนบิดาคู่สมรส")
                ws.Cell(2, 45).SetValue("ค่าลดหย่อนมารดาของคู่สมรส(ค4.4)")
                ws.Cell(2, 46).SetValue("เลขประจำตัวประชาชนมารดาคู่สมรส")
                ws.Cell(2, 47).SetValue("เลขประจำตัวประชาชนเบี้ยประกันสุขภาพบิดาผู้มีเงินได้(6.2)")
                ws.Cell(2, 48).SetValue("เลขประจำตัวประชาชนเบี้ยประกันสุขภาพมารดาผู้มีเงินได้(6.3)")
                ws.Cell(2, 49).SetValue("ค่าเบี้ยประกันสุขภาพบิดามารดาผู้มีเงินได้ (ค6.1)")
                ws.Cell(2, 50).SetValue("เลขประจำตัวประชาชนเบี้ยประกันสุขภาพบิดาคู่สมรส(6.4)")
                ws.Cell(2, 51).SetValue("เลขประจำตัวประชาชนเบี้ยประกันสุขภาพมารดาคู่สมรส(6.5)")
                ws.Cell(2, 52).SetValue("ค่าเบี้ยประกันสุขภาพบิดามารดาของคู่สมรส(ค.6.1/1)")
                ws.Cell(2, 53).SetValue("เบี้ยประกันชีวิตผู้มีเงินได้(ค.7)")
                ws.Cell(2, 54).SetValue("เบี้ยประกันสุขภาพผู้มีเงินได้")
                ws.Cell(2, 55).SetValue("เบี้ยประกันชีวิตแบบบำนาญ(ค.7.1)")
                ws.Cell(2, 56).SetValue("เบี้ยประกันชีวิตคู่สมรส(ค.7.2)")
                ws.Cell(2, 57).SetValue("เงินสะสมกองทุนสำรองเลี้ยงชีพส่วนที่ไม่เกิน 10,000 บาท(ค.8)")
                ws.Cell(2, 58).SetValue("ค่าซื้อหน่วยลงทุนในกองทุนรวมเพื่อการเลี้ยงชีพ(ค.10)")
                ws.Cell(2, 59).SetValue("ค่าซื้อหน่วยลงทุนในกองทุนรวมเพื่อการออม SSF(ค.11)")
                ws.Cell(2, 60).SetValue("ดอกเบี้ยเงินกู้ยืมฯ(ค.13)")
                ws.Cell(2, 61).SetValue("เงินสมทบกองทุนประกันสังคม(ค.15)")
                ws.Cell(2, 62).SetValue("เงินสมทบกองทุนประกันสังคมคู่สมรส(ค.15)")
                ws.Cell(2, 63).SetValue("ค่าฝากครรภ์และค่าคลอดบุตร(ค.18)")
                ws.Cell(2, 64).SetValue("รวมค่าลดหย่อน(ก.6)")

                ' m is the last worksheet row used; it is incremented before each data row is
                ' written.
                m = 2
                n = 63

            End If

            ' Each PersonCode row drives one possible output line; people without PRT_TmpTax91
            ' rows produce nothing.
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows

                ' Called at the start of each person, before any of that person's data is loaded
                ' into the shared fields.
                ClearTax91_61()

                ' RowFilter takes the raw PersonID, so a PersonID of 17 yields "PersonID = 17 ",
                ' which is a numeric comparison in the DataView expression syntax.
                dv.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "

                EmpCode = drWrite("PersonCode") & ""

                ' Val forces a numeric literal into the SQL, so a non-numeric PersonID becomes 0
                ' rather than breaking the statement text.
                sqlStr = " SELECT    * " & _
                           "       FROM PRT_TmpTax91   " & _
                           "        Where PersonID = " & Val(drWrite("PersonID") & "") & "    "

                ' On the first pass dsTax91 may not yet contain a "Tax91" table, so the failed
                ' Clear is ignored and GetDataset fills it below.
                Try
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception

                End Try
                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")

                ' A new view is assigned to the shared dvTax91 for every person, so any other
                ' member reading dvTax91 sees only the current person's rows.
                dvTax91 = New DataView(dsTax91.Tables("Tax91"))

                dvTax91.RowFilter = "PersonID = " & drWrite("PersonID") & "  "

                If dvTax91.Count > 0 Then

                    ' The counter is raised before the IncomeCode test so that the decrement
                    ' further down can undo it for a skipped person.
                    TranNo = TranNo + 1
                    ' Only the first matching row's SumTax is used; with no match the value is
                    ' zero.
                    If dv.Count > 0 Then
                        EmpTax = 0
                        EmpTax = dv.Item(0).Row.Item("SumTax")
                    Else
                        EmpTax = 0
                    End If

                    If dvTaxCPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = dvTaxCPS.Item(0).Row.Item("SumTax")
                    Else
                        EmpTaxCPS = 0
                    End If

                    ' Runs after EmpCode, EmpTax and EmpTaxCPS are set for this person, and before
                    ' Payment, IncomeCode and Tax91_61 are read below.
                    PrepareDetailData()

                    ' And evaluates both sides, but the row access only happens inside the block
                    ' after Count > 0 is known. Example: Payment "100.00" plus a SumTax of 50
                    ' gives "150.00".
                    If dvEmpTaxCom.Count > 0 And IncomeCode = "1" Then
                        Payment = Format(Val(Payment) + dvEmpTaxCom.Item(0).Row.Item("SumTax"), "#0.00")
                    End If

                    ' With IncomeCode "3" and Payment formatted exactly as "0.00", the line is not
                    ' written and TranNo returns to its earlier value, so record numbering has no
                    ' gaps.
                    If IncomeCode = "3" And Payment = "0.00" Then
                        TranNo = TranNo - 1
                    Else
                        Dim strcolumn As String = ""
                        Dim columnType As String
                        Dim nStr As String = ""
                        nStr = ""

                        If Tax91_61(60) >= Tax91_61(15) Then
                            columnType = 0
                        Else
                            columnType = 1
                        End If

                        ' The line starts with the fixed prefix "00 |" and then lists Tax91_61
                        ' elements in the order shown, not in index order. Literal "0|0|" inserts
                        ' two constant zero fields, and runs of "|" insert empty fields. Elements
                        ' 65 and 66 are joined with no separator into a single field. Any change
                        ' to this order shifts every later field in the file.
                        strcolumn = "00 |" & Tax91_61(1) & "|" & _
                                            Tax91_61(2) & "|" & _
                                            Tax91_61(3) & "|" & _
                                            Tax91_61(4) & "|" & _
                                            Tax91_61(5) & "|" & _
                                            Tax91_61(6) & "|" & _
                                            Tax91_61(7) & "|" & _
                                            Tax91_61(8) & "|" & _
                                            Tax91_61(9) & "|" & _
                                            Tax91_61(10) & "|" & _
                                            Tax91_61(11) & "|" & _
                                            Tax91_61(59) & "|" & _
                                            Tax91_61(14) & "|" & _
                                            Tax91_61(15) & "|" & _
                                            Tax91_61(63) & "|" & _
                                            Tax91_61(18) & "|" & _
                                            Tax91_61(19) & "|0|0|" & _
                                            Tax91_61(22) & "|" & _
                                            Tax91_61(28) & "|" & _
                                            Tax91_61(29) & "|" & _
                                            Tax91_61(30) & "|" & _
                                            Tax91_61(31) & "|||||" & _
                                            Tax91_61(32) & "|" & _
                                            Tax91_61(23) & "|" & _
                                            Tax91_61(24) & "|" & _
                                            Tax91_61(25) & "|" & _
                                            Tax91_61(26) & "|||" & _
                                            Tax91_61(27) & "|" & _
                                            Tax91_61(33) & "|" & _
                                            Tax91_61(34) & "|" & _
                                            Tax91_61(35) & "|" & _
                                            Tax91_61(36) & "|" & _
                                            Tax91_61(37) & "|" & _
                                            Tax91_61(38) & "|" & _
                                            Tax91_61(39) & "|" & _
                                            Tax91_61(40) & "|" & _
                                            Tax91_61(41) & "|" & _
                                            Tax91_61(42) & "|" & _
                                            Tax91_61(43) & "|" & _
                                            Tax91_61(44) & "|" & _
                                            Tax91_61(45) & "|" & _
                                            Tax91_61(46) & "|" & _
                                            Tax91_61(47) & "|" & _
                                            Tax91_61(64) & "|" & _
                                            Tax91_61(48) & "|" & _
                                            Tax91_61(49) & "|" & _
                                            Tax91_61(50) & "|" & _
                                            Tax91_61(51) & "|" & _
                                            Tax91_61(52) & "|" & _
                                            Tax91_61(53) & "|" & _
                                            Tax91_61(54) & "||" & _
                                            Tax91_61(65) & Tax91_61(66) & "|" & _
                                            Tax91_61(56)

                        nStr = strcolumn
                        FILE_NAME.WriteLine(nStr)
                        ' n is the worksheet column counter; resetting it to 0 makes the first
                        ' increment in the Excel loop land on column 1.
                        n = 0
                        m = m + 1


                        '----- Excel

                        If chkExcel2564.Checked = True Then
                            ' Runs before the Excel loop because the loop reads Tax91E_61 at
                            ' indexes 1 to 73.
                            ExportExcel2564()
                            Dim C As Integer = 1
                            ' n and C advance together, so each column n equals C: C = 1 writes
                            ' column 1 and C = 73 writes column 73, beyond the 64 header columns.
                            Do While C <= 73
                                n = n + 1
                                Select Case C
                                    Case 1
                                        ws.Cell(m, n).SetValue(EmpCode)
                                    ' Column 40 is left blank when element 39 of Tax91E_61 is
                                    ' zero, and column 42 in the same way when element 41 is zero;
                                    ' otherwise the element's own value is written.
                                    Case 40
                                        If Tax91E_61(39) = 0 Then
                                            ws.Cell(m, n).SetValue("")
                                        Else
                                            ws.Cell(m, n).SetValue("" & Tax91E_61(C))
                                        End If
                                    Case 42
                                        If Tax91E_61(41) = 0 Then
                                            ws.Cell(m, n).SetValue("")
                                        Else
                                            ws.Cell(m, n).SetValue("" & Tax91E_61(C))
                                        End If
                                    Case 16
                                        ' Column 16 is normalised to two decimals, so "1234.5"
                                        ' becomes "1234.50" and a blank or non-numeric value
                                        ' becomes "0.00".
                                        ws.Cell(m, n).SetValue("" & Format(Val("" & Tax91E_61(C) & ""), "#0.00"))
                                    Case Else
                                        ' Other columns are written as trimmed strings, so numbers
                                        ' land in the sheet as text values.
                                        ws.Cell(m, n).SetValue("" & Trim("" & Tax91E_61(C) & ""))
                                End Select
                                C = C + 1
                            Loop

                        End If

                    End If
                End If

            Next

            ' The text file is closed before the Excel step, so it is complete on disk even if
            ' saving or opening the workbook fails.
            FILE_NAME.Close()

            ' The workbook is saved when either checkbox is ticked, but data rows are only added
            ' to it when chkExcel2564 is ticked.
            If chkExcel2561.Checked Or chkExcel2564.Checked Then
                XtraProgressBar1.Visible = False
                Dim TmpFileName, mstr, mPath As String
                ' The name uses the time of day, for example "TmpData140509.xlsx" at 14:05:09, so
                ' repeated exports on one day rarely collide.
                TmpFileName = "TmpData" & DateTime.Now.ToString("HHmmss") & ".xlsx"

                mPath = ""
                mPath = Application.StartupPath

                Try
                    ' MkDir throws when the folder already exists, so the error is ignored and the
                    ' existing folder is reused.
                    MkDir(mPath & "\tmpExcel")
                Catch ex As Exception

                End Try
                ' All earlier .xlsx files in tmpExcel are removed first; a file that cannot be
                ' deleted, such as one still open, is skipped silently.
                Dim mfile As String() = Directory.GetFiles(mPath & "\tmpExcel", "*.xlsx")

                For Each line As String In mfile
                    Try
                        File.Delete(line)
                    Catch ex As Exception

                    End Try

                Next

                workbook.SaveAs(mPath & "\tmpExcel\" & TmpFileName)

                Try
                    ' Opens the saved workbook with the program associated with .xlsx; if none can
                    ' be started the error is ignored and the file stays on disk.
                    System.Diagnostics.Process.Start(mPath & "\tmpExcel\" & TmpFileName)
                Catch ex As Exception

                End Try
            End If
            MsgBox("บันทึกเรียบร้อย")
        Catch ex As Exception
            ' Closing here releases the file handle when an error stops the export partway
            ' through, leaving only the lines written up to that point.
            If FILE_NAME IsNot Nothing Then FILE_NAME.Close()
            ' Err.Description holds the message of the exception caught here, so the user sees the
            ' underlying error text.
            MsgBox(Err.Description)

        End Try

    End Sub

End Class
