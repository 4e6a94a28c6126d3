' Emails each person in the SendMail_Person table a PDF payslip exported from the shared report,
' and also loads pay-period dates and seeds group-report rows. SendMails runs on
' BackgroundWorker1: it reports progress, checks for cancellation, and waits while btnStop reads
' "Continue". It updates the label and list box through AddLabel, AddListBox and AddListBox2,
' which pass the call to the UI thread through Invoke. Each exported PDF path is added to File1
' and file_path, and those files are deleted when the form closes. Option Compare Text makes the
' string tests here case-insensitive, such as the btnStop.Text and ChkCust checks.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Threading
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Text
Imports System.ComponentModel

Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Comma-split copy of File1, rebuilt after every export, so the close handler can delete every
    ''' PDF written so far.
    ''' </summary>
    Public file_path() As String
    Public File1 As String
    ''' <summary>
    ''' Peak whole percentage already reported, so ReportProgress fires only when the percentage
    ''' rises.
    ''' </summary>
    Private highestPercentageReached As Integer


    Public P As String
    Private c As Func(Of String, Object)
    Private f2 As Func(Of String, Object)

    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ccbYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents calenPayDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkEval As System.Windows.Forms.CheckBox
    Friend WithEvents Button8 As System.Windows.Forms.Button

    ''' <summary>
    ''' Loops over the person rows in order. For each person it filters and refreshes the report,
    ''' exports a PDF to the temp folder, and mails it as an attachment. It then logs the person and
    ''' updates the count, and honours cancel or pause before moving on. A send failure is logged
    ''' per person and the loop continues, except for a timeout, which stops the whole run. Returns
    ''' 0 in every path that reaches the end.
    ''' </summary>
    Public Function SendMails(ByVal n As Integer, Optional ByVal e As DoWorkEventArgs = Nothing) As Long
        ' Running count shown in the label. A failed send takes one off before the label is set
        ' and the increment adds it back, so failures do not raise the count.
        Dim previous As Integer = 1

        Dim itemp As Integer = 0
        Dim iadd As Integer = 0
        Dim groupList As String = ""

        Dim item As String
        Dim itemstring As String
        Dim itemname As String
        Dim itemF As Integer

        Try
            For Each dr In ds.Tables("SendMail_Person").Rows
                groupList = ""

                iadd = iadd + 1

                Try
                    ' The Single result is rounded into the Integer itemF. For example, person 2
                    ' of 3 gives 66.67, which becomes 67.
                    itemF = CSng(iadd) / ds.Tables("SendMail_Person").Rows.Count * 100
                    If itemF > highestPercentageReached Then
                        highestPercentageReached = itemF
                        BackgroundWorker1.ReportProgress(itemF)
                    End If
                Catch ex As Exception
                    itemF = 0
                End Try

                ' Appending "" turns a DBNull column into an empty string instead of failing the
                ' conversion.
                itemstring = dr("personcode") & ""


                item = dr("Email") & ""


                itemname = dr("FnameT") & " " & dr("LnameT") & ""


                ' Restricts the report to this company, this person, non-zero payment amounts and
                ' pay year TYY. The Refresh that follows makes the export contain only this
                ' person's rows.
                rpt.RecordSelectionFormula = "   {pr_configincome.id_company}  = " & CompanyID & "   and  {pnt_person.personcode}  = '" & itemstring & "'  and  {prt_payment.amount} <>  0 and {PRT_Payment.Payyear}  = '" & TYY & "' "
                rpt.Refresh()


                ' A fresh GUID name in the temp folder keeps each person's PDF separate within one
                ' run.
                P = System.IO.Path.Combine(System.IO.Path.GetTempPath, System.Guid.NewGuid().ToString() & ".pdf")
                rpt.ExportToDisk(ExportFormatType.PortableDocFormat, P)

                ' Insert code to create and send mail.

                Dim sbEmail As StringBuilder = New StringBuilder()
                sbEmail.Append("The following email was sent to you from the Send Mail sample application:")
                sbEmail.Append(ControlChars.CrLf)
                sbEmail.Append(ControlChars.CrLf)
                sbEmail.Append("SUBJECT: ")
                sbEmail.Append(Trim("สลิปเงินเดือน"))
                sbEmail.Append(ControlChars.CrLf)
                sbEmail.Append(ControlChars.CrLf)
                sbEmail.Append("MESSAGE: ")
                sbEmail.Append(Trim("44"))
                sbEmail.Append(ControlChars.CrLf)

                Try
                    ' Create the Mail Message, Client, and Attachment.
                    Using MailMsg As New MailMessage
                    Using MailClient As New SmtpClient
                    With MailMsg
                        ' Code page 874 is the Windows Thai encoding.
                        .BodyEncoding = System.Text.Encoding.GetEncoding(874)
                        .IsBodyHtml = False
                        ' An empty or malformed address throws here, so the person is logged with
                        ' the error marker below.
                        .To.Add(item)
                        .From = New MailAddress(Login_Mail)
                        .Subject = subJ
                        .Body = ""
                        Dim Attachment As New Attachment(P)
                        .Attachments.Add(Attachment)
                    End With
                    With MailClient
                        .Host = Host_mail
                        ' SSL is a numeric flag where only 1 turns TLS on.
                        If SSL = 1 Then
                            .EnableSsl = True
                        Else
                            .EnableSsl = False
                        End If
                        .Credentials = New System.Net.NetworkCredential(Login_Mail, PassWord_mail)
                        .Port = CInt(port_mail)
                    End With
                    MailClient.Send(MailMsg)
                    End Using
                    End Using
                Catch ex As Exception
                    ' A timeout ends SendMails at once. The remaining people are skipped, this PDF
                    ' is not added to the deletion list, and the "End" line is never written.
                    If ex.Message = "The operation has timed out." Then
                        If lang = "E" Or _TorE = "E" Then
                            MessageBox.Show("You check setting email please")

                        Else
                            MessageBox.Show("ระบบผิดพลาดกรุณาตรวจสอบอีกครั้ง")
                            MessageBox.Show(ex.Message)
                        End If

                        Exit Function
                    End If

                    ' Any other failure only tags this person's list entry, and the loop goes on
                    ' to the next row.
                    If lang = "E" Or _TorE = "E" Then

                        groupList = "( Send to error !! )"
                    Else
                        groupList = "( การส่งผิดพลาด !! )"
                    End If

                    previous = previous - 1
                End Try

                ' Paths are also collected for people whose send failed, because the PDF already
                ' exists on disk.
                If File1 = "" Then
                    File1 = P & ""

                Else
                    File1 = File1 & "," & P & ""
                End If
                file_path = Split(File1, ",")
                rpt.Refresh()

                AddListBox(itemstring & "  " & itemname & " " & groupList & " ")
                AddLabel("รายการที่ส่งทั้งหมด" & "   " & previous & " " & "คน")

                previous = previous + 1
                ' Cancellation is checked only after the current person is finished. Leaving the
                ' loop still writes the "End" timestamp.
                If BackgroundWorker1.CancellationPending Then

                    Thread.Sleep(500)
                    BackgroundWorker1.ReportProgress(itemF)
                    Exit For
                End If
                ' Pause is driven by the button caption. While it reads "Continue", the worker
                ' polls once a second and re-reports progress until the caption becomes "Pause".
                While btnStop.Text = "Continue"
                    Thread.Sleep(1000)
                    BackgroundWorker1.ReportProgress(itemF)
                    If btnStop.Text = "Pause" Then
                        Exit While
                    End If
                End While

            Next

            AddListBox2(Now)
        Finally
        End Try


        Return 0
    End Function

    ''' <summary>
    ''' When called from the worker thread, hands the text to the delegate in field c on the UI
    ''' thread and blocks until it is done. Otherwise it sets Label31 directly. The return value is
    ''' always Nothing.
    ''' </summary>
    Public Function AddLabel(ByVal st1 As String)
        If Me.InvokeRequired Then
            Me.Invoke(c, st1)
        Else
            Me.Label31.Text = st1

        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Same thread handling as AddLabel, using delegate f2. It prefixes the text with "End : " when
    ''' adding it to ListBox1.
    ''' </summary>
    Public Function AddListBox2(ByVal stateInfo2 As String)
        If Me.InvokeRequired Then
            Me.Invoke(f2, stateInfo2)
        Else
            Me.ListBox1.Items.Add("End : " + stateInfo2)

        End If
        Return Nothing
    End Function



    ''' <summary>
    ''' Deletes every recorded PDF and a same-named .tmp file. Errors are swallowed per path so that
    ''' one locked or missing file does not stop the rest.
    ''' </summary>
    Private Sub FrmReportPayrollnew_DeleteTempFiles(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If file_path Is Nothing Then Exit Sub
        For Each pathItem As String In file_path
            Try
                System.IO.File.Delete(pathItem)
                System.IO.File.Delete(System.IO.Path.ChangeExtension(pathItem, "tmp"))
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' mccEvolution is enabled exactly when chkEval is checked.
    ''' </summary>
    Private Sub chkEval_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEval.CheckedChanged
        If chkEval.Checked = True Then
            mccEvolution.Enabled = True
        Else
            mccEvolution.Enabled = False
        End If

    End Sub

    Private Sub XpGradientPanel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles XpGradientPanel1.Paint

    End Sub

    ''' <summary>
    ''' Hides the mailing progress panel, its progress bar and this button itself.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        GroupBox9.Visible = False
        ProgressBar1.Visible = False
        Button8.Visible = False
    End Sub

    ''' <summary>
    ''' Loads the PR_ConfigSetPeriod row for the selected year, month and period, and copies its
    ''' pay, start and end dates into the calendars. The month is padded to two digits, so "3"
    ''' becomes "03". Quotes in the period text are doubled.
    ''' </summary>
    Private Sub Get_Period()

        sqlStr = "SELECT  * FROM  PR_ConfigSetPeriod Where SetPeriodYear  = '" & Convertyear(ccmYear.Value) & "' and SetPeriodMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and SetPeriodPeriod = '" & Replace(ccmPeriod.Text, "'", "''") & "'"
        Try
            ' Clearing sits in a Try because the Period table does not exist before the first
            ' fill.
            ds.Tables("Period").Clear()
        Catch ex As Exception
        Finally
        End Try
        da.GetDataset(ds, sqlStr, "Period")

        ' With no matching row, the calendars keep their previous values.
        If ds.Tables("Period").Rows.Count = 0 Then
            Exit Sub
        End If

        ' Only the first row is read, and a null date leaves its calendar unchanged.
        If Not IsDBNull(ds.Tables("Period").Rows(0).Item("SetPeriodDatePay")) Then
            calenPayDate.Value = ds.Tables("Period").Rows(0).Item("SetPeriodDatePay")
        End If
        If Not IsDBNull(ds.Tables("Period").Rows(0).Item("SetPeriodDateStart")) Then
            ccbstartPeriod.Value = ds.Tables("Period").Rows(0).Item("SetPeriodDateStart")
        End If

        If Not IsDBNull(ds.Tables("Period").Rows(0).Item("SetPeriodDateEnd")) Then
            ccbendPeriod.Value = ds.Tables("Period").Rows(0).Item("SetPeriodDateEnd")
        End If

    End Sub


    ''' <summary>
    ''' Period dates are loaded automatically only for the "quavibex" customer, and only once year,
    ''' month and period all have text.
    ''' </summary>
    Private Sub ccmPeriod_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ccmPeriod.SelectedValueChanged
        If ChkCust = "quavibex" Then
            If ccbYear.Text <> "" And mccMonth.Text <> "" And ccmPeriod.Text <> "" Then
                Get_Period()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only for program types 2 and 3. It hides Button3, widens mcc_GroupReport by 30 pixels,
    ''' and makes sure this company has a Group1 '1' row and a Group1 '2' row in PRM_GroupReport.
    ''' </summary>
    Sub AddGroup()
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            Button3.Visible = False
            mcc_GroupReport.Width = mcc_GroupReport.Width + 30
            Try
                ds_Table.Tables("ckPRM_GroupReport").Clear()
            Catch ex As Exception
            Finally
            End Try
            ' isnull(Group2,'') matches a Group2 that is either null or empty.
            sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='1' and isnull(Group2,'')='' and  ID_Company=" & CompanyID
            da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
            If ds_Table.Tables("ckPRM_GroupReport").Rows.Count() > 0 Then
            Else
                Try
                    ' The insert runs in its own transaction. Any failure is rolled back, and the
                    ' method carries on without raising it.
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3)  Values (" & CompanyID & ",'1','','') "

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    cExecute.Rollback()
                Finally
                End Try
            End If

            Try
                ds_Table.Tables("ckPRM_GroupReport").Clear()
            Catch ex As Exception
            Finally
            End Try
            ' Unlike the first check, any row with Group1 '2' counts, whatever its Group2 holds.
            sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='2' and  ID_Company=" & CompanyID
            da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
            If ds_Table.Tables("ckPRM_GroupReport").Rows.Count() > 0 Then
            Else
                Try
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3)  Values (" & CompanyID & ",'2','','') "

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    cExecute.Rollback()
                Finally
                End Try
            End If
        Else
        End If

    End Sub

End Class
