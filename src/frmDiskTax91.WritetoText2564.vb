' Exports each employee's annual tax figures to a pipe-delimited text file and, when a checkbox is
' ticked, also to a new Excel worksheet through Office interop. The method walks the PersonCode
' table and reloads each person's rows from PRT_TmpTax91. For each person it calls ClearTax91_61,
' PrepareDetailData and ExportExcel2564 in that order, then reads the form-level arrays Tax91_61
' and Tax91E_61 to build the text line and the sheet row. Form fields such as TranNo, EmpCode,
' EmpTax, EmpTaxCPS, IncomeCode and Payment carry values between these calls. Option Compare Text
' makes string equality tests, such as those on IncomeCode, ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports DevExpress
Imports DevExpress.XtraEditors


Imports System
Imports System.Object
Imports System.IO

Imports System.Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

#Region " Write to text2564 "
    ''' <summary>
    ''' Writes one text line per person who has PRT_TmpTax91 rows, skipping income code 3 entries
    ''' whose payment is "0.00". Any exception ends the whole export, closes the file and quits
    ''' Excel without showing a message.
    ''' </summary>
    Private Sub WritetoText2564(ByVal Tmpsql As String)

        Dim strTextPass As String
        Dim Xl As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim BookX As Microsoft.Office.Interop.Excel.Workbook
        Dim sheetX As Microsoft.Office.Interop.Excel.Worksheet
        Dim rangeX As Microsoft.Office.Interop.Excel.Range
        Dim row, col As Integer
        Dim TextWrite As String
        Dim TextWriteExcel As String
        Dim OK As Boolean
        Dim dv, dvcps, dvcom As DataView

        Dim FlagTax As String

        Dim writer As StreamWriter
        Try
  
            ' The path is the drive box text followed directly by the file name text, so the drive
            ' text must carry its own separator, e.g. "D:\" and "tax.txt" give "D:\tax.txt".
            strTextPass = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            ' Append is False, so an existing file at that path is overwritten; Encoding.Default
            ' is the system's default ANSI code page on .NET Framework.
            writer = New StreamWriter(strTextPass, False, Encoding.Default)


            ' A tax ID of any length other than 13 characters after trimming only raises a
            ' warning, and the export carries on regardless.
            If Len(Trim(txtTaxIDCom.Text)) <> 13 Then
                MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ")

            End If


            ' TranNo counts the records actually written: it is incremented for each matched
            ' person and stepped back for skipped ones.
            TranNo = 0
            ' The three views are created once and re-filtered for each person below, so when read
            ' they expose only the current person's rows.
            dv = New DataView(dsEmpTax.Tables("EmpTax"))
            dvcps = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))

            dvcom = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))

            ' The workbook gets two header rows. Row 1 numbers the columns and row 2 holds a
            ' caption for each of the 64 columns, so data rows start at row 3.
            If chkExcel2564.Checked = True Then
                Xl = New Microsoft.Office.Interop.Excel.Application
                BookX = Xl.Workbooks.Add
                sheetX = BookX.Worksheets("sheet1")
                ' Cells on this range are indexed from A1, so Cells(r, c) addresses sheet row r
                ' and column c. The range height follows the number of people, e.g. 40 people
                ' gives A1:BJ40.
                rangeX = sheetX.Range("A1", "BJ" & dsPersonCode.Tables("PersonCode").Rows.Count)
                row = 1
                col = 70

                ' Column 1 holds the employee code and gets no number, so the numbering runs one
                ' behind the column index, e.g. column 2 is "0" and column 64 is "62".
                rangeX.Cells(1, 1).value = ""
                rangeX.Cells(1, 2).value = "0"
                rangeX.Cells(1, 3).value = "1"
                rangeX.Cells(1, 4).value = "2"

                rangeX.Cells(1, 5).value = "3"
                rangeX.Cells(1, 6).value = "4"
                rangeX.Cells(1, 7).value = "5"
                rangeX.Cells(1, 8).value = "6"
                rangeX.Cells(1, 9).value = "7"
                rangeX.Cells(1, 10).value = "8"
                rangeX.Cells(1, 11).value = "9"
                rangeX.Cells(1, 12).value = "10"

                rangeX.Cells(1, 13).value = "11"
                rangeX.Cells(1, 14).value = "12"
                rangeX.Cells(1, 15).value = "13"
                rangeX.Cells(1, 16).value = "14"
                rangeX.Cells(1, 17).value = "15"
                rangeX.Cells(1, 18).value = "16"
                rangeX.Cells(1, 19).value = "17"
                rangeX.Cells(1, 20).value = "18"
                rangeX.Cells(1, 21).value = "19"
                rangeX.Cells(1, 22).value = "20"
                rangeX.Cells(1, 23).value = "21"
                rangeX.Cells(1, 24).value = "22"


                rangeX.Cells(1, 25).value = "23"
                rangeX.Cells(1, 26).value = "24"
                rangeX.Cells(1, 27).value = "25"
                rangeX.Cells(1, 28).value = "26"
                rangeX.Cells(1, 29).value = "27"
                rangeX.Cells(1, 30).value = "28"
                rangeX.Cells(1, 31).value = "29"
                rangeX.Cells(1, 32).value = "30"
                rangeX.Cells(1, 33).value = "31"
                rangeX.Cells(1, 34).value = "32"
                rangeX.Cells(1, 35).value = "33"
                rangeX.Cells(1, 36).value = "34"

                rangeX.Cells(1, 37).value = "35"
                rangeX.Cells(1, 38).value = "36"
                rangeX.Cells(1, 39).value = "37"
                rangeX.Cells(1, 40).value = "38"
                rangeX.Cells(1, 41).value = "39"
                rangeX.Cells(1, 42).value = "40"
                rangeX.Cells(1, 43).value = "41"
                rangeX.Cells(1, 44).value = "42"
                rangeX.Cells(1, 45).value = "43"
                rangeX.Cells(1, 46).value = "44"
                rangeX.Cells(1, 47).value = "45"
                rangeX.Cells(1, 48).value = "46"
                rangeX.Cells(1, 49).value = "47"
                rangeX.Cells(1, 50).value = "48"
                rangeX.Cells(1, 51).value = "49"
                rangeX.Cells(1, 52).value = "50"
                rangeX.Cells(1, 53).value = "51"
                rangeX.Cells(1, 54).value = "52"
                rangeX.Cells(1, 55).value = "53"
                rangeX.Cells(1, 56).value = "54"
                rangeX.Cells(1, 57).value = "55"
                rangeX.Cells(1, 58).value = "56"
                rangeX.Cells(1, 59).value = "57"
                rangeX.Cells(1, 60).value = "58"
                rangeX.Cells(1, 61).value = "59"
                rangeX.Cells(1, 62).value = "60"
                rangeX.Cells(1, 63).value = "61"
                rangeX.Cells(1, 64).value = "62"


                ' The captions name the field written into each column below; column 1 is the
                ' employee code.
                rangeX.Cells(2, 1).value = "รหัสพนักงาน"
                rangeX.Cells(2, 2).value = "ลำดับที่"
                rangeX.Cells(2, 3).value = "เลขประชาชน"
                rangeX.Cells(2, 4).value = "คำนำหน้าชื่อ"
                rangeX.Cells(2, 5).value = "ชื่อ"
                rangeX.Cells(2, 6).value = "นามสกุล"
                rangeX.Cells(2, 7).value = "สถานะผู้มีเงินได้"""
                rangeX.Cells(2, 8).value = "สถานภาพการสมรส"
                rangeX.Cells(2, 9).value = "เลขประจำตัวประชาชน คู่สมรส"
                rangeX.Cells(2, 10).value = "คำนำหน้าชื่อคู่สมรส"
                rangeX.Cells(2, 11).value = "ชื่อคู่สมรส"
                rangeX.Cells(2, 12).value = "นามสกุลคู่สมรส"


                rangeX.Cells(2, 13).value = "เงินได้พึงประเมิน(ก.1)"
                rangeX.Cells(2, 14).value = "เงินบริจาคเพื่อการศึกษา หักได้ 2เท่าของเงินที่จ่ายฯ (ก.8)"
                rangeX.Cells(2, 15).value = "หักเงินบริจาคฯ (ก.10)"
                rangeX.Cells(2, 16).value = "หักภาษีเงินได้หัก ณ ที่จ่าย(ก.15)"
                rangeX.Cells(2, 17).value = "หักภาษีที่ชำระภ.ง.ด.91กรณียื่นเพิ่มเติม"
                rangeX.Cells(2, 18).value = "รวมภาษีที่ต้องชำระ/ได้คืน"
                rangeX.Cells(2, 19).value = "เงินสะสมกองทุนสำรองเลี้ยงชีพlส่วนที่เกิน 10,000 บาท(ข.1)"
                rangeX.Cells(2, 20).value = "เงินสะสม กบข.(ข2)"
                rangeX.Cells(2, 21).value = "เงินทุนสะสมกองทุนสงเคราะห์ครู(ข.3)"
                rangeX.Cells(2, 22).value = "ค่าลดหย่อนคู่สมรส ค.2"
                rangeX.Cells(2, 23).value = "จำนวนบุตร ลดหย่อน 30,000 บาท"


                rangeX.Cells(2, 24).value = "เลขประจำตัวประชาชนบุตร1"
                rangeX.Cells(2, 25).value = "เลขประจำตัวประชาชนบุตร2"
                rangeX.Cells(2, 26).value = "เลขประจำตัวประชาชนบุตร3"
                rangeX.Cells(2, 27).value = "เลขประจำตัวประชาชนบุตร4"
                rangeX.Cells(2, 28).value = "เลขประจำตัวประชาชนบุตร5"
                rangeX.Cells(2, 29).value = "เลขประจำตัวประชาชนบุตร6"
                rangeX.Cells(2, 30).value = "เลขประจำตัวประชาชนบุตร7"
                rangeX.Cells(2, 31).value = "ค่าลดหยอนบุตร 30,000 บาท(ค.3.2)"

                rangeX.Cells(2, 32).value = "จำนวนบุตรลดหย่อน 60,000 บาท"

                rangeX.Cells(2, 33).value = "เลขประจำตัวประชาชนบุตร1"
                rangeX.Cells(2, 34).value = "เลขประจำตัวประชาชนบุตร2"
                rangeX.Cells(2, 35).value = "เลขประจำตัวประชาชนบุตร3"
                rangeX.Cells(2, 36).value = "เลขประจำตัวประชาชนบุตร4"
                rangeX.Cells(2, 37).value = "เลขประจำตัวประชาชนบุตร5"
                rangeX.Cells(2, 38).value = "ค่าลดหยอนบุตร 60,000 บาท(ค.3.2)"

                rangeX.Cells(2, 39).value = "ค่าลดหย่อนบิดาของผู้มีเงินได้(ค.4.1)"
                rangeX.Cells(2, 40).value = "เลขประจำตัวประชาชนบิดาผู้มีเงินได้"
                rangeX.Cells(2, 41).value = "ค่าลดหย่อนมารดาของผู้มีเงินได้(ค.4.2)"
                rangeX.Cells(2, 42).value = "เลขประจำตัวประชาชนมารดาผู้มีเงินได้"

                rangeX.Cells(2, 43).value = "ค่าลดหย่อนบิดาของคู่สมรส (ค4.3)"
                rangeX.Cells(2, 44).value = "เลขประจำตัวประชาชนบิดาคู่สมรส"
                rangeX.Cells(2, 45).value = "ค่าลดหย่อนมารดาของคู่สมรส(ค4.4)"
                rangeX.Cells(2, 46).value = "เลขประจำตัวประชาชนมารดาคู่สมรส"


                rangeX.Cells(2, 47).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพบิดาผู้มีเงินได้(6.2)"
                rangeX.Cells(2, 48).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพมารดาผู้มีเงินได้(6.3)"
                rangeX.Cells(2, 49).value = "ค่าเบี้ยประกันสุขภาพบิดามารดาผู้มีเงินได้ (ค6.1)"
                rangeX.Cells(2, 50).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพบิดาคู่สมรส(6.4)"

                rangeX.Cells(2, 51).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพมารดาคู่สมรส(6.5)"
                rangeX.Cells(2, 52).value = "ค่าเบี้ยประกันสุขภาพบิดามารดาของคู่สมรส(ค.6.1/1)"

                rangeX.Cells(2, 53).value = "เบี้ยประกันชีวิตผู้มีเงินได้(ค.7)"
                rangeX.Cells(2, 54).value = "เบี้ยประกันสุขภาพผู้มีเงินได้"
                rangeX.Cells(2, 55).value = "เบี้ยประกันชีวิตแบบบำนาญ(ค.7.1)"
                rangeX.Cells(2, 56).value = "เบี้ยประกันชีวิตคู่สมรส(ค.7.2)"

                rangeX.Cells(2, 57).value = "เงินสะสมกองทุนสำรองเลี้ยงชีพส่วนที่ไม่เกิน 10,000 บาท(ค.8)"
                rangeX.Cells(2, 58).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมเพื่อการเลี้ยงชีพ(ค.10)"
                rangeX.Cells(2, 59).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมเพื่อการออม SSF(ค.11)"
                rangeX.Cells(2, 60).value = "ดอกเบี้ยเงินกู้ยืมฯ(ค.13)"

                rangeX.Cells(2, 61).value = "เงินสมทบกองทุนประกันสังคม(ค.15)"
                rangeX.Cells(2, 62).value = "เงินสมทบกองทุนประกันสังคมคู่สมรส(ค.15)"

                rangeX.Cells(2, 63).value = "ค่าฝากครรภ์และค่าคลอดบุตร(ค.18)"
                rangeX.Cells(2, 64).value = "รวมค่าลดหย่อน(ก.6)"


                ' row is set to the last header row because the data loop increments it before
                ' writing, so the first person lands in row 3. col is reset to 0 before each data
                ' row anyway.
                row = 2
                col = 63

            End If

            ' People are processed in table order, so text lines and sheet rows follow that order.
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows

                Call ClearTax91_61()

                ' PersonID is concatenated unquoted, so the filter treats it as a number literal.
                ' Only the first matching row's SumTax is used below.
                dv.RowFilter = "PersonID = " & drWrite.Item("PersonID") & " "
                dvcps.RowFilter = "PersonID = " & drWrite.Item("PersonID") & " "
                dvcom.RowFilter = "PersonID = " & drWrite.Item("PersonID") & " "

                ' Appending "" turns a DBNull code into an empty string instead of throwing.
                EmpCode = drWrite.Item("PersonCode") & ""

                ' Check listed and write to ExcelSheet 
                sqlStr = " SELECT    *        FROM PRT_TmpTax91           Where PersonID = " & Val(drWrite.Item("PersonID") & "") & "    "
                ' If the Tax91 table does not exist yet, Tables("Tax91") returns Nothing and Clear
                ' throws; that error is ignored. Clearing keeps the previous person's rows from
                ' piling up in the table.
                Try
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception

                End Try

                ' The query above embeds Val of the ID, so a blank or non-numeric ID queries
                ' PersonID = 0.
                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")

                dvTax91 = New DataView(dsTax91.Tables("Tax91"))
                dvTax91.RowFilter = "PersonID = " & drWrite.Item("PersonID") & "  "

                ' People with no PRT_TmpTax91 rows produce neither a text line nor a sheet row,
                ' and row is not advanced for them.
                If dvTax91.Count > 0 Then

                    TranNo = TranNo + 1

                    ' Only the first matching row's SumTax is taken; when no rows match, the
                    ' figure is 0.
                    If dv.Count > 0 Then
                        EmpTax = 0
                        EmpTax = dv(0).Row.Item("SumTax")
                    Else
                        EmpTax = 0
                    End If

                    ' The CPS tax follows the same rule: the first row's SumTax, or 0 when nothing
                    ' matches.
                    If dvcps.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = dvcps(0).Row.Item("SumTax")
                    Else
                        EmpTaxCPS = 0
                    End If

                    ' Tax91_61, IncomeCode and Payment are read right after this call, so the
                    ' order of the clear, prepare and check steps matters.
                    Call PrepareDetailData()


                    ' For income code 1, the first company tax row is added to Payment and
                    ' re-formatted, e.g. Payment "1200.5" plus SumTax 300 gives "1500.50".
                    ' dvcom(0) is indexed only inside the If, so an empty view is never indexed.
                    If dvcom.Count > 0 And IncomeCode = "1" Then
                        Payment = Format(Val(Payment) + dvcom(0).Row.Item("SumTax"), "#0.00")
                    End If

                    ' The test is a string match, so only a Payment formatted exactly as "0.00" is
                    ' skipped; a value such as "0" would still be written. Decrementing undoes the
                    ' TranNo increment above, and GoTo Jump bypasses both outputs and the row
                    ' increment.
                    If IncomeCode = "3" And Payment = "0.00" Then
                        TranNo = TranNo - 1
                        TextWrite = ""
                        GoTo Jump

                    End If

                    TextWrite = ""

                    If Tax91_61(60) >= Tax91_61(15) Then
                        FlagTax = 0
                    Else
                        FlagTax = 1


                    End If
                    ' The line starts with "00 " followed by fixed pipe-separated slots. Array
                    ' elements are placed out of numeric order (11 is followed by 59, then 14, 15
                    ' and 63). Several slots are a literal 0 or empty, and elements 65 and 66
                    ' share one slot with no separator. Each position is fixed, so adding or
                    ' removing a slot shifts every later field.
                    TextWrite = "00 |" & Tax91_61(1) & "|" + Tax91_61(2) & "|" & Tax91_61(3) & "|" & Tax91_61(4) _
                    & "|" & Tax91_61(5) & "|" & Tax91_61(6) & "|" & Tax91_61(7) & "|" & Tax91_61(8) _
                    & "|" & Tax91_61(9) & "|" & Tax91_61(10) & "|" & Tax91_61(11) & "|" & Tax91_61(59) _
                    & "|" & Tax91_61(14) & "|" & Tax91_61(15) & "|" & Tax91_61(63) & "|" & Tax91_61(18) & "|" & Tax91_61(19) & "|0|0|" & Tax91_61(22) _
                    & "|" & Tax91_61(28) & "|" & Tax91_61(29) & "|" & Tax91_61(30) & "|" & Tax91_61(31) _
                    & "|||||" & Tax91_61(32) _
                    & "|" & Tax91_61(23) & "|" & Tax91_61(24) & "|" & Tax91_61(25) & "|" & Tax91_61(26) _
                    & "|||" & Tax91_61(27) _
                    & "|" & Tax91_61(33) & "|" & Tax91_61(34) & "|" & Tax91_61(35) & "|" & Tax91_61(36) & "|" & Tax91_61(37) & "|" & Tax91_61(38) & "|" & Tax91_61(39) & "|" & Tax91_61(40) _
                    & "|" & Tax91_61(41) & "|" & Tax91_61(42) & "|" & Tax91_61(43) & "|" & Tax91_61(44) _
                    & "|" & Tax91_61(45) & "|" & Tax91_61(46) & "|" & Tax91_61(47) & "|" & Tax91_61(64) _
                    & "|" & Tax91_61(48) & "|" & Tax91_61(49) & "|" & Tax91_61(50) & "|" & Tax91_61(51) _
                    & "|" & Tax91_61(52) & "|" & Tax91_61(53) & "|" & Tax91_61(54) & "||" & Tax91_61(65) & Tax91_61(66) & "|" & Tax91_61(56)

                    ' WriteLine ends each record with the writer's newline, which is CR LF by
                    ' default.
                    writer.WriteLine(TextWrite)


                    ' col restarts at 0 and is incremented at the top of the loop, so col always
                    ' equals i and field i goes to column i.
                    col = 0
                    row = row + 1
                    If chkExcel2564.Checked = True Then

                        ' Tax91E_61 is read right after this call, one element per sheet column.
                        Call ExportExcel2564()
                        Dim i As Integer = 0
                        ' The loop writes 73 columns, nine more than the header rows label.
                        For i = 1 To 72 + 1 Step 1

                            col = col + 1

                            Select Case i
                                Case 1
                                    ' The leading apostrophe makes Excel store the value as text,
                                    ' so codes with leading zeros keep them. Every cell in the row
                                    ' gets the same prefix.
                                    rangeX.Cells(row, col).value = "'" & EmpCode
                                Case 40
                                    ' Column 40 is left blank when element 39 is zero, so the
                                    ' value appears only next to a non-zero amount in column 39.
                                    If Tax91E_61(39) = 0 Then
                                        rangeX.Cells(row, col).value = ""
                                    Else
                                        rangeX.Cells(row, col).value = "'" & Tax91E_61(i)
                                    End If
                                Case 42
                                    ' Column 42 follows the same pairing rule, using element 41.
                                    If Tax91E_61(41) = 0 Then
                                        rangeX.Cells(row, col).value = ""
                                    Else
                                        rangeX.Cells(row, col).value = "'" & Tax91E_61(i)
                                    End If
                                Case 16
                                    ' Column 16 is forced to two decimals, e.g. "1234.5" becomes
                                    ' "1234.50". An empty value gives "0.00" because Val of "" is
                                    ' 0.
                                    rangeX.Cells(row, col).value = "'" & Format(Val(Tax91E_61(i) & ""), "#0.00")
                                Case Else
                                    ' Appending "" before Trim keeps a Nothing element from
                                    ' failing; such an element is written as just the apostrophe,
                                    ' an empty text cell.
                                    rangeX.Cells(row, col).value = "'" & Trim(Tax91E_61(i) & "")

                            End Select


                        Next

                    End If
                End If

' Skipped income code 3 records jump here and continue with the next person.
Jump:

            Next

            ' Closing flushes the buffered text. This line is reached only when every person was
            ' processed without an exception.
            writer.Close()

            If chkExcel2564.Checked = True Then
                ' The workbook is shown unsaved and Excel stays running, so saving it is left to
                ' the user.
                Xl.Visible = True
            End If
            MsgBox("บันทึกเรียบร้อย")

        Catch ex As Exception
            ' writer is Nothing when opening the file failed, hence the check before closing.
            If writer IsNot Nothing Then writer.Close()
            If Xl IsNot Nothing Then
                ' Turning off DisplayAlerts stops Quit from halting on a save prompt for the
                ' unsaved workbook. Releasing the COM reference lets the Excel process end.
                Xl.DisplayAlerts = False
                Xl.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(Xl)
            End If
            ' No message is shown on failure. Apart from closing the file and Excel, setting
            ' ckExcel to True is the only effect of an error here.
            ckExcel = True

        End Try

    End Sub
#End Region
End Class
