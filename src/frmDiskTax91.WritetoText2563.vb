' Exports per-person tax data to a pipe-delimited text file and, when chkExcel2563 is ticked, also
' to a new Excel workbook with the same people. WritetoText2563 walks dsPersonCode one person at a
' time and reloads that person's PRT_TmpTax91 rows into dsTax91. It sets EmpTax and EmpTaxCPS from
' the summed-tax views, then calls PrepareDetailData before reading Tax91_61, Payment and
' IncomeCode, and calls ExportExcel2563 before reading Tax91E_61. These members live on the form
' and are reused for every person, so each read comes only after that pass's calls. Option Compare
' Text makes string comparisons such as IncomeCode = "3" case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes one line per qualifying person and counts written lines in TranNo. A person qualifies
    ''' when PRT_TmpTax91 returns at least one row for them, unless IncomeCode is "3" and Payment is
    ''' "0.00".
    ''' </summary>
    Private Sub WritetoText2563(ByVal Tmpsql As String)

        Dim Filename As String
        Dim WS As Excel.Worksheet
        Dim objApp As Excel.Application = Nothing
        Dim wb As Excel.Workbook
        Dim XlRange As Excel.Range
        Dim ExcelRecID As Integer
        Dim FirstColumn As Integer
        Dim LastColumn As Integer
        Dim Icolumn As Integer
        Dim BottomRowNo As Integer
        Dim myStreamWriter As StreamWriter
        Dim i As Integer
        Dim BaseTax1 As String
        Try
            ' The two text boxes are joined with no separator added, so the drive text must end
            ' with a path separator: "C:\" plus "tax91.txt" gives "C:\tax91.txt". The writer
            ' overwrites any existing file and uses Encoding.Default.
            Filename = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            myStreamWriter = New System.IO.StreamWriter(Filename, False, Encoding.Default)
            Dim PersonID As String
            Dim SumTax1 As Decimal
            Dim Stamp As String

            ' A company tax ID that is not 13 characters after trimming only raises a warning, and
            ' the export still goes ahead.
            If Len(Trim(txtTaxIDCom.Text)) <> 13 Then
                MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ")
            End If

            ' TranNo is reset so it counts only the lines written in this run.
            TranNo = 0
            ' These views are created once and kept for the whole loop; each pass only swaps their
            ' RowFilter to the current person.
            Dim dvSumTax As New DataView(dsEmpTax.Tables("EmpTax"))
            Dim dvSumTaxCPS As New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            Dim dvSumTaxCom As New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))

            ' The workbook is built only when the Excel option is ticked; otherwise objApp stays
            ' Nothing, which the error handler checks before quitting Excel.
            If chkExcel2563.Checked = True Then
                objApp = New Excel.Application
                wb = objApp.Workbooks.Add()
                WS = wb.Worksheets("sheet1")
                ' The range starts at A1, so Cells(row, column) on it addresses the same row and
                ' column of the sheet.
                XlRange = WS.Range("A1", "BJ" & dsPersonCode.Tables("PersonCode").Rows.Count)
                ExcelRecID = 1

                i = 70
                ' Row 1 labels the columns: column 1 is blank and columns 2 to 64 carry 0 to 62,
                ' so a column's label is its number minus 2 (column 13 shows "11").
                XlRange.Cells(1, 1).value = ""
                XlRange.Cells(1, 2).value = "0"
                XlRange.Cells(1, 3).value = "1"
                XlRange.Cells(1, 4).value = "2"
                XlRange.Cells(1, 5).value = "3"
                XlRange.Cells(1, 6).value = "4"
                XlRange.Cells(1, 7).value = "5"
                XlRange.Cells(1, 8).value = "6"
                XlRange.Cells(1, 9).value = "7"
                XlRange.Cells(1, 10).value = "8"
                XlRange.Cells(1, 11).value = "9"
                XlRange.Cells(1, 12).value = "10"
                XlRange.Cells(1, 13).value = "11"
                XlRange.Cells(1, 14).value = "12"
                XlRange.Cells(1, 15).value = "13"
                XlRange.Cells(1, 16).value = "14"
                XlRange.Cells(1, 17).value = "15"
                XlRange.Cells(1, 18).value = "16"
                XlRange.Cells(1, 19).value = "17"
                XlRange.Cells(1, 20).value = "18"
                XlRange.Cells(1, 21).value = "19"
                XlRange.Cells(1, 22).value = "20"
                XlRange.Cells(1, 23).value = "21"
                XlRange.Cells(1, 24).value = "22"
                XlRange.Cells(1, 25).value = "23"
                XlRange.Cells(1, 26).value = "24"
                XlRange.Cells(1, 27).value = "25"
                XlRange.Cells(1, 28).value = "26"
                XlRange.Cells(1, 29).value = "27"
                XlRange.Cells(1, 30).value = "28"
                XlRange.Cells(1, 31).value = "29"
                XlRange.Cells(1, 32).value = "30"
                XlRange.Cells(1, 33).value = "31"
                XlRange.Cells(1, 34).value = "32"
                XlRange.Cells(1, 35).value = "33"
                XlRange.Cells(1, 36).value = "34"
                XlRange.Cells(1, 37).value = "35"
                XlRange.Cells(1, 38).value = "36"
                XlRange.Cells(1, 39).value = "37"
                XlRange.Cells(1, 40).value = "38"
                XlRange.Cells(1, 41).value = "39"
                XlRange.Cells(1, 42).value = "40"
                XlRange.Cells(1, 43).value = "41"
                XlRange.Cells(1, 44).value = "42"
                XlRange.Cells(1, 45).value = "43"
                XlRange.Cells(1, 46).value = "44"
                XlRange.Cells(1, 47).value = "45"
                XlRange.Cells(1, 48).value = "46"
                XlRange.Cells(1, 49).value = "47"
                XlRange.Cells(1, 50).value = "48"
                XlRange.Cells(1, 51).value = "49"
                XlRange.Cells(1, 52).value = "50"
                XlRange.Cells(1, 53).value = "51"
                XlRange.Cells(1, 54).value = "52"
                XlRange.Cells(1, 55).value = "53"
                XlRange.Cells(1, 56).value = "54"
                XlRange.Cells(1, 57).value = "55"
                XlRange.Cells(1, 58).value = "56"
                XlRange.Cells(1, 59).value = "57"
                XlRange.Cells(1, 60).value = "58"
                XlRange.Cells(1, 61).value = "59"
                XlRange.Cells(1, 62).value = "60"
                XlRange.Cells(1, 63).value = "61"
                XlRange.Cells(1, 64).value = "62"

                ' Row 2 holds the captions; column 1 is the employee code, and the remaining
                ' columns line up with the Tax91E_61 values written per person below.
                XlRange.Cells(2, 1).value = "รหัสพนักงาน"
                XlRange.Cells(2, 2).value = "ลำดับที่"
                XlRange.Cells(2, 3).value = "เลขประชาชน"
                XlRange.Cells(2, 4).value = "คำนำหน้าชื่อ"
                XlRange.Cells(2, 5).value = "ชื่อ"
                XlRange.Cells(2, 6).value = "นามสกุล"
                XlRange.Cells(2, 7).value = "สถานะผู้มีเงินได้"""
                XlRange.Cells(2, 8).value = "สถานภาพการสมรส"
                XlRange.Cells(2, 9).value = "เลขประจำตัวประชาชน คู่สมรส"
                XlRange.Cells(2, 10).value = "คำนำหน้าชื่อคู่สมรส"
                XlRange.Cells(2, 11).value = "ชื่อคู่สมรส"
                XlRange.Cells(2, 12).value = "นามสกุลคู่สมรส"
                XlRange.Cells(2, 13).value = "เงินได้พึงประเมิน(ก.1)"
                XlRange.Cells(2, 14).value = "เงินบริจาคเพื่อการศึกษา หักได้ 2เท่าของเงินที่จ่ายฯ (ก.8)"
                XlRange.Cells(2, 15).value = "หักเงินบริจาคฯ (ก.10)"
                XlRange.Cells(2, 16).value = "หักภาษีเงินได้หัก ณ ที่จ่าย(ก.15)"
                XlRange.Cells(2, 17).value = "หักภาษีที่ชำระภ.ง.ด.91กรณียื่นเพิ่มเติม"
                XlRange.Cells(2, 18).value = "รวมภาษีที่ต้องชำระ/ได้คืน"
                XlRange.Cells(2, 19).value = "เงินสะสมกองทุนสำรองเลี้ยงชีพlส่วนที่เกิน 10,000 บาท(ข.1)"
                XlRange.Cells(2, 20).value = "เงินสะสม กบข.(ข2)"
                XlRange.Cells(2, 21).value = "เงินทุนสะสมกองทุนสงเคราะห์ครู(ข.3)"
                XlRange.Cells(2, 22).value = "ค่าลดหย่อนคู่สมรส ค.2"
                XlRange.Cells(2, 23).value = "จำนวนบุตร ลดหย่อน 30,000 บาท"
                XlRange.Cells(2, 24).value = "เลขประจำตัวประชาชนบุตร1"
                XlRange.Cells(2, 25).value = "เลขประจำตัวประชาชนบุตร2"
                XlRange.Cells(2, 26).value = "เลขประจำตัวประชาชนบุตร3"
                XlRange.Cells(2, 27).value = "เลขประจำตัวประชาชนบุตร4"
                XlRange.Cells(2, 28).value = "เลขประจำตัวประชาชนบุตร5"
                XlRange.Cells(2, 29).value = "เลขประจำตัวประชาชนบุตร6"
                XlRange.Cells(2, 30).value = "เลขประจำตัวประชาชนบุตร7"
                XlRange.Cells(2, 31).value = "ค่าลดหยอนบุตร 30,000 บาท(ค.3.2)"
                XlRange.Cells(2, 32).value = "จำนวนบุตรลดหย่อน 60,000 บาท"
                XlRange.Cells(2, 33).value = "เลขประจำตัวประชาชนบุตร1"
                XlRange.Cells(2, 34).value = "เลขประจำตัวประชาชนบุตร2"
                XlRange.Cells(2, 35).value = "เลขประจำตัวประชาชนบุตร3"
                XlRange.Cells(2, 36).value = "เลขประจำตัวประชาชนบุตร4"
                XlRange.Cells(2, 37).value = "เลขประจำตัวประชาชนบุตร5"
                XlRange.Cells(2, 38).value = "ค่าลดหยอนบุตร 60,000 บาท(ค.3.2)"
                XlRange.Cells(2, 39).value = "ค่าลดหย่อนบิดาของผู้มีเงินได้(ค.4.1)"
                XlRange.Cells(2, 40).value = "เลขประจำตัวประชาชนบิดาผู้มีเงินได้"
                XlRange.Cells(2, 41).value = "ค่าลดหย่อนมารดาของผู้มีเงินได้(ค.4.2)"
                XlRange.Cells(2, 42).value = "เลขประจำตัวประชาชนมารดาผู้มีเงินได้"
                XlRange.Cells(2, 43).value = "ค่าลดหย่อนบิดาของคู่สมรส (ค4.3)"
                XlRange.Cells(2, 44).value = "เลขประจำตัวประชาชนบิดาคู่สมรส"
                XlRange.Cells(2, 45).value = "ค่าลดหย่อนมารดาของคู่สมรส(ค4.4)"
                XlRange.Cells(2, 46).value = "เลขประจำตัวประชาชนมารดาคู่สมรส"
                XlRange.Cells(2, 47).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพบิดาผู้มีเงินได้(6.2)"
                XlRange.Cells(2, 48).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพมารดาผู้มีเงินได้(6.3)"
                XlRange.Cells(2, 49).value = "ค่าเบี้ยประกันสุขภาพบิดามารดาผู้มีเงินได้ (ค6.1)"
                XlRange.Cells(2, 50).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพบิดาคู่สมรส(6.4)"
                XlRange.Cells(2, 51).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพมารดาคู่สมรส(6.5)"
                XlRange.Cells(2, 52).value = "ค่าเบี้ยประกันสุขภาพบิดามารดาของคู่สมรส(ค.6.1/1)"
                XlRange.Cells(2, 53).value = "เบี้ยประกันชีวิตผู้มีเงินได้(ค.7)"
                XlRange.Cells(2, 54).value = "เบี้ยประกันสุขภาพผู้มีเงินได้"
                XlRange.Cells(2, 55).value = "เบี้ยประกันชีวิตแบบบำนาญ(ค.7.1)"
                XlRange.Cells(2, 56).value = "เบี้ยประกันชีวิตคู่สมรส(ค.7.2)"
                XlRange.Cells(2, 57).value = "เงินสะสมกองทุนสำรองเลี้ยงชีพส่วนที่ไม่เกิน 10,000 บาท(ค.8)"
                XlRange.Cells(2, 58).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมเพื่อการเลี้ยงชีพ(ค.10)"
                XlRange.Cells(2, 59).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมเพื่อการออม SSF(ค.11)"
                XlRange.Cells(2, 60).value = "ดอกเบี้ยเงินกู้ยืมฯ(ค.13)"
                XlRange.Cells(2, 61).value = "เงินสมทบกองทุนประกันสังคม(ค.15)"
                XlRange.Cells(2, 62).value = "เงินสมทบกองทุนประกันสังคมคู่สมรส(ค.15)"
                XlRange.Cells(2, 63).value = "ค่าฝากครรภ์และค่าคลอดบุตร(ค.18)"
                XlRange.Cells(2, 64).value = "รวมค่าลดหย่อน(ก.6)"

                ' Data starts after the two header rows; ExcelRecID is raised before each person's
                ' row is written, so the first person lands in row 3.
                ExcelRecID = 2
                i = 63

            End If

            ' ClearTax91_61 runs at the top of every pass, before any per-person value is set.
            For Each drWrite In Me.dsPersonCode.Tables("PersonCode").Rows
                ClearTax91_61()

                ' PersonID is concatenated unquoted, so the filter compares it as a number. A view
                ' with no matching row leaves Count at zero, and the checks below handle that
                ' case.
                dvSumTax.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvSumTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvSumTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "

                ' Appending "" turns a DBNull PersonCode into an empty string.
                EmpCode = drWrite("PersonCode") & ""

                ' Only this person's rows are fetched into the Tax91 table on each pass.
                sqlStr = " SELECT    *        " _
                          & " FROM PRT_TmpTax91           " _
                          & "Where PersonID = " & drWrite("PersonID") & "    "
                ' Clearing is wrapped so that a failure here, such as the table not existing yet,
                ' is ignored and GetDataset still runs.
                Try
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception

                End Try
                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")

                ' dvTax91 is rebuilt over the freshly loaded table; its PersonID filter repeats
                ' the WHERE clause of the query.
                dvTax91 = New DataView(dsTax91.Tables("Tax91"))
                dvTax91.RowFilter = "PersonID = " & drWrite("PersonID") & "  "

                ' No PRT_TmpTax91 rows means no text line and no Excel row for this person.
                If dvTax91.Count > 0 Then
                    ' TranNo is raised here and taken back below when the person turns out to be
                    ' skipped.
                    TranNo = TranNo + 1

                    ' Only the first matching row's SumTax is used; with no match, the amount is
                    ' 0.
                    If dvSumTax.Count > 0 Then
                        EmpTax = 0.0
                        EmpTax = dvSumTax.Item(0).Row("SumTax")
                    Else
                        EmpTax = 0.0
                    End If
                    If dvSumTaxCPS.Count > 0 Then
                        EmpTaxCPS = 0.0
                        EmpTaxCPS = dvSumTaxCPS.Item(0).Row("SumTax")
                    Else
                        EmpTaxCPS = 0.0
                    End If

                    ' EmpTax and EmpTaxCPS are set for this person before PrepareDetailData runs;
                    ' Payment, IncomeCode and Tax91_61 are read only after it returns.
                    PrepareDetailData()

                    ' For IncomeCode "1", the first company SumTax is added to Payment and the
                    ' result is reformatted: Payment "1500.00" with SumTax 250 becomes "1750.00".
                    ' And evaluates both sides, but neither side can fail when Count is zero.
                    If dvSumTaxCom.Count > 0 And IncomeCode = "1" Then
                        Payment = Format(Val(Payment) + dvSumTaxCom.Item(0).Row("SumTax"), "#0.00")
                    End If
                    ' The check is on the formatted string, so only an exact "0.00" skips the
                    ' person. A skipped person undoes the TranNo increment and has nothing
                    ' written.
                    If IncomeCode = "3" And Payment = "0.00" Then
                        TranNo = TranNo - 1
                        Stamp = ""
                    Else
                        Stamp = ""
                        ' BaseTax1 becomes 0 when element 60 is at least element 15, and 1
                        ' otherwise.
                        If Tax91_61(60) >= Tax91_61(15) Then
                            BaseTax1 = 0
                        Else
                            BaseTax1 = 1
                        End If

                        ' Fields are identified only by their position after the "00 " marker. The
                        ' order of the Tax91_61 indexes, the literal 0 fields and the runs of
                        ' empty fields ("|||||", "|||") must stay exactly as they are, since
                        ' inserting or dropping one shifts every later field.
                        Stamp = "00 |" & Tax91_61(1) & "|" & Tax91_61(2) & "|" & Tax91_61(3) & "|" & Tax91_61(4) & "|" & Tax91_61(5) _
                                    & "|" & Tax91_61(6) & "|" & Tax91_61(7) & "|" & Tax91_61(8) _
                        & "|" & Tax91_61(9) & "|" & Tax91_61(10) & "|" & Tax91_61(11) & "|" & Tax91_61(59) _
                                & "|" & Tax91_61(14) & "|" & Tax91_61(15) & "|" & Tax91_61(63) & "|" & Tax91_61(15) & "|" & Tax91_61(19) & "|0|0|" & _
                                                      Tax91_61(22) & "|" & Tax91_61(28) & "|" & Tax91_61(29) & "|" & Tax91_61(30) & "|" & Tax91_61(31) _
                                                    & "|||||" & Tax91_61(32) & "|" & Tax91_61(23) & "|" & Tax91_61(24) & "|" & Tax91_61(25) & "|" & Tax91_61(26) _
                                                    & "|||" & Tax91_61(27) & "|" & Tax91_61(33) & "|" & Tax91_61(34) & "|" & Tax91_61(35) & "|" & Tax91_61(36) _
                                                    & "|" & Tax91_61(37) & "|" & Tax91_61(38) & "|" & Tax91_61(39) & "|" & Tax91_61(40) & "|" & Tax91_61(41) _
                                                    & "|" & Tax91_61(42) & "|" & Tax91_61(43) & "|" & Tax91_61(44) & "|" & Tax91_61(45) & "|" & Tax91_61(46) _
                                                    & "|" & Tax91_61(47) & "|" & Tax91_61(64) & "|" & Tax91_61(48) & "|" & Tax91_61(49) & "|" & Tax91_61(50) _
                                                    & "|" & Tax91_61(51) & "|" & Tax91_61(52) & "|" & Tax91_61(53) & "|" & Tax91_61(54) & "|0|" & Tax91_61(65) & Tax91_61(66) & "|" & Tax91_61(56)

                        myStreamWriter.WriteLine(Stamp)
                        ' i restarts at 0 and is raised once per column in the loop below, so
                        ' inside the loop it always equals index.
                        i = 0
                        ' ExcelRecID advances for every written line, whether or not Excel is
                        ' used.
                        ExcelRecID = ExcelRecID + 1

                        If chkExcel2563.Checked = True Then
                            ' ExportExcel2563 runs first for each person, and Tax91E_61 is read
                            ' only after it returns.
                            ExportExcel2563()
                            For index = 1 To 73
                                i = i + 1
                                Select Case index

                                    Case 1
                                        ' A leading apostrophe makes Excel keep the value as text,
                                        ' so codes and ID numbers keep their leading zeros and are
                                        ' not converted to numbers.
                                        XlRange.Cells(ExcelRecID, i).value = "'" & EmpCode
                                    Case 40
                                        ' The ID number in column 40 is left blank when the amount
                                        ' in column 39, the deduction it belongs to, is zero.
                                        If Tax91E_61(39) = 0.0 Then
                                            XlRange.Cells(ExcelRecID, i).value = ""
                                        Else
                                            XlRange.Cells(ExcelRecID, i).value = "'" & Tax91E_61(index)
                                        End If

                                    Case 42
                                        ' Column 42 follows the same rule and is left blank when
                                        ' the amount in column 41 is zero.
                                        If Tax91E_61(41) = 0.0 Then
                                            XlRange.Cells(ExcelRecID, i).value = ""
                                        Else
                                            XlRange.Cells(ExcelRecID, i).value = "'" & Tax91E_61(index)
                                        End If

                                    Case 16
                                        ' Column 16 is always written with two decimals. Val of an
                                        ' empty or null value gives 0, so it shows "0.00", and
                                        ' "1234.5" becomes "1234.50".
                                        XlRange.Cells(ExcelRecID, i).value = "'" & Format(Val(Tax91E_61(index) & ""), "#0.00")
                                    Case Else
                                        ' Every other column is written as trimmed text.
                                        XlRange.Cells(ExcelRecID, i).value = "'" & Trim(Tax91E_61(index) & "")
                                End Select

                            Next index
                        End If
                    End If

                End If
            Next
            ' Closing flushes the buffered lines, so the file is complete only after this call.
            myStreamWriter.Close()

            If chkExcel2563.Checked = True Then
                ' The workbook is handed to the user unsaved in a visible Excel window; it is not
                ' closed or released here.
                objApp.Visible = True

            End If

            MsgBox("บันทึกเรียบร้อย")


        Catch ex As Exception
            ' On any failure, the text file is closed as it stands, so lines already written stay
            ' in it. Excel is then quit without its save prompt, because DisplayAlerts is off.
            If myStreamWriter IsNot Nothing Then myStreamWriter.Close()
            If objApp IsNot Nothing Then
                objApp.DisplayAlerts = False
                objApp.Quit()
                ' ReleaseComObject drops this code's interop reference to the Excel instance.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(objApp)
            End If
            ' ckExcel is set to True on this path only, and the success message is not shown.
            ckExcel = True
        End Try

    End Sub

End Class
