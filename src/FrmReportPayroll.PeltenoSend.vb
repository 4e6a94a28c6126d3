' Builds the payroll report selector and runs the checks that come before a report document is
' sent. GetComboReportAllCom loads report configurations into MccConfigReport. GetCom, getMonth
' and GetTMP_RptPelteno fill the shared fields txtCompany, txtMonth, txtRPT_ID and the report
' paths. getTMP_PayrollPelteno, Num and btnSave_Click then query TMP_PayrollPelteno by report,
' year, month, period and company. They block the send when the period is already FINAL or has an
' open ERR record, and otherwise call GetPDF_New. Option Compare Text makes every string
' comparison and Select Case below case-insensitive, so "pelteno" also passes the customer check.
Option Compare Text

Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reset to False at the start of each GetTMP_RptPelteno call. It becomes True only when a
    ''' TMP_RptPelteno row is found and, for the two report names checked there, code and attach
    ''' path are both non-empty. btnSave_Click stops when it stays False.
    ''' </summary>
    Private rptPeltenoSettingsOk As Boolean = False


    ''' <summary>
    ''' Chooses the ReportType from rpt_Name and Lang, then binds the result to MccConfigReport
    ''' under the table name "MccReport".
    ''' </summary>
    Public Sub GetComboReportAllCom()

        Dim daE As New Mydata(adoConn)
        Dim dsE As New DataSet
        dsE.Clear()

        If Lang = "E" Then


            ' The listed custom payroll report names, plus the literal "PayrollReportNew", select
            ' ReportType 0. Any other report name selects ReportType 1.
            If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสะสม Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Or _
            rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite Or _
            rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน Or rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลา Or _
            rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงาน Or rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงานรายวัน Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสรุปรายเดือน Or _
            rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสรุป Or _
            rpt_Name = Report_Name.รายงานตรวจสอบการปรับเปลี่ยนรายการได้ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Or rpt_Name = Report_Name.รายงานCostCenter Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเรียกรวมงวด Or _
            rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามฝ่าย Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามแผนก Or _
            rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส Or rpt_Name = Report_Name.รายงานJobCost Or rpt_Name = "PayrollReportNew" Then

                ' ReportNameE is aliased as ReportNameT, so the English grid gets its names in the
                ' same column the Thai query uses.
                sqlStr = "Select ReportID , ReportCode ,    ReportNameE as ReportNameT From PRT_ConfigPayrollReport_Allcom  where ReportType = 0   "

            Else

                sqlStr = "Select ReportID , ReportCode ,    ReportNameE as ReportNameT From PRT_ConfigPayrollReport_Allcom  Where ReportType = 1   "

            End If


        Else

            If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสะสม Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Or _
           rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite Or _
           rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน Or rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลา Or _
           rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงาน Or rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงานรายวัน Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสรุปรายเดือน Or _
           rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสรุป Or _
           rpt_Name = Report_Name.รายงานตรวจสอบการปรับเปลี่ยนรายการได้ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Or rpt_Name = Report_Name.รายงานCostCenter Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเรียกรวมงวด Or _
           rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามฝ่าย Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามแผนก Or _
           rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแยกตามรหัส Or rpt_Name = Report_Name.รายงานJobCost Or rpt_Name = "PayrollReportNew" Then

                sqlStr = "Select ReportID , ReportCode , ReportNameT   , ReportNameE From PRT_ConfigPayrollReport_Allcom  where ReportType = 0  "

            Else

                sqlStr = "Select ReportID , ReportCode , ReportNameT  , ReportNameE  From PRT_ConfigPayrollReport_Allcom  Where ReportType = 1   "

            End If


        End If

        ' The dataset is new on each call, so the grid always rebinds to a fresh result rather
        ' than adding to an earlier one.
        daE.GetDataset(dsE, sqlStr, "MccReport")
        MccConfigReport.SetDataBinding(dsE, "MccReport")

    End Sub

    Private Sub chkChage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChage.CheckedChanged

        ' txtProvider can be edited only while chkChage is ticked.
        If chkChage.Checked = True Then

            txtProvider.Enabled = True

        Else

            txtProvider.Enabled = False

        End If

    End Sub

    Private Sub ChkRePF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRePF.CheckedChanged

        ' chkEmpPFALL is shown only while ChkRePF is ticked.
        If ChkRePF.Checked = True Then

            chkEmpPFALL.Visible = True

        Else

            chkEmpPFALL.Visible = False


        End If

    End Sub


    Public Sub GetCom()

        ' On the first call the COM_Company table does not exist yet, so Tables returns Nothing
        ' and Clear throws. The empty Catch covers that case, and later calls clear old rows
        ' before refilling.
        Try
            ds1.Tables("COM_Company").Clear()
        Catch ex As Exception

        End Try

        sql1 = "SELECT * FROM  COM_Company WHERE    ID_Company = " & CompanyID

        da1.GetDataset(ds1, sql1, "COM_Company")


        ' When the company is not found, txtCompany keeps its previous value.
        If ds1.Tables("COM_Company").Rows.Count <> 0 Then

            txtCompany = ""
            ' Appending "" turns DBNull into an empty string. Code and English name are joined
            ' with no separator.
            txtCompany = Trim(ds1.Tables("COM_Company").Rows(0)("Company_Code") & "") & Trim(ds1.Tables("COM_Company").Rows(0)("Company_NameE") & "")

        End If


    End Sub


    ''' <summary>
    ''' Turns the month name shown in mccMonth into a two-digit string in txtMonth, from "01" to
    ''' "12". Text that matches no case leaves txtMonth unchanged, so a stale month can remain.
    ''' </summary>
    Public Sub getMonth()

        Select Case mccMonth.Text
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


    Public Sub GetTMP_RptPelteno()
        rptPeltenoSettingsOk = False
        Try
            dsName2.Tables("TMP_RptPelteno").Clear()
        Catch ex As Exception

        End Try

        ' Only rows with RPT_StatusSend = 1 are read. Single quotes in chkRPT_Code are doubled so
        ' the value stays inside the SQL literal.
        sql2 = "select * from TMP_RptPelteno where RPT_StatusSend = 1 and  rpt_code ='" & Trim(chkRPT_Code & "").Replace("'", "''") & "'"

        daName2.GetDataset(dsName2, sql2, "TMP_RptPelteno")

        ' When several rows match, only the first row is used.
        If dsName2.Tables("TMP_RptPelteno").Rows.Count <> 0 Then

            txtRPT_ID = Val(dsName2.Tables("TMP_RptPelteno").Rows(0)("RPT_ID") & "")
            txtRPT_Code = Trim(dsName2.Tables("TMP_RptPelteno").Rows(0)("RPT_Code") & "")
            txtRPT_PathAttach = Trim(dsName2.Tables("TMP_RptPelteno").Rows(0)("RPT_PathAttach") & "")
            txtRPT_Spath = Trim(dsName2.Tables("TMP_RptPelteno").Rows(0)("RPT_Spath") & "")

            ' Only the two named reports require RPT_Code and RPT_PathAttach. Any other report
            ' name is accepted with whatever the row holds.
            Select Case rpt_Name

                Case "รายงานกองทุนสำรองเลี้ยงชีพ"

                    If txtRPT_Code = "" Then

                        MessageBox.Show("กรุณาตั้งค่า รหัสชื่อรายงานกองทุนสำรองเลี้ยงชีพ ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        ' Exiting here leaves rptPeltenoSettingsOk False.
                        Exit Sub

                    End If

                    If txtRPT_PathAttach = "" Then

                        MessageBox.Show("กรุณาตั้งค่า Path รายงานกองทุนสำรองเลี้ยงชีพ  ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub

                    End If

                Case "รายงานการจ่ายเงินเดือนสร้างเอง"

                    If txtRPT_Code = "" Then

                        MessageBox.Show("กรุณาตั้งค่า รหัสชื่อรายงานการจ่ายเงินเดือนสร้างเอง ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub

                    End If

                    If txtRPT_PathAttach = "" Then

                        MessageBox.Show("กรุณาตั้งค่า Path รายงานการจ่ายเงินเดือนสร้างเอง  ใน TMP_RptPelteno", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub

                    End If


                Case Else


            End Select
            ' Reached only when no required field was missing.
            rptPeltenoSettingsOk = True
        Else

            ' No matching row was found, so the flag stays False and btnSave_Click stops.
            MessageBox.Show("กรุณาตั้งค่า Path บน Ftp", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub


    ''' <summary>
    ''' Needs txtRPT_ID, chkY and txtMonth to be set beforehand. Refreshes lblNum through Num, then
    ''' checks for a FINAL record and loads the SND records of the same period into the
    ''' "TMP_PayrollPelteno" table.
    ''' </summary>
    Public Sub getTMP_PayrollPelteno()

        lblNum.Text = ""
        Num()
        Try
            dsName2.Tables("chkFINAL").Clear()
        Catch ex As Exception

        End Try

        ' The period is trimmed and left-padded to two digits, so "3" becomes "03" and matches the
        ' stored WP_Period.
        sql2 = "select * from TMP_PayrollPelteno where RPT_ID =" & txtRPT_ID & " and WP_Status = 'FINAL' and WP_Year ='" & chkY & "' and WP_Month='" & txtMonth & "' and WP_Period ='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & "' and WP_Company = " & CompanyID
        daName2.GetDataset(dsName2, sql2, "chkFINAL")


        ' For the two named reports, a FINAL record ends the method before the SND rows are
        ' loaded. For other report names, the SND rows load anyway.
        If dsName2.Tables("chkFINAL").Rows.Count <> 0 Then

            Select Case rpt_Name

                Case "รายงานกองทุนสำรองเลี้ยงชีพ"

                    MessageBox.Show("ไม่อนุญาตให้ส่งเอกสารที่มีการอนุมัติเอกสาร กองทุนสำรองเลี้ยงชีพ ในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Exit Sub

                Case "รายงานการจ่ายเงินเดือนสร้างเอง"

                    MessageBox.Show("ไม่อนุญาตให้ส่งเอกสารที่มีการอนุมัติเอกสาร การจ่ายเงินเดือนสร้างเอง ในงวดนี้เรียบร้อยแล้ว", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Exit Sub


            End Select

        End If

        Try
            dsName2.Tables("TMP_PayrollPelteno").Clear()
        Catch ex As Exception

        End Try

        sql2 = "select * from TMP_PayrollPelteno where RPT_ID =" & txtRPT_ID & " and WP_Status = 'SND' and WP_Year ='" & chkY & "' and WP_Month='" & txtMonth & "' and WP_Period ='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & "' and WP_Company = " & CompanyID

        daName2.GetDataset(dsName2, sql2, "TMP_PayrollPelteno")

    End Sub

    ''' <summary>
    ''' Puts the highest WP_NumSend among SND records for the current report, year, month, period
    ''' and company into lblNum.
    ''' </summary>
    Public Sub Num()

        Try
            dsName2.Tables("Num").Clear()
        Catch ex As Exception

        End Try


        sql2 = "select  max (WP_NumSend) as Num from TMP_PayrollPelteno where RPT_ID =" & txtRPT_ID & " and WP_Status = 'SND' and WP_Year ='" & chkY & "' and WP_Month='" & txtMonth & "' and WP_Period ='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & "' and WP_Company = " & CompanyID

        daName2.GetDataset(dsName2, sql2, "Num")

        ' MAX always returns one row, so Rows(0) exists. When no SND record exists the value is
        ' NULL, which becomes "" and then Val gives 0, so lblNum shows "0".
        lblNum.Text = Val(dsName2.Tables("Num").Rows(0)("Num") & "")

    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Only these two customer values take part in sending. For any other value the click does
        ' nothing.
        If ChkCust = "Pelteno" Or ChkCust = "outsource" Then

            ' An empty lblNum means Num has not yet filled it, since getTMP_PayrollPelteno clears
            ' it and then calls Num.
            If lblNum.Text = "" Then

                MessageBox.Show("กรุณากดปุ่ม ภาพก่อนพิมพ์  เพื่อหาข้อมูลเอกสารล่าสุด!!!", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Exit Sub

            End If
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

            ' The order matters. getMonth sets txtMonth and GetTMP_RptPelteno sets txtRPT_ID, and
            ' Num and the queries below need both. Num runs again so the ERR check uses the
            ' current latest send number.
            Call getMonth()
            Call GetTMP_RptPelteno()
            If Not rptPeltenoSettingsOk Then Exit Sub
            Call Num()

            ' Looks for an ERR record on the latest send number whose OpenErorStatus is still 0.
            ' If lblNum is "0", it looks at send number 0.
            sql2 = "select * from TMP_PayrollPelteno where WP_NumSend = " & Val(lblNum.Text) & " and RPT_ID =" & txtRPT_ID & " and WP_Status = 'ERR' and WP_Year ='" & chkY & "' and WP_Month='" & txtMonth & "' and WP_Period ='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & "' and WP_Company = " & CompanyID & " and  OpenErorStatus = 0"
            Try
                dsName2.Tables("chkOpenErorStatus").Clear()
            Catch ex As Exception

            End Try
            daName2.GetDataset(dsName2, sql2, "chkOpenErorStatus")

            ' As in getTMP_PayrollPelteno, only the two named reports are blocked. Other report
            ' names continue to GetPDF_New.
            If dsName2.Tables("chkOpenErorStatus").Rows.Count <> 0 Then

                Select Case rpt_Name

                    Case "รายงานกองทุนสำรองเลี้ยงชีพ"

                        MessageBox.Show("ไม่อนุญาตให้ส่งเอกสารกองทุนสำรองเลี้ยงชีพ เนื่องจากเอกสาร กองทุนสำรองเลี้ยงชีพ มีการส่งให้ตรวจสอบจาก Owner กรุณากด เปิดเอกสารที่หน้าจอแจ้งตรวจสอบเอกสาร", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub

                    Case "รายงานการจ่ายเงินเดือนสร้างเอง"

                        MessageBox.Show("ไม่อนุญาตให้ส่งเอกสารการจ่ายเงินเดือนสร้างเอง เนื่องจากเอกสาร การจ่ายเงินเดือนสร้างเอง มีการส่งให้ตรวจสอบจาก Owner กรุณากด เปิดเอกสารที่หน้าจอแจ้งตรวจสอบเอกสาร", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        Exit Sub

                End Select

            End If


            ' Reached only after every check above has passed.
            Call GetPDF_New()

        Else
        End If


    End Sub

End Class
