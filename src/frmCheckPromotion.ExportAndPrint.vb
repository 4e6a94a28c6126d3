' Exports the promotion grid for the year in cmbYear to a spreadsheet, and prints a report for the
' same year. ExportExcel drives a running Excel instance through Interop, while ExportExcel_NEW
' builds a ClosedXML workbook, saves it under the startup folder and opens it. Both walk GridEX1
' from MoveFirst through GetValue and MoveNext, putting a title in row 1, captions in row 2 and
' one record per row from row 3, and both skip grid columns 4 to 8. The form's ds table EvaCheck,
' or EvaData when EvaCheck is empty, is copied only to size the range and to set the progress
' total.
Imports Microsoft.Office.Interop
Imports System.IO

Partial Public Class frmCheckPromotion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes straight into a visible Excel instance, so on success the workbook is left open and
    ''' unsaved for the user.
    ''' </summary>
    Private Sub ExportExcel()
        Dim objAp As New Excel.Application
        Dim s As Integer
        Dim mRowReport As Integer
        Dim mRowCol As Integer
        Dim objData As New Mydata(adoConn)
        Dim dsData As New DataSet
        ' Count(0) holds the total used for the progress percentage, and Count(1) holds the
        ' records written so far.
        Dim Count(2) As Long
        Dim objExcel As Excel.Workbook
        Dim objSheet As Excel.Worksheet
        Dim ExcelRange As Excel.Range
        Dim objData1 As New DataSet

        Try
            If ds.Tables("EvaCheck").Rows.Count <> 0 Then

                objData1.Tables.Add(ds.Tables("EvaCheck").Copy)

                objExcel = objAp.Workbooks.Add
                objSheet = objExcel.Worksheets("sheet1")
                mRowReport = objData1.Tables("EvaCheck").Rows.Count
                ' The range is anchored at A1, so Cells(r, c) below names sheet row r and column c
                ' directly, even past column Z or row mRowReport.
                ExcelRange = objSheet.Range("A1", "Z" & mRowReport)
            Else

                objData1.Tables.Add(ds.Tables("EvaData").Copy)
                objExcel = objAp.Workbooks.Add
                objSheet = objExcel.Worksheets("sheet1")
                mRowReport = objData1.Tables("EvaData").Rows.Count
                ExcelRange = objSheet.Range("A1", "Z" & mRowReport)
            End If


            Dim strCollName As String

            Dim intRow As Integer = 0
            Dim intCol As Integer = 2

            Dim mColNo As Integer = 1
            Count(0) = 0
            Count(1) = 0
            Count(2) = 0

            XtraProgressBar1.BarValue = 0


            Count(0) = GridEX1.RowCount
            ' Subtracting 5 leaves the last five grid columns out of the export.
            mRowCol = GridEX1.RootTable.Columns.Count - 5

            ExcelRange.Cells(1, 10).value = "รายงานแสดง Promotion ประจำปี " & cmbYear.Text

            ' Columns 0 to 3 keep their place, columns 4 to 8 are skipped, and later columns shift
            ' left by five: grid column 9 lands in sheet column 5 (9 + 1 - 5), so the output has
            ' no gap.
            For s = 0 To mRowCol - 1
                If s >= 4 And s <= 8 Then
                    GoTo ifx
                ElseIf s < 4 Then
                    ExcelRange.Cells(2, s + 1).value = GridEX1.RootTable.Columns(s).Caption
                Else
                    ExcelRange.Cells(2, s + 1 - 5).value = GridEX1.RootTable.Columns(s).Caption
                End If
ifx:
            Next
            GridEX1.MoveFirst()


            ' This replaces the grid RowCount above, so the percentage is taken against the copied
            ' table's row count.
            If ds.Tables("EvaCheck").Rows.Count <> 0 Then
                Count(0) = objData1.Tables("EvaCheck").Rows.Count
            Else
                Count(0) = objData1.Tables("EvaData").Rows.Count
            End If


            xgp1.Visible = True
            xgp2.Visible = True


            For t As Integer = 1 To GridEX1.RecordCount
                System.Windows.Forms.Application.DoEvents()

                Count(1) = Count(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' For example, after 50 of 200 records the bar shows Int(50 / 200 * 100) = 25.
                    XtraProgressBar1.BarValue = Int(Count(1) / Count(0) * 100)
                    XtraProgressBar1.TextBegin = "กำลังส่งออกข้อมูล...  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                mColNo = 1
                ' intCol starts at 2 and is raised before writing, so the first record goes to row
                ' 3, under the captions.
                intCol = intCol + 1
                For i As Integer = 0 To mRowCol - 1
                    If i >= 4 And i <= 8 Then
                        GoTo ifx1
                    ElseIf i < 4 Then
                        ExcelRange.Cells(intCol, i + 1).value = GridEX1.GetValue(i)
                    Else
                        ExcelRange.Cells(intCol, i + 1 - 5).value = GridEX1.GetValue(i)
                    End If
ifx1:
                Next
                GridEX1.MoveNext()

            Next


            objAp.Visible = True
            xgp1.Visible = False
            xgp2.Visible = False

        Catch ex As Exception

            MsgBox(Err.Description)
            ' Alerts are turned off so that Quit closes the half-filled workbook without a save
            ' prompt.
            objAp.DisplayAlerts = False
            objAp.Quit()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same layout in memory, saves it as a file and opens it with the program tied to
    ''' .xlsx.
    ''' </summary>
    Private Sub ExportExcel_NEW()

        Dim oExcel As New ClosedXML.Excel.XLWorkbook
        Dim filename As String
        Dim mRowReport As Integer
        Dim mRowCol As Integer
        Dim objData As New Mydata(adoConn)
        Dim dsData As New DataSet
        Dim Count(2) As Long
        Dim objSheet
        Dim objData1 As New DataSet

        Try
            If ds.Tables("EvaCheck").Rows.Count <> 0 Then

                objData1.Tables.Add(ds.Tables("EvaCheck").Copy)
                mRowReport = objData1.Tables("EvaCheck").Rows.Count

            Else

                objData1.Tables.Add(ds.Tables("EvaData").Copy)
                mRowReport = objData1.Tables("EvaData").Rows.Count

            End If
            objSheet = oExcel.Worksheets.Add("sheet1")


            Dim strCollName As String

            Dim intRow As Integer = 0
            Dim intCol As Integer = 2

            Dim mColNo As Integer = 1
            Count(0) = 0
            Count(1) = 0
            Count(2) = 0

            XtraProgressBar1.BarValue = 0


            Count(0) = GridEX1.RowCount
            ' Unlike ExportExcel, every grid column is walked here, apart from the skipped 4 to 8.
            mRowCol = GridEX1.RootTable.Columns.Count

            ' The title goes in cell F1 here, not J1 as in ExportExcel.
            objSheet.Cell(1, 6).SetValue("รายงานแสดง Promotion ประจำปี " & cmbYear.Text)

            For s As Integer = 0 To mRowCol - 1
                If s >= 4 And s <= 8 Then
                    GoTo ifx
                ElseIf s < 4 Then
                    objSheet.Cell(2, s + 1).SetValue(GridEX1.RootTable.Columns(s).Caption)
                Else
                    objSheet.Cell(2, s + 1 - 5).SetValue(GridEX1.RootTable.Columns(s).Caption)
                End If
ifx:
            Next
            GridEX1.MoveFirst()


            If ds.Tables("EvaCheck").Rows.Count <> 0 Then
                Count(0) = objData1.Tables("EvaCheck").Rows.Count
            Else
                Count(0) = objData1.Tables("EvaData").Rows.Count
            End If


            xgp1.Visible = True
            xgp2.Visible = True


            For t As Integer = 1 To GridEX1.RecordCount
                System.Windows.Forms.Application.DoEvents()

                Count(1) = Count(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(Count(1) / Count(0) * 100)
                    XtraProgressBar1.TextBegin = "กำลังส่งออกข้อมูล...  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                mColNo = 1
                intCol = intCol + 1
                For i As Integer = 0 To mRowCol - 1
                    If i >= 4 And i <= 8 Then
                        GoTo ifx1
                    ElseIf i < 4 Then
                        objSheet.Cell(intCol, i + 1).SetValue(GridEX1.GetValue(i))
                    Else
                        objSheet.Cell(intCol, i + 1 - 5).SetValue(GridEX1.GetValue(i))
                    End If
ifx1:
                Next
                GridEX1.MoveNext()

            Next

            ' The name comes from the clock time, so 14:05:09 gives TmpData140509.xlsx, and two
            ' exports in the same second get the same name.
            filename = "TmpData" & Now.ToString("HHmmss") & ".xlsx"

            Dim wdir As String = ""
            wdir = Application.StartupPath
            Try
                ' MkDir throws if the folder already exists, and that error is ignored so the
                ' export goes on.
                MkDir(wdir & "\tmpExcel")
            Catch ex As Exception
            End Try
            ' Earlier exports are cleared first. A file still held open, for example by Excel,
            ' fails to delete and is skipped.
            Dim fileEntries As String() = Directory.GetFiles(wdir & "\tmpExcel", "*.xlsx")
            For Each oldFile As String In fileEntries
                Try
                    File.Delete(oldFile)
                Catch ex As Exception
                End Try
            Next
            oExcel.SaveAs(wdir & "\tmpExcel\" & filename)
            Try
                ' A failure to open the file is ignored, and the saved file stays in tmpExcel.
                Process.Start(wdir & "\tmpExcel\" & filename)
            Catch ex As Exception
            End Try

            xgp1.Visible = False
            xgp2.Visible = False

        Catch ex As Exception

            MsgBox(Err.Description)
        End Try

    End Sub


    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        Report()
    End Sub
    ''' <summary>
    ''' Loads the report file, fills its text formulas from the form, binds a newly queried
    ''' PRT_EvaCheck table and shows it in a modal viewer.
    ''' </summary>
    Sub Report()

        Dim frm As New FrmReportView
        Dim oReport As New ReportClass

        oReport.Load(GetReportPath("Promotion_norrarix.rpt"))

        ' Formula text must be a quoted string literal, so single quotes inside the company name
        ' are doubled; a name of O'Neil becomes 'O''Neil'.
        oReport.DataDefinition.FormulaFields("TXT_Company").Text = "'" & Replace(CompanyNameT & "", "'", "''") & "'"
        oReport.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" & "รายงานแสดง Promotion ประจำปี " & cmbYear.Text & "'"
        ' Grid columns 20 to 24 give the captions for report headers y1 to y5, so the grid needs
        ' at least 25 columns.
        oReport.DataDefinition.FormulaFields("y1").Text = "'" & GridEX1.RootTable.Columns(20).Caption & "'"
        oReport.DataDefinition.FormulaFields("y2").Text = "'" & GridEX1.RootTable.Columns(21).Caption & "'"
        oReport.DataDefinition.FormulaFields("y3").Text = "'" & GridEX1.RootTable.Columns(22).Caption & "'"
        oReport.DataDefinition.FormulaFields("y4").Text = "'" & GridEX1.RootTable.Columns(23).Caption & "'"
        oReport.DataDefinition.FormulaFields("y5").Text = "'" & GridEX1.RootTable.Columns(24).Caption & "'"
        Dim objData As New Mydata(adoConn)
        Dim dsData As New DataSet

        Dim SQLs As String



        sqlStr = "SELECT PRT_EvaCheck.* "
        ' The final RIGHT OUTER JOIN keeps every PRT_EvaCheck row, even when it has no matching
        ' person or lookup rows.
        sqlStr &= " FROM  PNT_Person LEFT OUTER JOIN  PNT_PersonDetail ON  PNT_Person.PersonID =  PNT_PersonDetail.PersonID  LEFT OUTER JOIN   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN      PRT_EvaCheck ON PNT_Person.PersonID = PRT_EvaCheck.PersonID "
        ' The year is quoted with doubled single quotes, while CompanyID is appended as a bare
        ' number.
        sqlStr &= " Where EvaYear = '" & Replace(cmbYear.Text, "'", "''") & "' and PRT_EvaCheck.CompanyID =" & CompanyID

        objData.GetDataset(dsData, sqlStr, "PRT_EvaCheck")
        ' The report gets the queried table directly, in place of its own database connection.
        oReport.Database.Tables("PRT_EvaCheck").SetDataSource(dsData.Tables("PRT_EvaCheck"))


        ' The report applies the same year and company filter again to the rows it was given.
        oReport.DataDefinition.RecordSelectionFormula = " {PRT_EvaCheck.EvaYear} ='" & Replace(cmbYear.Text, "'", "''") & "' " & _
          " and {PRT_EvaCheck.CompanyID} =" & CompanyID

        frm._ReportFile = oReport
        ' ShowDialog blocks this form until the viewer is closed.
        frm.ShowDialog()

    End Sub

End Class
