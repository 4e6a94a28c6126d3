Option Compare Text

Imports PayrollNet.ModulClass
Imports System.Drawing.Printing
Imports System.Data
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Path
Imports System.Threading.Thread
Imports System.Globalization
Imports System.Math
Imports Janus.Windows.Common.Layouts
Imports System.Net.Mail
Imports System.Net
Imports System.ComponentModel
Imports System.Net.Mime


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


    Private Sub btnSendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendMail.Click
        Try
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12
        Catch ex As Exception
        End Try

        Dim TM As String
        Dim TY As String
        Dim y As String
        Dim y2 As String
        Dim TY2 As String
        Dim P2 As String
        Dim subtotal As Integer
        Dim ReportNaemFM As String
        Dim ReportNo As String
        Dim ReportISO As String

        Dim ynp As String
        If ChkCust = "fenroro" Then
            If MessageBox.Show("ต้องการส่ง Generate PDF ตามเงื่อนไขนี้ใช่หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Return
            End If
        Else
            'สอบถามก่อนส่ง
            If MessageBox.Show("ต้องการส่ง Mail ตามเงื่อนไขนี้ใช่หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Return
            End If

        End If

        ProgressBar1.Visible = True
        ProgressBar1.Value = 0

        ListBox1.Items.Clear()

        Label31.Text = ""

        GroupBox9.Visible = True
        GroupBox9.Left = gexLoanDetail.Left
        GroupBox9.Width = gexLoanDetail.Width

        Try

            If Trim(mcc_GroupReport.Text) = "" Then
                MsgBox("เลือกรูปแบบการจัดกลุ่มรายงาน", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If

            rpt = New ReportClass
            fr1._ReportFile = New ReportClass

            Dim lang As String = [ModulClass].Lang
            TMM = Trim(mccMonth.Value).PadLeft(2, "0")
            TYY = ccmYear.Value.Year
            TPP = ccmPeriod.Text

            If (ChkCust = "welvelia" Or ChkCust = "meldetec" Or ChkCust = "elvonix" Or ChkCust = "Symemex" Or ChkCust = "ixvibex") And rpt_Name = Report_Name.รายงานนำส่งธนาคาร Then
                Call ChkPeriod()
            End If

            If ChkYearAll.Checked = True Then
                ynp = TYY
            ElseIf chkmonth.Checked = True Then
                ynp = TYY + TMM
            Else
                ynp = TYY + TMM + TPP
            End If

            y2 = Trim(MccMonth2.Value).PadLeft(2, "0")
            TY2 = ccmYear2.Value.Year
            P2 = cmbPeriod2.Text

            If ChkYearAll.Checked = True Then
                y = TY2
            ElseIf chkmonth.Checked = True Then
                y = TY2 + y2
            Else
                y = TY2 + y2 + P2
            End If

            WhYMPPayment = " and PRT_Payment.PayPeriod='" & TPP & "' " & " and PRT_Payment.PayMonth='" & _
                               TMM & "' " & " and PRT_Payment.PayYear='" & TYY & "'"

            WhYMPTimeSheet = " and PRT_TimeSheet.tsPeriod='" & TPP & "' " & " and PRT_TimeSheet.TSMonth='" & _
                               TMM & "' " & " and PRT_TimeSheet.TSYear='" & TYY & "'"

            Wh = _Wh()

            If ck_Detail.Checked = True Then
                subtotal = 1
            Else
                subtotal = 2
            End If

            If rdoTorE.Checked = True Then
                _TorE = "T"
                TmpCompanyName = [ModulClass].CompanyNameT

            Else
                _TorE = "E"
                TmpCompanyName = [ModulClass].CompanyNameE
            End If

            If rpt_Name = Report_Name.รายงานนำจ่ายค่าคอมมิชชั่น Or rpt_Name = Report_Name.รายงานเงินจ่ายล่วงหน้า Then
                [ModulClass].Lang = "T"
            End If

            If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ _
                 Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล _
                 Or rpt_Name = Report_Name.PayrollReconcilationD _
                 Or rpt_Name = Report_Name.PayrollReconcilationM Then

                If (chkOrderby.Checked = True) And (rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ) Then
                    [ModulClass].CmbTable = "C"
                Else
                    [ModulClass].CmbTable = "T"
                End If

                If (chkOrderby.Checked = True) And (rpt_Name = Report_Name.PayrollReconcilationD) Then
                    [ModulClass].CmbTable = "C"
                End If

                If (chkOrderby.Checked = True) And (rpt_Name = Report_Name.PayrollReconcilationM) Then
                    [ModulClass].CmbTable = "C"
                End If
            Else
                [ModulClass].CmbTable = "C"
            End If

            _Group(1) = [ModulClass]._getGroupFomulareport(CStr(mcc_GroupReport.DropDownList.GetValue("Group1")))
            'Gettable for group 
            _Group(2) = [ModulClass]._getGroupFomulareport(CStr(mcc_GroupReport.DropDownList.GetValue("Group2")))
            _Group(3) = [ModulClass]._getGroupFomulareport(CStr(mcc_GroupReport.DropDownList.GetValue("Group3")))
            If cknewp1.Checked = True Then
                _NGroup(1) = 2
            Else
                _NGroup(1) = 1
            End If

            If cknewp2.Checked = True Then

                _NGroup(2) = 2
            Else
                _NGroup(2) = 1
            End If

            If cknewp3.Checked = True Then

                _NGroup(3) = 2

            Else
                _NGroup(3) = 1
            End If

            If _Group(2) = "" Then
                _SGroup(2) = 2
            Else
                _SGroup(2) = 1
            End If

            If _Group(3) = "" Then
                _SGroup(3) = 2
            Else
                _SGroup(3) = 1
            End If

            GroupOrderby(1) = [ModulClass]._getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group1")))
            'Gettable for group 
            GroupOrderby(2) = [ModulClass]._getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group2")))
            GroupOrderby(3) = [ModulClass]._getGroupOrderby(CStr(mcc_GroupReport.DropDownList.GetValue("Group3")))

            Dim OrderbyP As String

            OrderbyP = GroupOrderby(1)
            If GroupOrderby(2) <> "" Then
                OrderbyP = OrderbyP & If(OrderbyP = "", "", ",") & GroupOrderby(2) & ""
            End If

            If GroupOrderby(3) <> "" Then
                OrderbyP = OrderbyP & If(OrderbyP = "", "", ",") & GroupOrderby(3) & ""
            End If

            If OrderbyP <> "" Then

                If rpt_Name <> Report_Name.รายงานสรุปค่าจ้างและค่าล่วงเวลา Then
                    GroupOrderby(1) = " Order by  " & OrderbyP & ", Pnt_Person.PersonCode"
                    If rpt_Name = Report_Name.รายงานบันทึกโอทีแต่ละวัน Or rpt_Name = Report_Name.รายงานบันทึกโอทีแต่ละงวด Then
                        If rbJob.Checked = True Then
                            GroupOrderby(1) = " Order by  " & OrderbyP & ",  JobCustomer ,  Pnt_Person.PersonCode"
                        End If

                    End If
                Else
                    GroupOrderby(1) = " Order by  " & OrderbyP
                End If

            Else
                GroupOrderby(1) = " Order by   Pnt_Person.PersonCode "
            End If

            If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite _
            Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน _
            Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Then

                Dim Orderby_PayByS As String
                Dim Orderby_PayByS_2 As String

                Orderby_PayByS = Mid(GroupOrderby(1), InStr(1, Trim(GroupOrderby(1)), " ") + 1, Len(GroupOrderby(1)))
                Orderby_PayByS_2 = Mid(Orderby_PayByS, InStr(1, Trim(Orderby_PayByS), " ") + 1, Len(Orderby_PayByS))
                GroupOrderby(1) = " Order by PRT_PaymentSite.CompanyID , " & Orderby_PayByS_2

            End If

            If rpt_Name = Report_Name.รายงานตรวจสอบการทำงาน Then
                Dim Orderby_LTT As String
                Dim Orderby_LTT_2 As String

                Orderby_LTT = Mid(GroupOrderby(1), InStr(1, Trim(GroupOrderby(1)), " ") + 1, Len(GroupOrderby(1)))
                Orderby_LTT_2 = Mid(Orderby_LTT, InStr(1, Trim(Orderby_LTT), " ") + 1, Len(Orderby_LTT))
                GroupOrderby(1) = " Order by  " & Orderby_LTT_2

            End If

            ReportNo = FindReportNo(rpt_Name)
            ReportISO = FindReportISO(rpt_Name)

            'DownLoad HeadOT
            sql = "SELECT OT1, OT2, OT3, OT4, OT5 FROM PR_ConfigCompany Where id_company = " & CompanyID & " "
            Try
                ds.Tables("HeadOT").Clear()

            Catch ex As Exception

            End Try

            da.GetDataset(ds, sql, "HeadOT")

            Select Case rpt_Name

                Case Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง, Report_Name.รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่

                    Call GetCol1_0_Mail()

                    Call GetHCol_Mail()

                    Dim languageName As String = Globalization.CultureInfo.CurrentCulture.Name
                    Try
                    If ModulClass.Lang = "E" Or _TorE = "E" Then
                        If (languageName = "th-TH") Then
                            CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                        End If
                    Else
                        If languageName = "en-US" Then
                            CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                        End If
                    End If

                    If [ModulClass].Lang = "E" Or _TorE = "E" Then
                        ReportNaemFM = "PayDate " & Format(calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        ReportNaemFM = "ประจำวันที่  " & Format(calenPayDate.Value, "dd/MMM/yyyy")
                    End If

                    ReportNameT = ReportNameT & " " & ReportNaemFM
                    rpt.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" & FormulaText(ReportNameT) & "' "

                    If [ModulClass].Lang = "T" Or _TorE = "T" Then
                        rpt.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameT) & "'"
                    Else
                        rpt.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameE) & "'"
                    End If

                    rpt.DataDefinition.FormulaFields("YMP").Text = "'" & ynp & "'"

                    If chkaddSP.Checked = True Then
                        rpt.DataDefinition.FormulaFields("YMSP").Text = "'" & TYY & TMM & "11'"
                    Else
                        rpt.DataDefinition.FormulaFields("YMSP").Text = "'00000000'"
                    End If

                    rpt.DataDefinition.FormulaFields("PayDate").Text = "'" & Format(calenPayDate.Value, "dd/MMM/yyyy") & "'"
                    If [ModulClass].Lang = "T" Or _TorE = "T" Then
                        rpt.DataDefinition.FormulaFields("MM").Text = "'" & mccMonth.Text & "'"
                    Else
                        rpt.DataDefinition.FormulaFields("MM").Text = "'" & ChangeMonthName(Val(mccMonth.Value)) & "'"
                    End If

                    If (Not clcSDate.IsNullDate And Not clcEDate.IsNullDate) Then
                        rpt.DataDefinition.FormulaFields("SDate").Text = "'" & Format(clcSDate.Value, "dd/MMM/yyyy") & "'"
                        rpt.DataDefinition.FormulaFields("EDate").Text = "'" & Format(clcEDate.Value, "dd/MMM/yyyy") & "'"
                    Else

                        rpt.DataDefinition.FormulaFields("SDate").Text = ""
                        rpt.DataDefinition.FormulaFields("EDate").Text = ""

                    End If

                    Call _GGroup_Mail()

                    rpt.DataDefinition.FormulaFields("HOT1").Text = "'" & NameOT1 & "'"
                    rpt.DataDefinition.FormulaFields("HOT2").Text = "'" & NameOT2 & "'"
                    rpt.DataDefinition.FormulaFields("HOT3").Text = "'" & NAmeOT3 & "'"
                    rpt.DataDefinition.FormulaFields("HOT4").Text = "'" & NameOT4 & "'"
                    rpt.DataDefinition.FormulaFields("HOT5").Text = "'" & NameOT5 & "'"

                    rpt.DataDefinition.FormulaFields("Lang").Text = "'" & _TorE & "'"
                    If ChkCust = "alnovio" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    ElseIf ChkCust = "zaltaria" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    ElseIf ChkCust = "bradenor" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    ElseIf ChkCust = "bririvel" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    ElseIf ChkCust = "dalvavan" Or ChkCust = "velvatra" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    ElseIf ChkCust = "jalmetec" Or ChkCust = "fenroro" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    ElseIf ChkCust = "prirolin" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    ElseIf ChkCust = "bralatro" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    ElseIf ChkCust = "norvevo" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    ElseIf ChkCust = "dorridor" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    ElseIf ChkCust = "brasafen" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    ElseIf CkFormSlip = "SP" Then
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = ""
                    Else
                        rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    End If

                    Finally
                        CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(languageName)
                    End Try

                    If ChkCust = "fenroro" Then
                        btnStop.Visible = False
                        btnCancelProcess.Visible = False
                        Button8.Visible = False
                        sql = "SELECT * FROM PRT_ConfigMail  "
                        Try
                            ds.Tables("ConfigMail").Clear()
                        Catch ex As Exception

                        End Try

                        da.GetDataset(ds, sql, "ConfigMail")
                        path_sendmail = ds.Tables("ConfigMail").Rows(0).Item("Path")
                    ElseIf ChkCust = "zaltaria" Or ChkCust = "alnovio" Or ChkCust = "bradenor" Or _
                    ChkCust = "bririvel" Or ChkCust = "bralatro" Or ChkCust = "valrinia" _
                    Or ChkCust = "digital" Or ChkCust = "briveria" Or ChkCust = "norvevo" _
                    Or ChkCust = "dalvavan" Or ChkCust = "velvatra" Or ChkCust = "caldalix" _
                    Or ChkCust = "dorridor" Or ChkCust = "melrorel" Or ChkCust = "jalmetec" _
                    Or ChkCust = "prirolin" Or ChkCust = "bralebex" Or ChkCust = "POS" Or ChkCust = "syteren" Or ChkCust = "brasafen" Then

                        sql = "SELECT * FROM PRT_ConfigMail  "
                        Try
                            ds.Tables("ConfigMail").Clear()
                        Catch ex As Exception

                        End Try

                        da.GetDataset(ds, sql, "ConfigMail")
                        Login_Mail = ds.Tables("ConfigMail").Rows(0).Item("LoginMail")
                        PassWord_mail = ds.Tables("ConfigMail").Rows(0).Item("PassWordsMail")
                        Host_mail = ds.Tables("ConfigMail").Rows(0).Item("HostMail")
                        port_mail = ds.Tables("ConfigMail").Rows(0).Item("PortMail")

                        If ds.Tables("ConfigMail").Rows(0).Item("SSL") = False Then
                            SSL = 0
                        Else
                            SSL = 1
                        End If

                        subJ = ds.Tables("ConfigMail").Rows(0).Item("SubJ")

                        If ChkCust = "jalmetec" Or ChkCust = "brasafen" Or ChkCust = "norvevo" Then
                            DetailMail = ds.Tables("ConfigMail").Rows(0).Item("TxtDetail")
                        End If
                        Try

                            Dim chkPaydateM = ds.Tables("ConfigMail").Rows(0).Item("Paydate_M")
                            If chkPaydateM = True Then
                                chkPaydate_M = 1
                            Else
                                chkPaydate_M = 0
                            End If
                        Catch ex As Exception
                            chkPaydate_M = 0

                        End Try

                    ElseIf ChkCust = "meltelor" Or ChkCust = "peldera" Then
                        sql = "SELECT * FROM PRT_ConfigMail_STD where companyid=" & CompanyID
                        Try
                            ds.Tables("ConfigMail").Clear()
                        Catch ex As Exception

                        End Try

                        da.GetDataset(ds, sql, "ConfigMail")
                        Login_Mail = ds.Tables("ConfigMail").Rows(0).Item("LoginMail")
                        PassWord_mail = ds.Tables("ConfigMail").Rows(0).Item("PassWordsMail")
                        Host_mail = ds.Tables("ConfigMail").Rows(0).Item("HostMail")
                        port_mail = ds.Tables("ConfigMail").Rows(0).Item("PortMail")
                        If ds.Tables("ConfigMail").Rows(0).Item("SSL") = False Then
                            SSL = 0
                        Else
                            SSL = 1
                        End If

                        subJ = ds.Tables("ConfigMail").Rows(0).Item("SubJ")

                        If ChkCust = "jalmetec" Then
                            DetailMail = ds.Tables("ConfigMail").Rows(0).Item("TxtDetail")
                        End If

                        Try

                            Dim chkPaydateM = ds.Tables("ConfigMail").Rows(0).Item("Paydate_M")
                            If chkPaydateM = True Then
                                chkPaydate_M = 1
                            Else
                                chkPaydate_M = 0
                            End If
                        Catch ex As Exception
                            chkPaydate_M = 0

                        End Try

                        Setpws_mailSlip = ds.Tables("ConfigMail").Rows(0).Item("pws_config_mailSlip")

                    Else
                        sql = "SELECT * FROM PRT_ConfigMail_STD where companyid=" & CompanyID
                        Try
                            ds.Tables("ConfigMail").Clear()
                        Catch ex As Exception

                        End Try

                        da.GetDataset(ds, sql, "ConfigMail")
                        Login_Mail = ds.Tables("ConfigMail").Rows(0).Item("LoginMail")
                        PassWord_mail = ds.Tables("ConfigMail").Rows(0).Item("PassWordsMail")
                        Host_mail = ds.Tables("ConfigMail").Rows(0).Item("HostMail")
                        port_mail = ds.Tables("ConfigMail").Rows(0).Item("PortMail")
                        If ds.Tables("ConfigMail").Rows(0).Item("SSL") = False Then
                            SSL = 0
                        Else
                            SSL = 1
                        End If

                        subJ = ds.Tables("ConfigMail").Rows(0).Item("SubJ")

                        If ChkCust = "jalmetec" Or ChkCust = "brasafen" Or ChkCust = "outsource" Or ChkCust = "norvevo" Or ChkCust = "melvotec" Or ChkCust = "belvario" Or ChkCust = "ime" Then
                            DetailMail = ds.Tables("ConfigMail").Rows(0).Item("TxtDetail")

                        End If
                        Try

                            Dim chkPaydateM = ds.Tables("ConfigMail").Rows(0).Item("Paydate_M")
                            If chkPaydateM = True Then
                                chkPaydate_M = 1
                            Else
                                chkPaydate_M = 0
                            End If
                        Catch ex As Exception
                            chkPaydate_M = 0

                        End Try

                        Setpws_mailSlip = ds.Tables("ConfigMail").Rows(0).Item("pws_config_mailSlip")


                    End If


                    If ChkCust = "bradenor" Or ChkCust = "bririvel" Or ChkCust = "bralatro" Or ChkCust = "valrinia" Or ChkCust = "digital" Or ChkCust = "briveria" Or ChkCust = "norvevo" Then

                        sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, " _
                                                 & " PNT_Person.LnameE, PNT_PersonDetail.Email, PNT_Person.IdentityID "
                        sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                                 & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                                 & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                                 & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                                 & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                                 & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                                 & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                                 & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                                 & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                                 & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                                 & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                                 & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                                 & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                                 & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                                 & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN " _
                                                 & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                                 & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                                 & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                                 & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                                 & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                                 & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                        sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "'"

                        sqlStr = sqlStr & Wh & ""


                    ElseIf ChkCust = "velvatra" Or ChkCust = "caldalix" Or ChkCust = "dorridor" Or ChkCust = "brasafen" Then

                        sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, " _
                                                & " PNT_Person.LnameE, PNT_PersonDetail.Email, PNT_Person.Birthdate "
                        sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                                & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                                & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                                & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                                & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                                & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                                & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                                & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                                & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                                & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                                & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                                & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN " _
                                                & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                                & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                                & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                                & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                                & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                                & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                        sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "'"
                        sqlStr = sqlStr & Wh & ""
                    ElseIf ChkCust = "melrorel" Then
                        sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email, PNT_Person.Birthdate , ADM_UserPws.Pws "
                        sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                        & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                        & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                        & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                        & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                        & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                        & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                        & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                        & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                        & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                        & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                        & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                        & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                        & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                        & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID " _
                                        & " LEFT OUTER JOIN " _
                                        & " ADM_UserPws ON PNT_Person.PersonID = ADM_UserPws.PersonID " _
                                        & " LEFT OUTER JOIN " _
                                        & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                        & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                        & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                        & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                        & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                        & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                        sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                    & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null)" _
                                    & " AND (ADM_UserPws.Pws <> '' OR ADM_UserPws.Pws <> NULL) "
                        sqlStr = sqlStr & Wh & ""

                    ElseIf ChkCust = "jalmetec" Then
                        sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, " _
                                                & " PNT_Person.LnameE, PNT_PersonDetail.Email, PNT_Person.Birthdate "
                        sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                                & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                                & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                                & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                                & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                                & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                                & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                                & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                                & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                                & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                                & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                                & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN " _
                                                & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                                & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                                & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                                & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                                & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                                & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                        sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                    & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null) "

                        sqlStr = sqlStr & Wh & ""

                    ElseIf ChkCust = "fenroro" Then
                        sqlStr = "SELECT  distinct  PNT_Person.PersonCode,PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email"
                        sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                        & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                        & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                        & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                        & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                        & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                        & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                        & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                        & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                        & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                        & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                        & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                        & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                        & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                        & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN " _
                                        & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                        & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                        & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                        & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                        & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                        & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                        sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "'"

                        sqlStr = sqlStr & Wh & ""

                    ElseIf ChkCust = "prirolin" Or ChkCust = "bralebex" Then

                        sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT,  PNT_PersonDetail.Email, PNT_Person.Birthdate "
                        sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                                & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                                & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                                & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                                & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                                & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                                & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                                & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                                & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                                & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                                & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                                & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN " _
                                                & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                                & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                                & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                                & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                                & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                                & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                        sqlStr = sqlStr & " Where  " & WhereUser _
                                & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "'"
                        sqlStr = sqlStr & Wh & ""
                    ElseIf ChkCust = "POS" Then

                        sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT,  PNT_PersonDetail.Email"
                        sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                                & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                                & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                                & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                                & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                                & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                                & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                                & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                                & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                                & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                                & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                                & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                                & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID INNER JOIN " _
                                                & " tmpSumYTD ON PNT_Person.PersonID = tmpSumYTD.Personid LEFT OUTER JOIN " _
                                                & " PRT_TmpTax ON PRT_DataPay.PersonID = PRT_TmpTax.PersonID LEFT OUTER JOIN " _
                                                & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                                & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                                & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                                & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                                & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                                & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                        sqlStr = sqlStr & " Where  " & WhereUser _
                                & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' and PRT_TmpTax.PayYear='" & ccmYear.Value.Year & "'" & " and PRT_TmpTax.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                                "'  and PRT_TmpTax.PayPeriod  = '" & ccmPeriod.Text & "'  and tmpSumYTD.comname ='" & ComName & "'  "

                        sqlStr = sqlStr & Wh & ""
                    ElseIf ChkCust = "syteren" Then
                        sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PRT_DataPay.PrepaidNo as Email , PNT_Person.IdentityID "
                        sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                        & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                        & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                        & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                        & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                        & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                        & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                        & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                        & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                        & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                        & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                        & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                        & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                        & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                        & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN " _
                                        & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                        & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                        & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                        & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                        & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                        & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                        sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "'"

                        sqlStr = sqlStr & Wh & ""
                    ElseIf ChkCust = "zaltaria" Or ChkCust = "alnovio" Then
                        sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email "
                        sqlStr = sqlStr & " FROM   " _
                         & "   PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                         & "   PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                         & "   PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                         & "   PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                         & "   PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                         & "   PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                         & "   PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                         & "   PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                         & "   PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                         & "   PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                         & "   COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                         & "   PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                         & "   PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                         & "   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                         & "   PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN " _
                         & "   PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                         & "   vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                         & "   PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                         & "   PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                         & "   PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                         & "   PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "

                        sqlStr = sqlStr & " Where  " & WhereUser _
                                        & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                        & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                        & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                        & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "'"

                        sqlStr = sqlStr & Wh & ""

                    ElseIf ChkCust = "meltelor" Or ChkCust = "peldera" Then
                        If Setpws_mailSlip = "3" Then
                            sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email, PNT_Person.IdentityID , PNT_Person.Birthdate , ADM_UserPws.Pws "
                            sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                  & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                  & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                  & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                  & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                  & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                  & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                  & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                  & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                  & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                  & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                  & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                  & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                  & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                  & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID " _
                                  & " LEFT OUTER JOIN " _
                                  & " ADM_UserPws ON PNT_Person.PersonID = ADM_UserPws.PersonID " _
                                  & " LEFT OUTER JOIN " _
                                  & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                  & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                  & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                  & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                  & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                  & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                            sqlStr = sqlStr & " Where  " & WhereUser _
                                      & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                      & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                      & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                      & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                      & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null)" _
                                      & " AND (ADM_UserPws.Pws <> '' OR ADM_UserPws.Pws <> NULL) "

                            sqlStr = sqlStr & Wh & ""


                        Else
                            sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email, PNT_Person.IdentityID , PNT_Person.Birthdate , ADM_UserPws.Pws "
                            sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                  & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                  & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                  & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                  & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                  & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                  & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                  & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                  & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                  & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                  & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                  & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                  & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                  & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                  & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID " _
                                  & " LEFT OUTER JOIN " _
                                  & " ADM_UserPws ON PNT_Person.PersonID = ADM_UserPws.PersonID " _
                                  & " LEFT OUTER JOIN " _
                                  & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                  & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                  & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                  & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                  & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                  & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                            sqlStr = sqlStr & " Where  " & WhereUser _
                                      & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                      & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                      & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                      & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                      & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null) "

                            sqlStr = sqlStr & Wh & ""
                        End If


                    ElseIf ChkCust = "outsource" Then
                        If Setpws_mailSlip = "3" Then
                            sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, " _
                                                       & " PNT_Person.LnameE, PNT_PersonDetail.Email, PNT_Person.IdentityID , PNT_Person.Birthdate , ADM_UserPws.Pws "
                            sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                            & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                            & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                            & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                            & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                            & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                            & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                            & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                            & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                            & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                            & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                            & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & " ADM_UserPws ON PNT_Person.PersonID = ADM_UserPws.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                            & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                            & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                            & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                            & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                            & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                            sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                    & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null)" _
                                    & " AND (ADM_UserPws.Pws <> '' OR ADM_UserPws.Pws <> NULL) "

                            sqlStr = sqlStr & Wh & ""
                        Else
                            sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, " _
                                                       & " PNT_Person.LnameE, PNT_PersonDetail.Email, PNT_Person.IdentityID , PNT_Person.Birthdate , ADM_UserPws.Pws "
                            sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                            & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                            & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                            & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                            & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                            & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                            & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                            & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                            & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                            & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                            & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                            & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & " ADM_UserPws ON PNT_Person.PersonID = ADM_UserPws.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                            & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                            & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                            & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                            & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                            & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                            sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                    & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null) "

                            sqlStr = sqlStr & Wh & ""
                        End If

                    ElseIf ChkCust = "melvotec" Then
                        If Setpws_mailSlip = "3" Then
                            sqlStr = "SELECT  distinct PNT_Person.PersonCode,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT," _
                                                & "PNM_Initial.InitialE, " _
                                                & " PNT_Person.FnameE, PNT_Person.LnameE, PNT_PersonDetail.Email, PNT_Person.IdentityID " _
                                                & ", PNT_Person.Birthdate , ADM_UserPws.Pws "
                            sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                            & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                            & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                            & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                            & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                            & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                            & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                            & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                            & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                            & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                            & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                            & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & " ADM_UserPws ON PNT_Person.PersonID = ADM_UserPws.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                            & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                            & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                            & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                            & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                            & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                            sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                    & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null)" _
                                    & " AND (ADM_UserPws.Pws <> '' OR ADM_UserPws.Pws <> NULL) "

                            sqlStr = sqlStr & Wh & ""
                        Else
                            sqlStr = "SELECT  distinct PNT_Person.PersonCode,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT," _
                                                & "PNM_Initial.InitialE, " _
                                                & " PNT_Person.FnameE, PNT_Person.LnameE, PNT_PersonDetail.Email, PNT_Person.IdentityID " _
                                                & ", PNT_Person.Birthdate , ADM_UserPws.Pws "
                            sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                            & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                            & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                            & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                            & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                            & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                            & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                            & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                            & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                            & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                            & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                            & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & " ADM_UserPws ON PNT_Person.PersonID = ADM_UserPws.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                            & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                            & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                            & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                            & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                            & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                            sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                    & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null) "

                            sqlStr = sqlStr & Wh & ""
                        End If
                    ElseIf ChkCust = "ime" Then
                        If Setpws_mailSlip = "3" Then
                            sqlStr = "SELECT  distinct PNT_Person.PersonCode,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT," _
                                                & "PNM_Initial.InitialE, " _
                                                & " PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.chkNation, PNT_PersonDetail.Email, PNT_Person.IdentityID " _
                                                & ", PNT_Person.Birthdate , ADM_UserPws.Pws "
                            sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                            & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                            & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                            & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                            & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                            & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                            & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                            & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                            & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                            & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                            & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                            & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & " ADM_UserPws ON PNT_Person.PersonID = ADM_UserPws.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                            & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                            & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                            & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                            & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                            & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                            sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                    & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null)" _
                                    & " AND (ADM_UserPws.Pws <> '' OR ADM_UserPws.Pws <> NULL) "

                            sqlStr = sqlStr & Wh & ""
                        Else
                            sqlStr = "SELECT  distinct PNT_Person.PersonCode,PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT," _
                                                & "PNM_Initial.InitialE, " _
                                                & " PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.chkNation, PNT_PersonDetail.Email, PNT_Person.IdentityID " _
                                                & ", PNT_Person.Birthdate , ADM_UserPws.Pws "
                            sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                            & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                            & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                            & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                            & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                            & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                            & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                            & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                            & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                            & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                            & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                            & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                            & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & " ADM_UserPws ON PNT_Person.PersonID = ADM_UserPws.PersonID " _
                                            & " LEFT OUTER JOIN " _
                                            & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                            & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                            & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                            & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                            & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                            & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                            sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                    & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null) "

                            sqlStr = sqlStr & Wh & ""
                        End If
                    ElseIf ChkCust = "dalvavan" Then

                        sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, " _
                                             & " PNT_Person.LnameE, PNT_PersonDetail.Email, PNT_Person.Birthdate "
                        sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                      & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                      & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                      & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                      & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                      & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                      & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                      & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                      & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                      & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                      & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                      & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                      & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                      & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                      & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN " _
                                      & " PRT_Loyalty_Bonus ON PRT_Payment.PayYear = PRT_Loyalty_Bonus.LoyaltyYear AND" _
                                      & " PRT_Payment.PayMonth = PRT_Loyalty_Bonus.LoyaltyMonth AND " _
                                      & "    PRT_Payment.PayPeriod = PRT_Loyalty_Bonus.LoyaltyPeriod AND" _
                                      & " PRT_Payment.PersonID = PRT_Loyalty_Bonus.PersonID  LEFT OUTER JOIN " _
                                      & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                      & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                      & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                      & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                      & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                      & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                        sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "'"

                        sqlStr = sqlStr & Wh & ""
                    Else
                        If Setpws_mailSlip = "3" Then
                            sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT,  PNT_PersonDetail.Email, PNT_Person.IdentityID , PNT_Person.Birthdate , ADM_UserPws.Pws "
                            sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                 & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                 & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                 & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                 & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                 & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                 & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                 & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                 & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                 & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                 & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                 & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                 & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                 & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                 & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID " _
                                 & " LEFT OUTER JOIN " _
                                 & " ADM_UserPws ON PNT_Person.PersonID = ADM_UserPws.PersonID " _
                                 & " LEFT OUTER JOIN " _
                                 & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                 & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                 & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                 & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                 & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                 & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                            sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                    & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null)" _
                                    & " AND (ADM_UserPws.Pws <> '' OR ADM_UserPws.Pws <> NULL) "

                            sqlStr = sqlStr & Wh & ""
                        Else
                            sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT,  PNT_PersonDetail.Email, PNT_Person.IdentityID , PNT_Person.Birthdate , ADM_UserPws.Pws "
                            sqlStr = sqlStr & " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN " _
                                   & " PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                                   & " PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                                   & " PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                                   & " PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                                   & " PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                                   & " PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                                   & " PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
                                   & " PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " _
                                   & " PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                                   & " COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                                   & " PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID  LEFT OUTER JOIN " _
                                   & " PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                                   & " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                                   & " PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID " _
                                   & " LEFT OUTER JOIN " _
                                   & " ADM_UserPws ON PNT_Person.PersonID = ADM_UserPws.PersonID " _
                                   & " LEFT OUTER JOIN " _
                                   & "  PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " _
                                   & " vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                                   & "  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN " _
                                   & "  PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                                   & " PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                                   & "  PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                            sqlStr = sqlStr & " Where  " & WhereUser _
                                    & " and  PR_ConfigIncome.id_company = " & CompanyID _
                                    & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'" _
                                    & " and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") _
                                    & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "' " _
                                    & " and (PNT_PersonDetail.Email <> '' or PNT_PersonDetail.Email <> null) "

                            sqlStr = sqlStr & Wh & ""
                        End If
                    End If


                    'Send MAil
                    'Data select Person
                    Try
                        ds.Tables("SendMail_Person").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "SendMail_Person")

                    If ds.Tables("SendMail_Person").Rows.Count() = 0 Then
                        MessageBox.Show("ไม่พบสลิปที่ต้องการส่ง")
                        GroupBox9.Visible = False
                        ProgressBar1.Visible = False
                        Return
                    End If
                    If ChkCust = "brasafen" Then
                        Call SaveLogFile("-", 0, "ส่งสลิปไปยัง Email พนักงาน", Convert.ToString(0), Convert.ToString(0), " สลิปประจำ  --> ปี " & ccmYear.Text & " เดือน " & mccMonth.Value & " งวด " & ccmPeriod.Text & "")
                    End If
                    'กำหนดค่า  Percentage ที่ สูงสุดที่เราทำการ Process ไป สำหรับใช้ตรวจเช็ค และกำหนดเป็น 0 ก่อน เริ่มทำงาน
                    highestPercentageReached = 0

                    ListBox1.Items.Add("Start : " & Now())

                    ' ทำการ Start การทำงานของ BackgroundWorker Control ให้ไปทำงาน ที่ method BackgroundWorker1_DoWork
                    BackgroundWorker1.RunWorkerAsync(numberToCompute)
            End Select

            [ModulClass].Lang = lang
        Catch ex As Exception
            MsgBox(ex.Message & Err.Description)
        End Try

    End Sub

    ' The code of this member is not in this source.
    Private Sub GetHCol_Mail()
    End Sub
End Class
