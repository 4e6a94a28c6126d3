' Exports withholding-tax records to a pipe-delimited text file and, when the Excel option is
' checked, mirrors them into a new, visible Excel workbook. For each person in dsPersonCode it
' filters three tax-sum views by PersonID and reloads that person's PRT_TmpTax91 rows. It then
' fills the shared form state (Tax91, Payment, IncomeCode, EmpTax, EmpTaxCPS) through ClearTax91
' and PrepareDetailData, and writes one line. When the sheet is wanted, ExportExcel2556 runs
' before the Tax91E values are copied into the row. TranNo counts the records kept, and on any
' error a message is shown, the file is closed and Excel is quit.
Option Compare Text
Imports System.IO
Imports Microsoft.Office.Interop
Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole export in one pass. Text comparisons such as IncomeCode = "1" and Payment =
    ''' "0.00" follow Option Compare Text at the top of the file.
    ''' </summary>
    Private Sub WritetoText2555(ByVal Tmpsql As String)
        '#################################################
        Dim exApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim oWB As Microsoft.Office.Interop.Excel.Workbook

        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim RowNo As Integer
        Dim ColNo As Integer
        Dim allCellsRange As Microsoft.Office.Interop.Excel.Range
        Dim k As String
        '#################################################
        Dim strTmp As String
        Dim strpath As String
        Dim ObjWriter As System.IO.StreamWriter = Nothing

        Try
            ' The two trimmed texts are joined with no separator added, so the drive box must end
            ' with its own separator; for example "D:\" and "tax.txt" give "D:\tax.txt".
            strpath = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            ' The withholder's ID must be exactly 10 characters after trimming. Otherwise the
            ' method exits before any file is created or overwritten. Len counts characters, so
            ' the digits themselves are not checked.
            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then
                MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ")
                Exit Sub
            End If
            ' False overwrites any existing file rather than appending to it, and text is written
            ' in the platform's default encoding.
            ObjWriter = New System.IO.StreamWriter(strpath, False, System.Text.Encoding.Default)

            ' Resets the record counter so numbering starts from zero on each export.
            TranNo = 0

            ' The three views are built once, outside the loop. Only their RowFilter changes per
            ' person, so each view shows just the current person's rows.
            Dim dvEmpTax As New DataView(dsEmpTax.Tables("EmpTax"))
            Dim dvEmpTaxCPS As New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            Dim dvEmpTaxCom As New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))

            If chkExcel2553.Checked = True Then
                exApp = New Microsoft.Office.Interop.Excel.Application
                oWB = exApp.Workbooks.Add
                oSheet = oWB.Worksheets("sheet1")

                ' Range.Cells is addressed relative to A1, so cells past column BJ (up to column
                ' 69) and rows past the person count can still be written through this range.
                allCellsRange = oSheet.Range("A1", "BJ" & dsPersonCode.Tables("PersonCode").Rows.Count)

                '-- เขียนข้อความใน Range ย่อยๆผ่านการทำ instance ของ Range
                RowNo = 1
                ColNo = 67
                ' Row 1 carries column index labels. Column 1 is blank and column c holds c-2, so
                ' column 69 shows "67".
                allCellsRange.Cells(1, 1).value = ""
                allCellsRange.Cells(1, 2).value = "0"
                allCellsRange.Cells(1, 3).value = "1"
                allCellsRange.Cells(1, 4).value = "2"
                allCellsRange.Cells(1, 5).value = "3"
                allCellsRange.Cells(1, 6).value = "4"
                allCellsRange.Cells(1, 7).value = "5"
                allCellsRange.Cells(1, 8).value = "6"
                allCellsRange.Cells(1, 9).value = "7"
                allCellsRange.Cells(1, 10).value = "8"
                allCellsRange.Cells(1, 11).value = "9"
                allCellsRange.Cells(1, 12).value = "10"
                allCellsRange.Cells(1, 13).value = "11"
                allCellsRange.Cells(1, 14).value = "12"
                allCellsRange.Cells(1, 15).value = "13"
                allCellsRange.Cells(1, 16).value = "14"
                allCellsRange.Cells(1, 17).value = "15"
                allCellsRange.Cells(1, 18).value = "16"
                allCellsRange.Cells(1, 19).value = "17"
                allCellsRange.Cells(1, 20).value = "18"
                allCellsRange.Cells(1, 21).value = "19"
                allCellsRange.Cells(1, 22).value = "20"
                allCellsRange.Cells(1, 23).value = "21"
                allCellsRange.Cells(1, 24).value = "22"
                allCellsRange.Cells(1, 25).value = "23"
                allCellsRange.Cells(1, 26).value = "24"
                allCellsRange.Cells(1, 27).value = "25"
                allCellsRange.Cells(1, 28).value = "26"
                allCellsRange.Cells(1, 29).value = "27"
                allCellsRange.Cells(1, 30).value = "28"
                allCellsRange.Cells(1, 31).value = "29"
                allCellsRange.Cells(1, 32).value = "30"
                allCellsRange.Cells(1, 33).value = "31"
                allCellsRange.Cells(1, 34).value = "32"
                allCellsRange.Cells(1, 35).value = "33"
                allCellsRange.Cells(1, 36).value = "34"
                allCellsRange.Cells(1, 37).value = "35"
                allCellsRange.Cells(1, 38).value = "36"
                allCellsRange.Cells(1, 39).value = "37"
                allCellsRange.Cells(1, 40).value = "38"
                allCellsRange.Cells(1, 41).value = "39"
                allCellsRange.Cells(1, 42).value = "40"
                allCellsRange.Cells(1, 43).value = "41"
                allCellsRange.Cells(1, 44).value = "42"
                allCellsRange.Cells(1, 45).value = "43"
                allCellsRange.Cells(1, 46).value = "44"
                allCellsRange.Cells(1, 47).value = "45"
                allCellsRange.Cells(1, 48).value = "46"
                allCellsRange.Cells(1, 49).value = "47"
                allCellsRange.Cells(1, 50).value = "48"
                allCellsRange.Cells(1, 51).value = "49"
                allCellsRange.Cells(1, 52).value = "50"
                allCellsRange.Cells(1, 53).value = "51"
                allCellsRange.Cells(1, 54).value = "52"
                allCellsRange.Cells(1, 55).value = "53"
                allCellsRange.Cells(1, 56).value = "54"
                allCellsRange.Cells(1, 57).value = "55"
                allCellsRange.Cells(1, 58).value = "56"
                allCellsRange.Cells(1, 59).value = "57"
                allCellsRange.Cells(1, 60).value = "58"
                allCellsRange.Cells(1, 61).value = "59"
                allCellsRange.Cells(1, 62).value = "60"
                allCellsRange.Cells(1, 63).value = "61"
                allCellsRange.Cells(1, 64).value = "62"
                allCellsRange.Cells(1, 65).value = "63"
                allCellsRange.Cells(1, 66).value = "64"
                allCellsRange.Cells(1, 67).value = "65"
                allCellsRange.Cells(1, 68).value = "66"
                allCellsRange.Cells(1, 69).value = "67"
                ' Row 2 carries the Thai captions for all 69 columns, matching the Select Case
                ' layout used for the data rows below.
                allCellsRange.Cells(2, 1).value = "รหัสพนักงาน"
                allCellsRange.Cells(2, 2).value = "ลำดับที่"
                allCellsRange.Cells(2, 3).value = "ยื่นปกติ"
                allCellsRange.Cells(2, 4).value = "เลขประจำตัวปชช.ของผู้เสียภาษี 13 หลัก "
                allCellsRange.Cells(2, 5).value = "คำนำหน้าชื่อผู้เสียภาษี"
                allCellsRange.Cells(2, 6).value = "ชื่อ"
                allCellsRange.Cells(2, 7).value = "นามสกุล"
                allCellsRange.Cells(2, 8).value = "สถานะผู้มีเงินได้(ต้องกรอก)"""
                allCellsRange.Cells(2, 9).value = "สถานะการสมรส(ต้องกรอก)"
                allCellsRange.Cells(2, 10).value = "เลขประจำตัวประชาชน คู่สมรส"
                allCellsRange.Cells(2, 11).value = "คำนำหน้าชื่อคู่สมรส"
                allCellsRange.Cells(2, 12).value = "ชื่อคู่สมรส"
                allCellsRange.Cells(2, 13).value = "นามสกุลคู่สมรส"
                allCellsRange.Cells(2, 14).value = "เงินได้พึงประเมินของผู้มีเงินได้ ก.1"
                allCellsRange.Cells(2, 15).value = "เงินสะสมกลช(ส่วนที่เกิน 10,000) ข.1"
                allCellsRange.Cells(2, 16).value = "เงินสะสมกบช. ข.2"
                allCellsRange.Cells(2, 17).value = "เงินสะสมกองทุนสงเคราะห์ ข.3"
                allCellsRange.Cells(2, 18).value = "เงินชดเชยที่ได้ตามกฎหมายแรงงาน ข.5"
                allCellsRange.Cells(2, 19).value = "เงินได้ก่อนหักค่าใช้จ่าย ก.3"
                allCellsRange.Cells(2, 20).value = "ค่าใช้จ่าย 40% ไม่เกิน 60,000 บาท ก.4"
                allCellsRange.Cells(2, 21).value = "เงินได้หลังหักค่าใช้จ่าย ก.5"
                allCellsRange.Cells(2, 22).value = "ค่าลดหย่อนผู้มีเงินได้ ค.1"
                allCellsRange.Cells(2, 23).value = "ค่าลดหย่อนคู่สมรส ค.2"
                allCellsRange.Cells(2, 24).value = "จำนวนบุตรที่ไม่ศึกษา "
                allCellsRange.Cells(2, 25).value = "เลขประจำตัวปชช.บุตรไม่ศึกษาคนที่1"
                allCellsRange.Cells(2, 26).value = "เลขประจำตัวปชช.บุตรไม่ศึกษาคนที่2"
                allCellsRange.Cells(2, 27).value = "เลขประจำตัวปชช.บุตรไม่ศึกษาคนที่3"
                allCellsRange.Cells(2, 28).value = "ค่าลดหย่อนบุตรที่ไม่ศึกษา ค.3.1"
                allCellsRange.Cells(2, 29).value = "จำนวนบุตรที่ศึกษา"
                allCellsRange.Cells(2, 30).value = "เลขประจำตัวปชช.บุตรศึกษาคนที่1"
                allCellsRange.Cells(2, 31).value = "เลขประจำตัวปชช.บุตรศึกษาคนที่2"
                allCellsRange.Cells(2, 32).value = "เลขประจำตัวปชช.บุตรศึกษาคนที่3"
                allCellsRange.Cells(2, 33).value = "ค่าลดหย่อนบุตรที่ศึกษา ค.3.2"
                allCellsRange.Cells(2, 34).value = "เลขประจำตัวปชช.บิดาผู้มีเงินได้ "
                allCellsRange.Cells(2, 35).value = "ค่าลดหย่อนมารดาผู้มีเงินได้ ค.4.1"
                allCellsRange.Cells(2, 36).value = "เลขประจำตัวปชช มารดาผู้เสียภาษี"
                allCellsRange.Cells(2, 37).value = "ค่าลดหย่อนมารดาผู้มีเงินได้ ค.4.2"
                allCellsRange.Cells(2, 38).value = "เลขประจำตัวปชช.บิดาคู่สมรส(กรณีคู่สมรสไม่มีเงินได้)"
                allCellsRange.Cells(2, 39).value = "ค่าลดหย่อนบิดาคู่สมรส ค.4.3"
                allCellsRange.Cells(2, 40).value = "เลขประจำตัวปชช.มารดาคู่สมรส(กรณีคู่สมรสไม่มีเงินได้)"
                allCellsRange.Cells(2, 41).value = "ค่าลดหย่อนมารดาคู่สมรส ค.4.4"
                allCellsRange.Cells(2, 42).value = "เลขประจำตัวปชช.บิดาผู้เสียภาษี"
                allCellsRange.Cells(2, 43).value = "เลขประจำตัวปชช.มารดาผู้เสียภาษี"
                allCellsRange.Cells(2, 44).value = "เลขประจำตัวปชช.บิดาคู่สมรถที่ไม่มีเงินได้"
                allCellsRange.Cells(2, 45).value = "เลขประจำตัวปชช.มารดาคู่สมรถที่ไม่มีเงินได้"
                allCellsRange.Cells(2, 46).value = "เบี้ยประกันสุขภาพ บิดามารดา ของผู้มีเงินได้จำนวนรวม"
                allCellsRange.Cells(2, 47).value = "เบี้ยประกันสุขภาพ บิดามารดา ของคู่สมรสที่ไม่มีเงินได้จำนวนรวม"
                allCellsRange.Cells(2, 48).value = "เบี้ยประกันชีวิตผู้มีเงินได้แบบทั่วไป ค.7"
                allCellsRange.Cells(2, 49).value = "เบี้ยประกันชีวิตผู้มีเงินได้แบบบำนาญ ค.7.1"
                allCellsRange.Cells(2, 50).value = "เบี้ยประกันชีวิตคู่สมรถที่ไม่มีเงินได้ ค.7.2"
                allCellsRange.Cells(2, 51).value = "กสช (ไม่เกิน 10,000) ค.8"
                allCellsRange.Cells(2, 52).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมเพื่อการเลี้ยงชีพ ค.9"
                allCellsRange.Cells(2, 53).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมหุ้นระยะยาว ค.10"
                allCellsRange.Cells(2, 54).value = "ค่าดอกเบี้ยเงินกู้ซื้ออาคาร/ที่อยู่อาศัย ค.11"
                allCellsRange.Cells(2, 55).value = "เงินสมทบประกันสังคมไม่เกิน 9,000 บาท ค.12"
                allCellsRange.Cells(2, 56).value = "ค่าเดินทางภายในประเทศ 16-31 ธค 57 ค.13"
                allCellsRange.Cells(2, 57).value = "รวมค่าลดหย่อน ก.6"
                allCellsRange.Cells(2, 58).value = "เงินได้หลังหักค่าลดหย่อน ก.7"
                allCellsRange.Cells(2, 59).value = "เงินสนับสนุนการศึกษา ก.8"
                allCellsRange.Cells(2, 60).value = "เงินสนับสนุนการกีฬา(สิ้นสุดปี 2551 แล้ว)"
                allCellsRange.Cells(2, 61).value = "เงินได้หลังหักเงินสนับสนุนการศึกษา ก.9"
                allCellsRange.Cells(2, 62).value = "เงินบริจาคเพื่อการกุศลสาธารณะ ก.10"
                allCellsRange.Cells(2, 63).value = "เงินได้สุทธิ ก.11"
                allCellsRange.Cells(2, 64).value = "ภาษีที่คำนวณได้ ก.12"
                allCellsRange.Cells(2, 65).value = "ภาษีหัก ณ ที่จ่าย ก.15"
                allCellsRange.Cells(2, 66).value = "หักภาษีที่ชำระ ภงด.91 กรณียื่นเพิ่มเติม"
                allCellsRange.Cells(2, 67).value = "รวมภาษีที่ต้องชำระ/ได้คืน"
                allCellsRange.Cells(2, 68).value = "สถานะรวมภาษีที่คำนวณได้"
                allCellsRange.Cells(2, 69).value = ("ลักษณะการขอคืน(ช่องนี้ต้องกรอก)")
                ' Data rows start at row 3, because RowNo is raised by one before each record is
                ' written.
                RowNo = 2 '' ตัวนับตัวยืน 
                ColNo = 69 '' ตัวนับตัวนอน
            End If
            ' Visits every person row. Only persons whose PRT_TmpTax91 query returns rows produce
            ' output.
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                ' Runs before any of this person's filters or queries, ahead of PrepareDetailData.
                ClearTax91()
                ' PersonID is spliced into the filter unquoted, so the filter works as a numeric
                ' comparison on that column.
                dvEmpTax.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "

                EmpCode = drWrite("PersonCode") & ""

                ' Query restricted to the current person, again built by concatenating the
                ' PersonID value.
                sqlStr = " SELECT    *        FROM PRT_TmpTax91           Where PersonID = " & drWrite("PersonID") & "    "

                ' Clearing can throw when the "Tax91" table is not yet in dsTax91, for example on
                ' the first person. The exception is swallowed so that the load below still runs.
                Try
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception

                End Try
                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")
                ' A fresh view is made over the reloaded table. The filter below applies the same
                ' PersonID again.
                dvTax91 = New DataView(dsTax91.Tables("Tax91"))
                dvTax91.RowFilter = "PersonID = " & drWrite("PersonID") & "  "

                ' Persons with no Tax91 rows are skipped entirely and do not advance TranNo.
                If dvTax91.Count > 0 Then
                    TranNo = TranNo + 1

                    ' Takes SumTax from the first matching row only, and uses 0 when the person
                    ' has no row in the view.
                    If dvEmpTax.Count > 0 Then
                        EmpTax = 0
                        EmpTax = dvEmpTax(0).Row("SumTax")
                    Else
                        EmpTax = 0
                    End If
                    ' Same rule as above for the CPS sums: the first row's SumTax, or 0 when there
                    ' is none.
                    If dvEmpTaxCPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = dvEmpTaxCPS(0).Row("SumTax")
                    Else
                        EmpTaxCPS = 0
                    End If

                    ' Runs only after EmpTax and EmpTaxCPS hold this person's values, and before
                    ' Payment and IncomeCode are read below.
                    PrepareDetailData()
                    ' For income code "1", the first EmpTaxCom SumTax is added to Payment and the
                    ' total is reformatted to two decimals. For example, "1200.50" plus 300 gives
                    ' "1500.50".
                    If dvEmpTaxCom.Count > 0 And IncomeCode = "1" Then
                        Payment = Format(Val(Payment) + dvEmpTaxCom(0).Row("SumTax"), "#0.00")
                    End If
                    ' With income code "3" and a zero Payment, the record is dropped: the counter
                    ' is decremented and nothing goes to the file or the sheet. The test is on the
                    ' formatted text, so only exactly "0.00" matches.
                    If IncomeCode = "3" And Payment = "0.00" Then
                        TranNo = TranNo - 1
                        strTmp = ""

                    Else
                        strTmp = ""

                        ' k becomes "0" when Tax91(60) is at least Tax91(15), and "1" otherwise.
                        ' It fills the 18th Tax91 position in the line below.
                        If Tax91(60) >= Tax91(15) Then
                            k = 0
                        Else
                            k = 1
                        End If
                        ' The line starts with "00 " and then carries 48 pipe-separated fields.
                        ' Tax91(1) to (48) are used in order, with these changes: (12) is omitted,
                        ' (18) is replaced by k, (20) and (21) become literal 0, and an extra 0
                        ' sits between (41) and (42).
                        strTmp = "00 |" & Tax91(1) & "|" & Tax91(2) & "|" & Tax91(3) & "|" & Tax91(4) & "|" & Tax91(5) & "|" & Tax91(6) & "|" & Tax91(7) & "|" & Tax91(8) & "|" & Tax91(9) & "|" & Tax91(10) & "|" & Tax91(11) & "|" & Tax91(13) & "|" & Tax91(14) & "|" & Tax91(15) & "|" & Tax91(16) & "|" & Tax91(17) & "|" & k & "|" & Tax91(19) & "|0|0|" & Tax91(22) & "|" & Tax91(23) & "|" & Tax91(24) & "|" & Tax91(25) & "|" & Tax91(26) & "|" & Tax91(27) & "|" & Tax91(28) & "|" & Tax91(29) & "|" & Tax91(30) & "|" & Tax91(31) & "|" & Tax91(32) & "|" & Tax91(33) & "|" & Tax91(34) & "|" & Tax91(35) & "|" & Tax91(36) & "|" & Tax91(37) & "|" & Tax91(38) & "|" & Tax91(39) & "|" & Tax91(40) & "|" & Tax91(41) & "|0|" & Tax91(42) & "|" & Tax91(43) & "|" & Tax91(44) & "|" & Tax91(45) & "|" & Tax91(46) & "|" & Tax91(47) & "|" & Tax91(48)

                        ObjWriter.WriteLine(strTmp)

                        Dim LoopCol As Integer

                        ' Columns restart at 1 for each data row. RowNo moves down one row per
                        ' written record, whether or not Excel is used.
                        ColNo = 0
                        RowNo = RowNo + 1

                        If chkExcel2553.Checked = True Then

                            ' Runs before the loop because the Tax91E values read below must
                            ' already be filled for this person.
                            ExportExcel2556()

                            ' Writes exactly 69 cells per row, matching the two header rows. The
                            ' leading apostrophe makes Excel keep each value as text, so leading
                            ' zeros survive.
                            For LoopCol = 1 To 69
                                ColNo = ColNo + 1
                                Select Case LoopCol
                                    Case 1
                                        ' Column 1 holds the employee code taken from PersonCode.
                                        allCellsRange.Cells(RowNo, ColNo).value = "'" & EmpCode
                                    Case 2
                                        ' Column 2, the sequence number, is always left blank.
                                        allCellsRange.Cells(RowNo, ColNo).value = ""
                                    Case 34
                                        ' The ID in column 34 is shown only when the related
                                        ' amount in Tax91E(35) is non-zero, and is left blank
                                        ' otherwise.
                                        If Tax91E(35) = 0 Then
                                            allCellsRange.Cells(RowNo, ColNo).value = ""
                                        Else
                                            allCellsRange.Cells(RowNo, ColNo).value = "'" & Tax91E(LoopCol)
                                        End If
                                    Case 36
                                        ' Same rule as column 34: the column 36 ID is blank when
                                        ' Tax91E(37) is zero.
                                        If Tax91E(37) = 0 Then
                                            allCellsRange.Cells(RowNo, ColNo).value = ""
                                        Else
                                            allCellsRange.Cells(RowNo, ColNo).value = "'" & Tax91E(LoopCol)
                                        End If
                                    Case 16
                                        ' Column 16 is forced to two decimals; "1500" becomes
                                        ' "1500.00", and an empty value becomes "0.00" through
                                        ' Val.
                                        allCellsRange.Cells(RowNo, ColNo).value = "'" & Format(Val(Tax91E(LoopCol) & ""), "#0.00")
                                    Case Else
                                        ' All other columns copy the trimmed Tax91E entry of the
                                        ' same index.
                                        allCellsRange.Cells(RowNo, ColNo).value = "'" & Trim(Tax91E(LoopCol) & "")
                                End Select

                            Next
                        End If
                    End If

                End If
            Next

            ' Closing the writer flushes the last lines to disk before the success message.
            ObjWriter.Close()
            If chkExcel2553.Checked = True Then
                ' The workbook is only made visible and left open for the user. The code never
                ' saves it.
                exApp.Visible = True
            End If
            MsgBox("บันทึกเรียบร้อย")
        Catch ex As Exception
            ' Reports the failure through Err.Description, then releases the text file and shuts
            ' down the Excel instance if either one was created.
            MsgBox(Err.Description)
            If ObjWriter IsNot Nothing Then
                ObjWriter.Close()
            End If
            If exApp IsNot Nothing Then
                exApp.Quit()
            End If
        End Try
    End Sub

End Class
