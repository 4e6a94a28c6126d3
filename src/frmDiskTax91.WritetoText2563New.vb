' Exports each person's year-end income tax data as a pipe-delimited text file and, optionally, as
' an Excel sheet. For every PersonCode row it reloads that person's PRT_TmpTax91 rows and filters
' the EmpTax, EmpTaxCPS and EmpTaxCom views to the same PersonID. It then sets EmpTax and
' EmpTaxCPS, calls PrepareDetailData and reads the Tax91_61 array, Payment and IncomeCode to build
' the text line; the Excel row comes from Tax91E_61 after ExportExcel2563. Option Compare Text
' makes the code's string comparisons, such as those on IncomeCode and Payment, text comparisons.
' At the end the workbook is saved to a folder under the startup path and opened.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Imports System.IO
Imports System.Text
Imports ClosedXML.Excel
Imports System.Data.OleDb


Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one line per person who has PRT_TmpTax91 rows, except people with IncomeCode 3 and a
    ''' Payment of "0.00"; the workbook is filled only when chkExcel2563 is checked.
    ''' </summary>
    Private Sub WritetoText2563_New(Tmpsql As String)


        'เช็คเลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ต้อง 13 หลัก
        '------------------------------------------------------------------------

        Dim wb As New ClosedXML.Excel.XLWorkbook
        ' The sheet is created even when no Excel output is wanted; it is saved at the end only if
        ' an Excel box is checked.
        Dim ws As Object = wb.Worksheets.Add("sheet1")
        ' Declared outside the Try so the Catch block can close a partly written file.
        Dim sw As StreamWriter = Nothing


        Try

            Dim MyFolder As String
            MyFolder = Trim(txtDrive.Text) & Trim(txtFileName.Text)

            ' False overwrites any existing file at that path. The drive and file name are joined
            ' with no separator, so one of them must supply it. Encoding.Default writes the Thai
            ' text in the machine's default code page.
            sw = New StreamWriter(MyFolder, False, Encoding.Default)

            ' The message only warns; the export goes on with a tax ID of any length.
            If Not Len(Trim(txtTaxIDCom.Text)) = 13 Then
                MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ")
            End If

            ' TranNo counts the people actually written; it is raised per record below and lowered
            ' again when a record is dropped.
            TranNo = 0

            ' The three views are created once and re-filtered for each person instead of being
            ' rebuilt inside the loop.
            Dim dv1 As New DataView(dsEmpTax.Tables("EmpTax"))
            Dim dv1CPS As New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            Dim dv2 As New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))

            'Header ======================
            Dim i As Integer
            Dim MaxNo As Integer, iStep As Integer
            Dim txtWrite As String

            If chkExcel2563.Checked = True Then

                MaxNo = dsPersonCode.Tables("PersonCode").Rows.Count

                i = 1
                iStep = 70

                ' Row 1 numbers the columns: column c holds c - 2, so column 2 shows 0 and column
                ' 64 shows 62, while column 1 (employee code) is left blank.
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

                ' Row 2 holds the captions for columns 1 to 64; the data loop writes 73 columns,
                ' so columns 65 to 73 get values without a caption.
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

                ' i is the last used row; the loop adds 1 before writing, so the first person
                ' lands on row 3.
                i = 2
                iStep = 63


            End If
            ' Lines are written in the order the PersonCode table holds its rows.
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows

                ' Runs first on each pass, before any of this person's data is loaded or prepared.
                ClearTax91_61()

                ' PersonID is inserted unquoted, so the filter compares it as a number; a person
                ' with no matching rows leaves the view empty and the tax below falls back to 0.
                dv1.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dv1CPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dv2.RowFilter = "PersonID = " & drWrite("PersonID") & " "

                EmpCode = drWrite("PersonCode") & ""

                ' Only this person's rows are fetched on each pass.
                sqlStr = " SELECT    *        FROM PRT_TmpTax91           Where PersonID = " & drWrite("PersonID") & "    "
                Try
                    ' Before the first load the Tax91 table does not exist, so Clear fails and the
                    ' error is ignored; on later passes it removes the previous person's rows so
                    ' they are not mixed with the new ones.
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception

                End Try

                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")
                dvTax91 = New DataView(dsTax91.Tables("Tax91"))
                dvTax91.RowFilter = "PersonID = " & drWrite("PersonID") & "  "

                ' People with no PRT_TmpTax91 rows are skipped entirely and change neither TranNo
                ' nor the Excel row.
                If dvTax91.Count > 0 Then
                    TranNo = TranNo + 1

                    ' Only the first matching row's SumTax is used; EmpTax is set to 0 when there
                    ' is none, so the previous person's amount is not reused.
                    If dv1.Count > 0 Then
                        EmpTax = 0
                        EmpTax = dv1(0).Row("SumTax")
                    Else
                        EmpTax = 0
                    End If
                    'หา Tax ของ CPS
                    If dv1CPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = dv1CPS(0).Row("SumTax")
                    Else
                        EmpTaxCPS = 0
                    End If


                    ' Runs after EmpTax and EmpTaxCPS are set for this person; Tax91_61, Payment
                    ' and IncomeCode are read after it returns.
                    PrepareDetailData()
                    'ดึง ภาษีที่ต้องชำระเพิ่ม
                    If dv2.Count > 0 And IncomeCode = "1" Then
                        Payment = Format(Val(Payment) + dv2(0).Row("SumTax"), "#0.00")
                    End If
                    ' Payment is compared as a string, so only exactly "0.00" drops the record; a
                    ' value of "0" would not match and the record would be written.
                    If IncomeCode = "3" And Payment = "0.00" Then
                        'ลบค่า TranNo ที่บวกขึ้นไป 1
                        TranNo = TranNo - 1
                        txtWrite = ""

                    Else
                        txtWrite = ""
                        Dim FlagM As String
                        If Tax91_61(60) >= Tax91_61(15) Then
                            FlagM = 0  'ชำระไว้เกิน
                        Else
                            FlagM = 1
                        End If
                        ' Each record starts with "00 |" and lists Tax91_61 items in a fixed field
                        ' order, not index order: index 59 sits between 11 and 14, index 15
                        ' appears both before and after 63, and literal 0 fields and empty fields
                        ' fill slots that get no value here.
                        txtWrite = "00 |" & Tax91_61(1) & "|" & Tax91_61(2) & "|" & Tax91_61(3) & "|" & Tax91_61(4) & "|" & Tax91_61(5) & "|" & Tax91_61(6) & "|" & Tax91_61(7) & "|" & Tax91_61(8) & "|" & Tax91_61(9) & "|" & Tax91_61(10) & "|" & Tax91_61(11) & "|" & Tax91_61(59) & "|" & Tax91_61(14) & "|" & Tax91_61(15) & "|" & Tax91_61(63) & "|" & Tax91_61(15) & "|" & Tax91_61(19) & "|0|0|" & Tax91_61(22) & "|" & Tax91_61(28) & "|" & Tax91_61(29) & "|" & Tax91_61(30) & "|" & Tax91_61(31) & "|||||" & Tax91_61(32) & "|" & Tax91_61(23) & "|" & Tax91_61(24) & "|" & Tax91_61(25) & "|" & Tax91_61(26) & "|||" & Tax91_61(27) & "|" & Tax91_61(33) & "|" & Tax91_61(34) & "|" & Tax91_61(35) & "|" & Tax91_61(36) & "|" & Tax91_61(37) & "|" & Tax91_61(38) & "|" & Tax91_61(39) & "|" & Tax91_61(40) & "|" & Tax91_61(41) & "|" & Tax91_61(42) & "|" & Tax91_61(43) & "|" & Tax91_61(44) & "|" & Tax91_61(45) & "|" & Tax91_61(46) & "|" & Tax91_61(47) & "|" & Tax91_61(64) & "|" & Tax91_61(48) & "|" & Tax91_61(49) & "|" & Tax91_61(50) & "|" & Tax91_61(51) & "|" & Tax91_61(52) & "|" & Tax91_61(53) & "|" & Tax91_61(54) & "|0|" & Tax91_61(65) & Tax91_61(66) & "|" & Tax91_61(56)
                        sw.WriteLine(txtWrite)

                        'Excel =====================================
                        iStep = 0
                        i = i + 1
                        If chkExcel2563.Checked = True Then

                            ' Called before the loop below reads items 1 to 73 of Tax91E_61.
                            ExportExcel2563()

                            ' x and iStep stay equal, so item x goes to column x, except that
                            ' column 1 gets the employee code instead of item 1.
                            For x As Integer = 1 To 73

                                iStep = iStep + 1
                                Select Case x

                                    Case 1
                                        ws.Cell(i, iStep).SetValue(EmpCode)
                                    ' Column 40 stays blank when item 39 is 0, so an ID number is
                                    ' not shown beside a zero father deduction; column 42 does the
                                    ' same using item 41.
                                    Case 40
                                        If Tax91E_61(39) = 0 Then
                                            ws.Cell(i, iStep).SetValue("")
                                        Else
                                            ws.Cell(i, iStep).SetValue("" & Tax91E_61(x))
                                        End If
                                    Case 42
                                        If Tax91E_61(41) = 0 Then
                                            ws.Cell(i, iStep).SetValue("")
                                        Else
                                            ws.Cell(i, iStep).SetValue("" & Tax91E_61(x))
                                        End If
                                    ' Column 16 is written as text with two decimals; Val turns a
                                    ' non-numeric value into 0, which is written as "0.00".
                                    Case 16
                                        ws.Cell(i, iStep).SetValue("" & Format(Val(Tax91E_61(x) & ""), "#0.00"))

                                    ' All other items are trimmed and stored as strings, so
                                    ' numbers in the sheet are text cells.
                                    Case Else
                                        ws.Cell(i, iStep).SetValue("" & Trim(Tax91E_61(x) & ""))
                                End Select

                            Next
                        End If


                    End If

                End If

            Next

            ' Closed here on success; the Catch block closes it on failure.
            sw.Close()

            ' chkExcel2561 also triggers the save, but this method fills the sheet only for
            ' chkExcel2563, so with only 2561 checked the saved workbook holds nothing written
            ' here.
            If chkExcel2561.Checked = True Or chkExcel2563.Checked = True Then

                XtraProgressBar1.Visible = False

                Dim FName As String
                ' The name carries the time of day; the folder is emptied below before saving
                ' anyway.
                FName = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"

                'ตรวจสอบ File Excel ที่มีชื่อตรงกัน
                Dim xPath As String = ""
                xPath = Application.StartupPath
                Try
                    ' MkDir throws when the folder already exists; that error is ignored.
                    MkDir(xPath & "\tmpExcel")
                Catch ex As Exception

                End Try
                Dim files() As String = IO.Directory.GetFiles(xPath & "\tmpExcel", "*.xlsx")

                ' Every earlier .xlsx in the folder is deleted first; a file that cannot be
                ' deleted, such as one still open, is left in place and the loop continues.
                For Each File As String In files
                    Try

                        System.IO.File.Delete(File)

                    Catch ex As Exception

                    End Try
                Next

                wb.SaveAs(xPath & "\tmpExcel\" & FName)

                Try
                    ' Opens the workbook with the program registered for .xlsx; a launch failure
                    ' is ignored so the success message still shows.
                    Process.Start(xPath & "\tmpExcel\" & FName)
                Catch ex As Exception

                End Try
            End If

            ' Also shown when no person qualified and the text file is empty.
            MsgBox("บันทึกเรียบร้อย")


        Catch ex As Exception
            ' Any failure, including failing to open the text file, shows the error text and
            ' closes the writer if it was opened; the file keeps the lines written before the
            ' failure.
            MsgBox(Err.Description)
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Sub


End Class
