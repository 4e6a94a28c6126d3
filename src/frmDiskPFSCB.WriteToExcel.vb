' Exports one spreadsheet row per person in the PersonCode table into a new Excel workbook. Each
' row holds the fund code, the member code, Thai and English names, the employee and company
' provident-fund amounts and dates as ddMMyyyy text. The amounts come first from the dvEmpPF and
' dvComPF views, and a positive FindPF result replaces them. SaveLogPF records each written row.
' The thread culture is forced to en-US under th-TH and restored in Finally.
Option Compare Text

Partial Public Class frmDiskPFSCB
    Inherits System.Windows.Forms.Form

    Private Sub WriteToExcel()
        Dim ExcelApp As New Microsoft.Office.Interop.Excel.ApplicationClass
        Dim objMyData As New Mydata(adoConn)
        Dim ds As New DataSet
        Dim dr As DataRow
        Dim strDay, strMonth, strYear, strAD, Test As String
        Dim intCurrentRow As Integer
        Dim intWaitForNextLineNumber As Integer
        Dim strAmount As String
        Dim strAmountAdd As String
        Dim strMember As String
        ' Slot 0 holds the total row count and slot 1 the rows processed so far, giving the
        ' progress percentage.
        Dim colAddress() As Long = New Long(2) {}
        Dim BankName As String = ""
        Dim ciOriginal As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try

            'ตรวจสอบภาษาจากเครื่อง
            Dim strFormat As String
            strFormat = System.Globalization.CultureInfo.CurrentCulture.Name
            If strFormat = "th-TH" Then
                ' Under th-TH the default calendar is Thai Buddhist, so the date formats below
                ' would give Buddhist-era years. Switching to en-US makes them Gregorian. The
                ' original culture is restored when the export ends, whether or not it succeeds.
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
            End If

            ' Runs once before any row is written and before SaveLogPF is called for each person.
            Call getTempPF_Log()

            BankName = "ธนาคารไทยพาณิชย์"

            'create workbook
            Dim ExcelBooks As Microsoft.Office.Interop.Excel.Workbook = ExcelApp.Workbooks.Add()
            Dim ExcelSheet As Microsoft.Office.Interop.Excel.Worksheet = _
               CType(ExcelBooks.Worksheets("sheet1"), _
                Microsoft.Office.Interop.Excel.Worksheet)

            ' The row count only sizes the range. Cells indexes count from A1, so the last data
            ' row (count + 2) still lands on the sheet.
            intCurrentRow = dsPersonCode.Tables("PersonCode").Rows.Count
            'ตั้งชื่อ Column

            Dim range As Microsoft.Office.Interop.Excel.Range = _
                CType(ExcelSheet.Range("A1", "Z" & intCurrentRow), _
                        Microsoft.Office.Interop.Excel.Range)
            range.Cells(1, 1).value = "Fund_Code"
            range.Cells(1, 2).value = "MEM_Fund"
            range.Cells(1, 3).value = "MEMBER_ID"
            range.Cells(1, 4).value = "NAME_THAI"
            range.Cells(1, 5).value = "NAME_ENG"
            range.Cells(1, 6).value = "BIRTH_DATE"
            range.Cells(1, 7).value = "MEM_AMT"
            range.Cells(1, 8).value = "FUND_AMT"
            range.Cells(1, 9).value = "EFF_DATE"
            range.Cells(1, 10).value = "ACCT_NO."
            range.Cells(1, 11).value = "ENT_DATE"
            ' The counter is incremented before each row is written, so data starts at row 3 and
            ' row 2 stays empty.
            intWaitForNextLineNumber = 2
            intCurrentRow = 1
            colAddress(0) = 0
            colAddress(1) = 0
            colAddress(2) = 0
            colAddress(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            Dim MyCount As Integer
            MyCount = 0
            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                ' Lets the form repaint the progress bar and handle input during a long export.
                System.Windows.Forms.Application.DoEvents()
                colAddress(1) = colAddress(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' With 12 rows, the third row gives Int(3 / 12 * 100) = 25.
                    XtraProgressBar1.BarValue = Int(colAddress(1) / colAddress(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & dr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                intWaitForNextLineNumber = intWaitForNextLineNumber + 1
                MyCount = MyCount + 1
                If rbEmpCode.Checked Then
                    ' Appending "" turns a DBNull column into an empty string instead of throwing.
                    EmpCode = dr("PersonCode") & ""
                Else
                    EmpCode = dr("PFID") & ""
                End If
                EmpPF = 0
                ' Only the first matching row's SumPF is used, and the amount stays 0 when no row
                ' matches.
                dvEmpPF.RowFilter = "PersonID = " & dr("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = CDbl(dvEmpPF(0).Row("SumPF"))
                End If

                ' FindPF is called twice with the same arguments. A result of 0 or less keeps the
                ' view-derived amount.
                If FindPF(EmpPF, dr("PersonID"), CStr(mccBankName.Value), "E") > 0 Then
                    EmpPF = FindPF(EmpPF, dr("PersonID"), CStr(mccBankName.Value), "E")
                Else
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & dr("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = CDbl(dvComPF(0).Row("ComPF"))
                End If

                ' Receives EmpPF, which may already hold the FindPF override from above.
                If FindPF(EmpPF, dr("PersonID"), CStr(mccBankName.Value), "C") > 0 Then
                    ComPF = FindPF(EmpPF, dr("PersonID"), CStr(mccBankName.Value), "C")
                End If

                If ChkCust = "evterio" Then
                    Try
                        ' A leading apostrophe makes Excel store the value as text and keep
                        ' leading zeros. For evterio the prefix is added only when the code starts
                        ' with "0", while other customers always get it.
                        If Mid(txtFundCode.Text, 1, 1) = "0" Then
                            range.Cells(intWaitForNextLineNumber, 1).value = "'" & txtFundCode.Text
                        Else
                            range.Cells(intWaitForNextLineNumber, 1).value = txtFundCode.Text
                        End If
                    Catch ex As Exception
                        range.Cells(intWaitForNextLineNumber, 1).value = "'" & txtFundCode.Text
                    End Try
                Else
                    range.Cells(intWaitForNextLineNumber, 1).value = "'" & txtFundCode.Text
                End If

                Try
                    ' The member code goes into both MEM_Fund and MEMBER_ID, with the same
                    ' leading-zero protection.
                    If Mid(EmpCode, 1, 1) = "0" Then
                        range.Cells(intWaitForNextLineNumber, 2).value = "'" & EmpCode
                        range.Cells(intWaitForNextLineNumber, 3).value = "'" & EmpCode
                    Else
                        range.Cells(intWaitForNextLineNumber, 2).value = EmpCode
                        range.Cells(intWaitForNextLineNumber, 3).value = EmpCode
                    End If
                Catch ex As Exception
                    range.Cells(intWaitForNextLineNumber, 2).value = "'" & EmpCode
                    range.Cells(intWaitForNextLineNumber, 3).value = "'" & EmpCode
                End Try
                range.Cells(intWaitForNextLineNumber, 4).value = dr("InitialT") & " " & dr("FNameT") & " " & dr("LNameT")
                range.Cells(intWaitForNextLineNumber, 5).value = dr("InitialE") & " " & dr("FNameE") & " " & dr("LNameE")
                ' A null or empty birth date leaves the cell blank. Otherwise dd/MM/yyyy is sliced
                ' to ddMMyyyy, so 05/03/1980 becomes "05031980".
                If dr("BirthDate") & "" <> "" Then
                    strAD = Format(dr("BirthDate"), "dd/MM/yyyy")
                    strDay = Mid(strAD, 1, 2)
                    strMonth = Mid(strAD, 4, 2)
                    strYear = Mid(strAD, 7, 4)
                    range.Cells(intWaitForNextLineNumber, 6).value = strDay & strMonth & strYear
                End If
                range.Cells(intWaitForNextLineNumber, 7).value = EmpPF
                range.Cells(intWaitForNextLineNumber, 8).value = ComPF
                ' Every row gets the same effective date, taken from the date picker.
                Dim dd As Date = dtpEffDate.Value
                strAD = Format(dd.Date, "dd/MM/yyyy")
                strDay = Mid(strAD, 1, 2)
                strMonth = Mid(strAD, 4, 2)
                strYear = Mid(strAD, 7, 4)
                range.Cells(intWaitForNextLineNumber, 9).value = strDay & strMonth & strYear
                ' ACCT_NO. is written as 0 for every person.
                range.Cells(intWaitForNextLineNumber, 10).value = 0
                If dr("PFDateStart") & "" <> "" Then
                    strAD = Format(dr("PFDateStart"), "dd/MM/yyyy")
                    strDay = Mid(strAD, 1, 2)
                    strMonth = Mid(strAD, 4, 2)
                    strYear = Mid(strAD, 7, 4)

                    range.Cells(intWaitForNextLineNumber, 11).value = strDay & strMonth & strYear
                End If

                ' The bank name logged is the fixed text assigned before the loop, not the value
                ' chosen in mccBankName.
                Call SaveLogPF(CInt(dr("PersonID")), EmpCode, EmpPF, ComPF, BankName)

            Next
            ' The workbook is shown unsaved and is left open for the user.
            ExcelApp.Visible = True
            XtraProgressBar1.Visible = False

            'คืนค่าภาษาเดิม
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(strFormat)
        Catch ex As Exception
            ' Turning alerts off lets Quit close Excel without a save prompt, discarding the
            ' partial workbook.
            MsgBox(Err.Description)
            ExcelApp.DisplayAlerts = False
            ExcelApp.Quit()
        Finally
            ' Restores the culture captured on entry on both the success and failure paths.
            System.Threading.Thread.CurrentThread.CurrentCulture = ciOriginal
        End Try

    End Sub
End Class
