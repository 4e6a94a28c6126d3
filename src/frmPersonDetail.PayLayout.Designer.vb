Option Compare Text

Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetail))
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout10 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout11 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout12 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout13 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout14 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout15 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout

        Me.GroupBox7.Controls.Add(Me.Button2)
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Location = New System.Drawing.Point(3, 289)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(234, 69)
        Me.GroupBox7.TabIndex = 298
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "วิธีการคิดเงิน"
        Me.cmbSalary.Items.AddRange(New Object() {"รายวัน(Day)", "รายเดือน(Month)"})
        Me.cmbSalary.Location = New System.Drawing.Point(96, 40)
        Me.cmbSalary.Name = "cmbSalary"
        Me.cmbSalary.Size = New System.Drawing.Size(120, 21)
        Me.cmbSalary.TabIndex = 333
        Me.rbDaily.Location = New System.Drawing.Point(112, 56)
        Me.rbDaily.Name = "rbDaily"
        Me.rbDaily.Size = New System.Drawing.Size(56, 16)
        Me.rbDaily.TabIndex = 334
        Me.rbDaily.Text = "รายวัน"
        Me.rbDaily.Visible = False
        Me.rbMonth.Location = New System.Drawing.Point(152, 56)
        Me.rbMonth.Name = "rbMonth"
        Me.rbMonth.Size = New System.Drawing.Size(64, 16)
        Me.rbMonth.TabIndex = 335
        Me.rbMonth.Text = "รายเดือน"
        Me.rbMonth.Visible = False
        Me.Label24.Location = New System.Drawing.Point(8, 45)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 16)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "วิธีการคิดค่าจ้าง"
        '
        'mccEmpType
        '
        Me.mccEmpType.BackColor = System.Drawing.Color.White
        Me.mccEmpType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout141.LayoutString")
        Me.mccEmpType.DesignTimeLayout = GridEXLayout1
        Me.mccEmpType.DisplayMember = "EmpTypeNameT"
        Me.mccEmpType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccEmpType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccEmpType.Location = New System.Drawing.Point(96, 14)
        Me.mccEmpType.Name = "mccEmpType"
        Me.mccEmpType.Size = New System.Drawing.Size(96, 20)
        Me.mccEmpType.TabIndex = 18
        Me.mccEmpType.ValueMember = "EmpTypeID"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.LightBlue
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button2.ImageIndex = 0
        Me.Button2.Location = New System.Drawing.Point(192, 14)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(23, 21)
        Me.Button2.TabIndex = 332
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 19)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(88, 16)
        Me.Label34.TabIndex = 257
        Me.Label34.Text = "ประเภทพนักงาน"
        '
        'gbSalary
        '
        Me.gbSalary.BackColor = System.Drawing.Color.Transparent
        Me.gbSalary.Controls.Add(Me.Button15)
        Me.gbSalary.Controls.Add(Me.MMCurrancy)
        Me.gbSalary.Controls.Add(Me.Label26)
        Me.gbSalary.Controls.Add(Me.txtSalary)
        Me.gbSalary.Controls.Add(Me.Label25)
        Me.gbSalary.Location = New System.Drawing.Point(3, 360)
        Me.gbSalary.Name = "gbSalary"
        Me.gbSalary.Size = New System.Drawing.Size(234, 40)
        Me.gbSalary.TabIndex = 336
        Me.gbSalary.TabStop = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.LightBlue
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button15.ImageIndex = 0
        Me.Button15.Location = New System.Drawing.Point(219, 12)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(13, 21)
        Me.Button15.TabIndex = 336
        Me.Button15.Text = "..."
        Me.Button15.UseVisualStyleBackColor = False
        Me.Button15.Visible = False
        '
        'MMCurrancy
        '
        Me.MMCurrancy.BackColor = System.Drawing.Color.White
        Me.MMCurrancy.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout142.LayoutString")
        Me.MMCurrancy.DesignTimeLayout = GridEXLayout2
        Me.MMCurrancy.DisplayMember = "CurrencyNameE"
        Me.MMCurrancy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MMCurrancy.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.MMCurrancy.Location = New System.Drawing.Point(160, 13)
        Me.MMCurrancy.Name = "MMCurrancy"
        Me.MMCurrancy.Size = New System.Drawing.Size(60, 20)
        Me.MMCurrancy.TabIndex = 336
        Me.MMCurrancy.ValueMember = "CurrencyID"
        Me.MMCurrancy.Visible = False
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(176, 15)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(40, 16)
        Me.Label26.TabIndex = 255
        Me.Label26.Text = "บาท"
        '
        'txtSalary
        '
        Me.txtSalary.Location = New System.Drawing.Point(72, 13)
        Me.txtSalary.Name = "txtSalary"
        Me.txtSalary.Size = New System.Drawing.Size(88, 20)
        Me.txtSalary.TabIndex = 254
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(58, 21)
        Me.Label25.TabIndex = 253
        Me.Label25.Text = "เงินเดือน"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.mccSalarycode)
        Me.GroupBox5.Controls.Add(Me.txtPrepaidNo)
        Me.GroupBox5.Controls.Add(Me.Label65)
        Me.GroupBox5.Controls.Add(Me.mccCostCenter)
        Me.GroupBox5.Controls.Add(Me.GroupBox9)
        Me.GroupBox5.Controls.Add(Me.dtpPassDate)
        Me.GroupBox5.Controls.Add(Me.dtpStartDate)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.mccMaritalID)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.mccInitial)
        Me.GroupBox5.Controls.Add(Me.mccPosition)
        Me.GroupBox5.Controls.Add(Me.mccCmb6)
        Me.GroupBox5.Controls.Add(Me.mccCmb5)
        Me.GroupBox5.Controls.Add(Me.mccCmb4)
        Me.GroupBox5.Controls.Add(Me.Button11)
        Me.GroupBox5.Controls.Add(Me.tblLabel7)
        Me.GroupBox5.Controls.Add(Me.Button9)
        Me.GroupBox5.Controls.Add(Me.tblLabel6)
        Me.GroupBox5.Controls.Add(Me.Button8)
        Me.GroupBox5.Controls.Add(Me.tblLabel5)
        Me.GroupBox5.Controls.Add(Me.Button7)
        Me.GroupBox5.Controls.Add(Me.tblLabel4)
        Me.GroupBox5.Controls.Add(Me.txtPersonCode)
        Me.GroupBox5.Controls.Add(Me.txtPersonID)
        Me.GroupBox5.Controls.Add(Me.Label69)
        Me.GroupBox5.Controls.Add(Me.lblIntE)
        Me.GroupBox5.Controls.Add(Me.mccCmb3)
        Me.GroupBox5.Controls.Add(Me.mccCmb2)
        Me.GroupBox5.Controls.Add(Me.btnCmb3)
        Me.GroupBox5.Controls.Add(Me.tblLabel3)
        Me.GroupBox5.Controls.Add(Me.btnCmb2)
        Me.GroupBox5.Controls.Add(Me.tblLabel2)
        Me.GroupBox5.Controls.Add(Me.btnCmb1)
        Me.GroupBox5.Controls.Add(Me.mccCmb1)
        Me.GroupBox5.Controls.Add(Me.tblLabel1)
        Me.GroupBox5.Controls.Add(Me.txtLNameE)
        Me.GroupBox5.Controls.Add(Me.txtFNameE)
        Me.GroupBox5.Controls.Add(Me.btnInitial)
        Me.GroupBox5.Controls.Add(Me.txtLNameT)
        Me.GroupBox5.Controls.Add(Me.txtPersonCardID)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.txtFNameT)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.Button3)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Location = New System.Drawing.Point(3, -2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(440, 287)
        Me.GroupBox5.TabIndex = 293
        Me.GroupBox5.TabStop = False
        '
        'mccSalarycode
        '
        Me.mccSalarycode.BackColor = System.Drawing.Color.White
        Me.mccSalarycode.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout143.LayoutString")
        Me.mccSalarycode.DesignTimeLayout = GridEXLayout3
        Me.mccSalarycode.DisplayMember = "SalaryCode"
        Me.mccSalarycode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccSalarycode.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccSalarycode.Location = New System.Drawing.Point(321, 164)
        Me.mccSalarycode.Name = "mccSalarycode"
        Me.mccSalarycode.Size = New System.Drawing.Size(89, 20)
        Me.mccSalarycode.TabIndex = 347
        Me.mccSalarycode.ValueMember = "SalaryCodeID"
        Me.mccSalarycode.Visible = False
        '
        'txtPrepaidNo
        '
        Me.txtPrepaidNo.Location = New System.Drawing.Point(321, 260)
        Me.txtPrepaidNo.Name = "txtPrepaidNo"
        Me.txtPrepaidNo.Size = New System.Drawing.Size(88, 20)
        Me.txtPrepaidNo.TabIndex = 345
        Me.txtPrepaidNo.Visible = False
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(239, 263)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(81, 13)
        Me.Label65.TabIndex = 344
        Me.Label65.Text = "เลขบัตรเติมเงิน"
        Me.Label65.Visible = False
        '
        'mccCostCenter
        '
        Me.mccCostCenter.BackColor = System.Drawing.Color.White
        Me.mccCostCenter.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout144.LayoutString")
        Me.mccCostCenter.DesignTimeLayout = GridEXLayout4
        Me.mccCostCenter.DisplayMember = "CostCenterNameT"
        Me.mccCostCenter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCostCenter.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccCostCenter.Location = New System.Drawing.Point(96, 260)
        Me.mccCostCenter.Name = "mccCostCenter"
        Me.mccCostCenter.Size = New System.Drawing.Size(112, 20)
        Me.mccCostCenter.TabIndex = 334
        Me.mccCostCenter.ValueMember = "CostCenterID"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chktopup)
        Me.GroupBox9.Controls.Add(Me.btnSalarycode)
        Me.GroupBox9.Controls.Add(Me.txtSSFID)
        Me.GroupBox9.Controls.Add(Me.txtIdentityID)
        Me.GroupBox9.Controls.Add(Me.txtPFID)
        Me.GroupBox9.Controls.Add(Me.txtTaxID)
        Me.GroupBox9.Controls.Add(Me.Label29)
        Me.GroupBox9.Controls.Add(Me.Label30)
        Me.GroupBox9.Controls.Add(Me.Label31)
        Me.GroupBox9.Controls.Add(Me.Label32)
        Me.GroupBox9.Location = New System.Drawing.Point(236, 160)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(192, 122)
        Me.GroupBox9.TabIndex = 333
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "เลขที่บัตร"
        '
        'chktopup
        '
        Me.chktopup.BackColor = System.Drawing.Color.Transparent
        Me.chktopup.Location = New System.Drawing.Point(84, 104)
        Me.chktopup.Name = "chktopup"
        Me.chktopup.Size = New System.Drawing.Size(16, 15)
        Me.chktopup.TabIndex = 347
        Me.chktopup.UseVisualStyleBackColor = False
        Me.chktopup.Visible = False
        '
        'btnSalarycode
        '
        Me.btnSalarycode.BackColor = System.Drawing.Color.LightBlue
        Me.btnSalarycode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSalarycode.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSalarycode.ImageIndex = 0
        Me.btnSalarycode.Location = New System.Drawing.Point(173, 99)
        Me.btnSalarycode.Name = "btnSalarycode"
        Me.btnSalarycode.Size = New System.Drawing.Size(16, 21)
        Me.btnSalarycode.TabIndex = 346
        Me.btnSalarycode.Text = "..."
        Me.btnSalarycode.UseVisualStyleBackColor = False
        Me.btnSalarycode.Visible = False
        '
        'txtSSFID
        '
        Me.txtSSFID.Location = New System.Drawing.Point(85, 56)
        Me.txtSSFID.Name = "txtSSFID"
        Me.txtSSFID.Size = New System.Drawing.Size(99, 20)
        Me.txtSSFID.TabIndex = 2
        '
        'txtIdentityID
        '
        Me.txtIdentityID.Location = New System.Drawing.Point(85, 14)
        Me.txtIdentityID.Name = "txtIdentityID"
        Me.txtIdentityID.Size = New System.Drawing.Size(99, 20)
        Me.txtIdentityID.TabIndex = 0
        Me.txtIdentityID.Text = "1111111111111"
        '
        'txtPFID
        '
        Me.txtPFID.Location = New System.Drawing.Point(85, 78)
        Me.txtPFID.Name = "txtPFID"
        Me.txtPFID.Size = New System.Drawing.Size(99, 20)
        Me.txtPFID.TabIndex = 3
        '
        'txtTaxID
        '
        Me.txtTaxID.Location = New System.Drawing.Point(85, 35)
        Me.txtTaxID.Name = "txtTaxID"
        Me.txtTaxID.Size = New System.Drawing.Size(99, 20)
        Me.txtTaxID.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 82)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(72, 13)
        Me.Label29.TabIndex = 318
        Me.Label29.Text = "สมาชิกกองทุน"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(8, 60)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(65, 13)
        Me.Label30.TabIndex = 317
        Me.Label30.Text = "ประกันสังคม"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 39)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(52, 13)
        Me.Label31.TabIndex = 316
        Me.Label31.Text = "ผู้เสียภาษี"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(8, 18)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(72, 13)
        Me.Label32.TabIndex = 315
        Me.Label32.Text = "บัตรประชาชน"
        '
        'dtpPassDate
        '
        Me.dtpPassDate.BindableValue = New Date(2004, 12, 3, 0, 0, 0, 0)
        Me.dtpPassDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.dtpPassDate.DropDownCalendar.Name = ""
        Me.dtpPassDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.dtpPassDate.DropDownCalendar.TabIndex = 0
        Me.dtpPassDate.Enabled = False
        Me.dtpPassDate.Location = New System.Drawing.Point(320, 139)
        Me.dtpPassDate.Name = "dtpPassDate"
        Me.dtpPassDate.Size = New System.Drawing.Size(104, 20)
        Me.dtpPassDate.TabIndex = 13
        Me.dtpPassDate.Value = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        'dtpStartDate
        '
        Me.dtpStartDate.BindableValue = New Date(2004, 12, 3, 0, 0, 0, 0)
        Me.dtpStartDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.dtpStartDate.DropDownCalendar.Name = ""
        Me.dtpStartDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.dtpStartDate.DropDownCalendar.TabIndex = 0
        Me.dtpStartDate.Enabled = False
        Me.dtpStartDate.Location = New System.Drawing.Point(320, 115)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(104, 20)
        Me.dtpStartDate.TabIndex = 11
        Me.dtpStartDate.Value = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(240, 119)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(57, 13)
        Me.Label28.TabIndex = 331
        Me.Label28.Text = "วันเริ่มงาน"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(240, 143)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(46, 13)
        Me.Label27.TabIndex = 330
        Me.Label27.Text = "วันบรรจุ"
        '
        'mccMaritalID
        '
        Me.mccMaritalID.BackColor = System.Drawing.Color.White
        Me.mccMaritalID.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout145.LayoutString")
        Me.mccMaritalID.DesignTimeLayout = GridEXLayout5
        Me.mccMaritalID.DisplayMember = "MaritalT"
        Me.mccMaritalID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMaritalID.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccMaritalID.Location = New System.Drawing.Point(320, 91)
        Me.mccMaritalID.Name = "mccMaritalID"
        Me.mccMaritalID.Size = New System.Drawing.Size(104, 20)
        Me.mccMaritalID.TabIndex = 9
        Me.mccMaritalID.ValueMember = "MaritalID"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(240, 95)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(58, 13)
        Me.Label23.TabIndex = 327
        Me.Label23.Text = "สถานะภาพ"
        '
        'mccInitial
        '
        Me.mccInitial.BackColor = System.Drawing.Color.White
        Me.mccInitial.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout146.LayoutString")
        Me.mccInitial.DesignTimeLayout = GridEXLayout6
        Me.mccInitial.DisplayMember = "InitialT"
        Me.mccInitial.Enabled = False
        Me.mccInitial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccInitial.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccInitial.Location = New System.Drawing.Point(96, 40)
        Me.mccInitial.Name = "mccInitial"
        Me.mccInitial.Size = New System.Drawing.Size(70, 20)
        Me.mccInitial.TabIndex = 2
        Me.mccInitial.ValueMember = "InitialID"
        '
        'mccPosition
        '
        Me.mccPosition.BackColor = System.Drawing.Color.White
        Me.mccPosition.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout147.LayoutString")
        Me.mccPosition.DesignTimeLayout = GridEXLayout7
        Me.mccPosition.DisplayMember = "PositionNameT"
        Me.mccPosition.Enabled = False
        Me.mccPosition.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccPosition.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccPosition.Location = New System.Drawing.Point(96, 235)
        Me.mccPosition.Name = "mccPosition"
        Me.mccPosition.Size = New System.Drawing.Size(112, 20)
        Me.mccPosition.TabIndex = 17
        Me.mccPosition.ValueMember = "PositionID"
        '
        'mccCmb6
        '
        Me.mccCmb6.BackColor = System.Drawing.Color.White
        Me.mccCmb6.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout148.LayoutString")
        Me.mccCmb6.DesignTimeLayout = GridEXLayout8
        Me.mccCmb6.DisplayMember = "Cmb6NameT"
        Me.mccCmb6.Enabled = False
        Me.mccCmb6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb6.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccCmb6.Location = New System.Drawing.Point(96, 211)
        Me.mccCmb6.Name = "mccCmb6"
        Me.mccCmb6.Size = New System.Drawing.Size(112, 20)
        Me.mccCmb6.TabIndex = 16
        Me.mccCmb6.ValueMember = "Cmb6ID"
        '
        'mccCmb5
        '
        Me.mccCmb5.BackColor = System.Drawing.Color.White
        Me.mccCmb5.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout149.LayoutString")
        Me.mccCmb5.DesignTimeLayout = GridEXLayout9
        Me.mccCmb5.DisplayMember = "Cmb5NameT"
        Me.mccCmb5.Enabled = False
        Me.mccCmb5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb5.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccCmb5.Location = New System.Drawing.Point(96, 187)
        Me.mccCmb5.Name = "mccCmb5"
        Me.mccCmb5.Size = New System.Drawing.Size(112, 20)
        Me.mccCmb5.TabIndex = 15
        Me.mccCmb5.ValueMember = "Cmb5ID"
        '
        'mccCmb4
        '
        Me.mccCmb4.BackColor = System.Drawing.Color.White
        Me.mccCmb4.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout10.LayoutString = resources.GetString("GridEXLayout150.LayoutString")
        Me.mccCmb4.DesignTimeLayout = GridEXLayout10
        Me.mccCmb4.DisplayMember = "Cmb4NameT"
        Me.mccCmb4.Enabled = False
        Me.mccCmb4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb4.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccCmb4.Location = New System.Drawing.Point(96, 163)
        Me.mccCmb4.Name = "mccCmb4"
        Me.mccCmb4.Size = New System.Drawing.Size(112, 20)
        Me.mccCmb4.TabIndex = 14
        Me.mccCmb4.ValueMember = "Cmb4ID"
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.LightBlue
        Me.Button11.Enabled = False
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button11.ImageIndex = 0
        Me.Button11.Location = New System.Drawing.Point(208, 235)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(23, 21)
        Me.Button11.TabIndex = 321
        Me.Button11.Text = "..."
        Me.Button11.UseVisualStyleBackColor = False
        '
        'tblLabel7
        '
        Me.tblLabel7.AutoSize = True
        Me.tblLabel7.Location = New System.Drawing.Point(8, 239)
        Me.tblLabel7.Name = "tblLabel7"
        Me.tblLabel7.Size = New System.Drawing.Size(47, 13)
        Me.tblLabel7.TabIndex = 320
        Me.tblLabel7.Text = "ตำแหน่ง"
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.LightBlue
        Me.Button9.Enabled = False
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button9.ImageIndex = 0
        Me.Button9.Location = New System.Drawing.Point(208, 211)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(23, 21)
        Me.Button9.TabIndex = 319
        Me.Button9.Text = "..."
        Me.Button9.UseVisualStyleBackColor = False
        '
        'tblLabel6
        '
        Me.tblLabel6.AutoSize = True
        Me.tblLabel6.Location = New System.Drawing.Point(8, 214)
        Me.tblLabel6.Name = "tblLabel6"
        Me.tblLabel6.Size = New System.Drawing.Size(86, 13)
        Me.tblLabel6.TabIndex = 318
        Me.tblLabel6.Text = "สถานะการทำงาน"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.LightBlue
        Me.Button8.Enabled = False
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button8.ImageIndex = 0
        Me.Button8.Location = New System.Drawing.Point(208, 187)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(23, 21)
        Me.Button8.TabIndex = 317
        Me.Button8.Text = "..."
        Me.Button8.UseVisualStyleBackColor = False
        '
        'tblLabel5
        '
        Me.tblLabel5.AutoSize = True
        Me.tblLabel5.Location = New System.Drawing.Point(8, 191)
        Me.tblLabel5.Name = "tblLabel5"
        Me.tblLabel5.Size = New System.Drawing.Size(92, 13)
        Me.tblLabel5.TabIndex = 316
        Me.tblLabel5.Text = "ขอบเขตการทำงาน"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.LightBlue
        Me.Button7.Enabled = False
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button7.ImageIndex = 0
        Me.Button7.Location = New System.Drawing.Point(208, 163)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(23, 21)
        Me.Button7.TabIndex = 315
        Me.Button7.Text = "..."
        Me.Button7.UseVisualStyleBackColor = False
        '
        'tblLabel4
        '
        Me.tblLabel4.AutoSize = True
        Me.tblLabel4.Location = New System.Drawing.Point(8, 167)
        Me.tblLabel4.Name = "tblLabel4"
        Me.tblLabel4.Size = New System.Drawing.Size(70, 13)
        Me.tblLabel4.TabIndex = 314
        Me.tblLabel4.Text = "สถานที่ทำงาน"
        '
        'txtPersonCode
        '
        Me.txtPersonCode.BackColor = System.Drawing.Color.White
        Me.txtPersonCode.Enabled = False
        Me.txtPersonCode.Location = New System.Drawing.Point(96, 16)
        Me.txtPersonCode.Name = "txtPersonCode"
        Me.txtPersonCode.Size = New System.Drawing.Size(96, 20)
        Me.txtPersonCode.TabIndex = 0
        '
        'txtPersonID
        '
        Me.txtPersonID.Enabled = False
        Me.txtPersonID.Location = New System.Drawing.Point(168, 16)
        Me.txtPersonID.Name = "txtPersonID"
        Me.txtPersonID.Size = New System.Drawing.Size(24, 20)
        Me.txtPersonID.TabIndex = 308
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(200, 20)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(80, 16)
        Me.Label69.TabIndex = 307
        Me.Label69.Text = "รหัสบัตรรูด"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblIntE
        '
        Me.lblIntE.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblIntE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIntE.Location = New System.Drawing.Point(96, 64)
        Me.lblIntE.Name = "lblIntE"
        Me.lblIntE.Size = New System.Drawing.Size(90, 20)
        Me.lblIntE.TabIndex = 5
        Me.lblIntE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mccCmb3
        '
        Me.mccCmb3.BackColor = System.Drawing.Color.White
        Me.mccCmb3.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout11.LayoutString = resources.GetString("GridEXLayout151.LayoutString")
        Me.mccCmb3.DesignTimeLayout = GridEXLayout11
        Me.mccCmb3.DisplayMember = "Cmb3NameT"
        Me.mccCmb3.Enabled = False
        Me.mccCmb3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb3.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccCmb3.Location = New System.Drawing.Point(96, 139)
        Me.mccCmb3.Name = "mccCmb3"
        Me.mccCmb3.Size = New System.Drawing.Size(112, 20)
        Me.mccCmb3.TabIndex = 12
        Me.mccCmb3.ValueMember = "Cmb3ID"
        '
        'mccCmb2
        '
        Me.mccCmb2.BackColor = System.Drawing.Color.White
        Me.mccCmb2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout12.LayoutString = resources.GetString("GridEXLayout152.LayoutString")
        Me.mccCmb2.DesignTimeLayout = GridEXLayout12
        Me.mccCmb2.DisplayMember = "Cmb2NameT"
        Me.mccCmb2.Enabled = False
        Me.mccCmb2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccCmb2.Location = New System.Drawing.Point(96, 115)
        Me.mccCmb2.Name = "mccCmb2"
        Me.mccCmb2.Size = New System.Drawing.Size(112, 20)
        Me.mccCmb2.TabIndex = 10
        Me.mccCmb2.ValueMember = "Cmb2ID"
        '
        'btnCmb3
        '
        Me.btnCmb3.BackColor = System.Drawing.Color.LightBlue
        Me.btnCmb3.Enabled = False
        Me.btnCmb3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCmb3.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnCmb3.Location = New System.Drawing.Point(208, 139)
        Me.btnCmb3.Name = "btnCmb3"
        Me.btnCmb3.Size = New System.Drawing.Size(23, 21)
        Me.btnCmb3.TabIndex = 305
        Me.btnCmb3.Text = "..."
        Me.btnCmb3.UseVisualStyleBackColor = False
        '
        'tblLabel3
        '
        Me.tblLabel3.AutoSize = True
        Me.tblLabel3.Location = New System.Drawing.Point(8, 143)
        Me.tblLabel3.Name = "tblLabel3"
        Me.tblLabel3.Size = New System.Drawing.Size(37, 13)
        Me.tblLabel3.TabIndex = 304
        Me.tblLabel3.Text = "แผนก"
        '
        'btnCmb2
        '
        Me.btnCmb2.BackColor = System.Drawing.Color.LightBlue
        Me.btnCmb2.Enabled = False
        Me.btnCmb2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCmb2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnCmb2.Location = New System.Drawing.Point(208, 115)
        Me.btnCmb2.Name = "btnCmb2"
        Me.btnCmb2.Size = New System.Drawing.Size(23, 21)
        Me.btnCmb2.TabIndex = 303
        Me.btnCmb2.Text = "..."
        Me.btnCmb2.UseVisualStyleBackColor = False
        '
        'tblLabel2
        '
        Me.tblLabel2.AutoSize = True
        Me.tblLabel2.Location = New System.Drawing.Point(8, 119)
        Me.tblLabel2.Name = "tblLabel2"
        Me.tblLabel2.Size = New System.Drawing.Size(26, 13)
        Me.tblLabel2.TabIndex = 302
        Me.tblLabel2.Text = "ฝ่าย"
        '
        'btnCmb1
        '
        Me.btnCmb1.BackColor = System.Drawing.Color.LightBlue
        Me.btnCmb1.Enabled = False
        Me.btnCmb1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCmb1.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnCmb1.Location = New System.Drawing.Point(208, 91)
        Me.btnCmb1.Name = "btnCmb1"
        Me.btnCmb1.Size = New System.Drawing.Size(23, 21)
        Me.btnCmb1.TabIndex = 301
        Me.btnCmb1.Text = "..."
        Me.btnCmb1.UseVisualStyleBackColor = False
        '
        'mccCmb1
        '
        Me.mccCmb1.BackColor = System.Drawing.Color.White
        Me.mccCmb1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout13.LayoutString = resources.GetString("GridEXLayout153.LayoutString")
        Me.mccCmb1.DesignTimeLayout = GridEXLayout13
        Me.mccCmb1.DisplayMember = "Cmb1NameT"
        Me.mccCmb1.Enabled = False
        Me.mccCmb1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccCmb1.Location = New System.Drawing.Point(96, 91)
        Me.mccCmb1.Name = "mccCmb1"
        Me.mccCmb1.Size = New System.Drawing.Size(112, 20)
        Me.mccCmb1.TabIndex = 8
        Me.mccCmb1.ValueMember = "Cmb1ID"
        '
        'tblLabel1
        '
        Me.tblLabel1.AutoSize = True
        Me.tblLabel1.Location = New System.Drawing.Point(8, 95)
        Me.tblLabel1.Name = "tblLabel1"
        Me.tblLabel1.Size = New System.Drawing.Size(53, 13)
        Me.tblLabel1.TabIndex = 300
        Me.tblLabel1.Text = "หน่วยงาน"
        '
        'txtLNameE
        '
        Me.txtLNameE.BackColor = System.Drawing.Color.White
        Me.txtLNameE.Enabled = False
        Me.txtLNameE.Location = New System.Drawing.Point(292, 64)
        Me.txtLNameE.Name = "txtLNameE"
        Me.txtLNameE.Size = New System.Drawing.Size(132, 20)
        Me.txtLNameE.TabIndex = 7
        '
        'txtFNameE
        '
        Me.txtFNameE.BackColor = System.Drawing.Color.White
        Me.txtFNameE.Enabled = False
        Me.txtFNameE.Location = New System.Drawing.Point(191, 64)
        Me.txtFNameE.Name = "txtFNameE"
        Me.txtFNameE.Size = New System.Drawing.Size(101, 20)
        Me.txtFNameE.TabIndex = 6
        '
        'btnInitial
        '
        Me.btnInitial.BackColor = System.Drawing.Color.LightBlue
        Me.btnInitial.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnInitial.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnInitial.Location = New System.Drawing.Point(166, 40)
        Me.btnInitial.Name = "btnInitial"
        Me.btnInitial.Size = New System.Drawing.Size(23, 21)
        Me.btnInitial.TabIndex = 3
        Me.btnInitial.Text = "..."
        Me.btnInitial.UseVisualStyleBackColor = False
        '
        'txtLNameT
        '
        Me.txtLNameT.BackColor = System.Drawing.Color.White
        Me.txtLNameT.Enabled = False
        Me.txtLNameT.Location = New System.Drawing.Point(292, 40)
        Me.txtLNameT.Name = "txtLNameT"
        Me.txtLNameT.Size = New System.Drawing.Size(132, 20)
        Me.txtLNameT.TabIndex = 4
        '
        'txtPersonCardID
        '
        Me.txtPersonCardID.BackColor = System.Drawing.Color.White
        Me.txtPersonCardID.Enabled = False
        Me.txtPersonCardID.Location = New System.Drawing.Point(288, 16)
        Me.txtPersonCardID.Name = "txtPersonCardID"
        Me.txtPersonCardID.Size = New System.Drawing.Size(136, 20)
        Me.txtPersonCardID.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 293
        Me.Label3.Text = "ชื่อ-สกุล  (อังกฤษ)"
        '
        'txtFNameT
        '
        Me.txtFNameT.BackColor = System.Drawing.Color.White
        Me.txtFNameT.Enabled = False
        Me.txtFNameT.Location = New System.Drawing.Point(191, 40)
        Me.txtFNameT.Name = "txtFNameT"
        Me.txtFNameT.Size = New System.Drawing.Size(101, 20)
        Me.txtFNameT.TabIndex = 291
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label2.Location = New System.Drawing.Point(6, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 289
        Me.Label2.Text = "ชื่อ-สกุล (ไทย)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 286
        Me.Label1.Text = "รหัสพนักงาน "
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.LightBlue
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button3.ImageIndex = 0
        Me.Button3.Location = New System.Drawing.Point(208, 259)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(23, 21)
        Me.Button3.TabIndex = 333
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 264)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(70, 13)
        Me.Label19.TabIndex = 324
        Me.Label19.Text = "กลุ่มค่าใช้จ่าย"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtOT6)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Location = New System.Drawing.Point(451, 340)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(157, 56)
        Me.GroupBox3.TabIndex = 297
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "อัตราโอที (โอที 6)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(104, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(48, 13)
        Me.Label16.TabIndex = 252
        Me.Label16.Text = "บาท/ชม."
        '
        'txtOT6
        '
        Me.txtOT6.Location = New System.Drawing.Point(56, 20)
        Me.txtOT6.Name = "txtOT6"
        Me.txtOT6.Size = New System.Drawing.Size(40, 20)
        Me.txtOT6.TabIndex = 251
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(49, 13)
        Me.Label15.TabIndex = 250
        Me.Label15.Text = "อัตราโอที"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(96, 24)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(0, 13)
        Me.Label36.TabIndex = 252
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.chkDup)
        Me.GroupBox4.Controls.Add(Me.Button14)
        Me.GroupBox4.Controls.Add(Me.Button13)
        Me.GroupBox4.Controls.Add(Me.Button4)
        Me.GroupBox4.Controls.Add(Me.cmbPayType)
        Me.GroupBox4.Controls.Add(Me.txtAccountNO)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.cmbBranchBank)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.cmbBankName)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(239, 286)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(204, 112)
        Me.GroupBox4.TabIndex = 294
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "รายละเอียดการจ่ายเงิน"
        '
        'chkDup
        '
        Me.chkDup.BackColor = System.Drawing.Color.Transparent
        Me.chkDup.Location = New System.Drawing.Point(64, 43)
        Me.chkDup.Name = "chkDup"
        Me.chkDup.Size = New System.Drawing.Size(16, 15)
        Me.chkDup.TabIndex = 339
        Me.chkDup.UseVisualStyleBackColor = False
        Me.chkDup.Visible = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.LightBlue
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button14.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button14.ImageIndex = 0
        Me.Button14.Location = New System.Drawing.Point(177, 40)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(23, 21)
        Me.Button14.TabIndex = 338
        Me.Button14.Text = "..."
        Me.Button14.UseVisualStyleBackColor = False
        Me.Button14.Visible = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.LightBlue
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button13.ImageIndex = 0
        Me.Button13.Location = New System.Drawing.Point(177, 64)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(23, 21)
        Me.Button13.TabIndex = 337
        Me.Button13.Text = "..."
        Me.Button13.UseVisualStyleBackColor = False
        Me.Button13.Visible = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.LightBlue
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button4.ImageIndex = 0
        Me.Button4.Location = New System.Drawing.Point(176, 88)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(23, 21)
        Me.Button4.TabIndex = 333
        Me.Button4.Text = "..."
        Me.Button4.UseVisualStyleBackColor = False
        '
        'cmbPayType
        '
        Me.cmbPayType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPayType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout14.LayoutString = resources.GetString("GridEXLayout154.LayoutString")
        Me.cmbPayType.DesignTimeLayout = GridEXLayout14
        Me.cmbPayType.DisplayMember = "PayTypeNameT"
        Me.cmbPayType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPayType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPayType.Location = New System.Drawing.Point(80, 16)
        Me.cmbPayType.Name = "cmbPayType"
        Me.cmbPayType.Size = New System.Drawing.Size(120, 20)
        Me.cmbPayType.TabIndex = 251
        Me.cmbPayType.ValueMember = "PayTypeID"
        '
        'txtAccountNO
        '
        Me.txtAccountNO.Location = New System.Drawing.Point(80, 40)
        Me.txtAccountNO.Name = "txtAccountNO"
        Me.txtAccountNO.Size = New System.Drawing.Size(120, 20)
        Me.txtAccountNO.TabIndex = 249
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 248
        Me.Label7.Text = "สาขา"
        '
        'cmbBranchBank
        '
        Me.cmbBranchBank.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBranchBank.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout15.LayoutString = resources.GetString("GridEXLayout155.LayoutString")
        Me.cmbBranchBank.DesignTimeLayout = GridEXLayout15
        Me.cmbBranchBank.DisplayMember = "BranchBankNameT"
        Me.cmbBranchBank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchBank.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbBranchBank.Location = New System.Drawing.Point(80, 88)
        Me.cmbBranchBank.Name = "cmbBranchBank"
        Me.cmbBranchBank.Size = New System.Drawing.Size(96, 20)
        Me.cmbBranchBank.TabIndex = 247
        Me.cmbBranchBank.ValueMember = "BranchBankID"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
    End Sub

End Class
