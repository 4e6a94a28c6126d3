' Exports tax form 91 data for the 2558 layout, one record per person, to a pipe-delimited text
' file, and optionally also to an Excel sheet. WritetoText2558 walks the PersonCode rows and
' reloads that person's PRT_TmpTax91 rows. It then relies on ClearTax91, PrepareDetailData and
' ExportExcel2558 to fill the shared Tax91 and Tax91E arrays and the IncomeCode and Payment values
' before each record is written. TranNo counts the records actually written. Option Compare Text
' makes string comparisons such as IncomeCode = "1" and Payment = "0.00" ignore case.
Option Compare Text

Imports System.Text.Encoding
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient


Imports PayrollNet.ComboBoxItem
Imports PayrollNet.ModulClass
Imports Microsoft.Office.Interop

Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

#Region "Write ภงด.91 2558"
    ''' <summary>
    ''' The Tmpsql argument is not read here. The records come from the form's datasets, the
    ''' PRT_TmpTax91 table and the shared Tax91 and Tax91E arrays, which other form methods fill.
    ''' </summary>
    Private Sub WritetoText2558(ByVal Tmpsql As String)
        ' Excel is started on every call, even when the Excel option is off, so the Finally block
        ' always has an instance to quit and release.
        Dim xlApp As New Excel.Application
        Dim wBook As Excel.Workbook
        Dim wSheet As Excel.Worksheet
        Dim range As Excel.Range
        Dim ExcelRowCount As Integer
        Dim ExcelColumnCount As Integer
        Dim countRec As Integer
        Dim i As Integer
        Dim dvTax, dvTaxCom, dvTaxCPS As DataView

        Dim outfile As StreamWriter = Nothing
        Dim OutFileName As String
        Try
            ' The output path is the drive box text joined straight to the file name, with no
            ' separator added, so the drive text must already end with one.
            OutFileName = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            ' Append is False, so an existing file is overwritten. Encoding.Default writes the
            ' Thai text in the system ANSI code page.
            outfile = New System.IO.StreamWriter(OutFileName, False, System.Text.Encoding.Default)
            ' A tax ID that is not 10 characters only raises a warning box. The export carries on
            ' regardless.
            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ")

            ' TranNo restarts at zero for each export and counts only the records that are
            ' written.
            TranNo = 0
            dvTax = New DataView(dsEmpTax.Tables("EmpTax"))
            dvTaxCPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            dvTaxCom = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))

            'Create Header
            If chkExcel2553.Checked = True Then
                wBook = xlApp.Workbooks.Add
                wSheet = CType(wBook.Worksheets("sheet1"), Microsoft.Office.Interop.Excel.Worksheet)

                ' Cells on this range are indexed from its top-left corner A1. Writes past column
                ' BJ or the last person row still land on the sheet.
                range = wSheet.Range("A1", "BJ" & dsPersonCode.Tables("PersonCode").Rows.Count)
                ExcelRowCount = 1
                ExcelColumnCount = 67

                ' Row 1 holds the field index of each column: 0 through 64 in columns 2 to 66,
                ' with column 1 left blank for the employee code.
                range.Cells(1, 1).value = ""
                range.Cells(1, 2).value = "0"
                range.Cells(1, 3).value = "1"
                range.Cells(1, 4).value = "2"
                range.Cells(1, 5).value = "3"
                range.Cells(1, 6).value = "4"
                range.Cells(1, 7).value = "5"
                range.Cells(1, 8).value = "6"
                range.Cells(1, 9).value = "7"
                range.Cells(1, 10).value = "8"
                range.Cells(1, 11).value = "9"
                range.Cells(1, 12).value = "10"
                range.Cells(1, 13).value = "11"
                range.Cells(1, 14).value = "12"
                range.Cells(1, 15).value = "13"
                range.Cells(1, 16).value = "14"
                range.Cells(1, 17).value = "15"
                range.Cells(1, 18).value = "16"
                range.Cells(1, 19).value = "17"
                range.Cells(1, 20).value = "18"
                range.Cells(1, 21).value = "19"
                range.Cells(1, 22).value = "20"
                range.Cells(1, 23).value = "21"
                range.Cells(1, 24).value = "22"
                range.Cells(1, 25).value = "23"
                range.Cells(1, 26).value = "24"
                range.Cells(1, 27).value = "25"
                range.Cells(1, 28).value = "26"
                range.Cells(1, 29).value = "27"
                range.Cells(1, 30).value = "28"
                range.Cells(1, 31).value = "29"
                range.Cells(1, 32).value = "30"
                range.Cells(1, 33).value = "31"
                range.Cells(1, 34).value = "32"
                range.Cells(1, 35).value = "33"
                range.Cells(1, 36).value = "34"
                range.Cells(1, 37).value = "35"
                range.Cells(1, 38).value = "36"
                range.Cells(1, 39).value = "37"
                range.Cells(1, 40).value = "38"
                range.Cells(1, 41).value = "39"
                range.Cells(1, 42).value = "40"
                range.Cells(1, 43).value = "41"
                range.Cells(1, 44).value = "42"
                range.Cells(1, 45).value = "43"
                range.Cells(1, 46).value = "44"
                range.Cells(1, 47).value = "45"
                range.Cells(1, 48).value = "46"
                range.Cells(1, 49).value = "47"
                range.Cells(1, 50).value = "48"
                range.Cells(1, 51).value = "49"
                range.Cells(1, 52).value = "50"
                range.Cells(1, 53).value = "51"
                range.Cells(1, 54).value = "52"
                range.Cells(1, 55).value = "53"
                range.Cells(1, 56).value = "54"
                range.Cells(1, 57).value = "55"
                range.Cells(1, 58).value = "56"
                range.Cells(1, 59).value = "57"
                range.Cells(1, 60).value = "58"
                range.Cells(1, 61).value = "59"
                range.Cells(1, 62).value = "60"
                range.Cells(1, 63).value = "61"
                range.Cells(1, 64).value = "62"
                range.Cells(1, 65).value = "63"
                range.Cells(1, 66).value = "64"

                ' Row 2 holds the Thai caption of each column. Data rows therefore start at row 3.
                range.Cells(2, 1).value = "รหัสพนักงาน"
                range.Cells(2, 2).value = "ลำดับที่"
                range.Cells(2, 3).value = "เลขประจำตัวปชช.ของผู้เสียภาษี 13 หลัก "
                range.Cells(2, 4).value = "คำนำหน้าชื่อผู้เสียภาษี"
                range.Cells(2, 5).value = "ชื่อ"
                range.Cells(2, 6).value = "นามสกุล"
                range.Cells(2, 7).value = "สถานะผู้มีเงินได้(ต้องกรอก)"""
                range.Cells(2, 8).value = "สถานะการสมรส(ต้องกรอก)"
                range.Cells(2, 9).value = "เลขประจำตัวประชาชน คู่สมรส"
                range.Cells(2, 10).value = "คำนำหน้าชื่อคู่สมรส"
                range.Cells(2, 11).value = "ชื่อคู่สมรส"
                range.Cells(2, 12).value = "นามสกุลคู่สมรส"

                range.Cells(2, 13).value = "เงินได้พึงประเมินของผู้มีเงินได้ ก.1"
                range.Cells(2, 14).value = "เงินสะสมกลช(ส่วนที่เกิน 10,000) ข.1"
                range.Cells(2, 15).value = "เงินสะสมกบช. ข.2"
                range.Cells(2, 16).value = "เงินสะสมกองทุนสงเคราะห์ ข.3"
                range.Cells(2, 17).value = "เงินชดเชยที่ได้ตามกฎหมายแรงงาน ข.5"
                range.Cells(2, 18).value = "เงินได้ก่อนหักค่าใช้จ่าย ก.3"
                range.Cells(2, 19).value = "ค่าใช้จ่าย 50% ไม่เกิน 100,000 บาท ก.4"
                range.Cells(2, 20).value = "เงินได้หลังหักค่าใช้จ่าย ก.5"
                range.Cells(2, 21).value = "ค่าลดหย่อนผู้มีเงินได้ ค.1"
                range.Cells(2, 22).value = "ค่าลดหย่อนคู่สมรส ค.2"
                range.Cells(2, 23).value = "จำนวนบุตรที่ไม่ศึกษา "
                range.Cells(2, 24).value = "เลขประจำตัวปชช.บุตรไม่ศึกษาคนที่1"
                range.Cells(2, 25).value = "เลขประจำตัวปชช.บุตรไม่ศึกษาคนที่2"
                range.Cells(2, 26).value = "เลขประจำตัวปชช.บุตรไม่ศึกษาคนที่3"
                range.Cells(2, 27).value = "ค่าลดหย่อนบุตรที่ไม่ศึกษา ค.3.1"
                range.Cells(2, 28).value = "จำนวนบุตรที่ศึกษา"
                range.Cells(2, 29).value = "เลขประจำตัวปชช.บุตรศึกษาคนที่1"
                range.Cells(2, 30).value = "เลขประจำตัวปชช.บุตรศึกษาคนที่2"
                range.Cells(2, 31).value = "เลขประจำตัวปชช.บุตรศึกษาคนที่3"
                range.Cells(2, 32).value = "ค่าลดหย่อนบุตรที่ศึกษา ค.3.2"
                range.Cells(2, 33).value = "ค่าลดหย่อนบิดาผู้มีเงินได้ ค.4.1"
                range.Cells(2, 34).value = "เลขประจำตัวปชช.บิดาผู้มีเงินได้"
                range.Cells(2, 35).value = "ค่าลดหย่อนมารดาผู้มีเงินได้ ค.4.2"
                range.Cells(2, 36).value = "เลขประจำตัวปชช มารดาผู้เสียภาษี"
                range.Cells(2, 37).value = "ค่าลดหย่อนบิดาคู่สมรส ค.4.3"
                range.Cells(2, 38).value = "เลขประจำตัวปชช.บิดาคู่สมรส(กรณีคู่สมรสไม่มีเงินได้)"
                range.Cells(2, 39).value = "ค่าลดหย่อนมารดาคู่สมรส ค.4.4"
                range.Cells(2, 40).value = "เลขประจำตัวปชช.มารดาคู่สมรส(กรณีคู่สมรสไม่มีเงินได้)"
                range.Cells(2, 41).value = "เลขประจำตัวปชช.บิดาผู้เสียภาษี 6.2"
                range.Cells(2, 42).value = "เลขประจำตัวปชช.มารดาผู้เสียภาษี 6.3"
                range.Cells(2, 43).value = "เบี้ยประกันสุขภาพ บิดามารดา ของผู้มีเงินได้จำนวนรวม 6.1"
                range.Cells(2, 44).value = "เลขประจำตัวปชช.บิดาคู่สมรถที่ไม่มีเงินได้ 6.4"
                range.Cells(2, 45).value = "เลขประจำตัวปชช.มารดาคู่สมรถที่ไม่มีเงินได้ 6.5"
                range.Cells(2, 46).value = "เบี้ยประกันสุขภาพ บิดามารดา ของคู่สมรสที่ไม่มีเงินได้จำนวนรวม 6.1/1"
                range.Cells(2, 47).value = "เบี้ยประกันชีวิตผู้มีเงินได้แบบทั่วไป ค.7"
                range.Cells(2, 48).value = "เบี้ยประกันชีวิตผู้มีเงินได้แบบบำนาญ ค.7.1"
                range.Cells(2, 49).value = "เบี้ยประกันชีวิตคู่สมรถที่ไม่มีเงินได้ ค.7.2"
                range.Cells(2, 50).value = "เงินสะสมกองทุนสำรองเลี้ยงชีพ ค.8"
                range.Cells(2, 51).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมเพื่อการเลี้ยงชีพ ค.9"
                range.Cells(2, 52).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมหุ้นระยะยาว ค.10"
                range.Cells(2, 53).value = "ค่าดอกเบี้ยเงินกู้ซื้ออาคาร/ที่อยู่อาศัย ค.11"
                range.Cells(2, 54).value = "เงินสมทบประกันสังคมไม่เกิน 9,000 บาท ค.12"
                range.Cells(2, 55).value = "รวมค่าลดหย่อน ก.6"
                range.Cells(2, 56).value = "เงินได้หลังหักค่าลดหย่อน ก.7"
                range.Cells(2, 57).value = "เงินสนับสนุนการศึกษา ก.8"
                range.Cells(2, 58).value = "เงินได้หลังหักเงินสนับสนุนการศึกษา ก.9"
                range.Cells(2, 59).value = "เงินบริจาคเพื่อการกุศลสาธารณะ ก.10"
                range.Cells(2, 60).value = "เงินได้สุทธิ ก.11"
                range.Cells(2, 61).value = "ภาษีที่คำนวณได้ ก.12"
                range.Cells(2, 62).value = "ภาษีหัก ณ ที่จ่าย ก.15"
                range.Cells(2, 63).value = "หักภาษีที่ชำระ ภงด.91 กรณียื่นเพิ่มเติม"
                range.Cells(2, 64).value = "รวมภาษีที่ต้องชำระ/ได้คืน"
                range.Cells(2, 65).value = "สถานะรวมภาษีที่คำนวณได้"
                range.Cells(2, 66).value = "ลักษณะการขอคืน(ช่องนี้ต้องกรอก)"


                ' These values replace the ones set above. Data rows are placed after row 2.
                ExcelRowCount = 2
                ExcelColumnCount = 66
            End If
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                ClearTax91()

                ' The PersonID is concatenated unquoted into each filter, so it is matched as a
                ' number. This limits each view to the current person's tax total.
                dvTax.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                ' Appending an empty string turns a DBNull code into an empty string instead of
                ' throwing.
                EmpCode = drWrite("PersonCode") & ""

                sqlStr = " SELECT    *        FROM PRT_TmpTax91           Where PersonID = " & drWrite("PersonID") & "    "

                ' On the first pass the Tax91 table may not exist yet. The exception from calling
                ' Clear on it is then swallowed, and GetDataset fills it.
                Try
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception

                End Try

                '--------------------------------

                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")
                dvTax91 = New DataView(dsTax91.Tables("Tax91"))
                dvTax91.RowFilter = "PersonID = " & drWrite("PersonID") & "  "
                ' People with no PRT_TmpTax91 row produce no output and do not advance TranNo.
                If dvTax91.Count > 0 Then

                    TranNo += 1
                    ' EmpTax and EmpTaxCPS take the first matching SumTax, or 0 when the person
                    ' has no row. They are set before PrepareDetailData, which runs next.
                    If dvTax.Count > 0 Then
                        EmpTax = 0
                        EmpTax = dvTax.Item(0).Row("SumTax")
                    Else
                        EmpTax = 0
                    End If
                    If dvTaxCPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = dvTaxCPS.Item(0).Row("SumTax")
                    Else
                        EmpTaxCPS = 0
                    End If

                    PrepareDetailData()
                    ' For income code 1 the company tax total is added to Payment and reformatted
                    ' with two decimals. For example, Payment "1200.50" plus SumTax 300 gives
                    ' "1500.50".
                    If dvTaxCom.Count > 0 And IncomeCode = "1" Then
                        Payment = Format(Val(Payment) + dvTaxCom.Item(0).Row("SumTax"), "#0.00")
                    End If

                    ' An income-code-3 record whose Payment is exactly "0.00" is skipped, and
                    ' TranNo is undone. The string comparison works because Payment carries the
                    ' "#0.00" format.
                    If IncomeCode = "3" And Payment = "0.00" Then
                        TranNo -= 1
                    Else
                        Dim textToWrite As String = ""
                        Dim chStatus91 As String

                        ' The flag is 0 when Tax91(60) is at least Tax91(15), otherwise 1. For
                        ' example, 500 against 800 gives 1. The integer becomes the string "0" or
                        ' "1".
                        If (Tax91(60) >= Tax91(15)) Then
                            chStatus91 = 0
                        Else
                            chStatus91 = 1
                        End If

                        ' Each record starts with "00 |" and follows a fixed field order that is
                        ' not sequential. Tax91(63) and Tax91(15) each appear twice, then come the
                        ' flag, Tax91(19), two literal zeros, and a run from Tax91(13) through
                        ' Tax91(56). Reordering fields changes the file layout.
                        textToWrite = "00 |" & Tax91(1) & "|" & Tax91(2) & "|" & Tax91(3) & "|" & Tax91(4) & "|" & Tax91(5) & "|" & Tax91(6) & "|" & Tax91(7) & "|" & Tax91(8) & "|" & Tax91(9) & "|" & Tax91(10) & "|" & Tax91(11) & "|" & Tax91(62) & "|" & Tax91(63) & "|" & Tax91(15) & "|" & Tax91(63) & "|" & Tax91(15) & "|" & _
                                chStatus91 & "|" & Tax91(19) & "|0|0|" & _
                                Tax91(13) & "|" & Tax91(23) & "|" & Tax91(27) & "|" & Tax91(28) & "|" & Tax91(32) & "|" & Tax91(33) & "|" & Tax91(34) & "|" & Tax91(35) & "|" & Tax91(36) & "|" & Tax91(37) & "|" & Tax91(38) & "|" & Tax91(39) & "|" & Tax91(40) & "|" & Tax91(41) & "|" & Tax91(42) & "|" & Tax91(43) & "|" & Tax91(44) & "|" & Tax91(45) & "|" & Tax91(46) & "|" & Tax91(47) & "|" & Tax91(48) & "|" & Tax91(49) & "|" & Tax91(50) & "|" & Tax91(51) & "|" & Tax91(52) & "|" & Tax91(53) & "|" & Tax91(54) & "|" & Tax91(56)
                        outfile.WriteLine(textToWrite)

                        ' The column counter is reset to 0 because the loop increments it before
                        ' each write. The first cell written is therefore column 1.
                        ExcelColumnCount = 0

                        ' The row advances only for written records, so Excel rows stay aligned
                        ' with text lines. It also advances when Excel is off, where it has no
                        ' effect.
                        ExcelRowCount = ExcelRowCount + 1
                        If chkExcel2553.Checked = True Then
                            ' ExportExcel2558 runs before the loop because the loop reads Tax91E
                            ' entries 1 to 66 for columns 1 to 66.
                            ExportExcel2558()
                            i = 1 : Do
                                ExcelColumnCount = ExcelColumnCount + 1
                                Select Case i
                                    Case 1
                                        ' Every cell gets a leading apostrophe so Excel keeps
                                        ' values as text. This preserves leading zeros in codes
                                        ' and IDs.
                                        range.Cells(ExcelRowCount, ExcelColumnCount).value = "'" & EmpCode
                                    Case 34
                                        ' Column 34 holds the ID that goes with the amount in
                                        ' Tax91E(33). It is left blank when that amount is 0.
                                        ' Column 36 does the same with Tax91E(35).
                                        If Tax91E(33) = 0 Then
                                            range.Cells(ExcelRowCount, ExcelColumnCount).value = ""
                                        Else
                                            range.Cells(ExcelRowCount, ExcelColumnCount).value = "'" & Tax91E(i)
                                        End If
                                    Case 36
                                        If Tax91E(35) = 0 Then
                                            range.Cells(ExcelRowCount, ExcelColumnCount).value = ""
                                        Else
                                            range.Cells(ExcelRowCount, ExcelColumnCount).value = "'" & Tax91E(i)
                                        End If
                                    Case 16
                                        ' Column 16 is converted with Val and written with two
                                        ' decimals. An empty value becomes "0.00".
                                        range.Cells(ExcelRowCount, ExcelColumnCount).value = "'" & Format(Val(Tax91E(i) & ""), "#0.00")

                                    Case Else
                                        range.Cells(ExcelRowCount, ExcelColumnCount).value = "'" & Trim(Tax91E(i) & "")
                                End Select

                                i = i + 1
                            Loop Until i > 66
                        End If

                    End If
                End If
            Next
            outfile.Close()
            If chkExcel2553.Checked = True Then
                ' Making Excel visible hands the workbook to the user. The Finally block checks
                ' this flag to decide whether to shut Excel down.
                xlApp.Visible = True
            End If

            MsgBox("บันทึกเรียบร้อย")
        Catch ex As System.Exception
            ' Any failure shows only the error text. Records written before the failure stay in
            ' the file once it is closed in Finally.
            MsgBox(Err.Description)
        Finally
            ' The writer may already be closed on the success path. Closing a StreamWriter a
            ' second time has no further effect.
            If outfile IsNot Nothing Then outfile.Close()
            ' When the sheet was not shown, either because Excel was off or an error occurred
            ' before that point, Excel is quit without save prompts and its COM object is
            ' released.
            If Not xlApp.Visible Then
                xlApp.DisplayAlerts = False
                xlApp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            End If
        End Try
    End Sub
#End Region

End Class
