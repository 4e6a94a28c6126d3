' Exports the approval grid to an Excel workbook, and separately works out an employee's next
' promotion level. The export click handler runs under en-US culture and tries Excel automation
' through COM interop first. If that attempt throws out to the handler, it writes an .xlsx with
' ClosedXML instead. Both exporters use the same layout: a title in row 1, grid captions in row 2,
' and one grid row per sheet row from row 3, walking GridEX1 with MoveFirst/MoveNext and turning
' level IDs into names from PNM_Level. CalforPromote uses the form's da and ds to find the next
' level's code and ID.
Option Compare Text
Imports System.IO
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports System.Data.OleDb
Imports Janus.Windows
Partial Public Class frmApprovePromotion
    Inherits System.Windows.Forms.Form

    Public Sub CalforPromote(ByVal Promotion As String, ByVal yCurrent As String, ByVal Group As String, ByVal LevelOld As String, ByRef NewLevel As String, ByRef IDLevel As Integer)
        Dim iYear As String
        Dim ValYear() As String
        Dim stPro() As String
        Dim i As Integer
        Dim StrCheck As String = ""
        iYear = ""
        ' Promotion must contain at least one comma, or stPro(1) throws. For example, "x, if this
        ' year 2 or 4" becomes "2/4" and then {"2","4"}, so a yCurrent of "4" matches.
        stPro = Promotion.Split(",")
        iYear = stPro(1).Replace(" if this year ", "")
        iYear = iYear.Replace(" or ", "/")
        ValYear = iYear.Split("/")
        For i = 0 To ValYear.Length - 1
            ' Under Option Compare Text, this comparison and the Select Case below ignore letter
            ' case.
            If yCurrent = ValYear(i) Then
                StrCheck = "Y"
                Exit For
            Else
                StrCheck = "N"
            End If
        Next
        If StrCheck = "Y" Then
            ' The levels run O1 to O5, then S1 to S5. For S5 or any unlisted code, NewLevel keeps
            ' whatever the caller passed in, and the lookup runs with that value.
            Select Case LevelOld
                Case "O1"
                    NewLevel = "O2"
                Case "O2"
                    NewLevel = "O3"
                Case "O3"
                    NewLevel = "O4"
                Case "O4"
                    NewLevel = "O5"
                Case "O5"
                    NewLevel = "S1"
                Case "S1"
                    NewLevel = "S2"
                Case "S2"
                    NewLevel = "S3"
                Case "S3"
                    NewLevel = "S4"
                Case "S4"
                    NewLevel = "S5"

            End Select
            ' The table does not exist before the first lookup, so the failure of Clear is
            ' swallowed. Later calls clear it so that Rows(0) is the fresh result rather than an
            ' older row.
            Try
                ds.Tables("PNM_Level").Clear()
            Catch ex As Exception

            End Try
            ' Quotes are doubled so the level code stays inside the SQL string literal. The code
            ' may match either the LevelE or the LevelT column.
            sqlStr = "select * from PNM_Level where LevelE ='" & Replace(NewLevel, "'", "''") & "' or LevelT ='" & Replace(NewLevel, "'", "''") & "'"
            da.GetDataset(ds, sqlStr, "PNM_Level")
            ' Throws when no PNM_Level row matches. The ID is taken from the first matching row.
            IDLevel = ds.Tables("PNM_Level").Rows(0)("LevelID")
        Else
            ' When the current year is not listed, both outputs signal "no promotion": ID 0 and an
            ' empty level.
            IDLevel = 0
            NewLevel = ""
        End If
    End Sub
    Private Sub BtnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExcel.Click
        If GridEX1.RowCount = 0 Then
            Return
        End If
        Dim sCULTURE As String
        sCULTURE = System.Globalization.CultureInfo.CurrentCulture.Name
        ' Only a th-TH thread culture is switched, and it is switched to en-US for the export. The
        ' saved name restores the original culture afterwards.
        If sCULTURE = "th-TH" Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        End If
        Dim shwError As Boolean = False
        ' ExportExcel catches errors inside its own Try, so the fallback runs only for exceptions
        ' raised before that block. An example is creating the Excel Application when Excel
        ' automation is unavailable.
        Try

            If shwError = False Then
                ExportExcel()
            End If
        Catch ex As Exception
            shwError = True
        End Try
        If shwError = True Then
            ExportExcel_NEW()
        End If
        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(sCULTURE)
    End Sub
    Private Sub ExportExcel()
        ' This is created outside the Try, so a COM failure here reaches BtnExcel_Click and
        ' triggers the ClosedXML path.
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim wk As Microsoft.Office.Interop.Excel.Workbook
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet
        Dim daTmp As New Mydata(adoConn)
        Dim y As Integer
        Dim strLv As String
        Dim SelectLevel() As DataRow
        Dim dsTmp As New DataSet
        Dim CNTCol As Integer
        Dim dsExport As New DataSet
        Dim Cnt As Long()
        Dim r As Microsoft.Office.Interop.Excel.Range
        ReDim Cnt(2)
        Try
            Dim CNTRow, CNTItem As Integer

            ' EvaApprove is exported when it has rows; otherwise EvaData is. The copy is used only
            ' for the row count that drives the progress bar.
            If ds.Tables("EvaApprove").Rows.Count <> 0 Then
                dsExport.Tables.Add(ds.Tables("EvaApprove").Copy)
                wk = app.Workbooks.Add
                ws = wk.Worksheets("sheet1")
                CNTRow = dsExport.Tables("EvaApprove").Rows.Count
                r = ws.Range("A1", "Z" & CNTRow)
            Else
                dsExport.Tables.Add(ds.Tables("EvaData").Copy)
                wk = app.Workbooks.Add
                ws = wk.Worksheets("sheet1")
                CNTRow = dsExport.Tables("EvaData").Rows.Count
                r = ws.Range("A1", "Z" & CNTRow)
            End If
            '--------------- ORG LEVEL ------------------
            Try
                ' The level table is reloaded in full on every export and is used to turn a
                ' LevelID into its English name.
                ds.Tables("Level").Clear()
            Catch ex As Exception

            End Try
            sqlStr = "select * from PNM_Level "
            da.GetDataset(ds, sqlStr, "Level")
            '-------------------------------------
            Dim CntR As Integer = 0
            Dim CntC As Integer = 2
            Dim CNTA As Integer = 1
            Cnt(0) = 0
            Cnt(1) = 0
            Cnt(2) = 0
            XtraProgressBar1.BarValue = 0
            Cnt(0) = GridEX1.RowCount
            ' The last three grid columns are never exported. Grid columns 4 to 9 are skipped as
            ' well, and the columns after them move six places left: column 10 goes to sheet
            ' column 5, column 11 to 6, and column 31 to 26.
            CNTCol = GridEX1.RootTable.Columns.Count - 3
            ' The title goes in cell L1, relative to range r, which starts at A1.
            r.Cells(1, 12).value = "Report for Approval ประจำปี " & cmbYear.Text
            For y = 0 To CNTCol - 1
                If y >= 4 And y <= 9 Then
                Else
                    If y < 4 Then
                        r.Cells(2, y + 1).value = GridEX1.RootTable.Columns.Item(y).Caption
                    Else
                        r.Cells(2, (y + 1) - 6).value = GridEX1.RootTable.Columns.Item(y).Caption
                    End If
                End If
            Next
            ' GetValue reads the grid's current row, so the cursor must start at the first record
            ' and advance once per loop pass.
            GridEX1.MoveFirst()
            If ds.Tables("EvaApprove").Rows.Count <> 0 Then
                Cnt(0) = dsExport.Tables("EvaApprove").Rows.Count
            Else
                Cnt(0) = dsExport.Tables("EvaData").Rows.Count
            End If

            xgp1.Visible = True
            xgp2.Visible = True
            For CNTItem = 1 To GridEX1.RecordCount

                ' Lets the form repaint the progress bar while this long loop runs on the UI
                ' thread.
                Application.DoEvents()
                Cnt(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' The percentage is taken from the source table's row count. For example, 25
                    ' of 200 rows gives Int(12.5) = 12.
                    XtraProgressBar1.BarValue = Int(Cnt(1) / Cnt(0) * 100)
                    XtraProgressBar1.TextBegin = "กำลังส่งออกข้อมูล...  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                strLv = ""
                CNTA = 1
                ' CntC starts at 2 and is increased before writing, so the first data row lands in
                ' sheet row 3.
                CntC += 1
                For y = 0 To CNTCol - 1
                    If y >= 4 And y <= 9 Then
                        If y = 5 Then
                            ' Grid column 5 holds the LevelID. If no level row matches,
                            ' SelectLevel(0) throws and the export ends in the Catch.
                            SelectLevel = ds.Tables("Level").Select("LevelID=" & GridEX1.GetValue(y))
                            strLv = SelectLevel(0)("LevelE")
                        End If
                    Else
                        If y < 4 Then
                            r.Cells(CntC, y + 1).value = GridEX1.GetValue(y)
                        Else
                            If y = 11 Then
                                ' Sheet column 6 receives the level name found from column 5
                                ' instead of grid column 11's own value.
                                r.Cells(CntC, (y + 1) - 6).value = strLv
                            ElseIf y = 31 Then
                                r.Cells(CntC, (y + 1) - 6).value = ComboBox1.Text
                            Else
                                r.Cells(CntC, (y + 1) - 6).value = GridEX1.GetValue(y)
                            End If
                        End If
                    End If
                Next
                GridEX1.MoveNext()
            Next
            app.Visible = True
            xgp1.Visible = False
            xgp2.Visible = False
        Catch ex As Exception
            MsgBox(Err.Description)
            ' Closes the partly filled Excel instance without asking the user to save.
            app.DisplayAlerts = False
            app.Quit()
        End Try
    End Sub
    Private Sub ExportExcel_NEW()
        Dim fileExcel, NewFile As String
        Dim daTmp As New Mydata(adoConn)
        Dim y As Integer
        Dim strLv As String
        Dim SelectLevel() As DataRow
        Dim dsExport As New DataSet
        Dim Cnt As Long()

        ' Creating the workbook lies outside the Try, so a failure here leaves the error to
        ' BtnExcel_Click. That handler has no catch around this call.
        Dim workbook As New ClosedXML.Excel.XLWorkbook
        ' Declared as Object, so every Cell, SetValue and value call below is bound at run time.
        Dim sheet As Object
        Dim CNTRow, CNTCol As Integer
        Dim dsTmp As New DataSet
        ReDim Cnt(2)
        Try
            If ds.Tables("EvaApprove").Rows.Count <> 0 Then
                dsExport.Tables.Add(ds.Tables("EvaApprove").Copy)
                CNTRow = dsExport.Tables("EvaApprove").Rows.Count
            Else
                dsExport.Tables.Add(ds.Tables("EvaData").Copy)
                CNTRow = dsExport.Tables("EvaData").Rows.Count
            End If
            sheet = workbook.Worksheets.Add("sheet1")

            '--------------- ORG LEVEL ------------------
            Try
                ds.Tables("Level").Clear()
            Catch ex As Exception

            End Try
            sqlStr = "select * from PNM_Level "
            da.GetDataset(ds, sqlStr, "Level")
            '-------------------------------------
            Dim CntR As Integer = 0
            Dim CntC As Integer = 2
            Dim CNTA As Integer = 1
            Cnt(0) = 0
            Cnt(1) = 0
            Cnt(2) = 0
            XtraProgressBar1.BarValue = 0
            Cnt(0) = GridEX1.RowCount
            CNTCol = GridEX1.RootTable.Columns.Count - 3
            ' Unlike the interop export, the title goes in F1.
            sheet.Cell(1, 6).SetValue("Report for Approval ประจำปี " & cmbYear.Text)
            For y = 0 To CNTCol - 1
                If y >= 4 And y <= 9 Then
                Else
                    If y < 4 Then
                        sheet.Cell(2, y + 1).SetValue(GridEX1.RootTable.Columns.Item(y).Caption)
                    Else
                        sheet.Cell(2, (y + 1) - 6).SetValue(GridEX1.RootTable.Columns.Item(y).Caption)
                    End If
                End If
            Next
            GridEX1.MoveFirst()
            If ds.Tables("EvaApprove").Rows.Count <> 0 Then
                Cnt(0) = dsExport.Tables("EvaApprove").Rows.Count
            Else
                Cnt(0) = dsExport.Tables("EvaData").Rows.Count
            End If

            xgp1.Visible = True
            xgp2.Visible = True
            For CNTItem As Integer = 1 To GridEX1.RecordCount

                Application.DoEvents()
                Cnt(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(Cnt(1) / Cnt(0) * 100)
                    XtraProgressBar1.TextBegin = "กำลังส่งออกข้อมูล...  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ' strLv is not cleared here, so it keeps the last looked-up level name until
                ' column 5 is read again.
                CNTA = 1
                CntC += 1
                For y = 0 To CNTCol - 1
                    If y >= 4 And y <= 9 Then
                        If y = 5 Then
                            SelectLevel = ds.Tables("Level").Select("LevelID=" & GridEX1.GetValue(y))
                            strLv = SelectLevel(0)("LevelE")
                        End If
                    Else
                        If y < 4 Then
                            sheet.Cell(CntC, y + 1).SetValue(GridEX1.GetValue(y))
                        Else
                            If y = 11 Then
                                sheet.Cell(CntC, (y + 1) - 6).value = strLv
                            ElseIf y = 31 Then
                                sheet.Cell(CntC, (y + 1) - 6).value = ComboBox1.Text
                            Else
                                sheet.Cell(CntC, (y + 1) - 6).SetValue(GridEX1.GetValue(y))
                            End If
                        End If
                    End If
                Next
                GridEX1.MoveNext()
            Next

            ' The name is built from the time to the second, so two exports in the same second get
            ' the same name.
            NewFile = "TmpData" & DateTime.Now.ToString("HHmmss") & ".xlsx"
            fileExcel = ""
            fileExcel = Application.StartupPath
            Try
                ' MkDir throws when the folder already exists, and that error is ignored.
                MkDir(fileExcel & "\tmpExcel")
            Catch ex As Exception

            End Try
            ' Earlier temporary exports are removed before saving. Files that cannot be deleted,
            ' for example because they are still open in Excel, are left in place.
            For Each xfile As String In System.IO.Directory.GetFiles(fileExcel & "\tmpExcel", "*.xlsx")
                Try
                    File.Delete(xfile)
                Catch ex As Exception

                End Try
            Next
            workbook.SaveAs(fileExcel & "\tmpExcel\" & NewFile)

            Try
                ' Opens the saved file with the program registered for .xlsx. If that fails, the
                ' file stays saved in tmpExcel and no message is shown.
                Process.Start(fileExcel & "\tmpExcel\" & NewFile)
            Catch ex As Exception

            End Try

            xgp1.Visible = False
            xgp2.Visible = False
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
