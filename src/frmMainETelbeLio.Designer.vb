Partial Class frmMainETelbeLio
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainETelbeLio))
        Me.PR1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR1_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_4_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_4_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_4_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_4_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR1_4_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_4_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR1_4_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_4_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR1_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_5_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_5_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_5_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_5_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR1_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR1_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR1_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_10_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR1_10_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_10_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_10_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR1_10_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR1_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR2_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR2_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR2_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR2_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR2_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR2_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR2_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR2_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_1_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_1_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_1_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_2_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_2_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_2_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR3_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR3_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_9_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_9_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_10_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_10_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_11_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_11_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_11_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_11_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_11_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_11_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_12_3_18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR3_13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_13_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_13_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_13_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_13_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_13_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_13_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_13_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_14_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_14_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_15_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_15_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_16_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_16_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR3_17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR3_19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_19_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_19_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_19_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_19_3_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_19_3_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_20_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_20_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR3_21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_21_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_21_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_21_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_21_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_21_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR3_21_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR4_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR4_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR4_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR4_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR4_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR4_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR4_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR4_8_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR4_8_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR5_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR5_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR5_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR5_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR5_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR5_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR5_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PR5_8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.PR5_9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AppearanceControl1 = New TigerMenu.AppearanceControl()
        Me.CustomizableMenuStrip1 = New TigerMenu.CustomizableMenuStrip()
        Me.ขอมลการทำงานToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ขอมลทะเบยนประวตToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ขอมลทะเบยนประวตพนกงานลาออกToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ตรวจสอบเลขทบญชToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomizableMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PR1
        '
        Me.PR1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR1_1, Me.PR1_2, Me.PR1_3, Me.ToolStripSeparator1, Me.PR1_4, Me.ToolStripSeparator4, Me.PR1_5, Me.PR1_6, Me.ToolStripSeparator5, Me.PR1_7, Me.ToolStripSeparator6, Me.PR1_8, Me.PR1_9, Me.ToolStripSeparator7, Me.PR1_10, Me.PR1_11})
        Me.PR1.Name = "PR1"
        Me.PR1.Size = New System.Drawing.Size(91, 20)
        Me.PR1.Text = "ข้อมูลการทำงาน"
        '
        'PR1_1
        '
        Me.PR1_1.Image = CType(resources.GetObject("PR1_1.Image"), System.Drawing.Image)
        Me.PR1_1.Name = "PR1_1"
        Me.PR1_1.Size = New System.Drawing.Size(253, 22)
        Me.PR1_1.Text = "ข้อมูลทะเบียนประวัติ"
        '
        'PR1_2
        '
        Me.PR1_2.Image = CType(resources.GetObject("PR1_2.Image"), System.Drawing.Image)
        Me.PR1_2.Name = "PR1_2"
        Me.PR1_2.Size = New System.Drawing.Size(253, 22)
        Me.PR1_2.Text = "ข้อมูลทะเบียนประวัติพนักงาน (ลาออก)"
        '
        'PR1_3
        '
        Me.PR1_3.Image = CType(resources.GetObject("PR1_3.Image"), System.Drawing.Image)
        Me.PR1_3.Name = "PR1_3"
        Me.PR1_3.Size = New System.Drawing.Size(253, 22)
        Me.PR1_3.Text = "ตรวจสอบเลขที่บัญชี"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(250, 6)
        '
        'PR1_4
        '
        Me.PR1_4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR1_4_1, Me.PR1_4_2, Me.PR1_4_3, Me.PR1_4_4, Me.ToolStripSeparator2, Me.PR1_4_5, Me.PR1_4_6, Me.ToolStripSeparator3, Me.PR1_4_7, Me.PR1_4_8})
        Me.PR1_4.Image = CType(resources.GetObject("PR1_4.Image"), System.Drawing.Image)
        Me.PR1_4.Name = "PR1_4"
        Me.PR1_4.Size = New System.Drawing.Size(253, 22)
        Me.PR1_4.Text = "บันทึกรายได้ / รายหัก"
        '
        'PR1_4_1
        '
        Me.PR1_4_1.Image = CType(resources.GetObject("PR1_4_1.Image"), System.Drawing.Image)
        Me.PR1_4_1.Name = "PR1_4_1"
        Me.PR1_4_1.Size = New System.Drawing.Size(315, 22)
        Me.PR1_4_1.Text = "บันทึกรายได้ / รายหัก ประจำ"
        '
        'PR1_4_2
        '
        Me.PR1_4_2.Image = CType(resources.GetObject("PR1_4_2.Image"), System.Drawing.Image)
        Me.PR1_4_2.Name = "PR1_4_2"
        Me.PR1_4_2.Size = New System.Drawing.Size(315, 22)
        Me.PR1_4_2.Text = "บันทึกรายได้ / รายหัก แต่ละคน"
        Me.PR1_4_2.Visible = False
        '
        'PR1_4_3
        '
        Me.PR1_4_3.Image = CType(resources.GetObject("PR1_4_3.Image"), System.Drawing.Image)
        Me.PR1_4_3.Name = "PR1_4_3"
        Me.PR1_4_3.Size = New System.Drawing.Size(315, 22)
        Me.PR1_4_3.Text = "บันทึกรายได้ / รายหัก ทุกคน"
        '
        'PR1_4_4
        '
        Me.PR1_4_4.Image = CType(resources.GetObject("PR1_4_4.Image"), System.Drawing.Image)
        Me.PR1_4_4.Name = "PR1_4_4"
        Me.PR1_4_4.Size = New System.Drawing.Size(315, 22)
        Me.PR1_4_4.Text = "บันทึกรายการได้/รายการหัก(ปี/เดือน/งวด)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(312, 6)
        '
        'PR1_4_5
        '
        Me.PR1_4_5.Image = CType(resources.GetObject("PR1_4_5.Image"), System.Drawing.Image)
        Me.PR1_4_5.Name = "PR1_4_5"
        Me.PR1_4_5.Size = New System.Drawing.Size(315, 22)
        Me.PR1_4_5.Text = "Import รายได้ / รายหัก ต่องวด (ทีละรายการ) เข้าระบบ"
        '
        'PR1_4_6
        '
        Me.PR1_4_6.Image = CType(resources.GetObject("PR1_4_6.Image"), System.Drawing.Image)
        Me.PR1_4_6.Name = "PR1_4_6"
        Me.PR1_4_6.Size = New System.Drawing.Size(315, 22)
        Me.PR1_4_6.Text = "Import รายได้ / รายหัก ประจำ เข้าระบบ"
        Me.PR1_4_6.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(312, 6)
        Me.ToolStripSeparator3.Visible = False
        '
        'PR1_4_7
        '
        Me.PR1_4_7.Image = CType(resources.GetObject("PR1_4_7.Image"), System.Drawing.Image)
        Me.PR1_4_7.Name = "PR1_4_7"
        Me.PR1_4_7.Size = New System.Drawing.Size(315, 22)
        Me.PR1_4_7.Text = "Export รายได้ / รายหัก (Excel)"
        Me.PR1_4_7.Visible = False
        '
        'PR1_4_8
        '
        Me.PR1_4_8.Image = CType(resources.GetObject("PR1_4_8.Image"), System.Drawing.Image)
        Me.PR1_4_8.Name = "PR1_4_8"
        Me.PR1_4_8.Size = New System.Drawing.Size(315, 22)
        Me.PR1_4_8.Text = "Export รายได้ / รายหัก ประจำ  (Excel)"
        Me.PR1_4_8.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(250, 6)
        '
        'PR1_5
        '
        Me.PR1_5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR1_5_1, Me.PR1_5_2, Me.PR1_5_3, Me.PR1_5_4})
        Me.PR1_5.Image = CType(resources.GetObject("PR1_5.Image"), System.Drawing.Image)
        Me.PR1_5.Name = "PR1_5"
        Me.PR1_5.Size = New System.Drawing.Size(253, 22)
        Me.PR1_5.Text = "บันทึกการปรับเงินเดือน"
        '
        'PR1_5_1
        '
        Me.PR1_5_1.Image = CType(resources.GetObject("PR1_5_1.Image"), System.Drawing.Image)
        Me.PR1_5_1.Name = "PR1_5_1"
        Me.PR1_5_1.Size = New System.Drawing.Size(371, 22)
        Me.PR1_5_1.Text = "บันทึกการปรับเงินเดือน (แต่ละคน)"
        '
        'PR1_5_2
        '
        Me.PR1_5_2.Image = CType(resources.GetObject("PR1_5_2.Image"), System.Drawing.Image)
        Me.PR1_5_2.Name = "PR1_5_2"
        Me.PR1_5_2.Size = New System.Drawing.Size(371, 22)
        Me.PR1_5_2.Text = "บันทึกการปรับเงินเดือน (เป็นกลุ่ม)"
        '
        'PR1_5_3
        '
        Me.PR1_5_3.Image = CType(resources.GetObject("PR1_5_3.Image"), System.Drawing.Image)
        Me.PR1_5_3.Name = "PR1_5_3"
        Me.PR1_5_3.Size = New System.Drawing.Size(371, 22)
        Me.PR1_5_3.Text = "บันทึกการปรับเงินเดือน (เป็นกลุ่ม)(ประวัติการปรับเงินเดือนย้อนหลัง)"
        Me.PR1_5_3.Visible = False
        '
        'PR1_5_4
        '
        Me.PR1_5_4.Image = CType(resources.GetObject("PR1_5_4.Image"), System.Drawing.Image)
        Me.PR1_5_4.Name = "PR1_5_4"
        Me.PR1_5_4.Size = New System.Drawing.Size(371, 22)
        Me.PR1_5_4.Text = "ลบการปรับเงินเดือนเป็นกลุ่ม"
        '
        'PR1_6
        '
        Me.PR1_6.Image = CType(resources.GetObject("PR1_6.Image"), System.Drawing.Image)
        Me.PR1_6.Name = "PR1_6"
        Me.PR1_6.Size = New System.Drawing.Size(253, 22)
        Me.PR1_6.Text = "บันทึกการปรับรายได้ประจำ"
        Me.PR1_6.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(250, 6)
        '
        'PR1_7
        '
        Me.PR1_7.Image = CType(resources.GetObject("PR1_7.Image"), System.Drawing.Image)
        Me.PR1_7.Name = "PR1_7"
        Me.PR1_7.Size = New System.Drawing.Size(253, 22)
        Me.PR1_7.Text = "คำนวณเงินโบนัส"
        Me.PR1_7.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(250, 6)
        Me.ToolStripSeparator6.Visible = False
        '
        'PR1_8
        '
        Me.PR1_8.Image = CType(resources.GetObject("PR1_8.Image"), System.Drawing.Image)
        Me.PR1_8.Name = "PR1_8"
        Me.PR1_8.Size = New System.Drawing.Size(253, 22)
        Me.PR1_8.Text = "คำนวณเงินชดเชย"
        '
        'PR1_9
        '
        Me.PR1_9.Image = CType(resources.GetObject("PR1_9.Image"), System.Drawing.Image)
        Me.PR1_9.Name = "PR1_9"
        Me.PR1_9.Size = New System.Drawing.Size(253, 22)
        Me.PR1_9.Text = "บันทึกเงินชดเชย กรณีอายุงานไม่เกิน 5 ปี"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(250, 6)
        '
        'PR1_10
        '
        Me.PR1_10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR1_10_1, Me.ToolStripSeparator8, Me.PR1_10_2, Me.PR1_10_3, Me.PR1_10_4, Me.ToolStripSeparator9, Me.PR1_10_5})
        Me.PR1_10.Image = CType(resources.GetObject("PR1_10.Image"), System.Drawing.Image)
        Me.PR1_10.Name = "PR1_10"
        Me.PR1_10.Size = New System.Drawing.Size(253, 22)
        Me.PR1_10.Text = "สวัสดิการการกู้เงิน"
        Me.PR1_10.Visible = False
        '
        'PR1_10_1
        '
        Me.PR1_10_1.Image = CType(resources.GetObject("PR1_10_1.Image"), System.Drawing.Image)
        Me.PR1_10_1.Name = "PR1_10_1"
        Me.PR1_10_1.Size = New System.Drawing.Size(186, 22)
        Me.PR1_10_1.Text = "การตั้งค่าสวัสดิการเงินกู้"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(183, 6)
        '
        'PR1_10_2
        '
        Me.PR1_10_2.Image = CType(resources.GetObject("PR1_10_2.Image"), System.Drawing.Image)
        Me.PR1_10_2.Name = "PR1_10_2"
        Me.PR1_10_2.Size = New System.Drawing.Size(186, 22)
        Me.PR1_10_2.Text = "บันทึกสวัสดิการเงินกู้"
        '
        'PR1_10_3
        '
        Me.PR1_10_3.Image = CType(resources.GetObject("PR1_10_3.Image"), System.Drawing.Image)
        Me.PR1_10_3.Name = "PR1_10_3"
        Me.PR1_10_3.Size = New System.Drawing.Size(186, 22)
        Me.PR1_10_3.Text = "ตรวจสอบสถานะพนักงาน"
        '
        'PR1_10_4
        '
        Me.PR1_10_4.Image = CType(resources.GetObject("PR1_10_4.Image"), System.Drawing.Image)
        Me.PR1_10_4.Name = "PR1_10_4"
        Me.PR1_10_4.Size = New System.Drawing.Size(186, 22)
        Me.PR1_10_4.Text = "แจ้งเตือนพนักงานลาออก"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(183, 6)
        '
        'PR1_10_5
        '
        Me.PR1_10_5.Image = CType(resources.GetObject("PR1_10_5.Image"), System.Drawing.Image)
        Me.PR1_10_5.Name = "PR1_10_5"
        Me.PR1_10_5.Size = New System.Drawing.Size(186, 22)
        Me.PR1_10_5.Text = "โอนข้อมูลไปยังรายการหัก"
        '
        'PR1_11
        '
        Me.PR1_11.Image = CType(resources.GetObject("PR1_11.Image"), System.Drawing.Image)
        Me.PR1_11.Name = "PR1_11"
        Me.PR1_11.Size = New System.Drawing.Size(253, 22)
        Me.PR1_11.Text = "จบการทำงาน"
        '
        'PR2
        '
        Me.PR2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR2_1, Me.ToolStripSeparator10, Me.PR2_8, Me.PR2_2, Me.ToolStripSeparator11, Me.PR2_3, Me.PR2_4, Me.ToolStripSeparator12, Me.PR2_5, Me.ToolStripSeparator13, Me.PR2_6, Me.PR2_7})
        Me.PR2.Name = "PR2"
        Me.PR2.Size = New System.Drawing.Size(83, 20)
        Me.PR2.Text = "การประมวลผล"
        '
        'PR2_1
        '
        Me.PR2_1.Image = CType(resources.GetObject("PR2_1.Image"), System.Drawing.Image)
        Me.PR2_1.Name = "PR2_1"
        Me.PR2_1.Size = New System.Drawing.Size(330, 22)
        Me.PR2_1.Text = "ข้อมูลจากระบบเวลา "
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(327, 6)
        '
        'PR2_8
        '
        Me.PR2_8.Image = My.Resources.Resources._46
        Me.PR2_8.Name = "PR2_8"
        Me.PR2_8.Size = New System.Drawing.Size(330, 22)
        Me.PR2_8.Text = "ตรวจสอบเงินค้างชำระสำหรับพนักงานลาออกระหว่างงวด"
        Me.PR2_8.Visible = False
        '
        'PR2_2
        '
        Me.PR2_2.Image = CType(resources.GetObject("PR2_2.Image"), System.Drawing.Image)
        Me.PR2_2.Name = "PR2_2"
        Me.PR2_2.Size = New System.Drawing.Size(330, 22)
        Me.PR2_2.Text = "ประมวลผล"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(327, 6)
        '
        'PR2_3
        '
        Me.PR2_3.Image = CType(resources.GetObject("PR2_3.Image"), System.Drawing.Image)
        Me.PR2_3.Name = "PR2_3"
        Me.PR2_3.Size = New System.Drawing.Size(330, 22)
        Me.PR2_3.Text = "ตรวจสอบข้อมูลหลังการประมวลผล (แยกตามพนักงาน)"
        Me.PR2_3.Visible = False
        '
        'PR2_4
        '
        Me.PR2_4.Image = CType(resources.GetObject("PR2_4.Image"), System.Drawing.Image)
        Me.PR2_4.Name = "PR2_4"
        Me.PR2_4.Size = New System.Drawing.Size(330, 22)
        Me.PR2_4.Text = "ตรวจสอบข้อมูลหลังการประมวลผล (แยกตามปี/เดือน/งวด)"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(327, 6)
        '
        'PR2_5
        '
        Me.PR2_5.Image = CType(resources.GetObject("PR2_5.Image"), System.Drawing.Image)
        Me.PR2_5.Name = "PR2_5"
        Me.PR2_5.Size = New System.Drawing.Size(330, 22)
        Me.PR2_5.Text = "ยกเลิกการประมวลผล"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(327, 6)
        '
        'PR2_6
        '
        Me.PR2_6.Image = CType(resources.GetObject("PR2_6.Image"), System.Drawing.Image)
        Me.PR2_6.Name = "PR2_6"
        Me.PR2_6.Size = New System.Drawing.Size(330, 22)
        Me.PR2_6.Text = "ปิดสิ้นเดือน"
        '
        'PR2_7
        '
        Me.PR2_7.Image = CType(resources.GetObject("PR2_7.Image"), System.Drawing.Image)
        Me.PR2_7.Name = "PR2_7"
        Me.PR2_7.Size = New System.Drawing.Size(330, 22)
        Me.PR2_7.Text = "ปิดสิ้นปี"
        '
        'PR3
        '
        Me.PR3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_1, Me.PR3_2, Me.PR3_3, Me.ToolStripSeparator21, Me.PR3_4, Me.PR3_5, Me.PR3_6, Me.PR3_7, Me.PR3_8, Me.ToolStripSeparator23, Me.PR3_9, Me.PR3_10, Me.PR3_11, Me.PR3_12, Me.ToolStripSeparator27, Me.PR3_13, Me.PR3_14, Me.PR3_15, Me.PR3_16, Me.ToolStripSeparator28, Me.PR3_17, Me.PR3_18, Me.ToolStripSeparator29, Me.PR3_19, Me.PR3_20, Me.ToolStripSeparator14, Me.PR3_21})
        Me.PR3.Name = "PR3"
        Me.PR3.Size = New System.Drawing.Size(52, 20)
        Me.PR3.Text = "รายงาน"
        '
        'PR3_1
        '
        Me.PR3_1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_1_1, Me.PR3_1_2, Me.PR3_1_3})
        Me.PR3_1.Image = CType(resources.GetObject("PR3_1.Image"), System.Drawing.Image)
        Me.PR3_1.Name = "PR3_1"
        Me.PR3_1.Size = New System.Drawing.Size(263, 22)
        Me.PR3_1.Text = "รายงานบันทึกรายได้ / รายหัก "
        '
        'PR3_1_1
        '
        Me.PR3_1_1.Image = CType(resources.GetObject("PR3_1_1.Image"), System.Drawing.Image)
        Me.PR3_1_1.Name = "PR3_1_1"
        Me.PR3_1_1.Size = New System.Drawing.Size(311, 22)
        Me.PR3_1_1.Text = "รายงานรายได้ / รายหัก (ก่อนประมวลผล)"
        '
        'PR3_1_2
        '
        Me.PR3_1_2.Image = CType(resources.GetObject("PR3_1_2.Image"), System.Drawing.Image)
        Me.PR3_1_2.Name = "PR3_1_2"
        Me.PR3_1_2.Size = New System.Drawing.Size(311, 22)
        Me.PR3_1_2.Text = "รายงานรายได้ / รายหัก แต่ละรายการ (ก่อนประมวลผล)"
        Me.PR3_1_2.Visible = False
        '
        'PR3_1_3
        '
        Me.PR3_1_3.Image = CType(resources.GetObject("PR3_1_3.Image"), System.Drawing.Image)
        Me.PR3_1_3.Name = "PR3_1_3"
        Me.PR3_1_3.Size = New System.Drawing.Size(311, 22)
        Me.PR3_1_3.Text = "รายงานรายได้ / รายหักประจำ (ก่อนการประมวลผล)"
        Me.PR3_1_3.Visible = False
        '
        'PR3_2
        '
        Me.PR3_2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_2_1, Me.PR3_2_2, Me.PR3_2_3})
        Me.PR3_2.Image = CType(resources.GetObject("PR3_2.Image"), System.Drawing.Image)
        Me.PR3_2.Name = "PR3_2"
        Me.PR3_2.Size = New System.Drawing.Size(263, 22)
        Me.PR3_2.Text = "รายงานข้อมูลก่อนประมวลผล"
        '
        'PR3_2_1
        '
        Me.PR3_2_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_2_1.Name = "PR3_2_1"
        Me.PR3_2_1.Size = New System.Drawing.Size(298, 22)
        Me.PR3_2_1.Text = "รายงานตรวจสอบข้อมูลก่อนประมวลผล (1 บรรทัด)"
        '
        'PR3_2_2
        '
        Me.PR3_2_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_2_2.Name = "PR3_2_2"
        Me.PR3_2_2.Size = New System.Drawing.Size(298, 22)
        Me.PR3_2_2.Text = "รายงานตรวจสอบข้อมูลก่อนประมวลผล"
        Me.PR3_2_2.Visible = False
        '
        'PR3_2_3
        '
        Me.PR3_2_3.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_2_3.Name = "PR3_2_3"
        Me.PR3_2_3.Size = New System.Drawing.Size(298, 22)
        Me.PR3_2_3.Text = "รายงานตรวจสอบข้อมูลก่อนประมวลผล (จำนวนเงิน)"
        Me.PR3_2_3.Visible = False
        '
        'PR3_3
        '
        Me.PR3_3.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_3.Name = "PR3_3"
        Me.PR3_3.Size = New System.Drawing.Size(263, 22)
        Me.PR3_3.Text = "รายงานตรวจสอบข้อมูลเงินเดือน"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(260, 6)
        '
        'PR3_4
        '
        Me.PR3_4.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_4.Name = "PR3_4"
        Me.PR3_4.Size = New System.Drawing.Size(263, 22)
        Me.PR3_4.Text = "รายงานสลิปเงินเดือน"
        '
        'PR3_5
        '
        Me.PR3_5.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_5.Name = "PR3_5"
        Me.PR3_5.Size = New System.Drawing.Size(263, 22)
        Me.PR3_5.Text = "รายงานการจ่ายเงินเดือนสร้างเอง"
        '
        'PR3_6
        '
        Me.PR3_6.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_6.Name = "PR3_6"
        Me.PR3_6.Size = New System.Drawing.Size(263, 22)
        Me.PR3_6.Text = "รายงานสลิปเงินเดือนสร้างเองแบบใหม่"
        '
        'PR3_7
        '
        Me.PR3_7.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_7.Name = "PR3_7"
        Me.PR3_7.Size = New System.Drawing.Size(263, 22)
        Me.PR3_7.Text = "รายงานการจ่ายเงินสด"
        '
        'PR3_8
        '
        Me.PR3_8.Image = CType(resources.GetObject("PR3_8.Image"), System.Drawing.Image)
        Me.PR3_8.Name = "PR3_8"
        Me.PR3_8.Size = New System.Drawing.Size(263, 22)
        Me.PR3_8.Text = "รายงานแสดงการปรับเงินเดือน"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(260, 6)
        '
        'PR3_9
        '
        Me.PR3_9.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_9_1, Me.PR3_9_2})
        Me.PR3_9.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_9.Name = "PR3_9"
        Me.PR3_9.Size = New System.Drawing.Size(263, 22)
        Me.PR3_9.Text = "รายงานนำส่งธนาคาร"
        '
        'PR3_9_1
        '
        Me.PR3_9_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_9_1.Name = "PR3_9_1"
        Me.PR3_9_1.Size = New System.Drawing.Size(172, 22)
        Me.PR3_9_1.Text = "เอกสารนำส่งธนาคาร"
        '
        'PR3_9_2
        '
        Me.PR3_9_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_9_2.Name = "PR3_9_2"
        Me.PR3_9_2.Size = New System.Drawing.Size(172, 22)
        Me.PR3_9_2.Text = "แผ่นดิสก์นำส่งธนาคาร"
        '
        'PR3_10
        '
        Me.PR3_10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_10_1, Me.PR3_10_2})
        Me.PR3_10.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_10.Name = "PR3_10"
        Me.PR3_10.Size = New System.Drawing.Size(263, 22)
        Me.PR3_10.Text = "รายงานนำส่งประกันสังคม"
        '
        'PR3_10_1
        '
        Me.PR3_10_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_10_1.Name = "PR3_10_1"
        Me.PR3_10_1.Size = New System.Drawing.Size(336, 22)
        Me.PR3_10_1.Text = "รายงานนำส่งประกันสังคม สปส.1-10"
        '
        'PR3_10_2
        '
        Me.PR3_10_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_10_2.Name = "PR3_10_2"
        Me.PR3_10_2.Size = New System.Drawing.Size(336, 22)
        Me.PR3_10_2.Text = "รายงานนำส่งประกันสังคม สปส.1-10 (แผ่นดิสก์ / Internet)"
        '
        'PR3_11
        '
        Me.PR3_11.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_11_1, Me.PR3_11_2, Me.PR3_11_3, Me.PR3_11_4, Me.PR3_11_5, Me.PR3_11_6})
        Me.PR3_11.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_11.Name = "PR3_11"
        Me.PR3_11.Size = New System.Drawing.Size(263, 22)
        Me.PR3_11.Text = "รายงานส่งสรรพากร"
        '
        'PR3_11_1
        '
        Me.PR3_11_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_11_1.Name = "PR3_11_1"
        Me.PR3_11_1.Size = New System.Drawing.Size(274, 22)
        Me.PR3_11_1.Text = "รายงานนำส่ง ภงด. 1"
        '
        'PR3_11_2
        '
        Me.PR3_11_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_11_2.Name = "PR3_11_2"
        Me.PR3_11_2.Size = New System.Drawing.Size(274, 22)
        Me.PR3_11_2.Text = "รายงานนำส่ง ภงด. 1 (ยื่นเพิ่มเติม)"
        '
        'PR3_11_3
        '
        Me.PR3_11_3.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_11_3.Name = "PR3_11_3"
        Me.PR3_11_3.Size = New System.Drawing.Size(274, 22)
        Me.PR3_11_3.Text = "รายงานนำส่ง ภงด. 1 (แผ่นดิสก์ / Internet)"
        '
        'PR3_11_4
        '
        Me.PR3_11_4.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_11_4.Name = "PR3_11_4"
        Me.PR3_11_4.Size = New System.Drawing.Size(274, 22)
        Me.PR3_11_4.Text = "แบบแจ้งข้อความเกี่ยวกับเงินได้ของคนต่างด้าว"
        '
        'PR3_11_5
        '
        Me.PR3_11_5.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_11_5.Name = "PR3_11_5"
        Me.PR3_11_5.Size = New System.Drawing.Size(274, 22)
        Me.PR3_11_5.Text = "รายงานนำส่ง ภงด. 3"
        '
        'PR3_11_6
        '
        Me.PR3_11_6.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_11_6.Name = "PR3_11_6"
        Me.PR3_11_6.Size = New System.Drawing.Size(274, 22)
        Me.PR3_11_6.Text = "รายงานนำส่ง ภงด. 3 (แผ่นดิสก์)"
        '
        'PR3_12
        '
        Me.PR3_12.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_12_1, Me.PR3_12_2, Me.PR3_12_3})
        Me.PR3_12.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12.Name = "PR3_12"
        Me.PR3_12.Size = New System.Drawing.Size(263, 22)
        Me.PR3_12.Text = "รายงานนำส่งกองทุนสำรองเลี้ยงชีพ"
        '
        'PR3_12_1
        '
        Me.PR3_12_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_1.Name = "PR3_12_1"
        Me.PR3_12_1.Size = New System.Drawing.Size(275, 22)
        Me.PR3_12_1.Text = "รายงานนำส่งกองทุนสำรองเลี้ยงชีพ"
        '
        'PR3_12_2
        '
        Me.PR3_12_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_2.Name = "PR3_12_2"
        Me.PR3_12_2.Size = New System.Drawing.Size(275, 22)
        Me.PR3_12_2.Text = "รายงานรายละเอียดกองทุนสำรองเลี้ยงชีพ "
        '
        'PR3_12_3
        '
        Me.PR3_12_3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_12_3_1, Me.PR3_12_3_2, Me.PR3_12_3_3, Me.PR3_12_3_4, Me.PR3_12_3_5, Me.PR3_12_3_6, Me.PR3_12_3_7, Me.PR3_12_3_8, Me.PR3_12_3_9, Me.PR3_12_3_10, Me.PR3_12_3_11, Me.PR3_12_3_12, Me.PR3_12_3_13, Me.PR3_12_3_14, Me.PR3_12_3_15, Me.PR3_12_3_16, Me.PR3_12_3_17, Me.PR3_12_3_18})
        Me.PR3_12_3.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3.Name = "PR3_12_3"
        Me.PR3_12_3.Size = New System.Drawing.Size(275, 22)
        Me.PR3_12_3.Text = "รายงานนำส่งกองทุนสำรองเลี้ยงชีพ (แผ่นดิสก์)"
        '
        'PR3_12_3_1
        '
        Me.PR3_12_3_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_1.Name = "PR3_12_3_1"
        Me.PR3_12_3_1.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_1.Text = "Renvenex"
        '
        'PR3_12_3_2
        '
        Me.PR3_12_3_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_2.Name = "PR3_12_3_2"
        Me.PR3_12_3_2.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_2.Text = "ธนาคารเอเชีย"
        '
        'PR3_12_3_3
        '
        Me.PR3_12_3_3.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_3.Name = "PR3_12_3_3"
        Me.PR3_12_3_3.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_3.Text = "AIA"
        '
        'PR3_12_3_4
        '
        Me.PR3_12_3_4.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_4.Name = "PR3_12_3_4"
        Me.PR3_12_3_4.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_4.Text = "MFC"
        '
        'PR3_12_3_5
        '
        Me.PR3_12_3_5.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_5.Name = "PR3_12_3_5"
        Me.PR3_12_3_5.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_5.Text = "MFC(แบบใหม่)"
        '
        'PR3_12_3_6
        '
        Me.PR3_12_3_6.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_6.Name = "PR3_12_3_6"
        Me.PR3_12_3_6.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_6.Text = "ธนาคารกรุงศรีอยุธยา"
        '
        'PR3_12_3_7
        '
        Me.PR3_12_3_7.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_7.Name = "PR3_12_3_7"
        Me.PR3_12_3_7.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_7.Text = "ธนาคารกรุงเทพ"
        '
        'PR3_12_3_8
        '
        Me.PR3_12_3_8.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_8.Name = "PR3_12_3_8"
        Me.PR3_12_3_8.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_8.Text = "ธนาคารทหารไทย"
        '
        'PR3_12_3_9
        '
        Me.PR3_12_3_9.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_9.Name = "PR3_12_3_9"
        Me.PR3_12_3_9.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_9.Text = "ธนาคารทหารไทย(แบบใหม่)"
        '
        'PR3_12_3_10
        '
        Me.PR3_12_3_10.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_10.Name = "PR3_12_3_10"
        Me.PR3_12_3_10.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_10.Text = "ธนาคารไทยพาณิชย์"
        '
        'PR3_12_3_11
        '
        Me.PR3_12_3_11.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_11.Name = "PR3_12_3_11"
        Me.PR3_12_3_11.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_11.Text = "ไทยประกันภัย"
        '
        'PR3_12_3_12
        '
        Me.PR3_12_3_12.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_12.Name = "PR3_12_3_12"
        Me.PR3_12_3_12.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_12.Text = "บลจ. ING"
        '
        'PR3_12_3_13
        '
        Me.PR3_12_3_13.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_13.Name = "PR3_12_3_13"
        Me.PR3_12_3_13.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_13.Text = "ศูนย์รับฝากหลักทรัพย์"
        '
        'PR3_12_3_14
        '
        Me.PR3_12_3_14.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_14.Name = "PR3_12_3_14"
        Me.PR3_12_3_14.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_14.Text = "บลจ.ธนชาต"
        '
        'PR3_12_3_15
        '
        Me.PR3_12_3_15.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_15.Name = "PR3_12_3_15"
        Me.PR3_12_3_15.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_15.Text = "ธนาคารกสิกรไทย(TFB)"
        '
        'PR3_12_3_16
        '
        Me.PR3_12_3_16.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_16.Name = "PR3_12_3_16"
        Me.PR3_12_3_16.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_16.Text = "ธนาคาร CIMB THAI"
        '
        'PR3_12_3_17
        '
        Me.PR3_12_3_17.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_17.Name = "PR3_12_3_17"
        Me.PR3_12_3_17.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_17.Text = "Finansa"
        '
        'PR3_12_3_18
        '
        Me.PR3_12_3_18.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_12_3_18.Name = "PR3_12_3_18"
        Me.PR3_12_3_18.Size = New System.Drawing.Size(194, 22)
        Me.PR3_12_3_18.Text = "UOB"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(260, 6)
        '
        'PR3_13
        '
        Me.PR3_13.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_13_1, Me.PR3_13_2, Me.PR3_13_3, Me.PR3_13_4, Me.PR3_13_5, Me.PR3_13_6, Me.PR3_13_7})
        Me.PR3_13.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_13.Name = "PR3_13"
        Me.PR3_13.Size = New System.Drawing.Size(263, 22)
        Me.PR3_13.Text = "รายงานสรรพากร(สิ้นปี)"
        '
        'PR3_13_1
        '
        Me.PR3_13_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_13_1.Name = "PR3_13_1"
        Me.PR3_13_1.Size = New System.Drawing.Size(280, 22)
        Me.PR3_13_1.Text = "รายงานนำส่งภงด. 1ก"
        '
        'PR3_13_2
        '
        Me.PR3_13_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_13_2.Name = "PR3_13_2"
        Me.PR3_13_2.Size = New System.Drawing.Size(280, 22)
        Me.PR3_13_2.Text = "รายงานนำส่ง ภงด. 1ก. (แผ่นดิสก์ / Internet) "
        '
        'PR3_13_3
        '
        Me.PR3_13_3.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_13_3.Name = "PR3_13_3"
        Me.PR3_13_3.Size = New System.Drawing.Size(280, 22)
        Me.PR3_13_3.Text = "รายงานนำส่งภงด. 3ก."
        '
        'PR3_13_4
        '
        Me.PR3_13_4.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_13_4.Name = "PR3_13_4"
        Me.PR3_13_4.Size = New System.Drawing.Size(280, 22)
        Me.PR3_13_4.Text = "รายงาน 50 ทวิ"
        '
        'PR3_13_5
        '
        Me.PR3_13_5.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_13_5.Name = "PR3_13_5"
        Me.PR3_13_5.Size = New System.Drawing.Size(280, 22)
        Me.PR3_13_5.Text = "รายงาน 50 ทวิ (พนักงานภงด.3)"
        '
        'PR3_13_6
        '
        Me.PR3_13_6.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_13_6.Name = "PR3_13_6"
        Me.PR3_13_6.Size = New System.Drawing.Size(280, 22)
        Me.PR3_13_6.Text = "รายงานนำส่งภงด. 91"
        '
        'PR3_13_7
        '
        Me.PR3_13_7.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_13_7.Name = "PR3_13_7"
        Me.PR3_13_7.Size = New System.Drawing.Size(280, 22)
        Me.PR3_13_7.Text = "รายงานนำส่งภงด. 91 (Disk)"
        '
        'PR3_14
        '
        Me.PR3_14.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_14_1, Me.PR3_14_2})
        Me.PR3_14.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_14.Name = "PR3_14"
        Me.PR3_14.Size = New System.Drawing.Size(263, 22)
        Me.PR3_14.Text = "รายงานกองทุนสำรองเลี้ยงชีพ(สะสม)"
        '
        'PR3_14_1
        '
        Me.PR3_14_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_14_1.Name = "PR3_14_1"
        Me.PR3_14_1.Size = New System.Drawing.Size(263, 22)
        Me.PR3_14_1.Text = "รายงานประวัติการจ่ายกองทุนสำรองเลี้ยงชีพ"
        '
        'PR3_14_2
        '
        Me.PR3_14_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_14_2.Name = "PR3_14_2"
        Me.PR3_14_2.Size = New System.Drawing.Size(263, 22)
        Me.PR3_14_2.Text = "รายงานกองทุนสำรองเลี้ยงชีพสะสม"
        '
        'PR3_15
        '
        Me.PR3_15.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_15_1, Me.PR3_15_2})
        Me.PR3_15.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_15.Name = "PR3_15"
        Me.PR3_15.Size = New System.Drawing.Size(263, 22)
        Me.PR3_15.Text = "หนังสือรับรองหักเงินสมทบ"
        '
        'PR3_15_1
        '
        Me.PR3_15_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_15_1.Name = "PR3_15_1"
        Me.PR3_15_1.Size = New System.Drawing.Size(322, 22)
        Me.PR3_15_1.Text = "รายงานหนังสือรับรองหักเงินสมทบ"
        '
        'PR3_15_2
        '
        Me.PR3_15_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_15_2.Name = "PR3_15_2"
        Me.PR3_15_2.Size = New System.Drawing.Size(322, 22)
        Me.PR3_15_2.Text = "รายงานหนังสือรับรองหักเงินสมทบ(แบบแสดงรายละเอียด)"
        '
        'PR3_16
        '
        Me.PR3_16.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_16_1, Me.PR3_16_2})
        Me.PR3_16.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_16.Name = "PR3_16"
        Me.PR3_16.Size = New System.Drawing.Size(263, 22)
        Me.PR3_16.Text = "รายงานกองทุนเงินทดแทน"
        '
        'PR3_16_1
        '
        Me.PR3_16_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_16_1.Name = "PR3_16_1"
        Me.PR3_16_1.Size = New System.Drawing.Size(352, 22)
        Me.PR3_16_1.Text = "รายงานกองทุนเงินทดแทน (กท.20)"
        '
        'PR3_16_2
        '
        Me.PR3_16_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_16_2.Name = "PR3_16_2"
        Me.PR3_16_2.Size = New System.Drawing.Size(352, 22)
        Me.PR3_16_2.Text = "แบบคำนวณค่าจ้างเพื่อประกอบรายงานค่าจ้างตามแบบ กท.20 ก"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(260, 6)
        '
        'PR3_17
        '
        Me.PR3_17.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_17.Name = "PR3_17"
        Me.PR3_17.Size = New System.Drawing.Size(263, 22)
        Me.PR3_17.Text = "รายงานการจ่ายเงินเดือนสร้างเอง (สรุปสิ้นปี)"
        '
        'PR3_18
        '
        Me.PR3_18.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_18.Name = "PR3_18"
        Me.PR3_18.Size = New System.Drawing.Size(263, 22)
        Me.PR3_18.Text = "รายงานใบแสดงวิธีคิดภาษี"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(260, 6)
        '
        'PR3_19
        '
        Me.PR3_19.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_19_1, Me.PR3_19_2, Me.PR3_19_3})
        Me.PR3_19.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_19.Name = "PR3_19"
        Me.PR3_19.Size = New System.Drawing.Size(263, 22)
        Me.PR3_19.Text = "รายงานประวัติพนักงาน"
        '
        'PR3_19_1
        '
        Me.PR3_19_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_19_1.Name = "PR3_19_1"
        Me.PR3_19_1.Size = New System.Drawing.Size(221, 22)
        Me.PR3_19_1.Text = "รายงานประวัติพนักงาน"
        '
        'PR3_19_2
        '
        Me.PR3_19_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_19_2.Name = "PR3_19_2"
        Me.PR3_19_2.Size = New System.Drawing.Size(221, 22)
        Me.PR3_19_2.Text = "รายงานประวัติพนักงานทั่วไป"
        '
        'PR3_19_3
        '
        Me.PR3_19_3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_19_3_1, Me.PR3_19_3_2})
        Me.PR3_19_3.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_19_3.Name = "PR3_19_3"
        Me.PR3_19_3.Size = New System.Drawing.Size(221, 22)
        Me.PR3_19_3.Text = "รายงานแสดงค่าลดหย่อนพนักงาน"
        '
        'PR3_19_3_1
        '
        Me.PR3_19_3_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_19_3_1.Name = "PR3_19_3_1"
        Me.PR3_19_3_1.Size = New System.Drawing.Size(263, 22)
        Me.PR3_19_3_1.Text = "แบบแจ้งรายการเพื่อหักค่าลดหย่อน (ฟอร์ม)"
        '
        'PR3_19_3_2
        '
        Me.PR3_19_3_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_19_3_2.Name = "PR3_19_3_2"
        Me.PR3_19_3_2.Size = New System.Drawing.Size(263, 22)
        Me.PR3_19_3_2.Text = "แบบแจ้งรายการเพื่อหักค่าลดหย่อน (ข้อมูล)"
        '
        'PR3_20
        '
        Me.PR3_20.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_20_1, Me.PR3_20_2})
        Me.PR3_20.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_20.Name = "PR3_20"
        Me.PR3_20.Size = New System.Drawing.Size(263, 22)
        Me.PR3_20.Text = "รายงานการตั้งค่า"
        '
        'PR3_20_1
        '
        Me.PR3_20_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_20_1.Name = "PR3_20_1"
        Me.PR3_20_1.Size = New System.Drawing.Size(241, 22)
        Me.PR3_20_1.Text = "รายงานการตั้งค่ารายการได้ รายการหัก"
        '
        'PR3_20_2
        '
        Me.PR3_20_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_20_2.Name = "PR3_20_2"
        Me.PR3_20_2.Size = New System.Drawing.Size(241, 22)
        Me.PR3_20_2.Text = "รายงานการตั้งงวดการประมวลผล"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(260, 6)
        Me.ToolStripSeparator14.Visible = False
        '
        'PR3_21
        '
        Me.PR3_21.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR3_21_1, Me.PR3_21_2, Me.PR3_21_3, Me.PR3_21_4, Me.PR3_21_5, Me.PR3_21_6})
        Me.PR3_21.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_21.Name = "PR3_21"
        Me.PR3_21.Size = New System.Drawing.Size(263, 22)
        Me.PR3_21.Text = "Reconciliation Report"
        Me.PR3_21.Visible = False
        '
        'PR3_21_1
        '
        Me.PR3_21_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_21_1.Name = "PR3_21_1"
        Me.PR3_21_1.Size = New System.Drawing.Size(329, 22)
        Me.PR3_21_1.Text = "Resignation and Leave Detail / No SS Income"
        '
        'PR3_21_2
        '
        Me.PR3_21_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_21_2.Name = "PR3_21_2"
        Me.PR3_21_2.Size = New System.Drawing.Size(329, 22)
        Me.PR3_21_2.Text = "Tax Allowance Reconciliation"
        '
        'PR3_21_3
        '
        Me.PR3_21_3.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_21_3.Name = "PR3_21_3"
        Me.PR3_21_3.Size = New System.Drawing.Size(329, 22)
        Me.PR3_21_3.Text = "Bank Reconciliation"
        '
        'PR3_21_4
        '
        Me.PR3_21_4.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_21_4.Name = "PR3_21_4"
        Me.PR3_21_4.Size = New System.Drawing.Size(329, 22)
        Me.PR3_21_4.Text = "Zero/Negative Net Pay Reconciliation"
        '
        'PR3_21_5
        '
        Me.PR3_21_5.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_21_5.Name = "PR3_21_5"
        Me.PR3_21_5.Size = New System.Drawing.Size(329, 22)
        Me.PR3_21_5.Text = "Payroll Reconciliation Report Fix and Non Fix"
        '
        'PR3_21_6
        '
        Me.PR3_21_6.Image = My.Resources.Resources._1352949949_Report
        Me.PR3_21_6.Name = "PR3_21_6"
        Me.PR3_21_6.Size = New System.Drawing.Size(329, 22)
        Me.PR3_21_6.Text = "Provident Fund Rate and SSF Rate Reconciliation"
        '
        'PR4
        '
        Me.PR4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR4_3, Me.ToolStripSeparator15, Me.PR4_4, Me.PR4_5, Me.ToolStripSeparator16, Me.PR4_6, Me.ToolStripSeparator17, Me.PR4_7, Me.PR4_9, Me.PR4_8})
        Me.PR4.Name = "PR4"
        Me.PR4.Size = New System.Drawing.Size(58, 20)
        Me.PR4.Text = "เครื่องมือ"
        '
        'PR4_3
        '
        Me.PR4_3.Image = CType(resources.GetObject("PR4_3.Image"), System.Drawing.Image)
        Me.PR4_3.Name = "PR4_3"
        Me.PR4_3.Size = New System.Drawing.Size(183, 22)
        Me.PR4_3.Text = "ส่งออกข้อมูล Excel"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(180, 6)
        '
        'PR4_4
        '
        Me.PR4_4.Image = CType(resources.GetObject("PR4_4.Image"), System.Drawing.Image)
        Me.PR4_4.Name = "PR4_4"
        Me.PR4_4.Size = New System.Drawing.Size(183, 22)
        Me.PR4_4.Text = "ยืนยันการปรับปรุงข้อมูล"
        '
        'PR4_5
        '
        Me.PR4_5.Image = CType(resources.GetObject("PR4_5.Image"), System.Drawing.Image)
        Me.PR4_5.Name = "PR4_5"
        Me.PR4_5.Size = New System.Drawing.Size(183, 22)
        Me.PR4_5.Text = "เปลี่ยนรหัสผ่าน"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(180, 6)
        '
        'PR4_6
        '
        Me.PR4_6.Image = CType(resources.GetObject("PR4_6.Image"), System.Drawing.Image)
        Me.PR4_6.Name = "PR4_6"
        Me.PR4_6.Size = New System.Drawing.Size(183, 22)
        Me.PR4_6.Text = "Encrypt Salary"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(180, 6)
        '
        'PR4_7
        '
        Me.PR4_7.Image = CType(resources.GetObject("PR4_7.Image"), System.Drawing.Image)
        Me.PR4_7.Name = "PR4_7"
        Me.PR4_7.Size = New System.Drawing.Size(183, 22)
        Me.PR4_7.Text = "ตรวจสอบการใช้งานระบบ"
        '
        'PR4_9
        '
        Me.PR4_9.Image = CType(resources.GetObject("PR4_9.Image"), System.Drawing.Image)
        Me.PR4_9.Name = "PR4_9"
        Me.PR4_9.Size = New System.Drawing.Size(183, 22)
        Me.PR4_9.Text = "โอนข้อมูล WebSlip"
        Me.PR4_9.Visible = False
        '
        'PR4_8
        '
        Me.PR4_8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR4_8_1, Me.PR4_8_2})
        Me.PR4_8.Image = My.Resources.Resources._1352949949_Report
        Me.PR4_8.Name = "PR4_8"
        Me.PR4_8.Size = New System.Drawing.Size(183, 22)
        Me.PR4_8.Text = "ตั้งค่ารายงาน"
        Me.PR4_8.Visible = False
        '
        'PR4_8_1
        '
        Me.PR4_8_1.Image = My.Resources.Resources._1352949949_Report
        Me.PR4_8_1.Name = "PR4_8_1"
        Me.PR4_8_1.Size = New System.Drawing.Size(203, 22)
        Me.PR4_8_1.Text = "ตั้งค่ารายงานการจ่ายเงินเดือน"
        '
        'PR4_8_2
        '
        Me.PR4_8_2.Image = My.Resources.Resources._1352949949_Report
        Me.PR4_8_2.Name = "PR4_8_2"
        Me.PR4_8_2.Size = New System.Drawing.Size(203, 22)
        Me.PR4_8_2.Text = "ตั้งค่ารายงานสลิปเงินเดือน"
        '
        'PR5
        '
        Me.PR5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR5_1, Me.ToolStripSeparator20, Me.PR5_2, Me.PR5_3, Me.PR5_4, Me.PR5_5, Me.ToolStripSeparator18, Me.PR5_6, Me.PR5_7, Me.PR5_8, Me.ToolStripSeparator19, Me.PR5_9, Me.TestToolStripMenuItem})
        Me.PR5.Name = "PR5"
        Me.PR5.Size = New System.Drawing.Size(74, 20)
        Me.PR5.Text = "การติดตั้งค่า"
        '
        'PR5_1
        '
        Me.PR5_1.Image = CType(resources.GetObject("PR5_1.Image"), System.Drawing.Image)
        Me.PR5_1.Name = "PR5_1"
        Me.PR5_1.Size = New System.Drawing.Size(246, 22)
        Me.PR5_1.Text = "ตั้งค่าบริษัท"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(243, 6)
        '
        'PR5_2
        '
        Me.PR5_2.Image = CType(resources.GetObject("PR5_2.Image"), System.Drawing.Image)
        Me.PR5_2.Name = "PR5_2"
        Me.PR5_2.Size = New System.Drawing.Size(246, 22)
        Me.PR5_2.Text = "บันทึกรายได้สะสมเดิม"
        '
        'PR5_3
        '
        Me.PR5_3.Image = CType(resources.GetObject("PR5_3.Image"), System.Drawing.Image)
        Me.PR5_3.Name = "PR5_3"
        Me.PR5_3.Size = New System.Drawing.Size(246, 22)
        Me.PR5_3.Text = "บันทึกกองทุนสำรองเลี้ยงชีพ(ยอดสะสม)"
        '
        'PR5_4
        '
        Me.PR5_4.Image = CType(resources.GetObject("PR5_4.Image"), System.Drawing.Image)
        Me.PR5_4.Name = "PR5_4"
        Me.PR5_4.Size = New System.Drawing.Size(246, 22)
        Me.PR5_4.Text = "Import รายได้สะสมเดิม"
        '
        'PR5_5
        '
        Me.PR5_5.Image = CType(resources.GetObject("PR5_5.Image"), System.Drawing.Image)
        Me.PR5_5.Name = "PR5_5"
        Me.PR5_5.Size = New System.Drawing.Size(246, 22)
        Me.PR5_5.Text = "Import ข้อมูลหลังประมวลผล"
        Me.PR5_5.Visible = False
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(243, 6)
        '
        'PR5_6
        '
        Me.PR5_6.Image = CType(resources.GetObject("PR5_6.Image"), System.Drawing.Image)
        Me.PR5_6.Name = "PR5_6"
        Me.PR5_6.Size = New System.Drawing.Size(246, 22)
        Me.PR5_6.Text = "Import ข้อมูลระบบเงินเดือน"
        Me.PR5_6.Visible = False
        '
        'PR5_7
        '
        Me.PR5_7.Image = CType(resources.GetObject("PR5_7.Image"), System.Drawing.Image)
        Me.PR5_7.Name = "PR5_7"
        Me.PR5_7.Size = New System.Drawing.Size(246, 22)
        Me.PR5_7.Text = "ตั้งค่าข้อมูลแต่ละคน"
        '
        'PR5_8
        '
        Me.PR5_8.Image = CType(resources.GetObject("PR5_8.Image"), System.Drawing.Image)
        Me.PR5_8.Name = "PR5_8"
        Me.PR5_8.Size = New System.Drawing.Size(246, 22)
        Me.PR5_8.Text = "การตั้งค่าอัตราค่าธรรมเนียมธนาคาร"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(243, 6)
        '
        'PR5_9
        '
        Me.PR5_9.Image = CType(resources.GetObject("PR5_9.Image"), System.Drawing.Image)
        Me.PR5_9.Name = "PR5_9"
        Me.PR5_9.Size = New System.Drawing.Size(246, 22)
        Me.PR5_9.Text = "เกี่ยวกับโปรแกรม"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.TestToolStripMenuItem.Text = "test"
        Me.TestToolStripMenuItem.Visible = False
        '
        'AppearanceControl1
        '
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intBackground = -16273
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intBorderHighlight = -13410648
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intGradientBegin = -8294
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intGradientEnd = -22964
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intGradientMiddle = -15500
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intHighlight = -3878683
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intPressedBackground = -98242
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.CheckedAppearance.intSelectedBackground = -98242
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.Border = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intBorder = -16777088
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intBorderHighlight = -13410648
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intGradientBegin = -98242
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intGradientEnd = -8294
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intGradientMiddle = -20115
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.PressedAppearance.intHighlight = -6771246
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.Border = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.BorderHighlight = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intBorder = -16777088
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intBorderHighlight = -16777088
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intGradientBegin = -34
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intGradientEnd = -13432
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intGradientMiddle = -7764
        Me.AppearanceControl1.CustomAppearance.ButtonAppearance.SelectedAppearance.intHighlight = -3878683
        Me.AppearanceControl1.CustomAppearance.GripAppearance.intDark = -14204554
        Me.AppearanceControl1.CustomAppearance.GripAppearance.intLight = -1
        Me.AppearanceControl1.CustomAppearance.GripAppearance.Light = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.GradientBegin = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.GradientEnd = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.GradientMiddle = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.intGradientBegin = -1
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.intGradientEnd = -1
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Normal.intGradientMiddle = -6632142
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Revealed.intGradientBegin = -3416586
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Revealed.intGradientEnd = -9266217
        Me.AppearanceControl1.CustomAppearance.ImageMarginAppearance.Revealed.intGradientMiddle = -6175239
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.Border = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(50, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intBorder = -6632142
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intPressedGradientBegin = -6632142
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intPressedGradientEnd = -6632142
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intPressedGradientMiddle = -1
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intSelected = -6632142
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intSelectedGradientBegin = -7278960
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.intSelectedGradientEnd = 16777215
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.PressedGradientBegin = System.Drawing.Color.YellowGreen
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.PressedGradientEnd = System.Drawing.Color.YellowGreen
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.PressedGradientMiddle = System.Drawing.Color.White
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.Selected = System.Drawing.Color.YellowGreen
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.SelectedGradientBegin = System.Drawing.Color.LightGreen
        Me.AppearanceControl1.CustomAppearance.MenuItemAppearance.SelectedGradientEnd = System.Drawing.Color.Transparent
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.Border = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.GradientBegin = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.GradientEnd = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(113, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.intBorder = -1
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.intGradientBegin = -1
        Me.AppearanceControl1.CustomAppearance.MenuStripAppearance.intGradientEnd = -12799119
        Me.AppearanceControl1.CustomAppearance.OverflowButtonAppearance.intGradientBegin = -8408582
        Me.AppearanceControl1.CustomAppearance.OverflowButtonAppearance.intGradientEnd = -16763503
        Me.AppearanceControl1.CustomAppearance.OverflowButtonAppearance.intGradientMiddle = -11370544
        Me.AppearanceControl1.CustomAppearance.RaftingContainerAppearance.intGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.RaftingContainerAppearance.intGradientEnd = -3876102
        Me.AppearanceControl1.CustomAppearance.SeparatorAppearance.intDark = -9794357
        Me.AppearanceControl1.CustomAppearance.SeparatorAppearance.intLight = -919041
        Me.AppearanceControl1.CustomAppearance.StatusStripAppearance.intGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.StatusStripAppearance.intGradientEnd = -3876102
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.DropDownBackground = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intBorder = -12885604
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intContentPanelGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intContentPanelGradientEnd = -3876102
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intDropDownBackground = -983056
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intGradientBegin = -1839105
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intGradientEnd = -8674080
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intGradientMiddle = -3415556
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intPanelGradientBegin = -6373643
        Me.AppearanceControl1.CustomAppearance.ToolStripAppearance.intPanelGradientEnd = -3876102
        Me.AppearanceControl1.Preset = TigerMenu.AppearanceControl.enumPresetStyles.Office_2k7
        Me.AppearanceControl1.Renderer.RoundedEdges = True
        '
        'CustomizableMenuStrip1
        '
        Me.CustomizableMenuStrip1.Appearance = Me.AppearanceControl1
        Me.CustomizableMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PR1, Me.PR2, Me.PR3, Me.PR4, Me.PR5})
        Me.CustomizableMenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.CustomizableMenuStrip1.Name = "CustomizableMenuStrip1"
        Me.CustomizableMenuStrip1.Size = New System.Drawing.Size(799, 24)
        Me.CustomizableMenuStrip1.TabIndex = 3
        Me.CustomizableMenuStrip1.Text = "CustomizableMenuStrip1"
        '
        'ขอมลการทำงานToolStripMenuItem
        '
        Me.ขอมลการทำงานToolStripMenuItem.Name = "ขอมลการทำงานToolStripMenuItem"
        Me.ขอมลการทำงานToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'ขอมลทะเบยนประวตToolStripMenuItem
        '
        Me.ขอมลทะเบยนประวตToolStripMenuItem.Name = "ขอมลทะเบยนประวตToolStripMenuItem"
        Me.ขอมลทะเบยนประวตToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'ขอมลทะเบยนประวตพนกงานลาออกToolStripMenuItem
        '
        Me.ขอมลทะเบยนประวตพนกงานลาออกToolStripMenuItem.Name = "ขอมลทะเบยนประวตพนกงานลาออกToolStripMenuItem"
        Me.ขอมลทะเบยนประวตพนกงานลาออกToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'ตรวจสอบเลขทบญชToolStripMenuItem
        '
        Me.ตรวจสอบเลขทบญชToolStripMenuItem.Name = "ตรวจสอบเลขทบญชToolStripMenuItem"
        Me.ตรวจสอบเลขทบญชToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'frmMainETelbeLio
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(799, 536)
        Me.Controls.Add(Me.CustomizableMenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "frmMainETelbeLio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ระบบเงินเดือน / สวัสดิการ"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.CustomizableMenuStrip1.ResumeLayout(False)
        Me.CustomizableMenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
