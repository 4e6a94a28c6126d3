' Option Compare Text makes every "=" and "<>" string test here ignore case, including each
' customer-code check on ChkCust. These form handlers encrypt a generated PDF, marshal status text
' onto the UI thread, and keep the period filters consistent. Get_Period reads a period row for
' the chosen year, month, period and company and copies its pay, start and end dates into date
' controls. The period-selection and month close-up handlers decide, by customer code and report
' type, when to reload the period and which controls to enable. Picking a period disables the
' second month picker, and picking a second month disables the period picker, so the two filters
' exclude each other.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Janus.Windows.GridEX
Imports System.Data.SqlClient
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads sourceFile and writes an encrypted copy to outputFile that allows printing. Because
    ''' the stream uses FileMode.CreateNew, the call throws if outputFile already exists. The
    ''' Finally block closes the reader even when Encrypt throws.
    ''' </summary>
    Private Sub AddPasswordToPDF(ByVal sourceFile As String, ByVal outputFile As String, ByVal password As String)

        ' To work with PDF document using iTextSharp, use the PdfReader object
        ' Pass the file path and the file name to the PdfReader constructor
        Dim pdfReader As New PdfReader(sourceFile)
        Try

        ' Once read, use the PdfEncryptor also from iTextSharp to encrypt the file
        ' Call the static Encrypt method from the PdfEncryptor class and set the output file path, the user password to open the PDF file, the owner password and the permissions
        ' See the reference for more information about the permission types that you can set in this overload
        If ChkCust = "alnovio" Then
            PdfEncryptor.Encrypt(pdfReader, New FileStream(outputFile, FileMode.CreateNew), True, Nothing, Nothing, PdfWriter.ALLOW_PRINTING)
        ElseIf ChkCust = "zaltaria" Then
            PdfEncryptor.Encrypt(pdfReader, New FileStream(outputFile, FileMode.CreateNew), True, Nothing, Nothing, PdfWriter.ALLOW_PRINTING)
        Else
            PdfEncryptor.Encrypt(pdfReader, New FileStream(outputFile, FileMode.CreateNew), True, password, Nothing, PdfWriter.ALLOW_PRINTING)
        End If
        Finally
            pdfReader.Close()
        End Try
    End Sub
    ''' <summary>
    ''' When called off the UI thread, this re-enters through Invoke with the delegate c and blocks
    ''' until the UI thread has run it. On the UI thread it sets Label31 directly. The return value
    ''' is always Nothing.
    ''' </summary>
    Public Function AddLabel(ByVal st1 As String)
        If Me.InvokeRequired Then
            Me.Invoke(c, New Object() {st1})
        Else
            Me.Label31.Text = st1
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Uses the same thread-marshalling pattern as AddLabel, through delegate f2, and adds the text
    ''' to ListBox1 with an "End : " prefix.
    ''' </summary>
    Public Function AddListBox2(ByVal stateInfo2 As String)
        If Me.InvokeRequired Then
            Me.Invoke(f2, New Object() {stateInfo2})
        Else
            Me.ListBox1.Items.Add("End : " + stateInfo2)
        End If
        Return Nothing
    End Function
    Private Sub chkEval_CheckedChanged(sender As Object, e As EventArgs) Handles chkEval.CheckedChanged
        If Me.chkEval.Checked = True Then
            Me.mccEvolution.Enabled = True
        Else
            Me.mccEvolution.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the progress group, the progress bar and this button itself.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        GroupBox9.Visible = False
        Me.ProgressBar1.Visible = False
        Me.Button8.Visible = False
    End Sub

    Private Sub Get_Period()
        ' The month is trimmed and left-padded to two digits, so "3" is compared as "03". Text
        ' values pass through SqlText before being concatenated, and CompanyID is appended
        ' unquoted.
        sqlStr = "SELECT  * FROM  PR_ConfigSetPeriod Where SetPeriodYear  = '" & SqlText(Convertyear(Me.ccmYear.Value)) & "' and SetPeriodMonth ='" & SqlText(Trim(Me.mccMonth.Value).PadLeft(2, "0"c)) & "' and SetPeriodPeriod = '" & SqlText(Me.ccmPeriod.Text) & "' and ID_Company = " & CompanyID
        ' On the first call the "Period" table does not exist yet, so Clear fails. The empty Catch
        ' lets GetDataset create the table.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "Period")
        If ds.Tables("Period").Rows.Count = 0 Then
            Exit Sub
        End If
        Dim checkHoliday As Boolean
        ' Without a matching row the controls keep their values. Each date is copied only when not DBNull, so a null
        ' leaves the control's earlier value. For "st" the start and end dates fill
        ' clcSDate/clcEDate; for every other customer they fill ccbstartPeriod/ccbendPeriod.
        If ChkCust = "st" Then
            checkHoliday = Not IsDBNull(ds.Tables("Period").Rows(0)("SetPeriodDatePay"))
            If checkHoliday = True Then
                Me.calenPayDate.Value = CDate(ds.Tables("Period").Rows(0)("SetPeriodDatePay"))
            End If
            checkHoliday = Not IsDBNull(ds.Tables("Period").Rows(0)("SetPeriodDateStart"))
            If checkHoliday = True Then
                Me.clcSDate.Value = CDate(ds.Tables("Period").Rows(0)("SetPeriodDateStart"))
            End If
            checkHoliday = Not IsDBNull(ds.Tables("Period").Rows(0)("SetPeriodDateEnd"))
            If checkHoliday = True Then
                Me.clcEDate.Value = CDate(ds.Tables("Period").Rows(0)("SetPeriodDateEnd"))
            End If
        Else
            checkHoliday = Not IsDBNull(ds.Tables("Period").Rows(0)("SetPeriodDatePay"))
            If checkHoliday = True Then
                Me.calenPayDate.Value = CDate(ds.Tables("Period").Rows(0)("SetPeriodDatePay"))
            End If
            checkHoliday = Not IsDBNull(ds.Tables("Period").Rows(0)("SetPeriodDateStart"))
            If checkHoliday = True Then
                Me.ccbstartPeriod.Value = CDate(ds.Tables("Period").Rows(0)("SetPeriodDateStart"))
            End If
            checkHoliday = Not IsDBNull(ds.Tables("Period").Rows(0)("SetPeriodDateEnd"))
            If checkHoliday = True Then
                Me.ccbendPeriod.Value = CDate(ds.Tables("Period").Rows(0)("SetPeriodDateEnd"))
            End If
        End If

    End Sub
    Private Sub ccmPeriod_SelectedValueChanged(sender As Object, e As EventArgs) Handles ccmPeriod.SelectedValueChanged
        Dim checkOT As Boolean
        ' For one customer code, the period is loaded only when year, month and period are all
        ' filled, which avoids querying with a blank key. The second-month controls are disabled
        ' while a period is selected. This block is skipped for the comparison payroll report.
        If rpt_Name <> Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
            If ChkCust = "quavibex" Then
                checkOT = ccmYear.Text <> "" And mccMonth.Text <> "" And ccmPeriod.Text <> ""
                If checkOT = True Then
                    Get_Period()
                End If
                checkOT = ccmPeriod.Text <> ""
                If checkOT = True Then
                    Me.MccMonth2.Enabled = False
                    Me.chkmonth.Enabled = False
                Else
                    Me.MccMonth2.Enabled = True
                    Me.chkmonth.Enabled = True
                End If
            End If
        End If
        ' This customer reloads the period on every change, for any report, even when year or
        ' month is blank.
        If ChkCust = "st" Then
            Get_Period()
        End If
        If ((ChkCust = "tellefen") And (rpt_Name = Report_Name.รายงานนำส่งธนาคาร)) And (acc2 = True) Then
            getdata_fee()
        End If
        ' These reconciliation reports also reload the period. For the customer handled just
        ' above, Get_Period can therefore run twice, and the second run only rewrites the same
        ' values.
        If (rpt_Name = Report_Name.Bank_Reconcillation _
Or rpt_Name = Report_Name.Provident_Fund_Rate_and_SSF_Rate_Reconcilliation _
Or rpt_Name = Report_Name.Payroll_Reconcillation_Report_Fix_and_NonFix _
Or rpt_Name = Report_Name.Tax_Allowance_Reconcilliation) Then
            Get_Period()
        End If

    End Sub

    ''' <summary>
    ''' The out-date range and gbStartdate are toggled oppositely, so only one of them is editable
    ''' at a time.
    ''' </summary>
    Private Sub ChkOut_CheckedChanged(sender As Object, e As EventArgs) Handles ChkOut.CheckedChanged
        If ChkOut.Checked = True Then
            dtpOut1.Enabled = True
            dtpOut2.Enabled = True
            gbStartdate.Enabled = False
        Else
            dtpOut1.Enabled = False
            dtpOut2.Enabled = False
            gbStartdate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The in-date range and gbDate are toggled oppositely, in the same way as ChkOut.
    ''' </summary>
    Private Sub ChkIn_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIn.CheckedChanged
        If ChkIn.Checked = True Then
            dtpIN1.Enabled = True
            dtpIN2.Enabled = True
            gbDate.Enabled = False
        Else
            dtpIN1.Enabled = False
            dtpIN2.Enabled = False
            gbDate.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Choosing a second month disables the period picker, and clearing it re-enables the picker.
    ''' This is the reverse of the rule applied when a period is chosen.
    ''' </summary>
    Private Sub MccMonth2_CloseUp(sender As Object, e As EventArgs) Handles MccMonth2.CloseUp
        If rpt_Name <> Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
            If ChkCust = "quavibex" Then

                If Not Me.MccMonth2.Text = "" Then
                    Me.ccmPeriod.Enabled = False
                Else
                    Me.ccmPeriod.Enabled = True
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same period-versus-second-month rule as the period handler, but does not reload
    ''' the period.
    ''' </summary>
    Private Sub mccMonth_CloseUp(sender As Object, e As EventArgs) Handles mccMonth.CloseUp
        If rpt_Name <> Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
            If ChkCust = "quavibex" Then
                If ccmPeriod.Text <> "" Then
                    Me.MccMonth2.Enabled = False
                    Me.chkmonth.Enabled = False
                Else
                    Me.MccMonth2.Enabled = True
                    Me.chkmonth.Enabled = True
                End If
            End If
        End If
    End Sub

End Class
