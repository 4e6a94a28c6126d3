' Records and reverses the FTP export of a payroll tax report (the 1-10 or ภงด. 1 report) in
' TMP_PayrollWorkplaze, where each row is keyed by report ID, year, month, two-digit period, send
' number and company. SaveTMP_PayrollWorkplaze adds an 'SND' row for the next send number, which
' is lblNum plus one, unless one already exists. btnDel_Click deletes the 'SND' row for the
' current lblNum, then deletes the exported file from FTP. It refuses while an 'ERR' row with
' OpenErorStatus 0 or a 'FINAL' row exists for that send. Option Compare Text makes every string
' comparison here case-insensitive, including the Select Case checks on rpt_Name.
Option Compare Text

Imports System.Net.Mail
Imports System.IO
Imports System.Net
Imports System.Data
Imports System.Windows.Forms.ToolStripButton

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Enabled state is set from ckEnable each time the email configuration dialog closes.
    ''' </summary>
    Friend WithEvents btnSendMail As System.Windows.Forms.Button
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Becomes visible when GroupBox13 is double-clicked.
    ''' </summary>
    Friend WithEvents btnDel As System.Windows.Forms.Button

    Public Sub SaveTMP_PayrollWorkplaze()

        Try
            dsName2.Tables("chkNum").Clear()
        Catch ex As Exception
        End Try
        ' Checks whether an 'SND' row already exists for the next send number. With lblNum "3" it
        ' looks for WP_NumSend 4, and an empty label gives Val("") = 0, so it looks for 1. The
        ' period is padded to two digits, so "1" is compared as "01". Text values have single
        ' quotes doubled, while txtRPT_ID and CompanyID go in unquoted as numbers.
        sql2 = "select * from TMP_PayrollWorkplaze where WP_NumSend = " & Val("" & lblNum.Text) + 1 & " and RPT_ID =" & txtRPT_ID & _
     " and WP_Status = 'SND' and WP_Year ='" & Replace(chkY, "'", "''") & "' and WP_Month='" & Replace(txtMonth, "'", "''") & "' and WP_Period ='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & _
        "' and WP_Company = " & CompanyID

        daName2.GetDataset(dsName2, sql2, "chkNum")

        ' Inserts only when no 'SND' row matches, so each send number is recorded once per report,
        ' year, month, period and company.
        If dsName2.Tables("chkNum").Rows.Count = 0 Then
            ' An error anywhere in this block, including in the insert, is rolled back and shown.
            ' Num() still runs afterwards.
            Try  'จะรับผิดชอบคำสั่งต่อไปนี้ ถ้าเกิดให้ตัวไหนผิตพลาดมันจะ ไปทำ Catch  บรรทัดสุดท้ายของคำสั่ง
                cExecute = New connExecute()
                cExecute.BeginTransaction()
                ' The ten ? placeholders are filled in the same order as the ten
                ' sqlParameter_Value calls below.
                cmdsqlStr = " Insert into TMP_PayrollWorkplaze (RPT_ID,Send_Date,RPT_PathAttach,WP_Year,WP_Month,WP_Period,WP_NumSend,WP_Company,WP_UserSend,WP_Status) values(?,?,?,?,?,?,?,?,?,?)  "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()

                cExecute.sqlParameter_Value("@P1", "NM", Trim("" & txtRPT_ID & ""))
                cExecute.sqlParameter_Value("@P2", "D", Date.Now)
                cExecute.sqlParameter_Value("@P3", "NV", Trim("" & SPath & ""))
                cExecute.sqlParameter_Value("@P4", "NV", Trim("" & chkY & ""))
                cExecute.sqlParameter_Value("@P5", "NV", Trim("" & txtMonth & ""))
                cExecute.sqlParameter_Value("@P6", "NV", Trim(ccmPeriod.Text).PadLeft(2, "0") & "")
                ' Uses the same lblNum + 1 as the duplicate check above, so the inserted row is
                ' the one that check looked for.
                cExecute.sqlParameter_Value("@P7", "NM", Val("" & lblNum.Text) + 1)
                cExecute.sqlParameter_Value("@P8", "NM", CompanyID)
                cExecute.sqlParameter_Value("@P9", "NV", UserID)
                cExecute.sqlParameter_Value("@P10", "NV", "SND")
                cExecute.ExecuteNonQuery()
                cExecute.Commit()


                ' Only these two report names get a log entry. Any other name is still inserted
                ' and still shows the success message.
                Select Case rpt_Name
                    Case "รายงานสปส.1-10"
                        SaveLogFile("", 0, "ส่งออก 1-10 วางบน Ftp ปีเดือนงวด_ครั้งที่ : " & chkY & txtMonth & ccmPeriod.Text & "_" & (Val("" & lblNum.Text) + 1) & "", , , "รายงานนำส่งประกันสังคม สปส.1-10")
                    Case "รายงานภงด. 1"
                        SaveLogFile("", 0, "ส่งออก ภงด.1 วางบน Ftp ปีเดือนงวด_ครั้งที่ : " & chkY & txtMonth & ccmPeriod.Text & "_" & (Val("" & lblNum.Text) + 1) & "", , , "รายงานนำส่ง ภงด.1")
                End Select
                MessageBox.Show("ส่งออกเรียบร้อยแล้ว ตรวจสอบข้อมูลได้ตาม Path ที่ตั้งค่าไว้", Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' A failing rollback is ignored so that the original error message is still shown.
                Try
                    cExecute.Rollback()
                Catch
                End Try
                MessageBox.Show(ex.Message, "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            Num()

        Else
            ' A row for this send number already exists, so nothing is inserted and Num() is not
            ' called.
            MessageBox.Show("ไม่สามารถส่งออกได้ เนื่องจากมีประวัติการส่งออกในปีเดือนงวด นี้แล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End If

    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click

        ' An empty lblNum means no latest document has been loaded yet, and every later query
        ' needs its send number.
        If lblNum.Text = "" Then
            MessageBox.Show("กรุณากดปุ่ม ภาพก่อนพิมพ์  เพื่อหาข้อมูลเอกสารล่าสุด!!!", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Month, period and year are checked in that order. Lang "T" gives the Thai message and
        ' any other value gives the English one.
        If mccMonth.Text = "" Then
            If Lang = "T" Then
                MessageBox.Show("กรุณาเลือก เดือน", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Please select a month", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        If ccmPeriod.Text = "" Then
            If Lang = "T" Then
                MessageBox.Show("กรุณาเลือก งวด", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Please select a Period", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        If ccmYear.Text = "" Then
            If Lang = "T" Then
                MessageBox.Show("กรุณาเลือก ปี", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Please select a year", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If

        If lblNum.Text = "" Then
            If Lang = "T" Then
                MessageBox.Show("กรุณาเลือก ครั้งที่", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Please select a year", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        If MessageBox.Show("ต้องการลบข้อมูลใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        Try
            dsName2.Tables("chkOpenErorStatus").Clear()
        Catch ex As Exception
        End Try
        ' Looks for 'ERR' rows for this send whose OpenErorStatus is still 0.
        sql2 = "select * from TMP_PayrollWorkplaze where WP_NumSend = " & Val(lblNum.Text) & " and RPT_ID =" & txtRPT_ID & _
         " and WP_Status = 'ERR' and WP_Year ='" & Replace(chkY, "'", "''") & "' and WP_Month='" & Replace(txtMonth, "'", "''") & "' and WP_Period ='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & _
        "' and WP_Company = " & CompanyID & " and  OpenErorStatus = 0"

        daName2.GetDataset(dsName2, sql2, "chkOpenErorStatus")

        ' Such rows block deletion only for the two known report names. For any other rpt_Name the
        ' Select matches nothing and the code goes on.
        If dsName2.Tables("chkOpenErorStatus").Rows.Count <> 0 Then

            Select Case rpt_Name
                Case "รายงานสปส.1-10"
                    MessageBox.Show("ไม่อนุญาตให้ลบเอกสาร 1-10 เนื่องจากเอกสาร 1-10 มีการส่งให้ตรวจสอบจาก Owner กรุณากด เปิดเอกสารที่หน้าจอแจ้งตรวจสอบเอกสาร", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Case "รายงานภงด. 1"
                    MessageBox.Show("ไม่อนุญาตให้ลบเอกสาร ภงด. 1 เนื่องจากเอกสาร ภงด. 1 มีการส่งให้ตรวจสอบจาก Owner กรุณากด เปิดเอกสารที่หน้าจอแจ้งตรวจสอบเอกสาร", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
            End Select

        End If

        getMonth()

        Try
            dsName2.Tables("chkDelFINAL").Clear()
        Catch ex As Exception
        End Try
        ' Any 'FINAL' row for this send blocks deletion.
        sql2 = "select * from TMP_PayrollWorkplaze where WP_NumSend = " & Val(lblNum.Text) & " and RPT_ID =" & txtRPT_ID & _
         " and WP_Status = 'FINAL' and WP_Year ='" & Replace(chkY, "'", "''") & "' and WP_Month='" & Replace(txtMonth, "'", "''") & "' and WP_Period ='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & _
        "'  and WP_Company = " & CompanyID & ""

        daName2.GetDataset(dsName2, sql2, "chkDelFINAL")

        ' Rows.Count is used as a Boolean, so any nonzero count counts as True.
        If dsName2.Tables("chkDelFINAL").Rows.Count Then
            Select Case rpt_Name
                Case "รายงานสปส.1-10"
                    MessageBox.Show("ไม่สามารถลบข้อมูลได้ เนื่องจากมีการอนุมัติเอกสาร 1-10 ในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case "รายงานภงด. 1"
                    MessageBox.Show("ไม่สามารถลบข้อมูลได้ เนื่องจากมีการอนุมัติเอกสาร ภงด. 1 ในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Select
            Exit Sub
        End If

        Try
            dsName2.Tables("chkDelSND").Clear()
        Catch ex As Exception
        End Try
        sql2 = "select * from TMP_PayrollWorkplaze where WP_NumSend = " & Val(lblNum.Text) & " and RPT_ID =" & txtRPT_ID & _
         " and WP_Status = 'SND' and WP_Year ='" & Replace(chkY, "'", "''") & "' and WP_Month='" & Replace(txtMonth, "'", "''") & "' and WP_Period ='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & _
        "' and WP_Company = " & CompanyID & ""

        daName2.GetDataset(dsName2, sql2, "chkDelSND")

        ' Deletion goes ahead only when an 'SND' row exists for the send number shown in lblNum.
        If dsName2.Tables("chkDelSND").Rows.Count Then

            Try  'จะรับผิดชอบคำสั่งต่อไปนี้ ถ้าเกิดให้ตัวไหนผิตพลาดมันจะ ไปทำ Catch  บรรทัดสุดท้ายของคำสั่ง
                cExecute = New connExecute()
                cExecute.BeginTransaction()
                ' Uses the same filter as the 'SND' query above, so every matching 'SND' row is
                ' removed in one transaction.
                cmdsqlStr = " delete from  TMP_PayrollWorkplaze where WP_NumSend = " & Val(lblNum.Text) & " and RPT_ID =" & txtRPT_ID & _
                " and WP_Status = 'SND' and WP_Year ='" & Replace(chkY, "'", "''") & "' and WP_Month='" & Replace(txtMonth, "'", "''") & "' and WP_Period ='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & _
                "' and WP_Company = " & CompanyID & ""
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery()
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
                MessageBox.Show(ex.Message, "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            Dim a As String = ""
            ' The path comes from the first row of chkDelSND. That dataset was filled before the
            ' delete, so the path can still be read after the database row is gone.
            a = Trim(dsName2.Tables("chkDelSND").Rows(0).Item("RPT_PathAttach"))
            a = a.Replace("rptwz/", "")
            a = a.Replace("http://", "ftp://")

            ' The database delete has already been committed at this point. If the FTP delete
            ' fails, the message is shown and the method returns without a log entry and without
            ' calling Num().
            Try
                Dim request As FtpWebRequest = WebRequest.Create(a)
                request.Credentials = New NetworkCredential("FTP_USER", "FTP_PASSWORD")
                ' Setting Proxy to Nothing sends the FTP request directly, without any default
                ' proxy.
                request.Proxy = Nothing
                request.Method = WebRequestMethods.Ftp.DeleteFile
                Dim response As FtpWebResponse = request.GetResponse()
                response.Close()

            Catch ex As Exception
                MessageBox.Show("ไม่มีไฟล์ใน Ftp", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' The log entry uses lblNum as it stands, the send number that was just deleted, not
            ' lblNum + 1 as on export.
            Select Case rpt_Name
                Case "รายงานสปส.1-10"
                    SaveLogFile("", 0, "ลบไฟล์ 1-10_Ftp ปีเดือนงวด_ครั้งที่ : " & chkY & txtMonth & ccmPeriod.Text & "_" & lblNum.Text & "", , , "รายงานนำส่งประกันสังคม สปส.1-10")
                Case "รายงานภงด. 1"
                    SaveLogFile("", 0, "ลบไฟล์ ภงด.1_Ftp ปีเดือนงวด_ครั้งที่ : " & chkY & txtMonth & ccmPeriod.Text & "_" & (lblNum.Text) & "", , , "รายงานนำส่ง ภงด.1")
            End Select
            MessageBox.Show("ลบข้อมูลสำเร็จ", "ผลการทำงาน", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Num() is reached only after both the database delete and the FTP delete succeed.
            Num()
        Else
            ' No 'SND' row matches the chosen year, month, period and send number, so nothing is
            ' deleted.
            MessageBox.Show("ไม่มีประวัติการส่งออก กรุณาเลือก ปี/เดือน/งวด ใหม่ ?", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.None)
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking the group box is the only place in this code that makes btnDel visible.
    ''' </summary>
    Private Sub GroupBox13_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox13.DoubleClick
        btnDel.Visible = True
    End Sub

    ''' <summary>
    ''' Hides the whole group box, including btnDel if it was made visible.
    ''' </summary>
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        GroupBox13.Visible = False
    End Sub

    Private Sub btnEmailConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEmailConfig.Click
        ' The dialog is shown modally with formConfigM set to "Tawi". btnSendMail is updated from
        ' ckEnable only after the dialog closes.
        Dim f As New frmConfigEmail
        f.formConfigM = "Tawi"
        f.ShowDialog()
        btnSendMail.Enabled = ckEnable
    End Sub

End Class
