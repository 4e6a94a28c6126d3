<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWelfareLoan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ButtonBarGroup1 As Janus.Windows.ButtonBar.ButtonBarGroup = New Janus.Windows.ButtonBar.ButtonBarGroup
        Dim ButtonBarItem1 As Janus.Windows.ButtonBar.ButtonBarItem = New Janus.Windows.ButtonBar.ButtonBarItem
        Dim GridEXLayout15 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout12 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout18 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout16 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout17 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout19 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout20 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWelfareLoan))
        Me.ButtonBarContainerControl1 = New Janus.Windows.ButtonBar.ButtonBarContainerControl
        Me.GridEX_ShowPerson = New Janus.Windows.GridEX.GridEX
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem_Clear = New System.Windows.Forms.MenuItem
        Me.MenuItem_Position = New System.Windows.Forms.MenuItem
        Me.MenuItem_Cmb1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Cmb2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Cmb3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Cmb4 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Cmb5 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Cmb6 = New System.Windows.Forms.MenuItem
        Me.SandBarManager1 = New TD.SandBar.SandBarManager
        Me.leftSandBarDock = New TD.SandBar.ToolBarContainer
        Me.rightSandBarDock = New TD.SandBar.ToolBarContainer
        Me.bottomSandBarDock = New TD.SandBar.ToolBarContainer
        Me.topSandBarDock = New TD.SandBar.ToolBarContainer
        Me.ToolBar1 = New TD.SandBar.ToolBar
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonItem1 = New TD.SandBar.ButtonItem
        Me.ButtonItem12 = New TD.SandBar.ButtonItem
        Me.ButtonItem2 = New TD.SandBar.ButtonItem
        Me.ButtonItem3 = New TD.SandBar.ButtonItem
        Me.ButtonItem4 = New TD.SandBar.ButtonItem
        Me.ButtonItem5 = New TD.SandBar.ButtonItem
        Me.ButtonItem6 = New TD.SandBar.ButtonItem
        Me.ButtonItem7 = New TD.SandBar.ButtonItem
        Me.ButtonItem8 = New TD.SandBar.ButtonItem
        Me.ButtonItem9 = New TD.SandBar.ButtonItem
        Me.ButtonItem13 = New TD.SandBar.ButtonItem
        Me.ButtonItem10 = New TD.SandBar.ButtonItem
        Me.ButtonItem11 = New TD.SandBar.ButtonItem
        Me.ButtonItem14 = New TD.SandBar.ButtonItem
        Me.ButtonItem17 = New TD.SandBar.ButtonItem
        Me.ButtonItem15 = New TD.SandBar.ButtonItem
        Me.ButtonItem16 = New TD.SandBar.ButtonItem
        Me.ButtonItem18 = New TD.SandBar.ButtonItem
        Me.StatusBar1 = New NETXP.Controls.Bars.StatusBar
        Me.StatusText = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel6 = New System.Windows.Forms.StatusBarPanel
        Me.ButtonBar1 = New Janus.Windows.ButtonBar.ButtonBar
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox_LoanDetail = New System.Windows.Forms.GroupBox
        Me.LimitLoan = New System.Windows.Forms.NumericUpDown
        Me.Button1 = New System.Windows.Forms.Button
        Me.btnAddRecord = New System.Windows.Forms.Button
        Me.GridEX_Laon = New Janus.Windows.GridEX.GridEX
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.cboSelectCompany = New System.Windows.Forms.ComboBox
        Me.cboLoanChoice = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox_LoanHead = New System.Windows.Forms.GroupBox
        Me.CalPMT = New System.Windows.Forms.CheckBox
        Me.chkInFix = New System.Windows.Forms.CheckBox
        Me.chkOld = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.NudPM = New System.Windows.Forms.NumericUpDown
        Me.CcboLoanApprove = New System.Windows.Forms.DateTimePicker
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.btnCalculate = New System.Windows.Forms.Button
        Me.grb_charge = New System.Windows.Forms.GroupBox
        Me.Charge_Period = New System.Windows.Forms.NumericUpDown
        Me.cbint = New System.Windows.Forms.ComboBox
        Me.NudCharge = New System.Windows.Forms.NumericUpDown
        Me.NudLoanPeriod = New System.Windows.Forms.NumericUpDown
        Me.NudLoanMoney = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.OptNonPeriod = New System.Windows.Forms.RadioButton
        Me.OptPeriod = New System.Windows.Forms.RadioButton
        Me.cboLoan = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboAnnualTerm = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.NudLoanRemain = New System.Windows.Forms.NumericUpDown
        Me.NudLoanRange = New System.Windows.Forms.NumericUpDown
        Me.NudLoanRequest = New System.Windows.Forms.NumericUpDown
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtDocumentNo = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnSearchPerson = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPersonCode = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPersonID = New System.Windows.Forms.TextBox
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox_Guarantor = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.GridEX_Guarantor = New Janus.Windows.GridEX.GridEX
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel3 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox_History = New System.Windows.Forms.GroupBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.GridEX_LoanHistory = New Janus.Windows.GridEX.GridEX
        Me.ButtonBarContainerControl1.SuspendLayout()
        CType(Me.GridEX_ShowPerson, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.topSandBarDock.SuspendLayout()
        CType(Me.StatusText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonBar1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.XpGradientPanel2.SuspendLayout()
        Me.GroupBox_LoanDetail.SuspendLayout()
        CType(Me.LimitLoan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX_Laon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox_LoanHead.SuspendLayout()
        CType(Me.NudPM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb_charge.SuspendLayout()
        CType(Me.Charge_Period, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudLoanPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudLoanMoney, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudLoanRemain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudLoanRange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudLoanRequest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox_Guarantor.SuspendLayout()
        CType(Me.GridEX_Guarantor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.XpGradientPanel3.SuspendLayout()
        Me.GroupBox_History.SuspendLayout()
        CType(Me.GridEX_LoanHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonBarContainerControl1
        '
        Me.ButtonBarContainerControl1.Controls.Add(Me.GridEX_ShowPerson)
        Me.ButtonBarContainerControl1.Location = New System.Drawing.Point(2, 24)
        Me.ButtonBarContainerControl1.Name = "ButtonBarContainerControl1"
        Me.ButtonBarContainerControl1.Size = New System.Drawing.Size(160, 408)
        Me.ButtonBarContainerControl1.TabIndex = 2
        '
        'GridEX_ShowPerson
        '
        Me.GridEX_ShowPerson.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
        Me.GridEX_ShowPerson.BorderStyle = Janus.Windows.GridEX.BorderStyle.Flat
        Me.GridEX_ShowPerson.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        Me.GridEX_ShowPerson.ContextMenu = Me.ContextMenu1
        Me.GridEX_ShowPerson.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout15.LayoutString = resources.GetString("GridEXLayout15.LayoutString")
        Me.GridEX_ShowPerson.DesignTimeLayout = GridEXLayout15
        Me.GridEX_ShowPerson.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX_ShowPerson.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX_ShowPerson.GridLines = Janus.Windows.GridEX.GridLines.Horizontal
        Me.GridEX_ShowPerson.GroupByBoxVisible = False
        Me.GridEX_ShowPerson.GroupMode = Janus.Windows.GridEX.GroupMode.Collapsed
        Me.GridEX_ShowPerson.Location = New System.Drawing.Point(20, 75)
        Me.GridEX_ShowPerson.Name = "GridEX_ShowPerson"
        Me.GridEX_ShowPerson.RecordNavigator = True
        Me.GridEX_ShowPerson.RecordNavigatorText = ":|of"
        Me.GridEX_ShowPerson.RepeatHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        Me.GridEX_ShowPerson.Size = New System.Drawing.Size(120, 265)
        Me.GridEX_ShowPerson.TabIndex = 203
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Clear, Me.MenuItem_Position, Me.MenuItem_Cmb1, Me.MenuItem_Cmb2, Me.MenuItem_Cmb3, Me.MenuItem_Cmb4, Me.MenuItem_Cmb5, Me.MenuItem_Cmb6})
        '
        'MenuItem_Clear
        '
        Me.MenuItem_Clear.Index = 0
        Me.MenuItem_Clear.Text = "Clear"
        '
        'MenuItem_Position
        '
        Me.MenuItem_Position.Index = 1
        Me.MenuItem_Position.Text = "By Position"
        '
        'MenuItem_Cmb1
        '
        Me.MenuItem_Cmb1.Index = 2
        Me.MenuItem_Cmb1.Text = "By CMB1"
        '
        'MenuItem_Cmb2
        '
        Me.MenuItem_Cmb2.Index = 3
        Me.MenuItem_Cmb2.Text = "By CMB2"
        '
        'MenuItem_Cmb3
        '
        Me.MenuItem_Cmb3.Index = 4
        Me.MenuItem_Cmb3.Text = "By CMB3"
        '
        'MenuItem_Cmb4
        '
        Me.MenuItem_Cmb4.Index = 5
        Me.MenuItem_Cmb4.Text = "By CMB4"
        '
        'MenuItem_Cmb5
        '
        Me.MenuItem_Cmb5.Index = 6
        Me.MenuItem_Cmb5.Text = "By CMB5"
        '
        'MenuItem_Cmb6
        '
        Me.MenuItem_Cmb6.Index = 7
        Me.MenuItem_Cmb6.Text = "By CMB6"
        '
        'SandBarManager1
        '
        Me.SandBarManager1.OwnerForm = Me
        '
        'leftSandBarDock
        '
        Me.leftSandBarDock.Dock = System.Windows.Forms.DockStyle.Left
        Me.leftSandBarDock.Guid = New System.Guid("a8c689d4-10fe-4c10-80b4-5ae267cac431")
        Me.leftSandBarDock.Location = New System.Drawing.Point(0, 56)
        Me.leftSandBarDock.Manager = Me.SandBarManager1
        Me.leftSandBarDock.Name = "leftSandBarDock"
        Me.leftSandBarDock.Size = New System.Drawing.Size(0, 454)
        Me.leftSandBarDock.TabIndex = 0
        '
        'rightSandBarDock
        '
        Me.rightSandBarDock.Dock = System.Windows.Forms.DockStyle.Right
        Me.rightSandBarDock.Guid = New System.Guid("6a0b70fe-f379-49c9-a23f-2d8256690b35")
        Me.rightSandBarDock.Location = New System.Drawing.Point(785, 56)
        Me.rightSandBarDock.Manager = Me.SandBarManager1
        Me.rightSandBarDock.Name = "rightSandBarDock"
        Me.rightSandBarDock.Size = New System.Drawing.Size(0, 454)
        Me.rightSandBarDock.TabIndex = 1
        '
        'bottomSandBarDock
        '
        Me.bottomSandBarDock.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.bottomSandBarDock.Guid = New System.Guid("15a74bb1-9bf2-47a0-bf2b-51074e6b0874")
        Me.bottomSandBarDock.Location = New System.Drawing.Point(0, 510)
        Me.bottomSandBarDock.Manager = Me.SandBarManager1
        Me.bottomSandBarDock.Name = "bottomSandBarDock"
        Me.bottomSandBarDock.Size = New System.Drawing.Size(785, 0)
        Me.bottomSandBarDock.TabIndex = 2
        '
        'topSandBarDock
        '
        Me.topSandBarDock.Controls.Add(Me.ToolBar1)
        Me.topSandBarDock.Dock = System.Windows.Forms.DockStyle.Top
        Me.topSandBarDock.Guid = New System.Guid("8313f4c0-7db5-483d-a98e-966eb78f155f")
        Me.topSandBarDock.Location = New System.Drawing.Point(0, 0)
        Me.topSandBarDock.Manager = Me.SandBarManager1
        Me.topSandBarDock.Name = "topSandBarDock"
        Me.topSandBarDock.Size = New System.Drawing.Size(785, 56)
        Me.topSandBarDock.TabIndex = 3
        '
        'ToolBar1
        '
        Me.ToolBar1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.ToolBar1.DockLine = 1
        Me.ToolBar1.Guid = New System.Guid("17c88751-2284-478f-bfc5-08acafbc1023")
        Me.ToolBar1.ImageList = Me.ImageList4
        Me.ToolBar1.Items.AddRange(New TD.SandBar.ToolbarItemBase() {Me.ButtonItem1, Me.ButtonItem12, Me.ButtonItem2, Me.ButtonItem3, Me.ButtonItem4, Me.ButtonItem5, Me.ButtonItem6, Me.ButtonItem7, Me.ButtonItem8, Me.ButtonItem9, Me.ButtonItem13, Me.ButtonItem10, Me.ButtonItem11, Me.ButtonItem14, Me.ButtonItem17, Me.ButtonItem15, Me.ButtonItem16, Me.ButtonItem18})
        Me.ToolBar1.Location = New System.Drawing.Point(2, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.Size = New System.Drawing.Size(913, 56)
        Me.ToolBar1.Stretch = True
        Me.ToolBar1.TabIndex = 1
        Me.ToolBar1.Text = "ToolBar1"
        Me.ToolBar1.TextAlign = TD.SandBar.ToolBarTextAlign.Right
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
        'ButtonItem1
        '
        Me.ButtonItem1.ImageIndex = 0
        Me.ButtonItem1.Tag = "1"
        Me.ButtonItem1.Text = "เพิ่ม"
        '
        'ButtonItem12
        '
        Me.ButtonItem12.ImageIndex = 1
        Me.ButtonItem12.Tag = "2"
        Me.ButtonItem12.Text = "แก้ไข"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.ImageIndex = 2
        Me.ButtonItem2.Tag = "3"
        Me.ButtonItem2.Text = "ลบ"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.ImageIndex = 3
        Me.ButtonItem3.Tag = "4"
        Me.ButtonItem3.Text = "บันทึก"
        '
        'ButtonItem4
        '
        Me.ButtonItem4.ImageIndex = 4
        Me.ButtonItem4.Tag = "5"
        Me.ButtonItem4.Text = "ยกเลิก"
        '
        'ButtonItem5
        '
        Me.ButtonItem5.ImageIndex = 5
        Me.ButtonItem5.Tag = "6"
        Me.ButtonItem5.Text = "แรก"
        '
        'ButtonItem6
        '
        Me.ButtonItem6.ImageIndex = 6
        Me.ButtonItem6.Tag = "7"
        Me.ButtonItem6.Text = "ก่อนหน้า"
        '
        'ButtonItem7
        '
        Me.ButtonItem7.ImageIndex = 7
        Me.ButtonItem7.Tag = "8"
        Me.ButtonItem7.Text = "ถัดไป"
        '
        'ButtonItem8
        '
        Me.ButtonItem8.ImageIndex = 8
        Me.ButtonItem8.Tag = "9"
        Me.ButtonItem8.Text = "สุดท้าย"
        '
        'ButtonItem9
        '
        Me.ButtonItem9.ImageIndex = 9
        Me.ButtonItem9.Tag = "10"
        Me.ButtonItem9.Text = "ค้นหา"
        '
        'ButtonItem13
        '
        Me.ButtonItem13.Visible = False
        '
        'ButtonItem10
        '
        Me.ButtonItem10.Visible = False
        '
        'ButtonItem11
        '
        Me.ButtonItem11.BeginGroup = True
        Me.ButtonItem11.ImageIndex = 10
        Me.ButtonItem11.Tag = "13"
        Me.ButtonItem11.Text = "ออก"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 490)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusText, Me.StatusBarPanel2, Me.StatusBarPanel3, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel6})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(785, 20)
        Me.StatusBar1.TabIndex = 4
        Me.StatusBar1.Text = "StatusBar1"
        Me.StatusBar1.Visible = False
        '
        'StatusText
        '
        Me.StatusText.Name = "StatusText"
        Me.StatusText.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.StatusText.Text = "111"
        Me.StatusText.Width = 165
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        '
        'StatusBarPanel4
        '
        Me.StatusBarPanel4.Name = "StatusBarPanel4"
        Me.StatusBarPanel4.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.StatusBarPanel4.Width = 150
        '
        'StatusBarPanel5
        '
        Me.StatusBarPanel5.Name = "StatusBarPanel5"
        Me.StatusBarPanel5.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.StatusBarPanel5.Width = 300
        '
        'StatusBarPanel6
        '
        Me.StatusBarPanel6.Name = "StatusBarPanel6"
        Me.StatusBarPanel6.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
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
        Me.ButtonBar1.Location = New System.Drawing.Point(0, 56)
        Me.ButtonBar1.Name = "ButtonBar1"
        Me.ButtonBar1.Size = New System.Drawing.Size(164, 434)
        Me.ButtonBar1.TabIndex = 5
        Me.ButtonBar1.Text = "ButtonBar1"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(164, 56)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 434)
        Me.Splitter1.TabIndex = 6
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(167, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(618, 434)
        Me.Panel1.TabIndex = 7
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(636, 458)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.XpGradientPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(628, 432)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ข้อมูลการขอกู้"
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox_LoanDetail)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox_LoanHead)
        Me.XpGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(626, 430)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 279
        '
        'GroupBox_LoanDetail
        '
        Me.GroupBox_LoanDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_LoanDetail.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_LoanDetail.Controls.Add(Me.LimitLoan)
        Me.GroupBox_LoanDetail.Controls.Add(Me.Button1)
        Me.GroupBox_LoanDetail.Controls.Add(Me.btnAddRecord)
        Me.GroupBox_LoanDetail.Controls.Add(Me.GridEX_Laon)
        Me.GroupBox_LoanDetail.Controls.Add(Me.cboSelectCompany)
        Me.GroupBox_LoanDetail.Controls.Add(Me.cboLoanChoice)
        Me.GroupBox_LoanDetail.Controls.Add(Me.Label3)
        Me.GroupBox_LoanDetail.Location = New System.Drawing.Point(4, 229)
        Me.GroupBox_LoanDetail.Name = "GroupBox_LoanDetail"
        Me.GroupBox_LoanDetail.Size = New System.Drawing.Size(600, 184)
        Me.GroupBox_LoanDetail.TabIndex = 2
        Me.GroupBox_LoanDetail.TabStop = False
        '
        'LimitLoan
        '
        Me.LimitLoan.BackColor = System.Drawing.Color.White
        Me.LimitLoan.DecimalPlaces = 2
        Me.LimitLoan.Location = New System.Drawing.Point(484, 10)
        Me.LimitLoan.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.LimitLoan.Name = "LimitLoan"
        Me.LimitLoan.Size = New System.Drawing.Size(112, 20)
        Me.LimitLoan.TabIndex = 58
        Me.LimitLoan.Tag = "LimitLoan"
        Me.LimitLoan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.LimitLoan.ThousandsSeparator = True
        Me.LimitLoan.Visible = False
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(180, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(160, 24)
        Me.Button1.TabIndex = 45
        Me.Button1.Text = "เลื่อนการจ่ายไปอีก 1 งวด"
        '
        'btnAddRecord
        '
        Me.btnAddRecord.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnAddRecord.Enabled = False
        Me.btnAddRecord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddRecord.Location = New System.Drawing.Point(8, 8)
        Me.btnAddRecord.Name = "btnAddRecord"
        Me.btnAddRecord.Size = New System.Drawing.Size(168, 24)
        Me.btnAddRecord.TabIndex = 44
        Me.btnAddRecord.Text = "ชำระเงินกู้เพื่อปิดบัญชี"
        Me.btnAddRecord.UseVisualStyleBackColor = False
        '
        'GridEX_Laon
        '
        Me.GridEX_Laon.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX_Laon.AlternatingColors = True
        Me.GridEX_Laon.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX_Laon.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX_Laon.AutomaticSort = False
        Me.GridEX_Laon.ColumnAutoResize = True
        Me.GridEX_Laon.ContextMenu = Me.ContextMenu2
        Me.GridEX_Laon.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout18.LayoutString = resources.GetString("GridEXLayout18.LayoutString")
        Me.GridEX_Laon.DesignTimeLayout = GridEXLayout18
        Me.GridEX_Laon.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX_Laon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX_Laon.GroupByBoxVisible = False
        Me.GridEX_Laon.Location = New System.Drawing.Point(8, 32)
        Me.GridEX_Laon.Name = "GridEX_Laon"
        Me.GridEX_Laon.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX_Laon.Size = New System.Drawing.Size(584, 144)
        Me.GridEX_Laon.TabIndex = 0
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "แสดงตารางเงินกู้"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "เปลี่ยนแปลงสถานะการจ่าย"
        Me.MenuItem2.Visible = False
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "แสดงวิธีคำนวนเงินกู้"
        '
        'cboSelectCompany
        '
        Me.cboSelectCompany.Items.AddRange(New Object() {"PRIROVEX", "Other"})
        Me.cboSelectCompany.Location = New System.Drawing.Point(352, 8)
        Me.cboSelectCompany.Name = "cboSelectCompany"
        Me.cboSelectCompany.Size = New System.Drawing.Size(48, 21)
        Me.cboSelectCompany.TabIndex = 44
        Me.cboSelectCompany.Visible = False
        '
        'cboLoanChoice
        '
        Me.cboLoanChoice.BackColor = System.Drawing.Color.White
        Me.cboLoanChoice.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout12.LayoutString = resources.GetString("GridEXLayout12.LayoutString")
        Me.cboLoanChoice.DesignTimeLayout = GridEXLayout12
        Me.cboLoanChoice.DisplayMember = ""
        Me.cboLoanChoice.Enabled = False
        Me.cboLoanChoice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLoanChoice.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cboLoanChoice.Location = New System.Drawing.Point(296, 8)
        Me.cboLoanChoice.Name = "cboLoanChoice"
        Me.cboLoanChoice.Size = New System.Drawing.Size(52, 20)
        Me.cboLoanChoice.TabIndex = 34
        Me.cboLoanChoice.ValueMember = ""
        Me.cboLoanChoice.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(208, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 20)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "วิธีคิดเงินกู้"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Visible = False
        '
        'GroupBox_LoanHead
        '
        Me.GroupBox_LoanHead.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_LoanHead.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_LoanHead.Controls.Add(Me.CalPMT)
        Me.GroupBox_LoanHead.Controls.Add(Me.chkInFix)
        Me.GroupBox_LoanHead.Controls.Add(Me.chkOld)
        Me.GroupBox_LoanHead.Controls.Add(Me.Button2)
        Me.GroupBox_LoanHead.Controls.Add(Me.NudPM)
        Me.GroupBox_LoanHead.Controls.Add(Me.CcboLoanApprove)
        Me.GroupBox_LoanHead.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox_LoanHead.Controls.Add(Me.GridEX1)
        Me.GroupBox_LoanHead.Controls.Add(Me.btnCalculate)
        Me.GroupBox_LoanHead.Controls.Add(Me.grb_charge)
        Me.GroupBox_LoanHead.Controls.Add(Me.NudLoanPeriod)
        Me.GroupBox_LoanHead.Controls.Add(Me.NudLoanMoney)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label8)
        Me.GroupBox_LoanHead.Controls.Add(Me.OptNonPeriod)
        Me.GroupBox_LoanHead.Controls.Add(Me.OptPeriod)
        Me.GroupBox_LoanHead.Controls.Add(Me.cboLoan)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label1)
        Me.GroupBox_LoanHead.Controls.Add(Me.cboAnnualTerm)
        Me.GroupBox_LoanHead.Controls.Add(Me.NudLoanRemain)
        Me.GroupBox_LoanHead.Controls.Add(Me.NudLoanRange)
        Me.GroupBox_LoanHead.Controls.Add(Me.NudLoanRequest)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label17)
        Me.GroupBox_LoanHead.Controls.Add(Me.txtDocumentNo)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label16)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label15)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label14)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label13)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label12)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label11)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label9)
        Me.GroupBox_LoanHead.Controls.Add(Me.btnSearchPerson)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label5)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label4)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label2)
        Me.GroupBox_LoanHead.Controls.Add(Me.txtPersonCode)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label7)
        Me.GroupBox_LoanHead.Controls.Add(Me.txtRemark)
        Me.GroupBox_LoanHead.Controls.Add(Me.Label6)
        Me.GroupBox_LoanHead.Controls.Add(Me.txtPersonID)
        Me.GroupBox_LoanHead.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox_LoanHead.Name = "GroupBox_LoanHead"
        Me.GroupBox_LoanHead.Size = New System.Drawing.Size(600, 224)
        Me.GroupBox_LoanHead.TabIndex = 1
        Me.GroupBox_LoanHead.TabStop = False
        Me.GroupBox_LoanHead.Text = "ข้อมูลการขอกู้"
        '
        'CalPMT
        '
        Me.CalPMT.AutoSize = True
        Me.CalPMT.Location = New System.Drawing.Point(481, 169)
        Me.CalPMT.Name = "CalPMT"
        Me.CalPMT.Size = New System.Drawing.Size(49, 17)
        Me.CalPMT.TabIndex = 60
        Me.CalPMT.Tag = "CalPMT"
        Me.CalPMT.Text = "PMT"
        Me.CalPMT.UseVisualStyleBackColor = True
        Me.CalPMT.Visible = False
        '
        'chkInFix
        '
        Me.chkInFix.AutoSize = True
        Me.chkInFix.Location = New System.Drawing.Point(481, 154)
        Me.chkInFix.Name = "chkInFix"
        Me.chkInFix.Size = New System.Drawing.Size(108, 17)
        Me.chkInFix.TabIndex = 59
        Me.chkInFix.Tag = "CalFix"
        Me.chkInFix.Text = "อัตราดอกเบี้ยคงที่"
        Me.chkInFix.UseVisualStyleBackColor = True
        '
        'chkOld
        '
        Me.chkOld.AutoSize = True
        Me.chkOld.Location = New System.Drawing.Point(481, 139)
        Me.chkOld.Name = "chkOld"
        Me.chkOld.Size = New System.Drawing.Size(113, 17)
        Me.chkOld.TabIndex = 45
        Me.chkOld.Tag = "CalOld"
        Me.chkOld.Text = "คำนวณรูปแบบเก่า"
        Me.chkOld.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Location = New System.Drawing.Point(392, 184)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 36)
        Me.Button2.TabIndex = 58
        Me.Button2.Text = "Recal"
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Visible = False
        '
        'NudPM
        '
        Me.NudPM.BackColor = System.Drawing.Color.White
        Me.NudPM.Location = New System.Drawing.Point(423, 146)
        Me.NudPM.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NudPM.Name = "NudPM"
        Me.NudPM.Size = New System.Drawing.Size(38, 20)
        Me.NudPM.TabIndex = 57
        Me.NudPM.Tag = "LoanPay_Period"
        Me.NudPM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CcboLoanApprove
        '
        Me.CcboLoanApprove.CalendarMonthBackground = System.Drawing.Color.White
        Me.CcboLoanApprove.Checked = False
        Me.CcboLoanApprove.CustomFormat = "dd/MMM/yyyy"
        Me.CcboLoanApprove.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.CcboLoanApprove.Location = New System.Drawing.Point(100, 116)
        Me.CcboLoanApprove.Name = "CcboLoanApprove"
        Me.CcboLoanApprove.Size = New System.Drawing.Size(112, 20)
        Me.CcboLoanApprove.TabIndex = 56
        Me.CcboLoanApprove.Tag = "LoanApprove_Date"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CalendarMonthBackground = System.Drawing.Color.White
        Me.DateTimePicker1.CustomFormat = "dd/MMM/yyyy"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(342, 116)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(126, 20)
        Me.DateTimePicker1.TabIndex = 52
        Me.DateTimePicker1.Tag = "LoanReceive_Date"
        '
        'GridEX1
        '
        Me.GridEX1.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX1.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX1.AlternatingColors = True
        Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX1.AutomaticSort = False
        Me.GridEX1.ColumnAutoResize = True
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout9.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout9
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(474, 6)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX1.Size = New System.Drawing.Size(122, 95)
        Me.GridEX1.TabIndex = 51
        '
        'btnCalculate
        '
        Me.btnCalculate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCalculate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCalculate.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.btnCalculate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCalculate.Location = New System.Drawing.Point(496, 186)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(100, 36)
        Me.btnCalculate.TabIndex = 43
        Me.btnCalculate.Text = "คำนวณ"
        Me.btnCalculate.UseVisualStyleBackColor = False
        '
        'grb_charge
        '
        Me.grb_charge.Controls.Add(Me.Charge_Period)
        Me.grb_charge.Controls.Add(Me.cbint)
        Me.grb_charge.Controls.Add(Me.NudCharge)
        Me.grb_charge.Location = New System.Drawing.Point(478, 99)
        Me.grb_charge.Name = "grb_charge"
        Me.grb_charge.Size = New System.Drawing.Size(118, 40)
        Me.grb_charge.TabIndex = 42
        Me.grb_charge.TabStop = False
        Me.grb_charge.Text = "อัตราดอกเบี้ย (%)"
        '
        'Charge_Period
        '
        Me.Charge_Period.BackColor = System.Drawing.Color.White
        Me.Charge_Period.Location = New System.Drawing.Point(71, 15)
        Me.Charge_Period.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.Charge_Period.Name = "Charge_Period"
        Me.Charge_Period.Size = New System.Drawing.Size(45, 20)
        Me.Charge_Period.TabIndex = 45
        Me.Charge_Period.Tag = "Charge_Period"
        Me.Charge_Period.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Charge_Period.Visible = False
        '
        'cbint
        '
        Me.cbint.FormattingEnabled = True
        Me.cbint.Items.AddRange(New Object() {"D-ลดต้นลดดอก", "F-คงที่"})
        Me.cbint.Location = New System.Drawing.Point(16, 14)
        Me.cbint.Name = "cbint"
        Me.cbint.Size = New System.Drawing.Size(10, 21)
        Me.cbint.TabIndex = 44
        Me.cbint.Visible = False
        '
        'NudCharge
        '
        Me.NudCharge.BackColor = System.Drawing.Color.White
        Me.NudCharge.DecimalPlaces = 2
        Me.NudCharge.Location = New System.Drawing.Point(16, 15)
        Me.NudCharge.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.NudCharge.Name = "NudCharge"
        Me.NudCharge.Size = New System.Drawing.Size(84, 20)
        Me.NudCharge.TabIndex = 43
        Me.NudCharge.Tag = "Charge"
        Me.NudCharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NudLoanPeriod
        '
        Me.NudLoanPeriod.BackColor = System.Drawing.Color.White
        Me.NudLoanPeriod.Location = New System.Drawing.Point(160, 146)
        Me.NudLoanPeriod.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NudLoanPeriod.Name = "NudLoanPeriod"
        Me.NudLoanPeriod.Size = New System.Drawing.Size(52, 20)
        Me.NudLoanPeriod.TabIndex = 41
        Me.NudLoanPeriod.Tag = "LoanPay_Period"
        Me.NudLoanPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NudLoanMoney
        '
        Me.NudLoanMoney.BackColor = System.Drawing.Color.White
        Me.NudLoanMoney.DecimalPlaces = 2
        Me.NudLoanMoney.Location = New System.Drawing.Point(327, 146)
        Me.NudLoanMoney.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.NudLoanMoney.Name = "NudLoanMoney"
        Me.NudLoanMoney.Size = New System.Drawing.Size(90, 20)
        Me.NudLoanMoney.TabIndex = 40
        Me.NudLoanMoney.Tag = "LoanPay_Money"
        Me.NudLoanMoney.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudLoanMoney.ThousandsSeparator = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 196)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 20)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "บาท"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Visible = False
        '
        'OptNonPeriod
        '
        Me.OptNonPeriod.Location = New System.Drawing.Point(219, 134)
        Me.OptNonPeriod.Name = "OptNonPeriod"
        Me.OptNonPeriod.Size = New System.Drawing.Size(117, 40)
        Me.OptNonPeriod.TabIndex = 38
        Me.OptNonPeriod.Text = "จำนวนเงินที่ต้องการชำระ / งวด"
        '
        'OptPeriod
        '
        Me.OptPeriod.Checked = True
        Me.OptPeriod.Location = New System.Drawing.Point(11, 139)
        Me.OptPeriod.Name = "OptPeriod"
        Me.OptPeriod.Size = New System.Drawing.Size(144, 34)
        Me.OptPeriod.TabIndex = 37
        Me.OptPeriod.TabStop = True
        Me.OptPeriod.Text = "จำนวนงวดที่ต้องการชำระ"
        '
        'cboLoan
        '
        Me.cboLoan.BackColor = System.Drawing.Color.White
        Me.cboLoan.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout16.LayoutString = resources.GetString("GridEXLayout16.LayoutString")
        Me.cboLoan.DesignTimeLayout = GridEXLayout16
        Me.cboLoan.DisplayMember = "Loan_Description"
        Me.cboLoan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLoan.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cboLoan.Location = New System.Drawing.Point(284, 44)
        Me.cboLoan.Name = "cboLoan"
        Me.cboLoan.Size = New System.Drawing.Size(184, 20)
        Me.cboLoan.TabIndex = 36
        Me.cboLoan.Tag = "Loan_Code"
        Me.cboLoan.ValueMember = "Loan_Code"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(216, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "ประเภทเงินกู้"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboAnnualTerm
        '
        Me.cboAnnualTerm.BackColor = System.Drawing.Color.White
        Me.cboAnnualTerm.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout17.LayoutString = resources.GetString("GridEXLayout17.LayoutString")
        Me.cboAnnualTerm.DesignTimeLayout = GridEXLayout17
        Me.cboAnnualTerm.DisplayMember = ""
        Me.cboAnnualTerm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAnnualTerm.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cboAnnualTerm.Location = New System.Drawing.Point(342, 93)
        Me.cboAnnualTerm.Name = "cboAnnualTerm"
        Me.cboAnnualTerm.Size = New System.Drawing.Size(126, 20)
        Me.cboAnnualTerm.TabIndex = 32
        Me.cboAnnualTerm.ValueMember = ""
        '
        'NudLoanRemain
        '
        Me.NudLoanRemain.BackColor = System.Drawing.Color.White
        Me.NudLoanRemain.DecimalPlaces = 2
        Me.NudLoanRemain.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NudLoanRemain.Location = New System.Drawing.Point(342, 72)
        Me.NudLoanRemain.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.NudLoanRemain.Name = "NudLoanRemain"
        Me.NudLoanRemain.Size = New System.Drawing.Size(126, 20)
        Me.NudLoanRemain.TabIndex = 31
        Me.NudLoanRemain.Tag = "FixLoan"
        Me.NudLoanRemain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudLoanRemain.ThousandsSeparator = True
        '
        'NudLoanRange
        '
        Me.NudLoanRange.BackColor = System.Drawing.SystemColors.Window
        Me.NudLoanRange.DecimalPlaces = 2
        Me.NudLoanRange.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NudLoanRange.Location = New System.Drawing.Point(100, 68)
        Me.NudLoanRange.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.NudLoanRange.Name = "NudLoanRange"
        Me.NudLoanRange.ReadOnly = True
        Me.NudLoanRange.Size = New System.Drawing.Size(112, 20)
        Me.NudLoanRange.TabIndex = 29
        Me.NudLoanRange.Tag = ""
        Me.NudLoanRange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudLoanRange.ThousandsSeparator = True
        '
        'NudLoanRequest
        '
        Me.NudLoanRequest.BackColor = System.Drawing.Color.White
        Me.NudLoanRequest.DecimalPlaces = 2
        Me.NudLoanRequest.Location = New System.Drawing.Point(100, 92)
        Me.NudLoanRequest.Maximum = New Decimal(New Integer() {1410065408, 2, 0, 0})
        Me.NudLoanRequest.Name = "NudLoanRequest"
        Me.NudLoanRequest.Size = New System.Drawing.Size(112, 20)
        Me.NudLoanRequest.TabIndex = 28
        Me.NudLoanRequest.Tag = "Loan_Request"
        Me.NudLoanRequest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NudLoanRequest.ThousandsSeparator = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 44)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(84, 20)
        Me.Label17.TabIndex = 25
        Me.Label17.Text = "เลขที่เอกสาร"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDocumentNo
        '
        Me.txtDocumentNo.BackColor = System.Drawing.Color.White
        Me.txtDocumentNo.Location = New System.Drawing.Point(100, 44)
        Me.txtDocumentNo.Name = "txtDocumentNo"
        Me.txtDocumentNo.Size = New System.Drawing.Size(112, 20)
        Me.txtDocumentNo.TabIndex = 24
        Me.txtDocumentNo.Tag = "DocumentNo"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(256, 116)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(84, 20)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "วันที่รับเงิน"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 116)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(84, 20)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "วันที่อนุมัติ"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(496, 68)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(22, 20)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "บาท"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(216, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(22, 16)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "บาท"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(216, 92)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(22, 20)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "บาท"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(256, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(84, 20)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "คงเหลือตามสิทธิ"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(256, 92)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 20)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "ปีสวัสดิการที่ใช้"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSearchPerson
        '
        Me.btnSearchPerson.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnSearchPerson.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSearchPerson.Location = New System.Drawing.Point(240, 20)
        Me.btnSearchPerson.Name = "btnSearchPerson"
        Me.btnSearchPerson.Size = New System.Drawing.Size(40, 20)
        Me.btnSearchPerson.TabIndex = 13
        Me.btnSearchPerson.Text = "..."
        Me.btnSearchPerson.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "จำนวนเงินที่ขอกู้"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "วงเงินการขอกู้"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "รหัสพนักงาน"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPersonCode
        '
        Me.txtPersonCode.BackColor = System.Drawing.Color.White
        Me.txtPersonCode.Location = New System.Drawing.Point(100, 20)
        Me.txtPersonCode.Name = "txtPersonCode"
        Me.txtPersonCode.Size = New System.Drawing.Size(140, 20)
        Me.txtPersonCode.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Info
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(284, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(184, 20)
        Me.Label7.TabIndex = 46
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRemark
        '
        Me.txtRemark.BackColor = System.Drawing.Color.White
        Me.txtRemark.Location = New System.Drawing.Point(100, 189)
        Me.txtRemark.Multiline = True
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemark.Size = New System.Drawing.Size(392, 30)
        Me.txtRemark.TabIndex = 26
        Me.txtRemark.Tag = "Remark"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(26, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 20)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "หมายเหตุ"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPersonID
        '
        Me.txtPersonID.Location = New System.Drawing.Point(100, 20)
        Me.txtPersonID.Name = "txtPersonID"
        Me.txtPersonID.Size = New System.Drawing.Size(52, 20)
        Me.txtPersonID.TabIndex = 54
        Me.txtPersonID.Tag = "Person_ID"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage7.Controls.Add(Me.XpGradientPanel1)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(628, 432)
        Me.TabPage7.TabIndex = 2
        Me.TabPage7.Text = "ผู้ค้ำประกัน"
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.BackColor = System.Drawing.Color.Transparent
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox_Guarantor)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(626, 430)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 279
        '
        'GroupBox_Guarantor
        '
        Me.GroupBox_Guarantor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_Guarantor.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_Guarantor.Controls.Add(Me.Label10)
        Me.GroupBox_Guarantor.Controls.Add(Me.GridEX_Guarantor)
        Me.GroupBox_Guarantor.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox_Guarantor.Name = "GroupBox_Guarantor"
        Me.GroupBox_Guarantor.Size = New System.Drawing.Size(600, 404)
        Me.GroupBox_Guarantor.TabIndex = 0
        Me.GroupBox_Guarantor.TabStop = False
        Me.GroupBox_Guarantor.Text = "ผู้ค้ำประกัน"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label10.Location = New System.Drawing.Point(84, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(344, 16)
        Me.Label10.TabIndex = 1
        '
        'GridEX_Guarantor
        '
        Me.GridEX_Guarantor.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX_Guarantor.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX_Guarantor.AlternatingColors = True
        Me.GridEX_Guarantor.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX_Guarantor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX_Guarantor.ColumnAutoResize = True
        Me.GridEX_Guarantor.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout19.LayoutString = resources.GetString("GridEXLayout19.LayoutString")
        Me.GridEX_Guarantor.DesignTimeLayout = GridEXLayout19
        Me.GridEX_Guarantor.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX_Guarantor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX_Guarantor.GroupByBoxVisible = False
        Me.GridEX_Guarantor.Location = New System.Drawing.Point(8, 44)
        Me.GridEX_Guarantor.Name = "GridEX_Guarantor"
        Me.GridEX_Guarantor.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX_Guarantor.Size = New System.Drawing.Size(584, 348)
        Me.GridEX_Guarantor.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.XpGradientPanel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(628, 432)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ประวัติการขอกู้"
        '
        'XpGradientPanel3
        '
        Me.XpGradientPanel3.Controls.Add(Me.GroupBox_History)
        Me.XpGradientPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel3.EndColor = System.Drawing.Color.Transparent
        Me.XpGradientPanel3.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel3.Name = "XpGradientPanel3"
        Me.XpGradientPanel3.Size = New System.Drawing.Size(626, 430)
        Me.XpGradientPanel3.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel3.TabIndex = 279
        '
        'GroupBox_History
        '
        Me.GroupBox_History.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox_History.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox_History.Controls.Add(Me.LinkLabel1)
        Me.GroupBox_History.Controls.Add(Me.GridEX_LoanHistory)
        Me.GroupBox_History.Location = New System.Drawing.Point(4, 9)
        Me.GroupBox_History.Name = "GroupBox_History"
        Me.GroupBox_History.Size = New System.Drawing.Size(600, 400)
        Me.GroupBox_History.TabIndex = 0
        Me.GroupBox_History.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(8, 368)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(404, 23)
        Me.LinkLabel1.TabIndex = 8
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "หมายเหตุ :: สีน้ำเงินคือชำระเงินเรียบร้อยแล้ว"
        '
        'GridEX_LoanHistory
        '
        Me.GridEX_LoanHistory.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.False
        Me.GridEX_LoanHistory.AlternatingColors = True
        Me.GridEX_LoanHistory.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX_LoanHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX_LoanHistory.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout20.LayoutString = resources.GetString("GridEXLayout20.LayoutString")
        Me.GridEX_LoanHistory.DesignTimeLayout = GridEXLayout20
        Me.GridEX_LoanHistory.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX_LoanHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX_LoanHistory.Location = New System.Drawing.Point(8, 20)
        Me.GridEX_LoanHistory.Name = "GridEX_LoanHistory"
        Me.GridEX_LoanHistory.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX_LoanHistory.Size = New System.Drawing.Size(584, 340)
        Me.GridEX_LoanHistory.TabIndex = 0
        '
        'frmWelfareLoan
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(785, 510)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ButtonBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.leftSandBarDock)
        Me.Controls.Add(Me.rightSandBarDock)
        Me.Controls.Add(Me.bottomSandBarDock)
        Me.Controls.Add(Me.topSandBarDock)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWelfareLoan"
        Me.Text = "ข้อมูลการขอกู้"
        Me.ButtonBarContainerControl1.ResumeLayout(False)
        CType(Me.GridEX_ShowPerson, System.ComponentModel.ISupportInitialize).EndInit()
        Me.topSandBarDock.ResumeLayout(False)
        CType(Me.StatusText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBar1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.GroupBox_LoanDetail.ResumeLayout(False)
        CType(Me.LimitLoan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX_Laon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox_LoanHead.ResumeLayout(False)
        Me.GroupBox_LoanHead.PerformLayout()
        CType(Me.NudPM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb_charge.ResumeLayout(False)
        CType(Me.Charge_Period, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudCharge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudLoanPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudLoanMoney, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudLoanRemain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudLoanRange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudLoanRequest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GroupBox_Guarantor.ResumeLayout(False)
        CType(Me.GridEX_Guarantor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.XpGradientPanel3.ResumeLayout(False)
        Me.GroupBox_History.ResumeLayout(False)
        CType(Me.GridEX_LoanHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
