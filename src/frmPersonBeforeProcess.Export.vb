' Exports two grids on this person form to Excel, and opens chart dialogs over the same tables.
' Each export starts at the grid's first record. It writes a title in row 1, column captions in
' row 2 and one sheet row per grid record. It then adds a totals row, summed from the backing
' DataTable rather than from the grid. ExportAllowExp drives a live Excel instance through Interop
' and leaves the workbook open. ExportGrid_NEW builds the sheet with ClosedXML, saves it under the
' startup folder and opens it through the shell, while the radio buttons and year combo set the
' title wording and refresh through GridEX2_SelectionChanged.
Option Compare Text
Imports Janus.Windows.GridEX
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.DirectoryServices
Imports System.Data.DataRowView
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Drawing
Imports Microsoft.Office.Interop
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
#Region "xlt"
Partial Public Class frmPersonBeforeProcess
    Inherits System.Windows.Forms.Form

    Friend WithEvents xgp1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents xgp2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents xgp3 As mdobler.XPCommonControls.XPGradientPanel
    ''' <summary>
    ''' Progress bar passed by ExportAllowExp_NEW, shown on panels xgp3 and xgp4 while that export
    ''' runs.
    ''' </summary>
    Friend WithEvents XtraProgressBar2 As GotXtraCC.XtraProgressBar
    Friend WithEvents xgp4 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton

#Region "Export รายได้/รายหัก"
    ''' <summary>
    ''' Interop export of gexAllowExp: writes cell by cell into a new Excel instance and shows it
    ''' unsaved at the end.
    ''' </summary>
    Private Sub ExportAllowExp()
        Dim oXlPWS As Microsoft.Office.Interop.Excel.Worksheet
        Dim oXlPBooks As Microsoft.Office.Interop.Excel.Workbook
        ' Starts a separate Excel process, which stays hidden until Visible is set after all rows
        ' are written.
        Dim oXlP As New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim Rgn, Cellx As Microsoft.Office.Interop.Excel.Range
        Dim lowRow, lowCol As Integer
        Dim testPrice As Integer
        Dim daX As Mydata = New Mydata(adoConn)
        Dim dsX As DataSet = New DataSet
        Dim progressCount(2) As Long
        Dim dsX2 As DataSet = New DataSet
        Dim findText As String

        Try
            dsX2.Tables.Add(ds2.Tables("AllowExp").Copy)

            oXlPBooks = oXlP.Workbooks.Add
            oXlPWS = oXlPBooks.Worksheets("sheet1")
            lowRow = dsX2.Tables("AllowExp").Rows.Count
            Rgn = oXlPWS.Range("A1", "Z" & lowRow)
            Dim i, ii, r, c As Integer
            Dim Ncc, pRowCount As Long
            ii = 0 : r = 2 : c = 1
            progressCount(0) = 0 : progressCount(1) = 0 : progressCount(2) = 0
            progressCount(0) = gexAllowExp.RowCount
            XtraProgressBar2.BarValue = 0

            Ncc = gexAllowExp.RootTable.Columns.Count
            If RadioButton1.Checked = True Then
                ' The title goes in column F of row 1; RadioButton1 selects the all-years wording,
                ' otherwise cmbYear's text is appended as the year.
                oXlPWS.Cells(1, 6).value = "ข้อมูลรายได้/รายหัก  " & da.DS_GetColum(Me, ds, "PersonCode", "Person") & "  " & da.DS_GetColum(Me, ds, "FnameT", "Person") & "   " & da.DS_GetColum(Me, ds, "LnameT", "Person") & "  ของทุกปี"
            Else
                oXlPWS.Cells(1, 6).value = "ข้อมูลรายได้/รายหัก  " & da.DS_GetColum(Me, ds, "PersonCode", "Person") & "  " & da.DS_GetColum(Me, ds, "FnameT", "Person") & "   " & da.DS_GetColum(Me, ds, "LnameT", "Person") & "  ประจำปี " & cmbYear.Text
            End If


            For i = 0 To Ncc - 1
                ' Sheet columns are 1-based while grid columns are 0-based, hence i + 1.
                oXlPWS.Cells(2, i + 1).value = gexAllowExp.RootTable.Columns(i).Caption
            Next
            ' GetValue reads the grid's current row, so the cursor must start at the first record
            ' before the loop.
            gexAllowExp.MoveFirst()

            ' The progress denominator is the table copy's row count, not the grid's.
            progressCount(0) = dsX2.Tables("AllowExp").Rows.Count


            xgp3.Visible = True
            xgp4.Visible = True

            For rc = 1 To gexAllowExp.RecordCount

                ' Lets the form repaint the bar between rows, since the export runs on the UI
                ' thread.
                System.Windows.Forms.Application.DoEvents()
                progressCount(1) = progressCount(1) + 1
                If XtraProgressBar2.BarValue < XtraProgressBar2.BarMax Then
                    ' Percent done, truncated: after 3 of 8 rows, Int(3 / 8 * 100) = Int(37.5) =
                    ' 37.
                    XtraProgressBar2.BarValue = Int(progressCount(1) / progressCount(0) * 100)
                    XtraProgressBar2.TextBegin = "กำลังส่งออกข้อมูล...  "
                    XtraProgressBar2.BarPerformStep(False)

                End If


                c = 1
                ' r starts at 2, so the first record lands on row 3, just under the captions.
                r += 1

                For i = 0 To Ncc - 1

                    If TypeOf gexAllowExp.GetValue(i) Is String Then
                        ' A leading apostrophe makes Excel keep the value as text, so text such as
                        ' "0012" keeps its leading zeros.
                        oXlPWS.Cells(r, i + 1).value = "'" & gexAllowExp.GetValue(i)
                    Else
                        oXlPWS.Cells(r, i + 1).value = gexAllowExp.GetValue(i)
                    End If
                Next

                gexAllowExp.MoveNext()
            Next

            ' The totals row follows the last data row: with 4 records in rows 3–6, totals go on
            ' row 7.
            r += 1
            oXlPWS.Cells(r, 1).Value = "ยอดรวม"
            Dim sum As Double

            ' Grid column index K is reused as the table's column index, so both must list columns
            ' in the same order for totals to land under the right caption.
            For K = 3 To gexAllowExp.RootTable.Columns.Count - 1
                sum = 0
                For i = 0 To ds2.Tables("AllowExp").Rows.Count - 1
                    'ถ้าข้อมูลไม่ว่าง
                    If Not IsDBNull(ds2.Tables("AllowExp").Rows(i).Item(K)) Then
                        ' Val reads the leading number of the text: values 100 and 250.5 give
                        ' 350.5.
                        sum += Val(ds2.Tables("AllowExp").Rows(i).Item(K) & "")
                    End If

                Next


                ' Columns whose total is zero, including text columns where Val gives 0, are left
                ' blank.
                If sum <> 0 Then
                    oXlPWS.Cells(r, K + 1).value = sum
                End If
            Next

            oXlP.Visible = True
            xgp3.Visible = False
            xgp4.Visible = False
        Catch ex As Exception
            ' Inside Catch, Err.Description carries the caught exception's message.
            MsgBox(Err.Description)
        End Try


    End Sub

    ''' <summary>
    ''' Routes the income/deduction tab to the shared ClosedXML export with its own bar and panels.
    ''' </summary>
    Private Sub ExportAllowExp_NEW()
        ExportGrid_NEW(gexAllowExp, ds2.Tables("AllowExp"), "ข้อมูลรายได้/รายหัก  ", XtraProgressBar2, xgp3, xgp4)
    End Sub

    ''' <summary>
    ''' Same routing for the grid backed by the "Export" table, using the first bar and panels.
    ''' </summary>
    Private Sub ExportBeforeProcess_NEW()
        ExportGrid_NEW(gexBeforeProcess, ds.Tables("Export"), "ข้อมูลหลังการประมวลผล  ", XtraProgressBar1, xgp1, xgp2)
    End Sub

    ' A tab's grid to a workbook: the title with the employee and year, the columns' captions, its rows and the
    ' totals line, with the tab's progress bar on its panels shown meanwhile.
    Private Sub ExportGrid_NEW(ByVal grid As Janus.Windows.GridEX.GridEX, ByVal table As DataTable, ByVal title As String, ByVal bar As GotXtraCC.XtraProgressBar, ByVal panel1 As mdobler.XPCommonControls.XPGradientPanel, ByVal panel2 As mdobler.XPCommonControls.XPGradientPanel)
        Dim lowRow, Ncc As Integer
        Dim daX As Mydata = New Mydata(adoConn)
        Dim dsX As DataSet = New DataSet
        Dim progressCount(2) As Long
        Dim dsX2 As DataSet = New DataSet
        Dim i, ii, r, c As Integer
        ' The workbook is built in memory and only written to disk by SaveAs near the end.
        Dim wbExcel As New ClosedXML.Excel.XLWorkbook
        Dim wsExcel As ClosedXML.Excel.IXLWorksheet = wbExcel.Worksheets.Add("sheet1")

        Try
            dsX2.Tables.Add(table.Copy)

            lowRow = dsX2.Tables(0).Rows.Count
            ii = 0 : r = 2 : c = 1
            progressCount(0) = 0 : progressCount(1) = 0 : progressCount(2) = 0
            progressCount(0) = grid.RowCount
            bar.BarValue = 0

            Ncc = grid.RootTable.Columns.Count
            If RadioButton1.Checked = True Then
                wsExcel.Cell(1, 6).SetValue(title & da.DS_GetColum(Me, ds, "PersonCode", "Person") & "  " & da.DS_GetColum(Me, ds, "FnameT", "Person") & "   " & da.DS_GetColum(Me, ds, "LnameT", "Person") & "  ของทุกปี")
            Else
                wsExcel.Cell(1, 6).SetValue(title & da.DS_GetColum(Me, ds, "PersonCode", "Person") & "  " & da.DS_GetColum(Me, ds, "FnameT", "Person") & "   " & da.DS_GetColum(Me, ds, "LnameT", "Person") & "  ประจำปี " & cmbYear.Text)
            End If


            For i = 0 To Ncc - 1
                wsExcel.Cell(2, i + 1).SetValue(grid.RootTable.Columns(i).Caption)

            Next
            grid.MoveFirst()

            ' Same denominator rule as the Interop export: rows in the table copy.
            progressCount(0) = dsX2.Tables(0).Rows.Count


            panel1.Visible = True
            panel2.Visible = True

            For rc = 1 To grid.RecordCount

                System.Windows.Forms.Application.DoEvents()
                progressCount(1) = progressCount(1) + 1
                If bar.BarValue < bar.BarMax Then
                    bar.BarValue = Int(progressCount(1) / progressCount(0) * 100)
                    bar.TextBegin = "กำลังส่งออกข้อมูล...  "
                    bar.BarPerformStep(False)

                End If


                c = 1
                r += 1

                For i = 0 To Ncc - 1

                    ' Strings stay text, as the Interop export's leading apostrophe keeps them.
                    If TypeOf grid.GetValue(i) Is String Then
                        wsExcel.Cell(r, i + 1).SetValue(grid.GetValue(i) & "")
                    Else
                        wsExcel.Cell(r, i + 1).SetValue(grid.GetValue(i))
                    End If
                Next

                grid.MoveNext()
            Next


            r += 1
            wsExcel.Cell(r, 1).Value = "ยอดรวม"
            Dim sum As Double

            ' Same totals rule as the Interop export: columns from index 3 on, read from the
            ' tab's table by the same index as the grid column.
            For Kk = 3 To grid.RootTable.Columns.Count - 1
                sum = 0
                For i = 0 To table.Rows.Count - 1
                    'ถ้าข้อมูลไม่ว่าง
                    If Not IsDBNull(table.Rows(i).Item(Kk)) Then
                        sum += Val(table.Rows(i).Item(Kk) & "")
                    End If

                Next


                If sum <> 0 Then
                    wsExcel.Cell(r, Kk + 1).SetValue(sum)
                End If
            Next

            ' Panels are hidden before saving, so a failure in the file steps still leaves them
            ' hidden.
            panel1.Visible = False
            panel2.Visible = False
            ' Name from the clock, e.g. an export at 14:05:09 becomes TmpData140509.xlsx.
            Dim excelFileName As String = ("TmpData") & Date.Now.ToString("HHmmss") & ".xlsx"
            Dim startupFolder As String = String.Empty
            startupFolder = Application.StartupPath

            Try
                ' MkDir throws when the folder already exists; the empty Catch lets later runs
                ' continue.
                MkDir(startupFolder & "\tmpExcel")

            Catch ex As Exception
            End Try
            ' Clears earlier exports first; a file still open in Excel cannot be deleted and is
            ' skipped by the inner Catch.
            Dim array As String() = System.IO.Directory.GetFiles(startupFolder & "\tmpExcel", "*.xlsx")
            For Each file As String In array
                Try
                    System.IO.File.Delete(file)
                Catch ex As Exception

                End Try
            Next

            ' SaveAs writes the xlsx file.
            wbExcel.SaveAs(startupFolder + "\tmpExcel\" + excelFileName)
            Try

                ' Opens the file through its shell association; if that fails the saved file
                ' remains in tmpExcel.
                System.Diagnostics.Process.Start(startupFolder & "\tmpExcel\" & excelFileName)
            Catch ex As Exception
            End Try
            xgp1.Visible = False
            xgp2.Visible = False

        Catch ex As Exception
            ' Any failure while building or saving is reported as a message box.
            MsgBox(Err.Description)
        End Try


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ExportBeforeProcess_NEW()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ExportAllowExp_NEW()
    End Sub

    ''' <summary>
    ''' While i is zero, a check only increments it; later checks reload the grid through
    ''' GridEX2_SelectionChanged.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            If i = 0 Then
                i += 1
            Else : GridEX2_SelectionChanged(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting the per-year option reloads the data for the chosen year.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then

            GridEX2_SelectionChanged(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' A year change matters only in per-year mode; in all-years mode the grid is not reloaded.
    ''' </summary>
    Private Sub cmbYear_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbYear.SelectedValueChanged
        If RadioButton2.Checked = True Then

            GridEX2_SelectionChanged(sender, e)

        End If
    End Sub



#End Region

#Region "Button3"
    ''' <summary>
    ''' Opens frmGraph on a view of the "Export" table, with flat bars, no vertical grid lines and
    ''' one tick per category.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            Dim fg As New frmGraph
            Dim Dview As New DataView(ds.Tables("Export"))
            fg.dt = Dview
            ' Axis caption follows Lang: English when it is "E", Thai otherwise.
            fg.caseG = If(Lang = "E", "Year/month/Period", "ปี/เดือน/งวด")
            fg.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            If fg.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False Then
                fg.Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
                fg.Chart1.ChartAreas(0).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                fg.Chart1.ChartAreas(0).AxisX.MajorTickMark.Interval = 1
                fg.Chart1.Series(0)("PointWidth") = 0.7
            End If
            ' ShowDialog blocks until the chart is closed; Dispose then frees the form.
            fg.ShowDialog()
            fg.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "Button4"
    ''' <summary>
    ''' Same chart dialog as Button3, fed from the AllowExp table instead.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Try
            Dim fg As New frmGraph
            Dim Dview As New DataView(ds2.Tables("AllowExp"))
            fg.dt = Dview
            fg.caseG = If(Lang = "E", "Year/month/Period", "ปี/เดือน/งวด")
            fg.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            If fg.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False Then
                fg.Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
                fg.Chart1.ChartAreas(0).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                fg.Chart1.ChartAreas(0).AxisX.MajorTickMark.Interval = 1
                fg.Chart1.Series(0)("PointWidth") = 0.7
            End If
            fg.ShowDialog()
            fg.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

#End Region


End Class
#End Region
