' Exports one record per person to a pipe-delimited text file and, when chkExcel2561 is ticked, to
' a worksheet as well. For each row of the PersonCode table it loads that person's PRT_TmpTax91
' rows and picks withholding totals from three preloaded tax tables. It then calls
' PrepareDetailData and ExportExcel2561 and builds the text line and the sheet row from the
' form-level arrays Tax91_61 and Tax91E_61. The text file is closed before the workbook is saved.
' Option Compare Text makes string tests here, such as IncomeCode = "1", case-insensitive.
Option Compare Text

Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.IO
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports Janus.Windows.GridEX.EditControls
Imports Excel = Microsoft.Office.Interop.Excel
Imports ClosedXML.Excel

Partial Public Class frmDiskTax91
   Inherits System.Windows.Forms.Form

#Region "#2561"
   ''' <summary>
   ''' Writes the text file named on the form and optionally builds and opens an .xlsx copy. It
   ''' reports success or the first error in a message box and never returns a status to the caller.
   ''' </summary>
   Private Sub WritetoText2561_New(ByVal Tmpsql As String)
      Dim i As Integer
      Dim C As Integer
      Dim wb As New ClosedXML.Excel.XLWorkbook
      Dim ws As Object = wb.Worksheets.Add("sheet1")
      Dim Filepath As String
      Dim Arr() As String
      Dim aWrite21 As StreamWriter = Nothing

      Try
         Dim sFile21 As String
         ' The drive box and file name box are joined with no separator added, so "D:\" and
         ' "tax.txt" give "D:\tax.txt", while "D:" and "tax.txt" give "D:tax.txt".
         sFile21 = Trim(txtDrive.Text) & Trim(txtFileName.Text)

         ' Append is False, so an existing file is overwritten. Text is encoded with the system's
         ' default encoding.
         aWrite21 = New StreamWriter(sFile21, False, System.Text.Encoding.Default)


         Dim tmpOutput As String
         ' A tax ID that is not 13 characters only raises a warning; the export still runs.
         If Len(Trim(txtTaxIDCom.Text)) <> 13 Then
            MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ")
         End If

         ' TranNo goes up for each person who has PRT_TmpTax91 rows and back down for one skipped
         ' below, so it tracks the records written.
         TranNo = 0
         ' These views are built once and only their RowFilter changes per person, so the three
         ' tables must already be loaded before this runs.
         Dim dvEmpTax As New DataView(dsEmpTax.Tables("EmpTax"))
         Dim dvEmpTaxCPS As New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
         Dim dvEmpTaxCom As New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))
         If chkExcel2561.Checked = True Then
            Dim R As Integer
            R = dsPersonCode.Tables("PersonCode").Rows.Count
            i = 1
            C = 70

            ' Row 1 holds field numbers: column 1 is blank and columns 2 to 69 carry 0 to 67, one
            ' number per column.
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
            ws.Cell(1, 65).SetValue("63")
            ws.Cell(1, 66).SetValue("64")
            ws.Cell(1, 67).SetValue("65")
            ws.Cell(1, 68).SetValue("66")
            ws.Cell(1, 69).SetValue("67")

            ' Row 2 holds the Thai caption of each exported column, lined up with the field
            ' numbers above.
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
            ws.Cell(2, 58).SetValue("ค่าซื้อหน่วยลงทุนในกองทุนรวมเพื่อการเลี้ยงชีพ(ค.9)")
            ws.Cell(2, 59).SetValue("ค่าซื้อหน่วยลงทุนในกองทุนรวมหุ้นระยะยาว(ค.10)")
            ws.Cell(2, 60).SetValue("ดอกเบี้ยเงินกู้ยืมฯ(ค.11)")
            ws.Cell(2, 61).SetValue("เงินสมทบกองทุนประกันสังคม(ค.13)")
            ws.Cell(2, 62).SetValue("เงินสมทบกองทุนประกันสังคมคู่สมรส(ค.13)")
            ws.Cell(2, 63).SetValue("ค่าฝากครรภ์และค่าคลอดบุตร")
            ws.Cell(2, 64).SetValue("รวมค่าลดหย่อน(ก.6)")
            ws.Cell(2, 65).SetValue("เงินได้ก่อนหักค่าใช้จ่าย")
            ws.Cell(2, 66).SetValue("ค่าใช้จ่าย 50% ไม่เกิน 100,000 บาท")
            ws.Cell(2, 67).SetValue("เงินได้สุทธิ")
            ws.Cell(2, 68).SetValue("ภาษีที่คำนวณได้")
            ws.Cell(2, 69).SetValue("สถานะรวมภาษีที่คำนวนได้")
            ' With two header rows in place, the first person is written to row 3 because i is
            ' incremented before each write. C is reset to 0 per person, so this value is not
            ' used.
            i = 2
            C = 68
         End If

         For Each objrowWrite As DataRow In dsPersonCode.Tables("PersonCode").Rows
            drWrite = objrowWrite
            ClearTax91_61()
            ' PersonID is concatenated without quotes, so the filter treats it as a number. The
            ' same filter is applied to all three tax views.
            dvEmpTax.RowFilter = "PersonID = " & drWrite("PersonID") & " "
            dvEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
            dvEmpTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "

            EmpCode = drWrite("PersonCode") & ""
            ' The query text is built from the PersonID value and stored in the form-level sqlStr.
            sqlStr = " SELECT    *        FROM PRT_TmpTax91           Where PersonID = " & drWrite("PersonID") & "    "
            ' On the first pass the Tax91 table may not exist yet. Tables("Tax91") then returns
            ' Nothing and Clear throws, which is swallowed here.
            Try
               dsTax91.Tables("Tax91").Clear()
            Catch ex As Exception

            End Try

            daTax91.GetDataset(dsTax91, sqlStr, "Tax91")
            dvTax91 = New DataView(dsTax91.Tables("Tax91"))
            ' The loaded rows are filtered again by the same PersonID, so dvTax91.Count is 0 when
            ' the query returned nothing and the person is skipped entirely.
            dvTax91.RowFilter = "PersonID = " & drWrite("PersonID") & "  "
            If dvTax91.Count > 0 Then
               TranNo = TranNo + 1
               ' Only the first matching row's SumTax is taken; a person with no row gets 0.
               If dvEmpTax.Count > 0 Then
                  EmpTax = 0.0#
                  EmpTax = dvEmpTax.Item(0).Row("SumTax")
               Else
                  EmpTax = 0.0#
               End If
               If dvEmpTaxCPS.Count > 0 Then
                  EmpTaxCPS = 0.0#
                  EmpTaxCPS = dvEmpTaxCPS.Item(0).Row("SumTax")
               Else
                  EmpTaxCPS = 0.0#
               End If

               ' By this point drWrite, EmpCode, EmpTax and EmpTaxCPS are set for the current
               ' person, and the lines below read IncomeCode, Payment and Tax91_61.
               PrepareDetailData()

               ' For income code 1, the EmpTaxCom total is added to Payment and reformatted. For
               ' example, Payment "1500.00" plus SumTax 250 gives "1750.00". Both conditions are
               ' always evaluated because And does not short-circuit.
               If dvEmpTaxCom.Count > 0 And IncomeCode = "1" Then
                  Payment = Format(Val(Payment) + dvEmpTaxCom.Item(0).Row("SumTax"), "#0.00")
               End If
               ' An income-code-3 person whose Payment is exactly the string "0.00" gets no text
               ' line and no sheet row, and the earlier TranNo increment is undone.
               If IncomeCode = "3" And Payment = "0.00" Then
                  TranNo = TranNo - 1
                  tmpOutput = ""

               Else
                  tmpOutput = ""

                  Dim statu As String
                  ' statu becomes "0" when element 60 is at least element 15, else "1". For
                  ' example, 5000 against 4200 gives "0", and 3000 against 4200 gives "1".
                  If Tax91_61(60) >= Tax91_61(15) Then statu = 0 Else statu = 1
                  ' The line starts with "00 |" and then lists fields by array index. Indices 63
                  ' and 15 each appear twice, statu sits after them, and two literal zeros follow
                  ' element 19. Any reordering changes the layout of every record.
                  tmpOutput = "00 |" & Tax91_61(1) & "|" & Tax91_61(2) & "|" & Tax91_61(3) & "|" & Tax91_61(4) _
                                  & "|" & Tax91_61(5) & "|" & Tax91_61(6) & "|" _
                                  & Tax91_61(7) & "|" & Tax91_61(8) & "|" & Tax91_61(9) & "|" & Tax91_61(10) & "|" & Tax91_61(11) & "|" & Tax91_61(62) & "|" & Tax91_61(63) & "|" & Tax91_61(15) & "|" & Tax91_61(63) & "|" & Tax91_61(15) & "|" & statu & "|" & Tax91_61(19) & "|0|0|" & Tax91_61(13) & "|" & Tax91_61(23) & "|" & Tax91_61(27) & "|" & Tax91_61(28) & "|" & Tax91_61(32) & "|" & Tax91_61(33) & "|" & Tax91_61(34) & "|" & Tax91_61(35) & "|" & Tax91_61(36) & "|" & Tax91_61(37) & "|" & Tax91_61(38) & "|" & Tax91_61(39) &
                                    "|" & Tax91_61(40) & "|" & Tax91_61(41) & "|" & Tax91_61(42) & "|" & Tax91_61(43) & "|" & Tax91_61(44) & "|" & Tax91_61(45) & "|" & Tax91_61(46) & "|" & Tax91_61(47) & "|" & Tax91_61(48) & "|" & Tax91_61(49) & "|" & Tax91_61(50) & "|" & Tax91_61(51) & "|" & Tax91_61(52) & "|" & Tax91_61(53) & "|" & Tax91_61(54) & "|" & Tax91_61(56)
                  aWrite21.WriteLine(tmpOutput)
                  ' C restarts at 0 so each person's row fills from column 1. i moves to the next
                  ' sheet row, even when Excel output is off.
                  C = 0
                  i = i + 1
                  If chkExcel2561.Checked Then
                     ' The sheet values come from Tax91E_61, read right after this call, not from
                     ' the Tax91_61 values used for the text line.
                     ExportExcel2561()
                     ' C tracks n one-to-one, so element n of Tax91E_61 lands in column n.
                     For n As Integer = 1 To 73
                        C = C + 1
                        Select Case n
                           Case 1
                              ' The employee code is stored as text.
                              ws.Cell(i, C).SetValue(EmpCode)
                           Case 40
                              ' Columns 40 and 42 are blanked when the amount in the preceding
                              ' column (index 39 or 41) is 0, matching the row-2 captions that
                              ' pair each allowance with an ID column.
                              If Tax91E_61(39) = 0 Then
                                 ws.Cell(i, C).SetValue("")
                              Else
                                 ws.Cell(i, C).SetValue("" & Tax91E_61(n))
                              End If

                           Case 42
                              If Tax91E_61(41) = 0 Then
                                 ws.Cell(i, C).SetValue("")
                              Else
                                 ws.Cell(i, C).SetValue("" & Tax91E_61(n))
                              End If
                           Case 16

                              ' Column 16 is forced to two decimals through Val, so "1234.5"
                              ' becomes "1234.50" and non-numeric text becomes "0.00".
                              ws.Cell(i, C).SetValue("" & Format(Val("" & Tax91E_61(n) & ""), "#0.00"))
                           Case Else
                              ' All other columns are written trimmed as text, so numbers land in
                              ' the sheet as strings.
                              ws.Cell(i, C).SetValue("" & Trim("" & Tax91E_61(n) & ""))
                        End Select
                     Next

                  End If

               End If
            End If
         Next

         ' The text file is complete and closed here, so a later failure while saving the workbook
         ' still leaves it on disk.
         aWrite21.Close()
         If chkExcel2561.Checked Then
            XtraProgressBar1.Visible = False
            ' The name carries the current time, so 14:05:09 gives "TmpData140509.xlsx". Two
            ' exports in the same second produce the same name.
            Dim strSaveName2561 As String = "TmpData" & Date.Now.ToString("HHmmss") & ".xlsx"
            Filepath = ""
            Filepath = Application.StartupPath
            Try
               ' MkDir fails when the folder already exists, and that error is ignored.
               MkDir(Filepath + "\tmpExcel")
            Catch ex As Exception

            End Try
            ' Every .xlsx file in the tmpExcel folder is deleted before saving. A file that cannot
            ' be deleted, for example because it is open, is skipped silently.
            Arr = Directory.GetFiles(Filepath + "\tmpExcel", "*.xlsx")
            For Each strFile As String In Arr
               Try
                  System.IO.File.Delete(strFile)
               Catch ex As Exception

               End Try
            Next

            wb.SaveAs(Filepath & "\tmpExcel\" & strSaveName2561)
            Try
               ' The saved workbook is opened with the program associated with .xlsx. If none is
               ' available, the failure is ignored.
               Process.Start(Filepath & "\tmpExcel\" & strSaveName2561)
            Catch ex As Exception

            End Try
         End If
         MsgBox("บันทึกเรียบร้อย")

      Catch objException As Exception
         ' The message shows Err.Description rather than objException.Message. The writer is
         ' closed here so the text file is not left open when an error occurs before the normal
         ' Close.
         MsgBox(Err.Description)
         If aWrite21 IsNot Nothing Then aWrite21.Close()
      End Try
   End Sub

#End Region
End Class
