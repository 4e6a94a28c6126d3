' Builds payroll export workbooks and prepares report filters for the payroll report form. Each
' calvavik_ method runs the same steps: write a header row, load the current user's rows for the
' chosen year, period and month from tmpExcelralvinex into its own table in the shared dataset ds,
' write the rows to a sheet while advancing XtraProgressBar1 through PgBar, and then save the
' workbook under the startup folder. Each method returns the new file name through its ByRef
' argument. getreport sets the thread culture, builds the heading text DText and the SQL filter
' fragments TmpYMP and TmpYmpN, and then loads the report configuration. Option Compare Text makes
' string tests such as dr("BankAcctCode") = "B03" ignore case.
Option Compare Text

Imports System.Globalization
Imports System.Threading
Imports Janus.Windows.GridEX
Imports System.IO
Imports Microsoft


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    '----------------เพิ่ม Group By--------------------------

    '----------------Progress Bar----------------------------

    '----------------Expost เป็น Excel-----------------------

    Sub calvavik_OPDoc(ByRef f2_1 As String)

        ' The workbook is built in memory and reaches disk only at SaveAs. Row 1 holds the
        ' headers, and Startrow is incremented before each write, so data begins on row 2.
        Dim wb1 = New ClosedXML.Excel.XLWorkbook()
        Dim ws1 As ClosedXML.Excel.IXLWorksheet = wb1.Worksheets.Add("sheet1")
        Dim Startrow = 1

        Row = 1 : Col = 1
        ws1.Cell(1, 1).SetValue("Id")
        ws1.Cell(1, 2).SetValue("SubDocTypeId")
        ws1.Cell(1, 3).SetValue("Date")
        ws1.Cell(1, 4).SetValue("ExtOrgCode")
        ws1.Cell(1, 5).SetValue("OrgCode")
        ws1.Cell(1, 6).SetValue("Currency")
        ws1.Cell(1, 7).SetValue("CurrencyRate")
        ws1.Cell(1, 8).SetValue("Remarks")

        Dim quotesArray() As String
        Dim e1 As System.Exception
        ' Only B03 and B04 rows are loaded. Period and month are padded to two digits, so "3"
        ' becomes "03", and single quotes in text values are doubled. Ordering by DocId and
        ' LineNumber keeps each document's lines together.
        ModulClass.sqlStr = "select * from tmpExcelralvinex where (BankAcctCode= 'B03' or BankAcctCode= 'B04' ) and Payyear ='" & ccmYear.Value.Year & "' and PayPeriod='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"c), "'", "''") & "'   and PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and username = '" & Replace(UserName, "'", "''") & "' and comname = '" & Replace(ComName, "'", "''") & "'  Order by  DocId , LineNumber "
        ' When the table does not exist in ds yet, the lookup returns Nothing and Clear throws.
        ' The empty Catch lets the first call go on, and GetDataset then creates the table.
        Try : ds.Tables("tmpExcelralvinex").Clear() : Catch e1 : End Try
        da.GetDataset(ds, sqlStr, "tmpExcelralvinex")
        ' PgBar(0) holds the total row count and PgBar(1) counts the rows written so far. The
        ' progress bar uses both to compute a percentage.
        PgBar(0) = ds.Tables("tmpExcelralvinex").Rows.Count : PgBar(1) = 0
        XtraProgressBar1.Visible = True : XtraProgressBar1.BarValue = 0

        Dim dr As DataRow

        For Each dr In ds.Tables("tmpExcelralvinex").Rows

            ' B03 rows get SubDocTypeId "1154" and every other row gets "1153". Because of the
            ' filter, the other rows are B04. All remaining columns are filled the same way in
            ' both branches.
            If dr("BankAcctCode") = "B03" Then
                Startrow = Startrow + 1
                ws1.Cell(Startrow, 1).SetValue(dr("DocId"))
                ws1.Cell(Startrow, 2).SetValue("1154")
                ws1.Cell(Startrow, 3).SetValue(dr("Date_Pay"))
                ws1.Cell(Startrow, 4).SetValue("PAYROLL")
                ws1.Cell(Startrow, 5).SetValue(dr("OrgCode"))
                ws1.Cell(Startrow, 6).SetValue("THB")
                ws1.Cell(Startrow, 7).SetValue("1")
                ws1.Cell(Startrow, 8).SetValue("")

            Else
                Startrow = Startrow + 1
                ws1.Cell(Startrow, 1).SetValue(dr("DocId"))
                ws1.Cell(Startrow, 2).SetValue("1153")
                ws1.Cell(Startrow, 3).SetValue(dr("Date_Pay"))
                ws1.Cell(Startrow, 4).SetValue("PAYROLL")
                ws1.Cell(Startrow, 5).SetValue(dr("OrgCode"))
                ws1.Cell(Startrow, 6).SetValue("THB")
                ws1.Cell(Startrow, 7).SetValue("1")
                ws1.Cell(Startrow, 8).SetValue("")
            End If


            ' DoEvents lets the form repaint the progress bar inside this long loop. It also
            ' handles user input, so the form stays responsive while the export runs.
            Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' The percentage is truncated by Int. For example, after row 5 of 25 it is
                ' Int(5/25*100) = 20. With zero rows the loop body never runs, so there is no
                ' division by zero.
                XtraProgressBar1.BarValue = Int(CDbl(PgBar(1)) / CDbl(PgBar(0)) * 100)
                XtraProgressBar1.TextBegin() = ""
                XtraProgressBar1.BarPerformStep(False)
            End If

        Next

        XtraProgressBar1.Visible = False

        ' Only the time of day is stamped into the name, so 14:03:09 gives "OPDoc140309.xlsx".
        Dim NewfileN As String = "OPDoc" & System.DateTime.Now.ToString("HHmmss") & ".xlsx"

        Dim MyDoc2 As String
        '-------กำหนด----------------------------------------------
        MyDoc2 = ""
        MyDoc2 = System.Windows.Forms.Application.StartupPath
        '-3-ตรวจดูว่ามี  Folder ชื่อ tmpExcel หรือยัง ถ้าไม่มีให้สร้างใหม่--
        Dim e3 As System.Exception
        Try
            ' MkDir raises an error when the folder already exists, and the empty Catch ignores
            ' it.
            MkDir(MyDoc2 & "\tmpExcel\OPDoc")
        Catch e3
        End Try

        ' ลบไฟล์ในโฟลเดอร์ก่อน
        Try
            ' Every earlier .xlsx in the folder is removed, so after a successful save only the
            ' newest export remains. A file that cannot be deleted, for example one open in Excel,
            ' is skipped without notice.
            quotesArray = Directory.GetFiles(MyDoc2 & "\tmpExcel\OPDoc", "*.xlsx")
            For Each FileN In quotesArray
                Dim e4 As System.Exception
                Try
                    File.Delete(FileN)
                Catch e4
                End Try
            Next

            ' บันทึกไฟล์excel
            wb1.SaveAs(MyDoc2 & "\tmpExcel\OPDoc\" & NewfileN)
        Catch ex As Exception
            ' This reports a failure from GetFiles or SaveAs to the user. Execution then continues
            ' to the assignment below.
            MsgBox(Err.Description)
        End Try
        ' Only the bare file name is returned, not the path. It is returned even when the save
        ' failed, so the caller must join it with StartupPath\tmpExcel\OPDoc.
        f2_1 = NewfileN

    End Sub

    Sub calvavik_WHT(ByRef f3_1 As String)

        Dim wb2 = New ClosedXML.Excel.XLWorkbook()
        Dim ws2 As ClosedXML.Excel.IXLWorksheet = wb2.Worksheets.Add("sheet1")
        Dim Startrow = 1

        Row = 1 : Col = 1
        ws2.Cell(1, 1).SetValue("LineNumber")
        ws2.Cell(1, 2).SetValue("DocId")
        ws2.Cell(1, 3).SetValue("WhtArticleIssue")
        ws2.Cell(1, 4).SetValue("Description")
        ws2.Cell(1, 5).SetValue("TaxBase")
        ws2.Cell(1, 6).SetValue("TaxAmount")
        ws2.Cell(1, 7).SetValue("TaxType")
        ws2.Cell(1, 8).SetValue("ExtOrgName")
        ws2.Cell(1, 9).SetValue("ExtOrgAddress")
        ws2.Cell(1, 10).SetValue("ExtOrgTaxId")
        ws2.Cell(1, 11).SetValue("ExtOrgBranchCode")

        Dim quotesArray() As String
        Dim e1 As System.Exception
        ' Selects the Salaries and Withholding Tax lines for the same year, period, month, user
        ' and comname as the OPDoc export.
        ModulClass.sqlStr = "select * from tmpExcelralvinex where (AcctName= 'Salaries' or  AcctName= 'Withholding Tax' ) and Payyear ='" & ccmYear.Value.Year & "' and PayPeriod='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"c), "'", "''") & "'   and PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and username = '" & Replace(UserName, "'", "''") & "' and comname = '" & Replace(ComName, "'", "''") & "' Order by  DocId , LineNumber "
        ' A separate table name keeps these rows apart from the OPDoc rows in the shared ds.
        Try : ds.Tables("tmpExcelralvinexWHT").Clear() : Catch e1 : End Try
        da.GetDataset(ds, sqlStr, "tmpExcelralvinexWHT")
        PgBar(0) = ds.Tables("tmpExcelralvinexWHT").Rows.Count : PgBar(1) = 0
        XtraProgressBar1.Visible = True : XtraProgressBar1.BarValue = 0

        Dim dr As DataRow

        For Each dr In ds.Tables("tmpExcelralvinexWHT").Rows

            ' A Salaries row starts a new output line with its Dr as TaxBase. Any other row writes
            ' its Cr into TaxAmount on the current line. Example: Doc 1 Salaries Dr 30000, then
            ' Doc 1 Withholding Tax Cr 1500, gives one line with TaxBase 30000 and TaxAmount 1500.
            ' If a Withholding Tax row comes before any Salaries row, Startrow is still 1 and its
            ' Cr overwrites the TaxAmount header cell.
            If dr("AcctName") = "Salaries" Then

                Startrow = Startrow + 1
                ws2.Cell(Startrow, 1).SetValue(dr("LineNumber"))
                ws2.Cell(Startrow, 2).SetValue(dr("DocId"))
                ws2.Cell(Startrow, 3).SetValue("1")
                ws2.Cell(Startrow, 4).SetValue("เงินเดือน")
                ws2.Cell(Startrow, 5).SetValue(dr("Dr"))
                ws2.Cell(Startrow, 6).SetValue("")
                ws2.Cell(Startrow, 7).SetValue("TH-19") ' หัก ณ ที่จ่าย
                ws2.Cell(Startrow, 8).SetValue("SOLVOFEN - STAFF")
                ws2.Cell(Startrow, 9).SetValue("-")
                ws2.Cell(Startrow, 10).SetValue("0000000000000")
                ws2.Cell(Startrow, 11).SetValue("00000")
            Else
                ws2.Cell(Startrow, 6).SetValue(dr("Cr"))
            End If

            Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(CDbl(PgBar(1)) / CDbl(PgBar(0)) * 100)
                XtraProgressBar1.TextBegin() = ""
                XtraProgressBar1.BarPerformStep(False)
            End If

        Next

        XtraProgressBar1.Visible = False

        Dim NewfileN As String = "WHT" & System.DateTime.Now.ToString("HHmmss") & ".xlsx"

        Dim MyDoc2 As String
        '-------กำหนด----------------------------------------------
        MyDoc2 = ""
        MyDoc2 = System.Windows.Forms.Application.StartupPath
        '-3-ตรวจดูว่ามี  Folder ชื่อ tmpExcel หรือยัง ถ้าไม่มีให้สร้างใหม่--
        Dim e3 As System.Exception
        Try
            ' Uses the same folder handling as the OPDoc export, but in the WHT subfolder, so the
            ' two exports never delete each other's files.
            MkDir(MyDoc2 & "\tmpExcel\WHT")
        Catch e3
        End Try

        ' ลบไฟล์ในโฟลเดอร์ก่อน
        Try
            quotesArray = Directory.GetFiles(MyDoc2 & "\tmpExcel\WHT", "*.xlsx")
            For Each FileN In quotesArray
                Dim e4 As System.Exception
                Try
                    File.Delete(FileN)
                Catch e4
                End Try
            Next

            ' บันทึกไฟล์excel
            wb2.SaveAs(MyDoc2 & "\tmpExcel\WHT\" & NewfileN)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        ' Returns the WHT file name only, which is relative to StartupPath\tmpExcel\WHT.
        f3_1 = NewfileN

    End Sub

    Sub calvavik_SecurityFund(ByRef f4_1 As String)

        Dim wb3 = New ClosedXML.Excel.XLWorkbook()
        Dim ws3 As ClosedXML.Excel.IXLWorksheet = wb3.Worksheets.Add("sheet1")
        Dim Startrow = 1

        Row = 1 : Col = 1
        ws3.Cell(1, 1).SetValue("AcctCode")
        ws3.Cell(1, 2).SetValue("AcctName")
        ws3.Cell(1, 3).SetValue("Dr")
        ws3.Cell(1, 4).SetValue("Cr")
        ws3.Cell(1, 5).SetValue("OrgCode")

        Dim quotesArray() As String
        Dim e1 As System.Exception
        ' Loads only Security Fund rows, again scoped to the current user, comname and pay period.
        ModulClass.sqlStr = "select * from tmpExcelralvinex where AcctName= 'Security Fund'  and  Payyear ='" & ccmYear.Value.Year & "' and PayPeriod='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"c), "'", "''") & "'   and PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and username = '" & Replace(UserName, "'", "''") & "' and comname = '" & Replace(ComName, "'", "''") & "' Order by  DocId , LineNumber "
        Try : ds.Tables("tmpExcelralvinexSecurityFund").Clear() : Catch e1 : End Try
        da.GetDataset(ds, sqlStr, "tmpExcelralvinexSecurityFund")
        PgBar(0) = ds.Tables("tmpExcelralvinexSecurityFund").Rows.Count : PgBar(1) = 0
        XtraProgressBar1.Visible = True : XtraProgressBar1.BarValue = 0

        Dim dr As DataRow

        For Each dr In ds.Tables("tmpExcelralvinexSecurityFund").Rows

            ' Each fund row becomes one sheet row. The Dr column is left blank and the amount is
            ' copied from Cr.
            Startrow = Startrow + 1
            ws3.Cell(Startrow, 1).SetValue(dr("AcctCode"))
            ws3.Cell(Startrow, 2).SetValue(dr("AcctName"))
            ws3.Cell(Startrow, 3).SetValue("")
            ws3.Cell(Startrow, 4).SetValue(dr("Cr"))
            ws3.Cell(Startrow, 5).SetValue(dr("OrgCode"))

            Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(CDbl(PgBar(1)) / CDbl(PgBar(0)) * 100)
                XtraProgressBar1.TextBegin() = ""
                XtraProgressBar1.BarPerformStep(False)
            End If

        Next

        XtraProgressBar1.Visible = False

        Dim NewfileN As String = "SecurityFund" & System.DateTime.Now.ToString("HHmmss") & ".xlsx"

        Dim MyDoc2 As String
        '-------กำหนด----------------------------------------------
        MyDoc2 = ""
        MyDoc2 = System.Windows.Forms.Application.StartupPath
        '-3-ตรวจดูว่ามี  Folder ชื่อ tmpExcel หรือยัง ถ้าไม่มีให้สร้างใหม่--
        Dim e3 As System.Exception
        Try
            ' Creates the SecurityFund folder if needed, and an existing folder's error is
            ' ignored. Earlier .xlsx files there are then cleared before the save.
            MkDir(MyDoc2 & "\tmpExcel\SecurityFund")
        Catch e3
        End Try

        ' ลบไฟล์ในโฟลเดอร์ก่อน
        Try
            quotesArray = Directory.GetFiles(MyDoc2 & "\tmpExcel\SecurityFund", "*.xlsx")
            For Each FileN In quotesArray
                Dim e4 As System.Exception
                Try
                    File.Delete(FileN)
                Catch e4
                End Try
            Next

            ' บันทึกไฟล์excel
            wb3.SaveAs(MyDoc2 & "\tmpExcel\SecurityFund\" & NewfileN)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        ' Returns the bare SecurityFund file name to the caller.
        f4_1 = NewfileN

    End Sub

    Sub getreport()

        Dim arrlist As ArrayList
        Dim e1 As System.Exception
        Dim dsReport As New DataSet()

        ' The culture name is captured before any change, so all later tests look at the thread's
        ' original culture.
        Dim culture As String = CultureInfo.CurrentCulture.Name

        '----------------เพิ่ม Group By--------------------------
        GroupOrderby(1) = ""

        ' Trace of this block and the next: an original th-TH thread always ends up as en-US. An
        ' original en-US thread switches to th-TH only when neither Lang nor _TorE is "E".
        If culture = "th-TH" Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        End If

        If Lang = "E" Or _TorE = "E" Then
            If culture = "th-TH" Then
                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            End If
        Else
            If culture = "en-US" Then
                Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
            End If
        End If


        If Trim(MccMonth2.Text) = "" Then
            ' The heading text uses ChangeMonthName and the pay date formatted as dd/MMM/yyyy
            ' under the culture just set. When a second month is chosen, the text shows a month
            ' range instead.
            DText = " เดือน " & ChangeMonthName(mccMonth.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
        Else
            DText = " เดือน " & ChangeMonthName(mccMonth.Value) & "   -  " & ChangeMonthName(MccMonth2.Value) & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
        End If


        If MccMonth2.Text <> "" Then
            ' The range compares concatenated year and month text. For example, year 2024 with
            ' months 3 to 6 gives '202403' to '202406'. This sorts correctly only because months
            ' are stored and padded as two digits. Both ends use ccmYear, so the range stays
            ' within one year.
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0"c) & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0"c) & "' "
            '------------------------
            TmpYmpN = " and  PRT_AmountTmpPrilato.AmountYear + PRT_AmountTmpPrilato.AmountMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0"c) & "'  and PRT_AmountTmpPrilato.AmountYear + PRT_AmountTmpPrilato.AmountMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0"c) & "' "

        Else
            ' When chkmonth is checked, the whole month is selected and the period is ignored.
            ' Otherwise the filter below also restricts by period.
            If chkmonth.Checked = True Then   ' ประมวลรวมเดือน

                TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
                '-------------------
                TmpYmpN = "  and PRT_AmountTmpPrilato.AmountMonth='" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "'  and PRT_AmountTmpPrilato.AmountYear='" & ccmYear.Value.Year & "'  "

            Else
                TmpYMP = " and PRT_Payment.PayPeriod='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"c), "'", "''") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
                '------------------------------------------
                TmpYmpN = " and PRT_AmountTmpPrilato.AmountPeriod='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"c), "'", "''") & "'   and PRT_AmountTmpPrilato.AmountMonth='" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "'  and PRT_AmountTmpPrilato.AmountYear='" & ccmYear.Value.Year & "'  "
            End If
        End If


        arrlist = New ArrayList

        ' MccConfigReport.Value is joined without quotes, so ReportID is compared as a number.
        ModulClass.sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & " "
        Try
            ds.Tables("PRT_ConfigPayrollReport").Clear()
        Catch e1

        End Try
        da.GetDataset(ds, ModulClass.sqlStr, "PRT_ConfigPayrollReport")

        ' Without a configuration row the user is told to set up the report first, and the method
        ' stops before any report data is loaded.
        If ds.Tables("PRT_ConfigPayrollReport").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If


    End Sub

End Class
