' Writes one pipe-delimited text line per person in PersonCode and, when chkExcel2561 is checked,
' a matching row in a new Excel sheet. For each person it reloads that person's PRT_TmpTax91 rows
' and reads summed tax from three DataViews filtered by PersonID. It then calls ClearTax91_61,
' PrepareDetailData and, for Excel, ExportExcel2561. After those calls it reads the form-level
' values Tax91_61, Tax91E_61, Payment and IncomeCode to build the output, so the calls must keep
' that order inside the loop. Option Compare Text makes the string comparisons against "1", "3"
' and "0.00" text comparisons.
Option Compare Text
Imports System.IO
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    Private Sub WritetoText2561(ByVal Tmpsql As String)
        Dim wk As String
        Dim strLine As String
        Dim TmpAttr As String

        ' The Excel instance is started on every call. It is made visible at the end only when the
        ' Excel option is checked.
        Dim oTmpExc As New Excel.Application
        Dim dvTax1543, dvTaxCPS, dvTax91E As DataView
        Dim xlsheet As Excel.Worksheet
        Dim xlRange As Excel.Range
        Dim xlColumn As Integer
        Dim xlRow As Integer
        Dim xlExcel As Integer
        Dim File_Text As IO.StreamWriter = Nothing

        Try
            ' The drive and file name are joined with no separator, so txtDrive must already end
            ' with one; for example "D:\" + "tax.txt" gives "D:\tax.txt".
            wk = Trim(txtDrive.Text) + Trim(txtFileName.Text)
            ' Set Export Path and Name
            File_Text = New IO.StreamWriter(wk, False, System.Text.Encoding.Default)

            ' A withholder tax ID that is not 13 characters long only raises a warning box; the
            ' export still goes on.
            If Len(Trim(txtTaxIDCom.Text)) <> 13 Then
                MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ")
            End If
            ' TranNo counts exported records from zero for this run.
            TranNo = 0
            dvTax1543 = New DataView(dsEmpTax.Tables("EmpTax"))
            dvTaxCPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            dvTax91E = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))
            ' Rows 1 and 2 are headers, so person data starts on row 3.
            If chkExcel2561.Checked = True Then
                Dim xlBook As Excel.Workbook

                xlBook = oTmpExc.Workbooks.Add
                xlsheet = xlBook.Worksheets("sheet1")
                ' Cells on this range are indexed from A1, so the row and column numbers below
                ' equal sheet coordinates. Range.Cells can also address cells past the range's
                ' last row or column BJ (62), so such writes still land on the sheet.
                xlRange = xlsheet.Range("A1", "BJ" & dsPersonCode.Tables("PersonCode").Rows.Count)
                xlRow = 1
                xlColumn = 70
                ' Row 1 numbers the data columns: column 1 is blank and column n is labelled n-2,
                ' so column 2 reads "0" and column 69 reads "67".
                xlRange.Cells(1, 1).value = ""
                xlRange.Cells(1, 2).value = "0"
                xlRange.Cells(1, 3).value = "1"
                xlRange.Cells(1, 4).value = "2"
                xlRange.Cells(1, 5).value = "3"
                xlRange.Cells(1, 6).value = "4"
                xlRange.Cells(1, 7).value = "5"
                xlRange.Cells(1, 8).value = "6"
                xlRange.Cells(1, 9).value = "7"
                xlRange.Cells(1, 10).value = "8"
                xlRange.Cells(1, 11).value = "9"
                xlRange.Cells(1, 12).value = "10"
                xlRange.Cells(1, 13).value = "11"
                xlRange.Cells(1, 14).value = "12"
                xlRange.Cells(1, 15).value = "13"
                xlRange.Cells(1, 16).value = "14"
                xlRange.Cells(1, 17).value = "15"
                xlRange.Cells(1, 18).value = "16"
                xlRange.Cells(1, 19).value = "17"
                xlRange.Cells(1, 20).value = "18"
                xlRange.Cells(1, 21).value = "19"
                xlRange.Cells(1, 22).value = "20"
                xlRange.Cells(1, 23).value = "21"
                xlRange.Cells(1, 24).value = "22"
                xlRange.Cells(1, 25).value = "23"
                xlRange.Cells(1, 26).value = "24"
                xlRange.Cells(1, 27).value = "25"
                xlRange.Cells(1, 28).value = "26"
                xlRange.Cells(1, 29).value = "27"
                xlRange.Cells(1, 30).value = "28"
                xlRange.Cells(1, 31).value = "29"
                xlRange.Cells(1, 32).value = "30"
                xlRange.Cells(1, 33).value = "31"
                xlRange.Cells(1, 34).value = "32"
                xlRange.Cells(1, 35).value = "33"
                xlRange.Cells(1, 36).value = "34"
                xlRange.Cells(1, 37).value = "35"
                xlRange.Cells(1, 38).value = "36"
                xlRange.Cells(1, 39).value = "37"
                xlRange.Cells(1, 40).value = "38"
                xlRange.Cells(1, 41).value = "39"
                xlRange.Cells(1, 42).value = "40"
                xlRange.Cells(1, 43).value = "41"
                xlRange.Cells(1, 44).value = "42"
                xlRange.Cells(1, 45).value = "43"
                xlRange.Cells(1, 46).value = "44"
                xlRange.Cells(1, 47).value = "45"
                xlRange.Cells(1, 48).value = "46"
                xlRange.Cells(1, 49).value = "47"
                xlRange.Cells(1, 50).value = "48"
                xlRange.Cells(1, 51).value = "49"
                xlRange.Cells(1, 52).value = "50"
                xlRange.Cells(1, 53).value = "51"
                xlRange.Cells(1, 54).value = "52"
                xlRange.Cells(1, 55).value = "53"
                xlRange.Cells(1, 56).value = "54"
                xlRange.Cells(1, 57).value = "55"
                xlRange.Cells(1, 58).value = "56"
                xlRange.Cells(1, 59).value = "57"
                xlRange.Cells(1, 60).value = "58"
                xlRange.Cells(1, 61).value = "59"
                xlRange.Cells(1, 62).value = "60"
                xlRange.Cells(1, 63).value = "61"
                xlRange.Cells(1, 64).value = "62"
                xlRange.Cells(1, 65).value = "63"
                xlRange.Cells(1, 66).value = "64"
                xlRange.Cells(1, 67).value = "65"
                xlRange.Cells(1, 68).value = "66"
                xlRange.Cells(1, 69).value = "67"
                ' Row 2 holds the Thai headings for columns 1 to 69. Column 1 is the employee
                ' code, and the rest follow the order of the values written by the loop below.
                xlRange.Cells(2, 1).value = "รหัสพนักงาน"
                xlRange.Cells(2, 2).value = "ลำดับที่"
                xlRange.Cells(2, 3).value = "เลขประชาชน"
                xlRange.Cells(2, 4).value = "คำนำหน้าชื่อ"
                xlRange.Cells(2, 5).value = "ชื่อ"
                xlRange.Cells(2, 6).value = "นามสกุล"
                xlRange.Cells(2, 7).value = "สถานะผู้มีเงินได้"""
                xlRange.Cells(2, 8).value = "สถานภาพการสมรส"
                xlRange.Cells(2, 9).value = "เลขประจำตัวประชาชน คู่สมรส"
                xlRange.Cells(2, 10).value = "คำนำหน้าชื่อคู่สมรส"
                xlRange.Cells(2, 11).value = "ชื่อคู่สมรส"
                xlRange.Cells(2, 12).value = "นามสกุลคู่สมรส"
                xlRange.Cells(2, 13).value = "เงินได้พึงประเมิน(ก.1)"
                xlRange.Cells(2, 14).value = "เงินบริจาคเพื่อการศึกษา หักได้ 2เท่าของเงินที่จ่ายฯ (ก.8)"
                xlRange.Cells(2, 15).value = "หักเงินบริจาคฯ (ก.10)"
                xlRange.Cells(2, 16).value = "หักภาษีเงินได้หัก ณ ที่จ่าย(ก.15)"
                xlRange.Cells(2, 17).value = "หักภาษีที่ชำระภ.ง.ด.91กรณียื่นเพิ่มเติม"
                xlRange.Cells(2, 18).value = "รวมภาษีที่ต้องชำระ/ได้คืน"
                xlRange.Cells(2, 19).value = "เงินสะสมกองทุนสำรองเลี้ยงชีพlส่วนที่เกิน 10,000 บาท(ข.1)"
                xlRange.Cells(2, 20).value = "เงินสะสม กบข.(ข2)"
                xlRange.Cells(2, 21).value = "เงินทุนสะสมกองทุนสงเคราะห์ครู(ข.3)"
                xlRange.Cells(2, 22).value = "ค่าลดหย่อนคู่สมรส ค.2"
                xlRange.Cells(2, 23).value = "จำนวนบุตร ลดหย่อน 30,000 บาท"
                xlRange.Cells(2, 24).value = "เลขประจำตัวประชาชนบุตร1"
                xlRange.Cells(2, 25).value = "เลขประจำตัวประชาชนบุตร2"
                xlRange.Cells(2, 26).value = "เลขประจำตัวประชาชนบุตร3"
                xlRange.Cells(2, 27).value = "เลขประจำตัวประชาชนบุตร4"
                xlRange.Cells(2, 28).value = "เลขประจำตัวประชาชนบุตร5"
                xlRange.Cells(2, 29).value = "เลขประจำตัวประชาชนบุตร6"
                xlRange.Cells(2, 30).value = "เลขประจำตัวประชาชนบุตร7"
                xlRange.Cells(2, 31).value = "ค่าลดหยอนบุตร 30,000 บาท(ค.3.2)"
                xlRange.Cells(2, 32).value = "จำนวนบุตรลดหย่อน 60,000 บาท"
                xlRange.Cells(2, 33).value = "เลขประจำตัวประชาชนบุตร1"
                xlRange.Cells(2, 34).value = "เลขประจำตัวประชาชนบุตร2"
                xlRange.Cells(2, 35).value = "เลขประจำตัวประชาชนบุตร3"
                xlRange.Cells(2, 36).value = "เลขประจำตัวประชาชนบุตร4"
                xlRange.Cells(2, 37).value = "เลขประจำตัวประชาชนบุตร5"
                xlRange.Cells(2, 38).value = "ค่าลดหยอนบุตร 60,000 บาท(ค.3.2)"
                xlRange.Cells(2, 39).value = "ค่าลดหย่อนบิดาของผู้มีเงินได้(ค.4.1)"
                xlRange.Cells(2, 40).value = "เลขประจำตัวประชาชนบิดาผู้มีเงินได้"
                xlRange.Cells(2, 41).value = "ค่าลดหย่อนมารดาของผู้มีเงินได้(ค.4.2)"
                xlRange.Cells(2, 42).value = "เลขประจำตัวประชาชนมารดาผู้มีเงินได้"
                xlRange.Cells(2, 43).value = "ค่าลดหย่อนบิดาของคู่สมรส (ค4.3)"
                xlRange.Cells(2, 44).value = "เลขประจำตัวประชาชนบิดาคู่สมรส"
                xlRange.Cells(2, 45).value = "ค่าลดหย่อนมารดาของคู่สมรส(ค4.4)"
                xlRange.Cells(2, 46).value = "เลขประจำตัวประชาชนมารดาคู่สมรส"
                xlRange.Cells(2, 47).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพบิดาผู้มีเงินได้(6.2)"
                xlRange.Cells(2, 48).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพมารดาผู้มีเงินได้(6.3)"
                xlRange.Cells(2, 49).value = "ค่าเบี้ยประกันสุขภาพบิดามารดาผู้มีเงินได้ (ค6.1)"
                xlRange.Cells(2, 50).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพบิดาคู่สมรส(6.4)"
                xlRange.Cells(2, 51).value = "เลขประจำตัวประชาชนเบี้ยประกันสุขภาพมารดาคู่สมรส(6.5)"
                xlRange.Cells(2, 52).value = "ค่าเบี้ยประกันสุขภาพบิดามารดาของคู่สมรส(ค.6.1/1)"
                xlRange.Cells(2, 53).value = "เบี้ยประกันชีวิตผู้มีเงินได้(ค.7)"
                xlRange.Cells(2, 54).value = "เบี้ยประกันสุขภาพผู้มีเงินได้"
                xlRange.Cells(2, 55).value = "เบี้ยประกันชีวิตแบบบำนาญ(ค.7.1)"
                xlRange.Cells(2, 56).value = "เบี้ยประกันชีวิตคู่สมรส(ค.7.2)"
                xlRange.Cells(2, 57).value = "เงินสะสมกองทุนสำรองเลี้ยงชีพส่วนที่ไม่เกิน 10,000 บาท(ค.8)"
                xlRange.Cells(2, 58).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมเพื่อการเลี้ยงชีพ(ค.9)"
                xlRange.Cells(2, 59).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมหุ้นระยะยาว(ค.10)"
                xlRange.Cells(2, 60).value = "ดอกเบี้ยเงินกู้ยืมฯ(ค.11)"
                xlRange.Cells(2, 61).value = "เงินสมทบกองทุนประกันสังคม(ค.13)"
                xlRange.Cells(2, 62).value = "เงินสมทบกองทุนประกันสังคมคู่สมรส(ค.13)"
                xlRange.Cells(2, 63).value = "ค่าฝากครรภ์และค่าคลอดบุตร"
                xlRange.Cells(2, 64).value = "รวมค่าลดหย่อน(ก.6)"
                xlRange.Cells(2, 65).value = "เงินได้ก่อนหักค่าใช้จ่าย"
                xlRange.Cells(2, 66).value = "ค่าใช้จ่าย 50% ไม่เกิน 100,000 บาท"
                xlRange.Cells(2, 67).value = "เงินได้สุทธิ"
                xlRange.Cells(2, 68).value = "ภาษีที่คำนวณได้"
                xlRange.Cells(2, 69).value = "สถานะรวมภาษีที่คำนวนได้"

                ' xlRow is advanced before each data row is written, so the first person lands on
                ' row 3.
                xlRow = 2
                xlColumn = 68
            End If

            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows

                ClearTax91_61()
                ' All three views are refiltered to the current person, so the Count checks below
                ' only see that person's rows.
                dvTax1543.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvTax91E.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                EmpCode = drWrite("PersonCode") & ""
                ' sqlStr is reused for the per-person query against PRT_TmpTax91.
                sqlStr = " SELECT    *        FROM PRT_TmpTax91           Where PersonID = " & drWrite("PersonID") & "    "

                Try
                    ' Clearing is wrapped because the Tax91 table may not exist yet on the first
                    ' pass. The indexer then returns Nothing, and the resulting error is ignored.
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception

                End Try
                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")

                dvTax91 = New DataView(dsTax91.Tables("Tax91"))
                dvTax91.RowFilter = "PersonID = " & drWrite("PersonID") & "  "

                ' A person with no PRT_TmpTax91 row produces no output and does not use up a
                ' TranNo.
                If dvTax91.Count > 0 Then
                    TranNo = TranNo + 1
                    ' Only the first matching row's SumTax is used; with no row, EmpTax is 0.
                    If dvTax1543.Count > 0 Then
                        EmpTax = 0
                        EmpTax = dvTax1543.Item(0).Row("SumTax")
                    Else
                        EmpTax = 0
                    End If
                    ' Same rule for the CPS table: first row's SumTax, otherwise 0.
                    If dvTaxCPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = dvTaxCPS.Item(0).Row("SumTax")
                    Else
                        EmpTaxCPS = 0
                    End If
                    PrepareDetailData()
                    ' Only for IncomeCode "1" is the first EmpTaxCom SumTax added to Payment, and
                    ' the result is re-formatted to two decimals. For example, "1500.00" plus 200
                    ' gives "1700.00".
                    If dvTax91E.Count > 0 And IncomeCode = "1" Then
                        Payment = Format(Val(Payment) + dvTax91E(0).Row("SumTax"), "#0.00")
                    End If
                    ' This is a text comparison, so the record is skipped only when Payment is
                    ' exactly "0.00" and IncomeCode is "3". In that case the counter is rolled
                    ' back.
                    If IncomeCode = "3" And Payment = "0.00" Then
                        TranNo = TranNo - 1
                    Else
                        strLine = ""
                        Dim paidStatus As String
                        ' paidStatus is 0 (overpaid, per the Thai note) when Tax91_61(60) is at
                        ' least Tax91_61(15). It is 1 (underpaid) otherwise, so equal values count
                        ' as 0.
                        If Tax91_61(60) >= Tax91_61(15) Then
                            paidStatus = 0 'ชำระเกิน
                        Else
                            paidStatus = 1 'ชำระขาด
                        End If
                        ' The record starts with "00 |". It then holds Tax91_61 indexes 1–11, then
                        ' 62, 63, 15, 63, 15, then paidStatus, 19, two literal zeros, 13, 23, 27,
                        ' 28, 32 through 54, and 56. That makes 49 pipe-separated fields in a
                        ' fixed order that the reader of this file depends on.
                        strLine = "00" & " |" & Tax91_61(1) & "|" & Tax91_61(2) & "|" & Tax91_61(3) & "|" & Tax91_61(4) & "|" & Tax91_61(5) & "|" & Tax91_61(6) & "|" & Tax91_61(7) & "|" & Tax91_61(8) & "|" & Tax91_61(9) & "|" & Tax91_61(10) & "|" & Tax91_61(11) & "|" & Tax91_61(62) & "|" & Tax91_61(63) & "|" & Tax91_61(15) & "|" & Tax91_61(63) & "|" & Tax91_61(15) & "|" & paidStatus & "|" & Tax91_61(19) & "|0|0|" & Tax91_61(13) & "|" & Tax91_61(23) & "|" & Tax91_61(27) & "|" & Tax91_61(28) & "|" & Tax91_61(32) & "|" & Tax91_61(33) & "|" & Tax91_61(34) & "|" & Tax91_61(35) & "|" & Tax91_61(36) & "|" & Tax91_61(37) & "|" & Tax91_61(38) & "|" & Tax91_61(39) & "|" & Tax91_61(40) & "|" & Tax91_61(41) & "|" & Tax91_61(42) & "|" & Tax91_61(43) & "|" & Tax91_61(44) & "|" & Tax91_61(45) & "|" & Tax91_61(46) & "|" & Tax91_61(47) & "|" & Tax91_61(48) & "|" & Tax91_61(49) & "|" & Tax91_61(50) & "|" & Tax91_61(51) & "|" & Tax91_61(52) & "|" & Tax91_61(53) & "|" & Tax91_61(54) & "|" & Tax91_61(56)
                        TmpAttr = strLine
                        File_Text.WriteLine(TmpAttr)

                        ' xlColumn is reset per person, and the loop below walks it in step with
                        ' xlExcel, so column n gets value n.
                        xlColumn = 0
                        xlRow = xlRow + 1
                        If chkExcel2561.Checked = True Then
                            ' ExportExcel2561 is called before the loop reads Tax91E_61, so the
                            ' row is built from what that call leaves in the array.
                            ExportExcel2561()
                            ' The loop writes 73 columns, while the header rows label only 69.
                            For xlExcel = 1 To 73
                                xlColumn = xlColumn + 1
                                Select Case xlExcel
                                    Case 1
                                        ' Column 1 always gets EmpCode instead of Tax91E_61(1).
                                        ' The leading apostrophe makes Excel keep it as text, so
                                        ' leading zeros survive.
                                        xlRange.Cells(xlRow, xlColumn).value = "'" & EmpCode
                                    Case 40
                                        ' The heading for column 40 is the taxpayer's father's ID.
                                        ' It is left blank when the matching deduction in
                                        ' Tax91E_61(39) is zero.
                                        If Tax91E_61(39) = 0 Then
                                            xlRange.Cells(xlRow, xlColumn).value = ""
                                        Else
                                            xlRange.Cells(xlRow, xlColumn).value = "'" & Tax91E_61(xlExcel)
                                        End If
                                    Case 42
                                        ' Column 42, the mother's ID, is blanked in the same way
                                        ' when the deduction in Tax91E_61(41) is zero.
                                        If Tax91E_61(41) = 0 Then
                                            xlRange.Cells(xlRow, xlColumn).value = ""
                                        Else
                                            xlRange.Cells(xlRow, xlColumn).value = "'" & Tax91E_61(xlExcel)
                                        End If
                                    Case 16
                                        ' Column 16 (withholding tax) is normalised to two
                                        ' decimals. For example, "1234.5" becomes "1234.50", and
                                        ' an empty value goes through Val as 0 and becomes "0.00".
                                        xlRange.Cells(xlRow, xlColumn).value = "'" & Format(Val(Tax91E_61(xlExcel) & ""), "#0.00")
                                    Case Else
                                        ' Every other value is trimmed and stored as text through
                                        ' the apostrophe prefix, so Excel does not reformat
                                        ' numbers or IDs.
                                        xlRange.Cells(xlRow, xlColumn).value = "'" & Trim(Tax91E_61(xlExcel) & "")
                                End Select
                            Next
                        End If

                    End If

                End If

            Next

            ' The text file is closed before Excel is shown. The workbook is left open for the
            ' user and is not saved by this method.
            File_Text.Close()
            If chkExcel2561.Checked = True Then
                oTmpExc.Visible = True
            End If
            MsgBox("บันทึกเรียบร้อย")
        Catch ex As Exception
            ' On any error the writer is closed and ckExcel is set to True. The error is not shown
            ' here, and the success message is skipped.
            If File_Text IsNot Nothing Then File_Text.Close()
            ckExcel = True
        End Try
    End Sub

End Class
