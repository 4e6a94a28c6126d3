' Builds a provident-fund contribution report in a new Excel workbook from the rows of
' dsPersonCode and logs each person's amounts through SaveLogPF. ModulClass.ChkForm chooses
' between two layouts. One is a detailed member sheet with change-type codes and a legend. The
' other is a compact sheet of code, name and amounts. Both branches share the same per-person
' path: take the first matching row from the dvEmpPF/dvComPF views, let ModulClass.FindPF replace
' the amount when it returns a positive value, write the cells, and add the amounts to running
' totals. Option Compare Text makes the ChkForm string test case-insensitive.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmDiskPFTMB
   Inherits System.Windows.Forms.Form

    Private Sub WriteToExcel()
        Dim objExcel As Excel.Application
        objExcel = New Excel.ApplicationClass
        Dim objData As Mydata = New Mydata(ModulClass.adoConn)
        Dim ds As New DataSet
        Dim xrowds As DataRow
        Dim ColCount As Integer
        Dim RowCount As Integer
        Dim PList() As Long = New Long(2) {}
        Dim ColumnName As String
        Dim xB As Microsoft.Office.Interop.Excel.Range
        Dim xWB As Microsoft.Office.Interop.Excel.Workbook
        Dim xWS As Microsoft.Office.Interop.Excel.Worksheet
        Dim cBankID As String
        Dim CountExcel As Integer
        Dim RowAll As Integer
        Dim cAuto As String
        Dim SumEmpPF, SumComPF As Double

        cBankID = ""

        ' Runs before any rows are read or logged, so whatever it prepares is in place before
        ' SaveLogPF is first called in either loop.
        getTempPF_Log()

        ' This fixed bank label is passed unchanged to every SaveLogPF call in both branches.
        cBankID = "ธนาคารทหารไทย"

        If ModulClass.ChkForm = "StatusTMB" Then

            ' If this branch fails, the Catch block quits Excel without prompts and releases it,
            ' so no half-built workbook stays open.
            Try
                xWB = objExcel.Workbooks.Add
                xWS = xWB.Worksheets("sheet1")
                ' The text-format range reaches 100 rows past the person count, which also covers
                ' the totals and legend rows written after the loop.
                RowAll = dsPersonCode.Tables("PersonCode").Rows.Count + 100
                xB = xWS.Range("A1", "R" & RowAll)
                ' Text format makes Excel store identity, tax and member codes as typed, for
                ' example keeping leading zeros. The four date columns are then given a date
                ' format instead.
                xB.NumberFormat = "@"
                xWS.Columns("J").NumberFormat = "d/MMM/yyyy"
                xWS.Columns("M").NumberFormat = "d/MMM/yyyy"
                xWS.Columns("N").NumberFormat = "d/MMM/yyyy"
                xWS.Columns("O").NumberFormat = "d/MMM/yyyy"

                xB.Cells(1, 2).value = "รหัสกองทุน " & txtFundCode.Text
                xB.Cells(1, 9).value = "รายงานรายละเอียดเงินนำส่งกองทุนสำรองเลี้ยงชีพ"
                xB.Cells(2, 2).value = "รหัสบริษัท " & txtCoCode.Text
                xB.Cells(2, 9).value = "กองทุนสำรองเลี้ยงชีพ " & mccBankName.Text
                xB.Cells(3, 9).value = ModulClass.CompanyNameT
                xB.Cells(4, 9).value = "ประจำงวดเดือน  " & cmbMonth.Text & "  พ.ศ. " & cmbYear.Text

                xB.Cells(6, 3).value = "ลำดับที่"
                xB.Cells(6, 4).value = "ประเภทการเปลี่ยนแปลง"
                xB.Cells(6, 5).value = "รหัสหน่วยงาน"
                xB.Cells(6, 6).value = "รหัสสมาชิก (เลขที่ประจำตัวประชาชน)"
                xB.Cells(6, 7).value = "คำนำหน้าชื่อ"
                xB.Cells(6, 8).value = "ชื่อ"
                xB.Cells(6, 9).value = "นามสกุล"
                xB.Cells(6, 10).value = "วันเดือนปีเกิดสมาชิก"
                xB.Cells(6, 11).value = "ประเภทสมาชิก"
                xB.Cells(6, 12).value = "เลขที่ประจำตัวผู้เสียภาษี"
                xB.Cells(6, 13).value = "วันที่เข้าทำงาน"
                xB.Cells(6, 14).value = "วันที่เข้าเป็นสมาชิก"
                xB.Cells(6, 15).value = "วันที่คิด % เงินสมทบ"
                xB.Cells(6, 16).value = "เงินสะสม"
                xB.Cells(6, 17).value = "เงินสมทบ"
                ' ColCount is used as the worksheet row index here. Headers sit on row 6, so the
                ' first person lands on row 8 after the increment inside the loop.
                ColCount = 7
                RowCount = 3
                PList(0) = 0
                PList(1) = 0
                PList(2) = 0
                ' The total row count is the divisor for the progress percentage. For 200 persons,
                ' the 50th row gives Int(50 / 200 * 100) = 25.
                PList(0) = dsPersonCode.Tables("PersonCode").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                CountExcel = 0
                SumEmpPF = 0
                SumComPF = 0

                For Each xrowds In dsPersonCode.Tables("PersonCode").Rows
                    ' Lets the form repaint the progress bar and stay responsive while Excel is
                    ' driven row by row.
                    System.Windows.Forms.Application.DoEvents()
                    PList(1) = PList(1) + 1

                    ' Progress is only pushed while the bar is below its maximum, so it stops
                    ' moving once full.
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int(PList(1) / PList(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & xrowds("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If
                    ColCount = ColCount + 1
                    CountExcel = CountExcel + 1

                    ' EmpPF, EmpPFBefore, ComPF and ComPFBefore live outside this method. They are
                    ' reset for each person so a missing view row cannot carry over the previous
                    ' person's amount.
                    EmpPF = 0
                    EmpPFBefore = 0
                    ' Only the first row matching the PersonID filter is used. The filter stays on
                    ' each view after the loop ends.
                    dvEmpPF.RowFilter = "PersonID = " & xrowds("PersonID") & " "
                    If dvEmpPF.Count > 0 Then
                        EmpPF = dvEmpPF(0).Row.Item("SumPF")
                    End If
                    dvEmpPFBefore.RowFilter = "Personid= " & xrowds("PersonID") & " "
                    If dvEmpPFBefore.Count > 0 Then
                        EmpPFBefore = dvEmpPFBefore(0).Row.Item("SumPF")
                    End If

                    ' A positive FindPF result replaces the view amount. Zero or a negative result
                    ' keeps the amount taken from dvEmpPF.
                    If ModulClass.FindPF(EmpPF, xrowds("PersonID"), mccBankName.Value, "E") > 0 Then
                        EmpPF = ModulClass.FindPF(EmpPF, xrowds("PersonID"), mccBankName.Value, "E")
                    Else

                    End If

                    ComPF = 0
                    ComPFBefore = 0
                    dvComPF.RowFilter = "PersonID = " & xrowds("PersonID") & " "
                    If dvComPF.Count > 0 Then
                        ComPF = dvComPF(0).Row.Item("ComPF")
                    End If
                    dvComPFBefore.RowFilter = "PersonID = " & xrowds("PersonID") & " "
                    If dvComPFBefore.Count > 0 Then
                        ComPFBefore = dvComPFBefore(0).Row.Item("ComPF")
                    End If


                    ' The contribution override is looked up with EmpPF as its first argument, the
                    ' same as the accumulation lookup, but with the "C" type.
                    If ModulClass.FindPF(EmpPF, xrowds("PersonID"), mccBankName.Value, "C") > 0 Then
                        ComPF = ModulClass.FindPF(EmpPF, xrowds("PersonID"), mccBankName.Value, "C")
                    End If

                    xB.Cells(ColCount, 3).value = CountExcel

                    ' A stored status wins. Without one, the row is marked "C" when either the
                    ' current accumulation or contribution differs from the earlier amount.
                    If Not IsDBNull(xrowds("PStatus")) Then
                        xB.Cells(ColCount, 4).value = xrowds("PStatus")
                    Else
                        If EmpPF <> EmpPFBefore Or ComPF <> ComPFBefore Then
                            xB.Cells(ColCount, 4).value = "C"
                        Else
                            xB.Cells(ColCount, 4).value = xrowds("PStatus")
                        End If
                    End If

                    xB.Cells(ColCount, 5).value = ""
                    ' The radio button chooses the identifier. It picks IdentityID or PFID for the
                    ' sheet column, and PersonCode or PFID for the code passed to SaveLogPF.
                    If rbEmpCode.Checked = True Then
                        xB.Cells(ColCount, 6).value = xrowds("IdentityID")
                        EmpCode = xrowds("PersonCode") & ""
                    Else
                        xB.Cells(ColCount, 6).value = xrowds("PFID")
                        EmpCode = xrowds("PFID") & ""
                    End If

                    xB.Cells(ColCount, 7).value = xrowds("InitialT")
                    xB.Cells(ColCount, 8).value = xrowds("FNameT")
                    xB.Cells(ColCount, 9).value = xrowds("LNameT")
                    xB.Cells(ColCount, 10).value = xrowds("BirthDate")
                    xB.Cells(ColCount, 12).value = xrowds("TaxID")
                    xB.Cells(ColCount, 13).value = xrowds("StartDate")
                    xB.Cells(ColCount, 14).value = xrowds("PFDateStart")
                    xB.Cells(ColCount, 15).value = xrowds("PFDateStart")
                    xB.Cells(ColCount, 16).value = EmpPF
                    SumEmpPF = SumEmpPF + EmpPF
                    xB.Cells(ColCount, 17).value = ComPF
                    SumComPF = SumComPF + ComPF
                    ' Each person is logged with the same amounts written to the sheet, after any
                    ' FindPF override.
                    SaveLogPF(xrowds("PersonID"), EmpCode, EmpPF, ComPF, cBankID)
                Next

                ' With N persons the last data row is 7 + N, so the column sums go on row 8 + N.
                ' For N = 5, sums land on row 13, and after the next increment the grand total and
                ' legend start on row 15.
                ColCount = ColCount + 1
                xB.Cells(ColCount, 16).value = SumEmpPF
                xB.Cells(ColCount, 17).value = SumComPF
                ColCount = ColCount + 1
                xB.Cells(ColCount + 1, 16).value = "รวมทั้งสิ้น"
                xB.Cells(ColCount + 1, 17).value = SumComPF + SumEmpPF
                xB.Cells(ColCount + 1, 2).value = "ประเภทการเปลี่ยนแปลง"
                xB.Cells(ColCount + 2, 2).value = "New Member (N) = สมาชิกใหม่"
                xB.Cells(ColCount + 3, 2).value = "Correct Money (C) = สมาชิกที่มีการเปลี่ยนแปลงเงินสะสม/เงินสมทบ"
                xB.Cells(ColCount + 4, 2).value = "Withdraw (W) = สมาชิกลาออก"
                ' The legend lines explain the change-type codes that column 4 may hold.
                xB.Cells(ColCount + 5, 2).value = "Maintenance Content () = ไม่มีการเปลี่ยนแปลงเงินสะสม/เงินสมทบ"

                ' On success Excel is shown and left open for the user, and this method does not
                ' save or close the workbook.
                objExcel.Visible = True
                XtraProgressBar1.Visible = False
            Catch ex As Exception
                MsgBox(Err.Description)
                objExcel.DisplayAlerts = False
                objExcel.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(objExcel)
            End Try
        Else

            Try
                xWB = objExcel.Workbooks.Add
                xWS = xWB.Worksheets("sheet1")
                ' In this layout the row count comes from the person count alone, with no extra
                ' margin.
                RowAll = dsPersonCode.Tables("PersonCode").Rows.Count
                xB = xWS.Range("A1", "R" & RowAll)
                xB.Cells(1, 4).value = "Provident Fund : " & txtFundCode.Text
                xB.Cells(2, 2).value = "รหัสบริษัท"
                xB.Cells(2, 3).value = "รหัสสมาชิก"
                xB.Cells(2, 4).value = "ชื่อสมาชิก"
                xB.Cells(2, 5).value = "เงินสะสม"
                xB.Cells(2, 6).value = "เงินสมทบ"
                xB.Cells(3, 4).value = txtCoName.Text

                ' Row 2 holds the column headers and row 3 holds the company name, so the first
                ' person lands on row 4 after the increment.
                RowCount = 3
                ColCount = 1
                PList(0) = 0
                PList(1) = 0
                PList(2) = 0
                PList(0) = dsPersonCode.Tables("PersonCode").Rows.Count
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                CountExcel = 0
                SumEmpPF = 0
                SumComPF = 0
                For Each xrowds In dsPersonCode.Tables("PersonCode").Rows
                    System.Windows.Forms.Application.DoEvents()
                    PList(1) = PList(1) + 1

                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int(PList(1) / PList(0) * 100)
                        XtraProgressBar1.TextBegin = "Sheet1  " & xrowds("PersonCode") & "  "
                        XtraProgressBar1.BarPerformStep(False)
                    End If
                    RowCount = RowCount + 1
                    CountExcel = CountExcel + 1

                    If rbEmpCode.Checked = True Then
                        EmpCode = xrowds("PersonCode") & ""
                    Else
                        EmpCode = xrowds("PFID") & ""
                    End If
                    ' Only current amounts are looked up here. There is no earlier-period
                    ' comparison and no status column in this layout.
                    EmpPF = 0
                    dvEmpPF.RowFilter = "PersonID = " & xrowds("PersonID") & " "
                    If dvEmpPF.Count > 0 Then
                        EmpPF = dvEmpPF(0).Row.Item("SumPF")
                    End If
                    If ModulClass.FindPF(EmpPF, xrowds("PersonID"), mccBankName.Value, "E") > 0 Then
                        EmpPF = ModulClass.FindPF(EmpPF, xrowds("PersonID"), mccBankName.Value, "E")
                    Else

                    End If

                    ComPF = 0
                    dvComPF.RowFilter = "PersonID = " & xrowds("PersonID") & " "
                    If dvComPF.Count > 0 Then
                        ComPF = dvComPF(0).Row.Item("ComPF")
                    End If
                    If ModulClass.FindPF(EmpPF, xrowds("PersonID"), mccBankName.Value, "C") > 0 Then
                        ComPF = ModulClass.FindPF(EmpPF, xrowds("PersonID"), mccBankName.Value, "C")
                    End If

                    xB.Cells(RowCount, 1).value = CountExcel
                    xB.Cells(RowCount, 2).value = txtCoCode.Text
                    ' The leading apostrophe makes Excel keep the member code as text.
                    xB.Cells(RowCount, 3).value = "'" & EmpCode
                    xB.Cells(RowCount, 4).value = xrowds("InitialT") & " " & xrowds("FNameT") & " " & xrowds("LNameT")
                    xB.Cells(RowCount, 5).value = EmpPF
                    SumEmpPF = SumEmpPF + EmpPF
                    xB.Cells(RowCount, 6).value = ComPF
                    SumComPF = SumComPF + ComPF
                    SaveLogPF(xrowds("PersonID"), EmpCode, EmpPF, ComPF, cBankID)

                Next

                ' With N persons the data ends on row 3 + N, the sums go on 4 + N, and the grand
                ' total goes on 5 + N.
                RowCount = RowCount + 1
                xB.Cells(RowCount, 5).value = SumEmpPF
                xB.Cells(RowCount, 6).value = SumComPF
                RowCount = RowCount + 1
                xB.Cells(RowCount, 4).value = "รวมทั้งสิ้น"
                xB.Cells(RowCount, 6).value = SumComPF + SumEmpPF

                objExcel.Visible = True
                XtraProgressBar1.Visible = False
            Catch ex As Exception
                ' Failure handling matches the other branch: show the error, then quit and release
                ' Excel without save prompts.
                MsgBox(Err.Description)
                objExcel.DisplayAlerts = False
                objExcel.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(objExcel)
            End Try

        End If

    End Sub

End Class
