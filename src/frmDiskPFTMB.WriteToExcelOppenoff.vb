' Builds a ClosedXML workbook of provident fund contributions for every row of the PersonCode
' table, in one of two sheet layouts chosen by ChkForm. For each person, the employee and company
' amounts come from the first matching row of the filtered DataViews, and FindPF replaces them
' when it returns a positive value. Each row is written to the sheet, added to running totals and
' logged through SaveLogPF, with getTempPF_Log called once before the loop. The workbook is then
' saved under the application's tmpExcel folder, after older .xlsx files there are deleted, and
' opened with the shell. With Option Compare Text, string comparisons such as the ChkForm test
' ignore case.
Option Compare Text

Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Data.OleDb
Imports Janus.Windows.ButtonBar

Partial Public Class frmDiskPFTMB
    Inherits System.Windows.Forms.Form

    Private Sub WriteToExcel_Oppenoff()
        ' The workbook stays in memory until SaveAs near the end, which still runs after either
        ' layout block has caught an exception.
        Dim appExcel As New ClosedXML.Excel.XLWorkbook


        Dim cmdPayment As New Mydata(adoConn)
        Dim objds As New DataSet
        Dim row As DataRow
        Dim cnindex As Integer
        Dim Temp As String
        Dim TempFile As String
        Dim a As Integer
        ' k(0) holds the total row count and k(1) the rows processed so far; together they drive
        ' the progress bar percentage.
        Dim k(2) As Long
        Dim PFSpace As String = ""
        ' Called before the loop, so it runs ahead of every SaveLogPF call made for a row.
        getTempPF_Log()
        ' Passed unchanged to SaveLogPF for each person in both layouts.
        PFSpace = "ธนาคารทหารไทย"


        ' "StatusTMB" selects the detailed layout, which has a change type and dates. Any other
        ' value gives the short summary layout.
        If ChkForm = "StatusTMB" Then

            Try

                Dim appBook = appExcel.Worksheets.Add("sheet1")
                Dim MaxC As Integer = dsPersonCode.Tables("PersonCode").Rows.Count + 100
                appBook.Cell(1, 2).SetValue("รหัสกองทุน " & txtFundCode.Text)
                appBook.Cell(1, 9).SetValue("รายงานรายละเอียดเงินนำส่งกองทุนสำรองเลี้ยงชีพ")

                appBook.Cell(2, 2).SetValue("รหัสบริษัท " & txtCoCode.Text)
                appBook.Cell(2, 9).SetValue("กองทุนสำรองเลี้ยงชีพ " & mccBankName.Text)

                appBook.Cell(3, 9).SetValue(CompanyNameT)

                appBook.Cell(4, 9).SetValue("ประจำงวดเดือน  " & cmbMonth.Text & "  พ.ศ. " & cmbYear.Text)
                ' Headers go in row 6, columns 3 to 17. Column 11 gets a header but is never
                ' filled for any person.
                appBook.Cell(6, 3).SetValue("ลำดับที่")
                appBook.Cell(6, 4).SetValue("ประเภทการเปลี่ยนแปลง")
                appBook.Cell(6, 5).SetValue("รหัสหน่วยงาน")
                appBook.Cell(6, 6).SetValue("รหัสสมาชิก (เลขที่ประจำตัวประชาชน)")
                appBook.Cell(6, 7).SetValue("คำนำหน้าชื่อ")
                appBook.Cell(6, 8).SetValue("ชื่อ")
                appBook.Cell(6, 9).SetValue("นามสกุล")
                appBook.Cell(6, 10).SetValue("วันเดือนปีเกิดสมาชิก")
                appBook.Cell(6, 11).SetValue("ประเภทสมาชิก")
                appBook.Cell(6, 12).SetValue("เลขที่ประจำตัวผู้เสียภาษี")
                appBook.Cell(6, 13).SetValue("วันที่เข้าทำงาน")
                appBook.Cell(6, 14).SetValue("วันที่เข้าเป็นสมาชิก")
                appBook.Cell(6, 15).SetValue("วันที่คิด % เงินสมทบ")
                appBook.Cell(6, 16).SetValue("เงินสะสม")
                appBook.Cell(6, 17).SetValue("เงินสมทบ")
                ' rowData is incremented before each write, so the first person lands in row 8 and
                ' row 7 stays empty.
                Dim rowData As Integer = 7
                Dim rowIndex As Integer = 3
                Dim Email As String = ""
                Dim Loop1 As Integer
                k(0) = 0
                k(1) = 0
                k(2) = 0


                k(0) = dsPersonCode.Tables("PersonCode").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0

                Dim Runn As Integer = 0
                Dim Sum1 As Double = 0
                Dim Sum2 As Double = 0
                For Each row In dsPersonCode.Tables("PersonCode").Rows
                    Application.DoEvents()
                    k(1) += 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        ' For example, with 50 persons the 10th row gives Int(10 / 50 * 100) = 20.
                        ' An empty table never enters the loop, so k(0) = 0 is never divided by.
                        XtraProgressBar1.BarValue = Int(k(1) / k(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & row!PersonCode & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If

                    rowData += 1
                    Runn += 1

                    ' Resetting both values for each person makes a missing view row yield 0, not
                    ' the previous person's amount.
                    EmpPF = 0
                    EmpPFBefore = 0
                    ' The filter is built by concatenating the raw PersonID, and only the first
                    ' matching row's SumPF is used.
                    dvEmpPF.RowFilter = "PersonID = " & row.Item("PersonID") & " "
                    If dvEmpPF.Count > 0 Then
                        EmpPF = dvEmpPF.Item(0).Row("SumPF")
                    End If

                    dvEmpPFBefore.RowFilter = "Personid= " & row.Item("PersonID") & " "
                    If dvEmpPFBefore.Count > 0 Then
                        EmpPFBefore = dvEmpPFBefore.Item(0).Row("SumPF")
                    End If
                    ' FindPF is called twice with the same arguments. A zero or negative result
                    ' leaves the DataView amount in place.
                    If FindPF(EmpPF, row.Item("PersonID"), mccBankName.Value, "E") > 0 Then
                        EmpPF = FindPF(EmpPF, row.Item("PersonID"), mccBankName.Value, "E")
                    Else
                    End If

                    ComPF = 0
                    ComPFBefore = 0
                    dvComPF.RowFilter = "PersonID = " & row.Item("PersonID") & " "
                    If dvComPF.Count > 0 Then
                        ComPF = dvComPF.Item(0).Row("ComPF")
                    End If

                    dvComPFBefore.RowFilter = "PersonID = " & row.Item("PersonID") & " "
                    If dvComPFBefore.Count > 0 Then
                        ComPFBefore = dvComPFBefore.Item(0).Row("ComPF")
                    End If
                    ' The current employee amount EmpPF is also passed to the "C" lookup. The
                    ' company amount is replaced only when the result is positive.
                    If FindPF(EmpPF, row.Item("PersonID"), mccBankName.Value, "C") > 0 Then
                        ComPF = FindPF(EmpPF, row.Item("PersonID"), mccBankName.Value, "C")
                    End If

                    appBook.Cell(rowData, 3).SetValue(Runn)

                    ' A stored PStatus is written as is. Without one, a change in either amount
                    ' gives "C": EmpPF 1500 against EmpPFBefore 1200 writes "C". If neither amount
                    ' changed, the null PStatus value itself is written.
                    If Not IsDBNull(row.Item("PStatus")) Then
                        appBook.Cell(rowData, 4).SetValue(row.Item("PStatus"))
                    Else
                        If EmpPF <> EmpPFBefore Or ComPF <> ComPFBefore Then
                            appBook.Cell(rowData, 4).SetValue("C")
                        Else
                            appBook.Cell(rowData, 4).SetValue(row.Item("PStatus"))
                        End If
                    End If

                    ' The unit-code column is always written blank.
                    appBook.Cell(rowData, 5).SetValue("")

                    ' The radio button picks the member-code column: IdentityID when checked, PFID
                    ' otherwise. For the log, it picks PersonCode or PFID.
                    If rbEmpCode.Checked Then
                        appBook.Cell(rowData, 6).SetValue(row.Item("IdentityID"))
                    Else
                        appBook.Cell(rowData, 6).SetValue(row.Item("PFID"))
                    End If


                    appBook.Cell(rowData, 7).SetValue(row.Item("InitialT"))
                    appBook.Cell(rowData, 8).SetValue(row.Item("FNameT"))
                    appBook.Cell(rowData, 9).SetValue(row.Item("LNameT"))
                    appBook.Cell(rowData, 10).SetValue(row.Item("BirthDate"))
                    appBook.Cell(rowData, 12).SetValue(row.Item("TaxID"))
                    appBook.Cell(rowData, 13).SetValue(row.Item("StartDate"))
                    appBook.Cell(rowData, 14).SetValue(row.Item("PFDateStart"))
                    ' The contribution-start column repeats the membership date PFDateStart.
                    appBook.Cell(rowData, 15).SetValue(row.Item("PFDateStart"))
                    appBook.Cell(rowData, 16).SetValue(EmpPF)
                    Sum1 += EmpPF
                    appBook.Cell(rowData, 17).SetValue(ComPF)
                    Sum2 += ComPF

                    If rbEmpCode.Checked Then
                        EmpCode = row!PersonCode & ""
                    Else
                        EmpCode = row!PFID & ""
                    End If
                    ' Each person is logged right after their row is written, using the same
                    ' amounts that reached the sheet.
                    SaveLogPF(row.Item("PersonID"), EmpCode, EmpPF, ComPF, PFSpace)

                Next
                ' Subtotals go directly under the last person. The grand total lands two rows
                ' below the subtotals because of the increment plus the +1 offset. With three
                ' persons in rows 8 to 10, the subtotals go in row 11 and the grand total in row
                ' 13. The legend then starts in column 2 of that same row 13.
                rowData += 1

                appBook.Cell(rowData, 16).SetValue(Sum1)
                appBook.Cell(rowData, 17).SetValue(Sum2)

                rowData += 1
                appBook.Cell(rowData + 1, 16).SetValue("รวมทั้งสิ้น")
                appBook.Cell(rowData + 1, 17).SetValue(Sum2 + Sum1)

                appBook.Cell(rowData + 1, 2).SetValue("ประเภทการเปลี่ยนแปลง")
                appBook.Cell(rowData + 2, 2).SetValue("New Member (N) = สมาชิกใหม่")
                appBook.Cell(rowData + 3, 2).SetValue("Correct Money (C) = สมาชิกที่มีการเปลี่ยนแปลงเงินสะสม/เงินสมทบ")
                appBook.Cell(rowData + 4, 2).SetValue("Withdraw (W) = สมาชิกลาออก")
                appBook.Cell(rowData + 5, 2).SetValue("Maintenance Content () = ไม่มีการเปลี่ยนแปลงเงินสะสม/เงินสมทบ")

                XtraProgressBar1.Visible = False
            Catch ex As Exception
                ' The error text is shown, and execution then continues to saving and opening the
                ' file.
                MsgBox(Err.Description)
            End Try
        Else

            Try
                ' Summary layout: labels in row 2, company name in row 3, persons from row 4.
                Dim appBook = appExcel.Worksheets.Add("sheet1")
                Dim MaxC As Integer = dsPersonCode.Tables("PersonCode").Rows.Count

                appBook.Cell(1, 4).SetValue("Provident Fund : " & txtFundCode.Text)

                appBook.Cell(2, 2).SetValue("รหัสบริษัท")
                appBook.Cell(2, 3).SetValue("รหัสสมาชิก")
                appBook.Cell(2, 4).SetValue("ชื่อสมาชิก")
                appBook.Cell(2, 5).SetValue("เงินสะสม")
                appBook.Cell(2, 6).SetValue("เงินสมทบ")

                appBook.Cell(3, 4).SetValue(txtCoName.Text)

                ' Starts at 3 and is incremented first, so the first person is written to row 4.
                Dim rowData As Integer = 3
                Dim rowIndex As Integer = 1
                Dim Loop1 As Integer
                k(0) = 0
                k(1) = 0
                k(2) = 0


                k(0) = dsPersonCode.Tables("PersonCode").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0

                Dim Runn As Integer = 0
                Dim Sum1 As Double = 0
                Dim Sum2 As Double = 0
                For Each row In dsPersonCode.Tables("PersonCode").Rows
                    Application.DoEvents()
                    k(1) += 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int(k(1) / k(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & row!PersonCode & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If

                    rowData += 1
                    Runn += 1

                    If rbEmpCode.Checked Then
                        EmpCode = row!PersonCode & ""
                    Else
                        EmpCode = row!PFID & ""
                    End If

                    ' This layout reads no "Before" views and writes no change type, so only the
                    ' current amounts matter.
                    EmpPF = 0
                    dvEmpPF.RowFilter = "PersonID = " & row.Item("PersonID") & " "
                    If dvEmpPF.Count > 0 Then
                        EmpPF = dvEmpPF.Item(0).Row("SumPF")
                    End If


                    If FindPF(EmpPF, row.Item("PersonID"), mccBankName.Value, "E") > 0 Then
                        EmpPF = FindPF(EmpPF, row.Item("PersonID"), mccBankName.Value, "E")
                    Else
                    End If

                    ComPF = 0
                    dvComPF.RowFilter = "PersonID = " & row.Item("PersonID") & " "
                    If dvComPF.Count > 0 Then
                        ComPF = dvComPF.Item(0).Row("ComPF")
                    End If


                    If FindPF(EmpPF, row.Item("PersonID"), mccBankName.Value, "C") > 0 Then
                        ComPF = FindPF(EmpPF, row.Item("PersonID"), mccBankName.Value, "C")
                    End If

                    appBook.Cell(rowData, 1).SetValue(Runn)
                    appBook.Cell(rowData, 2).SetValue(txtCoCode.Text)
                    appBook.Cell(rowData, 3).SetValue(EmpCode)
                    ' Title, first name and last name are joined with single spaces into one cell.
                    appBook.Cell(rowData, 4).SetValue(row.Item("InitialT") & " " & row.Item("FNameT") & " " & row.Item("LNameT"))
                    appBook.Cell(rowData, 5).SetValue(EmpPF)
                    Sum1 += EmpPF
                    appBook.Cell(rowData, 6).SetValue(ComPF)
                    Sum2 += ComPF

                    SaveLogPF(row.Item("PersonID"), EmpCode, EmpPF, ComPF, PFSpace)
                Next
                ' With two persons in rows 4 and 5, the subtotals go in row 6. The label and grand
                ' total go in row 7, with the grand total in column 6 next to the company subtotal
                ' column.
                rowData += 1

                appBook.Cell(rowData, 5).SetValue(Sum1)
                appBook.Cell(rowData, 6).SetValue(Sum2)

                rowData += 1
                appBook.Cell(rowData, 4).SetValue("รวมทั้งสิ้น")
                appBook.Cell(rowData, 6).SetValue(Sum2 + Sum1)

                XtraProgressBar1.Visible = False
            Catch ex As Exception
                MsgBox(Err.Description)
            End Try
        End If


        Dim Temp1 As String = "TmpData"


        ' The name carries only the time of day to the second, so two exports in the same second
        ' share a name.
        TempFile = Temp1 & Date.Now.ToString("HHmmss") & ".xlsx"


        Temp = ""
        Temp = Application.StartupPath

        Try
            ' MkDir throws when the folder already exists. The empty Catch ignores that, so an
            ' existing folder is reused.
            MkDir(Temp & "\tmpExcel")
        Catch ex As Exception

        End Try
        Try
            ' Every earlier .xlsx in the folder is removed. A file that cannot be deleted, for
            ' example one still open, is silently kept.
            Dim aFiles As String() = Directory.GetFiles(Temp & "\tmpExcel", "*.xlsx")
            For Each strFile As String In aFiles
                Try
                    File.Delete(strFile)
                Catch ex As Exception

                End Try
            Next

            ' A failed save is only reported in a message box. Process.Start below is still
            ' attempted on the path.
            appExcel.SaveAs(Temp & "\tmpExcel\" & TempFile)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

        Try
            ' Starting the file path opens it in the application associated with .xlsx. Any
            ' failure here is ignored without a message.
            Process.Start(Temp & "\tmpExcel\" & TempFile)
        Catch ex As Exception
        End Try

    End Sub

End Class
