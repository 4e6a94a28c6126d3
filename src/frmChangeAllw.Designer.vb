<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeAllw
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ButtonBarGroup1 As Janus.Windows.ButtonBar.ButtonBarGroup
        Dim ButtonBarItem1 As Janus.Windows.ButtonBar.ButtonBarItem
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangeAllw))
        ButtonBarGroup1 = New Janus.Windows.ButtonBar.ButtonBarGroup
        ButtonBarItem1 = New Janus.Windows.ButtonBar.ButtonBarItem
        GridEXLayout2 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout3 = New Janus.Windows.GridEX.GridEXLayout
        Me.ButtonBarContainerControl1 = New Janus.Windows.ButtonBar.ButtonBarContainerControl
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.img = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgView = New System.Windows.Forms.ImageList(Me.components)
        Me.tlbMenubar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.ButtonBar1 = New Janus.Windows.ButtonBar.ButtonBar
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkPO5 = New System.Windows.Forms.CheckBox
        Me.chkPO4 = New System.Windows.Forms.CheckBox
        Me.chkPO3 = New System.Windows.Forms.CheckBox
        Me.ChkPO2 = New System.Windows.Forms.CheckBox
        Me.chkPO1 = New System.Windows.Forms.CheckBox
        Me.txtAllwOld = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ccbEDOld = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label13 = New System.Windows.Forms.Label
        Me.ccbSDOld = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtOldSalary = New System.Windows.Forms.TextBox
        Me.txtSDOld = New System.Windows.Forms.TextBox
        Me.txtEDOld = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbDetailName = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkP5 = New System.Windows.Forms.CheckBox
        Me.chkP4 = New System.Windows.Forms.CheckBox
        Me.chkP3 = New System.Windows.Forms.CheckBox
        Me.chkP2 = New System.Windows.Forms.CheckBox
        Me.chkP1 = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtAllwNew = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.ccbSDNew = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDetail = New System.Windows.Forms.TextBox
        Me.lblPersonData = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ccbSaveDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.txtPersonCode = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtHistoryAllwID = New System.Windows.Forms.TextBox
        Me.txtPersonID = New System.Windows.Forms.TextBox
        Me.ccbEDNew = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.ButtonBarContainerControl1.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonBar1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonBarContainerControl1
        '
        Me.ButtonBarContainerControl1.Controls.Add(Me.GridEX2)
        Me.ButtonBarContainerControl1.Location = New System.Drawing.Point(2, 24)
        Me.ButtonBarContainerControl1.Name = "ButtonBarContainerControl1"
        Me.ButtonBarContainerControl1.Size = New System.Drawing.Size(146, 426)
        Me.ButtonBarContainerControl1.TabIndex = 2
        '
        'GridEX2
        '
        Me.GridEX2.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX2.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX2.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX2.BorderStyle = Janus.Windows.GridEX.BorderStyle.Flat
        Me.GridEX2.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX2.ContextMenu = Me.ContextMenu1
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout1
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.ExternalImageList = Me.img
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GridLines = Janus.Windows.GridEX.GridLines.Both
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.GroupMode = Janus.Windows.GridEX.GroupMode.Collapsed
        Me.GridEX2.Location = New System.Drawing.Point(13, 68)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.RecordNavigator = True
        Me.GridEX2.RecordNavigatorText = ":|of"
        Me.GridEX2.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX2.RowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX2.Size = New System.Drawing.Size(120, 265)
        Me.GridEX2.TabIndex = 203
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem6, Me.MenuItem7, Me.MenuItem8})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Clear"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "By Position"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "By CMB1"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "By CMB2"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "By CMB3"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 5
        Me.MenuItem6.Text = "By CMB4"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "By CMB5"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "By CMB6"
        '
        'img
        '
        Me.img.ImageStream = CType(resources.GetObject("img.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img.TransparentColor = System.Drawing.Color.Transparent
        Me.img.Images.SetKeyName(0, "")
        Me.img.Images.SetKeyName(1, "")
        Me.img.Images.SetKeyName(2, "")
        Me.img.Images.SetKeyName(3, "")
        Me.img.Images.SetKeyName(4, "")
        Me.img.Images.SetKeyName(5, "")
        Me.img.Images.SetKeyName(6, "")
        Me.img.Images.SetKeyName(7, "")
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList4
        '
        Me.ImageList4.ImageStream = CType(resources.GetObject("ImageList4.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList4.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList4.Images.SetKeyName(0, "")
        Me.ImageList4.Images.SetKeyName(1, "")
        Me.ImageList4.Images.SetKeyName(2, "")
        Me.ImageList4.Images.SetKeyName(3, "")
        Me.ImageList4.Images.SetKeyName(4, "")
        Me.ImageList4.Images.SetKeyName(5, "")
        Me.ImageList4.Images.SetKeyName(6, "")
        Me.ImageList4.Images.SetKeyName(7, "")
        Me.ImageList4.Images.SetKeyName(8, "")
        Me.ImageList4.Images.SetKeyName(9, "")
        Me.ImageList4.Images.SetKeyName(10, "")
        '
        'ImgView
        '
        Me.ImgView.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImgView.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgView.TransparentColor = System.Drawing.Color.Transparent
        '
        'tlbMenubar
        '
        Me.tlbMenubar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbMenubar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13})
        Me.tlbMenubar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.tlbMenubar.DropDownArrows = True
        Me.tlbMenubar.ImageList = Me.ImageList4
        Me.tlbMenubar.Location = New System.Drawing.Point(0, 0)
        Me.tlbMenubar.Name = "tlbMenubar"
        Me.tlbMenubar.ShowToolTips = True
        Me.tlbMenubar.Size = New System.Drawing.Size(785, 58)
        Me.tlbMenubar.TabIndex = 8
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "เพิ่ม"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Text = "แก้ไข"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Text = "ลบ"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Text = "บันทึก"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 4
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Text = "ยกเลิก"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 5
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Text = "แรก"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.ImageIndex = 6
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Text = "ก่อนหน้า"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 7
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Text = "ถัดไป"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 8
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Text = "สุดท้าย"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 9
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Text = "ค้นหา"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.ImageIndex = 10
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Text = "ออก"
        '
        'ButtonBar1
        '
        Me.ButtonBar1.Controls.Add(Me.ButtonBarContainerControl1)
        Me.ButtonBar1.Dock = System.Windows.Forms.DockStyle.Left
        ButtonBarGroup1.Container = True
        ButtonBarGroup1.ContainerControl = Me.ButtonBarContainerControl1
        ButtonBarItem1.Key = "Item1"
        ButtonBarItem1.Text = "New Item"
        ButtonBarGroup1.Items.AddRange(New Janus.Windows.ButtonBar.ButtonBarItem() {ButtonBarItem1})
        ButtonBarGroup1.Key = "Group1"
        ButtonBarGroup1.Text = "พนักงาน"
        Me.ButtonBar1.Groups.AddRange(New Janus.Windows.ButtonBar.ButtonBarGroup() {ButtonBarGroup1})
        Me.ButtonBar1.Location = New System.Drawing.Point(0, 58)
        Me.ButtonBar1.Name = "ButtonBar1"
        Me.ButtonBar1.Size = New System.Drawing.Size(150, 452)
        Me.ButtonBar1.TabIndex = 10
        Me.ButtonBar1.Text = "ButtonBar1"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(150, 58)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(5, 452)
        Me.Splitter1.TabIndex = 11
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GridEX1)
        Me.Panel1.Controls.Add(Me.XpGradientPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(155, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(630, 452)
        Me.Panel1.TabIndex = 12
        '
        'GridEX1
        '
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.AlternatingColors = True
        Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.MintCream
        Me.GridEX1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout2
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(22, 328)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.Size = New System.Drawing.Size(576, 112)
        Me.GridEX1.TabIndex = 5
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(628, 450)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 7
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.ccbEDNew)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cmbDetailName)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtAllwNew)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.ccbSDNew)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtDetail)
        Me.GroupBox1.Controls.Add(Me.lblPersonData)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ccbSaveDate)
        Me.GroupBox1.Controls.Add(Me.txtPersonCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtHistoryAllwID)
        Me.GroupBox1.Controls.Add(Me.txtPersonID)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(22, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(592, 312)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "การปรับรายได้ประจำ"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.txtAllwOld)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.ccbEDOld)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.ccbSDOld)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtOldSalary)
        Me.GroupBox2.Controls.Add(Me.txtSDOld)
        Me.GroupBox2.Controls.Add(Me.txtEDOld)
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.Location = New System.Drawing.Point(240, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(336, 96)
        Me.GroupBox2.TabIndex = 187
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ข้อมูลเดิม"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkPO5)
        Me.GroupBox3.Controls.Add(Me.chkPO4)
        Me.GroupBox3.Controls.Add(Me.chkPO3)
        Me.GroupBox3.Controls.Add(Me.ChkPO2)
        Me.GroupBox3.Controls.Add(Me.chkPO1)
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(192, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(144, 80)
        Me.GroupBox3.TabIndex = 191
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "งวดที่ต้องการจ่าย"
        '
        'chkPO5
        '
        Me.chkPO5.Location = New System.Drawing.Point(8, 61)
        Me.chkPO5.Name = "chkPO5"
        Me.chkPO5.Size = New System.Drawing.Size(72, 16)
        Me.chkPO5.TabIndex = 61
        Me.chkPO5.Text = "งวด5"
        '
        'chkPO4
        '
        Me.chkPO4.Location = New System.Drawing.Point(72, 38)
        Me.chkPO4.Name = "chkPO4"
        Me.chkPO4.Size = New System.Drawing.Size(56, 16)
        Me.chkPO4.TabIndex = 60
        Me.chkPO4.Text = "งวด4"
        '
        'chkPO3
        '
        Me.chkPO3.Location = New System.Drawing.Point(8, 38)
        Me.chkPO3.Name = "chkPO3"
        Me.chkPO3.Size = New System.Drawing.Size(72, 16)
        Me.chkPO3.TabIndex = 59
        Me.chkPO3.Text = "งวด3"
        '
        'ChkPO2
        '
        Me.ChkPO2.Location = New System.Drawing.Point(72, 16)
        Me.ChkPO2.Name = "ChkPO2"
        Me.ChkPO2.Size = New System.Drawing.Size(56, 16)
        Me.ChkPO2.TabIndex = 58
        Me.ChkPO2.Text = "งวด2"
        '
        'chkPO1
        '
        Me.chkPO1.Location = New System.Drawing.Point(8, 16)
        Me.chkPO1.Name = "chkPO1"
        Me.chkPO1.Size = New System.Drawing.Size(48, 16)
        Me.chkPO1.TabIndex = 57
        Me.chkPO1.Text = "งวด1"
        '
        'txtAllwOld
        '
        Me.txtAllwOld.BackColor = System.Drawing.Color.White
        Me.txtAllwOld.Location = New System.Drawing.Point(77, 20)
        Me.txtAllwOld.Name = "txtAllwOld"
        Me.txtAllwOld.Size = New System.Drawing.Size(67, 20)
        Me.txtAllwOld.TabIndex = 188
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(13, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 187
        Me.Label12.Text = "ถึงวันที่"
        '
        'ccbEDOld
        '
        Me.ccbEDOld.BackColor = System.Drawing.Color.White
        Me.ccbEDOld.BindableValue = New Date(2003, 8, 26, 0, 0, 0, 0)
        Me.ccbEDOld.CustomFormat = "dd/MMM/yyyy"
        Me.ccbEDOld.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.ccbEDOld.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbEDOld.DropDownCalendar.Name = ""
        Me.ccbEDOld.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbEDOld.DropDownCalendar.TabIndex = 0
        Me.ccbEDOld.ForeColor = System.Drawing.Color.Black
        Me.ccbEDOld.Location = New System.Drawing.Point(77, 64)
        Me.ccbEDOld.Name = "ccbEDOld"
        Me.ccbEDOld.ShowNullButton = True
        Me.ccbEDOld.Size = New System.Drawing.Size(112, 20)
        Me.ccbEDOld.TabIndex = 186
        Me.ccbEDOld.Value = New Date(2003, 8, 26, 0, 0, 0, 0)
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(13, 46)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 13)
        Me.Label13.TabIndex = 185
        Me.Label13.Text = "วันที่เริ่ม"
        '
        'ccbSDOld
        '
        Me.ccbSDOld.BackColor = System.Drawing.Color.White
        Me.ccbSDOld.BindableValue = New Date(2003, 8, 26, 0, 0, 0, 0)
        Me.ccbSDOld.CustomFormat = "dd/MMM/yyyy"
        Me.ccbSDOld.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.ccbSDOld.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbSDOld.DropDownCalendar.Name = ""
        Me.ccbSDOld.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbSDOld.DropDownCalendar.TabIndex = 0
        Me.ccbSDOld.ForeColor = System.Drawing.Color.Black
        Me.ccbSDOld.Location = New System.Drawing.Point(77, 42)
        Me.ccbSDOld.Name = "ccbSDOld"
        Me.ccbSDOld.ShowNullButton = True
        Me.ccbSDOld.Size = New System.Drawing.Size(112, 20)
        Me.ccbSDOld.TabIndex = 184
        Me.ccbSDOld.Value = New Date(2003, 8, 26, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(13, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 152
        Me.Label2.Text = "รายได้เดิม"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(152, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 13)
        Me.Label9.TabIndex = 166
        Me.Label9.Text = "บาท"
        '
        'txtOldSalary
        '
        Me.txtOldSalary.BackColor = System.Drawing.Color.White
        Me.txtOldSalary.Enabled = False
        Me.txtOldSalary.Location = New System.Drawing.Point(248, 72)
        Me.txtOldSalary.Name = "txtOldSalary"
        Me.txtOldSalary.Size = New System.Drawing.Size(32, 20)
        Me.txtOldSalary.TabIndex = 164
        Me.txtOldSalary.Visible = False
        '
        'txtSDOld
        '
        Me.txtSDOld.Location = New System.Drawing.Point(80, 40)
        Me.txtSDOld.Name = "txtSDOld"
        Me.txtSDOld.Size = New System.Drawing.Size(48, 20)
        Me.txtSDOld.TabIndex = 189
        Me.txtSDOld.Visible = False
        '
        'txtEDOld
        '
        Me.txtEDOld.Location = New System.Drawing.Point(80, 64)
        Me.txtEDOld.Name = "txtEDOld"
        Me.txtEDOld.Size = New System.Drawing.Size(48, 20)
        Me.txtEDOld.TabIndex = 190
        Me.txtEDOld.Visible = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(10, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 186
        Me.Label11.Text = "รายการ"
        '
        'cmbDetailName
        '
        Me.cmbDetailName.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDetailName.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.cmbDetailName.DesignTimeLayout = GridEXLayout3
        Me.cmbDetailName.DisplayMember = "IncomeNameT"
        Me.cmbDetailName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDetailName.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.cmbDetailName.Location = New System.Drawing.Point(88, 96)
        Me.cmbDetailName.Name = "cmbDetailName"
        Me.cmbDetailName.Size = New System.Drawing.Size(144, 20)
        Me.cmbDetailName.TabIndex = 185
        Me.cmbDetailName.ValueMember = "IncomeAuto"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkP5)
        Me.GroupBox5.Controls.Add(Me.chkP4)
        Me.GroupBox5.Controls.Add(Me.chkP3)
        Me.GroupBox5.Controls.Add(Me.chkP2)
        Me.GroupBox5.Controls.Add(Me.chkP1)
        Me.GroupBox5.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox5.Location = New System.Drawing.Point(88, 197)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(496, 40)
        Me.GroupBox5.TabIndex = 184
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "งวดที่ต้องการจ่ายรายได้ประจำ"
        '
        'chkP5
        '
        Me.chkP5.Location = New System.Drawing.Point(384, 16)
        Me.chkP5.Name = "chkP5"
        Me.chkP5.Size = New System.Drawing.Size(72, 16)
        Me.chkP5.TabIndex = 61
        Me.chkP5.Text = "งวด 5"
        '
        'chkP4
        '
        Me.chkP4.Location = New System.Drawing.Point(288, 16)
        Me.chkP4.Name = "chkP4"
        Me.chkP4.Size = New System.Drawing.Size(72, 16)
        Me.chkP4.TabIndex = 60
        Me.chkP4.Text = "งวด 4"
        '
        'chkP3
        '
        Me.chkP3.Location = New System.Drawing.Point(200, 16)
        Me.chkP3.Name = "chkP3"
        Me.chkP3.Size = New System.Drawing.Size(72, 16)
        Me.chkP3.TabIndex = 59
        Me.chkP3.Text = "งวด 3"
        '
        'chkP2
        '
        Me.chkP2.Location = New System.Drawing.Point(104, 16)
        Me.chkP2.Name = "chkP2"
        Me.chkP2.Size = New System.Drawing.Size(72, 16)
        Me.chkP2.TabIndex = 58
        Me.chkP2.Text = "งวด 2"
        '
        'chkP1
        '
        Me.chkP1.Location = New System.Drawing.Point(8, 16)
        Me.chkP1.Name = "chkP1"
        Me.chkP1.Size = New System.Drawing.Size(72, 16)
        Me.chkP1.TabIndex = 57
        Me.chkP1.Text = "งวด 1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(10, 172)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 183
        Me.Label5.Text = "ถึงวันที่"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(272, 29)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(42, 13)
        Me.Label17.TabIndex = 181
        Me.Label17.Text = "ชื่อ-สกุล"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Info
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(368, 25)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(200, 20)
        Me.Label16.TabIndex = 180
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(208, 124)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 167
        Me.Label10.Text = "บาท"
        '
        'txtAllwNew
        '
        Me.txtAllwNew.BackColor = System.Drawing.Color.White
        Me.txtAllwNew.Location = New System.Drawing.Point(88, 120)
        Me.txtAllwNew.Name = "txtAllwNew"
        Me.txtAllwNew.Size = New System.Drawing.Size(112, 20)
        Me.txtAllwNew.TabIndex = 165
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(237, 25)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 20)
        Me.Button1.TabIndex = 163
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(10, 148)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 160
        Me.Label8.Text = "วันที่เริ่ม"
        '
        'ccbSDNew
        '
        Me.ccbSDNew.BackColor = System.Drawing.Color.White
        Me.ccbSDNew.BindableValue = New Date(2003, 8, 26, 0, 0, 0, 0)
        Me.ccbSDNew.CustomFormat = "dd/MMM/yyyy"
        Me.ccbSDNew.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.ccbSDNew.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbSDNew.DropDownCalendar.Name = ""
        Me.ccbSDNew.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbSDNew.DropDownCalendar.TabIndex = 0
        Me.ccbSDNew.ForeColor = System.Drawing.Color.Black
        Me.ccbSDNew.Location = New System.Drawing.Point(88, 144)
        Me.ccbSDNew.Name = "ccbSDNew"
        Me.ccbSDNew.Nullable = True
        Me.ccbSDNew.ShowNullButton = True
        Me.ccbSDNew.Size = New System.Drawing.Size(112, 20)
        Me.ccbSDNew.TabIndex = 159
        Me.ccbSDNew.Value = New Date(2003, 8, 26, 0, 0, 0, 0)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(16, 264)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 155
        Me.Label7.Text = "หมายเหตุ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(10, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 153
        Me.Label4.Text = "รายได้ใหม่"
        '
        'txtDetail
        '
        Me.txtDetail.BackColor = System.Drawing.Color.White
        Me.txtDetail.Location = New System.Drawing.Point(88, 264)
        Me.txtDetail.MaxLength = 200
        Me.txtDetail.Multiline = True
        Me.txtDetail.Name = "txtDetail"
        Me.txtDetail.Size = New System.Drawing.Size(496, 40)
        Me.txtDetail.TabIndex = 151
        '
        'lblPersonData
        '
        Me.lblPersonData.BackColor = System.Drawing.SystemColors.Info
        Me.lblPersonData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersonData.ForeColor = System.Drawing.Color.Black
        Me.lblPersonData.Location = New System.Drawing.Point(89, 50)
        Me.lblPersonData.Name = "lblPersonData"
        Me.lblPersonData.Size = New System.Drawing.Size(479, 38)
        Me.lblPersonData.TabIndex = 145
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(10, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 144
        Me.Label6.Text = "ข้อมูลพนักงาน"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(16, 244)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 143
        Me.Label3.Text = "วันที่บันทึก"
        '
        'ccbSaveDate
        '
        Me.ccbSaveDate.BackColor = System.Drawing.Color.White
        Me.ccbSaveDate.BindableValue = New Date(2003, 8, 26, 0, 0, 0, 0)
        Me.ccbSaveDate.CustomFormat = "dd/MMM/yyyy"
        Me.ccbSaveDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.ccbSaveDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbSaveDate.DropDownCalendar.Name = ""
        Me.ccbSaveDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbSaveDate.DropDownCalendar.TabIndex = 0
        Me.ccbSaveDate.ForeColor = System.Drawing.Color.Black
        Me.ccbSaveDate.Location = New System.Drawing.Point(88, 240)
        Me.ccbSaveDate.Name = "ccbSaveDate"
        Me.ccbSaveDate.Size = New System.Drawing.Size(144, 20)
        Me.ccbSaveDate.TabIndex = 142
        Me.ccbSaveDate.Value = New Date(2003, 8, 26, 0, 0, 0, 0)
        '
        'txtPersonCode
        '
        Me.txtPersonCode.BackColor = System.Drawing.Color.White
        Me.txtPersonCode.Location = New System.Drawing.Point(88, 25)
        Me.txtPersonCode.Name = "txtPersonCode"
        Me.txtPersonCode.Size = New System.Drawing.Size(145, 20)
        Me.txtPersonCode.TabIndex = 141
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(10, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 140
        Me.Label1.Text = "รหัสพนักงาน"
        '
        'txtHistoryAllwID
        '
        Me.txtHistoryAllwID.BackColor = System.Drawing.Color.White
        Me.txtHistoryAllwID.Location = New System.Drawing.Point(336, 56)
        Me.txtHistoryAllwID.Name = "txtHistoryAllwID"
        Me.txtHistoryAllwID.Size = New System.Drawing.Size(45, 20)
        Me.txtHistoryAllwID.TabIndex = 147
        '
        'txtPersonID
        '
        Me.txtPersonID.BackColor = System.Drawing.Color.White
        Me.txtPersonID.Location = New System.Drawing.Point(96, 64)
        Me.txtPersonID.Name = "txtPersonID"
        Me.txtPersonID.Size = New System.Drawing.Size(45, 20)
        Me.txtPersonID.TabIndex = 146
        '
        'ccbEDNew
        '
        Me.ccbEDNew.BackColor = System.Drawing.Color.White
        Me.ccbEDNew.BindableValue = New Date(2003, 8, 26, 0, 0, 0, 0)
        Me.ccbEDNew.CustomFormat = "dd/MMM/yyyy"
        Me.ccbEDNew.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        Me.ccbEDNew.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbEDNew.DropDownCalendar.Name = ""
        Me.ccbEDNew.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbEDNew.DropDownCalendar.TabIndex = 0
        Me.ccbEDNew.ForeColor = System.Drawing.Color.Black
        Me.ccbEDNew.Location = New System.Drawing.Point(88, 168)
        Me.ccbEDNew.Name = "ccbEDNew"
        Me.ccbEDNew.Nullable = True
        Me.ccbEDNew.ShowNullButton = True
        Me.ccbEDNew.Size = New System.Drawing.Size(112, 20)
        Me.ccbEDNew.TabIndex = 188
        Me.ccbEDNew.Value = New Date(2003, 8, 26, 0, 0, 0, 0)
        '
        'frmChangeAllw
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(785, 510)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ButtonBar1)
        Me.Controls.Add(Me.tlbMenubar)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmChangeAllw"
        Me.Text = "frmChangeSalary"
        Me.ButtonBarContainerControl1.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBar1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents img As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
    Friend WithEvents ImgView As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
