Partial Public Class frmPersonDetailOut_Smart
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetailOut_Smart))
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout10 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout11 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.GroupBox5.Controls.Add(Me.lbldtpStartDate)
        Me.GroupBox5.Controls.Add(Me.lbldtpPassDate)
        Me.GroupBox5.Controls.Add(Me.mccMaritalID)
        Me.GroupBox5.Controls.Add(Me.lblMaritalID)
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
        Me.GroupBox5.Controls.Add(Me.lblPersonCardID)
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
        Me.GroupBox5.Controls.Add(Me.lblNameE)
        Me.GroupBox5.Controls.Add(Me.txtFNameT)
        Me.GroupBox5.Controls.Add(Me.lblName)
        Me.GroupBox5.Controls.Add(Me.lblPersonCode)
        Me.GroupBox5.Controls.Add(Me.Button3)
        Me.GroupBox5.Controls.Add(Me.lblCostCenter)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(437, 294)
        Me.GroupBox5.TabIndex = 293
        Me.GroupBox5.TabStop = False
        '
        'lbldtpOut
        '
        Me.lbldtpOut.AutoSize = True
        Me.lbldtpOut.Enabled = False
        Me.lbldtpOut.Location = New System.Drawing.Point(242, 157)
        Me.lbldtpOut.Name = "lbldtpOut"
        Me.lbldtpOut.Size = New System.Drawing.Size(58, 13)
        Me.lbldtpOut.TabIndex = 336
        Me.lbldtpOut.Text = "วันที่ลาออก"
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
        Me.mccCostCenter.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout104.LayoutString")
        Me.mccCostCenter.DesignTimeLayout = GridEXLayout1
        Me.mccCostCenter.DisplayMember = "CostCenterNameT"
        Me.mccCostCenter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccCostCenter.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccCostCenter.Location = New System.Drawing.Point(96, 260)
        Me.mccCostCenter.Name = "mccCostCenter"
        Me.mccCostCenter.Size = New System.Drawing.Size(112, 20)
        Me.mccCostCenter.TabIndex = 334
        Me.mccCostCenter.ValueMember = "CostCenterID"
        '
        'GBID
        '
        Me.GBID.Controls.Add(Me.txtPrepaidNo)
        Me.GBID.Controls.Add(Me.txtSSFID)
        Me.GBID.Controls.Add(Me.lblPrepaidNo)
        Me.GBID.Controls.Add(Me.txtIdentityID)
        Me.GBID.Controls.Add(Me.txtPFID)
        Me.GBID.Controls.Add(Me.txtTaxID)
        Me.GBID.Controls.Add(Me.lblPFID)
        Me.GBID.Controls.Add(Me.lblSSFID)
        Me.GBID.Controls.Add(Me.lblTaxID)
        Me.GBID.Controls.Add(Me.lblIdentityID)
        Me.GBID.Location = New System.Drawing.Point(236, 169)
        Me.GBID.Name = "GBID"
        Me.GBID.Size = New System.Drawing.Size(192, 121)
        Me.GBID.TabIndex = 333
        Me.GBID.TabStop = False
        Me.GBID.Text = "เลขที่บัตร"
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
        'lblPrepaidNo
        '
        Me.lblPrepaidNo.AutoSize = True
        Me.lblPrepaidNo.Location = New System.Drawing.Point(3, 102)
        Me.lblPrepaidNo.Name = "lblPrepaidNo"
        Me.lblPrepaidNo.Size = New System.Drawing.Size(81, 13)
        Me.lblPrepaidNo.TabIndex = 342
        Me.lblPrepaidNo.Text = "เลขบัตรเติมเงิน"
        Me.lblPrepaidNo.Visible = False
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
        'lblPFID
        '
        Me.lblPFID.AutoSize = True
        Me.lblPFID.Location = New System.Drawing.Point(8, 81)
        Me.lblPFID.Name = "lblPFID"
        Me.lblPFID.Size = New System.Drawing.Size(72, 13)
        Me.lblPFID.TabIndex = 318
        Me.lblPFID.Text = "สมาชิกกองทุน"
        '
        'lblSSFID
        '
        Me.lblSSFID.AutoSize = True
        Me.lblSSFID.Location = New System.Drawing.Point(8, 59)
        Me.lblSSFID.Name = "lblSSFID"
        Me.lblSSFID.Size = New System.Drawing.Size(65, 13)
        Me.lblSSFID.TabIndex = 317
        Me.lblSSFID.Text = "ประกันสังคม"
        '
        'lblTaxID
        '
        Me.lblTaxID.AutoSize = True
        Me.lblTaxID.Location = New System.Drawing.Point(8, 37)
        Me.lblTaxID.Name = "lblTaxID"
        Me.lblTaxID.Size = New System.Drawing.Size(52, 13)
        Me.lblTaxID.TabIndex = 316
        Me.lblTaxID.Text = "ผู้เสียภาษี"
        '
        'lblIdentityID
        '
        Me.lblIdentityID.AutoSize = True
        Me.lblIdentityID.Location = New System.Drawing.Point(8, 16)
        Me.lblIdentityID.Name = "lblIdentityID"
        Me.lblIdentityID.Size = New System.Drawing.Size(72, 13)
        Me.lblIdentityID.TabIndex = 315
        Me.lblIdentityID.Text = "บัตรประชาชน"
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
        'lbldtpStartDate
        '
        Me.lbldtpStartDate.AutoSize = True
        Me.lbldtpStartDate.Location = New System.Drawing.Point(240, 115)
        Me.lbldtpStartDate.Name = "lbldtpStartDate"
        Me.lbldtpStartDate.Size = New System.Drawing.Size(57, 13)
        Me.lbldtpStartDate.TabIndex = 331
        Me.lbldtpStartDate.Text = "วันเริ่มงาน"
        '
        'lbldtpPassDate
        '
        Me.lbldtpPassDate.AutoSize = True
        Me.lbldtpPassDate.Location = New System.Drawing.Point(240, 137)
        Me.lbldtpPassDate.Name = "lbldtpPassDate"
        Me.lbldtpPassDate.Size = New System.Drawing.Size(46, 13)
        Me.lbldtpPassDate.TabIndex = 330
        Me.lbldtpPassDate.Text = "วันบรรจุ"
        '
        'mccMaritalID
        '
        Me.mccMaritalID.BackColor = System.Drawing.Color.White
        Me.mccMaritalID.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout105.LayoutString")
        Me.mccMaritalID.DesignTimeLayout = GridEXLayout2
        Me.mccMaritalID.DisplayMember = "MaritalT"
        Me.mccMaritalID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMaritalID.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccMaritalID.Location = New System.Drawing.Point(312, 87)
        Me.mccMaritalID.Name = "mccMaritalID"
        Me.mccMaritalID.Size = New System.Drawing.Size(112, 20)
        Me.mccMaritalID.TabIndex = 9
        Me.mccMaritalID.ValueMember = "MaritalID"
        '
        'lblMaritalID
        '
        Me.lblMaritalID.AutoSize = True
        Me.lblMaritalID.Location = New System.Drawing.Point(240, 91)
        Me.lblMaritalID.Name = "lblMaritalID"
        Me.lblMaritalID.Size = New System.Drawing.Size(58, 13)
        Me.lblMaritalID.TabIndex = 327
        Me.lblMaritalID.Text = "สถานะภาพ"
        '
        'mccInitial
        '
        Me.mccInitial.BackColor = System.Drawing.Color.White
        Me.mccInitial.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout106.LayoutString")
        Me.mccInitial.DesignTimeLayout = GridEXLayout3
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
        Me.mccPosition.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout107.LayoutString")
        Me.mccPosition.DesignTimeLayout = GridEXLayout4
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
        Me.mccCmb6.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout108.LayoutString")
        Me.mccCmb6.DesignTimeLayout = GridEXLayout5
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
        Me.mccCmb5.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout109.LayoutString")
        Me.mccCmb5.DesignTimeLayout = GridEXLayout6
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
        Me.mccCmb4.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout110.LayoutString")
        Me.mccCmb4.DesignTimeLayout = GridEXLayout7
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
        'lblPersonCardID
        '
        Me.lblPersonCardID.Location = New System.Drawing.Point(200, 20)
        Me.lblPersonCardID.Name = "lblPersonCardID"
        Me.lblPersonCardID.Size = New System.Drawing.Size(80, 16)
        Me.lblPersonCardID.TabIndex = 307
        Me.lblPersonCardID.Text = "รหัสบัตรรูด"
        Me.lblPersonCardID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.mccCmb3.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout111.LayoutString")
        Me.mccCmb3.DesignTimeLayout = GridEXLayout8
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
        Me.mccCmb2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout112.LayoutString")
        Me.mccCmb2.DesignTimeLayout = GridEXLayout9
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
        Me.mccCmb1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout10.LayoutString = resources.GetString("GridEXLayout113.LayoutString")
        Me.mccCmb1.DesignTimeLayout = GridEXLayout10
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
        'lblNameE
        '
        Me.lblNameE.AutoSize = True
        Me.lblNameE.Location = New System.Drawing.Point(6, 68)
        Me.lblNameE.Name = "lblNameE"
        Me.lblNameE.Size = New System.Drawing.Size(87, 13)
        Me.lblNameE.TabIndex = 293
        Me.lblNameE.Text = "ชื่อ-สกุล  (อังกฤษ)"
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
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblName.Location = New System.Drawing.Point(6, 44)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(71, 13)
        Me.lblName.TabIndex = 289
        Me.lblName.Text = "ชื่อ-สกุล (ไทย)"
        '
        'lblPersonCode
        '
        Me.lblPersonCode.AutoSize = True
        Me.lblPersonCode.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblPersonCode.Location = New System.Drawing.Point(6, 20)
        Me.lblPersonCode.Name = "lblPersonCode"
        Me.lblPersonCode.Size = New System.Drawing.Size(70, 13)
        Me.lblPersonCode.TabIndex = 286
        Me.lblPersonCode.Text = "รหัสพนักงาน "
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
        'lblCostCenter
        '
        Me.lblCostCenter.AutoSize = True
        Me.lblCostCenter.Location = New System.Drawing.Point(8, 264)
        Me.lblCostCenter.Name = "lblCostCenter"
        Me.lblCostCenter.Size = New System.Drawing.Size(70, 13)
        Me.lblCostCenter.TabIndex = 324
        Me.lblCostCenter.Text = "กลุ่มค่าใช้จ่าย"
        '
        'GBPeriod
        '
        Me.GBPeriod.BackColor = System.Drawing.Color.Transparent
        Me.GBPeriod.Controls.Add(Me.ChkPeriod5)
        Me.GBPeriod.Controls.Add(Me.chkPeriod3)
        Me.GBPeriod.Controls.Add(Me.chkPeriod2)
        Me.GBPeriod.Controls.Add(Me.chkPeriod4)
        Me.GBPeriod.Controls.Add(Me.chkPeriodSP)
        Me.GBPeriod.Controls.Add(Me.chkPeriod1)
        Me.GBPeriod.Location = New System.Drawing.Point(451, 249)
        Me.GBPeriod.Name = "GBPeriod"
        Me.GBPeriod.Size = New System.Drawing.Size(160, 96)
        Me.GBPeriod.TabIndex = 295
        Me.GBPeriod.TabStop = False
        Me.GBPeriod.Text = "งวดการประมวลผล"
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
        Me.gbSalary.Controls.Add(Me.lblBath)
        Me.gbSalary.Controls.Add(Me.txtSalary)
        Me.gbSalary.Controls.Add(Me.lblSalary)
        Me.gbSalary.Location = New System.Drawing.Point(8, 365)
        Me.gbSalary.Name = "gbSalary"
        Me.gbSalary.Size = New System.Drawing.Size(224, 40)
        Me.gbSalary.TabIndex = 336
        Me.gbSalary.TabStop = False
        '
        'lblBath
        '
        Me.lblBath.Location = New System.Drawing.Point(176, 19)
        Me.lblBath.Name = "lblBath"
        Me.lblBath.Size = New System.Drawing.Size(40, 16)
        Me.lblBath.TabIndex = 255
        Me.lblBath.Text = "บาท"
        '
        'txtSalary
        '
        Me.txtSalary.Location = New System.Drawing.Point(72, 11)
        Me.txtSalary.Name = "txtSalary"
        Me.txtSalary.Size = New System.Drawing.Size(88, 20)
        Me.txtSalary.TabIndex = 254
        '
        'lblSalary
        '
        Me.lblSalary.Location = New System.Drawing.Point(8, 19)
        Me.lblSalary.Name = "lblSalary"
        Me.lblSalary.Size = New System.Drawing.Size(48, 16)
        Me.lblSalary.TabIndex = 253
        Me.lblSalary.Text = "เงินเดือน"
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
        Me.XpGradientPanel2.Controls.Add(Me.GBDateMOT)
        Me.XpGradientPanel2.Controls.Add(Me.GBDate)
        Me.XpGradientPanel2.Controls.Add(Me.GBTax)
        Me.XpGradientPanel2.Controls.Add(Me.GBPF)
        Me.XpGradientPanel2.Controls.Add(Me.GBSSF)
        Me.XpGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(616, 427)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 9
        '
        'GBDateMOT
        '
        Me.GBDateMOT.BackColor = System.Drawing.Color.Transparent
        Me.GBDateMOT.Controls.Add(Me.lblHourMOT2)
        Me.GBDateMOT.Controls.Add(Me.txtHourMOT)
        Me.GBDateMOT.Controls.Add(Me.lblHourMOT)
        Me.GBDateMOT.Controls.Add(Me.lblDateMOT2)
        Me.GBDateMOT.Controls.Add(Me.txtDateMOT)
        Me.GBDateMOT.Controls.Add(Me.lblDateMOT)
        Me.GBDateMOT.Location = New System.Drawing.Point(301, 334)
        Me.GBDateMOT.Name = "GBDateMOT"
        Me.GBDateMOT.Size = New System.Drawing.Size(296, 72)
        Me.GBDateMOT.TabIndex = 306
        Me.GBDateMOT.TabStop = False
        Me.GBDateMOT.Text = "การตั้งค่าเวลา-ค่าล่วงเวลา"
        '
        'lblHourMOT2
        '
        Me.lblHourMOT2.AutoSize = True
        Me.lblHourMOT2.Location = New System.Drawing.Point(217, 44)
        Me.lblHourMOT2.Name = "lblHourMOT2"
        Me.lblHourMOT2.Size = New System.Drawing.Size(49, 13)
        Me.lblHourMOT2.TabIndex = 189
        Me.lblHourMOT2.Text = "ชม. / วัน"
        '
        'txtHourMOT
        '
        Me.txtHourMOT.Location = New System.Drawing.Point(152, 40)
        Me.txtHourMOT.Name = "txtHourMOT"
        Me.txtHourMOT.Size = New System.Drawing.Size(40, 20)
        Me.txtHourMOT.TabIndex = 188
        '
        'lblHourMOT
        '
        Me.lblHourMOT.AutoSize = True
        Me.lblHourMOT.Location = New System.Drawing.Point(25, 44)
        Me.lblHourMOT.Name = "lblHourMOT"
        Me.lblHourMOT.Size = New System.Drawing.Size(104, 13)
        Me.lblHourMOT.TabIndex = 187
        Me.lblHourMOT.Text = "จำนวน ชม.วันทำงาน"
        '
        'lblDateMOT2
        '
        Me.lblDateMOT2.AutoSize = True
        Me.lblDateMOT2.Location = New System.Drawing.Point(217, 20)
        Me.lblDateMOT2.Name = "lblDateMOT2"
        Me.lblDateMOT2.Size = New System.Drawing.Size(58, 13)
        Me.lblDateMOT2.TabIndex = 183
        Me.lblDateMOT2.Text = "วัน / เดือน"
        '
        'txtDateMOT
        '
        Me.txtDateMOT.Location = New System.Drawing.Point(152, 16)
        Me.txtDateMOT.Name = "txtDateMOT"
        Me.txtDateMOT.Size = New System.Drawing.Size(40, 20)
        Me.txtDateMOT.TabIndex = 182
        '
        'lblDateMOT
        '
        Me.lblDateMOT.AutoSize = True
        Me.lblDateMOT.Location = New System.Drawing.Point(25, 20)
        Me.lblDateMOT.Name = "lblDateMOT"
        Me.lblDateMOT.Size = New System.Drawing.Size(84, 13)
        Me.lblDateMOT.TabIndex = 175
        Me.lblDateMOT.Text = "จำนวนวันทำงาน"
        '
        'GBDate
        '
        Me.GBDate.BackColor = System.Drawing.Color.Transparent
        Me.GBDate.Controls.Add(Me.txtHourM2)
        Me.GBDate.Controls.Add(Me.txtHourM)
        Me.GBDate.Controls.Add(Me.lblHourM)
        Me.GBDate.Controls.Add(Me.lblDateM2)
        Me.GBDate.Controls.Add(Me.txtDateM)
        Me.GBDate.Controls.Add(Me.lblDateM)
        Me.GBDate.Location = New System.Drawing.Point(12, 334)
        Me.GBDate.Name = "GBDate"
        Me.GBDate.Size = New System.Drawing.Size(280, 72)
        Me.GBDate.TabIndex = 305
        Me.GBDate.TabStop = False
        Me.GBDate.Text = "การตั้งค่าเวลา-การมาทำงาน"
        '
        'txtHourM2
        '
        Me.txtHourM2.AutoSize = True
        Me.txtHourM2.Location = New System.Drawing.Point(195, 48)
        Me.txtHourM2.Name = "txtHourM2"
        Me.txtHourM2.Size = New System.Drawing.Size(49, 13)
        Me.txtHourM2.TabIndex = 189
        Me.txtHourM2.Text = "ชม. / วัน"
        '
        'txtHourM
        '
        Me.txtHourM.Location = New System.Drawing.Point(128, 40)
        Me.txtHourM.Name = "txtHourM"
        Me.txtHourM.Size = New System.Drawing.Size(48, 20)
        Me.txtHourM.TabIndex = 188
        '
        'lblHourM
        '
        Me.lblHourM.AutoSize = True
        Me.lblHourM.Location = New System.Drawing.Point(8, 44)
        Me.lblHourM.Name = "lblHourM"
        Me.lblHourM.Size = New System.Drawing.Size(104, 13)
        Me.lblHourM.TabIndex = 187
        Me.lblHourM.Text = "จำนวน ชม.วันทำงาน"
        '
        'lblDateM2
        '
        Me.lblDateM2.AutoSize = True
        Me.lblDateM2.Location = New System.Drawing.Point(195, 20)
        Me.lblDateM2.Name = "lblDateM2"
        Me.lblDateM2.Size = New System.Drawing.Size(58, 13)
        Me.lblDateM2.TabIndex = 183
        Me.lblDateM2.Text = "วัน / เดือน"
        '
        'txtDateM
        '
        Me.txtDateM.Location = New System.Drawing.Point(128, 16)
        Me.txtDateM.Name = "txtDateM"
        Me.txtDateM.Size = New System.Drawing.Size(48, 20)
        Me.txtDateM.TabIndex = 182
        '
        'lblDateM
        '
        Me.lblDateM.AutoSize = True
        Me.lblDateM.Location = New System.Drawing.Point(8, 20)
        Me.lblDateM.Name = "lblDateM"
        Me.lblDateM.Size = New System.Drawing.Size(84, 13)
        Me.lblDateM.TabIndex = 175
        Me.lblDateM.Text = "จำนวนวันทำงาน"
        '
        'GBTax
        '
        Me.GBTax.BackColor = System.Drawing.Color.Transparent
        Me.GBTax.Controls.Add(Me.Chk95)
        Me.GBTax.Controls.Add(Me.btnTax)
        Me.GBTax.Controls.Add(Me.cmbBranchTax)
        Me.GBTax.Controls.Add(Me.MultiColumnCombo1)
        Me.GBTax.Controls.Add(Me.btnTaxAdd)
        Me.GBTax.Controls.Add(Me.lblBranchTax)
        Me.GBTax.Controls.Add(Me.chkTax3)
        Me.GBTax.Controls.Add(Me.GroupBox14)
        Me.GBTax.Controls.Add(Me.GroupBox15)
        Me.GBTax.Controls.Add(Me.lblTaxType)
        Me.GBTax.Controls.Add(Me.cmbTaxType)
        Me.GBTax.Controls.Add(Me.chkTax)
        Me.GBTax.Location = New System.Drawing.Point(11, 8)
        Me.GBTax.Name = "GBTax"
        Me.GBTax.Size = New System.Drawing.Size(362, 158)
        Me.GBTax.TabIndex = 304
        Me.GBTax.TabStop = False
        Me.GBTax.Text = "ภาษี"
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
        Me.cmbBranchTax.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default
        GridEXLayout11.LayoutString = resources.GetString("GridEXLayout114.LayoutString")
        Me.cmbBranchTax.DesignTimeLayout = GridEXLayout11
        Me.cmbBranchTax.DisplayMember = "BranchTaxID"
        Me.cmbBranchTax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchTax.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbBranchTax.Location = New System.Drawing.Point(200, 11)
        Me.cmbBranchTax.Name = "cmbBranchTax"
        Me.cmbBranchTax.Size = New System.Drawing.Size(136, 20)
        Me.cmbBranchTax.TabIndex = 266
        Me.cmbBranchTax.ValueMember = "BranchTaxID"
        '
        'MultiColumnCombo1
        '
        Me.MultiColumnCombo1.BackColor = System.Drawing.SystemColors.Window
        Me.MultiColumnCombo1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Default

    End Sub
End Class
