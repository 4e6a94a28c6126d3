<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmaccident
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改该过程。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ButtonBarGroup1 As Janus.Windows.ButtonBar.ButtonBarGroup
        Dim ButtonBarItem1 As Janus.Windows.ButtonBar.ButtonBarItem
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmaccident))
        ButtonBarGroup1 = New Janus.Windows.ButtonBar.ButtonBarGroup()
        ButtonBarItem1 = New Janus.Windows.ButtonBar.ButtonBarItem()
        GridEXLayout2 = New Janus.Windows.GridEX.GridEXLayout()
        GridEXLayout3 = New Janus.Windows.GridEX.GridEXLayout()
        Me.ButtonBarContainerControl1 = New Janus.Windows.ButtonBar.ButtonBarContainerControl()
        Me.GridEX_ShowPerson = New Janus.Windows.GridEX.GridEX()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ImgView = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.img = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList5 = New System.Windows.Forms.ImageList(Me.components)
        Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.ImageList6 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList7 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList8 = New System.Windows.Forms.ImageList(Me.components)
        Me.tlbMenubar = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton()
        Me.ButtonBar1 = New Janus.Windows.ButtonBar.ButtonBar()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.XpGradientPanel4 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.txtOrbor = New System.Windows.Forms.TextBox()
        Me.txtCarcode = New System.Windows.Forms.TextBox()
        Me.G = New System.Windows.Forms.NumericUpDown()
        Me.lblRemark = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.L = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.F = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.E = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.D = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.C = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.B = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.A = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ccbSavedate = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ccbAccident = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.XpGradientPanel3 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.ChkAuto = New System.Windows.Forms.CheckBox()
        Me.dtpStartDate = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.lblPersonData = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.lblWorkOld = New System.Windows.Forms.Label()
        Me.lblAge = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.dtpBirthDate = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.txtPersonCode = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtPersonID = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ButtonBarContainerControl1.SuspendLayout()
        CType(Me.GridEX_ShowPerson, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonBar1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.XpGradientPanel4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.XpGradientPanel2.SuspendLayout()
        CType(Me.G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.L, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.XpGradientPanel3.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonBarContainerControl1
        '
        Me.ButtonBarContainerControl1.Controls.Add(Me.GridEX_ShowPerson)
        Me.ButtonBarContainerControl1.Location = New System.Drawing.Point(2, 24)
        Me.ButtonBarContainerControl1.Name = "ButtonBarContainerControl1"
        Me.ButtonBarContainerControl1.Size = New System.Drawing.Size(131, 426)
        Me.ButtonBarContainerControl1.TabIndex = 2
        '
        'GridEX_ShowPerson
        '
        Me.GridEX_ShowPerson.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX_ShowPerson.BorderStyle = Janus.Windows.GridEX.BorderStyle.SingleBorder
        Me.GridEX_ShowPerson.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX_ShowPerson.ContextMenu = Me.ContextMenu1
        Me.GridEX_ShowPerson.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX_ShowPerson.DesignTimeLayout = GridEXLayout1
        Me.GridEX_ShowPerson.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX_ShowPerson.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX_ShowPerson.GridLines = Janus.Windows.GridEX.GridLines.Vertical
        Me.GridEX_ShowPerson.GroupByBoxVisible = False
        Me.GridEX_ShowPerson.GroupMode = Janus.Windows.GridEX.GroupMode.Collapsed
        Me.GridEX_ShowPerson.Location = New System.Drawing.Point(9, 75)
        Me.GridEX_ShowPerson.Name = "GridEX_ShowPerson"
        Me.GridEX_ShowPerson.RecordNavigator = True
        Me.GridEX_ShowPerson.RecordNavigatorText = ":|of"
        Me.GridEX_ShowPerson.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX_ShowPerson.Size = New System.Drawing.Size(115, 265)
        Me.GridEX_ShowPerson.TabIndex = 203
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
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'ImgView
        '
        Me.ImgView.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImgView.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgView.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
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
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem9, Me.MenuItem10, Me.MenuItem11, Me.MenuItem12, Me.MenuItem13, Me.MenuItem14, Me.MenuItem15, Me.MenuItem16})
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 0
        Me.MenuItem9.Text = "Clear"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.Text = "By Position"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 2
        Me.MenuItem11.Text = "By CMB1"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 3
        Me.MenuItem12.Text = "By CMB2"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 4
        Me.MenuItem13.Text = "By CMB3"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 5
        Me.MenuItem14.Text = "By CMB4"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 6
        Me.MenuItem15.Text = "By CMB5"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 7
        Me.MenuItem16.Text = "By CMB6"
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList3.Images.SetKeyName(0, "")
        Me.ImageList3.Images.SetKeyName(1, "")
        Me.ImageList3.Images.SetKeyName(2, "")
        Me.ImageList3.Images.SetKeyName(3, "")
        Me.ImageList3.Images.SetKeyName(4, "")
        Me.ImageList3.Images.SetKeyName(5, "")
        Me.ImageList3.Images.SetKeyName(6, "")
        Me.ImageList3.Images.SetKeyName(7, "")
        Me.ImageList3.Images.SetKeyName(8, "")
        Me.ImageList3.Images.SetKeyName(9, "")
        Me.ImageList3.Images.SetKeyName(10, "")
        '
        'ImageList5
        '
        Me.ImageList5.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList5.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList5.TransparentColor = System.Drawing.Color.Transparent
        '
        'BackgroundWorker2
        '
        Me.BackgroundWorker2.WorkerReportsProgress = True
        Me.BackgroundWorker2.WorkerSupportsCancellation = True
        '
        'ImageList6
        '
        Me.ImageList6.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList6.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList6.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList7
        '
        Me.ImageList7.ImageStream = CType(resources.GetObject("ImageList7.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList7.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList7.Images.SetKeyName(0, "")
        '
        'ImageList8
        '
        Me.ImageList8.ImageStream = CType(resources.GetObject("ImageList8.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList8.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList8.Images.SetKeyName(0, "")
        Me.ImageList8.Images.SetKeyName(1, "")
        Me.ImageList8.Images.SetKeyName(2, "")
        Me.ImageList8.Images.SetKeyName(3, "")
        Me.ImageList8.Images.SetKeyName(4, "")
        Me.ImageList8.Images.SetKeyName(5, "")
        Me.ImageList8.Images.SetKeyName(6, "")
        Me.ImageList8.Images.SetKeyName(7, "")
        '
        'tlbMenubar
        '
        Me.tlbMenubar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbMenubar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13})
        Me.tlbMenubar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.tlbMenubar.DropDownArrows = True
        Me.tlbMenubar.ImageList = Me.ImageList3
        Me.tlbMenubar.Location = New System.Drawing.Point(0, 0)
        Me.tlbMenubar.Name = "tlbMenubar"
        Me.tlbMenubar.ShowToolTips = True
        Me.tlbMenubar.Size = New System.Drawing.Size(785, 58)
        Me.tlbMenubar.TabIndex = 15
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
        Me.ButtonBar1.Size = New System.Drawing.Size(135, 452)
        Me.ButtonBar1.TabIndex = 17
        Me.ButtonBar1.Text = "ButtonBar1"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(135, 58)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 452)
        Me.Splitter1.TabIndex = 18
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.XpGradientPanel4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(785, 510)
        Me.Panel1.TabIndex = 19
        '
        'XpGradientPanel4
        '
        Me.XpGradientPanel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpGradientPanel4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel4.Controls.Add(Me.TabControl1)
        Me.XpGradientPanel4.Controls.Add(Me.GroupBox10)
        Me.XpGradientPanel4.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel4.Location = New System.Drawing.Point(138, 57)
        Me.XpGradientPanel4.Name = "XpGradientPanel4"
        Me.XpGradientPanel4.Size = New System.Drawing.Size(642, 448)
        Me.XpGradientPanel4.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel4.TabIndex = 435
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(5, 81)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(631, 364)
        Me.TabControl1.TabIndex = 435
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage1.Controls.Add(Me.XpGradientPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(623, 338)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "รายละเอียดการคำนวณ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpGradientPanel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(622, 338)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 17
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.XpGradientPanel2)
        Me.GroupBox1.Controls.Add(Me.GridEX1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(614, 333)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกข้อมูลค่าอุบัติเหตุ"
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.txtOrbor)
        Me.XpGradientPanel2.Controls.Add(Me.txtCarcode)
        Me.XpGradientPanel2.Controls.Add(Me.G)
        Me.XpGradientPanel2.Controls.Add(Me.lblRemark)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel2.Controls.Add(Me.Label11)
        Me.XpGradientPanel2.Controls.Add(Me.Label9)
        Me.XpGradientPanel2.Controls.Add(Me.ccbSavedate)
        Me.XpGradientPanel2.Controls.Add(Me.Label8)
        Me.XpGradientPanel2.Controls.Add(Me.ccbAccident)
        Me.XpGradientPanel2.Controls.Add(Me.Label4)
        Me.XpGradientPanel2.Controls.Add(Me.Label3)
        Me.XpGradientPanel2.Enabled = False
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.LightSalmon
        Me.XpGradientPanel2.Location = New System.Drawing.Point(4, 15)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(611, 114)
        Me.XpGradientPanel2.StartColor = System.Drawing.SystemColors.HighlightText
        Me.XpGradientPanel2.TabIndex = 438
        '
        'txtOrbor
        '
        Me.txtOrbor.Location = New System.Drawing.Point(86, 28)
        Me.txtOrbor.Name = "txtOrbor"
        Me.txtOrbor.Size = New System.Drawing.Size(104, 20)
        Me.txtOrbor.TabIndex = 437
        '
        'txtCarcode
        '
        Me.txtCarcode.Location = New System.Drawing.Point(259, 28)
        Me.txtCarcode.Name = "txtCarcode"
        Me.txtCarcode.Size = New System.Drawing.Size(104, 20)
        Me.txtCarcode.TabIndex = 443
        '
        'G
        '
        Me.G.BackColor = System.Drawing.Color.White
        Me.G.DecimalPlaces = 2
        Me.G.Location = New System.Drawing.Point(367, 24)
        Me.G.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.G.Name = "G"
        Me.G.Size = New System.Drawing.Size(69, 20)
        Me.G.TabIndex = 453
        Me.G.Tag = "Charge"
        Me.G.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.G.Visible = False
        '
        'lblRemark
        '
        Me.lblRemark.BackColor = System.Drawing.Color.White
        Me.lblRemark.Location = New System.Drawing.Point(437, 4)
        Me.lblRemark.MaxLength = 200
        Me.lblRemark.Multiline = True
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(170, 42)
        Me.lblRemark.TabIndex = 448
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.L)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.F)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.D)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.C)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.B)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.A)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 46)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(605, 66)
        Me.GroupBox2.TabIndex = 446
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ค่าอุบัติเหตุ"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(403, 47)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 13)
        Me.Label21.TabIndex = 452
        Me.Label21.Text = "เงินสด [L]"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(400, 21)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(58, 13)
        Me.Label20.TabIndex = 451
        Me.Label20.Text = "รับภาระ [F]"
        '
        'L
        '
        Me.L.BackColor = System.Drawing.Color.White
        Me.L.DecimalPlaces = 2
        Me.L.Location = New System.Drawing.Point(473, 39)
        Me.L.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.L.Name = "L"
        Me.L.Size = New System.Drawing.Size(69, 20)
        Me.L.TabIndex = 450
        Me.L.Tag = "Charge"
        Me.L.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(392, 36)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 13)
        Me.Label19.TabIndex = 449
        Me.Label19.Text = "ยอดหนี้ที่ชำระ"
        '
        'F
        '
        Me.F.BackColor = System.Drawing.Color.White
        Me.F.DecimalPlaces = 2
        Me.F.Location = New System.Drawing.Point(473, 11)
        Me.F.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.F.Name = "F"
        Me.F.Size = New System.Drawing.Size(69, 20)
        Me.F.TabIndex = 448
        Me.F.Tag = "Charge"
        Me.F.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(389, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 13)
        Me.Label10.TabIndex = 447
        Me.Label10.Text = "ยอดหนี้ที่นายจ้าง"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(542, 15)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(60, 41)
        Me.Button3.TabIndex = 348
        Me.Button3.Text = "คำนวณ"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.E)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Enabled = False
        Me.GroupBox4.Location = New System.Drawing.Point(298, 9)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(89, 52)
        Me.GroupBox4.TabIndex = 446
        Me.GroupBox4.TabStop = False
        '
        'E
        '
        Me.E.BackColor = System.Drawing.Color.White
        Me.E.DecimalPlaces = 2
        Me.E.Location = New System.Drawing.Point(5, 24)
        Me.E.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.E.Name = "E"
        Me.E.Size = New System.Drawing.Size(78, 20)
        Me.E.TabIndex = 447
        Me.E.Tag = "Charge"
        Me.E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(2, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(81, 13)
        Me.Label18.TabIndex = 445
        Me.Label18.Text = "รวมยอด อบ. [E]"
        '
        'D
        '
        Me.D.BackColor = System.Drawing.Color.White
        Me.D.DecimalPlaces = 2
        Me.D.Location = New System.Drawing.Point(215, 39)
        Me.D.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.D.Name = "D"
        Me.D.Size = New System.Drawing.Size(79, 20)
        Me.D.TabIndex = 444
        Me.D.Tag = "Charge"
        Me.D.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(171, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 13)
        Me.Label14.TabIndex = 443
        Me.Label14.Text = "อื่นๆ [D]"
        '
        'C
        '
        Me.C.BackColor = System.Drawing.Color.White
        Me.C.DecimalPlaces = 2
        Me.C.Location = New System.Drawing.Point(68, 39)
        Me.C.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.C.Name = "C"
        Me.C.Size = New System.Drawing.Size(79, 20)
        Me.C.TabIndex = 442
        Me.C.Tag = "Charge"
        Me.C.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(2, 42)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 13)
        Me.Label15.TabIndex = 441
        Me.Label15.Text = "ค่าอะไหล่ [C]"
        '
        'B
        '
        Me.B.BackColor = System.Drawing.Color.White
        Me.B.DecimalPlaces = 2
        Me.B.Location = New System.Drawing.Point(215, 16)
        Me.B.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.B.Name = "B"
        Me.B.Size = New System.Drawing.Size(79, 20)
        Me.B.TabIndex = 440
        Me.B.Tag = "Charge"
        Me.B.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(149, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 13)
        Me.Label13.TabIndex = 439
        Me.Label13.Text = "ค่ากระจก [B]"
        '
        'A
        '
        Me.A.BackColor = System.Drawing.Color.White
        Me.A.DecimalPlaces = 2
        Me.A.Location = New System.Drawing.Point(68, 15)
        Me.A.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.A.Name = "A"
        Me.A.Size = New System.Drawing.Size(79, 20)
        Me.A.TabIndex = 438
        Me.A.Tag = "Charge"
        Me.A.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 18)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 13)
        Me.Label12.TabIndex = 437
        Me.Label12.Text = "ค่าซ่อม [A]"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(380, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 444
        Me.Label11.Text = "หมายเหตุ"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(200, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(59, 13)
        Me.Label9.TabIndex = 442
        Me.Label9.Text = "รถทะเบียน"
        '
        'ccbSavedate
        '
        Me.ccbSavedate.BindableValue = New Date(2017, 10, 17, 0, 0, 0, 0)
        '
        '
        '
        Me.ccbSavedate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbSavedate.DropDownCalendar.Name = ""
        Me.ccbSavedate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbSavedate.DropDownCalendar.TabIndex = 0
        Me.ccbSavedate.Location = New System.Drawing.Point(259, 5)
        Me.ccbSavedate.Name = "ccbSavedate"
        Me.ccbSavedate.Size = New System.Drawing.Size(104, 20)
        Me.ccbSavedate.TabIndex = 441
        Me.ccbSavedate.Value = New Date(2017, 10, 17, 0, 0, 0, 0)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(196, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 440
        Me.Label8.Text = "วันที่บันทึก"
        '
        'ccbAccident
        '
        Me.ccbAccident.BindableValue = New Date(2017, 10, 17, 0, 0, 0, 0)
        '
        '
        '
        Me.ccbAccident.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.ccbAccident.DropDownCalendar.Name = ""
        Me.ccbAccident.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.ccbAccident.DropDownCalendar.TabIndex = 0
        Me.ccbAccident.Location = New System.Drawing.Point(86, 5)
        Me.ccbAccident.Name = "ccbAccident"
        Me.ccbAccident.Size = New System.Drawing.Size(104, 20)
        Me.ccbAccident.TabIndex = 439
        Me.ccbAccident.Value = New Date(2017, 10, 17, 0, 0, 0, 0)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 438
        Me.Label4.Text = "วันที่เกิดเหตุ"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 436
        Me.Label3.Text = "รหัส อบ./Code"
        '
        'GridEX1
        '
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX1.ColumnAutoResize = True
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout2
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.EmptyRows = True
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GridLineColor = System.Drawing.Color.Goldenrod
        Me.GridEX1.GridLineStyle = Janus.Windows.GridEX.GridLineStyle.Solid
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(-2, 130)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.RecordNavigator = True
        Me.GridEX1.Size = New System.Drawing.Size(614, 203)
        Me.GridEX1.TabIndex = 435
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage2.Controls.Add(Me.XpGradientPanel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(623, 338)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ประวัติการเกิดอุบัติเหตุ"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'XpGradientPanel3
        '
        Me.XpGradientPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XpGradientPanel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel3.Controls.Add(Me.GridEX2)
        Me.XpGradientPanel3.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel3.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel3.Name = "XpGradientPanel3"
        Me.XpGradientPanel3.Size = New System.Drawing.Size(623, 338)
        Me.XpGradientPanel3.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel3.TabIndex = 18
        '
        'GridEX2
        '
        Me.GridEX2.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX2.ColumnAutoResize = True
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout3
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.EmptyRows = True
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GridLineColor = System.Drawing.Color.Goldenrod
        Me.GridEX2.GridLineStyle = Janus.Windows.GridEX.GridLineStyle.Solid
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(3, 1)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.RecordNavigator = True
        Me.GridEX2.Size = New System.Drawing.Size(619, 337)
        Me.GridEX2.TabIndex = 436
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox10.Controls.Add(Me.Button2)
        Me.GroupBox10.Controls.Add(Me.ChkAuto)
        Me.GroupBox10.Controls.Add(Me.dtpStartDate)
        Me.GroupBox10.Controls.Add(Me.Button5)
        Me.GroupBox10.Controls.Add(Me.lblPersonData)
        Me.GroupBox10.Controls.Add(Me.TextBox6)
        Me.GroupBox10.Controls.Add(Me.lblWorkOld)
        Me.GroupBox10.Controls.Add(Me.lblAge)
        Me.GroupBox10.Controls.Add(Me.Label53)
        Me.GroupBox10.Controls.Add(Me.Label54)
        Me.GroupBox10.Controls.Add(Me.Label55)
        Me.GroupBox10.Controls.Add(Me.Label56)
        Me.GroupBox10.Controls.Add(Me.Label57)
        Me.GroupBox10.Controls.Add(Me.dtpBirthDate)
        Me.GroupBox10.Controls.Add(Me.Label58)
        Me.GroupBox10.Controls.Add(Me.Label59)
        Me.GroupBox10.Controls.Add(Me.Label60)
        Me.GroupBox10.Controls.Add(Me.Label6)
        Me.GroupBox10.Controls.Add(Me.Button7)
        Me.GroupBox10.Controls.Add(Me.txtPersonCode)
        Me.GroupBox10.Controls.Add(Me.Label62)
        Me.GroupBox10.Controls.Add(Me.txtPersonID)
        Me.GroupBox10.Enabled = False
        Me.GroupBox10.Location = New System.Drawing.Point(5, 1)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(631, 80)
        Me.GroupBox10.TabIndex = 434
        Me.GroupBox10.TabStop = False
        '
        'ChkAuto
        '
        Me.ChkAuto.AutoSize = True
        Me.ChkAuto.Location = New System.Drawing.Point(8, 56)
        Me.ChkAuto.Name = "ChkAuto"
        Me.ChkAuto.Size = New System.Drawing.Size(66, 17)
        Me.ChkAuto.TabIndex = 484
        Me.ChkAuto.Text = "อัตโนมัติ"
        Me.ChkAuto.UseVisualStyleBackColor = True
        Me.ChkAuto.Visible = False
        '
        'dtpStartDate
        '
        Me.dtpStartDate.BindableValue = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        '
        '
        Me.dtpStartDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.dtpStartDate.DropDownCalendar.Name = ""
        Me.dtpStartDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.dtpStartDate.DropDownCalendar.TabIndex = 0
        Me.dtpStartDate.Enabled = False
        Me.dtpStartDate.Location = New System.Drawing.Point(419, 30)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(102, 20)
        Me.dtpStartDate.TabIndex = 332
        Me.dtpStartDate.Value = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(369, 50)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(120, 28)
        Me.Button5.TabIndex = 347
        Me.Button5.Text = "ตารางเงินตัดพนักงาน"
        '
        'lblPersonData
        '
        Me.lblPersonData.BackColor = System.Drawing.SystemColors.Info
        Me.lblPersonData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersonData.Enabled = False
        Me.lblPersonData.Location = New System.Drawing.Point(76, 33)
        Me.lblPersonData.Name = "lblPersonData"
        Me.lblPersonData.Size = New System.Drawing.Size(284, 42)
        Me.lblPersonData.TabIndex = 337
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.Location = New System.Drawing.Point(315, 50)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(45, 20)
        Me.TextBox6.TabIndex = 346
        '
        'lblWorkOld
        '
        Me.lblWorkOld.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblWorkOld.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWorkOld.Enabled = False
        Me.lblWorkOld.ForeColor = System.Drawing.Color.Black
        Me.lblWorkOld.Location = New System.Drawing.Point(566, 29)
        Me.lblWorkOld.Name = "lblWorkOld"
        Me.lblWorkOld.Size = New System.Drawing.Size(59, 20)
        Me.lblWorkOld.TabIndex = 343
        Me.lblWorkOld.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAge
        '
        Me.lblAge.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblAge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAge.Enabled = False
        Me.lblAge.ForeColor = System.Drawing.Color.Black
        Me.lblAge.Location = New System.Drawing.Point(566, 8)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(59, 20)
        Me.lblAge.TabIndex = 342
        Me.lblAge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(522, 11)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(25, 13)
        Me.Label53.TabIndex = 344
        Me.Label53.Text = "อายุ"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Location = New System.Drawing.Point(522, 32)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(43, 13)
        Me.Label54.TabIndex = 345
        Me.Label54.Text = "อายุงาน"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(740, 34)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(14, 13)
        Me.Label55.TabIndex = 341
        Me.Label55.Text = "ปี"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(739, 13)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(14, 13)
        Me.Label56.TabIndex = 340
        Me.Label56.Text = "ปี"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(3, 34)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(73, 13)
        Me.Label57.TabIndex = 336
        Me.Label57.Text = "ข้อมูลพนักงาน"
        '
        'dtpBirthDate
        '
        Me.dtpBirthDate.BindableValue = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        '
        '
        Me.dtpBirthDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.dtpBirthDate.DropDownCalendar.Name = ""
        Me.dtpBirthDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.dtpBirthDate.DropDownCalendar.TabIndex = 0
        Me.dtpBirthDate.Enabled = False
        Me.dtpBirthDate.Location = New System.Drawing.Point(419, 9)
        Me.dtpBirthDate.Name = "dtpBirthDate"
        Me.dtpBirthDate.Size = New System.Drawing.Size(102, 20)
        Me.dtpBirthDate.TabIndex = 335
        Me.dtpBirthDate.Value = New Date(2004, 12, 3, 0, 0, 0, 0)
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(363, 32)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(57, 13)
        Me.Label58.TabIndex = 334
        Me.Label58.Text = "วันเริ่มงาน"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(364, 12)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(40, 13)
        Me.Label59.TabIndex = 333
        Me.Label59.Text = "วันเกิด"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(196, 13)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(42, 13)
        Me.Label60.TabIndex = 186
        Me.Label60.Text = "ชื่อ-สกุล"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Info
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Enabled = False
        Me.Label6.Location = New System.Drawing.Point(238, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(122, 20)
        Me.Label6.TabIndex = 185
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(158, 10)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(30, 20)
        Me.Button7.TabIndex = 184
        Me.Button7.Text = "..."
        '
        'txtPersonCode
        '
        Me.txtPersonCode.BackColor = System.Drawing.Color.White
        Me.txtPersonCode.Location = New System.Drawing.Point(77, 10)
        Me.txtPersonCode.Name = "txtPersonCode"
        Me.txtPersonCode.Size = New System.Drawing.Size(81, 20)
        Me.txtPersonCode.TabIndex = 183
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(2, 12)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(67, 13)
        Me.Label62.TabIndex = 182
        Me.Label62.Text = "รหัสพนักงาน"
        '
        'txtPersonID
        '
        Me.txtPersonID.BackColor = System.Drawing.Color.White
        Me.txtPersonID.Location = New System.Drawing.Point(212, 49)
        Me.txtPersonID.Name = "txtPersonID"
        Me.txtPersonID.Size = New System.Drawing.Size(81, 20)
        Me.txtPersonID.TabIndex = 348
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(504, 50)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 28)
        Me.Button2.TabIndex = 485
        Me.Button2.Text = "Import ข้อมูลอุบัติเหตุ"
        '
        'frmaccident
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(785, 510)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ButtonBar1)
        Me.Controls.Add(Me.tlbMenubar)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmaccident"
        Me.Text = "frmaccident"
        Me.ButtonBarContainerControl1.ResumeLayout(False)
        CType(Me.GridEX_ShowPerson, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBar1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.XpGradientPanel4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.XpGradientPanel2.PerformLayout()
        CType(Me.G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.L, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.F, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.XpGradientPanel3.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ButtonBarContainerControl1 As Janus.Windows.ButtonBar.ButtonBarContainerControl
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ImgView As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents img As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList5 As System.Windows.Forms.ImageList
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ImageList6 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList7 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList8 As System.Windows.Forms.ImageList
    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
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
    Friend WithEvents ButtonBar1 As Janus.Windows.ButtonBar.ButtonBar
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents XpGradientPanel4 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents G As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents XpGradientPanel3 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
