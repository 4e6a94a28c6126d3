Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGuaranteeOut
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
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGuaranteeOut))
        ButtonBarGroup1 = New Janus.Windows.ButtonBar.ButtonBarGroup
        ButtonBarItem1 = New Janus.Windows.ButtonBar.ButtonBarItem
        GridEXLayout2 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout3 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout4 = New Janus.Windows.GridEX.GridEXLayout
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
        Me.ImgView = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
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
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.GridEX3 = New Janus.Windows.GridEX.GridEX
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.clcCashDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.txtGCash = New System.Windows.Forms.TextBox
        Me.NudPayAmount = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.MccBank = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.txtAccno = New System.Windows.Forms.TextBox
        Me.txtBranchBank = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.clcPBDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.chkPayback = New System.Windows.Forms.CheckBox
        Me.chkToBank = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.txtGAmount = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.OptPeriod = New System.Windows.Forms.RadioButton
        Me.Button3 = New System.Windows.Forms.Button
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.clcBDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label5 = New System.Windows.Forms.Label
        Me.NudPayPeriodM = New System.Windows.Forms.NumericUpDown
        Me.NudPayPeriod = New System.Windows.Forms.NumericUpDown
        Me.OptNonPeriod = New System.Windows.Forms.RadioButton
        Me.clcDDate = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.lblPersonData = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPersonCode = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtBonusID = New System.Windows.Forms.TextBox
        Me.txtPersonID = New System.Windows.Forms.TextBox
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.clcOut = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.Label11 = New System.Windows.Forms.Label
        Me.ButtonBarContainerControl1.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonBar1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NudPayAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudPayPeriodM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudPayPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonBarContainerControl1
        '
        Me.ButtonBarContainerControl1.BackColor = System.Drawing.Color.MistyRose
        Me.ButtonBarContainerControl1.Controls.Add(Me.GridEX2)
        Me.ButtonBarContainerControl1.Location = New System.Drawing.Point(2, 24)
        Me.ButtonBarContainerControl1.Name = "ButtonBarContainerControl1"
        Me.ButtonBarContainerControl1.Size = New System.Drawing.Size(146, 426)
        Me.ButtonBarContainerControl1.TabIndex = 2
        '
        'GridEX2
        '
        Me.GridEX2.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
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
        'ImgView
        '
        Me.ImgView.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImgView.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImgView.TransparentColor = System.Drawing.Color.Transparent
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
        Me.tlbMenubar.TabIndex = 9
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
        Me.ButtonBar1.BackColor = System.Drawing.Color.MistyRose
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
        Me.ButtonBar1.TabIndex = 11
        Me.ButtonBar1.Text = "ButtonBar1"
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.MistyRose
        Me.Splitter1.Location = New System.Drawing.Point(150, 58)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(6, 452)
        Me.Splitter1.TabIndex = 12
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.MistyRose
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.GridEX3)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GridEX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(156, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(629, 452)
        Me.Panel1.TabIndex = 13
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(259, 410)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 30)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "คำนวณใหม่"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Enabled = False
        Me.Button5.Location = New System.Drawing.Point(529, 410)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(87, 30)
        Me.Button5.TabIndex = 9
        Me.Button5.Text = "บันทึก"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Enabled = False
        Me.Button4.Location = New System.Drawing.Point(415, 410)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(108, 30)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "เลื่อนงวดการจ่าย"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GridEX3
        '
        Me.GridEX3.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX3.AlternatingColors = True
        Me.GridEX3.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX3.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.GridEX3.DesignTimeLayout = GridEXLayout2
        Me.GridEX3.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX3.GroupByBoxVisible = False
        Me.GridEX3.Location = New System.Drawing.Point(259, 254)
        Me.GridEX3.Name = "GridEX3"
        Me.GridEX3.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX3.Size = New System.Drawing.Size(357, 149)
        Me.GridEX3.TabIndex = 7
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.MistyRose
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.clcOut)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.clcCashDate)
        Me.GroupBox1.Controls.Add(Me.txtGCash)
        Me.GroupBox1.Controls.Add(Me.NudPayAmount)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.MccBank)
        Me.GroupBox1.Controls.Add(Me.txtAccno)
        Me.GroupBox1.Controls.Add(Me.txtBranchBank)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.clcPBDate)
        Me.GroupBox1.Controls.Add(Me.chkPayback)
        Me.GroupBox1.Controls.Add(Me.chkToBank)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.lblName)
        Me.GroupBox1.Controls.Add(Me.txtGAmount)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.OptPeriod)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.txtMemo)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.clcBDate)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.NudPayPeriodM)
        Me.GroupBox1.Controls.Add(Me.NudPayPeriod)
        Me.GroupBox1.Controls.Add(Me.OptNonPeriod)
        Me.GroupBox1.Controls.Add(Me.clcDDate)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.lblPersonData)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtPersonCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtBonusID)
        Me.GroupBox1.Controls.Add(Me.txtPersonID)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(9, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(615, 243)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกเงินค้ำประกัน"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(236, 192)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(120, 20)
        Me.Button6.TabIndex = 198
        Me.Button6.Text = "คืนเงินค้ำประกัน"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'clcCashDate
        '
        Me.clcCashDate.BindableValue = New Date(2009, 6, 22, 0, 0, 0, 0)
        Me.clcCashDate.CustomFormat = "dd/MMM/yyyy"
        Me.clcCashDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'clcCashDate.DropDownCalendar
        '
        Me.clcCashDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcCashDate.DropDownCalendar.Name = ""
        Me.clcCashDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcCashDate.DropDownCalendar.TabIndex = 0
        Me.clcCashDate.Location = New System.Drawing.Point(182, 103)
        Me.clcCashDate.Name = "clcCashDate"
        Me.clcCashDate.Nullable = True
        Me.clcCashDate.ShowNullButton = True
        Me.clcCashDate.Size = New System.Drawing.Size(120, 20)
        Me.clcCashDate.TabIndex = 197
        Me.clcCashDate.Value = New Date(2009, 6, 22, 0, 0, 0, 0)
        '
        'txtGCash
        '
        Me.txtGCash.BackColor = System.Drawing.Color.White
        Me.txtGCash.Location = New System.Drawing.Point(113, 103)
        Me.txtGCash.Name = "txtGCash"
        Me.txtGCash.Size = New System.Drawing.Size(63, 20)
        Me.txtGCash.TabIndex = 196
        '
        'NudPayAmount
        '
        Me.NudPayAmount.BackColor = System.Drawing.Color.White
        Me.NudPayAmount.DecimalPlaces = 2
        Me.NudPayAmount.Location = New System.Drawing.Point(480, 103)
        Me.NudPayAmount.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.NudPayAmount.Name = "NudPayAmount"
        Me.NudPayAmount.Size = New System.Drawing.Size(68, 20)
        Me.NudPayAmount.TabIndex = 173
        Me.NudPayAmount.Tag = "LoanPay_Money"
        Me.NudPayAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudPayAmount.ThousandsSeparator = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 112)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 13)
        Me.Label10.TabIndex = 195
        Me.Label10.Text = "จ่ายเงินสดงวดแรก"
        '
        'MccBank
        '
        Me.MccBank.BackColor = System.Drawing.SystemColors.Window
        Me.MccBank.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.MccBank.DesignTimeLayout = GridEXLayout3
        Me.MccBank.DisplayMember = "BankName"
        Me.MccBank.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MccBank.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.MccBank.Location = New System.Drawing.Point(113, 169)
        Me.MccBank.Name = "MccBank"
        Me.MccBank.Size = New System.Drawing.Size(120, 20)
        Me.MccBank.TabIndex = 194
        Me.MccBank.ValueMember = "BankName"
        '
        'txtAccno
        '
        Me.txtAccno.Location = New System.Drawing.Point(367, 169)
        Me.txtAccno.Name = "txtAccno"
        Me.txtAccno.Size = New System.Drawing.Size(107, 20)
        Me.txtAccno.TabIndex = 190
        '
        'txtBranchBank
        '
        Me.txtBranchBank.Location = New System.Drawing.Point(236, 169)
        Me.txtBranchBank.Name = "txtBranchBank"
        Me.txtBranchBank.Size = New System.Drawing.Size(125, 20)
        Me.txtBranchBank.TabIndex = 189
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(111, 153)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 193
        Me.Label9.Text = "ธนาคาร"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(364, 153)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 192
        Me.Label3.Text = "เลขที่บัญชี"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(233, 153)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 191
        Me.Label2.Text = "สาขา"
        '
        'clcPBDate
        '
        Me.clcPBDate.BindableValue = New Date(2009, 6, 22, 0, 0, 0, 0)
        Me.clcPBDate.CustomFormat = "dd/MMM/yyyy"
        Me.clcPBDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'clcPBDate.DropDownCalendar
        '
        Me.clcPBDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcPBDate.DropDownCalendar.Name = ""
        Me.clcPBDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcPBDate.DropDownCalendar.TabIndex = 0
        Me.clcPBDate.Enabled = False
        Me.clcPBDate.Location = New System.Drawing.Point(113, 192)
        Me.clcPBDate.Name = "clcPBDate"
        Me.clcPBDate.Nullable = True
        Me.clcPBDate.ShowNullButton = True
        Me.clcPBDate.Size = New System.Drawing.Size(121, 20)
        Me.clcPBDate.TabIndex = 187
        Me.clcPBDate.Value = New Date(2009, 6, 22, 0, 0, 0, 0)
        '
        'chkPayback
        '
        Me.chkPayback.AutoSize = True
        Me.chkPayback.Enabled = False
        Me.chkPayback.Location = New System.Drawing.Point(13, 194)
        Me.chkPayback.Name = "chkPayback"
        Me.chkPayback.Size = New System.Drawing.Size(104, 17)
        Me.chkPayback.TabIndex = 186
        Me.chkPayback.Text = "คืนเงินค้ำประกัน"
        Me.chkPayback.UseVisualStyleBackColor = True
        '
        'chkToBank
        '
        Me.chkToBank.AutoSize = True
        Me.chkToBank.Location = New System.Drawing.Point(13, 172)
        Me.chkToBank.Name = "chkToBank"
        Me.chkToBank.Size = New System.Drawing.Size(98, 17)
        Me.chkToBank.TabIndex = 185
        Me.chkToBank.Text = "ฝากเข้าธนาคาร"
        Me.chkToBank.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(202, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(42, 13)
        Me.Label17.TabIndex = 184
        Me.Label17.Text = "ชื่อ-สกุล"
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Cornsilk
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblName.Location = New System.Drawing.Point(250, 19)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(184, 20)
        Me.lblName.TabIndex = 183
        '
        'txtGAmount
        '
        Me.txtGAmount.BackColor = System.Drawing.Color.White
        Me.txtGAmount.Location = New System.Drawing.Point(113, 80)
        Me.txtGAmount.Name = "txtGAmount"
        Me.txtGAmount.Size = New System.Drawing.Size(63, 20)
        Me.txtGAmount.TabIndex = 182
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 13)
        Me.Label8.TabIndex = 181
        Me.Label8.Text = "จำนวนเงินค้ำประกัน"
        '
        'OptPeriod
        '
        Me.OptPeriod.Checked = True
        Me.OptPeriod.Location = New System.Drawing.Point(308, 81)
        Me.OptPeriod.Name = "OptPeriod"
        Me.OptPeriod.Size = New System.Drawing.Size(174, 23)
        Me.OptPeriod.TabIndex = 171
        Me.OptPeriod.TabStop = True
        Me.OptPeriod.Text = "จำนวนงวดที่ต้องการชำระ"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(492, 203)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(110, 35)
        Me.Button3.TabIndex = 180
        Me.Button3.Text = "-- คำนวณ --"
        '
        'txtMemo
        '
        Me.txtMemo.BackColor = System.Drawing.Color.White
        Me.txtMemo.Location = New System.Drawing.Point(113, 214)
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(362, 23)
        Me.txtMemo.TabIndex = 179
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 214)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 178
        Me.Label7.Text = "หมายเหตุ"
        '
        'clcBDate
        '
        Me.clcBDate.BindableValue = New Date(2009, 6, 22, 0, 0, 0, 0)
        Me.clcBDate.CustomFormat = "dd/MMM/yyyy"
        Me.clcBDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'clcBDate.DropDownCalendar
        '
        Me.clcBDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcBDate.DropDownCalendar.Name = ""
        Me.clcBDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcBDate.DropDownCalendar.TabIndex = 0
        Me.clcBDate.Location = New System.Drawing.Point(481, 169)
        Me.clcBDate.Name = "clcBDate"
        Me.clcBDate.Nullable = True
        Me.clcBDate.ShowNullButton = True
        Me.clcBDate.Size = New System.Drawing.Size(121, 20)
        Me.clcBDate.TabIndex = 177
        Me.clcBDate.Value = New Date(2009, 6, 22, 0, 0, 0, 0)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(478, 153)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 13)
        Me.Label5.TabIndex = 176
        Me.Label5.Text = "วันที่ฝาก"
        '
        'NudPayPeriodM
        '
        Me.NudPayPeriodM.BackColor = System.Drawing.Color.White
        Me.NudPayPeriodM.Location = New System.Drawing.Point(554, 103)
        Me.NudPayPeriodM.Name = "NudPayPeriodM"
        Me.NudPayPeriodM.Size = New System.Drawing.Size(38, 20)
        Me.NudPayPeriodM.TabIndex = 175
        Me.NudPayPeriodM.Tag = "LoanPay_Period"
        Me.NudPayPeriodM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NudPayPeriod
        '
        Me.NudPayPeriod.BackColor = System.Drawing.Color.White
        Me.NudPayPeriod.Location = New System.Drawing.Point(554, 81)
        Me.NudPayPeriod.Name = "NudPayPeriod"
        Me.NudPayPeriod.Size = New System.Drawing.Size(38, 20)
        Me.NudPayPeriod.TabIndex = 174
        Me.NudPayPeriod.Tag = "LoanPay_Period"
        Me.NudPayPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OptNonPeriod
        '
        Me.OptNonPeriod.Location = New System.Drawing.Point(308, 98)
        Me.OptNonPeriod.Name = "OptNonPeriod"
        Me.OptNonPeriod.Size = New System.Drawing.Size(184, 29)
        Me.OptNonPeriod.TabIndex = 172
        Me.OptNonPeriod.Text = "จำนวนเงินที่ต้องการชำระ / งวด"
        '
        'clcDDate
        '
        Me.clcDDate.BindableValue = New Date(2009, 6, 22, 0, 0, 0, 0)
        Me.clcDDate.CustomFormat = "dd/MMM/yyyy"
        Me.clcDDate.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'clcDDate.DropDownCalendar
        '
        Me.clcDDate.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcDDate.DropDownCalendar.Name = ""
        Me.clcDDate.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcDDate.DropDownCalendar.TabIndex = 0
        Me.clcDDate.Location = New System.Drawing.Point(113, 130)
        Me.clcDDate.Name = "clcDDate"
        Me.clcDDate.Nullable = True
        Me.clcDDate.ShowNullButton = True
        Me.clcDDate.Size = New System.Drawing.Size(120, 20)
        Me.clcDDate.TabIndex = 170
        Me.clcDDate.Value = New Date(2009, 6, 22, 0, 0, 0, 0)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(45, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 169
        Me.Label4.Text = "วันที่เริ่มหัก"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(214, 19)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 20)
        Me.Button1.TabIndex = 163
        Me.Button1.Text = "..."
        Me.Button1.Visible = False
        '
        'lblPersonData
        '
        Me.lblPersonData.BackColor = System.Drawing.Color.Cornsilk
        Me.lblPersonData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersonData.Location = New System.Drawing.Point(113, 42)
        Me.lblPersonData.Name = "lblPersonData"
        Me.lblPersonData.Size = New System.Drawing.Size(496, 32)
        Me.lblPersonData.TabIndex = 145
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 144
        Me.Label6.Text = "ข้อมูลพนักงาน"
        '
        'txtPersonCode
        '
        Me.txtPersonCode.BackColor = System.Drawing.Color.White
        Me.txtPersonCode.Location = New System.Drawing.Point(113, 19)
        Me.txtPersonCode.Name = "txtPersonCode"
        Me.txtPersonCode.Size = New System.Drawing.Size(83, 20)
        Me.txtPersonCode.TabIndex = 141
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 140
        Me.Label1.Text = "รหัสพนักงาน"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBonusID
        '
        Me.txtBonusID.BackColor = System.Drawing.Color.White
        Me.txtBonusID.Location = New System.Drawing.Point(346, 50)
        Me.txtBonusID.Name = "txtBonusID"
        Me.txtBonusID.Size = New System.Drawing.Size(45, 20)
        Me.txtBonusID.TabIndex = 147
        '
        'txtPersonID
        '
        Me.txtPersonID.BackColor = System.Drawing.Color.White
        Me.txtPersonID.Location = New System.Drawing.Point(282, 54)
        Me.txtPersonID.Name = "txtPersonID"
        Me.txtPersonID.Size = New System.Drawing.Size(45, 20)
        Me.txtPersonID.TabIndex = 146
        '
        'GridEX1
        '
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.AlternatingColors = True
        Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout4
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(11, 254)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.Size = New System.Drawing.Size(242, 186)
        Me.GridEX1.TabIndex = 5
        '
        'clcOut
        '
        Me.clcOut.BindableValue = New Date(2009, 6, 22, 0, 0, 0, 0)
        Me.clcOut.CustomFormat = "dd/MMM/yyyy"
        Me.clcOut.DateFormat = Janus.Windows.CalendarCombo.DateFormat.Custom
        '
        'clcOut.DropDownCalendar
        '
        Me.clcOut.DropDownCalendar.Location = New System.Drawing.Point(0, 0)
        Me.clcOut.DropDownCalendar.Name = ""
        Me.clcOut.DropDownCalendar.Size = New System.Drawing.Size(166, 169)
        Me.clcOut.DropDownCalendar.TabIndex = 0
        Me.clcOut.Enabled = False
        Me.clcOut.Location = New System.Drawing.Point(501, 18)
        Me.clcOut.Name = "clcOut"
        Me.clcOut.Nullable = True
        Me.clcOut.ShowNullButton = True
        Me.clcOut.Size = New System.Drawing.Size(108, 20)
        Me.clcOut.TabIndex = 199
        Me.clcOut.Value = New Date(2009, 6, 22, 0, 0, 0, 0)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(440, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(58, 13)
        Me.Label11.TabIndex = 200
        Me.Label11.Text = "วันที่ลาออก"
        '
        'frmGuaranteeOut
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.MistyRose
        Me.ClientSize = New System.Drawing.Size(785, 510)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ButtonBar1)
        Me.Controls.Add(Me.tlbMenubar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmGuaranteeOut"
        Me.Text = "frmBonus"
        Me.ButtonBarContainerControl1.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBar1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NudPayAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudPayPeriodM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudPayPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents img As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImgView As System.Windows.Forms.ImageList
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
