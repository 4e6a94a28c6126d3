Partial Public Class frmPersonDetailOut_Smart
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetailOut_Smart))
        Dim GridEXLayout115 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout116 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout117 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout118 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout119 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        '
        'MultiColumnCombo1
        '
        GridEXLayout115.LayoutString = resources.GetString("GridEXLayout115.LayoutString")
        Me.MultiColumnCombo1.DesignTimeLayout = GridEXLayout115
        Me.MultiColumnCombo1.DisplayMember = "BranchTaxaddID"
        Me.MultiColumnCombo1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MultiColumnCombo1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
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
        'lblBranchTax
        '
        Me.lblBranchTax.AutoSize = True
        Me.lblBranchTax.Location = New System.Drawing.Point(120, 14)
        Me.lblBranchTax.Name = "lblBranchTax"
        Me.lblBranchTax.Size = New System.Drawing.Size(54, 13)
        Me.lblBranchTax.TabIndex = 263
        Me.lblBranchTax.Text = "ลำดับสาขา"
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
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 24)
        Me.Button1.TabIndex = 249
        Me.Button1.Text = "ตั้งค่า(บ.จ่าย)"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.lblTaxFix)
        Me.GroupBox15.Controls.Add(Me.lblTaxPer)
        Me.GroupBox15.Controls.Add(Me.txtTaxFix)
        Me.GroupBox15.Controls.Add(Me.txtTaxPer)
        Me.GroupBox15.Controls.Add(Me.lblBath2)
        Me.GroupBox15.Location = New System.Drawing.Point(8, 60)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(216, 88)
        Me.GroupBox15.TabIndex = 251
        Me.GroupBox15.TabStop = False
        '
        'lblTaxFix
        '
        Me.lblTaxFix.AutoSize = True
        Me.lblTaxFix.Location = New System.Drawing.Point(8, 32)
        Me.lblTaxFix.Name = "lblTaxFix"
        Me.lblTaxFix.Size = New System.Drawing.Size(135, 13)
        Me.lblTaxFix.TabIndex = 170
        Me.lblTaxFix.Text = "สำหรับการจ่ายภาษีแบบคงที่"
        '
        'lblTaxPer
        '
        Me.lblTaxPer.AutoSize = True
        Me.lblTaxPer.Location = New System.Drawing.Point(8, 60)
        Me.lblTaxPer.Name = "lblTaxPer"
        Me.lblTaxPer.Size = New System.Drawing.Size(88, 13)
        Me.lblTaxPer.TabIndex = 166
        Me.lblTaxPer.Text = "สำหรับภาษีร้อยละ"
        '
        'txtTaxFix
        '
        Me.txtTaxFix.Location = New System.Drawing.Point(136, 24)
        Me.txtTaxFix.Name = "txtTaxFix"
        Me.txtTaxFix.Size = New System.Drawing.Size(40, 20)
        Me.txtTaxFix.TabIndex = 167
        Me.txtTaxFix.Text = "0 "
        '
        'txtTaxPer
        '
        Me.txtTaxPer.Location = New System.Drawing.Point(136, 56)
        Me.txtTaxPer.Name = "txtTaxPer"
        Me.txtTaxPer.Size = New System.Drawing.Size(40, 20)
        Me.txtTaxPer.TabIndex = 176
        Me.txtTaxPer.Text = "0 "
        '
        'lblBath2
        '
        Me.lblBath2.AutoSize = True
        Me.lblBath2.Location = New System.Drawing.Point(184, 32)
        Me.lblBath2.Name = "lblBath2"
        Me.lblBath2.Size = New System.Drawing.Size(26, 13)
        Me.lblBath2.TabIndex = 168
        Me.lblBath2.Text = "บาท"
        '
        'lblTaxType
        '
        Me.lblTaxType.AutoSize = True
        Me.lblTaxType.Location = New System.Drawing.Point(120, 41)
        Me.lblTaxType.Name = "lblTaxType"
        Me.lblTaxType.Size = New System.Drawing.Size(80, 13)
        Me.lblTaxType.TabIndex = 246
        Me.lblTaxType.Text = "การคำนวณภาษี"
        '
        'cmbTaxType
        '
        Me.cmbTaxType.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTaxType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout116.LayoutString = resources.GetString("GridEXLayout116.LayoutString")
        Me.cmbTaxType.DesignTimeLayout = GridEXLayout116
        Me.cmbTaxType.DisplayMember = "TaxTypeNameT"
        Me.cmbTaxType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTaxType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbTaxType.Location = New System.Drawing.Point(200, 37)
        Me.cmbTaxType.Name = "cmbTaxType"
        Me.cmbTaxType.Size = New System.Drawing.Size(136, 20)
        Me.cmbTaxType.TabIndex = 245
        Me.cmbTaxType.ValueMember = "TaxTypeID"
        '
        'chkTax
        '
        Me.chkTax.Location = New System.Drawing.Point(24, 8)
        Me.chkTax.Name = "chkTax"
        Me.chkTax.Size = New System.Drawing.Size(88, 32)
        Me.chkTax.TabIndex = 169
        Me.chkTax.Text = "คิดภาษี"
        '
        'GBPF
        '
        Me.GBPF.BackColor = System.Drawing.Color.Transparent
        Me.GBPF.Controls.Add(Me.gbOvrPF)
        Me.GBPF.Controls.Add(Me.cmbBranchProvident)
        Me.GBPF.Controls.Add(Me.GBPF_C)
        Me.GBPF.Controls.Add(Me.lbldptExit)
        Me.GBPF.Controls.Add(Me.dptExit)
        Me.GBPF.Controls.Add(Me.lbldtpStart)
        Me.GBPF.Controls.Add(Me.dtpStart)
        Me.GBPF.Controls.Add(Me.btnPF)
        Me.GBPF.Controls.Add(Me.lblBranchProvident)
        Me.GBPF.Controls.Add(Me.chkPF)
        Me.GBPF.Controls.Add(Me.GBPF_ECal)
        Me.GBPF.Controls.Add(Me.GBPF_CCal)
        Me.GBPF.Controls.Add(Me.chkOvrPF)
        Me.GBPF.Controls.Add(Me.Button5)
        Me.GBPF.Location = New System.Drawing.Point(13, 167)
        Me.GBPF.Name = "GBPF"
        Me.GBPF.Size = New System.Drawing.Size(584, 160)
        Me.GBPF.TabIndex = 303
        Me.GBPF.TabStop = False
        Me.GBPF.Text = "กองทุนสำรองเลี้ยงชีพ"
        '
        'gbOvrPF
        '
        Me.gbOvrPF.Controls.Add(Me.Button10)
        Me.gbOvrPF.Controls.Add(Me.GridEX2)
        Me.gbOvrPF.Controls.Add(Me.Button6)
        Me.gbOvrPF.Location = New System.Drawing.Point(10, 19)
        Me.gbOvrPF.Name = "gbOvrPF"
        Me.gbOvrPF.Size = New System.Drawing.Size(558, 125)
        Me.gbOvrPF.TabIndex = 252
        Me.gbOvrPF.TabStop = False
        Me.gbOvrPF.Text = "กองทุนมากกว่า 1 กองทุน"
        Me.gbOvrPF.Visible = False
        '
        'Button10
        '
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button10.Location = New System.Drawing.Point(480, 64)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(56, 24)
        Me.Button10.TabIndex = 5
        Me.Button10.Text = "ลบ"
        '
        'GridEX2
        '
        Me.GridEX2.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX2.AlternatingColors = True
        Me.GridEX2.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout117.LayoutString = resources.GetString("GridEXLayout117.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout117
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(9, 19)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX2.Size = New System.Drawing.Size(455, 101)
        Me.GridEX2.TabIndex = 4
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(480, 96)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(56, 24)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "ปิด"
        '
        'cmbBranchProvident
        '
        Me.cmbBranchProvident.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBranchProvident.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout118.LayoutString = resources.GetString("GridEXLayout118.LayoutString")
        Me.cmbBranchProvident.DesignTimeLayout = GridEXLayout118
        Me.cmbBranchProvident.DisplayMember = "BranchPFNameT"
        Me.cmbBranchProvident.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchProvident.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbBranchProvident.Location = New System.Drawing.Point(96, 56)
        Me.cmbBranchProvident.Name = "cmbBranchProvident"
        Me.cmbBranchProvident.Size = New System.Drawing.Size(120, 20)
        Me.cmbBranchProvident.TabIndex = 336
        Me.cmbBranchProvident.ValueMember = "BranchPFID"
        '
        'GBPF_C
        '
        Me.GBPF_C.Controls.Add(Me.lblPF_ERate)
        Me.GBPF_C.Controls.Add(Me.txtPF_ERate)
        Me.GBPF_C.Controls.Add(Me.Label167)
        Me.GBPF_C.Controls.Add(Me.lblPF_CRate)
        Me.GBPF_C.Controls.Add(Me.txtPF_CRate)
        Me.GBPF_C.Controls.Add(Me.Label168)
        Me.GBPF_C.Location = New System.Drawing.Point(256, 88)
        Me.GBPF_C.Name = "GBPF_C"
        Me.GBPF_C.Size = New System.Drawing.Size(320, 64)
        Me.GBPF_C.TabIndex = 309
        Me.GBPF_C.TabStop = False
        Me.GBPF_C.Text = "สำหรับวิธีคิดกองทุนแต่ละคน"
        '
        'lblPF_ERate
        '
        Me.lblPF_ERate.AutoSize = True
        Me.lblPF_ERate.Location = New System.Drawing.Point(24, 16)
        Me.lblPF_ERate.Name = "lblPF_ERate"
        Me.lblPF_ERate.Size = New System.Drawing.Size(72, 13)
        Me.lblPF_ERate.TabIndex = 179
        Me.lblPF_ERate.Text = "พนักงานสะสม"
        '
        'txtPF_ERate
        '
        Me.txtPF_ERate.Location = New System.Drawing.Point(182, 12)
        Me.txtPF_ERate.Name = "txtPF_ERate"
        Me.txtPF_ERate.Size = New System.Drawing.Size(40, 20)
        Me.txtPF_ERate.TabIndex = 178
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Location = New System.Drawing.Point(232, 16)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(15, 13)
        Me.Label167.TabIndex = 180
        Me.Label167.Text = "%"
        '
        'lblPF_CRate
        '
        Me.lblPF_CRate.AutoSize = True
        Me.lblPF_CRate.Location = New System.Drawing.Point(24, 40)
        Me.lblPF_CRate.Name = "lblPF_CRate"
        Me.lblPF_CRate.Size = New System.Drawing.Size(62, 13)
        Me.lblPF_CRate.TabIndex = 182
        Me.lblPF_CRate.Text = "บริษัทสมทบ"
        '
        'txtPF_CRate
        '
        Me.txtPF_CRate.Location = New System.Drawing.Point(182, 36)
        Me.txtPF_CRate.Name = "txtPF_CRate"
        Me.txtPF_CRate.Size = New System.Drawing.Size(40, 20)
        Me.txtPF_CRate.TabIndex = 181
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Location = New System.Drawing.Point(232, 40)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(15, 13)
        Me.Label168.TabIndex = 183
        Me.Label168.Text = "%"
        '
        'lbldptExit
        '
        Me.lbldptExit.AutoSize = True
        Me.lbldptExit.Location = New System.Drawing.Point(16, 124)
        Me.lbldptExit.Name = "lbldptExit"
        Me.lbldptExit.Size = New System.Drawing.Size(80, 13)
        Me.lbldptExit.TabIndex = 186
        Me.lbldptExit.Text = "วันที่ออกกองทุน"
        '
        'dptExit
        '
        Me.dptExit.BindableValue = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        '
        '
        Me.dptExit.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.dptExit.DropDownCalendar.Name = ""
        Me.dptExit.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.dptExit.DropDownCalendar.TabIndex = 0
        Me.dptExit.Location = New System.Drawing.Point(128, 120)
        Me.dptExit.Name = "dptExit"
        Me.dptExit.ShowNullButton = True
        Me.dptExit.Size = New System.Drawing.Size(120, 20)
        Me.dptExit.TabIndex = 185
        Me.dptExit.Value = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        'lbldtpStart
        '
        Me.lbldtpStart.AutoSize = True
        Me.lbldtpStart.Location = New System.Drawing.Point(16, 92)
        Me.lbldtpStart.Name = "lbldtpStart"
        Me.lbldtpStart.Size = New System.Drawing.Size(77, 13)
        Me.lbldtpStart.TabIndex = 184
        Me.lbldtpStart.Text = "วันที่เข้ากองทุน"
        '
        'dtpStart
        '
        Me.dtpStart.BindableValue = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        '
        '
        Me.dtpStart.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.dtpStart.DropDownCalendar.Name = ""
        Me.dtpStart.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.dtpStart.DropDownCalendar.TabIndex = 0
        Me.dtpStart.Location = New System.Drawing.Point(128, 88)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.ShowNullButton = True
        Me.dtpStart.Size = New System.Drawing.Size(120, 20)
        Me.dtpStart.TabIndex = 177
        Me.dtpStart.Value = New Date(2003, 6, 27, 0, 0, 0, 0)
        '
        'btnPF
        '
        Me.btnPF.BackColor = System.Drawing.Color.LightBlue
        Me.btnPF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPF.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnPF.ImageIndex = 0
        Me.btnPF.Location = New System.Drawing.Point(224, 56)
        Me.btnPF.Name = "btnPF"
        Me.btnPF.Size = New System.Drawing.Size(24, 21)
        Me.btnPF.TabIndex = 176
        Me.btnPF.Text = "..."
        Me.btnPF.UseVisualStyleBackColor = False
        '
        'lblBranchProvident
        '
        Me.lblBranchProvident.AutoSize = True
        Me.lblBranchProvident.Location = New System.Drawing.Point(16, 60)
        Me.lblBranchProvident.Name = "lblBranchProvident"
        Me.lblBranchProvident.Size = New System.Drawing.Size(77, 13)
        Me.lblBranchProvident.TabIndex = 175
        Me.lblBranchProvident.Text = "ประเภทกองทุน"
        '
        'chkPF
        '
        Me.chkPF.Location = New System.Drawing.Point(8, 16)
        Me.chkPF.Name = "chkPF"
        Me.chkPF.Size = New System.Drawing.Size(104, 32)
        Me.chkPF.TabIndex = 173
        Me.chkPF.Text = "คิดกองทุน"
        '
        'GBPF_ECal
        '
        Me.GBPF_ECal.Controls.Add(Me.rbPF_ECalEach)
        Me.GBPF_ECal.Controls.Add(Me.rbPF_ECalYr)
        Me.GBPF_ECal.Location = New System.Drawing.Point(256, 16)
        Me.GBPF_ECal.Name = "GBPF_ECal"
        Me.GBPF_ECal.Size = New System.Drawing.Size(160, 72)
        Me.GBPF_ECal.TabIndex = 306
        Me.GBPF_ECal.TabStop = False
        Me.GBPF_ECal.Text = "วิธีคิดกองทุน พนักงาน"
        '
        'rbPF_ECalEach
        '
        Me.rbPF_ECalEach.Location = New System.Drawing.Point(16, 48)
        Me.rbPF_ECalEach.Name = "rbPF_ECalEach"
        Me.rbPF_ECalEach.Size = New System.Drawing.Size(88, 16)
        Me.rbPF_ECalEach.TabIndex = 16
        Me.rbPF_ECalEach.Text = "ตั้งค่าแต่ละคน"
        '
        'rbPF_ECalYr
        '
        Me.rbPF_ECalYr.Location = New System.Drawing.Point(16, 24)
        Me.rbPF_ECalYr.Name = "rbPF_ECalYr"
        Me.rbPF_ECalYr.Size = New System.Drawing.Size(136, 16)
        Me.rbPF_ECalYr.TabIndex = 15
        Me.rbPF_ECalYr.Text = "คำนวณจากอายุงาน"
        '
        'GBPF_CCal
        '
        Me.GBPF_CCal.Controls.Add(Me.rbPF_CCalEach)
        Me.GBPF_CCal.Controls.Add(Me.rbPF_CCalYr)
        Me.GBPF_CCal.Location = New System.Drawing.Point(416, 16)
        Me.GBPF_CCal.Name = "GBPF_CCal"
        Me.GBPF_CCal.Size = New System.Drawing.Size(160, 72)
        Me.GBPF_CCal.TabIndex = 307
        Me.GBPF_CCal.TabStop = False
        Me.GBPF_CCal.Text = "วิธีคิดกองทุน บริษัท"
        '
        'rbPF_CCalEach
        '
        Me.rbPF_CCalEach.Location = New System.Drawing.Point(16, 48)
        Me.rbPF_CCalEach.Name = "rbPF_CCalEach"
        Me.rbPF_CCalEach.Size = New System.Drawing.Size(88, 16)
        Me.rbPF_CCalEach.TabIndex = 16
        Me.rbPF_CCalEach.Text = "ตั้งค่าแต่ละคน"
        '
        'rbPF_CCalYr
        '
        Me.rbPF_CCalYr.Location = New System.Drawing.Point(16, 24)
        Me.rbPF_CCalYr.Name = "rbPF_CCalYr"
        Me.rbPF_CCalYr.Size = New System.Drawing.Size(136, 16)
        Me.rbPF_CCalYr.TabIndex = 15
        Me.rbPF_CCalYr.Text = "คำนวณจากอายุงาน"
        '
        'chkOvrPF
        '
        Me.chkOvrPF.Location = New System.Drawing.Point(112, 16)
        Me.chkOvrPF.Name = "chkOvrPF"
        Me.chkOvrPF.Size = New System.Drawing.Size(104, 32)
        Me.chkOvrPF.TabIndex = 337
        Me.chkOvrPF.Text = "มากกว่า 1 กองทุน"
        Me.chkOvrPF.Visible = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.LightBlue
        Me.Button5.Enabled = False
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button5.ImageIndex = 0
        Me.Button5.Location = New System.Drawing.Point(224, 16)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(24, 21)
        Me.Button5.TabIndex = 338
        Me.Button5.Text = "..."
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Visible = False
        '
        'GBSSF
        '
        Me.GBSSF.BackColor = System.Drawing.Color.Transparent
        Me.GBSSF.Controls.Add(Me.chk20)
        Me.GBSSF.Controls.Add(Me.txtBranchSSF)
        Me.GBSSF.Controls.Add(Me.txtBranchSSF2)
        Me.GBSSF.Controls.Add(Me.btnSSF)
        Me.GBSSF.Controls.Add(Me.lblBranchSSF)
        Me.GBSSF.Controls.Add(Me.cmbBranchSSF)
        Me.GBSSF.Controls.Add(Me.chkSSF)
        Me.GBSSF.Location = New System.Drawing.Point(381, 8)
        Me.GBSSF.Name = "GBSSF"
        Me.GBSSF.Size = New System.Drawing.Size(216, 152)
        Me.GBSSF.TabIndex = 302
        Me.GBSSF.TabStop = False
        Me.GBSSF.Text = "ประกันสังคม"
        '
        'chk20
        '
        Me.chk20.BackColor = System.Drawing.Color.Transparent
        Me.chk20.Location = New System.Drawing.Point(127, 15)
        Me.chk20.Name = "chk20"
        Me.chk20.Size = New System.Drawing.Size(83, 34)
        Me.chk20.TabIndex = 309
        Me.chk20.Text = "คิด กท. 20"
        Me.chk20.UseVisualStyleBackColor = False
        '
        'txtBranchSSF
        '
        Me.txtBranchSSF.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBranchSSF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBranchSSF.Location = New System.Drawing.Point(16, 114)
        Me.txtBranchSSF.Name = "txtBranchSSF"
        Me.txtBranchSSF.Size = New System.Drawing.Size(152, 30)
        Me.txtBranchSSF.TabIndex = 307
        Me.txtBranchSSF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBranchSSF2
        '
        Me.txtBranchSSF2.AutoSize = True
        Me.txtBranchSSF2.Location = New System.Drawing.Point(16, 96)
        Me.txtBranchSSF2.Name = "txtBranchSSF2"
        Me.txtBranchSSF2.Size = New System.Drawing.Size(42, 13)
        Me.txtBranchSSF2.TabIndex = 177
        Me.txtBranchSSF2.Text = "ชื่อสาขา"
        '
        'btnSSF
        '
        Me.btnSSF.BackColor = System.Drawing.Color.LightBlue
        Me.btnSSF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSSF.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSSF.ImageIndex = 0
        Me.btnSSF.Location = New System.Drawing.Point(176, 71)
        Me.btnSSF.Name = "btnSSF"
        Me.btnSSF.Size = New System.Drawing.Size(24, 21)
        Me.btnSSF.TabIndex = 176
        Me.btnSSF.Text = "..."
        Me.btnSSF.UseVisualStyleBackColor = False
        '
        'lblBranchSSF
        '
        Me.lblBranchSSF.AutoSize = True
        Me.lblBranchSSF.Location = New System.Drawing.Point(16, 55)
        Me.lblBranchSSF.Name = "lblBranchSSF"
        Me.lblBranchSSF.Size = New System.Drawing.Size(54, 13)
        Me.lblBranchSSF.TabIndex = 175
        Me.lblBranchSSF.Text = "ลำดับสาขา"
        '
        'cmbBranchSSF
        '
        Me.cmbBranchSSF.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBranchSSF.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout119.LayoutString = resources.GetString("GridEXLayout119.LayoutString")
        Me.cmbBranchSSF.DesignTimeLayout = GridEXLayout119
        Me.cmbBranchSSF.DisplayMember = "BranchSSFID"
        Me.cmbBranchSSF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBranchSSF.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbBranchSSF.Location = New System.Drawing.Point(16, 72)
        Me.cmbBranchSSF.Name = "cmbBranchSSF"
        Me.cmbBranchSSF.Size = New System.Drawing.Size(152, 20)
        Me.cmbBranchSSF.TabIndex = 174
        Me.cmbBranchSSF.ValueMember = "BranchSSFID"
        '
        'chkSSF
        '
        Me.chkSSF.Location = New System.Drawing.Point(16, 20)
        Me.chkSSF.Name = "chkSSF"
        Me.chkSSF.Size = New System.Drawing.Size(100, 24)
        Me.chkSSF.TabIndex = 173
        Me.chkSSF.Text = "คิดประกันสังคม"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.MistyRose
        Me.TabPage3.Controls.Add(Me.XpGradientPanel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(616, 427)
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
        Me.XpGradientPanel3.Size = New System.Drawing.Size(616, 427)
        Me.XpGradientPanel3.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel3.TabIndex = 302
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Location = New System.Drawing.Point(9, 10)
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
        Me.XpGradientPanel4.BackColor = System.Drawing.Color.MistyRose
        Me.XpGradientPanel4.Controls.Add(Me.GBP)
        Me.XpGradientPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel4.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel4.Location = New System.Drawing.Point(3, 3)
        Me.XpGradientPanel4.Name = "XpGradientPanel4"
        Me.XpGradientPanel4.Size = New System.Drawing.Size(579, 365)
        Me.XpGradientPanel4.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel4.TabIndex = 9
        '
        'GBP
        '
        Me.GBP.BackColor = System.Drawing.Color.Transparent
        Me.GBP.Controls.Add(Me.txtCollect)
        Me.GBP.Controls.Add(Me.txtPFSavingnation)
        Me.GBP.Controls.Add(Me.Label3)
        Me.GBP.Controls.Add(Me.txtTour)
        Me.GBP.Controls.Add(Me.txtTour_se)
        Me.GBP.Controls.Add(Me.Label2)
        Me.GBP.Controls.Add(Me.txtSSF)
        Me.GBP.Controls.Add(Me.Label1)
        Me.GBP.Controls.Add(Me.Label121)
        Me.GBP.Controls.Add(Me.Label120)
        Me.GBP.Controls.Add(Me.txtHealth)
        Me.GBP.Controls.Add(Me.txtConfined)
        Me.GBP.Controls.Add(Me.Label119)
        Me.GBP.Controls.Add(Me.txtANC)
        Me.GBP.Controls.Add(Me.Label118)
        Me.GBP.Controls.Add(Me.chkMarried)
        Me.GBP.Controls.Add(Me.GroupBox34)
        Me.GBP.Controls.Add(Me.btnChildN2)
        Me.GBP.Controls.Add(Me.chkOVR65)
        Me.GBP.Controls.Add(Me.GroupBox1)
        Me.GBP.Controls.Add(Me.GroupBox10)
        Me.GBP.Controls.Add(Me.lblTour)
        Me.GBP.Controls.Add(Me.GBFirstHome)
        Me.GBP.Controls.Add(Me.chkDisabled)
        Me.GBP.Controls.Add(Me.txtPensionIns)
        Me.GBP.Controls.Add(Me.lblHandicap2)
        Me.GBP.Controls.Add(Me.txtHandicap)
        Me.GBP.Controls.Add(Me.GroupBox28)
        Me.GBP.Controls.Add(Me.cmbSpouseWS)
        Me.GBP.Controls.Add(Me.cmbTaxTypeSP)
        Me.GBP.Controls.Add(Me.txtSport)
        Me.GBP.Controls.Add(Me.txtStudy)
        Me.GBP.Controls.Add(Me.txtRMF)
        Me.GBP.Controls.Add(Me.txtLTF)
        Me.GBP.Controls.Add(Me.txtDonate)
        Me.GBP.Controls.Add(Me.txtInterest)
        Me.GBP.Controls.Add(Me.txtComfort)
        Me.GBP.Controls.Add(Me.txtInsurePerson)
        Me.GBP.Controls.Add(Me.lblPensionIns)
        Me.GBP.Controls.Add(Me.lblHandicap)
        Me.GBP.Controls.Add(Me.Label8)
        Me.GBP.Controls.Add(Me.lblStudy)
        Me.GBP.Controls.Add(Me.lblRMF)
        Me.GBP.Controls.Add(Me.lblLTF)
        Me.GBP.Controls.Add(Me.lblCollect)
        Me.GBP.Controls.Add(Me.lblInterest)
        Me.GBP.Controls.Add(Me.lblInsurePerson)
        Me.GBP.Controls.Add(Me.lblTaxTypeSP)
        Me.GBP.Controls.Add(Me.lblSpouseWS)
        Me.GBP.Controls.Add(Me.lblComfort)
        Me.GBP.Controls.Add(Me.lblDonate)
        Me.GBP.Controls.Add(Me.GroupBox27)
        Me.GBP.Enabled = False
        Me.GBP.Location = New System.Drawing.Point(0, 2)
        Me.GBP.Name = "GBP"
        Me.GBP.Size = New System.Drawing.Size(579, 359)
        Me.GBP.TabIndex = 4
        Me.GBP.TabStop = False
        Me.GBP.Text = "ค่าลดหย่อนส่วนตัว"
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
        Me.txtHealth.Size = New System.Drawing.Size(112, 20)
        Me.txtHealth.TabIndex = 310
        '
        'txtConfined
        '
        Me.txtConfined.Location = New System.Drawing.Point(158, 265)
        Me.txtConfined.Name = "txtConfined"
        Me.txtConfined.Size = New System.Drawing.Size(112, 20)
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
        Me.txtANC.Size = New System.Drawing.Size(112, 20)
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnChildN1)
        Me.GroupBox1.Controls.Add(Me.txtIdenNStu3)
        Me.GroupBox1.Controls.Add(Me.btnChildN3)
        Me.GroupBox1.Controls.Add(Me.txtIdenNStu2)
        Me.GroupBox1.Controls.Add(Me.txtIdenNStu1)
        Me.GroupBox1.Controls.Add(Me.Label148)
        Me.GroupBox1.Controls.Add(Me.Label144)
        Me.GroupBox1.Controls.Add(Me.txtChildNstu)
        Me.GroupBox1.Location = New System.Drawing.Point(287, 116)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(278, 82)
        Me.GroupBox1.TabIndex = 297
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บุตรคนที่2และเกิดปี2561ขึ้นไป / เลขที่บัตรประชาชน"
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
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.txtIdenStu3)
        Me.GroupBox10.Controls.Add(Me.btnChild3)
        Me.GroupBox10.Controls.Add(Me.btnChild2)
        Me.GroupBox10.Controls.Add(Me.txtIdenStu1)
        Me.GroupBox10.Controls.Add(Me.btnChild1)
        Me.GroupBox10.Controls.Add(Me.txtIdenStu2)
        Me.GroupBox10.Controls.Add(Me.lblChidstu)
        Me.GroupBox10.Controls.Add(Me.Label147)
        Me.GroupBox10.Controls.Add(Me.txtChidstu)
        Me.GroupBox10.Location = New System.Drawing.Point(287, 52)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(278, 62)
        Me.GroupBox10.TabIndex = 278
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "บุตรเกิดก่อนปี 2561 หรือบุตรคนแรก / เลขที่บัตร"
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
        'lblChidstu
        '
        Me.lblChidstu.AutoSize = True
        Me.lblChidstu.Location = New System.Drawing.Point(5, 19)
        Me.lblChidstu.Name = "lblChidstu"
        Me.lblChidstu.Size = New System.Drawing.Size(101, 13)
        Me.lblChidstu.TabIndex = 153
        Me.lblChidstu.Text = "บุตรลดหย่อน 30000"
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(133, 19)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(22, 13)
        Me.Label147.TabIndex = 160
        Me.Label147.Text = "คน"

    End Sub

End Class
