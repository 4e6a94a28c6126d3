' Exports provident fund amounts for each person in the PersonCode table to a new Excel workbook,
' then saves it in the application's tmpExcel folder and opens it. For each row, the code picks
' the employee or member code, reads base amounts from the dvEmpPF and dvComPF views, and lets
' FindPF replace them when it returns a positive value. It then writes one sheet row and logs it
' through SaveLogPF. The form's TY, cmbMonth and cmbPeriod supply the year, month and period for
' every row.
Option Compare Text

Imports ClosedXML.Excel
Imports System.IO
Imports System.IO.File
Imports System.Data.SqlClient
Imports System.Data.OLEDB

Partial Public Class frmDiskPFTMB
    Inherits System.Windows.Forms.Form

    Friend WithEvents rbEmpCode As System.Windows.Forms.RadioButton
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar

    Private Sub WriteToExcel_Stone()
        Dim wb = New XLWorkbook()
        Dim objdata As New Mydata(adoConn)
        Dim ds As New DataSet
        ' iRec(0) holds the total row count and iRec(1) the running count, and together they give
        ' the progress percentage.
        Dim iRec(2) As Long
        Dim StrBankID As String = ""

        Dim LastRow As Integer
        Dim oxls As Object

        Try
            oxls = wb.Worksheets.Add("sheet1")
            With oxls
                LastRow = dsPersonCode.Tables("PersonCode").Rows.Count
                getTempPF_Log()
                StrBankID = "ธนาคารทหารไทย"
                .Cell(1, 1).SetValue("ปี")
                .Cell(1, 2).SetValue("เดือน")
                .Cell(1, 3).SetValue("งวด")
                .Cell(1, 4).SetValue("รหัสสมาชิก")
                .Cell(1, 5).SetValue("รหัสพนักงาน")
                .Cell(1, 6).SetValue("คำนำหน้าชื่อ")
                .Cell(1, 7).SetValue("ชื่อ")
                .Cell(1, 8).SetValue("นามสกุล")
                .Cell(1, 9).SetValue("อัตราพนักงาน %")
                .Cell(1, 10).SetValue("เงินสะสมกองทุน")
                .Cell(1, 11).SetValue("อัตราบริษัท %")
                .Cell(1, 12).SetValue("เงินสมทบกองทุน")
                .Cell(1, 13).SetValue("ผลรวม")

                Dim I = 1
                Dim J = 1

                iRec(0) = 0
                iRec(1) = 0
                iRec(2) = 0

                iRec(0) = dsPersonCode.Tables("PersonCode").Rows.Count

                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                Dim Count As Integer = 0
                Dim SumPF = 0.0
                Dim SumComPF = 0.0
                For Each Dr As DataRow In dsPersonCode.Tables("PersonCode").Rows
                    ' DoEvents lets the form repaint the progress bar while the loop runs.
                    Application.DoEvents()
                    iRec(1) = iRec(1) + 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        ' With 12 people, the third row gives Int(3 / 12 * 100) = 25. Updates stop
                        ' once BarValue reaches BarMax.
                        XtraProgressBar1.BarValue = Int(iRec(1) / iRec(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & Dr("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep()
                    End If

                    I += 1
                    Count += 1

                    If rbEmpCode.Checked = True Then  'รหัสพนักงาน
                        EmpCode = "" & Dr("PersonCode") & ""
                    Else 'รหัสสมาชิก
                        EmpCode = "" & Dr("PFID") & ""
                    End If
                    '------------------ค้นรหัสเงินสะสม เงินสบทบ
                    EmpPF = 0
                    ' Only the first row matching this PersonID is used. With no match, the amount
                    ' stays 0.
                    dvEmpPF.RowFilter = "PersonID = " & Dr("PersonID") & " "
                    If dvEmpPF.Count > 0 Then
                        EmpPF = dvEmpPF.Item(0).Row("SumPF")
                    End If

                    ' A positive FindPF result replaces the view amount, and zero or less keeps
                    ' it. FindPF is called a second time to fetch the value.
                    If FindPF(EmpPF, Dr("PersonID"), mccBankName.Value, "E") > 0 Then
                        EmpPF = FindPF(EmpPF, Dr("PersonID"), mccBankName.Value, "E")
                    Else
                    End If

                    ComPF = 0
                    dvComPF.RowFilter = "PersonID = " & Dr("PersonID") & " "
                    If dvComPF.Count > 0 Then
                        ComPF = dvComPF.Item(0).Row("ComPF")
                    End If

                    If FindPF(EmpPF, Dr("PersonID"), mccBankName.Value, "C") > 0 Then
                        ComPF = FindPF(EmpPF, Dr("PersonID"), mccBankName.Value, "C")
                    End If

                    ' Years above 2500 are written as they are. Otherwise 543 is added, so 2024
                    ' becomes 2567.
                    If TY > 2500 Then
                        .Cell(I, 1).SetValue(TY)
                    Else

                        .Cell(I, 1).SetValue(TY + 543)
                    End If

                    ' SelectedIndex is zero-based, so the first month writes 1.
                    .Cell(I, 2).SetValue(cmbMonth.SelectedIndex + 1)
                    ' Takes the second character of the trimmed period text, so "P1" gives "1".
                    .Cell(I, 3).SetValue(Mid(Trim(cmbPeriod.Text), 2, 1))
                    .Cell(I, 4).SetValue(EmpCode)
                    .Cell(I, 5).SetValue("" & Dr("PersonCode") & "")
                    .Cell(I, 6).SetValue(Dr("InitialT"))
                    .Cell(I, 7).SetValue(Dr("FNameT"))
                    .Cell(I, 8).SetValue(Dr("LNameT"))
                    .Cell(I, 9).SetValue(Dr("PFPay"))
                    .Cell(I, 10).SetValue(EmpPF)
                    .Cell(I, 11).SetValue(Dr("PFCPay"))
                    .Cell(I, 12).SetValue(ComPF)
                    .Cell(I, 13).SetValue(EmpPF + ComPF)


                    ' Logs each exported row with the same codes and amounts written to the sheet,
                    ' plus the fixed bank label.
                    SaveLogPF(Dr("PersonID"), EmpCode, EmpPF, ComPF, StrBankID)
                Next
                XtraProgressBar1.Visible = False
            End With

        Catch ex As Exception
            ' An exception ends the loop early, but the rows written so far are still saved below.
            MsgBox(Err.Description)
        End Try

        ' The file name is time-stamped, so 14:05:09 gives TmpData140509.xlsx.
        Dim filename__2 As String = "TmpData" + Date.Now.ToString("HHmmss") + ".xlsx"
        Dim ApplicationStartupPath As String = ""
        ApplicationStartupPath = Application.StartupPath
        Try
            ' MkDir throws when the folder already exists, and the empty Catch lets the run
            ' continue.
            MkDir(ApplicationStartupPath + "\tmpExcel")
        Catch ex As Exception

        End Try
        Try
            ' Older .xlsx files in tmpExcel are deleted before saving. A file that cannot be
            ' deleted, such as one still open, is skipped.
            Dim fileEntries As String() = Directory.GetFiles(ApplicationStartupPath + "\tmpExcel", "*.xlsx")
            For Each fileName As String In fileEntries
                Try
                    System.IO.File.Delete(fileName)
                Catch ex As Exception

                End Try
            Next
            wb.SaveAs(ApplicationStartupPath + "\tmpExcel\" + filename__2)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try
            ' Opens the saved file with the program associated with .xlsx. Any failure here is
            ' ignored.
            System.Diagnostics.Process.Start(ApplicationStartupPath + "\tmpExcel\" + filename__2)
        Catch ex As Exception

        End Try
    End Sub

End Class
