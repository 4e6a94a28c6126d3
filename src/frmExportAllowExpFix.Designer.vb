<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportAllowExpFix
  Inherits System.Windows.Forms.Form

  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents tblLabel1 As System.Windows.Forms.Label
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents mccPayType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
  Friend WithEvents mccReceiveType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
  Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
  Friend WithEvents CalendarCombo1 As Janus.Windows.CalendarCombo.CalendarCombo
  Friend WithEvents cbbPeriod As System.Windows.Forms.ComboBox
  Friend WithEvents cbbMonth As System.Windows.Forms.ComboBox
  Friend WithEvents Label12 As System.Windows.Forms.Label
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents Label14 As System.Windows.Forms.Label
  Friend WithEvents Button3 As System.Windows.Forms.Button
  Friend WithEvents Button4 As System.Windows.Forms.Button
  Friend WithEvents Button5 As System.Windows.Forms.Button
  Friend WithEvents Button6 As System.Windows.Forms.Button
  Friend WithEvents Button7 As System.Windows.Forms.Button
  Friend WithEvents mccFrom As Janus.Windows.GridEX.EditControls.MultiColumnCombo
  Friend WithEvents mccTo As Janus.Windows.GridEX.EditControls.MultiColumnCombo
  Friend WithEvents mcctblLabel As System.Windows.Forms.ComboBox
  Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
  Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
  Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
  Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Button8 As System.Windows.Forms.Button
  Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
  Friend WithEvents XpGradientPanel3 As mdobler.XPCommonControls.XPGradientPanel
  Friend WithEvents chkResign As System.Windows.Forms.CheckBox
  Friend WithEvents chkFix As System.Windows.Forms.CheckBox

  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportAllowExpFix))
    Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
    Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
    Dim GridEXLayout10 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
    Dim GridEXLayout11 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
    Dim GridEXLayout12 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
    Me.Button8 = New System.Windows.Forms.Button
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar
    Me.GroupBox3 = New System.Windows.Forms.GroupBox
    Me.chkFix = New System.Windows.Forms.CheckBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.mccTo = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Me.Label1 = New System.Windows.Forms.Label
    Me.mccFrom = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Me.tblLabel1 = New System.Windows.Forms.Label
    Me.Button3 = New System.Windows.Forms.Button
    Me.mcctblLabel = New System.Windows.Forms.ComboBox
    Me.GridEX1 = New Janus.Windows.GridEX.GridEX
    Me.GridEX2 = New Janus.Windows.GridEX.GridEX
    Me.Button7 = New System.Windows.Forms.Button
    Me.Button6 = New System.Windows.Forms.Button
    Me.Button5 = New System.Windows.Forms.Button
    Me.Button4 = New System.Windows.Forms.Button
    Me.Button1 = New System.Windows.Forms.Button
    Me.Button2 = New System.Windows.Forms.Button
    Me.GroupBox2 = New System.Windows.Forms.GroupBox
    Me.mccPayType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Me.mccReceiveType = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Me.RadioButton2 = New System.Windows.Forms.RadioButton
    Me.RadioButton1 = New System.Windows.Forms.RadioButton
    Me.Label14 = New System.Windows.Forms.Label
    Me.Label13 = New System.Windows.Forms.Label
    Me.Label12 = New System.Windows.Forms.Label
    Me.cbbMonth = New System.Windows.Forms.ComboBox
    Me.cbbPeriod = New System.Windows.Forms.ComboBox
    Me.CalendarCombo1 = New Janus.Windows.CalendarCombo.CalendarCombo
    Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
    Me.XpGradientPanel3 = New mdobler.XPCommonControls.XPGradientPanel
    Me.chkResign = New System.Windows.Forms.CheckBox
    Me.GroupBox1.SuspendLayout()
    Me.GroupBox3.SuspendLayout()
    CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox2.SuspendLayout()
    Me.XpGradientPanel3.SuspendLayout()
    Me.SuspendLayout()
    '
    'Button8
    '
    Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Button8.Location = New System.Drawing.Point(324, 431)
    Me.Button8.Name = "Button8"
    Me.Button8.Size = New System.Drawing.Size(80, 32)
    Me.Button8.TabIndex = 153
    Me.Button8.Text = "Excel"
    '
    'GroupBox1
    '
    Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
    Me.GroupBox1.Controls.Add(Me.XtraProgressBar1)
    Me.GroupBox1.Controls.Add(Me.GroupBox3)
    Me.GroupBox1.Controls.Add(Me.GridEX1)
    Me.GroupBox1.Controls.Add(Me.GridEX2)
    Me.GroupBox1.Controls.Add(Me.Button7)
    Me.GroupBox1.Controls.Add(Me.Button6)
    Me.GroupBox1.Controls.Add(Me.Button5)
    Me.GroupBox1.Controls.Add(Me.Button4)
    Me.GroupBox1.Location = New System.Drawing.Point(15, 21)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(512, 392)
    Me.GroupBox1.TabIndex = 3
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "เลือกพนักงาน"
    '
    'XtraProgressBar1
    '
    Me.XtraProgressBar1.Location = New System.Drawing.Point(48, 216)
    Me.XtraProgressBar1.Name = "XtraProgressBar1"
    Me.XtraProgressBar1.Size = New System.Drawing.Size(424, 40)
    Me.XtraProgressBar1.TabIndex = 172
    Me.XtraProgressBar1.Visible = False
    '
    'GroupBox3
    '
    Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
    Me.GroupBox3.Controls.Add(Me.chkResign)
    Me.GroupBox3.Controls.Add(Me.chkFix)
    Me.GroupBox3.Controls.Add(Me.Label2)
    Me.GroupBox3.Controls.Add(Me.mccTo)
    Me.GroupBox3.Controls.Add(Me.Label1)
    Me.GroupBox3.Controls.Add(Me.mccFrom)
    Me.GroupBox3.Controls.Add(Me.tblLabel1)
    Me.GroupBox3.Controls.Add(Me.Button3)
    Me.GroupBox3.Controls.Add(Me.mcctblLabel)
    Me.GroupBox3.Location = New System.Drawing.Point(8, 16)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Size = New System.Drawing.Size(488, 104)
    Me.GroupBox3.TabIndex = 171
    Me.GroupBox3.TabStop = False
    '
    'chkFix
    '
    Me.chkFix.Checked = True
    Me.chkFix.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkFix.Location = New System.Drawing.Point(72, 80)
    Me.chkFix.Name = "chkFix"
    Me.chkFix.Size = New System.Drawing.Size(186, 18)
    Me.chkFix.TabIndex = 164
    Me.chkFix.Text = "เฉพาะพนักงานที่มีรายได้ประจำ"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(24, 24)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(44, 13)
    Me.Label2.TabIndex = 163
    Me.Label2.Text = "ขอบเขต"
    '
    'mccTo
    '
    Me.mccTo.BackColor = System.Drawing.Color.White
    Me.mccTo.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
    GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
    Me.mccTo.DesignTimeLayout = GridEXLayout7
    Me.mccTo.DisplayMember = "Cmb1NameT"
    Me.mccTo.ForeColor = System.Drawing.SystemColors.WindowText
    Me.mccTo.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
    Me.mccTo.Location = New System.Drawing.Point(264, 52)
    Me.mccTo.Name = "mccTo"
    Me.mccTo.Size = New System.Drawing.Size(156, 20)
    Me.mccTo.TabIndex = 160
    Me.mccTo.ValueMember = "Cmb1ID"
    '
    'Label1
    '
    Me.Label1.Location = New System.Drawing.Point(232, 56)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(20, 16)
    Me.Label1.TabIndex = 10
    Me.Label1.Text = "ถึง"
    '
    'mccFrom
    '
    Me.mccFrom.BackColor = System.Drawing.Color.White
    Me.mccFrom.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
    GridEXLayout8.LayoutString = resources.GetString("GridEXLayout8.LayoutString")
    Me.mccFrom.DesignTimeLayout = GridEXLayout8
    Me.mccFrom.DisplayMember = "Cmb1NameT"
    Me.mccFrom.ForeColor = System.Drawing.SystemColors.WindowText
    Me.mccFrom.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
    Me.mccFrom.Location = New System.Drawing.Point(72, 52)
    Me.mccFrom.Name = "mccFrom"
    Me.mccFrom.Size = New System.Drawing.Size(144, 20)
    Me.mccFrom.TabIndex = 150
    Me.mccFrom.ValueMember = "Cmb1ID"
    '
    'tblLabel1
    '
    Me.tblLabel1.AutoSize = True
    Me.tblLabel1.Location = New System.Drawing.Point(24, 56)
    Me.tblLabel1.Name = "tblLabel1"
    Me.tblLabel1.Size = New System.Drawing.Size(25, 13)
    Me.tblLabel1.TabIndex = 133
    Me.tblLabel1.Text = "จาก"
    '
    'Button3
    '
    Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Button3.Location = New System.Drawing.Point(432, 48)
    Me.Button3.Name = "Button3"
    Me.Button3.Size = New System.Drawing.Size(32, 24)
    Me.Button3.TabIndex = 162
    Me.Button3.Text = "!!!"
    '
    'mcctblLabel
    '
    Me.mcctblLabel.BackColor = System.Drawing.Color.AntiqueWhite
    Me.mcctblLabel.ItemHeight = 13
    Me.mcctblLabel.Location = New System.Drawing.Point(72, 16)
    Me.mcctblLabel.Name = "mcctblLabel"
    Me.mcctblLabel.Size = New System.Drawing.Size(352, 21)
    Me.mcctblLabel.TabIndex = 161
    '
    'GridEX1
    '
    Me.GridEX1.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.[True]
    Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
    Me.GridEX1.AlternatingColors = True
    Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
    Me.GridEX1.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
    Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
    GridEXLayout9.LayoutString = resources.GetString("GridEXLayout9.LayoutString")
    Me.GridEX1.DesignTimeLayout = GridEXLayout9
    Me.GridEX1.GroupByBoxVisible = False
    Me.GridEX1.Location = New System.Drawing.Point(8, 128)
    Me.GridEX1.Name = "GridEX1"
    Me.GridEX1.Size = New System.Drawing.Size(208, 240)
    Me.GridEX1.TabIndex = 170
    '
    'GridEX2
    '
    Me.GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.[True]
    Me.GridEX2.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
    Me.GridEX2.AlternatingColors = True
    Me.GridEX2.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
    Me.GridEX2.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
    Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
    GridEXLayout10.LayoutString = resources.GetString("GridEXLayout10.LayoutString")
    Me.GridEX2.DesignTimeLayout = GridEXLayout10
    Me.GridEX2.GroupByBoxVisible = False
    Me.GridEX2.Location = New System.Drawing.Point(288, 128)
    Me.GridEX2.Name = "GridEX2"
    Me.GridEX2.Size = New System.Drawing.Size(208, 240)
    Me.GridEX2.TabIndex = 169
    '
    'Button7
    '
    Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Button7.Location = New System.Drawing.Point(232, 320)
    Me.Button7.Name = "Button7"
    Me.Button7.Size = New System.Drawing.Size(40, 28)
    Me.Button7.TabIndex = 168
    Me.Button7.Text = "<<"
    '
    'Button6
    '
    Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Button6.Location = New System.Drawing.Point(232, 288)
    Me.Button6.Name = "Button6"
    Me.Button6.Size = New System.Drawing.Size(40, 28)
    Me.Button6.TabIndex = 167
    Me.Button6.Text = "<"
    '
    'Button5
    '
    Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Button5.Location = New System.Drawing.Point(232, 208)
    Me.Button5.Name = "Button5"
    Me.Button5.Size = New System.Drawing.Size(40, 28)
    Me.Button5.TabIndex = 166
    Me.Button5.Text = ">>"
    '
    'Button4
    '
    Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Button4.Location = New System.Drawing.Point(232, 176)
    Me.Button4.Name = "Button4"
    Me.Button4.Size = New System.Drawing.Size(40, 28)
    Me.Button4.TabIndex = 165
    Me.Button4.Text = ">"
    '
    'Button1
    '
    Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Button1.Location = New System.Drawing.Point(228, 431)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(88, 32)
    Me.Button1.TabIndex = 150
    Me.Button1.Text = "ส่งออกข้อมูล"
    Me.Button1.Visible = False
    '
    'Button2
    '
    Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Button2.Location = New System.Drawing.Point(412, 431)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(88, 32)
    Me.Button2.TabIndex = 152
    Me.Button2.Text = "ปิด"
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.mccPayType)
    Me.GroupBox2.Controls.Add(Me.mccReceiveType)
    Me.GroupBox2.Controls.Add(Me.RadioButton2)
    Me.GroupBox2.Controls.Add(Me.RadioButton1)
    Me.GroupBox2.Controls.Add(Me.Label14)
    Me.GroupBox2.Controls.Add(Me.Label13)
    Me.GroupBox2.Controls.Add(Me.Label12)
    Me.GroupBox2.Controls.Add(Me.cbbMonth)
    Me.GroupBox2.Controls.Add(Me.cbbPeriod)
    Me.GroupBox2.Controls.Add(Me.CalendarCombo1)
    Me.GroupBox2.Location = New System.Drawing.Point(17, 25)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(508, 104)
    Me.GroupBox2.TabIndex = 150
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "รายการส่งออก"
    '
    'mccPayType
    '
    Me.mccPayType.BackColor = System.Drawing.SystemColors.Window
    Me.mccPayType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
    GridEXLayout11.LayoutString = resources.GetString("GridEXLayout11.LayoutString")
    Me.mccPayType.DesignTimeLayout = GridEXLayout11
    Me.mccPayType.DisplayMember = "IncomeNameT"
    Me.mccPayType.ForeColor = System.Drawing.SystemColors.WindowText
    Me.mccPayType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
    Me.mccPayType.Location = New System.Drawing.Point(192, 72)
    Me.mccPayType.Name = "mccPayType"
    Me.mccPayType.Size = New System.Drawing.Size(256, 20)
    Me.mccPayType.TabIndex = 48
    Me.mccPayType.ValueMember = "IncomeAuto"
    '
    'mccReceiveType
    '
    Me.mccReceiveType.BackColor = System.Drawing.SystemColors.Window
    Me.mccReceiveType.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
    GridEXLayout12.LayoutString = resources.GetString("GridEXLayout12.LayoutString")
    Me.mccReceiveType.DesignTimeLayout = GridEXLayout12
    Me.mccReceiveType.DisplayMember = "IncomeNameT"
    Me.mccReceiveType.ForeColor = System.Drawing.SystemColors.WindowText
    Me.mccReceiveType.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
    Me.mccReceiveType.Location = New System.Drawing.Point(192, 48)
    Me.mccReceiveType.Name = "mccReceiveType"
    Me.mccReceiveType.Size = New System.Drawing.Size(256, 20)
    Me.mccReceiveType.TabIndex = 47
    Me.mccReceiveType.ValueMember = "IncomeAuto"
    '
    'RadioButton2
    '
    Me.RadioButton2.Location = New System.Drawing.Point(68, 76)
    Me.RadioButton2.Name = "RadioButton2"
    Me.RadioButton2.Size = New System.Drawing.Size(112, 16)
    Me.RadioButton2.TabIndex = 46
    Me.RadioButton2.Text = "รายการหัก"
    '
    'RadioButton1
    '
    Me.RadioButton1.Checked = True
    Me.RadioButton1.Location = New System.Drawing.Point(68, 52)
    Me.RadioButton1.Name = "RadioButton1"
    Me.RadioButton1.Size = New System.Drawing.Size(112, 16)
    Me.RadioButton1.TabIndex = 45
    Me.RadioButton1.TabStop = True
    Me.RadioButton1.Text = "รายการได้"
    '
    'Label14
    '
    Me.Label14.AutoSize = True
    Me.Label14.Location = New System.Drawing.Point(232, 20)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(25, 13)
    Me.Label14.TabIndex = 154
    Me.Label14.Text = "งวด"
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.Location = New System.Drawing.Point(88, 20)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(33, 13)
    Me.Label13.TabIndex = 153
    Me.Label13.Text = "เดือน"
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.Location = New System.Drawing.Point(340, 20)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(14, 13)
    Me.Label12.TabIndex = 155
    Me.Label12.Text = "ปี"
    '
    'cbbMonth
    '
    Me.cbbMonth.BackColor = System.Drawing.Color.AntiqueWhite
    Me.cbbMonth.ItemHeight = 13
    Me.cbbMonth.Items.AddRange(New Object() {"มกราคม", "กุมภาพันธ์", "มีนาคม", "เมษายน", "พฤษภาคม", "มิถุนายน", "กรกฤาคม", "สิงหาคม", "กันยายน", "ตุลาคม", "พฤศจิกายน", "ธันวาคม"})
    Me.cbbMonth.Location = New System.Drawing.Point(120, 16)
    Me.cbbMonth.Name = "cbbMonth"
    Me.cbbMonth.Size = New System.Drawing.Size(104, 21)
    Me.cbbMonth.TabIndex = 156
    '
    'cbbPeriod
    '
    Me.cbbPeriod.BackColor = System.Drawing.Color.AntiqueWhite
    Me.cbbPeriod.ItemHeight = 13
    Me.cbbPeriod.Location = New System.Drawing.Point(256, 16)
    Me.cbbPeriod.Name = "cbbPeriod"
    Me.cbbPeriod.Size = New System.Drawing.Size(72, 21)
    Me.cbbPeriod.TabIndex = 157
    '
    'CalendarCombo1
    '
    Me.CalendarCombo1.BindableValue = New Date(2005, 3, 28, 0, 0, 0, 0)
    Me.CalendarCombo1.CustomFormat = "yyyy"
    Me.CalendarCombo1.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
    Me.CalendarCombo1.DropDownCalendar.Location = New System.Drawing.Point(15, 35)
    Me.CalendarCombo1.DropDownCalendar.Name = ""
    Me.CalendarCombo1.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
    Me.CalendarCombo1.DropDownCalendar.TabIndex = 3
    Me.CalendarCombo1.Location = New System.Drawing.Point(360, 16)
    Me.CalendarCombo1.Name = "CalendarCombo1"
    Me.CalendarCombo1.ShowDropDown = False
    Me.CalendarCombo1.ShowUpDown = True
    Me.CalendarCombo1.Size = New System.Drawing.Size(72, 20)
    Me.CalendarCombo1.TabIndex = 158
    Me.CalendarCombo1.Value = New Date(2005, 3, 28, 0, 0, 0, 0)
    '
    'XpGradientPanel3
    '
    Me.XpGradientPanel3.BackColor = System.Drawing.Color.DarkSeaGreen
    Me.XpGradientPanel3.Controls.Add(Me.Button8)
    Me.XpGradientPanel3.Controls.Add(Me.Button1)
    Me.XpGradientPanel3.Controls.Add(Me.GroupBox1)
    Me.XpGradientPanel3.Controls.Add(Me.Button2)
    Me.XpGradientPanel3.Controls.Add(Me.GroupBox2)
    Me.XpGradientPanel3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.XpGradientPanel3.EndColor = System.Drawing.Color.DarkSeaGreen
    Me.XpGradientPanel3.Location = New System.Drawing.Point(0, 0)
    Me.XpGradientPanel3.Name = "XpGradientPanel3"
    Me.XpGradientPanel3.Size = New System.Drawing.Size(544, 475)
    Me.XpGradientPanel3.StartColor = System.Drawing.Color.White
    Me.XpGradientPanel3.TabIndex = 343
    '
    'chkResign
    '
    Me.chkResign.Location = New System.Drawing.Point(264, 80)
    Me.chkResign.Name = "chkResign"
    Me.chkResign.Size = New System.Drawing.Size(213, 16)
    Me.chkResign.TabIndex = 165
    Me.chkResign.Text = "แสดงพนักงานลาออก"
    '
    'frmExportAllowExpFix
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.Color.LightSteelBlue
    Me.ClientSize = New System.Drawing.Size(544, 475)
    Me.Controls.Add(Me.XpGradientPanel3)
    Me.Name = "frmExportAllowExpFix"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "ส่งออกข้อมูลรายได้/รายหัก"
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox3.ResumeLayout(False)
    Me.GroupBox3.PerformLayout()
    CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.XpGradientPanel3.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
End Class
