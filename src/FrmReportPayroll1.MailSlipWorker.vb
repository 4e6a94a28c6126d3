' Emails each employee in the SendMail_Person table a PDF payroll slip, and keeps the form's list,
' label and progress up to date while it runs on a background worker. For each row, SendMails
' loads a Crystal report chosen by PaperSize and NColumn, filters it to that person and pay
' period, exports it to a temp PDF and sends it over SSL SMTP. UI updates go through the Add*
' helpers, which marshal to the UI thread. Cancel and pause are checked between rows. AddGroup
' seeds level 1 and level 2 rows in PRM_GroupReport when none exist.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Text
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Threading
Imports System.ComponentModel
Imports System.Net.Mail
Imports System.Net
Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Compared against 0 to 3 in SendMails to pick the slip layout; any other value leaves rpt
    ''' with whatever report it last loaded.
    ''' </summary>
    Dim PaperSize As String
    Dim NColumn As Integer
    Public P As String
    ''' <summary>
    ''' Only ever raised, so ReportProgress fires once for each new higher whole percentage.
    ''' </summary>
    Dim highestPercentageReached As Integer
    ''' <summary>
    ''' Holds every temp PDF path exported so far, from splitting File1 on commas.
    ''' </summary>
    Public file_path() As String
    Public File1 As String
    ''' <summary>
    ''' These delegates are run through Me.Invoke by AddListBox, AddListBox2 and AddLabel when those
    ''' are called off the UI thread.
    ''' </summary>
    Dim f As Func(Of String, Object)
    Dim f2 As Func(Of String, Object)
    Dim c As Func(Of String, Object)
    '############## 2013-03-05 ##############

    Public Event RunWorkerCompleted As RunWorkerCompletedEventHandler
    ''' <summary>
    ''' Checks an error first, then cancellation, and shows the success message only when neither
    ''' applies.
    ''' </summary>
    Private Sub backgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If (Not (e.Error) Is Nothing) Then
            MessageBox.Show(e.Error.Message)
        ElseIf e.Cancelled Then
            MessageBox.Show("ยกเลิกการส่ง")
        Else
            MessageBox.Show("สลิปได้ถูกส่งเรียบร้อยแล้ว")
        End If
    End Sub
#Region "background"
    ''' <summary>
    ''' Returns 0 on every path. If the timeout branch exits early, the return value is the default,
    ''' which is also 0. When the caller passes its DoWorkEventArgs, that timeout branch can set
    ''' Cancel on it.
    ''' </summary>
    Public Function SendMails(ByVal n As Integer, Optional ByVal e As System.ComponentModel.DoWorkEventArgs = Nothing) As Long
        Dim xSec As Integer = 1
        Dim Number, ss As Integer
        Number = 0
        Dim MM As String
        Dim ReportFile As String
        Dim intIndex As Integer
        For Each dr In ds.Tables("SendMail_Person").Rows
            Select Case PaperSize
                ' PaperSize is a String, so each Case converts it for comparison; for example "1"
                ' selects the A5 slips.
                Case 0 'A4
                    ModulClass.CkFormSlip = "N1"
                    ' NColumn picks between the plain layout and the F variant. Case 3 loads the
                    ' same file either way.
                    If NColumn = 0 Then 'Slip1
                        ReportFile = Application.StartupPath & "\ReportPayroll\Slip1.rpt"
                        rpt.Load(ReportFile)
                    Else
                        rpt.Load(Application.StartupPath & "\ReportPayroll\Slip1F.rpt")
                    End If
                Case 1 'A5
                    ModulClass.CkFormSlip = "N2"
                    If NColumn = 0 Then
                        rpt.Load(Application.StartupPath & "\ReportPayroll\Slip2.rpt")
                    Else
                        rpt.Load(Application.StartupPath & "\ReportPayroll\Slip2F.rpt")
                    End If
                Case 2 'A6
                    ModulClass.CkFormSlip = "N3"
                    If NColumn = 0 Then
                        rpt.Load(Application.StartupPath & "\ReportPayroll\Slip3.rpt")
                    Else
                        rpt.Load(Application.StartupPath & "\ReportPayroll\Slip3F.rpt")
                    End If
                Case 3
                    ModulClass.CkFormSlip = "SP"
                    If NColumn = 0 Then  'Spec
                        rpt.Load(Application.StartupPath & "\ReportPayroll\SlipSpec.rpt")
                    Else
                        rpt.Load(Application.StartupPath & "\ReportPayroll\SlipSpec.rpt")
                    End If
            End Select

            Number += 1
            ' Percentage of rows done, rounded by CInt. For example, row 3 of 8 gives 37.5, which
            ' rounds to 38.
            intIndex = CInt(CSng(Number) / ds.Tables("SendMail_Person").Rows.Count * 100)
            If intIndex > highestPercentageReached Then
                highestPercentageReached = intIndex
                BackgroundWorker1.ReportProgress(intIndex)
            End If
            Dim Personcode, Tomail, fName As String

            Personcode = dr("personcode") & ""
            Tomail = dr("Email") & ""
            fName = dr("FnameT") & " " & dr("LnameT") & ""
            ' Crystal selection formula that limits the slip to this person and the period in TYY,
            ' TMM and TPP.
            MM = "{pr_configincome.id_company}  = 1" & _
                            " and {pnt_person.personcode}='" & Personcode & "' and {prt_payment.payyear}='" & TYY & "' " & _
                            " and {prt_payment.paymonth}='" & TMM & "'" & _
                            "and {prt_payment.payperiod}='" & TPP & "'"
            rpt.RecordSelectionFormula = MM
            ' A new GUID name gives each row its own temp PDF, so earlier exports are not
            ' overwritten.
            P = System.IO.Path.Combine(System.IO.Path.GetTempPath, System.Guid.NewGuid().ToString() & ".pdf")
            rpt.ExportToDisk(ExportFormatType.PortableDocFormat, P)

            ' This text is built but never assigned to the message, whose body is set to empty
            ' below.
            Dim sBuilder As New System.Text.StringBuilder()
            sBuilder.Append("The following email was sent to you from the Send Mail sample application:")

            sBuilder.Append(ControlChars.NewLine)
            sBuilder.Append(ControlChars.NewLine)
            sBuilder.Append("SUBJECT: ")
            sBuilder.Append(Trim("สลิปเงินเดือน"))

            sBuilder.Append(ControlChars.NewLine)
            sBuilder.Append(ControlChars.NewLine)
            sBuilder.Append("MESSAGE: ")
            sBuilder.Append(Trim("44"))

            sBuilder.Append(ControlChars.NewLine)

            ' Instantiate the MailMessage.
            Try
                Using mMailMessage As New MailMessage(), smtpClient As New System.Net.Mail.SmtpClient()
                ' Set the recepient address of the mail message
                mMailMessage.BodyEncoding = System.Text.Encoding.GetEncoding(874)
                mMailMessage.IsBodyHtml = False
                mMailMessage.[To].Add(Tomail)
                ' Set the sender address of the mail message.
                mMailMessage.From = New MailAddress(Login_Mail)
                ' Set the subject & body of the mail message.
                mMailMessage.Subject = subJ
                mMailMessage.Body = ""
                Dim Data As New Attachment(P)

                mMailMessage.Attachments.Add(Data)
                ' Set the method that is to be used to deliver the message.
                smtpClient.Host = Host_mail
                smtpClient.EnableSsl = True
                smtpClient.Credentials = New System.Net.NetworkCredential(Login_Mail, PassWord_mail)
                smtpClient.Port = port_mail
                ' Send happens inside Using, so the message and client are disposed even if Send
                ' throws.
                smtpClient.Send(mMailMessage)
                End Using

            Catch ex As Exception
                ' A timeout is detected only by this exact message text. It stops the whole run
                ' instead of skipping to the next person.
                If ex.Message = "The operation has timed out." Then
                    ' The English text shows only when Lang is "E"; the Thai message after it
                    ' always shows.
                    If Lang = "E" Then MessageBox.Show("You check setting email please")
                    MessageBox.Show("กรุณาตรวจสอบที่การตั้งค่าเมลอีกครั้ง")
                    If e IsNot Nothing Then e.Cancel = True
                    Exit Function
                End If
                If Lang = "E" Then MessageBox.Show("Your email " & Personcode & " has not successfully sent! You check email again please")
                MessageBox.Show("อีเมลของพนักงานที่มีรหัส  " & Personcode & "  " & fName & " ไม่สามารถส่งได้ กรุณาตรวจสอบอีกเมลอีกครั้ง")
                ' Offsets the increment below so the label counts only successful sends. For
                ' example, ok, fail, ok shows 1, 1, 2.
                xSec = xSec - 1
            End Try

            ' The path is recorded even when sending failed, because this runs after the Try.
            If File1 = "" Then
                File1 = P & ""
            Else
                File1 = File1 & "," & P & ""
            End If
            file_path = Split(File1, ",")
            rpt.Refresh()

            AddListBox(Personcode & "  " & fName & "")
            AddLabel("รายการที่ส่งทั้งหมด   " & xSec & " คน")


            xSec = xSec + 1

            ' Checked only after the current person is finished, so a cancel never interrupts a
            ' send in progress.
            If BackgroundWorker1.CancellationPending Then
                System.Threading.Thread.Sleep(500)
                BackgroundWorker1.ReportProgress(intIndex)
                Exit For
            End If
            ' Pauses while the stop button reads "Continue", repeating the same progress every
            ' second. The loop ends when the text becomes "Pause".
            While btnStop.Text = "Continue"
                Thread.Sleep(1000)
                Me.BackgroundWorker1.ReportProgress(intIndex)
                If btnStop.Text = "Pause" Then Exit While
            End While
        Next
        ' Adds the finishing time to the list after the last row, or after a cancel breaks the
        ' loop.
        AddListBox2(Now())
        SendMails = 0
        Exit Function
    End Function
#End Region

    ''' <summary>
    ''' When called from the worker thread, this re-enters itself on the UI thread through f. It
    ''' returns Nothing because callers ignore the result.
    ''' </summary>
    Public Function AddListBox(ByVal stateInfo As String)
        If Me.InvokeRequired Then
            Me.Invoke(f, New Object() {stateInfo})
        Else
            ListBox1.Items.Add("Thread : " & stateInfo & " time " & Now())
        End If

        Return Nothing
    End Function
    Public Function AddListBox2(ByVal stateInfo2 As String)
        If Me.InvokeRequired Then
            Me.Invoke(f2, New Object() {stateInfo2})
        Else
            ListBox1.Items.Add("End : " & stateInfo2)
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Same marshalling pattern as AddListBox, using c to set Label31.
    ''' </summary>
    Public Function AddLabel(ByVal st1 As String)
        If Me.InvokeRequired Then
            Me.Invoke(c, New Object() {st1})
        Else
            Label31.Text = st1
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Runs only for program types 2 and 3. It makes sure level 1 and level 2 grouping rows exist
    ''' for the current company.
    ''' </summary>
    Public Sub AddGroup()
        If Module_Eco.Ck_TypeProgram_Eco = 2 Or Module_Eco.Ck_TypeProgram_Eco = 3 Then
            Button3.Visible = False
            mcc_GroupReport.Width += 30
            'เช็คถ้าไม่มีข้อมูลให้ขึ้นระดับที่1 ให้ อัตโนมัติ
            Try
                ' Clear fails if the table is not in the dataset yet, and that error is ignored.
                ds_Table.Tables("ckPRM_GroupReport").Clear()
            Catch ex As Exception

            End Try
            ' A level 1 row counts only when Group2 is null or empty.
            sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='1' and isnull(Group2,'')='' and  ID_Company=" & CompanyID
            da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
            ' The empty Then branch means an insert happens only when the query returned no rows.
            If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then
            Else
                Try
                    cExecute = New connExecute("")
                    ' The insert runs in a transaction so that a failure rolls back instead of
                    ' leaving a partial change.
                    cExecute.BeginTransaction()
                    cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3)  Values (" & CompanyID & ",'1','','') "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    cExecute.Rollback()
                End Try
            End If
            'เช็คถ้าไม่มีข้อมูลให้ขึ้นระดับที่2 ให้ อัตโนมัติ
            Try
                ds_Table.Tables("ckPRM_GroupReport").Clear()
            Catch ex As Exception

            End Try
            ' Unlike level 1, any row with Group1 = '2' counts, whatever Group2 holds.
            sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='2' and  ID_Company=" & CompanyID
            da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
            If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then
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
                End Try
            End If
        End If
    End Sub
End Class
