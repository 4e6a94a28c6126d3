Partial Class frmPersonDetailOut
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetailOut))
        Dim GridEXLayout80 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout81 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout82 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout83 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout84 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout85 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout86 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout87 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout88 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout89 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout90 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout91 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        '
        'GroupBox5
        '
        Me.GroupBox5.TabIndex = 293
        Me.GroupBox5.TabStop = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Enabled = False
        Me.Label39.Location = New System.Drawing.Point(242, 157)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(58, 13)
        Me.Label39.TabIndex = 336
        Me.Label39.Text = "วันที่ลาออก"
        '
        'dtpOut
        '
        Me.dtpOut.BindableValue = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        'dtpOut.DropDownCalendar
        '
        Me.dtpOut.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.dtpOut.DropDownCalendar.Name = ""
        Me.dtpOut.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.dtpOut.DropDownCalendar.TabIndex = 0
        Me.dtpOut.Enabled = False
        Me.dtpOut.Location = New System.Drawing.Point(312, 153)
        Me.dtpOut.Name = "dtpOut"
        Me.dtpOut.Size = New System.Drawing.Size(112, 20)
        Me.dtpOut.TabIndex = 335
        Me.dtpOut.Value = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        'mccCostCenter
        '
        Me.mccCostCenter.BackColor = System.Drawing.Color.White
        Me.mccCostCenter.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout80.LayoutString = resources.GetString("GridEXLayout80.LayoutString")
        Me.mccCostCenter.DesignTimeLayout = GridEXLayout80
        Me.mccCostCenter.DisplayMember = "CostCenterNameT"
        Me.mccCostCenter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCostCenter.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccCostCenter.Location = New System.Drawing.Point(96, 260)
        Me.mccCostCenter.Name = "mccCostCenter"
        Me.mccCostCenter.Size = New System.Drawing.Size(112, 20)
        Me.mccCostCenter.TabIndex = 334
        Me.mccCostCenter.ValueMember = "CostCenterID"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtPrepaidNo)
        Me.GroupBox9.Controls.Add(Me.txtSSFID)
        Me.GroupBox9.Controls.Add(Me.Label65)
        Me.GroupBox9.Controls.Add(Me.txtIdentityID)
        Me.GroupBox9.Controls.Add(Me.txtPFID)
        Me.GroupBox9.Controls.Add(Me.txtTaxID)
        Me.GroupBox9.Controls.Add(Me.Label29)
        Me.GroupBox9.Controls.Add(Me.Label30)
        Me.GroupBox9.Controls.Add(Me.Label31)
        Me.GroupBox9.Controls.Add(Me.Label32)
        Me.GroupBox9.Location = New System.Drawing.Point(236, 169)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(192, 121)
        Me.GroupBox9.TabIndex = 333
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "เลขที่บัตร"
        '
        'txtPrepaidNo
        '
        Me.txtPrepaidNo.Location = New System.Drawing.Point(85, 99)
        Me.txtPrepaidNo.Name = "txtPrepaidNo"
        Me.txtPrepaidNo.Size = New System.Drawing.Size(99, 20)
        Me.txtPrepaidNo.TabIndex = 343
        Me.txtPrepaidNo.Visible = False
        '
        'txtSSFID
        '
        Me.txtSSFID.Location = New System.Drawing.Point(85, 55)
        Me.txtSSFID.Name = "txtSSFID"
        Me.txtSSFID.Size = New System.Drawing.Size(99, 20)
        Me.txtSSFID.TabIndex = 2
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(3, 102)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(81, 13)
        Me.Label65.TabIndex = 342
        Me.Label65.Text = "เลขบัตรเติมเงิน"
        Me.Label65.Visible = False
        '
        'txtIdentityID
        '
        Me.txtIdentityID.Location = New System.Drawing.Point(85, 12)
        Me.txtIdentityID.Name = "txtIdentityID"
        Me.txtIdentityID.Size = New System.Drawing.Size(99, 20)
        Me.txtIdentityID.TabIndex = 0
        Me.txtIdentityID.Text = "5689652348965"
        '
        'txtPFID
        '
        Me.txtPFID.Location = New System.Drawing.Point(85, 77)
        Me.txtPFID.Name = "txtPFID"
        Me.txtPFID.Size = New System.Drawing.Size(99, 20)
        Me.txtPFID.TabIndex = 3
        '
        'txtTaxID
        '
        Me.txtTaxID.Location = New System.Drawing.Point(85, 33)
        Me.txtTaxID.Name = "txtTaxID"
        Me.txtTaxID.Size = New System.Drawing.Size(99, 20)
        Me.txtTaxID.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 81)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(72, 13)
        Me.Label29.TabIndex = 318
        Me.Label29.Text = "สมาชิกกองทุน"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(8, 59)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(65, 13)
        Me.Label30.TabIndex = 317
        Me.Label30.Text = "ประกันสังคม"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 37)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(52, 13)
        Me.Label31.TabIndex = 316
        Me.Label31.Text = "ผู้เสียภาษี"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(8, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(72, 13)
        Me.Label32.TabIndex = 315
        Me.Label32.Text = "บัตรประชาชน"
        '
        'dtpPassDate
        '
        Me.dtpPassDate.BindableValue = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        'dtpPassDate.DropDownCalendar
        '
        Me.dtpPassDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.dtpPassDate.DropDownCalendar.Name = ""
        Me.dtpPassDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.dtpPassDate.DropDownCalendar.TabIndex = 0
        Me.dtpPassDate.Enabled = False
        Me.dtpPassDate.Location = New System.Drawing.Point(312, 131)
        Me.dtpPassDate.Name = "dtpPassDate"
        Me.dtpPassDate.Size = New System.Drawing.Size(112, 20)
        Me.dtpPassDate.TabIndex = 13
        Me.dtpPassDate.Value = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        'dtpStartDate
        '
        Me.dtpStartDate.BindableValue = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        'dtpStartDate.DropDownCalendar
        '
        Me.dtpStartDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.dtpStartDate.DropDownCalendar.Name = ""
        Me.dtpStartDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.dtpStartDate.DropDownCalendar.TabIndex = 0
        Me.dtpStartDate.Enabled = False
        Me.dtpStartDate.Location = New System.Drawing.Point(312, 109)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(112, 20)
        Me.dtpStartDate.TabIndex = 11
        Me.dtpStartDate.Value = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(240, 115)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(57, 13)
        Me.Label28.TabIndex = 331
        Me.Label28.Text = "วันเริ่มงาน"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(240, 137)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(46, 13)
        Me.Label27.TabIndex = 330
        Me.Label27.Text = "วันบรรจุ"
        '
        'mccMaritalID
        '
        Me.mccMaritalID.BackColor = System.Drawing.Color.White
        Me.mccMaritalID.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout81.LayoutString = resources.GetString("GridEXLayout81.LayoutString")
        Me.mccMaritalID.DesignTimeLayout = GridEXLayout81
        Me.mccMaritalID.DisplayMember = "MaritalT"
        Me.mccMaritalID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMaritalID.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.mccMaritalID.Location = New System.Drawing.Point(312, 87)
        Me.mccMaritalID.Name = "mccMaritalID"
        Me.mccMaritalID.Size = New System.Drawing.Size(112, 20)
        Me.mccMaritalID.TabIndex = 9
        Me.mccMaritalID.ValueMember = "MaritalID"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(240, 91)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(58, 13)
        Me.Label23.TabIndex = 327
        Me.Label23.Text = "สถานะภาพ"
        '
        'mccInitial
        '
        Me.mccInitial.BackColor = System.Drawing.Color.White
        Me.mccInitial.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout82.LayoutString = resources.GetString("GridEXLayout82.LayoutString")
        Me.mccInitial.DesignTimeLayout = GridEXLayout82
        Me.mccInitial.DisplayMember = "InitialT"
        Me.mccInitial.Enabled = False
        Me.mccInitial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccInitial.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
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
        GridEXLayout83.LayoutString = resources.GetString("GridEXLayout83.LayoutString")
        Me.mccPosition.DesignTimeLayout = GridEXLayout83
        Me.mccPosition.DisplayMember = "PositionNameT"
        Me.mccPosition.Enabled = False
        Me.mccPosition.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccPosition.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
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
        GridEXLayout84.LayoutString = resources.GetString("GridEXLayout84.LayoutString")
        Me.mccCmb6.DesignTimeLayout = GridEXLayout84
        Me.mccCmb6.DisplayMember = "Cmb6NameT"
        Me.mccCmb6.Enabled = False
        Me.mccCmb6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb6.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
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
        GridEXLayout85.LayoutString = resources.GetString("GridEXLayout85.LayoutString")
        Me.mccCmb5.DesignTimeLayout = GridEXLayout85
        Me.mccCmb5.DisplayMember = "Cmb5NameT"
        Me.mccCmb5.Enabled = False
        Me.mccCmb5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb5.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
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
        GridEXLayout86.LayoutString = resources.GetString("GridEXLayout86.LayoutString")
        Me.mccCmb4.DesignTimeLayout = GridEXLayout86
        Me.mccCmb4.DisplayMember = "Cmb4NameT"
        Me.mccCmb4.Enabled = False
        Me.mccCmb4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb4.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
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
        Me.tblLabel6.Location = New System.Drawing.Point(8, 215)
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
        GridEXLayout87.LayoutString = resources.GetString("GridEXLayout87.LayoutString")
        Me.mccCmb3.DesignTimeLayout = GridEXLayout87
        Me.mccCmb3.DisplayMember = "Cmb3NameT"
        Me.mccCmb3.Enabled = False
        Me.mccCmb3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb3.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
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
        GridEXLayout88.LayoutString = resources.GetString("GridEXLayout88.LayoutString")
        Me.mccCmb2.DesignTimeLayout = GridEXLayout88
        Me.mccCmb2.DisplayMember = "Cmb2NameT"
        Me.mccCmb2.Enabled = False
        Me.mccCmb2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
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
        GridEXLayout89.LayoutString = resources.GetString("GridEXLayout89.LayoutString")
        Me.mccCmb1.DesignTimeLayout = GridEXLayout89
        Me.mccCmb1.DisplayMember = "Cmb1NameT"
        Me.mccCmb1.Enabled = False
        Me.mccCmb1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCmb1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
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
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.ChkPeriod5)
        Me.GroupBox6.Controls.Add(Me.chkPeriod3)
        Me.GroupBox6.Controls.Add(Me.chkPeriod2)
        Me.GroupBox6.Controls.Add(Me.chkPeriod4)
        Me.GroupBox6.Controls.Add(Me.chkPeriodSP)
        Me.GroupBox6.Controls.Add(Me.chkPeriod1)
        Me.GroupBox6.Location = New System.Drawing.Point(451, 249)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(160, 96)
        Me.GroupBox6.TabIndex = 295
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "งวดการประมวลผล"
        '
        'ChkPeriod5
        '
        Me.ChkPeriod5.Location = New System.Drawing.Point(8, 72)
        Me.ChkPeriod5.Name = "ChkPeriod5"
        Me.ChkPeriod5.Size = New System.Drawing.Size(72, 16)
        Me.ChkPeriod5.TabIndex = 5
        Me.ChkPeriod5.Text = "งวดที่ 5"
        '
        'chkPeriod3
        '
        Me.chkPeriod3.Location = New System.Drawing.Point(8, 48)
        Me.chkPeriod3.Name = "chkPeriod3"
        Me.chkPeriod3.Size = New System.Drawing.Size(72, 16)
        Me.chkPeriod3.TabIndex = 4
        Me.chkPeriod3.Text = "งวดที่ 3"
        '
        'chkPeriod2
        '
        Me.chkPeriod2.Location = New System.Drawing.Point(80, 24)
        Me.chkPeriod2.Name = "chkPeriod2"
        Me.chkPeriod2.Size = New System.Drawing.Size(72, 16)
        Me.chkPeriod2.TabIndex = 3
        Me.chkPeriod2.Text = "งวดที่ 2"
        '
        'chkPeriod4
        '
        Me.chkPeriod4.Location = New System.Drawing.Point(80, 48)
        Me.chkPeriod4.Name = "chkPeriod4"
        Me.chkPeriod4.Size = New System.Drawing.Size(72, 16)
        Me.chkPeriod4.TabIndex = 2
        Me.chkPeriod4.Text = "งวดที่ 4"
        '
        'chkPeriodSP
        '
        Me.chkPeriodSP.Location = New System.Drawing.Point(80, 72)
        Me.chkPeriodSP.Name = "chkPeriodSP"
        Me.chkPeriodSP.Size = New System.Drawing.Size(64, 16)
        Me.chkPeriodSP.TabIndex = 1
        Me.chkPeriodSP.Text = "งวดพิเศษ"
        '
        'chkPeriod1
        '
        Me.chkPeriod1.Location = New System.Drawing.Point(8, 24)
        Me.chkPeriod1.Name = "chkPeriod1"
        Me.chkPeriod1.Size = New System.Drawing.Size(72, 16)
        Me.chkPeriod1.TabIndex = 0
        Me.chkPeriod1.Text = "งวดที่ 1"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.btnPic)
        Me.GroupBox2.Location = New System.Drawing.Point(451, 178)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(152, 40)
        Me.GroupBox2.TabIndex = 284
        Me.GroupBox2.TabStop = False
        '
        'btnPic
        '
        Me.btnPic.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnPic.Enabled = False
        Me.btnPic.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPic.Location = New System.Drawing.Point(8, 10)
        Me.btnPic.Name = "btnPic"
        Me.btnPic.Size = New System.Drawing.Size(136, 25)
        Me.btnPic.TabIndex = 0
        Me.btnPic.Text = "เลือกรูป"
        Me.btnPic.UseVisualStyleBackColor = False
        '
        'gbSalary
        '
        Me.gbSalary.BackColor = System.Drawing.Color.Transparent
        Me.gbSalary.Controls.Add(Me.Label26)
        Me.gbSalary.Controls.Add(Me.txtSalary)
        Me.gbSalary.Controls.Add(Me.Label25)
        Me.gbSalary.Location = New System.Drawing.Point(8, 365)
        Me.gbSalary.Name = "gbSalary"
        Me.gbSalary.Size = New System.Drawing.Size(224, 40)
        Me.gbSalary.TabIndex = 336
        Me.gbSalary.TabStop = False
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(176, 19)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(40, 16)
        Me.Label26.TabIndex = 255
        Me.Label26.Text = "บาท"
        '
        'txtSalary
        '
        Me.txtSalary.Location = New System.Drawing.Point(72, 11)
        Me.txtSalary.Name = "txtSalary"
        Me.txtSalary.Size = New System.Drawing.Size(88, 20)
        Me.txtSalary.TabIndex = 254
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 19)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(48, 16)
        Me.Label25.TabIndex = 253
        Me.Label25.Text = "เงินเดือน"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.MistyRose
        Me.TabPage2.Controls.Add(Me.XpGradientPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(616, 427)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "ภาษี / ประกันสังคม / กองทุนฯ"
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox22)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox11)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox19)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox21)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox20)
        Me.XpGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(616, 427)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 9
        '
        'GroupBox22
        '
        Me.GroupBox22.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox22.Controls.Add(Me.Label40)
        Me.GroupBox22.Controls.Add(Me.txtHourMOT)
        Me.GroupBox22.Controls.Add(Me.Label41)
        Me.GroupBox22.Controls.Add(Me.Label42)
        Me.GroupBox22.Controls.Add(Me.txtDateMOT)
        Me.GroupBox22.Controls.Add(Me.Label43)
        Me.GroupBox22.Location = New System.Drawing.Point(301, 334)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(296, 72)
        Me.GroupBox22.TabIndex = 306
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "การตั้งค่าเวลา-ค่าล่วงเวลา"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(217, 44)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(49, 13)
        Me.Label40.TabIndex = 189
        Me.Label40.Text = "ชม. / วัน"
        '
        'txtHourMOT
        '
        Me.txtHourMOT.Location = New System.Drawing.Point(152, 40)
        Me.txtHourMOT.Name = "txtHourMOT"
        Me.txtHourMOT.Size = New System.Drawing.Size(40, 20)
        Me.txtHourMOT.TabIndex = 188
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(25, 44)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(104, 13)
        Me.Label41.TabIndex = 187
        Me.Label41.Text = "จำนวน ชม.วันทำงาน"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(217, 20)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(58, 13)
        Me.Label42.TabIndex = 183
        Me.Label42.Text = "วัน / เดือน"
        '
        'txtDateMOT
        '
        Me.txtDateMOT.Location = New System.Drawing.Point(152, 16)
        Me.txtDateMOT.Name = "txtDateMOT"
        Me.txtDateMOT.Size = New System.Drawing.Size(40, 20)
        Me.txtDateMOT.TabIndex = 182
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(25, 20)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(84, 13)
        Me.Label43.TabIndex = 175
        Me.Label43.Text = "จำนวนวันทำงาน"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox11.Controls.Add(Me.Label37)
        Me.GroupBox11.Controls.Add(Me.txtHourM)
        Me.GroupBox11.Controls.Add(Me.Label38)
        Me.GroupBox11.Controls.Add(Me.Label33)
        Me.GroupBox11.Controls.Add(Me.txtDateM)
        Me.GroupBox11.Controls.Add(Me.Label35)
        Me.GroupBox11.Location = New System.Drawing.Point(12, 334)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(280, 72)
        Me.GroupBox11.TabIndex = 305
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "การตั้งค่าเวลา-การมาทำงาน"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(195, 48)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(49, 13)
        Me.Label37.TabIndex = 189
        Me.Label37.Text = "ชม. / วัน"
        '
        'txtHourM
        '
        Me.txtHourM.Location = New System.Drawing.Point(128, 40)
        Me.txtHourM.Name = "txtHourM"
        Me.txtHourM.Size = New System.Drawing.Size(48, 20)
        Me.txtHourM.TabIndex = 188
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(8, 44)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(104, 13)
        Me.Label38.TabIndex = 187
        Me.Label38.Text = "จำนวน ชม.วันทำงาน"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(195, 20)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(58, 13)
        Me.Label33.TabIndex = 183
        Me.Label33.Text = "วัน / เดือน"
        '
        'txtDateM
        '
        Me.txtDateM.Location = New System.Drawing.Point(128, 16)
        Me.txtDateM.Name = "txtDateM"
        Me.txtDateM.Size = New System.Drawing.Size(48, 20)
        Me.txtDateM.TabIndex = 182
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(8, 20)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(84, 13)
        Me.Label35.TabIndex = 175
        Me.Label35.Text = "จำนวนวันทำงาน"
        '
        'GroupBox19
        '
        Me.GroupBox19.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox19.Controls.Add(Me.Chk95)
        Me.GroupBox19.Controls.Add(Me.btnTax)
        Me.GroupBox19.Controls.Add(Me.cmbBranchTax)
        Me.GroupBox19.Controls.Add(Me.MultiColumnCombo1)
        Me.GroupBox19.Controls.Add(Me.btnTaxAdd)
        Me.GroupBox19.Controls.Add(Me.Label57)
        Me.GroupBox19.Controls.Add(Me.chkTax3)
        Me.GroupBox19.Controls.Add(Me.GroupBox14)
        Me.GroupBox19.Controls.Add(Me.GroupBox15)
        Me.GroupBox19.Controls.Add(Me.Label18)
        Me.GroupBox19.Controls.Add(Me.cmbTaxType)
        Me.GroupBox19.Controls.Add(Me.chkTax)
        Me.GroupBox19.Location = New System.Drawing.Point(11, 8)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(362, 158)
        Me.GroupBox19.TabIndex = 304
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "ภาษี"
        '
        'Chk95
        '
        Me.Chk95.Location = New System.Drawing.Point(24, 49)
        Me.Chk95.Name = "Chk95"
        Me.Chk95.Size = New System.Drawing.Size(95, 17)
        Me.Chk95.TabIndex = 268
        Me.Chk95.Text = "ภงด.95 (ROH)"
        '
        'btnTax
        '
        Me.btnTax.BackColor = System.Drawing.Color.LightBlue
        Me.btnTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTax.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnTax.ImageIndex = 0
        Me.btnTax.Location = New System.Drawing.Point(337, 11)
        Me.btnTax.Name = "btnTax"
        Me.btnTax.Size = New System.Drawing.Size(24, 21)
        Me.btnTax.TabIndex = 267
        Me.btnTax.Text = "..."
        Me.btnTax.UseVisualStyleBackColor = False
        '
        'cmbBranchTax
        '
        Me.cmbBranchTax.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBranchTax.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout90.LayoutString = resources.GetString("GridEXLayout90.LayoutString")
        Me.cmbBranchTax.DesignTimeLayout = GridEXLayout90
        Me.cmbBranchTax.DisplayMember = "BranchTaxID"
        Me.cmbBranchTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchTax.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.cmbBranchTax.Location = New System.Drawing.Point(200, 11)
        Me.cmbBranchTax.Name = "cmbBranchTax"
        Me.cmbBranchTax.Size = New System.Drawing.Size(136, 20)
        Me.cmbBranchTax.TabIndex = 266
        Me.cmbBranchTax.ValueMember = "BranchTaxID"
        '
        'MultiColumnCombo1
        '
        Me.MultiColumnCombo1.BackColor = System.Drawing.SystemColors.Window
        Me.MultiColumnCombo1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout91.LayoutString = resources.GetString("GridEXLayout91.LayoutString")
        Me.MultiColumnCombo1.DesignTimeLayout = GridEXLayout91
        Me.MultiColumnCombo1.DisplayMember = "BranchTaxaddID"
        Me.MultiColumnCombo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MultiColumnCombo1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Far
        Me.MultiColumnCombo1.Location = New System.Drawing.Point(200, 11)
        Me.MultiColumnCombo1.Name = "MultiColumnCombo1"
        Me.MultiColumnCombo1.Size = New System.Drawing.Size(136, 20)
        Me.MultiColumnCombo1.TabIndex = 265
        Me.MultiColumnCombo1.ValueMember = "BranchTaxaddID"
        Me.MultiColumnCombo1.Visible = False
        '
        'btnTaxAdd
        '
        Me.btnTaxAdd.BackColor = System.Drawing.Color.LightBlue
        Me.btnTaxAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTaxAdd.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnTaxAdd.ImageIndex = 0
        Me.btnTaxAdd.Location = New System.Drawing.Point(337, 11)
        Me.btnTaxAdd.Name = "btnTaxAdd"
        Me.btnTaxAdd.Size = New System.Drawing.Size(24, 21)
        Me.btnTaxAdd.TabIndex = 264
        Me.btnTaxAdd.Text = "..."
        Me.btnTaxAdd.UseVisualStyleBackColor = False
        Me.btnTaxAdd.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(120, 14)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(54, 13)
        Me.Label57.TabIndex = 263
        Me.Label57.Text = "ลำดับสาขา"
        '
        'chkTax3
        '
        Me.chkTax3.Enabled = False
        Me.chkTax3.Location = New System.Drawing.Point(24, 33)
        Me.chkTax3.Name = "chkTax3"
        Me.chkTax3.Size = New System.Drawing.Size(88, 16)
        Me.chkTax3.TabIndex = 254
        Me.chkTax3.Text = "ออกภงด. 3"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.rdiTaxModeP)
        Me.GroupBox14.Controls.Add(Me.rdiTaxModeC)
        Me.GroupBox14.Controls.Add(Me.Button1)
        Me.GroupBox14.Location = New System.Drawing.Point(224, 60)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(128, 88)
        Me.GroupBox14.TabIndex = 250
        Me.GroupBox14.TabStop = False
        '
        'rdiTaxModeP
        '
        Me.rdiTaxModeP.Location = New System.Drawing.Point(8, 16)
        Me.rdiTaxModeP.Name = "rdiTaxModeP"
        Me.rdiTaxModeP.Size = New System.Drawing.Size(112, 16)
        Me.rdiTaxModeP.TabIndex = 247
        Me.rdiTaxModeP.Text = "พนักงานจ่ายภาษี"
        '
        'rdiTaxModeC
        '
        Me.rdiTaxModeC.Location = New System.Drawing.Point(8, 40)
        Me.rdiTaxModeC.Name = "rdiTaxModeC"
        Me.rdiTaxModeC.Size = New System.Drawing.Size(88, 16)
        Me.rdiTaxModeC.TabIndex = 248
        Me.rdiTaxModeC.Text = "บริษัทจ่าย"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LightBlue
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button1.ImageIndex = 0
        Me.Button1.Location = New System.Drawing.Point(8, 60)
    End Sub
End Class
