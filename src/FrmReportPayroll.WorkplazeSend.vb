' Records and deletes send rounds for the two payroll reports named in the Select Case blocks,
' keyed by report ID, year, two-digit month, two-digit period and company. Saving checks that the
' next round number is unused, inserts it in a transaction, logs it and then calls Num. Deleting
' finds the configured report row and refuses when that round has an ERR row still under review or
' a FINAL row. Otherwise it deletes the SND row, removes the file it points to over FTP and resets
' lblNum to the highest remaining round. Save takes the month from txtMonth and delete takes it
' from the Thai month name, so both must produce the same "01" to "12" text for rows to match.
' Option Compare Text makes the string tests here, including Select Case, text comparisons rather
' than binary ones.
Option Compare Text
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports Janus.Windows.GridEX
Imports NETXP.Controls
Imports System.Data.OleDb
Imports Tiger
Imports System.Math
Imports Janus.Windows.CalendarCombo
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public Sub SaveTMP_PayrollWorkplaze()
        Try
            ' Clearing first keeps rows from an earlier lookup out of the count below. The empty
            ' catch covers the first call, before GetDataset has created the chkNum table.
            dsName2.Tables("chkNum").Clear()
        Catch ex As Exception

        End Try

        ' lblNum holds the latest round, so "2" checks round 3, and an empty label gives Val("") =
        ' 0 and round 1. The period is padded, so "1" becomes "01", the form the insert stores.
        sql2 = "select * from TMP_PayrollWorkplaze where WP_NumSend = " & Val(lblNum.Text & "") + 1 & " and RPT_ID =" & txtRPT_ID & " and WP_Status = 'SND' and WP_Year ='" & chkY & "' and WP_Month='" & txtMonth & "' and WP_Period ='" & SqlLiteralText(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "' and WP_Company = " & ModulClass.CompanyID
        daName2.GetDataset(dsName2, sql2, "chkNum")
        ' A new row is written only when the next round is unused. An existing SND row for it
        ' leads to the duplicate message in the Else branch.
        If dsName2.Tables("chkNum").Rows.Count = 0 Then
            Try

                'Save
                ModulClass.cExecute = New connExecute("")
                ModulClass.cExecute.BeginTransaction()
                ' With ? placeholders the values bind by position, so the sqlParameter_Value calls
                ' below must keep the order of the column list.
                ModulClass.cmdsqlStr = " Insert into TMP_PayrollWorkplaze (RPT_ID,Send_Date,RPT_PathAttach,WP_Year,WP_Month,WP_Period,WP_NumSend,WP_Company,WP_UserSend,WP_Status) values(?,?,?,?,?,?,?,?,?,?)  "

                ModulClass.cExecute.sqlStr = ModulClass.cmdsqlStr
                ModulClass.cExecute.cmdConnection()
                ModulClass.cExecute.Transaction()

                ModulClass.cExecute.sqlParameter_Value("@P1", "NM", Trim(txtRPT_ID & ""))
                ModulClass.cExecute.sqlParameter_Value("@P2", "D", Date.Now)
                ModulClass.cExecute.sqlParameter_Value("@P3", "NV", Trim(SPath & ""))
                ModulClass.cExecute.sqlParameter_Value("@P4", "NV", Trim(chkY & ""))
                ModulClass.cExecute.sqlParameter_Value("@P5", "NV", Trim(txtMonth & ""))
                ModulClass.cExecute.sqlParameter_Value("@P6", "NV", Trim(ccmPeriod.Text).PadLeft(2, "0") & "")
                ' This is the same round number the duplicate check used, so the row written is
                ' the one that check found missing.
                ModulClass.cExecute.sqlParameter_Value("@P7", "NM", Val(lblNum.Text & "") + 1)
                ModulClass.cExecute.sqlParameter_Value("@P8", "NM", CompanyID)
                ModulClass.cExecute.sqlParameter_Value("@P9", "NV", UserID)
                ' New rows start as SND. The delete handler removes only SND rows and refuses when
                ' the same round has an ERR or FINAL row.
                ModulClass.cExecute.sqlParameter_Value("@P10", "NV", "SND")
                ModulClass.cExecute.ExecuteNonQuery("")

                ' The log entry and the success message are reached only after the commit
                ' succeeds.
                ModulClass.cExecute.Commit()
                Select Case rpt_Name
                    Case "รายงานกองทุนสำรองเลี้ยงชีพ"

                        ' The log text joins year, month and the unpadded period text with no
                        ' separators, then adds an underscore and the new round.
                        SaveLogFile("", 0, "ส่งออก รายงานกองทุนสำรองเลี้ยงชีพ วางบน Ftp ปีเดือนงวด_ครั้งที่ : " & chkY & txtMonth & ccmPeriod.Text & "_" & (Val(lblNum.Text & "") + 1), "", "", "รายงานกองทุนสำรองเลี้ยงชีพ")
                    Case "รายงานการจ่ายเงินเดือนสร้างเอง"
                        SaveLogFile("", 0, "ส่งออก รายงานการจ่ายเงินเดือนสร้างเอง วางบน Ftp ปีเดือนงวด_ครั้งที่ : " & chkY & txtMonth & ccmPeriod.Text & "_" & (Val(lblNum.Text & "") + 1), "", "", "รายงานการจ่ายเงินเดือนสร้างเอง")
                End Select
                MessageBox.Show("ส่งออกเรียบร้อยแล้ว ตรวจสอบข้อมูลได้ตาม Path ที่ตั้งค่าไว้", Module1.Tmsg.ผลการทำงาน, MessageBoxButtons.OK,
                 MessageBoxIcon.Information)


            Catch ex As Exception
                ' Rollback is wrapped so that a second failure does not replace the original error
                ' shown next.
                Try
                    ModulClass.cExecute.Rollback()
                Catch
                End Try
                MessageBox.Show(ex.Message, "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
            ' Num runs after both a successful and a failed insert, but not when the duplicate
            ' check blocks the save.
            Num()
        Else
            MessageBox.Show("ไม่สามารถส่งออกได้ เนื่องจากมีประวัติการส่งออกในปีเดือนงวด นี้แล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Dim sql As String
        ' The required selections are checked in the order month, period, year. Only the first
        ' missing one is reported, in Thai or English depending on _TorE.
        If mccMonth.Text = "" Then
            If _TorE = "T" Then
                MessageBox.Show("กรุณาเลือก เดือน", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Please select a month", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Exit Sub
        ElseIf ccmPeriod.Text = "" Then
            If _TorE = "T" Then
                MessageBox.Show("กรุณาเลือก งวด", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Please select a Period", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


            Exit Sub
        ElseIf ccmYear.Text = "" Then
            If _TorE = "T" Then
                MessageBox.Show("กรุณาเลือก ปี", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Please select a year", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Exit Sub
        End If
        Try


            Dim TMM As String
            Dim TrptId As Integer
            Dim TrptCode As String
            Dim TrptPath As String

            Try
                ds_wp.Tables("chkStatusSend").Clear()
            Catch ex As Exception

            End Try


            ' Each report name maps to one report code. For any other name, no query runs here.
            Select Case rpt_Name
                Case "รายงานกองทุนสำรองเลี้ยงชีพ"
                    sql = "select * from TMP_RptWorkplaze where RPT_StatusSend = 1 and  rpt_code = 'PVF' "
                    da_wp.GetDataset(ds_wp, sql, "chkStatusSend")
                Case "รายงานการจ่ายเงินเดือนสร้างเอง"
                    sql = "select * from TMP_RptWorkplaze where RPT_StatusSend = 1 and  rpt_code = 'Salary' "
                    da_wp.GetDataset(ds_wp, sql, "chkStatusSend")
            End Select

            ' Only the first configured row with RPT_StatusSend = 1 is used. Its ID scopes every
            ' lookup and the delete below.
            If Not ds_wp.Tables("chkStatusSend").Rows.Count = 0 Then
                GroupBox13.Visible = True
                TrptId = Val(ds_wp.Tables("chkStatusSend").Rows(0).Item("RPT_ID") & "")
                TrptCode = Trim(ds_wp.Tables("chkStatusSend").Rows(0).Item("RPT_Code") & "")
                TrptPath = Trim(ds_wp.Tables("chkStatusSend").Rows(0).Item("RPT_PathAttach") & "")

                ' Converts the Thai month name into the two-digit text stored in WP_Month, e.g.
                ' the name for March gives "03". A name outside the list leaves TMM unset.
                Select Case mccMonth.Text
                    Case "มกราคม"
                        TMM = "01"
                    Case "กุมภาพันธ์"
                        TMM = "02"
                    Case "มีนาคม"
                        TMM = "03"
                    Case "เมษายน"
                        TMM = "04"
                    Case "พฤษภาคม"
                        TMM = "05"
                    Case "มิถุนายน"
                        TMM = "06"
                    Case "กรกฏาคม"
                        TMM = "07"
                    Case "สิงหาคม"
                        TMM = "08"
                    Case "กันยายน"
                        TMM = "09"
                    Case "ตุลาคม"
                        TMM = "10"
                    Case "พฤศจิกายน"
                        TMM = "11"
                    Case "ธันวาคม"
                        TMM = "12"
                End Select

                ' The round to delete comes from lblNum, so it must hold a value before the
                ' confirmation is asked.
                If lblNum.Text = "" Then
                    If _TorE = "T" Then
                        MessageBox.Show("กรุณาเลือก ครั้งที่", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Please select a year", "Warnings", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    Exit Sub
                End If


                If MessageBox.Show("ต้องการลบข้อมูลใช่ หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                Dim chk As String
                Try
                    dsName2.Tables("chkOpenErorStatus").Clear()
                Catch ex As Exception

                End Try

                ' An ERR row whose OpenErorStatus is still 0 blocks deletion until that document
                ' is reopened from the review screen.
                sql = "select * from TMP_PayrollWorkplaze where WP_NumSend = " & Val(lblNum.Text) & " and RPT_ID =" & TrptId & " and WP_Status = 'ERR' and WP_Year ='" & chkY & "' and WP_Month='" & TMM & "' and WP_Period ='" & SqlLiteralText(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "' and WP_Company = " & ModulClass.CompanyID & " and  OpenErorStatus = 0"
                daName2.GetDataset(dsName2, sql, "chkOpenErorStatus")
                If Not dsName2.Tables("chkOpenErorStatus").Rows.Count = 0 Then

                    Select Case rpt_Name
                        Case "รายงานกองทุนสำรองเลี้ยงชีพ"
                            MessageBox.Show("ไม่อนุญาตให้ลบเอกสารกองทุนสำรองเลี้ยงชีพ เนื่องจากเอกสาร กองทุนสำรองเลี้ยงชีพ มีการส่งให้ตรวจสอบจาก Owner กรุณากด เปิดเอกสารที่หน้าจอแจ้งตรวจสอบเอกสาร", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        Case "รายงานการจ่ายเงินเดือนสร้างเอง"
                            MessageBox.Show("ไม่อนุญาตให้ลบเอกสารการจ่ายเงินเดือนสร้างเอง เนื่องจากเอกสาร การจ่ายเงินเดือนสร้างเอง มีการส่งให้ตรวจสอบจาก Owner กรุณากด เปิดเอกสารที่หน้าจอแจ้งตรวจสอบเอกสาร", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                    End Select

                End If

                Try
                    ds_wp.Tables("chkDelFINAL").Clear()
                Catch ex As Exception

                End Try

                ' If the same round already has an approved FINAL row, deletion is refused
                ' entirely.
                sql = "select * from TMP_PayrollWorkplaze where WP_NumSend = " & Val(lblNum.Text & "") & " and RPT_ID =" & TrptId & " and WP_Status = 'FINAL' and WP_Year ='" & chkY & "' and WP_Month='" & TMM & "' and WP_Period ='" & SqlLiteralText(Trim(ccmPeriod.Text.PadLeft(2, "0"))) & "'  and WP_Company = " & CompanyID
                da_wp.GetDataset(ds_wp, sql, "chkDelFINAL")
                If Not ds_wp.Tables("chkDelFINAL").Rows.Count = 0 Then
                    Select Case rpt_Name
                        Case "รายงานกองทุนสำรองเลี้ยงชีพ"
                            MessageBox.Show("ไม่สามารถลบข้อมูลได้ เนื่องจากมีการอนุมัติ เอกสารนำส่งกองทุนสำรองในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Case "รายงานการจ่ายเงินเดือนสร้างเอง"
                            MessageBox.Show("ไม่สามารถลบข้อมูลได้ เนื่องจากมีการอนุมัติ เอกสารการจ่ายเงินเดือนสร้างเองในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select

                    Exit Sub
                Else
                    Try
                        ds_wp.Tables("chkDelSND").Clear()
                    Catch ex As Exception

                    End Try

                    ' The SND row is fetched before the delete because its RPT_PathAttach is
                    ' needed afterwards to find the FTP file.
                    sql = "select * from TMP_PayrollWorkplaze where WP_NumSend = " & Val(lblNum.Text & "") & " and RPT_ID =" & TrptId & " and WP_Status = 'SND' and WP_Year ='" & chkY & "' and WP_Month='" & TMM & "' and WP_Period ='" & SqlLiteralText(Trim(ccmPeriod.Text.PadLeft(2, "0"))) & "'  and WP_Company = " & CompanyID
                    da_wp.GetDataset(ds_wp, sql, "chkDelSND")
                    If Not ds_wp.Tables("chkDelSND").Rows.Count = 0 Then
                        Try
                            'DEL
                            ModulClass.cExecute = New connExecute("")
                            ModulClass.cExecute.BeginTransaction()

                            ' The delete uses the same keys as the lookup, so every SND row for
                            ' that round, report, period and company is removed in one statement.
                            ModulClass.cmdsqlStr = " delete from  TMP_PayrollWorkplaze where WP_NumSend = ? and RPT_ID = ? and WP_Status = 'SND' and WP_Year = ? and WP_Month = ? and WP_Period = ?  and WP_Company = ? "

                            ModulClass.cExecute.sqlStr = ModulClass.cmdsqlStr
                            ModulClass.cExecute.cmdConnection()
                            ModulClass.cExecute.Transaction()

                            ModulClass.cExecute.sqlParameter_Value("@P1", "NM", Val(lblNum.Text & ""))
                            ModulClass.cExecute.sqlParameter_Value("@P2", "NM", TrptId)
                            ModulClass.cExecute.sqlParameter_Value("@P3", "NV", Trim(chkY & ""))
                            ModulClass.cExecute.sqlParameter_Value("@P4", "NV", Trim(TMM & ""))
                            ModulClass.cExecute.sqlParameter_Value("@P5", "NV", Trim(ccmPeriod.Text.PadLeft(2, "0")))
                            ModulClass.cExecute.sqlParameter_Value("@P6", "NM", CompanyID)
                            ModulClass.cExecute.ExecuteNonQuery("")

                            ModulClass.cExecute.Commit()

                        Catch ex As Exception

                            ' After a rollback the handler stops, so the file and label are left
                            ' as they are.
                            ModulClass.cExecute.Rollback()
                            MessageBox.Show(ex.Message, "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End Try

                        'ลบ Ftp
                        chk = ""
                        chk = Trim(ds_wp.Tables("chkDelSND").Rows(0).Item("RPT_PathAttach"))
                        chk = chk.Replace("rptwz/", "")
                        chk = chk.Replace("http://", "ftp://")

                        ' The database delete is already committed at this point. A failed FTP
                        ' delete only shows a message, and the handler still refreshes the round.
                        Try
                            Dim ftpRequest As System.Net.FtpWebRequest = System.Net.WebRequest.Create(chk)
                            ftpRequest.Credentials = New System.Net.NetworkCredential("FTP_USER", "FTP_PASSWORD")
                            ftpRequest.Proxy = Nothing
                            ftpRequest.Method = Net.WebRequestMethods.Ftp.DeleteFile

                            Dim ftpResponse As System.Net.FtpWebResponse = ftpRequest.GetResponse()
                            ftpResponse.Close()
                        Catch ex As Exception
                            MessageBox.Show("ไม่มีไฟล์ใน Ftp", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        End Try

                        Try
                            ds_wp.Tables("Num").Clear()
                        Catch ex As Exception

                        End Try

                        ' If no SND rows remain, MAX returns NULL, which & "" turns into "" and
                        ' Val turns into 0. The label then shows "0", so the next save uses round
                        ' 1.
                        sql = "select  max (WP_NumSend) as Num from TMP_PayrollWorkplaze where RPT_ID =" & TrptId & " and WP_Status = 'SND' and WP_Year ='" & chkY & "' and WP_Month='" & TMM & "' and WP_Period ='" & SqlLiteralText(Trim(ccmPeriod.Text.PadLeft(2, "0"))) & "'  and WP_Company = " & CompanyID
                        da_wp.GetDataset(ds_wp, sql, "Num")
                        lblNum.Text = Val(ds_wp.Tables("Num").Rows(0).Item("Num") & "")

                        Dim ttx As String
                        ' The log text uses the form-level TYY, Me.TMM, TPP and chkvan, not the
                        ' local TMM computed above.
                        ttx = " ประจำปี " & TYY & " เดือน " & Me.TMM & " งวด " & TPP & " เงื่อนไข " & chkvan


                        Select Case rpt_Name
                            Case "รายงานกองทุนสำรองเลี้ยงชีพ"
                                SaveLogFile("-", 0, "เรียก รายงานนำส่งกองทุนสำรอง", "-", "-", ttx)
                            Case "รายงานการจ่ายเงินเดือนสร้างเอง"
                                SaveLogFile("-", 0, "เรียก รายงานการจ่ายเงินเดือนสร้างเอง", "-", "-", ttx)
                        End Select


                        MessageBox.Show("ลบข้อมูลสำเร็จ", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.None)
                    Else
                        MessageBox.Show("ไม่มีประวัติการส่งออก กรุณาเลือก ปี/เดือน/งวด ใหม่ ?", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.None)
                    End If

                    ' The handler ends after the SND branch whether or not a row was found.
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            ' Failed lookups and other errors outside the inner blocks are reported here as a
            ' plain message.
            MessageBox.Show(ex.Message, "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' btnDel_Click shows GroupBox13 when it finds a configured report row, and double-clicking the
    ''' group box reveals the delete button.
    ''' </summary>
    Private Sub GroupBox13_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox13.DoubleClick
        btnDel.Visible = True

    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        ' This hides only the group box and leaves btnDel's visibility unchanged.
        GroupBox13.Visible = False
    End Sub


    Private Sub getdata_fee()
        ' Looks up the fee for the selected year and two-digit month (a month value of 3 gives
        ' "03") within the current company.
        ModulClass.sqlStr = "select * from PRM_SetFee where PayYear =  '" & ccmYear.Value.Year & "' and Paymonth = '" & (Trim(mccMonth.Value)).PadLeft(2, "0") & "' and ID_Company=" & ModulClass.CompanyID
        Try
            ds.Tables("PRM_SetFee").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, ModulClass.sqlStr, "PRM_SetFee")

        If ds.Tables("PRM_SetFee").Rows.Count <> 0 Then      'ตรวจสอบรายการที่พบโดยนับจำนวณ Row ของ Table ถ้าไม่เท่า 0 
            ' Only the first matching row's fee is used. The box is disabled in both branches, so
            ' the fee cannot be typed in.
            txtFee.Text = ds.Tables("PRM_SetFee").Rows(0).Item("fee")
            txtFee.Enabled = False

        Else
            ' With no fee row for the month, the fee becomes 0 and the user is asked to set it up.
            txtFee.Text = 0
            txtFee.Enabled = False
            MsgBox("กรุณาตั้งค่าธรรมเนียมให้เรียบร้อย")

        End If
    End Sub

    ''' <summary>
    ''' Acts only for one customer setting. It picks the detail or summary allocation layout by
    ''' report name and fills numbered formula slots, whose indexes must match what those report
    ''' files read.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Module1.ChkCust = "quadatia" Then
            Me.cry1.Formulas(1) = "TXT_ReportName = 'DAILY / MONTHLY STAFF FOR THE DATE OF'"
            Me.cry1.Formulas(2) = "TXT_Company = 'TG'"

            If rpt_Name = "รายงาน Salary Allocation แบบรายละเอียด" Then
                Me.cry1.ReportFileName = System.Windows.Forms.Application.StartupPath & "\ReportPayroll\AllocateID_Quadatia.rpt"
            Else
                Me.cry1.ReportFileName = System.Windows.Forms.Application.StartupPath & "\ReportPayroll\AllocateSum_Quadatia.rpt"
            End If

            Me.cry1.Formulas(124) = "Lang = '" & ModulClass.Lang & "'"
            Me.cry1.Formulas(200) = "TigerNo =  '1'"
            Me.cry1.Formulas(201) = "ISONo =  '2' "

            ' The report query comes from GetQuery with the report name and the current Wh filter.
            ' Action = 1 then runs the report with these settings.
            Me.cry1.SQLQuery = GetQuery(rpt_Name, Wh)

            Me.cry1.Action = 1
        End If

    End Sub

End Class
