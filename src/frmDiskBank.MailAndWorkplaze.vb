' Sends a fixed notification email to each row of the SendMail_Person table from a background
' worker, and loads bank, company and report settings for the form from the database. SendMails
' walks the rows, reporting progress through BackgroundWorker1 and passing per-row results to
' AddListBox and AddLabel, which move the UI update onto the form's thread. The lookup methods
' each clear a named DataTable in a form-level DataSet, refill it with a SQL query and copy values
' into fields or controls. GetTMP_RptWorkplaze must run before Num and getTMP_PayrollWorkplaze,
' because both filter on the txtRPT_ID it sets. Option Compare Text makes every string = and
' Select Case comparison here case-insensitive.
Option Compare Text
Imports System.Net.Mail
Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAccsouce As System.Windows.Forms.TextBox
    Friend WithEvents lblNum As System.Windows.Forms.Label

    ''' <summary>
    ''' Adapter and DataSet used only by getbankSouce for the source-account lookup.
    ''' </summary>
    Dim daa As New Mydata(adoConn)

    Dim dsa As New DataSet

    ''' <summary>
    ''' Delegates passed to Invoke by AddListBox and AddListBox2 when they are called off the UI
    ''' thread.
    ''' </summary>
    Dim f As Func(Of String, Object)
    Dim f2 As Func(Of String, Object)

#Region "Function for thread"

    ''' <summary>
    ''' Mails every row of ds.Tables("SendMail_Person") one at a time and returns 0 after the last
    ''' row. A timeout ends the run early, so later rows get no mail. Any other send error marks
    ''' only that row as failed and the loop goes on.
    ''' </summary>
    Public Function SendMails(ByVal n As Integer, Optional ByVal e As System.ComponentModel.DoWorkEventArgs = Nothing) As Long
        ' Counts successful sends so far. It starts at 1, drops by 1 on a failed row and rises by
        ' 1 after every row, so the label shows the number of successes. Example: success then
        ' failure shows 1, then 1 again.
        Dim ThreadNo As Integer = 1
        Dim StatusSend As String
        Dim lbCount_Int As Integer
        Dim ProgressPercent As Integer


        ' Highest percent reported so far. Progress is only reported when it rises, so each
        ' percent is sent at most once.
        Dim a As Integer = 0
        Dim b As Integer = 0
        For Each dr In ds.Tables("SendMail_Person").Rows
            StatusSend = ""

            lbCount_Int += 1
            Try
                ' Example with 3 rows: 1/3*100 rounds to 33, then 67, then 100. Any exception here
                ' or in ReportProgress sets the percent to 0 and the send still goes ahead.
                ProgressPercent = CInt((CSng(lbCount_Int) / ds.Tables("SendMail_Person").Rows.Count) * 100)
                If (ProgressPercent > a) Then
                    a = ProgressPercent
                    BackgroundWorker1.ReportProgress(ProgressPercent)
                End If
            Catch ex As Exception
                ProgressPercent = 0
            End Try
            ' Appending "" turns DBNull fields into empty strings instead of throwing.
            Dim CheckPh1 As String = dr("personcode") & ""
            Dim maill As String = dr("Email") & ""
            Dim Namee As String = dr("FnameT") & " " & dr("LnameT") & ""

            Dim mailer As System.Text.StringBuilder = New System.Text.StringBuilder()
            mailer.Append("The following email was sent to you from the Send Mail sample application:")
            mailer.Append(ControlChars.NewLine)
            mailer.Append(ControlChars.NewLine)
            mailer.Append("SUBJECT: ")
            mailer.Append(Trim("แจ้ง Slip Online"))
            mailer.Append(ControlChars.NewLine)
            mailer.Append(ControlChars.NewLine)
            mailer.Append("MESSAGE: ")
            mailer.Append(Trim("44"))
            mailer.Append(ControlChars.NewLine)

            Dim MyMailMessage As New MailMessage
            Dim SMTP As New SmtpClient
            Try

                ' The "interface" branch sends without credentials. The other branch logs in with
                ' Login_Mail and PassWord_mail. Apart from that, the two branches build the same
                ' message.
                If ChkCust = "interface" Then
                    ' Code page 874 is used for the body encoding so the non-ASCII body text is
                    ' encoded with it.
                    MyMailMessage.BodyEncoding = System.Text.Encoding.GetEncoding(874)
                    MyMailMessage.IsBodyHtml = False
                    MyMailMessage.To.Add(maill)
                    MyMailMessage.From = New MailAddress(Login_Mail)
                    MyMailMessage.Subject = subJ
                    MyMailMessage.Body = "  เรียน ผู้จัดการ หัวหน้างานและพนักงานทุกท่าน  " & vbNewLine & vbNewLine & "        ฝ่ายทรัพยากรบุคคลขอแจ้งให้ท่านทราบว่า ขณะนี้ท่านสามารถเข้าระบบ Pay Slip Online เพื่อดูข้อมูลเงินเดือนของท่าน " & vbNewLine & vbNewLine & "        หากต้องการสอบถามข้อมูลเพิ่มเติมกรุณาติดต่อฝ่ายทรัพยากรบุคคล  " & vbNewLine & vbNewLine & "  ฝ่ายทรัพยากรบุคคล"
                    SMTP.Host = Host_mail

                    If SSL = 1 Then
                        SMTP.EnableSsl = True
                    Else
                        SMTP.EnableSsl = False
                    End If
                    SMTP.Port = port_mail
                    SMTP.Send(MyMailMessage)

                Else
                    MyMailMessage.BodyEncoding = System.Text.Encoding.GetEncoding(874)
                    MyMailMessage.IsBodyHtml = False
                    MyMailMessage.To.Add(maill)
                    MyMailMessage.From = New MailAddress(Login_Mail)
                    MyMailMessage.Subject = subJ
                    MyMailMessage.Body = "  เรียน ผู้จัดการ หัวหน้างานและพนักงานทุกท่าน  " & vbNewLine & vbNewLine & "        ฝ่ายทรัพยากรบุคคลขอแจ้งให้ท่านทราบว่า ขณะนี้ท่านสามารถเข้าระบบ Pay Slip Online เพื่อดูข้อมูลเงินเดือนของท่าน " & vbNewLine & vbNewLine & "        หากต้องการสอบถามข้อมูลเพิ่มเติมกรุณาติดต่อฝ่ายทรัพยากรบุคคล  " & vbNewLine & vbNewLine & "  ฝ่ายทรัพยากรบุคคล"
                    SMTP.Host = Host_mail

                    If SSL = 1 Then
                        SMTP.EnableSsl = True
                    Else
                        SMTP.EnableSsl = False
                    End If

                    SMTP.Credentials = New System.Net.NetworkCredential(Login_Mail, PassWord_mail)
                    SMTP.Port = port_mail
                    SMTP.Send(MyMailMessage)


                End If


            Catch ex As Exception
                ' A timeout is detected by matching the exact exception message text. A timeout
                ' shows a dialog and leaves the loop; Return False converts to 0 for the Long
                ' result.
                If ex.Message = "The operation has timed out." Then
                    If Lang = "E" Then
                        MessageBox.Show("You check setting email please")
                    Else
                        MessageBox.Show("ระบบผิดพลาดกรุณาตรวจสอบอีกครั้ง")
                        MessageBox.Show(ex.Message)
                    End If

                    Return False
                Else
                    If Lang = "E" Then
                        StatusSend = "( Send to error !! )"
                    Else
                        StatusSend = "( การส่งผิดพลาด !! )"
                    End If
                    ThreadNo -= 1

                End If

            Finally
                ' Message and client are disposed on every path, including the early return on
                ' timeout.
                MyMailMessage.Dispose()
                SMTP.Dispose()
            End Try
            ' Runs after the send attempt, so each row is logged whether or not it failed.
            ' StatusSend stays empty on success.
            AddListBox(CheckPh1 & "  " & Namee & " " & StatusSend & " ")
            AddLabel("รายการที่ส่งทั้งหมด   " & ThreadNo & " คน")

            ThreadNo = ThreadNo + 1
        Next

        Return 0
    End Function

    ''' <summary>
    ''' From a worker thread it forwards the text through delegate f with Invoke. On the UI thread
    ''' it adds it to ListBox1 with a "Thread :" prefix and the current time.
    ''' </summary>
    Public Function AddListBox(ByVal stateInfo As String)
        If Me.InvokeRequired Then
            Me.Invoke(f, New Object() {stateInfo})
        Else
            Me.ListBox1.Items.Add("Thread : " & stateInfo & " time " & Now)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same marshalling pattern as AddListBox, using delegate c, and it replaces Label31's text.
    ''' </summary>
    Public Function AddLabel(ByVal st1 As String)
        If Me.InvokeRequired Then
            Me.Invoke(c, New Object() {st1})
        Else
            Me.Label31.Text = st1

        End If
        Return Nothing
    End Function


    Public Function AddListBox2(ByVal stateInfo2 As String)
        If Me.InvokeRequired Then
            Me.Invoke(f2, New Object() {stateInfo2})
        Else
            Me.ListBox1.Items.Add("End : " & stateInfo2)
        End If
        Return Nothing
    End Function
#End Region

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Panel1.Visible = False

    End Sub

    Private Sub GroupBox3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox3.DoubleClick

    End Sub

    ''' <summary>
    ''' Ticking the box shows the source-bank group and reloads bank names. Unticking only hides it.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            GroupBox10.Visible = True
            GetBankName()
        Else
            GroupBox10.Visible = False
        End If

    End Sub

    Private Sub mccbanknameSouce_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        getbankSouce()
    End Sub

    ''' <summary>
    ''' Fills txtAccsouce only when the selected source bank has exactly one distinct account
    ''' number. Zero or several accounts show a message and blank the box.
    ''' </summary>
    Public Sub getbankSouce()
        Try
            ' The Clear fails if the table does not exist yet, on the first call, and that error
            ' is ignored.
            Me.dsa.Tables("Accsouce").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select distinct AccountNOSouce from PRT_DataPay where BankNameSouceID =" & banknameSouce.Value & " order by AccountNOSouce "
        daa.GetDataset(dsa, sqlStr, "Accsouce")
        If dsa.Tables("Accsouce").Rows.Count = 0 Then

            MsgBox("ไม่พบเลขที่ญชีธนาคารต้นทาง")
            txtAccsouce.Text = ""
        ElseIf dsa.Tables("Accsouce").Rows.Count = 1 Then
            txtAccsouce.Text = dsa.Tables("Accsouce").Rows(0).Item("AccountNOSouce")
        Else
            MsgBox("เลขที่ญชีธนาคารต้นทางมีมากกว่า 1")
            txtAccsouce.Text = ""
        End If
        ' Bank names are reloaded on every outcome, after the account box is set.
        GetBankName()

    End Sub

    ''' <summary>
    ''' Sets mccBankName to the company's configured bank. Rows(0) assumes PR_ConfigCompany has a
    ''' row for CompanyID.
    ''' </summary>
    Public Sub getdefault()
        Try
            Me.ds.Tables("BankNameID").Clear()
        Catch ex As Exception

        End Try
        sql = "select mccBankNameID from PR_ConfigCompany  where ID_Company = " & CompanyID

        da.GetDataset(ds, sql, "BankNameID")
        mccBankName.Value = ds.Tables("BankNameID").Rows(0).Item("mccBankNameID")


    End Sub


    ''' <summary>
    ''' Adapter, DataSet and SQL text shared by getTaxniti and GetCom.
    ''' </summary>
    Dim da1 As New Mydata(adoConn)
    Dim ds1 As New DataSet
    Dim sql1 As String


    ''' <summary>
    ''' Only checks that the company has an EntityID. A missing row or a null value shows an error,
    ''' and nothing else is set.
    ''' </summary>
    Public Sub getTaxniti()
        Try
            Me.ds1.Tables("PR_ConfigCompany").Clear()
        Catch ex As Exception
        End Try

        sql1 = "SELECT EntityID FROM  PR_ConfigCompany WHERE    ID_Company = " & CompanyID
        da1.GetDataset(ds1, sql1, "PR_ConfigCompany")

        If ds1.Tables("PR_ConfigCompany").Rows.Count = 0 OrElse IsDBNull(ds1.Tables("PR_ConfigCompany").Rows(0).Item("EntityID")) Then
            MessageBox.Show("กรุณาตั้งค่า เลขที่นิติบุคคลของบริษัท", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else

        End If

    End Sub

    Dim txtCompany As String
    ''' <summary>
    ''' Sets txtCompany to the trimmed Company_Code and Company_NameE joined with no separator.
    ''' Example: "C01" and "ABC" give "C01ABC". If no company row is found, txtCompany keeps its
    ''' earlier value.
    ''' </summary>
    Public Sub GetCom()
        ' For Company 
        Try
            Me.ds1.Tables("COM_Company").Clear()
        Catch ex As Exception

        End Try

        sql1 = "SELECT * FROM  COM_Company WHERE    ID_Company = " & CompanyID
        da1.GetDataset(ds1, sql1, "COM_Company")

        If ds1.Tables("COM_Company").Rows.Count = 0 Then

        Else
            txtCompany = ""
            txtCompany = Trim(ds1.Tables("COM_Company").Rows(0).Item("Company_Code") & "") + Trim(ds1.Tables("COM_Company").Rows(0).Item("Company_NameE") & "")

        End If


    End Sub

    Dim txtMonth As String
    ''' <summary>
    ''' Maps the month name in cmbMonth to a two-digit string, "01" to "12". Text that matches no
    ''' case leaves txtMonth as it was.
    ''' </summary>
    Public Sub getMonth()

        Select Case cmbMonth.Text
            Case "มกราคม"
                txtMonth = "01"
            Case "กุมภาพันธ์"
                txtMonth = "02"
            Case "มีนาคม"
                txtMonth = "03"
            Case "เมษายน"
                txtMonth = "04"
            Case "พฤษภาคม"
                txtMonth = "05"
            Case "มิถุนายน"
                txtMonth = "06"
            Case "กรกฏาคม"
                txtMonth = "07"
            Case "สิงหาคม"
                txtMonth = "08"
            Case "กันยายน"
                txtMonth = "09"
            Case "ตุลาคม"
                txtMonth = "10"
            Case "พฤศจิกายน"
                txtMonth = "11"
            Case "ธันวาคม"
                txtMonth = "12"

        End Select


    End Sub

    ''' <summary>
    ''' Shared by the TMP_RptWorkplaze and TMP_PayrollWorkplaze lookups. The txtRPT_ fields hold the
    ''' first matching report row for later calls.
    ''' </summary>
    Dim daName2 As New Mydata(adoConn)
    Dim dsName2 As New DataSet
    Dim txtRPT_PathAttach As String
    Dim txtRPT_Code As String
    Dim txtRPT_Spath As String
    Dim txtRPT_ID As Integer

    Dim sql2 As String
    Dim chkRPT_Code As String

    ''' <summary>
    ''' Picks the report row for chkRPT_Code. Banks whose Column4 is SAPH2H use RPT_StatusSend = 1
    ''' and all others use 0. Only the first matching row is read.
    ''' </summary>
    Public Sub GetTMP_RptWorkplaze()

        Try
            Me.dsName2.Tables("TMP_RptWorkplaze").Clear()
        Catch ex As Exception

        End Try
        If mccBankName.DropDownList.GetValue("Column4") & "" = "SAPH2H" Then
            sql2 = "select * from TMP_RptWorkplaze where RPT_StatusSend = 1 and  rpt_code ='" & Replace(Trim(chkRPT_Code & ""), "'", "''") & "'"
        Else
            sql2 = "select * from TMP_RptWorkplaze where RPT_StatusSend = 0 and  rpt_code ='" & Replace(Trim(chkRPT_Code & ""), "'", "''") & "'"
        End If
        daName2.GetDataset(dsName2, sql2, "TMP_RptWorkplaze")

        If dsName2.Tables("TMP_RptWorkplaze").Rows.Count = 0 Then
            MessageBox.Show("กรุณาตั้งค่า Path บน Ftp", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            txtRPT_ID = (Val(dsName2.Tables("TMP_RptWorkplaze").Rows(0).Item("RPT_ID") & ""))
            txtRPT_Code = Trim(dsName2.Tables("TMP_RptWorkplaze").Rows(0).Item("RPT_Code") & "")
            txtRPT_PathAttach = Trim(dsName2.Tables("TMP_RptWorkplaze").Rows(0).Item("RPT_PathAttach") & "")
            txtRPT_Spath = Trim(dsName2.Tables("TMP_RptWorkplaze").Rows(0).Item("RPT_Spath") & "")

            ' The SAPH2H checks only warn. The txtRPT_ fields are already filled from the row, so
            ' they keep those values even when a check fails.
            If mccBankName.DropDownList.GetValue("Column4") = "SAPH2H" Then
                If txtRPT_Code = "" Then
                    MessageBox.Show("กรุณาตั้งค่า รหัสชื่อรายงานนำส่งธนาคาร ใน TMP_RptWorkplaze", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                ElseIf txtRPT_PathAttach = "" Then
                    MessageBox.Show("กรุณาตั้งค่า Path รายงานนำส่งธนาคาร  ใน TMP_RptWorkplaze", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else

                End If
            Else


            End If

        End If


    End Sub
    ''' <summary>
    ''' Same as GetTMP_RptWorkplaze, except it always looks for RPT_StatusSend = 1 whatever bank is
    ''' selected.
    ''' </summary>
    Public Sub GetTMP_RptWorkplaze_O()

        Try
            Me.dsName2.Tables("TMP_RptWorkplaze").Clear()
        Catch ex As Exception

        End Try

        sql2 = "select * from TMP_RptWorkplaze where RPT_StatusSend = 1 and  rpt_code ='" & Replace(Trim(chkRPT_Code & ""), "'", "''") & "'"
        daName2.GetDataset(dsName2, sql2, "TMP_RptWorkplaze")

        If dsName2.Tables("TMP_RptWorkplaze").Rows.Count = 0 Then
            MessageBox.Show("กรุณาตั้งค่า Path บน Ftp", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            txtRPT_ID = (Val(dsName2.Tables("TMP_RptWorkplaze").Rows(0).Item("RPT_ID") & ""))
            txtRPT_Code = Trim(dsName2.Tables("TMP_RptWorkplaze").Rows(0).Item("RPT_Code") & "")
            txtRPT_PathAttach = Trim(dsName2.Tables("TMP_RptWorkplaze").Rows(0).Item("RPT_PathAttach") & "")
            txtRPT_Spath = Trim(dsName2.Tables("TMP_RptWorkplaze").Rows(0).Item("RPT_Spath") & "")

            If mccBankName.DropDownList.GetValue("Column4") = "SAPH2H" Then
                If txtRPT_Code = "" Then
                    MessageBox.Show("กรุณาตั้งค่า รหัสชื่อรายงานนำส่งธนาคาร ใน TMP_RptWorkplaze", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                ElseIf txtRPT_PathAttach = "" Then
                    MessageBox.Show("กรุณาตั้งค่า Path รายงานนำส่งธนาคาร  ใน TMP_RptWorkplaze", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else

                End If
            Else


            End If

        End If

    End Sub

    ''' <summary>
    ''' Refreshes the send count, then refuses the period if a FINAL row already exists. Returning
    ''' there skips the reload, so the TMP_PayrollWorkplaze table keeps whatever an earlier call
    ''' loaded.
    ''' </summary>
    Public Sub getTMP_PayrollWorkplaze()
        lblNum.Text = ""
        Num()
        Try
            Me.dsName2.Tables("chkFINAL").Clear()
        Catch ex As Exception

        End Try

        ' TY, TM and TP are matched against WP_Year, WP_Month and WP_Period, with single quotes
        ' doubled for the SQL literals.
        sql2 = "select * from TMP_PayrollWorkplaze where RPT_ID =" & txtRPT_ID & " and WP_Status = 'FINAL' and WP_Year ='" & Replace(TY & "", "'", "''") & "' and WP_Month='" & Replace(TM & "", "'", "''") & "' and WP_Period ='" & Replace(TP & "", "'", "''") & "' and WP_Company = " & CompanyID
        daName2.GetDataset(dsName2, sql2, "chkFINAL")
        If dsName2.Tables("chkFINAL").Rows.Count <> 0 Then
            MessageBox.Show("ไม่อนุญาตให้ส่งเอกสารที่มีการอนุมัติรายงานนำส่งธนาคาร ในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End If

        Try
            Me.dsName2.Tables("TMP_PayrollWorkplaze").Clear()
        Catch ex As Exception

        End Try
        ' Loads the already-sent (SND) rows for the same report, period and company.
        sql2 = "select * from TMP_PayrollWorkplaze where RPT_ID =" & txtRPT_ID & " and WP_Status = 'SND' and WP_Year ='" & Replace(TY & "", "'", "''") & "' and WP_Month='" & Replace(TM & "", "'", "''") & "' and WP_Period ='" & Replace(TP & "", "'", "''") & "' and WP_Company = " & CompanyID
        daName2.GetDataset(dsName2, sql2, "TMP_PayrollWorkplaze")

    End Sub

    ''' <summary>
    ''' Puts the highest WP_NumSend among SND rows into lblNum. MAX always returns one row. With no
    ''' matches the value is NULL, which becomes "" and then Val gives 0, so Rows(0) is safe here.
    ''' </summary>
    Public Sub Num()
        Try
            Me.dsName2.Tables("Num").Clear()
        Catch ex As Exception

        End Try

        sql2 = "select  max (WP_NumSend) as Num from TMP_PayrollWorkplaze where RPT_ID =" & txtRPT_ID & " and WP_Status = 'SND' and WP_Year ='" & Replace(TY & "", "'", "''") & "' and WP_Month='" & Replace(TM & "", "'", "''") & "' and WP_Period ='" & Replace(TP & "", "'", "''") & "' and WP_Company = " & CompanyID
        daName2.GetDataset(dsName2, sql2, "Num")
        lblNum.Text = Val(dsName2.Tables("Num").Rows(0).Item("Num") & "")

    End Sub
End Class
