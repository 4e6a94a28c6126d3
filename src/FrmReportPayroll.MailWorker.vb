' Runs a background e-mail job for the form: a BackgroundWorker calls SendMails with an integer
' argument, reports progress to a progress bar and, when finished, shows a status message. The
' pause button only swaps its caption and enables the cancel button. Cancelling asks the worker to
' stop and closes the form. After SendMails returns, the worker deletes every path held in the
' shared file_path array. SendMailsCheck sends a single test message through an SMTP client set up
' from the form's login, password and port fields, and reports success or failure in a message
' box.
Option Compare Text

Imports Janus.Windows.GridEX
Imports System.Data.SqlClient
Imports System.IO
Imports Tiger.Zen
Imports Tiger
Imports System.ComponentModel
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports ClosedXML
Imports ClosedXML.Excel
Imports System.Net.Mail
Imports System.Text
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        ' The caption doubles as the pause state. "Pause" means the job is running, so a click
        ' switches the caption to "Continue", and only while paused can the run be cancelled.
        If btnStop.Text = "Pause" Then
            btnStop.Text = "Continue"

            btnCancelProcess.Enabled = True

        Else
            btnCancelProcess.Enabled = False
            btnStop.Text = "Pause"

        End If
    End Sub

    Private Sub btnCancelProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelProcess.Click
        If MessageBox.Show("คุณแน่ใจ หรือไม่? ที่จะยกเลิก และออกจากการส่ง Mail นี้", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
        Else
            ' CancelAsync only raises CancellationPending. The worker stops only where its own
            ' code checks that flag, and the form closes straight away without waiting for it.
            Me.BackgroundWorker1.CancelAsync()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. The slip files are deleted only after SendMails returns,
    ''' so they stay on disk while it is still using them.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        ' The argument is converted with CInt, so a non-numeric argument throws here, before any
        ' file is deleted. e is passed on so SendMails can see a cancel request.
        e.Result = SendMails(CInt(e.Argument), e)
        Try
            For i = 0 To file_path.Length - 1
                ' Each delete has its own Try, so one locked or missing file does not stop the
                ' rest. The outer Try covers file_path itself being Nothing.
                Try
                    File.Delete(file_path(i))
                Catch ex As Exception

                End Try


            Next

        Catch ex As Exception

        End Try


    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' ProgressPercentage must lie within the bar's Minimum and Maximum, otherwise setting
        ' Value throws.
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Both branches show the same messages. Only customers other than "fenroro" get Button8 shown
    ''' again.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If ChkCust = "fenroro" Then
            ' Error is tested before Cancelled, so a run that both failed and was cancelled shows
            ' the error text.
            If e.Error IsNot Nothing Then
                MessageBox.Show(e.Error.Message)

            ElseIf e.Cancelled Then
                MessageBox.Show("ยกเลิกการส่ง")

            Else
                MessageBox.Show("สิ้นสุดการทำงาน")

            End If
        Else
            If e.Error IsNot Nothing Then
                MessageBox.Show(e.Error.Message)
                Button8.Visible = True
            ElseIf e.Cancelled Then
                MessageBox.Show("ยกเลิกการส่ง")
                Button8.Visible = True
            Else
                MessageBox.Show("สิ้นสุดการทำงาน")
                Button8.Visible = True
            End If
        End If

    End Sub
    Public Function SendMailsCheck(ByVal n As Integer, Optional ByVal e As System.ComponentModel.DoWorkEventArgs = Nothing) As Long
        Dim sb As New System.Text.StringBuilder()
        sb.Append("The following email was sent to you from the Send Mail sample application:")
        sb.Append(vbCrLf)
        sb.Append(vbCrLf)
        sb.Append("SUBJECT: ")
        sb.Append(Trim("สลิปเงินเดือน"))
        sb.Append(vbCrLf)
        sb.Append(vbCrLf)
        sb.Append("MESSAGE: ")
        sb.Append(Trim("44"))
        sb.Append(vbCrLf)
        Try
            ' Using disposes both the message and the client, even when Send throws.
            Using newMsg As New MailMessage(), SmtpMail As New SmtpClient()

            newMsg.BodyEncoding = Encoding.GetEncoding(874)
            newMsg.To.Add("slip.recipient@mail.example")
            newMsg.From = New MailAddress("payroll.sender@mail.example")

            newMsg.Subject = ""
            newMsg.Body = ""
            SmtpMail.Host = "smtp.gmail.com"
            SmtpMail.EnableSsl = True
            SmtpMail.Credentials = New System.Net.NetworkCredential(Login_Mail, PassWord_mail)
            SmtpMail.Port = port_mail

            newMsg.IsBodyHtml = False
            ' Send is synchronous and blocks the caller until the server accepts the message or
            ' fails. The credentials and port come from form fields that must already be set.
            SmtpMail.Send(newMsg)
            MessageBox.Show("Your email has been successfully sent!", "Email Send Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Using

        Catch ex As Exception
            ' Any failure, from parsing an address to authentication, ends here and is only
            ' reported, never rethrown.
            MessageBox.Show("The following problem occurred when attempting to send your email: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
