Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net.Mail
Imports System.Globalization
Imports System.Text
Imports System.Threading

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    Sub SendMails(ByVal rpt_N As String)

        Dim i As Integer = 1, j, k As Integer
        Dim Err_Send As String
        Dim File1_TTS As String
        Dim File1_Desc As String
        Dim Emp_name, Email_Nonasurn As String
        Dim totper() As Long
        Dim CountPosttest As String
        Dim Pass_type As Integer
        ReDim totper(0 To 2)
        Dim Fax_page As String
        Dim ShortFilesDots As String
        Dim checkpass As String
        Dim Datecurrent As String
        Dim PaySlit_path_allFolder As String
        Dim directorypath As String
        Dim percentComplete As Integer
        If ChkCust = "dorridor" Then
            sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email, PNT_Person.Birthdate "
            sqlStr &= " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN       PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN     PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN    PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN   PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN     COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN   PRT_Signature ON COM_Company.ID_Company = PRT_Signature.companyid  LEFT OUTER JOIN    PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN   PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN    PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
            sqlStr &= " Where  " & WhereUser & " and  PR_ConfigIncome.id_company = " & CompanyID & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1" & " " & " and PNT_Person.Resignstatus= 1 " & " and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'"
            sqlStr &= Wh & ""
        ElseIf ChkCust = "valrinia" Or ChkCust = "alnovio" Then
            If ChkCurrent.Checked = True Then
                sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email, PNT_Person.Birthdate,PNT_Person.IdentityID "
                sqlStr &= " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN       PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN     PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN    PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN   PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN     COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN    PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN   PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN    PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                sqlStr &= " Where  " & WhereUser & " and  PR_ConfigIncome.id_company = " & CompanyID & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1" & " " & " and PNT_Person.Resignstatus= 1 " & " and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'"
                sqlStr &= Wh & ""
            ElseIf ChkResign.Checked = True Then
                sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email, PNT_Person.Birthdate,PNT_Person.IdentityID "
                sqlStr &= " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN       PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN     PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN    PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN   PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN     COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN    PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN   PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN    PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                sqlStr &= " Where  " & WhereUser & " and  PR_ConfigIncome.id_company = " & CompanyID & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1" & " " & " and PNT_Person.Resignstatus= 0 " & " and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'"
                sqlStr &= Wh & ""
            Else
                sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email, PNT_Person.Birthdate,PNT_Person.IdentityID "
                sqlStr &= " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN       PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN     PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN    PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN   PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN     COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN    PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN   PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN    PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
                sqlStr &= " Where  " & WhereUser & " and  PR_ConfigIncome.id_company = " & CompanyID & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1" & "   " & " and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'"
                sqlStr &= Wh & ""
            End If


        Else
            sqlStr = "SELECT  distinct PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_PersonDetail.Email, PNT_Person.Birthdate "
            sqlStr &= " FROM    PNT_Person AS PNT_Person LEFT OUTER JOIN       PNM_Cmb3 AS PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb4 AS PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN     PNM_Cmb5 AS PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_Cmb6 AS PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_EmpType AS PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Position AS PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN    PRT_DataPay AS PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   PRT_Payment AS PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN   PNM_Cmb1 AS PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN     COM_Company AS COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   PNM_Initial AS PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Cmb2 AS PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN   PR_ConfigIncome AS PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  PNT_PersonDetail ON PNT_Person.PersonID =PNT_PersonDetail.PersonID LEFT OUTER JOIN    PRM_BranchBank AS PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    vWTimeSheet AS vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayYear = vWTimeSheet.TSYear AND  PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod LEFT OUTER JOIN   PRM_CostCenter AS PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN    PRM_PayType AS PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN    PRM_BankName AS PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
            sqlStr &= " Where  " & WhereUser & " and  PR_ConfigIncome.id_company = " & CompanyID & " and  pnt_person.CompanyID = " & CompanyID & " and PNT_Person.ChkDeletePerson = 1" & " " & " and PNT_Person.Resignstatus= 1 " & " and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'"
            sqlStr &= Wh & ""

        End If

        If ChkCust = "dalvavan" Or ChkCust = "dorridor" Then
            Fax_page = "0000"
        ElseIf ChkCust = "valrinia" Then
            Fax_page = "0000"
        ElseIf ChkCust = "alnovio" Then
            Fax_page = ""

        Else
            ' The box holds the PDF password, then a comma and the folder the files go to. A
            ' password without a comma gives no folder, as for the customers above.
            checkpass = Trim(txtpassword.Text)
            Fax_page = checkpass.Split(",")(0)
            If checkpass.Contains(",") Then directorypath = checkpass.Split(",")(1)

        End If
        Try
            ds.Tables("Export_pdfPerson").Clear()
        Catch ex As Exception

        End Try


        da.GetDataset(ds, sqlStr, "Export_pdfPerson")

        If ChkCust = "dalvavan" Or ChkCust = "dorridor" Or ChkCust = "alnovio" Then
            If ds.Tables("Export_pdfPerson").Rows.Count = 0 Then

                MessageBox.Show("ไม่พบ 50ทวิ ที่ต้องการส่ง")
                XtraProgressBar1.Visible = False
                Exit Sub
            End If
            ListBox1.Items.Clear()
            Label31.Text = ""
            GroupBox14.Visible = True
            GroupBox14.Left = gexLoanDetail.Left
            GroupBox14.Width = gexLoanDetail.Width
        End If

        totper(0) = 0
        totper(1) = 0
        totper(2) = 0
        totper(0) = ds.Tables("Export_pdfPerson").Rows.Count
        XtraProgressBar1.Visible = True

        XtraProgressBar1.BarValue = 0
        XtraProgressBar1.Visible = True
        For Each dr In ds.Tables("Export_pdfPerson").Rows


            Application.DoEvents()
            totper(1) = totper(1) + 1


            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int((totper(1) / totper(0)) * 100)
                XtraProgressBar1.TextBegin = dr("PersonCode") & "  "

                XtraProgressBar1.BarPerformStep()
            End If
            If rpt_N = "รายงาน50ทวิ" Then
                Err_Send = ""
                k = k + 1

                If ChkCust = "dorridor" Then

                    rpt.RecordSelectionFormula = "   {pr_configincome.id_company}  = " & ModulClass.CompanyID & "   and  {pnt_person.personcode}  = '" & dr("Personcode") & "'  and {PNT_Person.CompanyID}  = " & ModulClass.CompanyID & "   and {PRT_Payment.Payyear}  = '" & TYY & "' and {PRT_Signature.CompanyID}  = " & ModulClass.CompanyID
                    rpt.Refresh()
                Else
                    rpt.RecordSelectionFormula = "   {pr_configincome.id_company}  = " & ModulClass.CompanyID & "   and  {pnt_person.personcode}  = '" & dr("Personcode") & "'  and {PNT_Person.CompanyID}  = " & ModulClass.CompanyID & "   and {PRT_Payment.Payyear}  = '" & TYY & "' "
                    rpt.Refresh()
                End If


                P = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid().ToString() & ".pdf")
                rpt.ExportToDisk(ExportFormatType.PortableDocFormat, P)

                ShortFilesDots = P

                If ChkCust = "dalvavan" Or ChkCust = "dorridor" Or ChkCust = "valrinia" Or ChkCust = "alnovio" Then
                    Email_Nonasurn = dr("Email") & ""
                    Emp_name = dr("FnameT") & " " & dr("LnameT") & ""
                    Datecurrent = System.Globalization.CultureInfo.CurrentCulture.Name  ' เช็คภาษาเครื่อง
                    Dim origCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
                    If ChkCust = "dorridor" Then
                        PaySlit_path_allFolder = Application.StartupPath & "\SendMail\" & dr("Personcode") & "_50Tawi_" & TYY & "_" & k & "_" & Format(Now, "ddMMyyyy HHmmss") & ".pdf"
                        If System.IO.File.Exists(PaySlit_path_allFolder) = True Then
                            Try
                                System.IO.File.Delete(PaySlit_path_allFolder)
                            Catch ex As Exception
                                MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง") : Exit Sub
                            End Try


                        End If
                        If Datecurrent = "th-TH" Then
                            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US") ' กำหนดภาษาปี ค.ศ. 
                        End If
                        Fax_page = Format(dr("Birthdate"), "ddMMyyyy")

                    Else
                        If ChkCust = "valrinia" Then
                            PaySlit_path_allFolder = Application.StartupPath & "\SendMail\" & dr("Personcode") & "_50Tawi_" & TYY & "_" & k & "_" & Format(Now, "ddMMyyyy HHmmss") & ".pdf"
                            If System.IO.File.Exists(PaySlit_path_allFolder) = True Then
                                Try
                                    System.IO.File.Delete(PaySlit_path_allFolder)
                                Catch ex As Exception
                                    MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง") : Exit Sub
                                End Try


                            End If

                            If Datecurrent = "th-TH" Then
                                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US") ' กำหนดภาษาปี ค.ศ. 
                            End If
                            Fax_page = Format(dr("Birthdate"), "ddMMyyyy")
                        ElseIf ChkCust = "alnovio" Then

                            PaySlit_path_allFolder = Application.StartupPath & "\SendMail\" & dr("Personcode") & "_50Tawi_" & TYY & "_" & k & "_" & Format(Now, "ddMMyyyy HHmmss") & ".pdf"


                            If System.IO.File.Exists(PaySlit_path_allFolder) = True Then
                                Try
                                    System.IO.File.Delete(PaySlit_path_allFolder)
                                Catch ex As Exception
                                    MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง") : Exit Sub
                                End Try


                            End If
                            If Datecurrent = "th-TH" Then
                                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US") ' กำหนดภาษาปี ค.ศ. 
                            End If

                        Else
                            PaySlit_path_allFolder = Application.StartupPath & "\SendMail\" & dr("Personcode") & "_50BIS_" & TYY & "_" & k & "_" & Format(Now, "ddMMyyyy HHmmss") & ".pdf"
                            If System.IO.File.Exists(PaySlit_path_allFolder) = True Then
                                Try
                                    System.IO.File.Delete(PaySlit_path_allFolder)
                                Catch ex As Exception
                                    MsgBox("เกิดข้อผิดพลาด ให้ออกจากหน้าจอแล้วเลือกเงื่อนไขใหม่อีกครั้งหนึ่ง") : Exit Sub
                                End Try


                            End If
                            If Datecurrent = "th-TH" Then
                                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US") ' กำหนดภาษาปี ค.ศ. 
                            End If
                            Fax_page = Format(dr("Birthdate"), "ddMMyyyy")

                        End If


                    End If


                    Thread.CurrentThread.CurrentCulture = origCulture
                    AddPasswordToPDF(ShortFilesDots, PaySlit_path_allFolder, Fax_page)
                    j = j + 1


                    Try
                        percentComplete = CInt(CSng(j) / CSng(ds.Tables("Export_pdfPerson").Rows.Count) * 100)

                        If percentComplete > (highestPercentageReached) Then
                            highestPercentageReached = percentComplete
                            BackgroundWorker1.ReportProgress(percentComplete)

                        End If
                    Catch ex As Exception
                        percentComplete = Nothing
                    End Try

                    Dim stringBuilder As New StringBuilder()
                    stringBuilder.Append("The following email was sent to you from the Send Mail sample application:")
                    stringBuilder.Append("" & vbCr & vbLf)
                    stringBuilder.Append("" & vbCr & vbLf)
                    stringBuilder.Append("SUBJECT: ")
                    stringBuilder.Append(Trim("50 ทวิ"))
                    stringBuilder.Append("" & vbCr & vbLf)
                    stringBuilder.Append("" & vbCr & vbLf)
                    stringBuilder.Append("MESSAGE: ")
                    stringBuilder.Append(Trim("44"))
                    stringBuilder.Append("" & vbCr & vbLf)

                    '#### ส่งอีเมล์ ####

                    Dim mail As MailMessage = Nothing
                    Dim SmtpServer As New SmtpClient()
                    Try

                        mail = New MailMessage()

                        mail.BodyEncoding = System.Text.Encoding.GetEncoding(874)
                        mail.IsBodyHtml = False
                        mail.To.Add(Email_Nonasurn)
                        mail.From = New MailAddress(Login_Mail)
                        mail.Subject = subJ
                        mail.Body = DetailMail
                        Dim data As New System.Net.Mail.Attachment(PaySlit_path_allFolder)
                        mail.Attachments.Add(data)
                        SmtpServer.Host = Host_mail
                        If SSL = 1 Then
                            SmtpServer.EnableSsl = True
                        Else
                            SmtpServer.EnableSsl = False

                        End If

                        SmtpServer.Credentials = New System.Net.NetworkCredential(Login_Mail, PassWord_mail)
                        SmtpServer.Port = port_mail
                        SmtpServer.Send(mail)
                    Catch ex As Exception

                        If ex.Message = "The operation has timed out." Then

                            If Lang = "E" Or _TorE = "E" Then
                                MessageBox.Show("You check setting email please")
                            Else
                                MessageBox.Show("ระบบผิดพลาดกรุณาตรวจสอบอีกครั้ง")
                                MessageBox.Show(ex.Message)
                            End If
                            Exit Sub
                        End If
                        If Lang = "E" Or _TorE = "E" Then
                            Err_Send = "( Send to error !! )"
                        Else
                            Err_Send = "( การส่งผิดพลาด !! )"

                        End If
                        i = i - 1
                    Finally
                        If mail IsNot Nothing Then mail.Dispose()
                        SmtpServer.Dispose()
                    End Try

                    If File1_TaWi = "" Then
                        File1_TaWi = P & ""
                    Else
                        File1_TaWi = File1_TaWi & "," & P & ""
                    End If

                    file_path = Split(File1_TaWi, ",")

                    rpt.Refresh()

                    AddListBox("" & File1_Desc & "  " & Emp_name & " " & Err_Send & " ")
                    AddLabel("รายการที่ส่งทั้งหมด   " & i & " คน")
                    i = i + 1

                    If BackgroundWorker1.CancellationPending Then
                        Thread.Sleep(500)
                        BackgroundWorker1.ReportProgress(percentComplete)
                        Exit For
                    End If
                    Do While btnStop.Text = "Continue"
                        Thread.Sleep(1000)
                        BackgroundWorker1.ReportProgress(percentComplete)
                        If btnStop.Text = "Pause" Then
                            Exit Do
                        End If
                    Loop
                Else
                    If System.IO.File.Exists(directorypath & "\50Tavi\" & dr("Personcode") & "_50BIS_" & TYY & "_" & k & ".pdf") = True Then
                        System.IO.File.Delete(directorypath & "\50Tavi\" & dr("Personcode") & "_50BIS_" & TYY & "_" & k & ".pdf")
                    End If

                    PaySlit_path_allFolder = directorypath & "\50Tavi\" & dr("Personcode") & "_50BIS_" & TYY & "_" & k & ".pdf"

                    AddPasswordToPDF(ShortFilesDots, PaySlit_path_allFolder, Fax_page)
                    IO.File.Delete(P)

                End If
            Else
                Err_Send = ""
                k = k + 1

                rpt.RecordSelectionFormula = "    {pnt_person.personcode}  = '" & dr("Personcode") & "'  and {PNT_Person.CompanyID}  = " & ModulClass.CompanyID & "   and {PRT_TmpTax91.Payyear}  = '" & TYY & "' "
                rpt.Refresh()

                P = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid().ToString() & ".pdf")
                rpt.ExportToDisk(ExportFormatType.PortableDocFormat, P)

                ShortFilesDots = P


                If System.IO.File.Exists(directorypath & "\91\" & dr("Personcode") & "_PND91_" & TYY & "_" & k & ".pdf") = True Then
                    System.IO.File.Delete(directorypath & "\91\" & dr("Personcode") & "_PND91_" & TYY & "_" & k & ".pdf")
                End If

                PaySlit_path_allFolder = directorypath & "\91\" & dr("Personcode") & "_PND91_" & TYY & "_" & k & ".pdf"

                AddPasswordToPDF(ShortFilesDots, PaySlit_path_allFolder, Fax_page)
                IO.File.Delete(P)

            End If
        Next
        XtraProgressBar1.Visible = False
        MsgBox("เสร็จเรียบร้อย ", MsgBoxStyle.OkOnly, "")

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Public file_path() As String
    Private highestPercentageReached As Integer

    Dim File1_TaWi As String
End Class
