' Exports the tax report to Excel and sets the form's send date from the chosen month and year.
' Button5 runs the export under the en-US culture when the current culture is th-TH, and restores
' the original culture afterwards. It first tries ExportExcelTax and falls back to
' ExportExcelTax_New if that throws. ExportExcelTax91 reads PRT_TmpReportTax joined with
' PNT_Person for the company and writes one row per person into a new workbook, updating a
' progress bar as it goes.
Option Compare Text
Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    Friend WithEvents clcSend As Janus.Windows.CalendarCombo.CalendarCombo

    ''' <summary>
    ''' Sets clcSend to the first day of the picked month. Outside en-US, 543 is added to the year,
    ''' so year 2020 with month 3 gives 1 March 2563.
    ''' </summary>
    Private Sub mccMonth_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccMonth.CloseUp
        If System.Globalization.CultureInfo.CurrentCulture.Name = "en-US" Then
            Me.clcSend.Value = DateSerial(Me.ccmYear.Value.Year, mccMonth.Value, 1)
        Else
            Me.clcSend.Value = DateSerial(Me.ccmYear.Value.Year + 543, mccMonth.Value, 1)
        End If
    End Sub


    Private Sub chkOldReport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOldReport.CheckedChanged
  
    End Sub


    ''' <summary>
    ''' Only the two named report types export anything; any other rpt_Name does nothing, and the
    ''' culture is still restored.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim oldCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name
        If oldCulture = "th-TH" Then
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        End If
        Try
        Select Case (rpt_Name)
            Case Report_Name.รายงานภงด1
                Dim ERR As Boolean = False
                ' ERR is always False when first tested, so ExportExcelTax always runs. The
                ' exception is swallowed, and ERR only records that it threw.
                Try
                    If ERR = False Then ExportExcelTax()
                Catch ex As Exception
                    ERR = True
                End Try
                ' The fallback runs only after a failure. If it also throws, the Finally block
                ' still restores the culture before the exception leaves the handler.
                If ERR = True Then ExportExcelTax_New()
            Case Report_Name.รายงานภงด1ก
                Dim ERR As Boolean = False
                Try
                    If ERR = False Then ExportExcelTax()
                Catch ex As Exception
                    ERR = True
                End Try
                If ERR = True Then ExportExcelTax_New()
        End Select

        
        Finally
        ' This restores the culture read on entry. It is reached whether the export returns
        ' normally or throws.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(oldCulture)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a six-column sheet with a header row, then one row per person in TmpReportTaxID
    ''' order, and leaves Excel open and unsaved.
    ''' </summary>
    Private Sub ExportExcelTax91()
        Dim iCount As Integer
        Dim row As Integer, col As Integer
        Dim xlsApp As New Microsoft.Office.Interop.Excel.Application

        Dim DSPerson As New DataSet
        Dim da As New Mydata(ModulClass.adoConn)

        Dim DSType As New DataSet
        Dim daType As New Mydata(ModulClass.adoConn)

        Dim DSdetailType As New DataSet
        Dim daDetailType As New Mydata(ModulClass.adoConn)

        Dim DSDetail As New DataSet
        Dim daDetail As New Mydata(ModulClass.adoConn)

        Dim rowType As DataRow
        Dim rowDetailType As DataRow
        Dim rowDetail As DataRow

        Dim iGroupCol As Integer = 9
        '--------------------------------------
        sqlStr = " SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PRT_TmpReportTax.AllwType1A,  " & _
                    "                     PRT_TmpReportTax.AllwType2A, PRT_TmpReportTax.AllwType3A, PRT_TmpReportTax.AllwType4A, PRT_TmpReportTax.IDAllwSect, " & _
                    "        PRT_TmpReportTax.IncTax , PRT_TmpReportTax.TaxCPS FROM         PRT_TmpReportTax INNER JOIN  " & _
                    "                     PNT_Person ON PRT_TmpReportTax.PersonID = PNT_Person.PersonID where companyid = " & CompanyID & " " & _
                    "  Order by TmpReportTaxID "

        ' On this new DataSet the table does not exist yet, so this call fails and the empty Catch
        ' lets the method continue.
        Try
            DSPerson.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(DSPerson, sqlStr, "PersonCode")
        '-----------------------------------------

        Dim xlBook = xlsApp.Workbooks.Add  'create a new workbook
        Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet = xlBook.Worksheets.Item("sheet1")
        '----------------------------------------
        iCount = DSPerson.Tables("PersonCode").Rows.Count
        ' With no rows, the message is shown, the workbook is closed without saving and Excel
        ' quits, all before the progress bar appears.
        If iCount = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            xlBook.Close(False)
            xlsApp.Quit()
            Exit Sub
        End If

        ' Cells are addressed relative to A1, so Cells(r, c) is sheet row r, column c.
        Dim rangedata As Microsoft.Office.Interop.Excel.Range = xlSheet.Range("A1", "AZ" & CStr(iCount))

        row = 1

        col = 6
        rangedata.Cells(1, 1).value = "รหัสพนักงาน"
        rangedata.Cells(1, 2).value = "ชื่อ"
        rangedata.Cells(1, 3).value = "นามสกุล"

        rangedata.Cells(1, 4).value = "ยอดรวมรายได้คอดภาษี"
        rangedata.Cells(1, 5).value = "จำนวนภาษี"
        rangedata.Cells(1, 6).value = "มาตรา"

        
        '------------------------------
        Dim rowPerson As DataRow

        ' Row starts at 1, so the first person lands on row 2. Col is advanced before every write,
        ' so it fills columns 1 to 6.
        row = 1
        col = 0

        ' Element 0 holds the total row count and element 1 counts the rows processed, for the
        ' progress percentage.
        Dim rowcnt(2) As Long

        rowcnt(0) = 0
        rowcnt(1) = 0
        rowcnt(2) = 0
        rowcnt(0) = DSPerson.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each rowPerson In DSPerson.Tables("PersonCode").Rows
            Application.DoEvents()

            rowcnt(1) = rowcnt(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' For example, the 3rd of 12 rows gives Int(0.25 * 100) = 25.
                XtraProgressBar1.BarValue = Int((rowcnt(1) / rowcnt(0)) * 100)
                XtraProgressBar1.TextBegin = rowPerson("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            row = row + 1
            col = col + 1


            ' The leading apostrophe makes Excel store the code as text, which keeps leading
            ' zeros.
            rangedata.Cells(row, col).value = "'" & rowPerson("PersonCode")
            col = col + 1
            rangedata.Cells(row, col).value = rowPerson("FNAmeT") & ""
            col = col + 1
            rangedata.Cells(row, col).value = rowPerson("LNAmeT") & ""
            col = col + 1
            ' Val of an empty string is 0, so null allowances count as zero. For example, 1000,
            ' null, 500 and null give 1500.
            rangedata.Cells(row, col).value = Val(rowPerson("AllwType1A") & "") + Val(rowPerson("AllwType2A") & "") + Val(rowPerson("AllwType3A") & "") + Val(rowPerson("AllwType4A") & "")
            col = col + 1
            rangedata.Cells(row, col).value = Val(rowPerson("IncTax") & "")
            col = col + 1
            rangedata.Cells(row, col).value = rowPerson("IDAllwSect") & ""

            ' Reset so the next person starts again at column 1.
            col = 0
        Next
        XtraProgressBar1.Visible = False
        xlsApp.Visible = True

    End Sub


End Class
