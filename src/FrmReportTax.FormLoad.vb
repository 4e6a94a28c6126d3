' Sets up the tax and social-security report form when it loads. It first fills the sort-order
' list and captions for the language in Lang, then builds the shared report groups and selection
' table. Next it shows, hides, enables, relabels and moves controls according to the report named
' in rpt_Name. Within a report branch, ChkCust turns on extra options for some customer codes,
' such as signature pictures and a mail button, and Ck_TypeProgram_Eco = 3 hides the print-layout
' choices. The month, branch tax address and allowance section combos are bound to their lookup
' tables only after the report switch, and this happens for every report.
Option Compare Text
Imports System.Data.SqlClient
Imports ClosedXML.Excel
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports System.Drawing.Printing
Imports System.Net.Mail

Partial Public Class FrmReportTax
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Runs once as the form loads. Each branch below only changes control state, and the data
  ''' bindings come last, so a new report case needs no extra binding code.
  ''' </summary>
  Private Sub FrmReportTax_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    If Lang = "E" Then
      ' Only English mode passes the form, its group panels and gexLoanDetail to App.SetCtrl. The
      ' Thai branch makes no such call.
      App.SetCtrl(Me, XpGradientPanel1, GroupBox1, GroupBox2, GroupBox3, GroupBox4, GroupBox5, GroupBox6, _
                  GroupBox7, GroupBox8, GroupBox9, GroupBox10, GroupBox11, GroupBox12, gexLoanDetail, gbSSFYear)

      clcSend.Value = Now

      ' The list is cleared before it is filled, so running it again adds no duplicates. The
      ' trailing numbers record each item's position, and both language branches add the items in
      ' the same order. Index 0 and 1 are the fixed keys, and 2 to 7 come from LabelE or LabelT
      ' entries 0 to 5. So an index means the same sort key in either language.
      cmbOrd.Items.Clear()
      cmbOrd.Items.Add("Personcode") '0
      cmbOrd.Items.Add("IdentityID") '1
      cmbOrd.Items.Add(LabelE(0)) '2
      cmbOrd.Items.Add(LabelE(1)) '3
      cmbOrd.Items.Add(LabelE(2)) '4
      cmbOrd.Items.Add(LabelE(3)) '5
      cmbOrd.Items.Add(LabelE(4)) '6
      cmbOrd.Items.Add(LabelE(5)) '7

      ' Only the English branch renames these two grid columns.
      gexLoanDetail.RootTable.Columns(0).Caption = "Condition List"
      gexLoanDetail.RootTable.Columns(1).Caption = "Selection"
    Else
      clcSend.Value = Now

      cmbOrd.Items.Clear()
      cmbOrd.Items.Add("รหัสพนักงาน") '0
      cmbOrd.Items.Add("เลขที่บัตรประชาชน") '1
      cmbOrd.Items.Add(LabelT(0)) '2
      cmbOrd.Items.Add(LabelT(1)) '3
      cmbOrd.Items.Add(LabelT(2)) '4
      cmbOrd.Items.Add(LabelT(3)) '5
      cmbOrd.Items.Add(LabelT(4)) '6
      cmbOrd.Items.Add(LabelT(5)) '7
    End If

    ' Exactly one group builder runs. AddGroupSMpay runs in mode 3, where cknewp3 is also hidden,
    ' and AddGroup runs in every other mode.
    If Ck_TypeProgram_Eco = 3 Then

      Call AddGroupSMpay()
      cknewp3.Visible = False
    Else
      Call AddGroup()
    End If

    ' These three calls run for every report, before the report switch. LoadTxt, by contrast, is
    ' called only inside some report cases.
    Call LoadTxt2()

    NewTable()
    Call Load_DataSelect()

    ' The year, pay-date and calendar pickers default to the current time. clcSend was already set
    ' in both language branches.
    ccmYear.Value = Now
    ccbPay.Value = Now
    calen1.Value = Now

    ' The title starts as the report name. English branches that set Me.Text replace it, and any
    ' case that sets no English title keeps rpt_Name as the title.
    Text = rpt_Name
    ' There is no Case Else. A report name not listed keeps the control state set above and still
    ' gets the bindings that follow End Select.
    Select Case rpt_Name
      ' This is the only case that sets mccMonth and ccmPeriod to enabled. Most other tax cases
      ' disable them or leave them as they are.
      Case Report_Name.รายงาน50ทวิภงด3
        chkNoZeroTax.Visible = False
        mccMonth.Enabled = True
        ccmPeriod.Enabled = True
        rb1.Visible = False
        rb2.Visible = False
        Label1.Text = "มาตรา (สำหรับ ภงด.)"

        ' The tax cases show MultiColumnCombo1 in place of mccTax, while the social-security cases
        ' hide both.
        MultiColumnCombo1.Visible = True
        mccTax.Visible = False

        If Lang = "E" Then
          Me.Text = "50th report (income tax form no.3)"
          ' In English mode column 1 of each dropdown reads the English-name fields. The
          ' DataSource is set after the Select Case, so the column mapping is already in place
          ' when the data arrives.
          mccTax.DropDownList.Columns(1).DataMember = "BranchTaxNameE"
          MultiColumnCombo1.DropDownList.Columns(1).DataMember = "BranchTaxaddNameE"

          Label1.Text = "Section code (For tax form)"
        End If

        ' This block, which hides the print-layout choices in mode 3, is repeated in most cases. A
        ' change to it has to be made in each of those cases.
        If Ck_TypeProgram_Eco = 3 Then
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
        End If

      ' chkOldReport is checked and then hidden, so the user cannot clear it for this report. The
      ' month and period pickers are disabled.
      Case Report_Name.รายงานภงด3ก

        ChkNoZero.Visible = False
        Call LoadTxt()

        mccMonth.Enabled = False
        MccAllwSect.Enabled = True
        MccAllwSect.Visible = True
        cmbBranchSSF.Visible = False
        ccmPeriod.Enabled = False

        Label1.Text = "มาตรา (สำหรับ ภงด.)"

        GBDetail.Visible = True
        chkOldReport.Checked = True
        chkOldReport.Visible = False

        Label1.Text = "มาตรา (สำหรับ ภงด.)"
        MultiColumnCombo1.Visible = True
        mccTax.Visible = False

        If Lang = "E" Then
          Me.Text = "Report sending income tax form no.3 Kor"
          mccTax.DropDownList.Columns(1).DataMember = "BranchTaxNameE"
          MultiColumnCombo1.DropDownList.Columns(1).DataMember = "BranchTaxaddNameE"

          Label1.Text = "Section code (For tax form)"
        End If

        If Ck_TypeProgram_Eco = 3 Then
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
        End If

      ' This case differs from the ภงด3ก case in three ways: ChkNoZero is shown, LoadTxt runs
      ' after the label change, and the month and period pickers are left untouched.
      Case Report_Name.รายงานภงด3
        ChkNoZero.Visible = True

        MccAllwSect.Enabled = True
        MccAllwSect.Visible = True
        cmbBranchSSF.Visible = False

        GBDetail.Visible = True
        chkOldReport.Checked = True
        chkOldReport.Visible = False

        Label1.Text = "มาตรา (สำหรับ ภงด.)"
        Call LoadTxt()

        MultiColumnCombo1.Visible = True
        mccTax.Visible = False
        If Lang = "E" Then
          Me.Text = "Report sending income tax form no.3"
          mccTax.DropDownList.Columns(1).DataMember = "BranchTaxNameE"
          MultiColumnCombo1.DropDownList.Columns(1).DataMember = "BranchTaxaddNameE"

          Label1.Text = "Section code (For tax form)"
        End If
        If Ck_TypeProgram_Eco = 3 Then
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
        End If

      ' GetBranchSSF fills cmbBranchSSF before the combo replaces MccAllwSect on screen. Label1
      ' gets the Thai SSF-branch caption in both languages here, because the English block sets
      ' only the title.
      Case Report_Name.รายงานหนังสือรับรองหักเงินสมทบ

        mccMonth.Enabled = False

        ccmPeriod.Enabled = False
        clcSend.Enabled = False

        rdSSF.Visible = True
        chkNoZeroTax.Visible = False
        ChkNoZero.Visible = True
        chkMaxMin.Visible = True


        Call GetBranchSSF()

        MccAllwSect.Visible = False
        cmbBranchSSF.Visible = True

        Label1.Text = "ลำดับสาขาประกันสังคม"
        GroupBox8.Enabled = False
        Label23.Visible = False
        MultiColumnCombo1.Visible = False
        mccTax.Visible = False

        If Lang = "E" Then
          Me.Text = "Certificate of deduction of contributions"
        End If

        If Ck_TypeProgram_Eco = 3 Then
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
          GroupBox8.Visible = False
        End If

      ' This is the same setup as the certificate case above, except that chkMaxMin stays as it is
      ' and txtArea with its label is shown. No English title is set, so Me.Text stays rpt_Name.
      Case Report_Name.รายงานหนังสือรับรองหักเงินสมทบรายละเอียด

        mccMonth.Enabled = False

        ccmPeriod.Enabled = False
        clcSend.Enabled = False

        rdSSF.Visible = True
        chkNoZeroTax.Visible = False
        ChkNoZero.Visible = True

        Call GetBranchSSF()

        MccAllwSect.Visible = False
        cmbBranchSSF.Visible = True

        Label1.Text = "ลำดับสาขาประกันสังคม"
        GroupBox8.Enabled = False
        Label23.Visible = False
        MultiColumnCombo1.Visible = False
        mccTax.Visible = False
        txtArea.Visible = True
        lblArea.Visible = True

        If Ck_TypeProgram_Eco = 3 Then
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
          GroupBox8.Visible = False
        End If

      ' gbSSFYear is shown and the month picker disabled. In mode 3, ChkModify is checked and then
      ' hidden, which forces the new-funds option on without user control.
      Case Report_Name.รายงานแบบคำนวณค่าจ้างกท20ก
        Call LoadTxt()
        gbSSFYear.Visible = True

        GroupBox8.Enabled = False
        mccMonth.Enabled = False
        chkNotzero20.Visible = True
        GBDetail.Visible = True
        ChkModify.Visible = True
        If Lang = "E" Then
          ChkModify.Text = "New Funds Report"
          Me.Text = "Wage calculation for KorTor.20Kor report"
        Else
          ChkModify.Text = "รายงานกองทุนแบบใหม่"
        End If


        ' Btn20A appears only for this one customer code.
        If ChkCust = "welvelia" Then
          Btn20A.Visible = True
        End If

        ccmPeriod.Enabled = False

        btnDetail.Visible = True
        Button8.Visible = True
        chkSSF.Visible = True

        If Ck_TypeProgram_Eco = 3 Then
          ChkModify.Checked = True
          ChkModify.Visible = False
          GroupBox8.Visible = False
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
        End If

      ' Label2 becomes an end-month label and mccMonth2 is shown, so this report takes a month
      ' range. Unlike the other cases, it hides RDA4 and RDLetter in every program mode and only
      ' disables GroupBox11 and GroupBox12.
      Case Report_Name.รายงานแบบคำนวณค่าจ้างกท20ข
        gbSSFYear.Visible = True
        GroupBox8.Enabled = False
        Label2.Text = "ถึงเดือน"
        mccMonth2.Visible = True
        btnDetail.Visible = True
        Label24.Visible = True
        txtPeriod.Visible = True
        Label21.Visible = False
        clcSend.Visible = False
        chkThai.Visible = False
        chkNation.Visible = False
        chkTax.Visible = False
        Button4.Visible = False

        RDA4.Visible = False
        RDLetter.Visible = False


        ' The group caption is set in Thai for both languages.
        gbSSFYear.Text = "รายงาน กท.20 ข."
        chkTax1A.Visible = False
        GBDetail.Enabled = False
        ccbPay.Enabled = False
        GroupBox12.Enabled = False
        GroupBox11.Enabled = False
        txtArea.Visible = True
        lblArea.Visible = True

        If Lang = "E" Then
          lblArea.Text = "Company Type"
          Me.Text = "Wage calculation for KorTor.20Khor Report"
        Else
          lblArea.Text = "ประเภทกิจการ"
        End If
        chkNotzero20.Visible = True

        ' For this one customer code ChkModify is shown and moved to a fixed position. Its caption
        ' follows the language, but it is left unchecked.
        If ChkCust = "zalnorex" Then
          ChkModify.Visible = True
          ChkModify.Location = New System.Drawing.Point(250, 428)

          If Lang = "E" Then
            ChkModify.Text = "New Funds Report"
          Else
            ChkModify.Text = "รายงานกองทุนแบบใหม่"
          End If

        End If


      ' For the listed customer codes ChkModify starts checked, so the modified layout is the
      ' default there. The other codes never see the box in this case.
      Case Report_Name.รายงานประกันสังคม
        If ChkCust = "dorbenor" Or ChkCust = "kpi" Or ChkCust = "jalteno" Or ChkCust = "speedy" Then
          ChkModify.Visible = True
          ChkModify.Checked = True
        End If
        rdSSF.Visible = True
        chkNoZeroTax.Visible = False
        ChkNoZero.Visible = True
        chkMaxMin.Visible = True

        Call GetBranchSSF()

        MccAllwSect.Visible = False
        cmbBranchSSF.Visible = True


        If Lang = "E" Then
          Label1.Text = "Branch SSF No."

          Me.Text = "Report sending social security form 1-10"
        Else
          Label1.Text = "ลำดับสาขาประกันสังคม"
        End If

        Label23.Visible = False
        MultiColumnCombo1.Visible = False
        mccTax.Visible = False
        chkShowBranch.Visible = True
        chkTaxAll.Visible = False
        If Lang = "E" Then
          ' Only the SSF branch combo is switched to English names here. The tax combos' columns
          ' are not touched for this report.
          cmbBranchSSF.DropDownList.Columns(1).DataMember = "BranchSSFNameE"
        End If
        ' For one customer the mail button is reused with an Excel caption and moved. Its click
        ' handler is the same control's handler as in other reports.
        If ChkCust = "kingfisher" Then
          btnSendMail.Visible = True
          btnSendMail.Text = "Excel 20,000"
          btnSendMail.Location = New System.Drawing.Point(296, 417)
        End If

        If Ck_TypeProgram_Eco = 3 Then
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
        End If

      ' In the additional-filing ภงด1 case, chkTax and chkna are shown. For one customer code
      ' ChkModify appears captioned "Sheet2" but unchecked.
      Case Report_Name.รายงานภงด1ยื่นเพิ่มเติม

        MccAllwSect.Enabled = True
        chkTax.Visible = True
        MccAllwSect.Visible = True
        cmbBranchSSF.Visible = False

        Label1.Text = "มาตรา (สำหรับ ภงด.)"
        MultiColumnCombo1.Visible = True
        mccTax.Visible = False
        chkna.Visible = True

        If Lang = "E" Then
          Me.Text = "Report sending income tax form no.1 (Additional)"
          mccTax.DropDownList.Columns(1).DataMember = "BranchTaxNameE"
          MultiColumnCombo1.DropDownList.Columns(1).DataMember = "BranchTaxaddNameE"

          Label1.Text = "Section code (For tax form)"
        End If
        If ChkCust = "kingfisher" Then
          ChkModify.Visible = True
          ChkModify.Text = "Sheet2"
        End If
        If Ck_TypeProgram_Eco = 3 Then
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
        End If
      ' For the listed customer codes ChkModify is shown already checked. chkTaxAll is checked and
      ' then hidden, so it stays on with no user control.
      Case Report_Name.รายงานภงด1

        If ChkCust = "dorbenor" Or ChkCust = "bralebex" Or ChkCust = "zapper" Or ChkCust = "jalteno" Or ChkCust = "speedy" Or ChkCust = "obdaro" Then
          ChkModify.Visible = True
          ChkModify.Checked = True
        End If
        Button5.Visible = True
        ChkNoZero.Visible = True
        MccAllwSect.Enabled = True
        MccAllwSect.Visible = True
        cmbBranchSSF.Visible = False

        GBDetail.Visible = True
        chkOldReport.Visible = True

        If Lang = "E" Then
          Label1.Text = "Section code (For tax form)"
          Me.Text = "Report sending income tax form no.1"

          mccTax.DropDownList.Columns(1).DataMember = "BranchTaxNameE"
          MultiColumnCombo1.DropDownList.Columns(1).DataMember = "BranchTaxaddNameE"
        Else
          Label1.Text = "มาตรา (สำหรับ ภงด.)"
        End If

        MultiColumnCombo1.Visible = True
        mccTax.Visible = False
        chkna.Visible = True
        chkTaxAll.Checked = True
        chkTaxAll.Visible = False
        If Ck_TypeProgram_Eco = 3 Then
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
        End If
        ' ChkCurrent is reused here with a Thai caption in both languages, a fixed position and a
        ' new size.
        ChkCurrent.Visible = True
        ChkCurrent.Text = "Excel ไม่แสดงรายได้ติดลบ"
        chkshowzoro.Visible = True
        ChkCurrent.Location = New Point(401, 385)
        ChkCurrent.Size = New Point(167, 19)

        ' LoadTxt runs last in this case, after every control change. The ภงด3 cases call it
        ' partway through instead.
        Call LoadTxt()
      ' This case is like the ภงด1 case, but the month and period pickers are disabled, and
      ' chkNoZeroTax is visible only for one customer code.
      Case Report_Name.รายงานภงด1ก

        If ChkCust = "dorbenor" Or ChkCust = "bralebex" Or ChkCust = "zapper" Or ChkCust = "jalteno" Or ChkCust = "speedy" Or ChkCust = "obdaro" Then
          ChkModify.Visible = True
          ChkModify.Checked = True
        End If
        Button5.Visible = True
        If ChkCust = "compart" Then
          chkNoZeroTax.Visible = True
        Else
          chkNoZeroTax.Visible = False
        End If

        Call LoadTxt()

        mccMonth.Enabled = False
        MccAllwSect.Enabled = True
        MccAllwSect.Visible = True
        cmbBranchSSF.Visible = False
        ccmPeriod.Enabled = False
        GBDetail.Visible = True
        chkOldReport.Visible = True

        MultiColumnCombo1.Visible = True
        mccTax.Visible = False

        chkna.Visible = True
        chkTaxAll.Checked = True
        chkTaxAll.Visible = False

        If Lang = "E" Then
          Me.Text = "Report sending income tax form no.1 kor"
          mccTax.DropDownList.Columns(1).DataMember = "BranchTaxNameE"
          MultiColumnCombo1.DropDownList.Columns(1).DataMember = "BranchTaxaddNameE"

          Label1.Text = "Section code (For tax form)"
        Else
          Label1.Text = "มาตรา (สำหรับ ภงด.)"
        End If


        If ChkCust = "kingfisher" Then
          ChkModify.Visible = True
          ChkModify.Text = "Sheet2"
        End If


        If Ck_TypeProgram_Eco = 3 Then
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
        End If
      ' The 50ทวิ case has many customer-code blocks, and each one is checked independently. The
      ' shared settings after these blocks apply to every customer.
      Case Report_Name.รายงาน50ทวิ
        chkNoZeroTax.Visible = False
        mccMonth.Enabled = False
        ccmPeriod.Enabled = False
        rb1.Visible = False
        rb2.Visible = False
        Label1.Text = "มาตรา (สำหรับ ภงด.)"

        ' Option Compare Text makes every string = in this file case-insensitive. So "Solrario" also
        ' matches "solrario", and Lang = "E" also accepts "e".
        If ChkCust = "Solrario" Then
          GroupBox10.Visible = True
          RadioButton3.Enabled = False
          RadioButton4.Enabled = False
          RadioButton5.Enabled = False

          CalendarCombo1.Value = Now
          CalendarCombo2.Value = Now
          RadioButton5.Checked = True
          ' ChkDateDetail runs after both calendars are set to now and RadioButton5 is checked, so
          ' it sees that state. The three radio buttons stay disabled.
          Call ChkDateDetail()

        End If
        If ChkCust = "prilato" Then
          PictureBox1.Visible = True
          Button6.Visible = True

          ' Erase clears the array before the picture is loaded. im1 is copied from
          ' Pic.arrPictureEmp only after EmpPic returns, so it holds whatever that call left
          ' there. The copy has to stay after its own load call.
          Erase im1
          PictureBox1.Image = Pic.EmpPic(CompanyID)
          im1 = Pic.arrPictureEmp

        End If

        ' This customer code clears im1 but loads no picture, and sets chs_Selmedor to "N" before
        ' any signature is chosen.
        If ChkCust = "isuzuoperation" Then
          PictureBox1.Visible = True
          Button6.Visible = True
          Erase im1
          chs_Selmedor = "N"
        End If

        If ChkCust = "dorridor" Then
          PictureBox1.Visible = True
          Button6.Visible = True
          PictureBox1.Location = New System.Drawing.Point(260, 364)

          Button6.Location = New System.Drawing.Point(366, 364)
          Erase im1
          chs_Selmedor = "N"
          btnSendMail.Visible = True
          btnSendMail.Text = "ส่งเมล"
          btnSendMail.Location = New System.Drawing.Point(306, 417)
          txtPosition.Enabled = False

        End If


        ' The same shared Pic.arrPictureEmp is read twice: first after EmpPic for im1, then after
        ' EmpPicRU for im2. Each copy must directly follow its own load call so that each array
        ' gets the right data. The password box is moved next to the mail button.
        If ChkCust = "zapper" Or ChkCust = "obdaro" Then
          PictureBox1.Visible = True
          Button6.Visible = True
          Erase im1
          PictureBox1.Image = Pic.EmpPic(CompanyID)
          im1 = Pic.arrPictureEmp

          PictureBox2.Visible = True
          Button7.Visible = True
          Erase im2
          PictureBox2.Image = Pic.EmpPicRU(CompanyID)
          im2 = Pic.arrPictureEmp

          btnSendMail.Visible = True
          txtpassword.Visible = True
          txtpassword.Location = New System.Drawing.Point(190, 422)
        End If

        ' This block uses the _T loaders for both pictures with the same erase-load-copy order,
        ' and also shows ChkModify already checked.
        If ChkCust = "lorvilin" Then
          PictureBox1.Visible = True
          Button6.Visible = True
          Erase im1
          PictureBox1.Image = Pic.EmpPic_T(CompanyID)
          im1 = Pic.arrPictureEmp

          PictureBox2.Visible = True
          Button7.Visible = True
          Erase im2
          PictureBox2.Image = Pic.EmpPicRU_T(CompanyID)
          im2 = Pic.arrPictureEmp
          ChkModify.Visible = True
          ChkModify.Checked = True
        End If

        ' Like alnovio and talnotra, this places both signatures and their buttons at fixed
        ' points. It also sets chkssig and chkTra to "N" for this customer.
        If ChkCust = "dalvavan" Then
          PictureBox1.Visible = True
          Button6.Visible = True
          PictureBox1.Location = New System.Drawing.Point(250, 364)

          Button6.Location = New System.Drawing.Point(369, 364)
          Erase im1
          PictureBox1.Image = Pic.EmpPic(CompanyID)
          im1 = Pic.arrPictureEmp
          chkssig = "N"

          PictureBox2.Visible = True
          Button7.Visible = True
          PictureBox2.Location = New System.Drawing.Point(191, 390)

          Button7.Location = New System.Drawing.Point(310, 390)
          Erase im2
          PictureBox2.Image = Pic.EmpPicRU(CompanyID)
          im2 = Pic.arrPictureEmp
          btnSendMail.Visible = True
          btnSendMail.Text = "ส่งเมล"
          btnSendMail.Location = New System.Drawing.Point(306, 422)
          chkTra = "N"
          txtPosition.Enabled = False
        End If

        ' This code gets the mail button and an email-settings button at fixed positions, with no
        ' signature pictures. txtPosition is disabled.
        If ChkCust = "valrinia" Then
          btnSendMail.Visible = True
          btnSendMail.Text = "ส่งเมล"
          btnSendMail.Location = New System.Drawing.Point(306, 417)
          txtPosition.Enabled = False

          btnEmailConfig.Visible = True
          btnEmailConfig.Location = New System.Drawing.Point(306, 394)
          btnEmailConfig.Size = New System.Drawing.Point(88, 24)

        End If

        ' This code uses the _T loaders and the same fixed positions as the block above it. It
        ' leaves chkssig and chkTra unchanged.
        If ChkCust = "alnovio" Then
          PictureBox1.Visible = True
          Button6.Visible = True
          PictureBox1.Location = New System.Drawing.Point(250, 364)

          Button6.Location = New System.Drawing.Point(369, 364)
          Erase im1
          PictureBox1.Image = Pic.EmpPic_T(CompanyID)
          im1 = Pic.arrPictureEmp

          PictureBox2.Visible = True
          Button7.Visible = True
          PictureBox2.Location = New System.Drawing.Point(191, 390)

          Button7.Location = New System.Drawing.Point(310, 390)
          Erase im2
          PictureBox2.Image = Pic.EmpPicRU_T(CompanyID)
          im2 = Pic.arrPictureEmp
          btnSendMail.Visible = True
          btnSendMail.Text = "ส่งเมล"
          btnSendMail.Location = New System.Drawing.Point(306, 422)
          txtPosition.Enabled = False
        End If

        ' This code uses the _T loaders and also shows ChkModify already checked, but it gets no
        ' mail button.
        If ChkCust = "talnotra" Then
          PictureBox1.Visible = True
          Button6.Visible = True
          PictureBox1.Location = New System.Drawing.Point(250, 364)
          Button6.Location = New System.Drawing.Point(369, 364)
          Erase im1
          PictureBox1.Image = Pic.EmpPic_T(CompanyID)
          im1 = Pic.arrPictureEmp

          PictureBox2.Visible = True
          Button7.Visible = True
          PictureBox2.Location = New System.Drawing.Point(191, 390)

          Button7.Location = New System.Drawing.Point(310, 390)
          Erase im2
          PictureBox2.Image = Pic.EmpPicRU_T(CompanyID)
          im2 = Pic.arrPictureEmp

          ChkModify.Visible = True
          ChkModify.Checked = True

        End If


        ' These settings apply to every customer for this report, after the customer blocks have
        ' run.
        MultiColumnCombo1.Visible = True
        mccTax.Visible = False
        ChkCurrent.Visible = True
        ChkResign.Visible = True
        If Lang = "E" Then
          Me.Text = "Report 50Tawi"
          Label1.Text = "Section code (For tax form)"
        End If
        chkna.Visible = True

        If Ck_TypeProgram_Eco = 3 Then
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
        End If

        ' This line comes after the mode-3 block, so for this customer GroupBox12 is visible again
        ' even in mode 3.
        If ChkCust = "Pelteno" Then GroupBox12.Visible = True

        ' chkshowzoro and chkNotzero20 are reused in this report with new positions and Thai
        ' captions.
        chkshowzoro.Location = New System.Drawing.Point(455, 362)
        chkshowzoro.Visible = True
        chkshowzoro.Text = "ไม่แสดงข้อ 7."

        chkNotzero20.Location = New System.Drawing.Point(200, 418)
        chkNotzero20.Visible = True
        chkNotzero20.Text = "ไม่แสดงยอดเงินกบข."

      ' For two customer codes, the mail button and password box are shown here without setting
      ' their text or position.
      Case Report_Name.รายงานภงด91
        Chkdiff.Visible = True
        ccmPeriod.Enabled = False
        mccMonth.Enabled = False
        rb1.Visible = False
        rb2.Visible = False
        Label1.Text = "มาตรา (สำหรับ ภงด.)"
        ChkCurrent.Visible = True
        ChkResign.Visible = True

        If ChkCust = "zapper" Or ChkCust = "obdaro" Then
          btnSendMail.Visible = True
          txtpassword.Visible = True
        End If


        If Lang = "E" Then
          Me.Text = "Report sending income tax form no.91"
          Label1.Text = "Section code (For tax form)"
        End If
        If Ck_TypeProgram_Eco = 3 Then
          RDA4.Visible = False
          RDLetter.Visible = False
          GroupBox12.Visible = False
        End If
        ' As in the 50ทวิ case, this comes after the mode-3 hiding, so it overrides that block for
        ' this customer.
        If ChkCust = "Pelteno" Then GroupBox12.Visible = True

      ' This case disables GroupBox11 and GroupBox12 instead of hiding them, and it has no mode-3
      ' block.
      Case Report_Name.รายงาน95
        chkNoZeroTax.Visible = False

        mccMonth.Enabled = False
        ccmPeriod.Enabled = False
        rb1.Visible = False
        rb2.Visible = False
        Label1.Text = "มาตรา (สำหรับ ภงด.)"

        MultiColumnCombo1.Visible = True
        mccTax.Visible = False
        ChkCurrent.Visible = True
        ChkResign.Visible = True

        GroupBox11.Enabled = False
        GroupBox12.Enabled = False

        chkThai.Visible = False
        chkNation.Visible = False
        chkTax.Visible = False
        Button4.Visible = False
        If Lang = "E" Then
          Me.Text = "Report sending income tax form no.95"
          Label1.Text = "Section code (For tax form)"
        End If


    End Select

    ' PRM_Month is loaded into ds_Table once, and all three month combos bind to that same table,
    ' so they share one list.
    LoadTableMaster.PRM_Month(ds_Table)
    mccMonth.SetDataBinding(ds_Table, "PRM_Month")
    mccMonth1.SetDataBinding(ds_Table, "PRM_Month")
    mccMonth2.SetDataBinding(ds_Table, "PRM_Month")

    ' GetBranchTaxadd fills ds through da. MultiColumnCombo1 gets the BranchTaxadd table even in
    ' cases where it is hidden.
    GetPersonMaster.GetBranchTaxadd(ds, da)
    MultiColumnCombo1.DataSource = ds.Tables("BranchTaxadd")

    ' The allowance sections are loaded into the same ds_Table and bound for every report,
    ' including the social-security cases where MccAllwSect is hidden.
    LoadTableMaster.PRM_AllowanceSection(ds_Table, da_Table)
    MccAllwSect.SetDataBinding(ds_Table, "PRM_AllowanceSection")

  End Sub

    ' The class behind Pic (pictures kept per company) is not in this source.
    Dim Pic As Object
End Class
