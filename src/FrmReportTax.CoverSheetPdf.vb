' Builds a Crystal Reports cover sheet for either the social-security report or the PND 1 tax
' report, exports it to PDF and uploads it over FTP. GetPDF_New reads the company row first and
' stops if the entity number is missing or zero. It then picks a report layout from rpt_Name and
' the form's radio buttons, and fills its formula fields from form controls. ConvM, cIth and cIus
' supply the month names and the Thai or US date formatting. After the upload succeeds,
' SaveTMP_PayrollWorkplaze is called, and the local path is stored in SPath. Option Compare Text
' makes string comparisons here case-insensitive, including the Select Case on rpt_Name and L =
' "T" in ConvM.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Value supplies PDay, PMonth and Pyear in both branches; in the tax branch an empty Text
    ''' blanks those three fields instead.
    ''' </summary>
    Friend WithEvents calen1 As Janus.Windows.CalendarCombo.CalendarCombo
    ''' <summary>
    ''' Its Value is formatted as dd/MMM/yyyy into the tax report's PDate formula, in th-TH or en-US
    ''' depending on rdoThai.
    ''' </summary>
    Friend WithEvents ccbPay As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents chkOldReport As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Checked sends '1' and unchecked sends '0' to the tax report's chktax formula.
    ''' </summary>
    Friend WithEvents chkna As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The tax branch makes this visible, auto-sized and moved to (395, 402), with new caption
    ''' text, each time the PND 1 cover sheet is exported.
    ''' </summary>
    Friend WithEvents ChkResign As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A non-empty Text is used as the branch tax ID and looked up with getAddressTax; an empty
    ''' Text falls back to the main-office address.
    ''' </summary>
    Friend WithEvents MultiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Passed unquoted into the report's Pagecount formula in both report branches, so it reaches
    ''' the report as a number.
    ''' </summary>
    Private Pagecount As Integer
    ''' <summary>
    ''' Receives the PDF's path under txtRPT_Spath, built from the same folder and file name as the
    ''' FTP upload, before the upload starts.
    ''' </summary>
    Private SPath As String

#Region "GetPDF_New"
    Public Sub GetPDF_New()
        Dim x As New ReportClass
        ' All three queries in this method are built with CompanyID, so they read only the
        ' currently selected company.
        Dim objData As New Mydata(adoConn)
        Dim dsCompany As New DataSet
        sqlStr = "SELECT COM_Company.Company_NameT, COM_Company.Company_NameE, " & _
                    " PR_ConfigCompany.SSFCom , " & _
                    "  PR_ConfigCompany.TaxCom , PR_ConfigCompany.ChkPrint , PR_ConfigCompany.EntityID " & _
                        " FROM PR_ConfigCompany INNER JOIN COM_Company ON PR_ConfigCompany.ID_Company " & _
                        "= COM_Company.ID_Company where Com_Company.ID_Company = " & CompanyID & " "
        objData.GetDataset(dsCompany, sqlStr, "Company")

        ' Appending "" on the next lines turns a Nothing result into an empty string, so later
        ' concatenation into formula text never sees Nothing.
        Dim NameT As String = objData.DS_GetColum(Me, dsCompany, "Company_NameT", "Company")
        Dim NameE As String = objData.DS_GetColum(Me, dsCompany, "Company_NameE", "Company")
        Dim SSFCom As String = objData.DS_GetColum(Me, dsCompany, "SSFCom", "Company") & ""
        Dim TaxCom As String = objData.DS_GetColum(Me, dsCompany, "TaxCom", "Company") & ""
        Dim EntityID As String
        ' Rows(0) needs at least one Company row for CompanyID; the null check happens before
        ' DS_GetColum reads the value.
        If Not IsDBNull(dsCompany.Tables("Company").Rows(0)("EntityID")) Then
            EntityID = objData.DS_GetColum(Me, dsCompany, "EntityID", "Company") & ""
            ' Val turns text without leading digits, or all zeros, into 0, so "abc" and
            ' "0000000000000" both stop the export here, just like a null value.
            If Val(EntityID) = 0 Then
                MsgBox("กรุณาใส่เลขทะเบียนนิติบุคคล13หลักที่หน้าตั้งค่าบริษัท")
                Exit Sub
            End If
        Else
            MsgBox("กรุณาใส่เลขทะเบียนนิติบุคคล13หลักที่หน้าตั้งค่าบริษัท")
            Exit Sub
        End If

        ' A report name matching neither Case leaves x without a loaded report, yet the FTP folder
        ' and upload steps below still run.
        Select Case rpt_Name
            Case "รายงานประกันสังคม", "รายงานสปส.1-10"                   'เช็คเป็นรายงาน สปส1-10

                ' Only rb1 may continue; rb2 shows an error and returns before any report is
                ' loaded.
                If rb2.Checked = True Then
                    MessageBox.Show("ส่งออกได้เฉพาะใบปะหน้า", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                If rb1.Checked = True Then
                    ' Every path inside this block calls Load again with a layout chosen below, so
                    ' this first load is replaced before any formula is set.
                    x.Load(Application.StartupPath & "\ReportPayroll\FSSF110.rpt ")      'ฟอร์แมตเก่า
                    x.Refresh()
                    Dim Check40TwoAll As Boolean
                    Dim TxtSSFBranchNo As String
                    Dim StrAddress As String
                    Dim StrSSFZipCode As String
                    Dim strBRSSFName As String

                    'เช็ดถ้าเป็นรายงาน สปส.1-10 จะใช้ฟอร์แมตตัวใหม่
                    If rb1.Checked = True Then
                        ' An empty branch combo means branch number "000000".
                        If cmbBranchSSF.Text = "" Then
                            TxtSSFBranchNo = "000000"
                        Else
                            TxtSSFBranchNo = cmbBranchSSF.Value
                        End If

                        Dim strSSFTel As String
                        Dim strSSFFAX As String
                        ' The variables passed here are read afterwards as outputs: Check40TwoAll
                        ' picks the layout, and the address, zip, phone, fax and branch name fill
                        ' the new layout's formulas.
                        getAddress(TxtSSFBranchNo, Check40TwoAll, StrAddress, StrSSFZipCode, strSSFTel, strSSFFAX, strBRSSFName)

                        ' The new layout with address fields is used only when getAddress sets
                        ' Check40TwoAll and chkTaxAll is unchecked; otherwise the older layout
                        ' receives just SocialNo.
                        If Check40TwoAll = True And chkTaxAll.Checked = False Then
                            If cmbBranchSSF.Text = "" Then
                                TxtSSFBranchNo = "000000"
                            Else
                                ' Here the branch number is taken from column 0 of the drop-down
                                ' list, not from cmbBranchSSF.Value as on the earlier assignment.
                                TxtSSFBranchNo = cmbBranchSSF.DropDownList.GetValue(0)
                            End If

                            If rdoThai.Checked = True Then
                                x.Load(Application.StartupPath & "\ReportPayroll\FSSF110new.rpt ")
                            Else
                                x.Load(Application.StartupPath & "\ReportPayroll\FSSF110new_E.rpt ")
                            End If

                            ' Text values are wrapped in single quotes so Crystal reads each
                            ' formula as a string literal; numeric formulas such as PDay and
                            ' Pagecount are set without quotes.
                            x.DataDefinition.FormulaFields("SocialNo").Text = "'" & TxtSSFBranchNo & "'"
                            x.DataDefinition.FormulaFields("Addr").Text = "'" & StrAddress & "'"
                            x.DataDefinition.FormulaFields("SSFZipCode").Text = "'" & StrSSFZipCode & "'"
                            x.DataDefinition.FormulaFields("SSFTel").Text = "'" & strSSFTel & "'"
                            x.DataDefinition.FormulaFields("SSFFAX").Text = "'" & strSSFFAX & "'"
                            x.DataDefinition.FormulaFields("BranchSSFName").Text = "'" & strBRSSFName & "'"
                        Else
                            If rdoThai.Checked = True Then
                                x.Load(Application.StartupPath & "\ReportPayroll\FSSF110.rpt ")
                            Else
                                x.Load(Application.StartupPath & "\ReportPayroll\FSSF110_E.rpt ")
                            End If
                            x.DataDefinition.FormulaFields("SocialNo").Text = "'" & TxtSSFBranchNo & "'"
                        End If

                        ' Lang and Payer keep a trailing space inside the quotes, so the report
                        ' receives, for example, 'T ' rather than 'T'.
                        x.DataDefinition.FormulaFields("Lang").Text = "'" & _TorE & " '"            'ภาษา
                        x.DataDefinition.FormulaFields("Payer").Text = "'" & _txtPayer.Text & " '"      'ชื่อผู้ชำระ
                        x.DataDefinition.FormulaFields("PDay").Text = "" & calen1.Value.Day & ""  'วันที่จ่าย
                        ' Pyear is a String, so the comparisons below convert it to a number. For
                        ' example, 2023 becomes 2566 in the Thai branch (+543), and 2566 becomes
                        ' 2023 in the English branch (-543).
                        Dim Pyear As String = ccmYear.Value.Year                                      'ปีจ่าย
                        If rdoThai.Checked = True Then
                            x.DataDefinition.FormulaFields("PMonth").Text = "'" & ConvM(calen1.Value.Month, "T") & "'"    'เดือนจ่าย
                            ' The th-TH culture formats "yyyy" with the Thai Buddhist calendar, so
                            ' a 2024 payment date prints as 2567. The English branch below also
                            ' uses cIth for this field.
                            x.DataDefinition.FormulaFields("Pyear").Text = "'" & calen1.Value.ToString("yyyy", cIth) & "'"          'ปีพศ.จ่าย
                            If Pyear < 2500 Then
                                Pyear = Val(Pyear) + 543
                            End If
                            x.DataDefinition.FormulaFields("Syear").Text = "'" & Pyear & "'"          'ปี พศงวด
                            x.DataDefinition.FormulaFields("SMonth").Text = "'" & Changemm(clcSend.Value.Month) & "'"  'เดือนงวด
                            x.DataDefinition.FormulaFields("SCoName").Text = "'" & NameT & "'"          'ชื่อบริษัท
                        Else
                            x.DataDefinition.FormulaFields("PMonth").Text = "'" & ConvM(calen1.Value.Month, " ") & "'"    'เดือนจ่าย
                            x.DataDefinition.FormulaFields("Pyear").Text = "'" & calen1.Value.ToString("yyyy", cIth) & "'"         'ปีพศ.จ่าย
                            If Pyear >= 2500 Then
                                Pyear = Val(Pyear) - 543
                            End If
                            x.DataDefinition.FormulaFields("Syear").Text = "'" & Pyear & "'"          'ปี พศงวด
                            x.DataDefinition.FormulaFields("SMonth").Text = "'" & ChangemmEng(clcSend.Value.Month) & "'" 'เดือนงวด
                            x.DataDefinition.FormulaFields("SCoName").Text = "'" & NameE & "'"          'ชื่อบริษัท
                        End If

                        ' This assignment happens after Syear has already been written, so it does
                        ' not change any formula set above.
                        Pyear = clcSend.Value.Year
                        x.DataDefinition.FormulaFields("CoSSFID").Text = "'" & SSFCom & "'" 'เลขที่บริษัท
                        x.DataDefinition.FormulaFields("Pagecount").Text = "" & Pagecount & ""
                        x.DataDefinition.FormulaFields("SPosition").Text = "'" & txtPosition.Text & "'"  'ตำแหน่งผู้ชำระ
                        ' The social-security layout gets PR_ConfigPayroll and PRT_TmpReportSSF in
                        ' its table list, while the tax branch uses PR_ConfigCompany and
                        ' PRT_TmpReportTax.
                        x._Master_Table("PNM_Amphur,PNM_District,PNM_Province,PNT_Person,PR_ConfigPayroll,PRT_DataPay,PRT_TmpReportSSF")
                        Dim tableSql As String = "SELECT  *  FROM  PRM_BranchSSF where  PRM_BranchSSF.companyid = " & CompanyID & " "
                        x._Table("PRM_BranchSSF", tableSql)
                        tableSql = "SELECT  *  FROM Com_Company where  Id_company = " & CompanyID
                        x._Table("Com_Company", tableSql)
                    End If
                End If

            ' This branch builds the PND 1 tax cover sheet and, like the social-security branch,
            ' rejects rb2 before loading anything.
            Case "รายงานภงด. 1"                             'เช็คเป็นรายงานภาษี

                If rb2.Checked = True Then
                    MessageBox.Show("ส่งออกได้เฉพาะใบปะหน้า", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                If rb1.Checked = True Then
                    Dim TxtBranchTaxID As String
                    Dim TxtBrTaxName As String
                    Dim TxtTaxAdd As String
                    Dim TxtTaxSoi As String
                    Dim TxtTaxRoad As String
                    Dim TxtTaxDistrict As String
                    Dim TxtTaxAmphur As String
                    Dim TxtTaxProv As String
                    Dim TxtCotel As String
                    Dim TxtTaxZipcode As String


                    If rdoThai.Checked = True Then
                        x.Load(Application.StartupPath & "\ReportPayroll\FTax1.rpt ")
                        ' Payyear is formatted with th-TH (Buddhist year) for the Thai layout and
                        ' with en-US (Gregorian year) for FTax1_E.rpt.
                        x.DataDefinition.FormulaFields("Payyear").Text = "'" & ccmYear.Value.ToString("yyyy", cIth) & "'"
                    Else
                        x.Load(Application.StartupPath & "\ReportPayroll\FTax1_E.rpt ")
                        x.DataDefinition.FormulaFields("Payyear").Text = "'" & ccmYear.Value.ToString("yyyy", cIus) & "'"
                    End If
                    ' Val gives 0 for a TMM value without leading digits, and the result goes into
                    ' TM as an unquoted number.
                    x.DataDefinition.FormulaFields("TM").Text = "" & Val(TMM) & ""

                    x.Refresh()
                    ChkResign.Visible = True
                    ChkResign.AutoSize = True
                    ChkResign.Location = New System.Drawing.Point(395, 402)
                    ChkResign.Text = "แสดงพนักงานที่มีเฉพาะ40(2)ด้วย"
                    ' Formulas 21 through 24 of the cry1 control are cleared on every tax export;
                    ' x does not depend on them.
                    cry1.Formulas(21) = ""
                    cry1.Formulas(22) = ""
                    cry1.Formulas(23) = ""
                    cry1.Formulas(24) = ""

                    ' Both branches fill the same ten Branch formulas; they differ only in the
                    ' lookup used. getAddressTax uses the selected branch ID, while
                    ' getAddressTaxmain starts from an ID of four spaces.
                    If MultiColumnCombo1.Text <> "" Then
                        TxtBranchTaxID = MultiColumnCombo1.Text
                        getAddressTax(TxtBranchTaxID, TxtBrTaxName, TxtTaxAdd, TxtTaxSoi, TxtTaxRoad, TxtTaxDistrict, _
                                      TxtTaxAmphur, TxtTaxProv, TxtCotel, TxtTaxZipcode)

                        x.DataDefinition.FormulaFields("BranchTaxID").Text = "'" & TxtBranchTaxID & "'"
                        x.DataDefinition.FormulaFields("BranchTaxaddName").Text = "'" & TxtBrTaxName & "'"
                        x.DataDefinition.FormulaFields("BranchAdd").Text = "'" & TxtTaxAdd & "'"
                        x.DataDefinition.FormulaFields("Branchsoi").Text = "'" & TxtTaxSoi & "'"
                        x.DataDefinition.FormulaFields("BranchRoad").Text = "'" & TxtTaxRoad & "'"
                        x.DataDefinition.FormulaFields("BranchDistrict").Text = "'" & TxtTaxDistrict & "'"
                        x.DataDefinition.FormulaFields("BranchAmphur").Text = "'" & TxtTaxAmphur & "'"
                        x.DataDefinition.FormulaFields("BranchProv").Text = "'" & TxtTaxProv & "'"
                        x.DataDefinition.FormulaFields("BranchTel").Text = "'" & TxtCotel & "'"
                        x.DataDefinition.FormulaFields("BranchZipcode").Text = "'" & TxtTaxZipcode & "'"

                    Else
                        TxtBranchTaxID = "    "

                        getAddressTaxmain(TxtBranchTaxID, TxtBrTaxName, TxtTaxAdd, TxtTaxSoi, TxtTaxRoad, TxtTaxDistrict, _
                                             TxtTaxAmphur, TxtTaxProv, TxtCotel, TxtTaxZipcode)

                        x.DataDefinition.FormulaFields("BranchTaxID").Text = "'" & TxtBranchTaxID & "'"
                        x.DataDefinition.FormulaFields("BranchTaxaddName").Text = "'" & TxtBrTaxName & "'"
                        x.DataDefinition.FormulaFields("BranchAdd").Text = "'" & TxtTaxAdd & "'"
                        x.DataDefinition.FormulaFields("Branchsoi").Text = "'" & TxtTaxSoi & "'"
                        x.DataDefinition.FormulaFields("BranchRoad").Text = "'" & TxtTaxRoad & "'"
                        x.DataDefinition.FormulaFields("BranchDistrict").Text = "'" & TxtTaxDistrict & "'"
                        x.DataDefinition.FormulaFields("BranchAmphur").Text = "'" & TxtTaxAmphur & "'"
                        x.DataDefinition.FormulaFields("BranchProv").Text = "'" & TxtTaxProv & "'"
                        x.DataDefinition.FormulaFields("BranchTel").Text = "'" & TxtCotel & "'"
                        x.DataDefinition.FormulaFields("BranchZipcode").Text = "'" & TxtTaxZipcode & "'"
                    End If

                    ' When this condition is false, the Detail formulas are blanked only if
                    ' Ck_TypeProgram_Eco is 3; otherwise they keep whatever the .rpt file defines.
                    If chkOldReport.Checked = True And rb2.Checked = True Then
                        x.DataDefinition.FormulaFields("Detail1").Text = "'" & txtDetail1.Text & "'"
                        x.DataDefinition.FormulaFields("Detail2").Text = "'" & txtDetail2.Text & "'"
                        x.DataDefinition.FormulaFields("Detail3").Text = "'" & txtDetail3.Text & "'"
                        x.DataDefinition.FormulaFields("Detail4").Text = "'" & txtDetail4.Text & "'"
                    Else
                        If Ck_TypeProgram_Eco = 3 Then
                            x.DataDefinition.FormulaFields("Detail1").Text = "''"
                            x.DataDefinition.FormulaFields("Detail2").Text = "''"
                            x.DataDefinition.FormulaFields("Detail3").Text = "''"
                            x.DataDefinition.FormulaFields("Detail4").Text = "''"
                        End If

                    End If

                    x.DataDefinition.FormulaFields("Payer").Text = "'" & txtPayer.Text & "'"
                    x.DataDefinition.FormulaFields("Position").Text = "'" & txtPosition.Text & "'"

                    ' An empty payment-date control sends empty strings rather than reading
                    ' calen1.Value. Unlike the social-security branch, PDay is quoted here as a
                    ' string.
                    If calen1.Text = "" Then
                        x.DataDefinition.FormulaFields("PDay").Text = "''"
                        x.DataDefinition.FormulaFields("PMonth").Text = "''"
                        x.DataDefinition.FormulaFields("Pyear").Text = "''"
                    Else
                        x.DataDefinition.FormulaFields("PDay").Text = "'" & calen1.Value.Day & "'"
                        If rdoThai.Checked = True Then
                            x.DataDefinition.FormulaFields("PMonth").Text = "'" & ConvM(calen1.Value.Month, "T") & "'"
                            x.DataDefinition.FormulaFields("Pyear").Text = "'" & calen1.Value.ToString("yyyy", cIth) & "'"
                        Else
                            x.DataDefinition.FormulaFields("PMonth").Text = "'" & ConvM(calen1.Value.Month, " ") & "'"
                            x.DataDefinition.FormulaFields("Pyear").Text = "'" & calen1.Value.ToString("yyyy", cIus) & "'"
                        End If
                    End If

                    x.DataDefinition.FormulaFields("IdTaxCo").Text = "'" & TaxCom & "'"     'จุดบอกเลขภาษีบริษัท

                    If rdoThai.Checked = True Then      'parameter เกี่ยวกับ พขร. จ่าย
                        ' dd/MMM/yyyy with th-TH gives a Thai abbreviated month and Buddhist year;
                        ' with en-US it gives, for example, 05/Mar/2024.
                        x.DataDefinition.FormulaFields("PDate").Text = "'" & ccbPay.Value.ToString("dd/MMM/yyyy", cIth) & "'"
                    Else
                        x.DataDefinition.FormulaFields("PDate").Text = "'" & ccbPay.Value.ToString("dd/MMM/yyyy", cIus) & "'"
                    End If
                    ' TS is set to a constant 1 as a numeric formula.
                    x.DataDefinition.FormulaFields("TS").Text = "1"
                    x.DataDefinition.FormulaFields("IDTaxNiti").Text = "'" & EntityID & "'" 'เลขประจำตัวนิติบุคคล

                    If chkna.Checked = True Then
                        x.DataDefinition.FormulaFields("chktax").Text = "'1'"
                    Else
                        x.DataDefinition.FormulaFields("chktax").Text = "'0'"
                    End If

                    x.DataDefinition.FormulaFields("Pagecount").Text = "" & Pagecount & ""
                    x._Master_Table("PNM_Amphur,PNM_District,PNM_Province,PNT_Person,PR_ConfigCompany,PRT_DataPay,PRT_TmpReportTax")
                    Dim tableSql As String = "SELECT  *  FROM Com_Company where  Id_company = " & CompanyID
                    x._Table("Com_Company", tableSql)
                End If
        End Select

        ' WebRequest.Create chooses the request class from the URI scheme, so this path must be an
        ' ftp URI for the result to be assigned to FtpWebRequest.
        Dim path As String = "" & txtRPT_PathAttach & txtCompany
        Try
            ' Any error from MKD, including a refused request for a folder that already exists, is
            ' swallowed, so creating the folder does not block the upload.
            Dim request As FtpWebRequest = WebRequest.Create(path)
            request.Proxy = Nothing
            request.Method = "MKD"
            Dim response As FtpWebResponse = request.GetResponse
            response.Close()
        Catch ex As Exception

        End Try

        ' The company folder is created first, then the report-code folder inside it, because MKD
        ' makes one level at a time.
        path = "" & txtRPT_PathAttach & txtCompany & "/" & txtRPT_Code
        Try
            Dim request As FtpWebRequest = WebRequest.Create(path)
            request.Proxy = Nothing
            request.Method = "MKD"
            Dim response As FtpWebResponse = request.GetResponse
            response.Close()
        Catch ex As Exception

        End Try

        Try

            ' Any exception in this block, from the PDF export, the file name or the FTP transfer,
            ' ends in the same message, and SaveTMP_PayrollWorkplaze is skipped.
            Dim ms As MemoryStream = x.ExportToStream(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat)
            Dim item As Byte() = ms.ToArray
            Dim FileName As String = ""
            Dim IDGenerator As Guid = Guid.NewGuid()
            ' A new upper-case GUID gives each upload a unique file name, even when the period and
            ' sequence prefix repeat.
            FileName = "" & IDGenerator.ToString().ToUpper() & ""

            ' The name is chkY, txtMonth, the period padded to two digits, then lblNum plus one.
            ' For example, with period "3" and lblNum "4", this gives …03 5_GUID.pdf written
            ' together as …035_GUID.pdf. lblNum.Text + 1 is a numeric addition, so a non-numeric
            ' label throws here.
            Dim uri As String = "" & path & "/" & chkY & txtMonth & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "" & (lblNum.Text + 1) & "_" & FileName & ".pdf"
            SPath = "" & txtRPT_Spath & txtCompany & "/" & txtRPT_Code & "/" & chkY & txtMonth & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "" & (lblNum.Text + 1) & "_" & FileName & ".pdf"

            Dim request As FtpWebRequest = WebRequest.Create(uri)
            request.Proxy = Nothing
            ' The upload is a binary transfer in active mode (UsePassive False), and KeepAlive
            ' False closes the connection once the request ends.
            request.UseBinary = True
            request.UsePassive = False
            request.KeepAlive = False
            request.Method = "STOR"

            ' The whole PDF byte array is written to the request stream, and Using disposes the
            ' stream even if Write fails.
            Using PStream As Stream = request.GetRequestStream
                PStream.Write(item, 0, item.Length)
                PStream.Close()
            End Using
            ' GetResponse waits for the server to confirm the transfer, so
            ' SaveTMP_PayrollWorkplaze runs only after the upload completed without an exception.
            request.GetResponse.Close()
            SaveTMP_PayrollWorkplaze()

        Catch ex As Exception
            ' The message is shown for any failure in the Try, not only for FTP errors.
            MessageBox.Show("ไม่สามารถส่งไฟล์ไปยัง ftp ได้", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' These calls run after the upload, whether it succeeded or failed, but not after the
        ' early Exit Sub returns above.
        x.Close()
        x.Dispose()
    End Sub
#End Region

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Function ConvM(ByVal m1 As Int32, ByVal L As String) As String

        ' "T" selects Thai month names, and any other L selects English; the callers pass " ".
        ' Because of Option Compare Text, "t" also selects Thai.
        If L = "T" Then
            Select Case m1
                Case 1
                    Return "มกราคม"
                Case 2
                    Return "กุมภาพันธ์"
                Case 3
                    Return "มีนาคม"
                Case 4
                    Return "เมษายน"
                Case 5
                    Return "พฤษภาคม"
                Case 6
                    Return "มิถุนายน"
                Case 7
                    Return "กรกฏาคม"
                Case 8
                    Return "สิงหาคม"
                Case 9
                    Return "กันยายน"
                Case 10
                    Return "ตุลาคม"
                Case 11
                    Return "พฤศจิกายน"
                Case 12
                    Return "ธันวาคม"
            End Select
        Else
            ' A month outside 1 to 12 matches no Case, and the function falls through to return
            ' Nothing.
            Select Case m1
                Case 1
                    Return "January"
                Case 2
                    Return "February"
                Case 3
                    Return "March"
                Case 4
                    Return "April"
                Case 5
                    Return "May"
                Case 6
                    Return "June"
                Case 7
                    Return "July"
                Case 8
                    Return "August"
                Case 9
                    Return "September"
                Case 10
                    Return "October"
                Case 11
                    Return "November"
                Case 12
                    Return "December"
            End Select

        End If

    End Function

    ''' <summary>
    ''' th-TH uses the Thai Buddhist calendar by default, so "yyyy" produces the Gregorian year plus
    ''' 543. cIus formats the same date with the Gregorian year.
    ''' </summary>
    Dim cIth As New System.Globalization.CultureInfo("th-TH")
    Dim cIus As New System.Globalization.CultureInfo("en-US")
End Class
