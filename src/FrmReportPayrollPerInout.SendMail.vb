Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports System.Threading
Imports System.IO
Imports System.Drawing.Printing
Imports System.Management
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Globalization
Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    Private Sub _GGroup_Mail()
        rpt.DataDefinition.FormulaFields("_Group1").Text = "''" & " & " & _Group(1)
        If _Group(2) = "" Then
            rpt.DataDefinition.FormulaFields("_Group2").Text = "''" & " & " & _Group(1)
            rpt.DataDefinition.FormulaFields("_Group3").Text = "''" & " & " & _Group(1)
        Else
            rpt.DataDefinition.FormulaFields("_Group2").Text = "''" & " & " & _Group(2)
            If _Group(3) = "" Then
                rpt.DataDefinition.FormulaFields("_Group3").Text = "''" & " & " & _Group(2)
            Else
                rpt.DataDefinition.FormulaFields("_Group3").Text = "''" & " & " & _Group(3)
            End If
        End If
        rpt.DataDefinition.FormulaFields("_SGroup2").Text = _SGroup(2)
        rpt.DataDefinition.FormulaFields("_SGroup3").Text = _SGroup(3)

        rpt.DataDefinition.FormulaFields("_NGroup1").Text = _NGroup(1)
        rpt.DataDefinition.FormulaFields("_NGroup2").Text = _NGroup(2)
        rpt.DataDefinition.FormulaFields("_NGroup3").Text = _NGroup(3)

        rpt.DataDefinition.FormulaFields("Lang").Text = "'" & _TorE & "'"


    End Sub
    Private Sub btnSendMail_Click(sender As System.Object, e As System.EventArgs)
        Dim _Wage As Integer
        If BackgroundWorker1.IsBusy Then Return

        If MessageBox.Show("ต้องการส่งเมลตามเงื่อนไขนี้ใช่หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Return
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        Try
            Dim Lang1 As String

            If Trim(mcc_GroupReport.Text) = "" Then
                MsgBox("เลือกรูปแบบการจัดกลุ่มรายงาน", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
            rpt = New ReportClass
            fr1._ReportFile = New ReportClass ' รีพอร์ตไฟล์ 

            Lang1 = Lang

            Dim YY_y As String
            Dim PP_p As String
            Dim MM_m As String
            Dim YMP As String

            TMM = Trim(mccMonth.Value).PadLeft(2, "0")
            TYY = ccmYear.Value.Year
            TPP = ccmPeriod.Text

            ' เพื่อต้องการแสดงเรียงจากเก่าไปหาใหม่
            If ChkCust = "welvelia" And rpt_Name = Report_Name.รายงานนำส่งธนาคาร Then
                ChkPeriod()
            End If

            MM_m = Trim(MccMonth2.Value).PadLeft(2, "0")
            YY_y = ccmYear2.Value.Year
            PP_p = cmbPeriod2.Text

            ' ใบสรุป
            WhYMPPayment = " and PRT_Payment.PayPeriod='" & TPP & "' " & " and PRT_Payment.PayMonth='" & TMM & "' " & " and PRT_Payment.PayYear='" & TYY & "'"
            WhYMPTimeSheet = " and PRT_TimeSheet.tsPeriod='" & TPP & "' " & " and PRT_TimeSheet.TSMonth='" & TMM & "' " & " and PRT_TimeSheet.TSYear='" & TYY & "'"
            Wh = _Wh()

            If ck_Detail.Checked = True Then
                _Wage = 1
            Else
                _Wage = 2
            End If
            If rdoTorE.Checked Then
                _TorE = "T"
                TmpCompanyName = CompanyNameT
            Else
                _TorE = "E"
                TmpCompanyName = CompanyNameE
            End If
            '-------------------------
            If rpt_Name = Report_Name.รายงานนำจ่ายค่าคอมมิชชั่น Or rpt_Name = Report_Name.รายงานเงินจ่ายล่วงหน้า Then
                Lang = "T"
            End If

            _Group(1) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group1"))
            _Group(2) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group2"))
            _Group(3) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group3"))

            If cknewp1.Checked Then _NGroup(1) = 2 Else _NGroup(1) = 1
            If cknewp2.Checked Then _NGroup(2) = 2 Else _NGroup(2) = 1
            If cknewp3.Checked Then _NGroup(3) = 2 Else _NGroup(3) = 1

            If _Group(2) = "" Then _SGroup(2) = 2 Else _SGroup(2) = 1
            If _Group(3) = "" Then _SGroup(3) = 2 Else _SGroup(3) = 1


            GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
            GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
            GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))

            Dim GroupOrderby_ As String
            GroupOrderby_ = GroupOrderby(1)
            If GroupOrderby(2) <> "" Then GroupOrderby_ &= "," & GroupOrderby(2) & ""
            If GroupOrderby(3) <> "" Then GroupOrderby_ &= "," & GroupOrderby(3) & ""
            GroupOrderby_ = GroupOrderby_.TrimStart(","c)
            If GroupOrderby_ <> "" Then
                If rpt_Name <> Report_Name.รายงานสรุปค่าจ้างและค่าล่วงเวลา Then
                    GroupOrderby(1) = " Order by  " & GroupOrderby_ & ", Pnt_Person.PersonCode"
                Else : GroupOrderby(1) = " Order by  " & GroupOrderby_
                End If
            Else
                GroupOrderby(1) = " Order by   Pnt_Person.PersonCode "
            End If

            'รายงานการจ่ายเงินเดือน คำนวณเงินตามไซด์  Order by   PRT_PaymentSite.CompanyID ,Pnt_Person.PersonCode

            If (rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท) Then '040117
                Dim FTGroupOrderby_ As String
                FTGroupOrderby_ = Mid(GroupOrderby(1), InStr(1, Trim(GroupOrderby(1)), " ") + 1,
                                    Len(GroupOrderby(1)))
                FTGroupOrderby_ = Mid(FTGroupOrderby_,
                                      InStr(1, Trim(FTGroupOrderby_), " ") + 1,
                                      Len(FTGroupOrderby_))
                GroupOrderby(1) = " Order by PRT_PaymentSite.CompanyID , " & FTGroupOrderby_
            End If
            If rpt_Name = Report_Name.รายงานตรวจสอบการทำงาน Then
                Dim FTGroupOrderby_ As String
                FTGroupOrderby_ = Mid(GroupOrderby(1), InStr(1, Trim(GroupOrderby(1)), " ") + 1,
                                    Len(GroupOrderby(1)))
                FTGroupOrderby_ = Mid(FTGroupOrderby_,
                                      InStr(1, Trim(FTGroupOrderby_), " ") + 1,
                                      Len(FTGroupOrderby_))
                GroupOrderby(1) = " Order by  " & FTGroupOrderby_

            End If

            Dim ReportNo As String = FindReportNo(rpt_Name)
            Dim ReportISO As String = FindReportISO(rpt_Name)

            sql = "SELECT OT1, OT2, OT3, OT4, OT5 " _
               & "FROM PR_ConfigCompany " _
               & "Where id_company = " & CompanyID & " "
            Try : ds.Tables("HeadOT").Clear() : Catch ex As Exception : End Try
            da.GetDataset(ds, sql, "HeadOT")

            Select Case rpt_Name
                Case Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง
                    GetCol1_0_Mail()
                    GetHCol_Mail()

                    Dim myCI As String = CultureInfo.CurrentCulture.Name
                    If (Lang = "E" Or _TorE = "E") Then
                        If myCI = "th-TH" Then
                            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If myCI = "en-US" Then
                            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If

                    Dim PayDateText As String
                    If (Lang = "E" Or _TorE = "E") Then
                        PayDateText = "PayDate " & Format(calenPayDate.Value, "dd/MMM/yyyy")
                    Else
                        PayDateText = "ประจำวันที่  " & Format(calenPayDate.Value, "dd/MMM/yyyy")
                    End If
                    ReportNameT = ReportNameT & " " & PayDateText

                    rpt.DataDefinition.FormulaFields("TXT_ReportName").Text = "'" & ReportNameT & "' "
                    If (Lang = "T" Or _TorE = "T") Then
                        rpt.DataDefinition.FormulaFields("TXT_Company").Text = "'" & Replace(CompanyNameT & "", "'", "''") & "'"
                    Else : rpt.DataDefinition.FormulaFields("TXT_Company").Text = "'" & Replace(CompanyNameE & "", "'", "''") & "'"
                    End If
                    rpt.DataDefinition.FormulaFields("YMP").Text = "'" & YMP & "'"
                    rpt.DataDefinition.FormulaFields("PayDate").Text = "'" & Format(calenPayDate.Value, "dd/MMM/yyyy") & "'"

                    '== 20-06-2023 ==
                    If (Lang = "T" Or _TorE = "T") Then
                        rpt.DataDefinition.FormulaFields("MM").Text = "'" & mccMonth.Text & "'"
                    Else : rpt.DataDefinition.FormulaFields("MM").Text = "'" & ChangeMonthName(CInt(Val(mccMonth.Value))) & "'"
                    End If
                    '==============  End 20-06-2023

                    _GGroup_Mail()

                    rpt.DataDefinition.FormulaFields("HOT1").Text = "'" & NameOT1 & "'"
                    rpt.DataDefinition.FormulaFields("HOT2").Text = "'" & NameOT2 & "'"
                    rpt.DataDefinition.FormulaFields("HOT3").Text = "'" & NAmeOT3 & "'"
                    rpt.DataDefinition.FormulaFields("HOT4").Text = "'" & NameOT4 & "'"
                    rpt.DataDefinition.FormulaFields("HOT5").Text = "'" & NameOT5 & "'"
                    rpt.DataDefinition.FormulaFields("Lang").Text = "'" & Lang & "'"

                    If CkFormSlip = "SP" Then
                        rpt.DataDefinition.FormulaFields("SP").Text = ""
                    Else : rpt.DataDefinition.FormulaFields("HCmb1").Text = "'" & LabelT(1) & "'"
                    End If
                    Thread.CurrentThread.CurrentCulture = New CultureInfo(myCI)
                    'select personcode,fnameT,lnameT,email
                    sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email"
                    sqlStr &= " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN" _
                        + "       PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                        + "     PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" _
                        + "     PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                        + "    PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                        + "   PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                        + "  PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN" _
                        + "    PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                        + "   PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN" _
                        + "   PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                        + "    COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                        + "  PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " _
                        + "  PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN  " _
                        + " PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " _
                        + "PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN " _
                        + "   PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
                        + "    vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND " _
                        + " PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN" _
                        + "   PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  " _
                        + "  PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                        + "   PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "

                    sqlStr &= " Where  " & WhereUser & " and  PR_ConfigIncome.id_company = " & CompanyID & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1  and PNT_Person.Resignstatus= 1  and PRT_Payment.PayYear = '" & ccmYear.Value.Year() & "' and PRT_Payment.PayMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and PRT_Payment.PayPeriod ='" & ccmPeriod.Text & "'"

                    sqlStr &= Wh & ""
                    Try : ds.Tables("SendMail_Person").Clear() : Catch ex As Exception : End Try
                    da.GetDataset(ds, sqlStr, "SendMail_Person")
                    If ds.Tables("SendMail_Person").Rows.Count = 0 Then
                        MessageBox.Show("ไม่พบสลิปที่ต้องการส่ง")
                        ProgressBar1.Visible = False
                        Exit Sub
                    End If
                    highestPercentageReached = 0

                    BackgroundWorker1.RunWorkerAsync(numberToCompute)


            End Select
            Lang = Lang1
        Catch ex As Exception
            MsgBox(ex.Message & Err.Description)
        End Try
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim i As Integer
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        e.Result = SendMails(e.Argument, e)
        Try : For i = 0 To file_path.Length : Try : File.Delete(file_path(i)) : Catch ex As Exception : End Try : Next : Catch ex As Exception : End Try
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ProgressBar1.Value = e.ProgressPercentage

    End Sub
    Function SendMails(ByVal n As Integer, Optional ByVal e As System.ComponentModel.DoWorkEventArgs = Nothing) As Long

        Dim i As Integer = 1
        Dim j As Integer
        Dim Tm As Integer = 0
        Dim PercentageComplete As Integer
        Dim WB As String
        Dim Add As String

        For Each dr In ds.Tables("SendMail_Person").Rows
            WB = ""
            Tm = Tm + 1
            Try
                PercentageComplete = CSng(Tm) / ds.Tables("SendMail_Person").Rows.Count * 100

                If PercentageComplete > highestPercentageReached Then
                    highestPercentageReached = PercentageComplete
                    BackgroundWorker1.ReportProgress(PercentageComplete)
                End If
            Catch ex As Exception
                PercentageComplete = 0
            End Try
            Dim PersonCode, ema, Name_ As String
            PersonCode = dr("personcode") & ""
            ema = dr("Email") & ""
            Name_ = dr("FnameT") & " " & dr("LnameT") & ""
            rpt.RecordSelectionFormula = "   {pr_configincome.id_company}  = " & CompanyID & "" & _
                                          "   and  {pnt_person.personcode}  = '" & PersonCode & _
                                          "'  and {PNT_Person.CompanyID}  = " & CompanyID & _
                                          "    and  {prt_payment.amount} <>  0 and {PRT_Payment.Payyear}  = '" & TYY & "' "
            rpt.Refresh()

            Dim TmpName As String = System.IO.Path.GetTempFileName()
            P = System.IO.Path.ChangeExtension(TmpName, "pdf")
            Try : File.Delete(TmpName) : Catch ex As Exception : End Try
            rpt.ExportToDisk(ExportFormatType.PortableDocFormat, P)
            'Setup the message
            Dim sb As New System.Text.StringBuilder
            sb.Append("The following email was sent to you from the Send Mail sample application:")
            sb.Append(vbCrLf)
            sb.Append(vbCrLf)
            sb.Append("SUBJECT: ")
            sb.Append((Trim("สลิปเงินเดือน")))
            sb.Append(vbCrLf)
            sb.Append(vbCrLf)
            sb.Append("MESSAGE: ")
            sb.Append(Trim("44"))
            sb.Append(vbCrLf)
            '2. ส่งเมล
            Dim mMailMessage As New System.Net.Mail.MailMessage
            Try
                Dim SmtpMail As New System.Net.Mail.SmtpClient
                mMailMessage.BodyEncoding = System.Text.Encoding.GetEncoding(874)
                mMailMessage.IsBodyHtml = False
                mMailMessage.To.Add((ema))
                mMailMessage.From = New System.Net.Mail.MailAddress(Login_Mail)
                mMailMessage.Subject = subJ
                mMailMessage.Body = ""
                Dim msAttachments As System.Net.Mail.Attachment
                msAttachments = New System.Net.Mail.Attachment(P)
                mMailMessage.Attachments.Add(msAttachments)
                SmtpMail.Host = Host_mail
                If SSL = 1 Then SmtpMail.EnableSsl = True Else SmtpMail.EnableSsl = False
                SmtpMail.Credentials = New System.Net.NetworkCredential(Login_Mail, PassWord_mail)
                SmtpMail.Port = port_mail
                SmtpMail.Send(mMailMessage)
            Catch En As Exception
                If En.Message = "The operation has timed out." Then
                    If Lang = "E" Or _TorE = "E" Then
                        MessageBox.Show("You check setting email please")
                    Else : MessageBox.Show("ระบบผิดพลาดกรุณาตรวจสอบอีกครั้ง")
                        MessageBox.Show(En.Message)
                    End If
                    Exit Function
                End If
                If Lang = "E" Or _TorE = "E" Then
                    WB = "( Send to error !! )"
                Else : WB = "( การส่งผิดพลาด !! )"
                End If
                i = i - 1
            Finally
                mMailMessage.Dispose()
            End Try
            If File1 = "" Then
                File1 = P + ""
            Else : File1 = File1 + "," + P + ""
            End If
            file_path = Split(File1, ",")
            rpt.Refresh()

            AddLabel("รายการที่ส่งทั้งหมด   " & i & " คน " & WB)
            i = i + 1
            If BackgroundWorker1.CancellationPending Then
                Threading.Thread.Sleep(500)
                BackgroundWorker1.ReportProgress(PercentageComplete)
                Exit For
            End If
        Next

        AddListBox2(Now)

        Return 0

    End Function

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll, FrmReportPayrollPF.
    Public File1 As String
    Public file_path() As String
    Private highestPercentageReached As Integer
    Private numberToCompute As Integer
    Public P As String
    Dim ReportNameT As String
    Dim WhYMPTimeSheet As String
    Private Sub ChkPeriod()
        Dim k As Integer
        PeriodStr = ""
        GridEX3.MoveFirst()
        For k = 0 To GridEX3.RowCount - 1
            If GridEX3.GetValue(0) = True Then
                PeriodStr = PeriodStr & "," & "'" & GridEX3.GetValue(1) & "'"
            End If
            GridEX3.MoveNext()
        Next


        If (ChkCust = "rex" Or ChkCust = "garlarex") And (rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี) Then

        Else
            If PeriodStr = "" Then
                MsgBox("ระบุงงวดการจ่ายเงิน ", MsgBoxStyle.Information, "")
                Exit Sub
            End If
        End If
        If PeriodStr <> "" Then
            PeriodStr = PeriodStr.Substring(1)
        End If
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Private PeriodStr As String

    Function ChangeMonthName(ByVal TmpMonth As Object) As String
        Return New System.Globalization.CultureInfo("en-US").DateTimeFormat.GetMonthName(CInt(Val(TmpMonth & "")))
    End Function
    ''' <summary>
    ''' The column headings HCol101-HCol120 and HCol201-HCol220 of rpt from the layout row drConfigReportPR
    ''' (Column11NameT ... Column120NameT, Column21NameT ... Column220NameT; the E names in English).
    ''' </summary>
    Private Sub GetHCol_Mail()
        Dim TE As String = If(Lang = "E" Or _TorE = "E", "E", "T")
        For g As Integer = 1 To 2
            For i As Integer = 1 To 20
                rpt.DataDefinition.FormulaFields("HCol" & g & i.ToString("00")).Text = "'" & drConfigReportPR("Column" & g & i & "Name" & TE) & "'"
            Next
        Next
    End Sub
End Class
