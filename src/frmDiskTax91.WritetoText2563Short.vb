' Exports one pipe-delimited text record per person who has tax data, and can also fill an Excel
' sheet with the same people. The method loops over the PersonCode rows. For each person it
' filters three preloaded tax views by PersonID and reloads that person's PRT_TmpTax91 rows. It
' then calls ClearTax91_61 and PrepareDetailData before it builds the record from the Tax91_61
' array. TranNo counts the records actually written. Option Compare Text makes string comparisons
' such as IncomeCode = "1" case-insensitive.
Option Compare Text

Imports System.IO
Imports Microsoft.Office.Interop


Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tmpsql is not read here. dsPersonCode, dsEmpTax, dsEmpTaxCPS and dsEmpTaxCom must already
    ''' hold their tables, because views are built over them before the loop starts.
    ''' </summary>
    Private Sub WritetoText2563_short(ByVal Tmpsql As String)
        Dim fileName As String
        ' Excel is started on every call, even when no Excel output is requested.
        Dim xlApp As New Excel.Application
        Dim xlBook As Excel.Workbook
        Dim xlSheet As Excel.Worksheet
        Dim xlRange As Excel.Range
        Dim intRowMax As Integer
        Dim intRowPointer As Integer
        Dim intColPointer As Integer
        Dim StreamWriter As StreamWriter = Nothing
        Try
            fileName = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            ' Passing False overwrites any existing file, and the text is written in the system's
            ' default code page.
            StreamWriter = New StreamWriter(fileName, False, System.Text.Encoding.Default)
            ' The tax ID check only warns the user; the export carries on either way.
            If Len(Trim(txtTaxIDCom.Text)) <> 13 Then
                MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ")
            End If
            TranNo = 0
            Dim dvTax91E As DataView
            Dim dvEmpTaxCPS As DataView
            Dim dvTax91Com As DataView
            dvTax91E = New DataView(dsEmpTax.Tables("EmpTax"))
            dvEmpTaxCPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            dvTax91Com = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))

            '2563  Excel
            If chkExcel2563.Checked = True Then
                xlBook = xlApp.Workbooks.Add
                xlSheet = xlBook.Worksheets("sheet1")
                ' Cells are addressed from A1, so Cells(row, col) matches the sheet's own row and
                ' column numbers.
                xlRange = xlSheet.Range("A1", "BJ" & dsPersonCode.Tables("PersonCode").Rows.Count)
                intRowPointer = 1
                intColPointer = 70
                ' Row 1 holds column index numbers and row 2 holds the Thai captions, so person
                ' data begins at row 3.
                xlRange.Cells(1, 1).value = "0" 'ลำดับ
                xlRange.Cells(1, 2).value = "1" 'เลขประชาชน
                xlRange.Cells(1, 3).value = "2"
                xlRange.Cells(1, 4).value = "3"
                xlRange.Cells(1, 5).value = "4"
                xlRange.Cells(1, 6).value = "5"
                xlRange.Cells(1, 7).value = "6"
                xlRange.Cells(1, 8).value = "7" 'คำนำหน้าชื่อคู่สมรส
                xlRange.Cells(1, 9).value = "8" 'เงินได้พึงประเมิน (ก.1)
                xlRange.Cells(1, 10).value = "9" 'หักภาษีเงินได้หัก ณ ที่จ่าย(ก.15)
                xlRange.Cells(1, 11).value = "10"
                xlRange.Cells(1, 12).value = "11"
                xlRange.Cells(2, 1).value = "ลำดับที่"
                xlRange.Cells(2, 2).value = "เลขประชาชน"
                xlRange.Cells(2, 3).value = "คำนำหน้าชื่อ" 'คำนำหน้าชื่อ
                xlRange.Cells(2, 4).value = "ชื่อ"
                xlRange.Cells(2, 5).value = "นามสกุล"
                xlRange.Cells(2, 6).value = "สถานะผู้มีเงินได้"""
                xlRange.Cells(2, 7).value = "สถานภาพการสมรส"
                xlRange.Cells(2, 8).value = "คำนำหน้าชื่อคู่สมรส"
                xlRange.Cells(2, 9).value = "เงินได้พึงประเมิน(ก.1)" 'เงินได้พึงประเมิน (ก.1)
                xlRange.Cells(2, 10).value = "หักภาษีเงินได้หัก ณ ที่จ่าย(ก.15)" 'หักภาษีเงินได้หัก ณ ที่จ่าย(ก.15)
                xlRange.Cells(2, 11).value = "รวมภาษีที่ต้องชำระ/ได้คืน"
                xlRange.Cells(2, 12).value = "เงินสมทบกองทุนประกันสังคม(ค.15)"
                ' intRowPointer is increased before each person is written, so the first person
                ' lands on row 3.
                intRowPointer = 2
                intColPointer = 11
            End If


            'Writing Data
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows
                ClearTax91_61()
                ' A PersonID of 57 gives the filter "PersonID = 57 ", a numeric comparison.
                dvTax91E.RowFilter = ("PersonID = " & drWrite("PersonID") & " ")
                dvEmpTaxCPS.RowFilter = ("PersonID = " & drWrite("PersonID") & " ") 'เก็บประกันสังคม
                dvTax91Com.RowFilter = ("PersonID = " & drWrite("PersonID") & " ")
                EmpCode = drWrite("PersonCode") & ""
                sqlStr = " SELECT    *        FROM PRT_TmpTax91 " & _
                         "          Where PersonID = " & drWrite("PersonID") & "    "
                Try
                    ' This sits in its own Try because on the first pass the Tax91 table may not
                    ' exist yet, and the failed Clear is ignored.
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception

                End Try

                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")
                dvTax91 = New DataView(dsTax91.Tables("Tax91"))
                dvTax91.RowFilter = ("PersonID = " & drWrite("PersonID") & "  ")
                ' People with no PRT_TmpTax91 row are skipped and not counted in TranNo.
                If dvTax91.Count > 0 Then
                    TranNo = TranNo + 1
                    If dvTax91E.Count > 0 Then
                        EmpTax = 0
                        ' Only the first matching row's SumTax is used.
                        EmpTax = dvTax91E.Item(0).Row.Item("SumTax")
                    Else
                        EmpTax = 0
                    End If

                    If dvEmpTaxCPS.Count > 0 Then
                        EmpTaxCPS = 0
                        EmpTaxCPS = dvEmpTaxCPS.Item(0).Row.Item("SumTax")
                    Else
                        EmpTaxCPS = 0
                    End If
                    ' IncomeCode and Payment are tested straight after this call.
                    PrepareDetailData()


                    If dvTax91Com.Count > 0 And IncomeCode = "1" Then
                        ' For example, Payment "1200.00" plus a SumTax of 750 gives "1950.00".
                        Payment = Format(Val(Payment) + dvTax91Com.Item(0).Row.Item("SumTax"), "#0.00") 'สมทบกองทุนประกันสังคม
                    End If

                    ' Income type 3 with zero payment is dropped, and TranNo is reduced again so
                    ' the count stays equal to the lines written.
                    If IncomeCode = "3" And Payment = "0.00" Then
                        TranNo = TranNo - 1
                        Continue For
                    End If


                    Dim WStr As String = ""
                    Dim WSalCur As String
                    WStr = ""
                    If Tax91_61(60) >= Tax91_61(15) Then
                        WSalCur = CStr(0)
                    Else
                        WSalCur = CStr(1)
                    End If

                    ' The record starts with "00 |" and joins array fields with "|". Spaces are
                    ' stripped from fields 2, 3, 4 and 8.
                    WStr = "00 |" & Tax91_61(1) & "|" & Tax91_61(2).Replace(" ", "") & "|" & Tax91_61(3).Replace(" ", "") & "|" & Tax91_61(4).Replace(" ", "") & "|" & Tax91_61(5) & "|" & Tax91_61(6) & "|" & Tax91_61(8).Replace(" ", "") & "|" & Tax91_61(11) & "|" & Tax91_61(15) & "|" & Tax91_61(15) & "|" & Tax91_61(54)
                    StreamWriter.WriteLine(WStr)
                    ' The column is reset to 0 so the loop below starts at column 1 of the new
                    ' row.
                    intColPointer = 0
                    intRowPointer = intRowPointer + 1

                    If chkExcel2563.Checked = True Then
                        ExportExcel2563_Short()
                        For i As Integer = 1 To 14
                            intColPointer = intColPointer + 1
                            Select Case i
                                Case 16 'เงิน
                                    xlRange.Cells(intRowPointer, intColPointer).value = "'" & Format(Val(Tax91E_61(i) & ""), "#0.00")
                                Case Else
                                    ' The leading apostrophe makes Excel keep each value as text,
                                    ' so ID numbers keep leading zeros.
                                    xlRange.Cells(intRowPointer, intColPointer).value = "'" & Trim(Tax91E_61(i) & "")
                            End Select
                        Next
                    End If
                End If
            Next drWrite
            StreamWriter.Close()
            ' The workbook is shown only when chkExcel2561 is ticked.
            If chkExcel2561.Checked = True Then  '  แสดง Excel
                xlApp.Visible = True
            End If
            MsgBox("บันทึกเรียบร้อย")

        Catch myerror As Exception
            ' Any error closes the file, sets ckExcel and shows no message; lines written before
            ' the error stay in the file.
            If StreamWriter IsNot Nothing Then
                StreamWriter.Close()
            End If
            ckExcel = True
        End Try

    End Sub

End Class
