' Exports each person's annual income-tax data as a pipe-delimited text file and, optionally, as
' an Excel sheet opened for the user. WritetoText walks the PersonCode rows, reloads that person's
' row from PRT_TmpTax91 into dsTax91, and filters three in-memory tax views by PersonID. It then
' calls PrepareDetailData and ExportExcel and reads the form-level Tax91, Tax91E, IncomeCode and
' Payment after those calls, so it depends on that order. TranNo counts the people actually
' written. Option Compare Text makes the string equality tests here, such as IncomeCode = "1",
' ignore case.
Option Compare Text

Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Security.Cryptography
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports ClosedXML.Excel
Imports Microsoft.Office.Interop

Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Tmpsql argument is not read. The text file is always written, and the Excel sheet is
    ''' only filled when chkExcel is ticked. Both outputs advance together, one line and one sheet
    ''' row per exported person.
    ''' </summary>
    Private Sub WritetoText(ByVal Tmpsql As String)
        Dim oExcel As Excel.Application = Nothing
        Dim objWriter As System.IO.StreamWriter = Nothing
        Try
            Dim FileNameR As String
            ' The two fields are joined with no separator, so the drive text must carry its own
            ' trailing separator, as in "C:\" and "tax.txt" giving "C:\tax.txt".
            FileNameR = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            Dim drTaxCom As DataRow
            Dim oWB As Excel.Workbook
            Dim oSheet As Excel.Worksheet
            Dim oRng As Excel.Range
            Dim iRow As Integer
            Dim iCol As Integer

            Dim MSG As String
            Dim i As Integer
            Dim AllLine As String

            ' Passing False to the StreamWriter overwrites any existing file rather than
            ' appending. Encoding.Default uses the machine's ANSI code page, so the Thai text is
            ' written in that code page.
            objWriter = New System.IO.StreamWriter(FileNameR, False, System.Text.Encoding.Default)

            Dim dvFMT As DataView
            Dim dvEmpTaxCPS As DataView
            Dim dvEmpTaxCom As DataView

            ' The warning about the withholder's tax ID does not stop the export. A value that is
            ' not exactly 10 characters after trimming still gets written.
            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then
                MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ", MsgBoxStyle.OkOnly, "")
            End If

            ' TranNo is reset here and incremented once per person with tax data, and it is
            ' decremented again for people who are skipped below.
            TranNo = 0

            ' The three views stay bound to their tables for the whole loop. Only their RowFilter
            ' changes per person, so each one exposes at most that person's rows.
            dvFMT = New DataView(dsEmpTax.Tables("EmpTax"))
            dvEmpTaxCPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            dvEmpTaxCom = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))

            ' Excel is driven through COM interop. The application object is kept outside the Try
            ' so it can be made visible after the loop.
            If chkExcel.Checked = True Then
                'init excel file
                oExcel = New Excel.Application
                oWB = oExcel.Workbooks.Add
                oSheet = oWB.Worksheets("sheet1")

                ' BJ is the 62nd column, and the range height equals the number of person rows.
                ' Cells(row, col) indexes are counted from A1, the range's top-left cell, so they
                ' match sheet positions.
                oRng = oSheet.Range("A1", "BJ" & dsPersonCode.Tables("PersonCode").Rows.Count)


                iRow = 1
                iCol = 63
                ' Row 1 numbers the columns from 0 starting at column B, so column c carries the
                ' label c − 2 (column 63 shows "61"), while column A stays blank for the employee
                ' code.
                oRng.Cells(1, 1).value = ""
                oRng.Cells(1, 2).value = "0"
                oRng.Cells(1, 3).value = "1"
                oRng.Cells(1, 4).value = "2"
                oRng.Cells(1, 5).value = "3"
                oRng.Cells(1, 6).value = "4"
                oRng.Cells(1, 7).value = "5"
                oRng.Cells(1, 8).value = "6"
                oRng.Cells(1, 9).value = "7"
                oRng.Cells(1, 10).value = "8"
                oRng.Cells(1, 11).value = "9"
                oRng.Cells(1, 12).value = "10"
                oRng.Cells(1, 13).value = "11"
                oRng.Cells(1, 14).value = "12"
                oRng.Cells(1, 15).value = "13"
                oRng.Cells(1, 16).value = "14"
                oRng.Cells(1, 17).value = "15"
                oRng.Cells(1, 18).value = "16"
                oRng.Cells(1, 19).value = "17"
                oRng.Cells(1, 20).value = "18"
                oRng.Cells(1, 21).value = "19"
                oRng.Cells(1, 22).value = "20"
                oRng.Cells(1, 23).value = "21"
                oRng.Cells(1, 24).value = "22"
                oRng.Cells(1, 25).value = "23"
                oRng.Cells(1, 26).value = "24"
                oRng.Cells(1, 27).value = "25"
                oRng.Cells(1, 28).value = "26"
                oRng.Cells(1, 29).value = "27"
                oRng.Cells(1, 30).value = "28"
                oRng.Cells(1, 31).value = "29"
                oRng.Cells(1, 32).value = "30"
                oRng.Cells(1, 33).value = "31"
                oRng.Cells(1, 34).value = "32"
                oRng.Cells(1, 35).value = "33"
                oRng.Cells(1, 36).value = "34"
                oRng.Cells(1, 37).value = "35"
                oRng.Cells(1, 38).value = "36"
                oRng.Cells(1, 39).value = "37"
                oRng.Cells(1, 40).value = "38"
                oRng.Cells(1, 41).value = "39"
                oRng.Cells(1, 42).value = "40"
                oRng.Cells(1, 43).value = "41"
                oRng.Cells(1, 44).value = "42"
                oRng.Cells(1, 45).value = "43"
                oRng.Cells(1, 46).value = "44"
                oRng.Cells(1, 47).value = "45"
                oRng.Cells(1, 48).value = "46"
                oRng.Cells(1, 49).value = "47"
                oRng.Cells(1, 50).value = "48"
                oRng.Cells(1, 51).value = "49"
                oRng.Cells(1, 52).value = "50"
                oRng.Cells(1, 53).value = "51"
                oRng.Cells(1, 54).value = "52"
                oRng.Cells(1, 55).value = "53"
                oRng.Cells(1, 56).value = "54"
                oRng.Cells(1, 57).value = "55"
                oRng.Cells(1, 58).value = "56"
                oRng.Cells(1, 59).value = "57"
                oRng.Cells(1, 60).value = "58"
                oRng.Cells(1, 61).value = "59"
                oRng.Cells(1, 62).value = "60"
                oRng.Cells(1, 63).value = "61"
                'Header

                oRng.Cells(2, 1).value = "รหัสพนักงาน"
                oRng.Cells(2, 2).value = "ลำดับที่"
                oRng.Cells(2, 3).value = "ยื่นปกติ"
                oRng.Cells(2, 4).value = "เลขประจำตัวปชช.ของผู้เสียภาษี"
                oRng.Cells(2, 5).value = "เลขที่ผู้เสียภาษี"
                oRng.Cells(2, 6).value = "คำนำหน้าชื่อผู้เสียภาษี"
                oRng.Cells(2, 7).value = "ชื่อ"
                oRng.Cells(2, 8).value = "นามสกุล"
                oRng.Cells(2, 9).value = "สถานะผู้มีเงินได้"
                oRng.Cells(2, 10).value = "สถานะการสมรส"
                oRng.Cells(2, 11).value = "เลขประจำตัว ปชช.คู่สมรส"
                oRng.Cells(2, 12).value = "เลขผู้เสียภาษีคู่สมรส"
                oRng.Cells(2, 13).value = "คำนำหน้าชื่อคู่สมรส"
                oRng.Cells(2, 14).value = "ชื่อคู่สมรส"
                oRng.Cells(2, 15).value = "นามสกุลคู่สมรส"
                oRng.Cells(2, 16).value = "เงินได้พึงประเมิน"
                oRng.Cells(2, 17).value = "เงินสะสมกลช(ส่วนที่เกิน10000)"
                oRng.Cells(2, 18).value = "เงินสะสมกบข."
                oRng.Cells(2, 19).value = "เงินทุนสะสมกองทุนสงเคราะห์"
                oRng.Cells(2, 20).value = "เงินชดเชยที่ได้ตามกฎหมายแรงงาน"
                oRng.Cells(2, 21).value = "เงินได้ก่อนหักค่าใช้จ่าย"
                oRng.Cells(2, 22).value = "ค่าใช้จ่าย40%ไม่เกิน60000"
                oRng.Cells(2, 23).value = "เงินได้หลังหักค่าใช้จ่าย"
                oRng.Cells(2, 24).value = "ค่าลดหย่อนผู้มีเงินได้"
                oRng.Cells(2, 25).value = "ค่าลดหย่อนคู่สมรส"
                oRng.Cells(2, 26).value = "จำนวนบุตรที่ไม่ศึกษา"
                oRng.Cells(2, 27).value = "ค่าลดหย่อนบุตรที่ไม่ศึกษา"
                oRng.Cells(2, 28).value = "จำนวนบุตรที่ศึกษา"
                oRng.Cells(2, 29).value = "ค่าลดหย่อนบุตรที่ศึกษา"
                oRng.Cells(2, 30).value = "เลขประจำตัวปชช.บิดาผู้เสียภาษี"
                oRng.Cells(2, 31).value = "ค่าลดหย่อนบิดาผู้มีเงินได้"
                oRng.Cells(2, 32).value = "เลขประจำตัวปชช มารดาผู้เสียภาษี"
                oRng.Cells(2, 33).value = "ค่าลดหย่อนมารดาผู้มีเงินได้"
                oRng.Cells(2, 34).value = "เลขประจำตัวปชช.บิดาคู่สมรส(กรณีคู่สมรสไม่มีเงินได้)"
                oRng.Cells(2, 35).value = "ค่าลดหย่อนบิดาคู่สมรส"
                oRng.Cells(2, 36).value = "เลขประจำตัวปชช.มารดาคุ่สมรส(กรณีคู่สมรสไม่มีเงินได้)"
                oRng.Cells(2, 37).value = "ค่าลดหย่อนมารดาคู่สมรส"
                oRng.Cells(2, 38).value = "เลขประจำตัวปชช.บิดาผู้เสียภาษี"
                oRng.Cells(2, 39).value = "เลขประจำตัวปชช มารดาผู้เสียภาษี"
                oRng.Cells(2, 40).value = "เลขประจำตัวปชช.บิดาผู้เสียภาษี คู่สมรส"
                oRng.Cells(2, 41).value = "เลขประจำตัวปชช มารดาผู้เสียภาษี คู่สมรส"
                oRng.Cells(2, 42).value = "เบี้ยประกันสุขภาพ บิดามารดา ของผู้มีเงินได้จำนวนรวม"
                oRng.Cells(2, 43).value = "เบี้ยประกันสุขภาพ บิดามารดา ของคู่สมรส จำนวนรวม"
                oRng.Cells(2, 44).value = "เบี้ยประกันชีวิตผู้มีเงินได้"
                oRng.Cells(2, 45).value = "เบี้ยประกันชีวิตคู่สมรส"
                oRng.Cells(2, 46).value = "กสช(ไม่เกิน 10,0000)"
                oRng.Cells(2, 47).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมเลี้ยงชีพ"
                oRng.Cells(2, 48).value = "ค่าซื้อหน่วยลงทุนในกองทุนรวมหุ้นระยะยาว"
                oRng.Cells(2, 49).value = "ค่าดอกเบี้ยเงินกู้ซื้ออาคาร ที่อยู่อาศัย"
                oRng.Cells(2, 50).value = "เงินสมทบประกันสังคม"
                oRng.Cells(2, 51).value = "รวมค่าลดหย่อน"
                oRng.Cells(2, 52).value = "เงินได้หลังหักลดหย่อน"
                oRng.Cells(2, 53).value = "เงินสนับสนุนการศึกษา"
                oRng.Cells(2, 54).value = "เงินสนับสนุนกีฬา"
                oRng.Cells(2, 55).value = "เงินได้หลังหักเงินสนันสนุนการศึกษาและกีฬา"
                oRng.Cells(2, 56).value = "เงินบริจาคเพื่อการกุศล"
                oRng.Cells(2, 57).value = "เงินได้สุทธิ"
                oRng.Cells(2, 58).value = "ภาษีที่คำนวณได้"
                oRng.Cells(2, 59).value = "ภาษีที่หัก ณ ที่จ่าย"
                oRng.Cells(2, 60).value = "หักภาษีที่ชำระภงด.91 กรณียื่นเพิ่มเติม"
                oRng.Cells(2, 61).value = "รวมภาษีที่ต้องชำระ / ได้คืน"
                oRng.Cells(2, 62).value = "สถานะรวมภาษีที่คำนวณได้"
                oRng.Cells(2, 63).value = "ลักษณะการขอคืน (ต้องกรอก)"

                ' After the two heading rows, iRow points at the last filled row. Each exported
                ' person increments it before writing, so the first person lands on row 3.
                iRow = 2
                iCol = 63
            End If


            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                ' PersonID is concatenated without quotes, so the filter treats it as a number.
                ' For PersonID 15, this gives "PersonID = 15".
                dvFMT.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                EmpCode = drWrite("PersonCode") & ""

                ' The query fetches only the current person's row from PRT_TmpTax91. That table
                ' must already be filled for this run, because a person with no row there is
                ' skipped entirely.
                sqlStr = " SELECT     PersonID, TaxSum, SumTaxK, SumTaxTotal1, Person, SumTaxTotal2, SumTaxTotal3, SumTaxKH, SumTaxStudy, SumTaxTotal4, SumTaxDonate,  " &
                         "                     SumTaxTotal5, TaxPay, PersonMoney, PaySpouse, PayChildNStudy, PayChildYStudy, PayFatherPE, PayMatherPE, PayInsurePE, PayPFKHPE,  " &
                         "                     PayRMFPE, PayInterestPE, PayLTFPE, PaySocialPE, PayPFKPE, TaxSumPayPast, PayPeriod, PayMonth, PayYear, DifTax, PeriodTotal, TaxPeriod, " &
                         "                TaxPayEmp , TaxAll, PayInsureSW, PayFatherSW, PayMatherSW, OvrAge, OvrAgeSW, InsParent   ,    SumTaxSport ,CPS2Person ,PayPensionIns ,Tour" &
                         "       FROM PRT_TmpTax91  " &
                         "         Where PersonID = " & drWrite("PersonID") & "    "

                ' Clear may fail, for example before the Tax91 table exists on the first pass, so
                ' any error is swallowed. This keeps the previous person's row from mixing with
                ' the new one.
                Try
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception

                End Try

                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")
                dvTax91 = New DataView(dsTax91.Tables("Tax91"))

                Dim drEmpTaxCom As DataRow

                dvTax91.RowFilter = "PersonID = " & drWrite("PersonID") & "  "

                If dvTax91.Count > 0 Then
                    TranNo = TranNo + 1
                    ' EmpTax and EmpTaxCPS take SumTax from the first matching row, or 0 when the
                    ' person has no row in that view. Both are set before PrepareDetailData runs.
                    If dvFMT.Count > 0 Then
                        EmpTax = 0
                        EmpTax = dvFMT(0).Row.Item("SumTax")
                    Else
                        EmpTax = 0
                    End If

                    If dvEmpTaxCPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = dvEmpTaxCPS(0).Row.Item("SumTax")
                    Else
                        EmpTaxCPS = 0
                    End If

                    ' Tax91, Tax91E, IncomeCode and Payment are all read after this call.
                    PrepareDetailData()

                    ' For income code "1", the company-level SumTax is added to Payment and the
                    ' result is re-formatted to two decimals. For example, "1200.50" plus 300
                    ' becomes "1500.50". Because And does not short-circuit, both tests always
                    ' run.
                    If dvEmpTaxCom.Count > 0 And IncomeCode = "1" Then
                        Payment = Format(Val(Payment) + dvEmpTaxCom(0).Row.Item("SumTax"), "#0.00")
                    End If


                    ' A person with income code "3" and a payment of exactly "0.00" is not written
                    ' to either output. TranNo is rolled back so the count matches the lines in
                    ' the file.
                    If IncomeCode = "3" And Payment = "0.00" Then
                        TranNo = TranNo - 1
                        MSG = ""
                    Else
                        ' The line starts with the "00 |" prefix, followed by Tax91(1) through
                        ' Tax91(50). A pipe goes between fields but not after the last one, so a
                        ' written line holds 51 pipe-separated fields including the prefix.
                        MSG = "00 |"

                        For i = 1 To 50
                            If i = 50 Then
                                MSG = MSG & Tax91(i)
                            Else
                                MSG = MSG & Tax91(i) & "|"
                            End If
                        Next

                        objWriter.WriteLine(MSG)
                        ' iCol restarts at 0 so the loop below fills columns 1 to 66. iRow
                        ' advances even when Excel is off, but it is only used inside the Excel
                        ' branch.
                        iCol = 0
                        iRow = iRow + 1

                        If chkExcel.Checked = True Then
                            ExportExcel()
                            ' The column loop runs 1 to 66, while headings stop at column 63.
                            ' Column i takes Tax91E(i) except for the special cases below.
                            For i = 1 To 66
                                iCol = iCol + 1

                                Select Case i
                                    Case 1
                                        ' The leading apostrophe makes Excel store the value as
                                        ' text, which keeps leading zeros in codes and IDs.
                                        oRng.Cells(iRow, iCol).value = "'" & EmpCode
                                    Case 2, 3
                                        oRng.Cells(iRow, iCol).value = ""
                                    Case 30
                                        ' Column 30 holds an ID that is shown only when the amount
                                        ' in Tax91E(31) is non-zero. Column 32 follows the same
                                        ' rule with Tax91E(33).
                                        If Tax91E(31) = 0 Then
                                            oRng.Cells(iRow, iCol).value = ""
                                        Else
                                            oRng.Cells(iRow, iCol).value = "'" & Tax91E(i)
                                        End If
                                    Case 32
                                        If Tax91E(33) = 0 Then
                                            oRng.Cells(iRow, iCol).value = ""
                                        Else
                                            oRng.Cells(iRow, iCol).value = "'" & Tax91E(i)
                                        End If
                                    Case 62
                                        ' Column 62 compares Tax91(18) with Tax91(17) from the
                                        ' text-file array, not Tax91E. It writes "0" when 18 is
                                        ' larger, "1" when it is smaller and "2" when they are
                                        ' equal.
                                        If Tax91(18) > Tax91(17) Then
                                            oRng.Cells(iRow, iCol).value = "0"
                                        End If
                                        If Tax91(18) < Tax91(17) Then
                                            oRng.Cells(iRow, iCol).value = "1"
                                        End If
                                        If Tax91(18) = Tax91(17) Then
                                            oRng.Cells(iRow, iCol).value = "2"
                                        End If
                                    Case 17
                                        ' Column 17 is forced to two decimals. Val of an empty or
                                        ' Nothing value (made a string by & "") yields 0, which is
                                        ' written as "0.00".
                                        oRng.Cells(iRow, iCol).value = "'" & Format(Val(Tax91E(i) & ""), "#0.00")
                                    Case Else
                                        ' Appending "" turns a Nothing entry into an empty string
                                        ' before Trim, so the cell receives just the apostrophe.
                                        oRng.Cells(iRow, iCol).value = "'" & Trim(Tax91E(i) & "")
                                End Select


                            Next

                        End If
                    End If
                End If
            Next

            ' The file is closed only after every person has been processed. Until then the
            ' written lines may still be buffered in the writer.
            objWriter.Close()
            If chkExcel.Checked = True Then
                ' The workbook is never saved here. Making Excel visible hands the unsaved sheet
                ' to the user.
                oExcel.Visible = True
            End If

            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
        Catch ex As Exception
            ' Any failure reports Err.Description and closes the writer, so the lines written so
            ' far stay in the file. The success message is not shown in this case.
            MsgBox(Err.Description)
            If objWriter IsNot Nothing Then objWriter.Close()
        End Try

    End Sub

End Class
