Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetail))
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.CalendarCombo2.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.CalendarCombo2.DropDownCalendar.TabIndex = 0
        Me.CalendarCombo2.Location = New System.Drawing.Point(217, 32)
        Me.CalendarCombo2.Name = "CalendarCombo2"
        Me.CalendarCombo2.ShowNullButton = True
        Me.CalendarCombo2.Size = New System.Drawing.Size(101, 20)
        Me.CalendarCombo2.TabIndex = 252
        Me.CalendarCombo2.Value = New Date(2003, 6, 27, 0, 0, 0, 0)
        Me.txtShare_EBaht.Location = New System.Drawing.Point(83, 22)
        Me.txtShare_EBaht.Name = "txtShare_EBaht"
        Me.txtShare_EBaht.Size = New System.Drawing.Size(40, 20)
        Me.txtShare_EBaht.TabIndex = 184
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(221, 15)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(63, 13)
        Me.Label85.TabIndex = 253
        Me.Label85.Text = "วันที่เข้าร่วม"
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Location = New System.Drawing.Point(82, 8)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(48, 13)
        Me.Label166.TabIndex = 179
        Me.Label166.Text = "พนักงาน"
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(9, 43)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(79, 18)
        Me.RadioButton4.TabIndex = 251
        Me.RadioButton4.Text = "อัตรา"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(9, 23)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(79, 15)
        Me.RadioButton3.TabIndex = 250
        Me.RadioButton3.Text = "จำนวนเงิน"
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(124, 25)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(26, 13)
        Me.Label83.TabIndex = 185
        Me.Label83.Text = "บาท"
        '
        'txtShare_CBaht
        '
        Me.txtShare_CBaht.Location = New System.Drawing.Point(152, 22)
        Me.txtShare_CBaht.Name = "txtShare_CBaht"
        Me.txtShare_CBaht.Size = New System.Drawing.Size(40, 20)
        Me.txtShare_CBaht.TabIndex = 186
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(191, 25)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(26, 13)
        Me.Label84.TabIndex = 187
        Me.Label84.Text = "บาท"
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Location = New System.Drawing.Point(127, 48)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(15, 13)
        Me.Label167.TabIndex = 180
        Me.Label167.Text = "%"
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Location = New System.Drawing.Point(155, 8)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(35, 13)
        Me.Label169.TabIndex = 182
        Me.Label169.Text = "บริษัท"
        '
        'txtShare_CRate
        '
        Me.txtShare_CRate.Location = New System.Drawing.Point(152, 44)
        Me.txtShare_CRate.Name = "txtShare_CRate"
        Me.txtShare_CRate.Size = New System.Drawing.Size(40, 20)
        Me.txtShare_CRate.TabIndex = 181
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Location = New System.Drawing.Point(195, 48)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(15, 13)
        Me.Label168.TabIndex = 183
        Me.Label168.Text = "%"
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox20.Controls.Add(Me.chk20)
        Me.GroupBox20.Controls.Add(Me.txtBranchSSF)
        Me.GroupBox20.Controls.Add(Me.Label17)
        Me.GroupBox20.Controls.Add(Me.btnSSF)
        Me.GroupBox20.Controls.Add(Me.Label164)
        Me.GroupBox20.Controls.Add(Me.cmbBranchSSF)
        Me.GroupBox20.Controls.Add(Me.chkSSF)
        Me.GroupBox20.Location = New System.Drawing.Point(378, 6)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(224, 152)
        Me.GroupBox20.TabIndex = 302
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "ประกันสังคม"
        '
        'chk20
        '
        Me.chk20.BackColor = System.Drawing.Color.Transparent
        Me.chk20.Location = New System.Drawing.Point(117, 14)
        Me.chk20.Name = "chk20"
        Me.chk20.Size = New System.Drawing.Size(83, 34)
        Me.chk20.TabIndex = 308
        Me.chk20.Text = "คิด กท. 20"
        Me.chk20.UseVisualStyleBackColor = False
        '
        'txtBranchSSF
        '
        Me.txtBranchSSF.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBranchSSF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBranchSSF.Location = New System.Drawing.Point(16, 115)
        Me.txtBranchSSF.Name = "txtBranchSSF"
        Me.txtBranchSSF.Size = New System.Drawing.Size(152, 30)
        Me.txtBranchSSF.TabIndex = 307
        Me.txtBranchSSF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 95)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(42, 13)
        Me.Label17.TabIndex = 177
        Me.Label17.Text = "ชื่อสาขา"
        '
        'btnSSF
        '
        Me.btnSSF.BackColor = System.Drawing.Color.LightBlue
        Me.btnSSF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSSF.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSSF.ImageIndex = 0
        Me.btnSSF.Location = New System.Drawing.Point(176, 67)
        Me.btnSSF.Name = "btnSSF"
        Me.btnSSF.Size = New System.Drawing.Size(24, 21)
        Me.btnSSF.TabIndex = 176
        Me.btnSSF.Text = "..."
        Me.btnSSF.UseVisualStyleBackColor = False
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Location = New System.Drawing.Point(16, 48)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(54, 13)
        Me.Label164.TabIndex = 175
        Me.Label164.Text = "ลำดับสาขา"
        '
        'cmbBranchSSF
        '
        Me.cmbBranchSSF.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBranchSSF.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout160.LayoutString")
        Me.cmbBranchSSF.DesignTimeLayout = GridEXLayout6
        Me.cmbBranchSSF.DisplayMember = "BranchSSFID"
        Me.cmbBranchSSF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchSSF.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.cmbBranchSSF.Location = New System.Drawing.Point(16, 68)
        Me.cmbBranchSSF.Name = "cmbBranchSSF"
        Me.cmbBranchSSF.Size = New System.Drawing.Size(152, 20)
        Me.cmbBranchSSF.TabIndex = 174
        Me.cmbBranchSSF.ValueMember = "BranchSSFID"
        '
        'chkSSF
        '
        Me.chkSSF.BackColor = System.Drawing.Color.Transparent
        Me.chkSSF.Location = New System.Drawing.Point(16, 13)
        Me.chkSSF.Name = "chkSSF"
        Me.chkSSF.Size = New System.Drawing.Size(100, 35)
        Me.chkSSF.TabIndex = 173
        Me.chkSSF.Text = "คิดประกันสังคม"
        Me.chkSSF.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage3.Controls.Add(Me.XpGradientPanel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(616, 423)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "วิธีคำนวณ/ค่าลดหย่อน"
        '
        'XpGradientPanel3
        '
        Me.XpGradientPanel3.Controls.Add(Me.TabControl2)
        Me.XpGradientPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel3.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel3.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel3.Name = "XpGradientPanel3"
        Me.XpGradientPanel3.Size = New System.Drawing.Size(616, 423)
        Me.XpGradientPanel3.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel3.TabIndex = 301
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Location = New System.Drawing.Point(9, 14)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(593, 397)
        Me.TabControl2.TabIndex = 300
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage5.Controls.Add(Me.XpGradientPanel4)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(585, 371)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "ค่าลดหย่อนส่วนตัว"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'XpGradientPanel4
        '
        Me.XpGradientPanel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel4.Controls.Add(Me.GroupBox16)
        Me.XpGradientPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel4.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel4.Location = New System.Drawing.Point(3, 3)
        Me.XpGradientPanel4.Name = "XpGradientPanel4"
        Me.XpGradientPanel4.Size = New System.Drawing.Size(579, 365)
        Me.XpGradientPanel4.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel4.TabIndex = 9
        '
        'GroupBox16
        '
        Me.GroupBox16.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox16.Controls.Add(Me.txtCollect)
        Me.GroupBox16.Controls.Add(Me.txtPFSavingnation)
        Me.GroupBox16.Controls.Add(Me.Label114)
        Me.GroupBox16.Controls.Add(Me.txtSSF)
        Me.GroupBox16.Controls.Add(Me.Label113)
        Me.GroupBox16.Controls.Add(Me.txtTour_se)
        Me.GroupBox16.Controls.Add(Me.txtTour)
        Me.GroupBox16.Controls.Add(Me.Label112)
        Me.GroupBox16.Controls.Add(Me.Label121)
        Me.GroupBox16.Controls.Add(Me.Label120)
        Me.GroupBox16.Controls.Add(Me.txtHealth)
        Me.GroupBox16.Controls.Add(Me.txtConfined)
        Me.GroupBox16.Controls.Add(Me.Label119)
        Me.GroupBox16.Controls.Add(Me.txtANC)
        Me.GroupBox16.Controls.Add(Me.Label118)
        Me.GroupBox16.Controls.Add(Me.chkMarried)
        Me.GroupBox16.Controls.Add(Me.GroupBox34)
        Me.GroupBox16.Controls.Add(Me.btnChildN2)
        Me.GroupBox16.Controls.Add(Me.chkOVR65)
        Me.GroupBox16.Controls.Add(Me.GroupBox30)
        Me.GroupBox16.Controls.Add(Me.GroupBox29)
        Me.GroupBox16.Controls.Add(Me.Label82)
        Me.GroupBox16.Controls.Add(Me.GroupBox10)
        Me.GroupBox16.Controls.Add(Me.chkDisabled)
        Me.GroupBox16.Controls.Add(Me.txtPensionIns)
        Me.GroupBox16.Controls.Add(Me.Label59)
        Me.GroupBox16.Controls.Add(Me.txtHandicap)
        Me.GroupBox16.Controls.Add(Me.GroupBox28)
        Me.GroupBox16.Controls.Add(Me.cmbSpouseWS)
        Me.GroupBox16.Controls.Add(Me.cmbTaxTypeSP)
        Me.GroupBox16.Controls.Add(Me.txtSport)
        Me.GroupBox16.Controls.Add(Me.txtStudy)
        Me.GroupBox16.Controls.Add(Me.txtRMF)
        Me.GroupBox16.Controls.Add(Me.txtLTF)
        Me.GroupBox16.Controls.Add(Me.txtDonate)
        Me.GroupBox16.Controls.Add(Me.txtInterest)
        Me.GroupBox16.Controls.Add(Me.txtComfort)
        Me.GroupBox16.Controls.Add(Me.txtInsurePerson)
        Me.GroupBox16.Controls.Add(Me.Label64)
        Me.GroupBox16.Controls.Add(Me.Label58)
        Me.GroupBox16.Controls.Add(Me.Label39)
        Me.GroupBox16.Controls.Add(Me.Label77)
        Me.GroupBox16.Controls.Add(Me.Label76)
        Me.GroupBox16.Controls.Add(Me.Label22)
        Me.GroupBox16.Controls.Add(Me.Label20)
        Me.GroupBox16.Controls.Add(Me.Label146)
        Me.GroupBox16.Controls.Add(Me.Label145)
        Me.GroupBox16.Controls.Add(Me.Label157)
        Me.GroupBox16.Controls.Add(Me.Label158)
        Me.GroupBox16.Controls.Add(Me.Label21)
        Me.GroupBox16.Controls.Add(Me.Label149)
        Me.GroupBox16.Controls.Add(Me.GroupBox26)
        Me.GroupBox16.Enabled = False
        Me.GroupBox16.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(579, 359)
        Me.GroupBox16.TabIndex = 3
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "ค่าลดหย่อนส่วนตัว"
        '
        'txtCollect
        '
        Me.txtCollect.Location = New System.Drawing.Point(156, 12)
        Me.txtCollect.Name = "txtCollect"
        Me.txtCollect.Size = New System.Drawing.Size(51, 20)
        Me.txtCollect.TabIndex = 158
        '
        'txtPFSavingnation
        '
        Me.txtPFSavingnation.Location = New System.Drawing.Point(232, 12)
        Me.txtPFSavingnation.Name = "txtPFSavingnation"
        Me.txtPFSavingnation.Size = New System.Drawing.Size(41, 20)
        Me.txtPFSavingnation.TabIndex = 314
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(206, 15)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(30, 13)
        Me.Label114.TabIndex = 313
        Me.Label114.Text = "กอช."
        '
        'txtSSF
        '
        Me.txtSSF.Location = New System.Drawing.Point(479, 227)
        Me.txtSSF.Name = "txtSSF"
        Me.txtSSF.Size = New System.Drawing.Size(80, 20)
        Me.txtSSF.TabIndex = 312
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(415, 215)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(144, 13)
        Me.Label113.TabIndex = 301
        Me.Label113.Text = "กองทุนรวมเพื่อการออม (SSF)"
        '
        'txtTour_se
        '
        Me.txtTour_se.Location = New System.Drawing.Point(239, 223)
        Me.txtTour_se.Name = "txtTour_se"
        Me.txtTour_se.Size = New System.Drawing.Size(36, 20)
        Me.txtTour_se.TabIndex = 300
        '
        'txtTour
        '
        Me.txtTour.Location = New System.Drawing.Point(158, 223)
        Me.txtTour.Name = "txtTour"
        Me.txtTour.Size = New System.Drawing.Size(39, 20)
        Me.txtTour.TabIndex = 293
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(196, 226)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(47, 13)
        Me.Label112.TabIndex = 311
        Me.Label112.Text = "เมืองรอง"
        '
        'Label121
        '
        Me.Label121.ForeColor = System.Drawing.Color.Red
        Me.Label121.Location = New System.Drawing.Point(289, 175)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(275, 18)
        Me.Label121.TabIndex = 301
        Me.Label121.Text = "** ต้องเกิดในปี พ.ศ.2561 หรือหลังปี พ.ศ.2561 เท่านั้น **"
        Me.Label121.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(11, 289)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(91, 13)
        Me.Label120.TabIndex = 309
        Me.Label120.Text = "เบี้ยประกันสุขภาพ"
        '
        'txtHealth
        '
        Me.txtHealth.Location = New System.Drawing.Point(158, 286)
        Me.txtHealth.Name = "txtHealth"
        Me.txtHealth.Size = New System.Drawing.Size(117, 20)
        Me.txtHealth.TabIndex = 310
        '
        'txtConfined
        '
        Me.txtConfined.Location = New System.Drawing.Point(158, 265)
        Me.txtConfined.Name = "txtConfined"
        Me.txtConfined.Size = New System.Drawing.Size(117, 20)
        Me.txtConfined.TabIndex = 308
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(11, 267)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(65, 13)
        Me.Label119.TabIndex = 307
        Me.Label119.Text = "ค่าคลอดบุตร"
        '
        'txtANC
        '
        Me.txtANC.Location = New System.Drawing.Point(158, 244)
        Me.txtANC.Name = "txtANC"
        Me.txtANC.Size = New System.Drawing.Size(117, 20)
        Me.txtANC.TabIndex = 306
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(11, 248)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(64, 13)
        Me.Label118.TabIndex = 305
        Me.Label118.Text = "ค่าฝากครรภ์"
        '
        'chkMarried
        '
        Me.chkMarried.AutoSize = True
        Me.chkMarried.Location = New System.Drawing.Point(288, 198)
        Me.chkMarried.Name = "chkMarried"
        Me.chkMarried.Size = New System.Drawing.Size(222, 17)
        Me.chkMarried.TabIndex = 275
        Me.chkMarried.Text = "ความเป็นสามีภริยา  มิได้  มีอยู่ตลอดปีภาษี "
        Me.chkMarried.UseVisualStyleBackColor = True
        '
        'GroupBox34
        '
        Me.GroupBox34.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox34.Controls.Add(Me.GroupBox35)
        Me.GroupBox34.Controls.Add(Me.txtFirstHomeNew)
        Me.GroupBox34.Controls.Add(Me.Label104)
        Me.GroupBox34.Controls.Add(Me.Label105)
        Me.GroupBox34.Controls.Add(Me.TextBox16)
        Me.GroupBox34.Controls.Add(Me.Label106)
        Me.GroupBox34.Location = New System.Drawing.Point(8, 307)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(272, 46)
        Me.GroupBox34.TabIndex = 304
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "ลดหย่อนบ้านหลังแรก  ใช้เฉพาะปี 2558-2562"
        '
        'GroupBox35
        '
        Me.GroupBox35.Controls.Add(Me.TextBox13)
        Me.GroupBox35.Controls.Add(Me.Label101)
        Me.GroupBox35.Controls.Add(Me.Label102)
        Me.GroupBox35.Controls.Add(Me.TextBox14)
        Me.GroupBox35.Controls.Add(Me.Label103)
        Me.GroupBox35.Location = New System.Drawing.Point(1, 52)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(272, 53)
        Me.GroupBox35.TabIndex = 300
        Me.GroupBox35.TabStop = False
        Me.GroupBox35.Text = "ลดหย่อนบ้านหลังแรก  ใช้เฉพาะปี 2555-2559"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(106, 15)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(143, 20)
        Me.TextBox13.TabIndex = 262
        '
        'Label101
        '
        Me.Label101.ForeColor = System.Drawing.Color.Red
        Me.Label101.Location = New System.Drawing.Point(8, 32)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(258, 18)
        Me.Label101.TabIndex = 290
        Me.Label101.Text = "(ค่าซื้อฯ ไม่เกิน 5,000,000  * 10%  / 5 ปี )"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label102
        '
        Me.Label102.ForeColor = System.Drawing.Color.Black
        Me.Label102.Location = New System.Drawing.Point(5, 17)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(106, 20)
        Me.Label102.TabIndex = 289
        Me.Label102.Text = "สิทธิยกเว้นภาษีต่อปี"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(181, 18)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(73, 20)
        Me.TextBox14.TabIndex = 274
        Me.TextBox14.Visible = False
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(2, 21)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(174, 13)
        Me.Label103.TabIndex = 273
        Me.Label103.Text = "ค่าอสังหาริมทรัพย์เพื่อเป็นที่อยุ่อาศัย"
        Me.Label103.Visible = False
        '
        'txtFirstHomeNew
        '
        Me.txtFirstHomeNew.Location = New System.Drawing.Point(106, 12)
        Me.txtFirstHomeNew.Name = "txtFirstHomeNew"
        Me.txtFirstHomeNew.Size = New System.Drawing.Size(143, 20)
        Me.txtFirstHomeNew.TabIndex = 262
        '
        'Label104
        '
        Me.Label104.ForeColor = System.Drawing.Color.Red
        Me.Label104.Location = New System.Drawing.Point(8, 29)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(258, 18)
        Me.Label104.TabIndex = 290
        Me.Label104.Text = "(ค่าซื้อฯ ไม่เกิน 3,000,000  * 20%  / 5 ปี )"
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label105
        '
        Me.Label105.ForeColor = System.Drawing.Color.Black
        Me.Label105.Location = New System.Drawing.Point(5, 14)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(106, 20)
        Me.Label105.TabIndex = 289
        Me.Label105.Text = "สิทธิยกเว้นภาษีต่อปี"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(181, 18)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(73, 20)
        Me.TextBox16.TabIndex = 274
        Me.TextBox16.Visible = False
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(2, 21)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(174, 13)
        Me.Label106.TabIndex = 273
        Me.Label106.Text = "ค่าอสังหาริมทรัพย์เพื่อเป็นที่อยุ่อาศัย"
        Me.Label106.Visible = False
        '
        'btnChildN2
        '
        Me.btnChildN2.BackColor = System.Drawing.Color.LightBlue
        Me.btnChildN2.Enabled = False
        Me.btnChildN2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChildN2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnChildN2.ImageIndex = 0
        Me.btnChildN2.Location = New System.Drawing.Point(545, 153)
        Me.btnChildN2.Name = "btnChildN2"
        Me.btnChildN2.Size = New System.Drawing.Size(17, 21)
        Me.btnChildN2.TabIndex = 299
        Me.btnChildN2.Text = "!!"
        Me.btnChildN2.UseVisualStyleBackColor = False
        '
        'chkOVR65
        '
        Me.chkOVR65.Location = New System.Drawing.Point(288, 233)
        Me.chkOVR65.Name = "chkOVR65"
        Me.chkOVR65.Size = New System.Drawing.Size(286, 18)
        Me.chkOVR65.TabIndex = 266
        Me.chkOVR65.Text = "ผู้มีเงินได้อายุ 65 ปีขึ้น ได้รับยกเว้นเงินได้"
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.btnChildN1)
        Me.GroupBox30.Controls.Add(Me.txtIdenNStu3)
        Me.GroupBox30.Controls.Add(Me.btnChildN3)
        Me.GroupBox30.Controls.Add(Me.txtIdenNStu2)
        Me.GroupBox30.Controls.Add(Me.txtIdenNStu1)
        Me.GroupBox30.Controls.Add(Me.Label148)
        Me.GroupBox30.Controls.Add(Me.Label144)
        Me.GroupBox30.Controls.Add(Me.txtChildNstu)
        Me.GroupBox30.Location = New System.Drawing.Point(287, 116)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(278, 82)
        Me.GroupBox30.TabIndex = 297
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "บุตรคนที่2และเกิดปี2561ขึ้นไป / เลขที่บัตรประชาชน"
        '
        'btnChildN1
        '
        Me.btnChildN1.BackColor = System.Drawing.Color.LightBlue
        Me.btnChildN1.Enabled = False
        Me.btnChildN1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChildN1.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnChildN1.ImageIndex = 0
        Me.btnChildN1.Location = New System.Drawing.Point(258, 15)
        Me.btnChildN1.Name = "btnChildN1"
        Me.btnChildN1.Size = New System.Drawing.Size(17, 21)
        Me.btnChildN1.TabIndex = 300
        Me.btnChildN1.Text = "!!"
        Me.btnChildN1.UseVisualStyleBackColor = False
        '
        'txtIdenNStu3
        '
        Me.txtIdenNStu3.Location = New System.Drawing.Point(17, 38)
        Me.txtIdenNStu3.Name = "txtIdenNStu3"
        Me.txtIdenNStu3.Size = New System.Drawing.Size(116, 20)
        Me.txtIdenNStu3.TabIndex = 295
        '
        'btnChildN3
        '
        Me.btnChildN3.BackColor = System.Drawing.Color.LightBlue
        Me.btnChildN3.Enabled = False
        Me.btnChildN3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChildN3.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnChildN3.ImageIndex = 0
        Me.btnChildN3.Location = New System.Drawing.Point(134, 38)
        Me.btnChildN3.Name = "btnChildN3"
        Me.btnChildN3.Size = New System.Drawing.Size(17, 21)
        Me.btnChildN3.TabIndex = 300
        Me.btnChildN3.Text = "!!"
        Me.btnChildN3.UseVisualStyleBackColor = False
        '
        'txtIdenNStu2
        '
        Me.txtIdenNStu2.Location = New System.Drawing.Point(159, 38)
        Me.txtIdenNStu2.Name = "txtIdenNStu2"
        Me.txtIdenNStu2.Size = New System.Drawing.Size(98, 20)
        Me.txtIdenNStu2.TabIndex = 296
        '
        'txtIdenNStu1
        '
        Me.txtIdenNStu1.Location = New System.Drawing.Point(159, 15)
        Me.txtIdenNStu1.Name = "txtIdenNStu1"
        Me.txtIdenNStu1.Size = New System.Drawing.Size(98, 20)
        Me.txtIdenNStu1.TabIndex = 294
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(134, 18)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(22, 13)
        Me.Label148.TabIndex = 161
        Me.Label148.Text = "คน"
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(5, 18)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(101, 13)
        Me.Label144.TabIndex = 155
        Me.Label144.Text = "บุตรลดหย่อน 60000"
        '
        'txtChildNstu
        '
        Me.txtChildNstu.Location = New System.Drawing.Point(108, 15)
        Me.txtChildNstu.Name = "txtChildNstu"
        Me.txtChildNstu.Size = New System.Drawing.Size(24, 20)
        Me.txtChildNstu.TabIndex = 154
        Me.txtChildNstu.Text = "  "
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.txtIdenStu3)
        Me.GroupBox29.Controls.Add(Me.btnChild3)
        Me.GroupBox29.Controls.Add(Me.btnChild2)
        Me.GroupBox29.Controls.Add(Me.txtIdenStu1)
        Me.GroupBox29.Controls.Add(Me.btnChild1)
        Me.GroupBox29.Controls.Add(Me.txtIdenStu2)
        Me.GroupBox29.Controls.Add(Me.Label143)
        Me.GroupBox29.Controls.Add(Me.Label147)
        Me.GroupBox29.Controls.Add(Me.txtChidstu)
        Me.GroupBox29.Location = New System.Drawing.Point(287, 52)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(278, 62)
        Me.GroupBox29.TabIndex = 278
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "บุตรเกิดก่อนปี 2561 หรือบุตรคนแรก / เลขที่บัตร"
        '
        'txtIdenStu3
        '
        Me.txtIdenStu3.Location = New System.Drawing.Point(17, 38)
        Me.txtIdenStu3.Name = "txtIdenStu3"
        Me.txtIdenStu3.Size = New System.Drawing.Size(116, 20)
        Me.txtIdenStu3.TabIndex = 295
        '
        'btnChild3
        '
        Me.btnChild3.BackColor = System.Drawing.Color.LightBlue
        Me.btnChild3.Enabled = False
        Me.btnChild3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChild3.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnChild3.ImageIndex = 0
        Me.btnChild3.Location = New System.Drawing.Point(134, 38)
        Me.btnChild3.Name = "btnChild3"
        Me.btnChild3.Size = New System.Drawing.Size(17, 21)
        Me.btnChild3.TabIndex = 299
        Me.btnChild3.Text = "!!"
        Me.btnChild3.UseVisualStyleBackColor = False
        '
        'btnChild2
        '
        Me.btnChild2.BackColor = System.Drawing.Color.LightBlue
        Me.btnChild2.Enabled = False
        Me.btnChild2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChild2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnChild2.ImageIndex = 0
        Me.btnChild2.Location = New System.Drawing.Point(258, 38)
        Me.btnChild2.Name = "btnChild2"
        Me.btnChild2.Size = New System.Drawing.Size(17, 21)
        Me.btnChild2.TabIndex = 298
        Me.btnChild2.Text = "!!"
        Me.btnChild2.UseVisualStyleBackColor = False
        '
        'txtIdenStu1
        '
        Me.txtIdenStu1.Location = New System.Drawing.Point(159, 15)
        Me.txtIdenStu1.Name = "txtIdenStu1"
        Me.txtIdenStu1.Size = New System.Drawing.Size(98, 20)
        Me.txtIdenStu1.TabIndex = 294
        '
        'btnChild1
        '
        Me.btnChild1.BackColor = System.Drawing.Color.LightBlue
        Me.btnChild1.Enabled = False
        Me.btnChild1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChild1.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnChild1.ImageIndex = 0
        Me.btnChild1.Location = New System.Drawing.Point(258, 15)
        Me.btnChild1.Name = "btnChild1"
        Me.btnChild1.Size = New System.Drawing.Size(17, 21)
        Me.btnChild1.TabIndex = 297
        Me.btnChild1.Text = "!!"
        Me.btnChild1.UseVisualStyleBackColor = False
        '
        'txtIdenStu2
        '
        Me.txtIdenStu2.Location = New System.Drawing.Point(159, 38)
        Me.txtIdenStu2.Name = "txtIdenStu2"
        Me.txtIdenStu2.Size = New System.Drawing.Size(98, 20)
        Me.txtIdenStu2.TabIndex = 296
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(5, 19)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(101, 13)
        Me.Label143.TabIndex = 153
        Me.Label143.Text = "บุตรลดหย่อน 30000"
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(133, 19)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(22, 13)
        Me.Label147.TabIndex = 160
        Me.Label147.Text = "คน"
        '
        'txtChidstu
        '
        Me.txtChidstu.Location = New System.Drawing.Point(107, 16)
        Me.txtChidstu.Name = "txtChidstu"
        Me.txtChidstu.Size = New System.Drawing.Size(24, 20)
        Me.txtChidstu.TabIndex = 5
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(12, 227)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(139, 13)
        Me.Label82.TabIndex = 292
        Me.Label82.Text = "การท่องเที่ยวภายในประเทศ"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label61)
        Me.GroupBox10.Controls.Add(Me.txtFirstHome)
        Me.GroupBox10.Controls.Add(Me.Label68)
        Me.GroupBox10.Controls.Add(Me.txtHome)
        Me.GroupBox10.Controls.Add(Me.Label51)
        Me.GroupBox10.Location = New System.Drawing.Point(9, 249)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(272, 52)
        Me.GroupBox10.TabIndex = 288
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "ลดหย่อนบ้านหลังแรก  ใช้เฉพาะปี 2555-2559"
        Me.GroupBox10.Visible = False
        '
        'Label61
        '
        Me.Label61.ForeColor = System.Drawing.Color.Red
        Me.Label61.Location = New System.Drawing.Point(8, 32)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(258, 18)
        Me.Label61.TabIndex = 290
        Me.Label61.Text = "(ค่าซื้อฯ ไม่เกิน 5,000,000  * 10%  / 5 ปี )"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFirstHome
        '
        Me.txtFirstHome.Location = New System.Drawing.Point(106, 14)
        Me.txtFirstHome.Name = "txtFirstHome"
        Me.txtFirstHome.Size = New System.Drawing.Size(143, 20)
        Me.txtFirstHome.TabIndex = 262
        '
        'Label68
        '
        Me.Label68.ForeColor = System.Drawing.Color.Black
        Me.Label68.Location = New System.Drawing.Point(5, 16)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(106, 20)
        Me.Label68.TabIndex = 289
        Me.Label68.Text = "สิทธิยกเว้นภาษีต่อปี"
        '
        'txtHome
        '
        Me.txtHome.Location = New System.Drawing.Point(181, 13)
        Me.txtHome.Name = "txtHome"
        Me.txtHome.Size = New System.Drawing.Size(73, 20)
        Me.txtHome.TabIndex = 274
        Me.txtHome.Visible = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(2, 18)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(174, 13)
        Me.Label51.TabIndex = 273
        Me.Label51.Text = "ค่าอสังหาริมทรัพย์เพื่อเป็นที่อยุ่อาศัย"
        Me.Label51.Visible = False
        '
        'chkDisabled
        '
        Me.chkDisabled.Location = New System.Drawing.Point(288, 215)
        Me.chkDisabled.Name = "chkDisabled"
        Me.chkDisabled.Size = New System.Drawing.Size(285, 18)
        Me.chkDisabled.TabIndex = 287
        Me.chkDisabled.Text = "ผู้มีเงินได้เป็นผู้พิการ"
        '
        'txtPensionIns
        '
        Me.txtPensionIns.Location = New System.Drawing.Point(156, 54)
        Me.txtPensionIns.Name = "txtPensionIns"
        Me.txtPensionIns.Size = New System.Drawing.Size(117, 20)
        Me.txtPensionIns.TabIndex = 285
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(244, 163)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(22, 13)
        Me.Label59.TabIndex = 280
        Me.Label59.Text = "คน"
        '
        'txtHandicap
        '
        Me.txtHandicap.Location = New System.Drawing.Point(193, 159)
        Me.txtHandicap.Name = "txtHandicap"
        Me.txtHandicap.Size = New System.Drawing.Size(45, 20)
        Me.txtHandicap.TabIndex = 279
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.txtFather)
        Me.GroupBox28.Controls.Add(Me.chkFather)
        Me.GroupBox28.Controls.Add(Me.chkMather)
        Me.GroupBox28.Controls.Add(Me.txtMather)
        Me.GroupBox28.Controls.Add(Me.chkInsF)
        Me.GroupBox28.Controls.Add(Me.txtInsAmtF)
        Me.GroupBox28.Controls.Add(Me.chkInsM)
        Me.GroupBox28.Controls.Add(Me.txtInsAmtM)
        Me.GroupBox28.Controls.Add(Me.Label78)
        Me.GroupBox28.Location = New System.Drawing.Point(287, 248)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(282, 107)
        Me.GroupBox28.TabIndex = 277
        Me.GroupBox28.TabStop = False
        '
        'txtFather
        '
        Me.txtFather.Location = New System.Drawing.Point(95, 21)
        Me.txtFather.Name = "txtFather"
        Me.txtFather.Size = New System.Drawing.Size(155, 20)
        Me.txtFather.TabIndex = 262
        '
        'chkFather
        '
        Me.chkFather.Location = New System.Drawing.Point(17, 24)
        Me.chkFather.Name = "chkFather"
        Me.chkFather.Size = New System.Drawing.Size(72, 16)
        Me.chkFather.TabIndex = 260
        Me.chkFather.Text = "บิดา"
        '
        'chkMather
        '
        Me.chkMather.Location = New System.Drawing.Point(17, 45)
        Me.chkMather.Name = "chkMather"
        Me.chkMather.Size = New System.Drawing.Size(64, 16)
        Me.chkMather.TabIndex = 261
        Me.chkMather.Text = "มารดา"
        '
        'txtMather
        '
        Me.txtMather.Location = New System.Drawing.Point(95, 42)
        Me.txtMather.Name = "txtMather"
        Me.txtMather.Size = New System.Drawing.Size(155, 20)
        Me.txtMather.TabIndex = 263
        '
        'chkInsF
        '
        Me.chkInsF.Location = New System.Drawing.Point(17, 66)
        Me.chkInsF.Name = "chkInsF"
        Me.chkInsF.Size = New System.Drawing.Size(128, 16)
        Me.chkInsF.TabIndex = 267
        Me.chkInsF.Text = "ค่าเบี้ยประกัน บิดา"
        '
        'txtInsAmtF
        '
        Me.txtInsAmtF.Location = New System.Drawing.Point(151, 63)
        Me.txtInsAmtF.Name = "txtInsAmtF"
        Me.txtInsAmtF.Size = New System.Drawing.Size(99, 20)
        Me.txtInsAmtF.TabIndex = 268
        '
        'chkInsM
        '
        Me.chkInsM.Location = New System.Drawing.Point(17, 87)
        Me.chkInsM.Name = "chkInsM"
        Me.chkInsM.Size = New System.Drawing.Size(128, 16)
        Me.chkInsM.TabIndex = 269
        Me.chkInsM.Text = "ค่าเบี้ยประกัน มารดา"
        '
        'txtInsAmtM
        '
        Me.txtInsAmtM.Location = New System.Drawing.Point(151, 84)
        Me.txtInsAmtM.Name = "txtInsAmtM"
        Me.txtInsAmtM.Size = New System.Drawing.Size(99, 20)
        Me.txtInsAmtM.TabIndex = 270
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(36, 7)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(209, 13)
        Me.Label78.TabIndex = 259
        Me.Label78.Text = "เลขที่บัตรประชาชน(กรณีอุปการะบิดามารดา)"
        '
        'cmbSpouseWS
        '
        Me.cmbSpouseWS.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSpouseWS.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout161.LayoutString")
        Me.cmbSpouseWS.DesignTimeLayout = GridEXLayout7
        Me.cmbSpouseWS.DisplayMember = "WorkSpouseNameT"
        Me.cmbSpouseWS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSpouseWS.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.cmbSpouseWS.Location = New System.Drawing.Point(426, 10)
        Me.cmbSpouseWS.Name = "cmbSpouseWS"
        Me.cmbSpouseWS.Size = New System.Drawing.Size(132, 20)
        Me.cmbSpouseWS.TabIndex = 253
        Me.cmbSpouseWS.ValueMember = "WorkSpouseID"
        '
        'cmbTaxTypeSP
        '
        Me.cmbTaxTypeSP.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTaxTypeSP.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout162.LayoutString")
        Me.cmbTaxTypeSP.DesignTimeLayout = GridEXLayout8
        Me.cmbTaxTypeSP.DisplayMember = "SpouseTaxTypeNameT"
        Me.cmbTaxTypeSP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTaxTypeSP.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.cmbTaxTypeSP.Location = New System.Drawing.Point(426, 31)
        Me.cmbTaxTypeSP.Name = "cmbTaxTypeSP"
        Me.cmbTaxTypeSP.Size = New System.Drawing.Size(132, 20)
        Me.cmbTaxTypeSP.TabIndex = 252
        Me.cmbTaxTypeSP.ValueMember = "SpouseTaxTypeID"
        '
        'txtSport
        '
        Me.txtSport.Location = New System.Drawing.Point(193, 161)
        Me.txtSport.Name = "txtSport"
        Me.txtSport.Size = New System.Drawing.Size(73, 20)
        Me.txtSport.TabIndex = 272
        Me.txtSport.Visible = False
        '
        'txtStudy
        '
        Me.txtStudy.Location = New System.Drawing.Point(193, 138)
        Me.txtStudy.Name = "txtStudy"
        Me.txtStudy.Size = New System.Drawing.Size(80, 20)
        Me.txtStudy.TabIndex = 265
        '
        'txtRMF
        '
        Me.txtRMF.Location = New System.Drawing.Point(193, 96)
        Me.txtRMF.Name = "txtRMF"
        Me.txtRMF.Size = New System.Drawing.Size(80, 20)
        Me.txtRMF.TabIndex = 264
        '
        'txtLTF
        '
        Me.txtLTF.Location = New System.Drawing.Point(193, 117)
        Me.txtLTF.Name = "txtLTF"
        Me.txtLTF.Size = New System.Drawing.Size(80, 20)
        Me.txtLTF.TabIndex = 171
        Me.txtLTF.Visible = False
        '
        'txtDonate
        '
        Me.txtDonate.Location = New System.Drawing.Point(158, 202)
        Me.txtDonate.Name = "txtDonate"
        Me.txtDonate.Size = New System.Drawing.Size(117, 20)
        Me.txtDonate.TabIndex = 166
        '
        'txtInterest
        '
        Me.txtInterest.Location = New System.Drawing.Point(156, 75)
        Me.txtInterest.Name = "txtInterest"
        Me.txtInterest.Size = New System.Drawing.Size(117, 20)
        Me.txtInterest.TabIndex = 164
        '
        'txtComfort
        '
        Me.txtComfort.Location = New System.Drawing.Point(158, 181)
        Me.txtComfort.Name = "txtComfort"
        Me.txtComfort.Size = New System.Drawing.Size(117, 20)
        Me.txtComfort.TabIndex = 162
        '
        'txtInsurePerson
        '
        Me.txtInsurePerson.Location = New System.Drawing.Point(156, 33)
        Me.txtInsurePerson.Name = "txtInsurePerson"
        Me.txtInsurePerson.Size = New System.Drawing.Size(117, 20)
        Me.txtInsurePerson.TabIndex = 156
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(11, 56)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(135, 13)
        Me.Label64.TabIndex = 286
        Me.Label64.Text = "เบี้ยประกันชีวิตแบบบำนาญ"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(9, 162)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(158, 13)
        Me.Label58.TabIndex = 278
        Me.Label58.Text = "อุปการะคนพิการ หรือ ทุพพลภาพ"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(9, 165)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(167, 13)
        Me.Label39.TabIndex = 271
        Me.Label39.Text = "เงินสนับสนุนเพื่อการกีฬา(จ่ายจริง)"
        Me.Label39.Visible = False
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(9, 141)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(177, 13)
        Me.Label77.TabIndex = 258
        Me.Label77.Text = "เงินสนับสนุนเพื่อการศึกษา/การกีฬา"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(9, 100)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(168, 13)
        Me.Label76.TabIndex = 256
        Me.Label76.Text = "หน่วยลงทุนเพื่อการเลี้ยงชีพ (RMF)"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(9, 121)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(143, 13)
        Me.Label22.TabIndex = 170
        Me.Label22.Text = "กองทุนรวมหุ้นระยะยาว (LTF)"
        Me.Label22.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 15)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(108, 13)
        Me.Label20.TabIndex = 167
        Me.Label20.Text = "เงินสะสม กบข.ไม่เกิน"
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(11, 78)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(136, 13)
        Me.Label146.TabIndex = 159
        Me.Label146.Text = "ดอกเบี้ยเงินกู้ที่อยู่อาศัยทั้งปี"
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(11, 37)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(78, 13)
    End Sub

End Class
