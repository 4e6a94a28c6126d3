' Exports a pipe-delimited tax line per employee to a text file and, when the Excel box is ticked,
' mirrors each exported employee as a row in a new Excel workbook. For each row of the PersonCode
' table, the method filters the shared tax views to that person, reloads that person's
' PRT_TmpTax91 rows and calls PrepareDetailData; it then reads the Tax91 and Tax91E arrays and the
' IncomeCode and Payment fields of the form. TranNo counts the records written. Option Compare
' Text makes string comparisons such as IncomeCode = "1" case-insensitive.
Option Compare Text
Imports System.Text
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text file is always opened, even when the Excel option is off. Rows go to the file and
    ''' the sheet in the same order, so sheet row n+2 matches the n-th line written.
    ''' </summary>
    Private Sub WritetoText2560(ByVal Tmpsql As String)
        Dim objWorkExcel As New Excel.ApplicationClass
        Dim s As String
        Dim EmpFilaName As String
        Dim dvEmpTax As DataView
        Dim dvEmpTaxCPS As DataView
        Dim dvCom As DataView
        Dim rg As Excel.Range
        Dim rowIndex As Integer
        Dim colIndex As Integer
        Dim i As Integer
        Dim TaxStatus As String
        Dim Writer As StreamWriter = Nothing
        Try
            ' The drive and file name text boxes are concatenated as typed, so the drive box must
            ' end with a path separator. Passing False to StreamWriter overwrites any existing
            ' file instead of appending.
            EmpFilaName = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            Writer = New StreamWriter(EmpFilaName, False, System.Text.Encoding.Default)


            ' A company tax ID that is not 13 characters only raises a warning; the export still
            ' runs.
            If Len(Trim(txtTaxIDCom.Text)) <> 13 Then
                MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ", MsgBoxStyle.OkOnly, "")
            End If

            ' TranNo is reset here and is changed only inside the loop, so after the loop it
            ' equals the number of lines written.
            TranNo = 0

            ' The views are created once and re-filtered per person, so each person's lookups
            ' reuse the same loaded tables.
            dvEmpTax = New DataView(dsEmpTax.Tables("EmpTax"))
            dvEmpTaxCPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            dvCom = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))

            If chkExcel2553.Checked = True Then
                Dim wb As Excel.Workbook
                Dim ws As Excel.Worksheet

                wb = objWorkExcel.Workbooks.Add
                ws = wb.Worksheets("sheet1")
                ' Range.Cells indexes are relative to A1 and can go past the range's corner, so
                ' columns beyond BJ and rows beyond the person count are still written.
                rg = ws.Range("A1", "BJ" & dsPersonCode.Tables("PersonCode").Rows.Count)

                rowIndex = 1
                colIndex = 67
                ' Row 1 numbers the columns: column 1 is blank and columns 2 to 66 carry 0 to 64.
                ' Column 67 gets no number, although row 2 gives it a caption.
                rg.Cells(1, 1).Value = ""
                rg.Cells(1, 2).Value = "0"
                rg.Cells(1, 3).Value = "1"
                rg.Cells(1, 4).Value = "2"
                rg.Cells(1, 5).Value = "3"
                rg.Cells(1, 6).Value = "4"
                rg.Cells(1, 7).Value = "5"
                rg.Cells(1, 8).Value = "6"
                rg.Cells(1, 9).Value = "7"
                rg.Cells(1, 10).Value = "8"
                rg.Cells(1, 11).Value = "9"
                rg.Cells(1, 12).Value = "10"
                rg.Cells(1, 13).Value = "11"
                rg.Cells(1, 14).Value = "12"
                rg.Cells(1, 15).Value = "13"
                rg.Cells(1, 16).Value = "14"
                rg.Cells(1, 17).Value = "15"
                rg.Cells(1, 18).Value = "16"
                rg.Cells(1, 19).Value = "17"
                rg.Cells(1, 20).Value = "18"
                rg.Cells(1, 21).Value = "19"
                rg.Cells(1, 22).Value = "20"
                rg.Cells(1, 23).Value = "21"
                rg.Cells(1, 24).Value = "22"
                rg.Cells(1, 25).Value = "23"
                rg.Cells(1, 26).Value = "24"
                rg.Cells(1, 27).Value = "25"
                rg.Cells(1, 28).Value = "26"
                rg.Cells(1, 29).Value = "27"
                rg.Cells(1, 30).Value = "28"
                rg.Cells(1, 31).Value = "29"
                rg.Cells(1, 32).Value = "30"
                rg.Cells(1, 33).Value = "31"
                rg.Cells(1, 34).Value = "32"
                rg.Cells(1, 35).Value = "33"
                rg.Cells(1, 36).Value = "34"
                rg.Cells(1, 37).Value = "35"
                rg.Cells(1, 38).Value = "36"
                rg.Cells(1, 39).Value = "37"
                rg.Cells(1, 40).Value = "38"
                rg.Cells(1, 41).Value = "39"
                rg.Cells(1, 42).Value = "40"
                rg.Cells(1, 43).Value = "41"
                rg.Cells(1, 44).Value = "42"
                rg.Cells(1, 45).Value = "43"
                rg.Cells(1, 46).Value = "44"
                rg.Cells(1, 47).Value = "45"
                rg.Cells(1, 48).Value = "46"
                rg.Cells(1, 49).Value = "47"
                rg.Cells(1, 50).Value = "48"
                rg.Cells(1, 51).Value = "49"
                rg.Cells(1, 52).Value = "50"
                rg.Cells(1, 53).Value = "51"
                rg.Cells(1, 54).Value = "52"
                rg.Cells(1, 55).Value = "53"
                rg.Cells(1, 56).Value = "54"
                rg.Cells(1, 57).Value = "55"
                rg.Cells(1, 58).Value = "56"
                rg.Cells(1, 59).Value = "57"
                rg.Cells(1, 60).Value = "58"
                rg.Cells(1, 61).Value = "59"
                rg.Cells(1, 62).Value = "60"
                rg.Cells(1, 63).Value = "61"
                rg.Cells(1, 64).Value = "62"
                rg.Cells(1, 65).Value = "63"
                rg.Cells(1, 66).Value = "64"

                ' Row 2 holds the 67 Thai captions; the data loop writes its columns in this same
                ' order, from 1 to 67.
                rg.Cells(2, 1).Value = "รหัสพนักงาน"
                rg.Cells(2, 2).Value = "ลำดับที่"
                rg.Cells(2, 3).Value = "เลขประจำตัวปชช.ของผู้เสียภาษี 13 หลัก "
                rg.Cells(2, 4).Value = "คำนำหน้าชื่อผู้เสียภาษี"
                rg.Cells(2, 5).Value = "ชื่อ"
                rg.Cells(2, 6).Value = "นามสกุล"
                rg.Cells(2, 7).Value = "สถานะผู้มีเงินได้(ต้องกรอก)"""
                rg.Cells(2, 8).Value = "สถานะการสมรส(ต้องกรอก)"
                rg.Cells(2, 9).Value = "เลขประจำตัวประชาชน คู่สมรส"
                rg.Cells(2, 10).Value = "คำนำหน้าชื่อคู่สมรส"
                rg.Cells(2, 11).Value = "ชื่อคู่สมรส"
                rg.Cells(2, 12).Value = "นามสกุลคู่สมรส"
                rg.Cells(2, 13).Value = "เงินได้พึงประเมินของผู้มีเงินได้ ก.1"
                rg.Cells(2, 14).Value = "เงินสะสมกลช(ส่วนที่เกิน 10,000) ข.1"
                rg.Cells(2, 15).Value = "เงินสะสมกบช. ข.2"
                rg.Cells(2, 16).Value = "เงินสะสมกองทุนสงเคราะห์ ข.3"
                rg.Cells(2, 17).Value = "เงินชดเชยที่ได้ตามกฎหมายแรงงาน ข.5"
                rg.Cells(2, 18).Value = "เงินได้ก่อนหักค่าใช้จ่าย ก.3"
                rg.Cells(2, 19).Value = "ค่าใช้จ่าย 50% ไม่เกิน 100,000 บาท ก.4"
                rg.Cells(2, 20).Value = "เงินได้หลังหักค่าใช้จ่าย ก.5"
                rg.Cells(2, 21).Value = "ค่าลดหย่อนผู้มีเงินได้ ค.1"
                rg.Cells(2, 22).Value = "ค่าลดหย่อนคู่สมรส ค.2"
                rg.Cells(2, 23).Value = "จำนวนบุตร"
                rg.Cells(2, 24).Value = "เลขประจำตัวประชาชนบุตร1"
                rg.Cells(2, 25).Value = "เลขประจำตัวประชาชนบุตร2"
                rg.Cells(2, 26).Value = "เลขประจำตัวประชาชนบุตร3"
                rg.Cells(2, 27).Value = "เลขประจำตัวประชาชนบุตร4"
                rg.Cells(2, 28).Value = "เลขประจำตัวประชาชนบุตร5"
                rg.Cells(2, 29).Value = "เลขประจำตัวประชาชนบุตร6"
                rg.Cells(2, 30).Value = "เลขประจำตัวประชาชนบุตร7"

                rg.Cells(2, 31).Value = "ค่าลดหย่อนบุตร (ค.3.1-3.3)"
                rg.Cells(2, 32).Value = "ค่าลดหย่อนบิดาผู้มีเงินได้ ค.4.1"
                rg.Cells(2, 33).Value = "เลขประจำตัวปชช.บิดาผู้มีเงินได้"
                rg.Cells(2, 34).Value = "ค่าลดหย่อนมารดาผู้มีเงินได้ ค.4.2"
                rg.Cells(2, 35).Value = "เลขประจำตัวปชช มารดาผู้เสียภาษี"
                rg.Cells(2, 36).Value = "ค่าลดหย่อนบิดาคู่สมรส ค.4.3"
                rg.Cells(2, 37).Value = "เลขประจำตัวปชช.บิดาคู่สมรส(กรณีคู่สมรสไม่มีเงินได้)"
                rg.Cells(2, 38).Value = "ค่าลดหย่อนมารดาคู่สมรส ค.4.4"
                rg.Cells(2, 39).Value = "เลขประจำตัวปชช.มารดาคู่สมรส(กรณีคู่สมรสไม่มีเงินได้)"
                rg.Cells(2, 40).Value = "เลขประจำตัวปชช.บิดาผู้เสียภาษี 6.2"
                rg.Cells(2, 41).Value = "เลขประจำตัวปชช.มารดาผู้เสียภาษี 6.3"
                rg.Cells(2, 42).Value = "เบี้ยประกันสุขภาพ บิดามารดา ของผู้มีเงินได้จำนวนรวม 6.1"
                rg.Cells(2, 43).Value = "เลขประจำตัวปชช.บิดาคู่สมรถที่ไม่มีเงินได้ 6.4"
                rg.Cells(2, 44).Value = "เลขประจำตัวปชช.มารดาคู่สมรถที่ไม่มีเงินได้ 6.5"
                rg.Cells(2, 45).Value = "เบี้ยประกันสุขภาพ บิดามารดา ของคู่สมรสที่ไม่มีเงินได้จำนวนรวม 6.1/1"
                rg.Cells(2, 46).Value = "เบี้ยประกันสุขภาพผู้มีเงินได้"
                rg.Cells(2, 47).Value = "เบี้ยประกันชีวิตผู้มีเงินได้แบบทั่วไป ค.7"
                rg.Cells(2, 48).Value = "เบี้ยประกันชีวิตผู้มีเงินได้แบบบำนาญ ค.7.1"
                rg.Cells(2, 49).Value = "เบี้ยประกันชีวิตคู่สมรถที่ไม่มีเงินได้ ค.7.2"
                rg.Cells(2, 50).Value = "เงินสะสมกองทุนสำรองเลี้ยงชีพ ค.8"
                rg.Cells(2, 51).Value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมเพื่อการเลี้ยงชีพ ค.9"
                rg.Cells(2, 52).Value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมหุ้นระยะยาว ค.10"
                rg.Cells(2, 53).Value = "ดอกเบี้ยเงินกู้ยืมฯ(ค.11)"
                rg.Cells(2, 54).Value = "เงินสมทบประกันสังคม ค.14"
                rg.Cells(2, 55).Value = "เงินสมทบกองทุนประกันสังคมคู่สมรส(ค.14)(กรณีความเป็นสามีภรรยาตลอดปีภาษี)"
                rg.Cells(2, 56).Value = "รวมค่าลดหย่อน ก.6"
                rg.Cells(2, 57).Value = "เงินได้หลังหักค่าลดหย่อน ก.7"
                rg.Cells(2, 58).Value = "เงินบริจาคเพื่อการศึกษา/กีฬา/อื่นๆ หักได้ 2เท่าของเงินที่จ่ายฯ (ก.7)"
                rg.Cells(2, 59).Value = "คงเหลือ (7-8) ก.9"
                rg.Cells(2, 60).Value = "หักเงินบริจาคฯ (ก.10)"
                rg.Cells(2, 61).Value = "เงินได้สุทธิฯ (ก.11)"
                rg.Cells(2, 62).Value = "ภาษีที่คำนวณได้ฯ (ก.12)'"
                rg.Cells(2, 63).Value = "หักภาษีเงินได้หัก ณ ที่จ่าย"
                rg.Cells(2, 64).Value = "หักภาษีที่ชำระภ.ง.ด.91กรณียื่นเพิ่มเติม"
                rg.Cells(2, 65).Value = "รวมภาษีที่ต้องชำระ/ได้คืน"
                rg.Cells(2, 66).Value = "สถานะรวมภาษีที่คำนวณได้"
                rg.Cells(2, 67).Value = "ลักษณะการขอคืน(ช่องนี้ต้องกรอก)"
                ' Data rows start at row 3 because rowIndex is incremented before each write.
                rowIndex = 2
                colIndex = 66

            End If


            ' Each person in PersonCode is handled independently; ClearTax91 runs first so that
            ' work starts fresh for every person.
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                ClearTax91()

                ' PersonID is concatenated without quotes, so the filter is a numeric comparison
                ' and expects a numeric PersonID.
                dvEmpTax.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "

                EmpCode = drWrite("PersonCode") & ""


                ' The query is rebuilt for every person and loads only that person's rows into the
                ' Tax91 table.
                sqlStr = " SELECT    *        FROM PRT_TmpTax91           Where PersonID = " & drWrite("PersonID") & "    "
                ' Clear removes the previous person's rows. On the first pass the table may not
                ' exist yet, and the empty Catch lets the load go ahead.
                Try
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception
                End Try
                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")
                dvTax91 = New DataView(dsTax91.Tables("Tax91"))
                dvTax91.RowFilter = "PersonID = " & drWrite("PersonID") & "  "

                ' A person with no PRT_TmpTax91 rows is skipped entirely: TranNo is not counted
                ' and no text or Excel row is written.
                If dvTax91.Count > 0 Then
                    TranNo = TranNo + 1
                    ' EmpTax takes SumTax from the first matching row only. A person with no
                    ' EmpTax row gets 0, and EmpTaxCPS is handled the same way.
                    If dvEmpTax.Count > 0 Then
                        EmpTax = 0
                        EmpTax = dvEmpTax(0).Row("SumTax")
                    Else
                        EmpTax = 0
                    End If

                    If dvEmpTaxCPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = dvEmpTaxCPS(0).Row("SumTax")
                    Else
                        EmpTaxCPS = 0
                    End If
                    PrepareDetailData()
                    ' The company SumTax is added only for income code 1. For example, a Payment
                    ' of "1200.00" and a SumTax of 300 give Format(1500, "#0.00") = "1500.00".
                    If dvCom.Count > 0 And IncomeCode = "1" Then
                        Payment = Format(Val(Payment) + dvCom(0).Row("SumTax"), "#0.00")
                    End If

                    ' An income code 3 record whose Payment formats to exactly "0.00" is dropped.
                    ' TranNo is decremented to undo the increment above, so the count still
                    ' matches the lines written.
                    If IncomeCode = "3" And Payment = "0.00" Then
                        TranNo = TranNo - 1
                        s = ""
                    Else
                        s = ""
                        ' TaxStatus is 0 when Tax91(60) is at least Tax91(15) and 1 otherwise. For
                        ' example, 5000 against 3000 gives 0, and 2000 against 3000 gives 1. The
                        ' String variable receives "0" or "1".
                        If Tax91(60) >= Tax91(15) Then
                            TaxStatus = 0 'เงินได้สุทธิ
                        Else
                            TaxStatus = 1
                        End If

                        ' The line starts with the literal "00 |", and every field is separated by
                        ' "|". Tax91(63) and Tax91(15) each appear twice in the sequence, and two
                        ' literal zero fields follow Tax91(19). The field order is what the
                        ' reading side expects, so keep it when editing.
                        s = "00 |" & Tax91(1) & "|" & Tax91(2) & "|" & Tax91(3) & "|" & Tax91(4) & "|" & Tax91(5) & "|" & Tax91(6) & "|" & Tax91(7) & "|" & Tax91(8) _
                            & "|" & Tax91(9) & "|" & Tax91(10) & "|" & Tax91(11) & "|" & Tax91(62) & "|" & Tax91(63) & "|" & Tax91(15) & "|" & Tax91(63) & "|" & Tax91(15) _
                        & "|" & TaxStatus & "|" & Tax91(19) & "|0|0|" & Tax91(13) & "|" _
                         & Tax91(23) & "|" _
                            & Tax91(27) & "|" _
                            & Tax91(28) & "|" _
                            & Tax91(32) & "|" _
                            & Tax91(33) & "|" _
                            & Tax91(34) & "|" _
                            & Tax91(35) & "|" _
                            & Tax91(36) & "|" _
                            & Tax91(37) & "|" _
                            & Tax91(38) & "|" _
                            & Tax91(39) & "|" _
                            & Tax91(40) & "|" _
                            & Tax91(41) & "|" _
                            & Tax91(42) & "|" _
                            & Tax91(43) & "|" _
                            & Tax91(44) & "|" _
                            & Tax91(45) & "|" _
                            & Tax91(46) & "|" _
                            & Tax91(47) & "|" _
                            & Tax91(48) & "|" _
                            & Tax91(49) & "|" _
                            & Tax91(50) & "|" _
                            & Tax91(51) & "|" _
                            & Tax91(52) & "|" _
                            & Tax91(53) & "|" _
                            & Tax91(54) & "|" _
                            & Tax91(56)

                        ' The text line is written before the Excel row, so a failure while
                        ' filling Excel still leaves this person's line in the file. The Catch
                        ' then closes the writer.
                        Writer.WriteLine(s)
                        colIndex = 0
                        ' colIndex restarts at 0 and is incremented before each cell is written,
                        ' so the loop below fills columns 1 to 67 of the new row.
                        rowIndex = rowIndex + 1
                        If chkExcel2553.Checked = True Then
                            ' ExportExcel2560 runs before Tax91E is read, so the Tax91E values
                            ' written below are the ones present after that call.
                            ExportExcel2560()
                            For i = 1 To 67
                                colIndex = colIndex + 1
                                Select Case i
                                    Case 1
                                        ' The leading apostrophe makes Excel store the value as
                                        ' text, which keeps leading zeros in employee codes and ID
                                        ' numbers.
                                        rg.Cells(rowIndex, colIndex).Value = "'" & EmpCode
                                    Case 33
                                        ' Column 33 is left blank when the matching amount
                                        ' Tax91E(32) is 0, and column 35 is likewise blank when
                                        ' Tax91E(34) is 0. Otherwise the ID from the same index is
                                        ' written.
                                        If Tax91E(32) = 0 Then
                                            rg.Cells(rowIndex, colIndex).Value = ""
                                        Else
                                            rg.Cells(rowIndex, colIndex).Value = "'" & Tax91E(i)
                                        End If
                                    Case 35
                                        If Tax91E(34) = 0 Then
                                            rg.Cells(rowIndex, colIndex).Value = ""
                                        Else
                                            rg.Cells(rowIndex, colIndex).Value = "'" & Tax91E(i)
                                        End If
                                    Case 16
                                        ' Column 16 is normalised to two decimals as text; an
                                        ' empty value becomes Val("") = 0 and is written as
                                        ' "0.00".
                                        rg.Cells(rowIndex, colIndex).Value = "'" & Format(Val(Tax91E(i) & ""), "#0.00")
                                    Case Else
                                        ' The & "" turns Nothing into an empty string before Trim,
                                        ' so empty array slots write an apostrophe-only cell
                                        ' instead of failing.
                                        rg.Cells(rowIndex, colIndex).Value = "'" & Trim(Tax91E(i) & "")

                                End Select
                            Next

                        End If

                    End If
                End If
            Next
            ' The file is closed only after all persons are processed. The workbook is shown at
            ' the end but is never saved, so the user must save it from Excel.
            Writer.Close()
            If chkExcel2553.Checked = True Then
                objWorkExcel.Visible = True
            End If
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
        Catch ex As Exception
            ' On any error the writer is closed so the partly written file is released, and the VB
            ' Err description is shown. The Excel instance, if one was started, stays open and
            ' hidden.
            If Writer IsNot Nothing Then Writer.Close()
            MsgBox(Err.Description)
        End Try
    End Sub

End Class
