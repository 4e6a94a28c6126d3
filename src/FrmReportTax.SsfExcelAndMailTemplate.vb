' Exports a per-group salary summary from tmpSalary_SSF rows to Excel and opens it, and selects a
' report file to load into rpt. The export runs four queries into the shared dataset ds (Export,
' then lookup tables CMB1, CMB2 and CMB3), reusing ModulClass.sqlStr for each. It then writes one
' sheet row per group, labelling codes with names from the lookups, and saves the workbook under
' tmpExcel in the startup folder. Option Compare Text makes the string comparisons here, such as
' ChkCust and rptN, case-insensitive.
Option Compare Text

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the workbook in memory and writes it to disk only once every group row has been
    ''' filled in, so a failed query leaves no file.
    ''' </summary>
    Private Sub Excel_20000()

        Dim wb As New ClosedXML.Excel.XLWorkbook
        Dim ws = wb.Worksheets.Add("sheet1")

        Dim idxrow As Integer = 1
        Dim rowrunning As Integer = 1

        With ws
            ' Rows 1 and 2 hold English and Thai header captions, so group data starts at row 3.
            ws.Cell(1, 1).SetValue("FAC(สาขา)")
            ws.Cell(1, 2).SetValue("CC")
            ws.Cell(1, 3).SetValue("CC NAME")
            ws.Cell(1, 4).SetValue("COUNT")
            ws.Cell(1, 5).SetValue("SALARY/MONTH")

            ws.Cell(2, 1).SetValue("")
            ws.Cell(2, 2).SetValue("CODE(Costcenter)")
            ws.Cell(2, 3).SetValue("(แผนก)")
            ws.Cell(2, 4).SetValue("(จำนวนคน)")
            ws.Cell(2, 5).SetValue("(รวมเงินเดือน)")

        End With

        Dim Wherestr As String
        ' A blank period selects period '00'. The month is padded to two digits (3 becomes '03'),
        ' and quotes are doubled before being embedded in the SQL text.
        If Me.ccmPeriod.Text = "" Then
            Wherestr = "  tmpSalary_SSF.tmpSalary_SSF_Period='00'" & _
                   " and  tmpSalary_SSF.tmpSalary_SSF_Month='" & Trim(CStr(Me.mccMonth.Value)).PadLeft(2, "0"c).Replace("'", "''") & "'" & _
                    "  and tmpSalary_SSF.tmpSalary_SSF_Year='" & CStr(Me.ccmYear.Value.Year) & "' " & _
                  " "
        Else
            Wherestr = "  tmpSalary_SSF.tmpSalary_SSF_Period='" & Trim(Me.ccmPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & "' " & _
                   "  and tmpSalary_SSF.tmpSalary_SSF_Month='" & Trim(CStr(Me.mccMonth.Value)).PadLeft(2, "0"c).Replace("'", "''") & "'" & _
                    "  and tmpSalary_SSF.tmpSalary_SSF_Year='" & CStr(Me.ccmYear.Value.Year) & "' " & _
                  " "
        End If
        idxrow = 0
        Dim runnumber(2) As Long


        ModulClass.sqlStr = "  SELECT  tmpSalary_SSF_cmb1_Code,tmpSalary_SSF_cmb3_Code,tmpSalary_SSF_cmb2_Code, count(tmpSalary_SSF_Personid) as NumPerson ,"
        ' Each salary is capped at 20000 before summing. For example, salaries of 25000 and 15000
        ' give 20000 + 15000 = 35000. A NULL salary matches neither branch, so the sum skips it.
        ModulClass.sqlStr &= " sum((case  when tmpSalary_SSF_SalarySSF > 20000 then 20000  when tmpSalary_SSF_SalarySSF <= 20000  then tmpSalary_SSF_SalarySSF  End ) ) as sumSalarySSF  "
        ModulClass.sqlStr &= " FROM tmpSalary_SSF "
        ModulClass.sqlStr &= " Where " & Wherestr
        ModulClass.sqlStr &= " group by tmpSalary_SSF_cmb1_Code,tmpSalary_SSF_cmb3_Code,tmpSalary_SSF_cmb2_Code "
        Try
            ' Clearing drops rows left from an earlier run. The empty Catch covers the first run,
            ' when the table is not yet in ds and Tables returns Nothing.
            ds.Tables("Export").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, ModulClass.sqlStr, "Export")
        Try
            ds.Tables("CMB1").Clear()
        Catch ex As Exception

        End Try

        ModulClass.sqlStr = "select * from PNM_CMB1 "
        da.GetDataset(ds, ModulClass.sqlStr, "CMB1")
        Try
            ds.Tables("CMB2").Clear()
        Catch ex As Exception

        End Try

        ModulClass.sqlStr = "select * from PNM_CMB2 "
        da.GetDataset(ds, ModulClass.sqlStr, "CMB2")

        Try
            ds.Tables("CMB3").Clear()
        Catch ex As Exception

        End Try

        ModulClass.sqlStr = "select * from PNM_CMB3 "
        da.GetDataset(ds, ModulClass.sqlStr, "CMB3")

        ' runnumber(0) holds the total row count and runnumber(1) the rows done. With 4 rows, the
        ' bar reads Int(1/4*100)=25 after the first row.
        If ds.Tables("Export").Rows.Count <> 0 Then
            runnumber(0) = ds.Tables("Export").Rows.Count
            runnumber(1) = 0
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            idxrow = 3
            Dim foundcmb1Code() As DataRow
            Dim foundcmb2Code() As DataRow
            Dim foundcmb3Code() As DataRow


            For Each row As DataRow In ds.Tables("Export").Rows
                ' Each code is written as "code/name". When the lookup finds no row, the name part
                ' is left empty, giving something like "A01/".
                foundcmb1Code = ds.Tables("CMB1").Select("CMB1Code='" & row!tmpSalary_SSF_cmb1_Code & "'")
                ws.Cell(idxrow, 1).SetValue(row!tmpSalary_SSF_cmb1_Code & "/" & If(foundcmb1Code.Length > 0, foundcmb1Code(0)!CMB1NameT, ""))

                ' The cmb3 code goes in column 2 and the cmb2 code in column 3, matching the CC
                ' and CC NAME headers rather than the code order.
                foundcmb3Code = ds.Tables("CMB3").Select("CMB3Code='" & row!tmpSalary_SSF_cmb3_Code & "'")
                ws.Cell(idxrow, 2).SetValue(row!tmpSalary_SSF_cmb3_Code & "/" & If(foundcmb3Code.Length > 0, foundcmb3Code(0)!CMB3NameT, ""))

                foundcmb2Code = ds.Tables("CMB2").Select("CMB2Code='" & row!tmpSalary_SSF_cmb2_Code & "'")
                ws.Cell(idxrow, 3).SetValue(row!tmpSalary_SSF_cmb2_Code & "/" & If(foundcmb2Code.Length > 0, foundcmb2Code(0)!CMB2NameT, ""))

                ws.Cell(idxrow, 4).SetValue(row!NumPerson)
                ws.Cell(idxrow, 5).SetValue(row!sumSalarySSF)
                idxrow = idxrow + 1
                ' Lets the form repaint the progress bar while the loop runs on the UI thread.
                Application.DoEvents()
                runnumber(1) = runnumber(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(runnumber(1) / runnumber(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next
        End If
        XtraProgressBar1.Visible = False

        ' The file name carries the current time (HHmmss), so two exports in the same second share
        ' a name.
        Dim fileName As String = "TmpData" & DateTime.Now.ToString("HHmmss") & ".xlsx"
        Dim sPath As String = ""
        sPath = Application.StartupPath
        Try
            ' MkDir throws when the folder already exists; the error is ignored so later runs
            ' continue.
            MkDir(sPath & "\tmpExcel")
        Catch ex As Exception

        End Try
        Dim listOfFiles() As String
        Try
            ' Earlier .xlsx exports are removed before saving. A file that cannot be deleted, for
            ' example one still open, is skipped.
            listOfFiles = IO.Directory.GetFiles(sPath & "\tmpExcel", "*.xlsx")
            For Each f As String In listOfFiles
                Try
                    System.IO.File.Delete(f)
                Catch ex As Exception

                End Try

            Next

            wb.SaveAs(sPath & "\tmpExcel\" & fileName)
        Catch ex As Exception
            ' A failed save only shows a message, and the file is still opened afterwards, which
            ' then fails silently.
            MsgBox(Err.Description)
        End Try

        Try
            ' Opens the saved workbook with whatever program the system associates with .xlsx.
            System.Diagnostics.Process.Start(sPath & "\tmpExcel\" & fileName)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Chooses a report file by report name, ChkCust and the language option, then loads it into
    ''' rpt. Any exception is swallowed.
    ''' </summary>
    Private Sub GetCol1_0_Mail(ByVal rptN As String)
        Dim sNewDoc As String
        Try

            If rptN = "รายงาน50ทวิ" Then
                ' Only the "dalvavan" branch switches to an English layout when rdoThai is
                ' unchecked. The other ChkCust values always get their single layout, and
                ' unmatched values fall back to Tawi50.rpt.
                If ChkCust = "dalvavan" Then
                    sNewDoc = Application.StartupPath & "\ReportPayroll\Tawi50_dalvavan.rpt "
                    If rdoThai.Checked = False Then
                        sNewDoc = Application.StartupPath & "\ReportPayroll\Tawi50E_dalvavan.rpt "
                    End If
                Else
                    If ChkCust = "dorridor" Then
                        sNewDoc = Application.StartupPath & "\ReportPayroll\Tawi50_dorridor.rpt "
                    Else
                        If ChkCust = "zapper" Then
                            sNewDoc = Application.StartupPath & "\ReportPayroll\Tawi50_zapper.rpt "
                        Else
                            If ChkCust = "alnovio" Then
                                sNewDoc = Application.StartupPath & "\ReportPayroll\Tawi50_alnovio.rpt "
                            Else
                                sNewDoc = Application.StartupPath & "\ReportPayroll\Tawi50.rpt "
                            End If
                        End If
                    End If
                End If
                rpt.Load(sNewDoc)
            Else
                ' Any rptN other than the 50 ทวิ report loads Tax91.rpt.
                sNewDoc = Application.StartupPath & "\ReportPayroll\Tax91.rpt "
                rpt.Load(sNewDoc)
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
