' Exports the rows shown in gexBeforeProcess to an Excel sheet and charts the current "Export"
' table, either for one period (RadioButton1, table from ds) or for a comparison between two
' periods (otherwise, table from dscom). ExportExcel first tries Excel Interop. On any error it
' quits Excel and calls ExportExcel_NEW, which builds the same layout with ClosedXML and saves it
' to a temp file. Both exports read cell values by walking the grid's current row with MoveFirst,
' GetValue and MoveNext, but they compute the totals row from a copy of the Export table. Option
' Compare Text makes the caption checks against "PersonID" case-insensitive.
Option Compare Text



Partial Public Class frmBeforeProcessEVSAVIO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Comparison-mode DataSet; its "Export" table is used by both exports and by the chart
    ''' whenever RadioButton1 is not checked.
    ''' </summary>
    Private dscom As DataSet

    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbMonth2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Income dropdown shown only in comparison mode; RadioButton2_CheckedChanged fills it from
    ''' table "C".
    ''' </summary>
    Friend WithEvents MultiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label

    ''' <summary>
    ''' สร้าง File Excel 2007
    ''' </summary>
    Private Sub ExportExcel()
        ' Builds the sheet through Excel Interop and leaves the unsaved workbook open in a visible
        ' Excel window. Row 1 holds the title, row 2 the column captions, rows from 3 the grid
        ' records, and the next row the totals.
        Dim myExcel As New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim d As New Mydata(adoConn)
        Dim dsTemp As New DataSet
        Dim j As Integer
        Dim DS2 As New DataSet
        Dim line As Integer = 0
        Dim n As Integer
        Dim bar_w_max(2) As Long
        Dim rng As Microsoft.Office.Interop.Excel.Range
        Dim i As Integer
        Try
            'สร้างตาราง
            If RadioButton1.Checked = True Then
                ' Copy gives the totals loop its own table, separate from the one bound elsewhere
                ' on the form.
                DS2.Tables.Add(ds.Tables("Export").Copy)
            Else
                DS2.Tables.Add(dscom.Tables("Export").Copy)

            End If

            Dim wb As Microsoft.Office.Interop.Excel.Workbook = myExcel.Workbooks.Add
            Dim sh As Microsoft.Office.Interop.Excel.Worksheet = CType(wb.Worksheets("sheet1"), Microsoft.Office.Interop.Excel.Worksheet)
            Dim rows As Integer = DS2.Tables("Export").Rows.Count

            ' The range is anchored at A1, so rng.Cells(r, c) addresses sheet row r and column c
            ' directly, even past the Z or row-count bound.
            rng = sh.Range("A1", "Z" & CStr(rows))

            Dim rowIndex As Integer = 0
            Dim ColCount As Integer
            Dim ritems As Integer
            Dim vd1 As Double
            ritems = 1
            ' nRowStart is incremented before each record is written, so the first record lands on
            ' row 3, below the title and caption rows.
            Dim nRowStart As Integer = 2
            line = 1

            'อ้างอิงทั้งหมด
            bar_w_max(0) = 0
            bar_w_max(1) = 0
            bar_w_max(2) = 0
            XtraProgressBar1.BarValue = 0
            bar_w_max(0) = gexBeforeProcess.RowCount

            ColCount = gexBeforeProcess.RootTable.Columns.Count

            ' The single-period title goes to column F and names year, month and period; the
            ' comparison title goes to column B and names the captions of grid columns 2 and 3.
            If RadioButton1.Checked = True Then
                'เพิ่มชื่อหัวข้อ
                rng.Cells(1, 6).value = "ข้อมูลหลังการประมวลผล แยกตามปี  " & cmbYear.Text & "   เดือน " & cmbMonth.Text & "   งวด " & cmbPeriod.Text

            Else
                rng.Cells(1, 2).value = "ข้อมูลหลังการประมวลผล เปรียบเทียบระหว่าง " & gexBeforeProcess.RootTable.Columns(2).Caption & " กับ " & gexBeforeProcess.RootTable.Columns(3).Caption
            End If

            ' Excluded columns are skipped, but column n still maps to sheet column n+1, so each
            ' excluded column leaves a blank sheet column.
            For n = 0 To ColCount - 1
                If gexBeforeProcess.RootTable.Columns(n).Caption = "รหัสพนักงาน - ชื่อสกุล" Or gexBeforeProcess.RootTable.Columns(n).Caption = "PersonID" Then
                    'nothing
                Else
                    rng.Cells(2, n + 1).value = gexBeforeProcess.RootTable.Columns(n).Caption
                End If
            Next
            ' GetValue reads the grid's current row, so the cursor must start at the first record
            ' before the loop advances it with MoveNext.
            With gexBeforeProcess
                .MoveFirst()
            End With

            ' The progress denominator is the table row count, which overrides the earlier grid
            ' RowCount. The percentage is truncated: for example, 7 of 40 rows gives Int(17.5) =
            ' 17.
            bar_w_max(0) = DS2.Tables("Export").Rows.Count
            xgp1.Visible = True
            xgp2.Visible = True
            Dim n1 As Integer
            For n1 = 1 To gexBeforeProcess.RecordCount()
                ' DoEvents lets the progress bar repaint during the long COM loop.
                System.Windows.Forms.Application.DoEvents()
                bar_w_max(1) = bar_w_max(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = (Int(bar_w_max(1) / bar_w_max(0) * 100))
                    XtraProgressBar1.TextBegin = "กำลังส่งออกข้อมูล...  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                ritems = 1
                nRowStart = nRowStart + 1
                For i = 0 To ColCount - 1
                    If gexBeforeProcess.RootTable.Columns(i).Caption = "รหัสพนักงาน - ชื่อสกุล" Or gexBeforeProcess.RootTable.Columns(i).Caption = "PersonID" Then
                        'nothing
                    Else
                        If TypeOf (gexBeforeProcess.GetValue(i)) Is String Then
                            ' A leading apostrophe makes Excel store the value as text, so a code
                            ' like "00123" keeps its leading zeros.
                            rng.Cells(nRowStart, i + 1).value = "'" & gexBeforeProcess.GetValue(i)
                        Else
                            rng.Cells(nRowStart, i + 1).value = gexBeforeProcess.GetValue(i)
                        End If
                    End If
                Next
                gexBeforeProcess.MoveNext()
            Next
            ''เพิ่มตอนท้าย แสดงยอดรวม 
            nRowStart = nRowStart + 1
            rng.Cells(nRowStart, 1).value = "ยอดรวม"
            ' Totals start at column index 3 (sheet column D). The same index j selects both the
            ' grid caption and the table column, so each sum sits under the right header only when
            ' grid and table columns are in the same order.
            For j = 3 To gexBeforeProcess.RootTable.Columns.Count - 1
                vd1 = 0
                For i = 0 To DS2.Tables("Export").Rows.Count - 1
                    If gexBeforeProcess.RootTable.Columns(j).Caption = "รหัสพนักงาน - ชื่อสกุล" Or gexBeforeProcess.RootTable.Columns(j).Caption = "PersonID" Then
                        'nothing
                    Else
                        If Not IsDBNull(DS2.Tables("Export").Rows(i).Item(j)) Then
                            ' Val takes the leading number of the text and yields 0 for
                            ' non-numeric text. For example, "12.5" adds 12.5 and "abc" adds
                            ' nothing.
                            vd1 = vd1 + Val(DS2.Tables("Export").Rows(i).Item(j) & "")
                        End If
                    End If

                Next
                ' A column whose sum is zero is left blank rather than showing 0.
                If vd1 <> 0 Then
                    rng.Cells(nRowStart, j + 1).value = vd1
                End If
            Next

            ' Making Excel visible hands the workbook to the user; nothing is saved to disk here.
            myExcel.Visible = True

            xgp1.Visible = False
            xgp2.Visible = False
        Catch ex As Exception
            Try
                ' Any failure above lands here. The hidden Excel instance is closed without
                ' prompts and its COM reference released, then the whole export is rebuilt with
                ' ClosedXML, discarding whatever was already written.
                myExcel.DisplayAlerts = False
                myExcel.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(myExcel)
            Catch
            End Try
            Call ExportExcel_NEW()

        End Try


    End Sub
    ''' <summary>
    ''' Produces the same layout as ExportExcel without needing Excel installed, saves it as an
    ''' .xlsx file under the startup folder and opens it with the program associated with that
    ''' extension.
    ''' </summary>
    Private Sub ExportExcel_NEW()
        Dim myExcel As New ClosedXML.Excel.XLWorkbook
        Dim d As New Mydata(adoConn)
        Dim dsTemp As New DataSet
        Dim j As Integer
        Dim bar_w_max(2) As Long
        Dim DS2 As New DataSet
        Dim line As Integer = 0
        Dim n As Integer
        Dim i As Integer
        Dim filename, NewfileName As String
        Dim vd1 As Double
        Dim sh As ClosedXML.Excel.IXLWorksheet
        Try
            'สร้างตาราง
            If RadioButton1.Checked = True Then
                DS2.Tables.Add(ds.Tables("Export").Copy)
            Else
                DS2.Tables.Add(dscom.Tables("Export").Copy)
            End If
            ' The workbook starts empty, so the sheet must be added before any cell is written.
            sh = myExcel.Worksheets.Add("sheet1")
            Dim rows As Integer = DS2.Tables("Export").Rows.Count
            Dim rowIndex As Integer = 0
            Dim ColCount As Integer
            Dim ritems As Integer

            ritems = 1
            Dim nRowStart As Integer = 2
            line = 1

            'อ้างอิงทั้งหมด
            bar_w_max(0) = 0
            bar_w_max(1) = 0
            bar_w_max(2) = 0
            XtraProgressBar1.BarValue = 0
            bar_w_max(0) = gexBeforeProcess.RowCount

            ColCount = gexBeforeProcess.RootTable.Columns.Count

            If RadioButton1.Checked = True Then
                'เพิ่มชื่อหัวข้อ
                sh.Cell(1, 6).SetValue("ข้อมูลหลังการประมวลผล แยกตามปี  " & cmbYear.Text & "   เดือน " & cmbMonth.Text & "   งวด " & cmbPeriod.Text)
            Else
                sh.Cell(1, 2).SetValue("ข้อมูลหลังการประมวลผล เปรียบเทียบระหว่าง " & gexBeforeProcess.RootTable.Columns(2).Caption & " กับ " & gexBeforeProcess.RootTable.Columns(3).Caption)
            End If

            For n = 0 To ColCount - 1
                If gexBeforeProcess.RootTable.Columns(n).Caption = "รหัสพนักงาน - ชื่อสกุล" Or gexBeforeProcess.RootTable.Columns(n).Caption = "PersonID" Then
                Else
                    sh.Cell(2, n + 1).SetValue(gexBeforeProcess.RootTable.Columns(n).Caption)
                End If
            Next
            With gexBeforeProcess
                .MoveFirst()
            End With


            ' The progress calculation matches the Interop path.
            bar_w_max(0) = DS2.Tables("Export").Rows.Count
            xgp1.Visible = True
            xgp2.Visible = True

            Dim n1 As Integer
            For n1 = 1 To gexBeforeProcess.RecordCount()
                System.Windows.Forms.Application.DoEvents()

                bar_w_max(1) = bar_w_max(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = (Int(bar_w_max(1) / bar_w_max(0) * 100))
                    XtraProgressBar1.TextBegin = "กำลังส่งออกข้อมูล...  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ritems = 1
                nRowStart = nRowStart + 1
                For i = 0 To ColCount - 1
                    If gexBeforeProcess.RootTable.Columns(i).Caption = "รหัสพนักงาน - ชื่อสกุล" Or gexBeforeProcess.RootTable.Columns(i).Caption = "PersonID" Then

                    Else
                        If TypeOf (gexBeforeProcess.GetValue(i)) Is String Then
                            ' String values stay text, as the Interop path's apostrophe keeps them.
                            sh.Cell(nRowStart, i + 1).SetValue(gexBeforeProcess.GetValue(i) & "")
                        Else
                            sh.Cell(nRowStart, i + 1).SetValue(gexBeforeProcess.GetValue(i))
                        End If
                    End If
                Next i
                gexBeforeProcess.MoveNext()
            Next
            ''เพิ่มตอนท้าย แสดงยอดรวม 
            nRowStart = nRowStart + 1
            sh.Cell(nRowStart, 1).SetValue("ยอดรวม")
            Dim nRow As Integer
            For j = 3 To gexBeforeProcess.RootTable.Columns.Count - 1
                vd1 = 0
                For nRow = 0 To DS2.Tables("Export").Rows.Count - 1
                    If gexBeforeProcess.RootTable.Columns(j).Caption = "รหัสพนักงาน - ชื่อสกุล" Or gexBeforeProcess.RootTable.Columns(j).Caption = "PersonID" Then
                        'nothing
                    Else
                        If Not IsDBNull(DS2.Tables("Export").Rows(nRow).Item(j)) Then
                            vd1 = vd1 + Val(DS2.Tables("Export").Rows(nRow).Item(j) & "")
                        End If
                    End If

                Next
                If vd1 <> 0 Then
                    sh.Cell(nRowStart, j + 1).SetValue(vd1)
                End If
            Next
            Dim appPath As String = ""
            ' The name comes from the time of day as HHmmss, so exports in different seconds get
            ' different files.
            filename = "TmpData" & Now.ToString("HHmmss") & ".xlsx"
            appPath = Application.StartupPath
            Try
                ' MkDir throws when the folder already exists, and that error is ignored.
                MkDir(appPath & "\tmpExcel")
            Catch ex As Exception
            End Try
            ' Earlier temp exports are removed first. Files that are still open elsewhere fail to
            ' delete and are simply left in place.
            Dim filesDel() As String = System.IO.Directory.GetFiles(appPath & "\tmpExcel", "*.xlsx")
            For Each File As String In filesDel
                Try
                    System.IO.File.Delete(File)
                Catch ex As Exception

                End Try
            Next
            myExcel.SaveAs(appPath & "\tmpExcel\" & filename)
            Try
                ' Opening failures are ignored; the workbook is already saved by then.
                Process.Start(appPath & "\tmpExcel\" & filename)
            Catch ex As Exception

            End Try
            xgp1.Visible = False
            xgp2.Visible = False

        Catch ex As Exception
            ' Err.Description reports the same exception that was caught.
            MsgBox(Err.Description)
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Export starts with the Interop path; the ClosedXML fallback is reached only through its
        ' error handler.
        ExportExcel()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' The chart form receives a DataView over the same Export table the exports use,
            ' chosen by the same radio button test.
            Dim ng As New frmGraph
            Dim dv As DataView
            If RadioButton1.Checked = True Then
                dv = New DataView(ds.Tables("Export"))
            Else
                dv = New DataView(dscom.Tables("Export"))
            End If
            ng.dt = dv
            ' caseG gets the employee column label in the current interface language.
            ng.caseG = If(Lang = "E", "Personcode - Name Surname", "รหัสพนักงาน - ชื่อสกุล")
            ng.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            ' 3D was just turned off, so this block always applies the 2D styling.
            If ng.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False Then
                ng.Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
                ng.Chart1.ChartAreas(0).BorderDashStyle = DataVisualization.Charting.ChartDashStyle.Dash
                ng.Chart1.ChartAreas(0).AxisX.MajorTickMark.Interval = 1
                ' PointWidth is a chart custom property: each bar takes 0.7 of the space given to
                ' one point.
                ng.Chart1.Series(0)("PointWidth") = 0.7
            End If
            ' The dialog is modal, so Dispose runs only after the chart form closes.
            ng.ShowDialog()
            ng.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            ' ClearStructure drops the grid's columns so the next load can rebuild them for the
            ' single-period layout.
            gexBeforeProcess.ClearStructure()
            ' Program types 2 and 3 use the Eco toolbar. Other types pass the permission flags at
            ' index 16 to the standard toolbar.
            If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                Call ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
            Else
                Call ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(16), CkEdit(16), CkDel(16))
            End If

            ' The second-period selectors and the income dropdown belong only to comparison mode.
            Label3.Visible = False
            cmbYear2.Visible = False
            Label2.Visible = False
            cmbMonth2.Visible = False
            Label1.Visible = False
            cmbPeriod2.Visible = False
            Label4.Visible = False
            Me.MultiColumnCombo1.Visible = False
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            Try
                ' The Try covers the case where no Export table has been loaded yet.
                ds.Tables("Export").Clear()
            Catch ex As Exception
            End Try
            gexBeforeProcess.ClearStructure()
            If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                Call ToolsBarADEEco(tlbMenubar, mDBType.ExitOnly)
            Else
                Call ToolsBarADE(tlbMenubar, mDBType.ExitOnly, CkAdd(16), CkEdit(16), CkDel(16))
            End If

            Label3.Visible = True
            cmbYear2.Visible = True
            Label2.Visible = True
            cmbMonth2.Visible = True
            Label1.Visible = True
            cmbPeriod2.Visible = True
            Label4.Visible = True
            Me.MultiColumnCombo1.Visible = True
            Dim d As New Mydata(adoConn)
            ' Loads income settings of types A, E and Z for the current company, ordered by type
            ' and then incomeAuto, into table "C" for the dropdown.
            sqlStr = "  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  "
            sqlStr = sqlStr & " where incometype in('A','E','Z')  and Id_company = " & CompanyID & " "
            sqlStr = sqlStr & " order by incomeType , incomeAuto"
            Try
                ' Table "C" is cleared before refilling so re-selecting comparison mode does not
                ' duplicate its rows. The Try covers the first time, when the table does not
                ' exist.
                ds.Tables("C").Clear()
            Catch ex As Exception
            End Try

            da.GetDataset(ds, sqlStr, "C")
            Me.MultiColumnCombo1.SetDataBinding(ds, "C")
            ' Formatting is added after binding because it refers to the dropdown's columns.
            AddConditionalFormatting()

        End If
    End Sub
    Private Sub AddConditionalFormatting()
        ' Each condition colors dropdown rows whose value in column index 2 equals one of the
        ' letters A, E or Z, which are the type letters the query filters on.
        Dim fc1 As New Janus.Windows.GridEX.GridEXFormatCondition(Me.MultiColumnCombo1.DropDownList.Columns(2), Janus.Windows.GridEX.ConditionOperator.Equal, "A")
        fc1.FormatStyle.BackColor = Color.AliceBlue
        Me.MultiColumnCombo1.DropDownList.FormatConditions.Add(fc1)

        fc1 = New Janus.Windows.GridEX.GridEXFormatCondition(Me.MultiColumnCombo1.DropDownList.Columns(2), Janus.Windows.GridEX.ConditionOperator.Equal, "E")
        fc1.FormatStyle.BackColor = Color.LightGoldenrodYellow
        Me.MultiColumnCombo1.DropDownList.FormatConditions.Add(fc1)

        fc1 = New Janus.Windows.GridEX.GridEXFormatCondition(Me.MultiColumnCombo1.DropDownList.Columns(2), Janus.Windows.GridEX.ConditionOperator.Equal, "Z")
        fc1.FormatStyle.BackColor = Color.DarkSeaGreen
        Me.MultiColumnCombo1.DropDownList.FormatConditions.Add(fc1)


    End Sub

End Class
