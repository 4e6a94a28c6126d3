' Exports provident-fund contributions for every row of the PersonCode table into a new Excel
' workbook, one sheet row per person under two header rows, then leaves Excel open for the user.
' For each person it reads the employee and company amounts from the dvEmpPF and dvComPF views,
' lets FindPF replace either one when it returns a positive value, writes identity and
' organisation columns, and records the amounts through SaveLogPF. dsPersonCode, dvEmpPF and
' dvComPF must be filled before WriteToExcelnew runs. Option Compare Text makes the = string tests
' below case-insensitive.
Option Compare Text

Imports System.Globalization

Partial Public Class frmDiskPFBKK
    Inherits System.Windows.Forms.Form

    Private dsPersonCode As New DataSet
    Private EmpCode As String
    Private EmpPF As Double
    Private ComPF As Double
    Private EmpPFstr As String
    Private ComPFstr As String
    ''' <summary>
    ''' Both views have their RowFilter overwritten for each person, so after the export they stay
    ''' filtered to the last person written.
    ''' </summary>
    Private dvEmpPF As DataView
    Private dvComPF As DataView
    ''' <summary>
    ''' Set to True when the export throws; nothing here sets it back to False.
    ''' </summary>
    Private ckExcel As Boolean

    Friend WithEvents rbEmpCode As System.Windows.Forms.RadioButton
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar

    Private Sub WriteToExcelnew()
        Dim c As DataRow
        Dim excelApp As New Microsoft.Office.Interop.Excel.Application
        Dim excelWorKBook As Microsoft.Office.Interop.Excel.Workbook
        Dim excelWorksheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim excelRange As Microsoft.Office.Interop.Excel.Range

        Dim r As Integer
        Dim a As New Mydata(ModulClass.adoConn)
        Dim dsE As New DataSet
        Dim Str As String
        Dim WritingRow As Integer
        Dim ix, bLoop As Integer
        Dim strBank As String
        Dim AbsentItemCodes As String
        Dim ShortItemCodes As String
        Dim StrGroupBy As String
        Dim StrItemCodes As String
        Dim strDeptCode As String
        Dim strPerson As Integer
        Dim PfID As String
        Dim keyNumArr(2) As Long
        Dim strScope As String
        Dim currCulI As String

        strBank = ""
        Try
            Dim iRow As Integer

            currCulI = System.Globalization.CultureInfo.CurrentCulture.Name

            ' The th-TH culture formats dates with the Thai Buddhist calendar, so the thread
            ' switches to en-US to keep the dd/MM/yyyy output below in Gregorian years.
            If currCulI = "th-TH" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            End If

            ' Runs once before any row is written, ahead of the per-row SaveLogPF calls.
            getTempPF_Log()
            strBank = "ธนาคารกรุงเทพ"
            excelWorKBook = excelApp.Workbooks.Add
            excelWorksheet = excelWorKBook.Worksheets("sheet1")

            iRow = dsPersonCode.Tables("PersonCode").Rows.Count
            ' Math.Max keeps the address valid as "Z1" when the table is empty. Cells on this
            ' range is counted from A1, so its row and column numbers match the sheet's, and rows
            ' past iRow can still be written.
            excelRange = excelWorksheet.Range("A1", "Z" & Math.Max(iRow, 1))
            ' Row 1 holds group titles in columns 1, 5, 8 and 17, and row 2 holds the seventeen
            ' column titles.
            excelRange.Cells(1, 1).value = "ชื่อสมาชิก"
            excelRange.Cells(1, 5).value = "เงินสะสม-สมทบ"

            excelRange.Cells(1, 8).value = "ข้อมูลพนักงาน"
            excelRange.Cells(1, 17).value = "Employee's Choice"

            excelRange.Cells(2, 1).value = "รหัสสมาชิก"
            excelRange.Cells(2, 2).value = "คำนำหน้าชื่อ"
            excelRange.Cells(2, 3).value = "ชื่อ"
            excelRange.Cells(2, 4).value = "นามสกุล"
            excelRange.Cells(2, 5).value = "เงินสะสม"
            excelRange.Cells(2, 6).value = "เงินสมทบ"
            excelRange.Cells(2, 7).value = "เหตุผลหยุดส่งเงิน"
            excelRange.Cells(2, 8).value = "ตำแหน่ง"
            excelRange.Cells(2, 9).value = "สำนักงาน/สาขา"
            excelRange.Cells(2, 10).value = "ฝ่าย"
            excelRange.Cells(2, 11).value = "แผนก"
            excelRange.Cells(2, 12).value = "ส่วน"
            excelRange.Cells(2, 13).value = "วันเข้าทำงาน"
            excelRange.Cells(2, 14).value = "วันเข้าเป็นสมาชิก"
            excelRange.Cells(2, 15).value = "เลขประจำตัวประชาชน"
            excelRange.Cells(2, 16).value = "เลขประจำตัวผู้เสียภาษี"
            excelRange.Cells(2, 17).value = "ทางเลือกการลงทุน"

            ' ix is incremented before each write, so the first person lands on row 4 and row 3
            ' stays blank.
            ix = 3
            bLoop = 1

            keyNumArr(0) = 0
            keyNumArr(1) = 0
            keyNumArr(2) = 0

            ' Slot 0 holds the row total and slot 1 counts rows processed. An empty table skips
            ' the loop, so the division below never sees a zero total.
            keyNumArr(0) = dsPersonCode.Tables("PersonCode").Rows.Count

            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            Dim iOK As Integer
            iOK = 0

            For Each c In dsPersonCode.Tables("PersonCode").Rows
                ' Keeps the form and progress bar repainting during the export, and also lets
                ' other UI events run between rows.
                Application.DoEvents()
                keyNumArr(1) = keyNumArr(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percentage done. With 50 rows, the 10th row gives Int(10 / 50 * 100) = 20.
                    XtraProgressBar1.BarValue = Int((keyNumArr(1) / keyNumArr(0)) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & c.Item("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                ix = ix + 1
                iOK = iOK + 1
                If rbEmpCode.Checked Then
                    ' The radio button chooses whether column 1 shows PersonCode or the trimmed
                    ' PFID.
                    EmpCode = c.Item("PersonCode") & ""
                Else
                    EmpCode = Trim(c.Item("PFID") & "")
                End If
                EmpPF = 0
                ' PersonID is inserted unquoted, so the filter compares it as a number. Only the
                ' first matching row's amount is used.
                dvEmpPF.RowFilter = "PersonID = " & c.Item("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF(0).Row("SumPF")
                End If
                ' A positive FindPF result replaces the view amount. Zero or a negative result
                ' keeps it.
                If FindPF(EmpPF, c.Item("PersonID"), mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, c.Item("PersonID"), mccBankName.Value, "E")
                Else

                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & c.Item("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF(0).Row("ComPF")
                End If
                If FindPF(EmpPF, c.Item("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(EmpPF, c.Item("PersonID"), mccBankName.Value, "C")
                End If

                ' For this ChkCust value, columns 8, 10 and 11 get the position and Cmb1/Cmb2
                ' names. Otherwise column 8 is blank and columns 10 and 11 get the Cmb1/Cmb2
                ' codes.
                If ChkCust = "dorvovel" Then
                    ' The leading apostrophe makes Excel store the code as text, so leading zeros
                    ' survive. A lone apostrophe leaves a cell that shows empty.
                    excelRange.Cells(ix, 1).value = "'" & EmpCode
                    excelRange.Cells(ix, 2).value = c.Item("InitialT")
                    excelRange.Cells(ix, 3).value = c.Item("FNameT")
                    excelRange.Cells(ix, 4).value = c.Item("LNameT")
                    excelRange.Cells(ix, 5).value = EmpPF
                    excelRange.Cells(ix, 6).value = ComPF
                    excelRange.Cells(ix, 7).value = "'"
                    excelRange.Cells(ix, 8).value = c.Item("PositionNameT")
                    excelRange.Cells(ix, 9).value = "'"
                    excelRange.Cells(ix, 10).value = c.Item("Cmb1NameT")
                    excelRange.Cells(ix, 11).value = c.Item("Cmb2NameT")
                    excelRange.Cells(ix, 12).value = "'"
                Else
                    excelRange.Cells(ix, 1).value = "'" & EmpCode
                    excelRange.Cells(ix, 2).value = c.Item("InitialT")
                    excelRange.Cells(ix, 3).value = c.Item("FNameT")
                    excelRange.Cells(ix, 4).value = c.Item("LNameT")
                    excelRange.Cells(ix, 5).value = EmpPF
                    excelRange.Cells(ix, 6).value = ComPF
                    excelRange.Cells(ix, 7).value = "'"
                    excelRange.Cells(ix, 8).value = "'"
                    excelRange.Cells(ix, 9).value = "'"
                    excelRange.Cells(ix, 10).value = c.Item("Cmb1Code")
                    excelRange.Cells(ix, 11).value = c.Item("Cmb2Code")
                    excelRange.Cells(ix, 12).value = "'"
                End If

                ' Null dates become empty cells. Other dates are formatted under the culture set
                ' above.
                If Not IsDBNull(c.Item("Startdate")) Then
                    excelRange.Cells(ix, 13).value = Format(c.Item("Startdate"), "dd/MM/yyyy")

                Else
                    excelRange.Cells(ix, 13).value = ""
                End If
                If Not IsDBNull(c.Item("PFDateStart")) Then
                    excelRange.Cells(ix, 14).value = Format(c.Item("PFDateStart"), "dd/MM/yyyy")

                Else
                    excelRange.Cells(ix, 14).value = ""
                End If
                excelRange.Cells(ix, 15).value = c.Item("IdentityID")

                excelRange.Cells(ix, 16).value = c.Item("TaxID")
                excelRange.Cells(ix, 17).value = c.Item("BranchPFID")

                ' Logs the final amounts after any FindPF override, together with the fixed
                ' strBank label.
                SaveLogPF(c.Item("PersonID"), EmpCode, EmpPF, ComPF, strBank)

            Next
            ' The workbook is left open and unsaved for the user, and the original culture is
            ' restored.
            excelApp.Visible = True
            XtraProgressBar1.Visible = False
            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(currCulI)

        Catch ex As Exception
            ckExcel = True
            ' Unlike the success path, the culture is restored here only when the original culture
            ' was th-TH.
            If currCulI = "th-TH" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(currCulI)
            End If
            ' Turning off alerts lets Quit close Excel without a save prompt, so the partly
            ' written workbook is discarded.
            excelApp.DisplayAlerts = False
            excelApp.Quit()
        End Try

    End Sub
End Class
