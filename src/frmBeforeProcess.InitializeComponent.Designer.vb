<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBeforeProcess
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBeforeProcess))
        GridEXLayout1 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout2 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout3 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout4 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout5 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout6 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout7 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout8 = New Janus.Windows.GridEX.GridEXLayout
        GridEXLayout9 = New Janus.Windows.GridEX.GridEXLayout
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImgView = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtYMP = New System.Windows.Forms.TextBox
        Me.txtFName = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.mskDayBe = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.mskOTBe = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.GridEX4 = New Janus.Windows.GridEX.GridEX
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel
        Me.mskOT = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.mskDay = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GridExp = New Janus.Windows.GridEX.GridEX
        Me.GridAllow = New Janus.Windows.GridEX.GridEX
        Me.XpGradientPanel3 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.T13 = New System.Windows.Forms.TextBox
        Me.T9 = New System.Windows.Forms.TextBox
        Me.TxtBBaseHr = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.T8 = New System.Windows.Forms.TextBox
        Me.T7 = New System.Windows.Forms.TextBox
        Me.T16 = New System.Windows.Forms.TextBox
        Me.T12 = New System.Windows.Forms.TextBox
        Me.T15 = New System.Windows.Forms.TextBox
        Me.T11 = New System.Windows.Forms.TextBox
        Me.T14 = New System.Windows.Forms.TextBox
        Me.T10 = New System.Windows.Forms.TextBox
        Me.T6 = New System.Windows.Forms.TextBox
        Me.T5 = New System.Windows.Forms.TextBox
        Me.T4 = New System.Windows.Forms.TextBox
        Me.T3 = New System.Windows.Forms.TextBox
        Me.T2 = New System.Windows.Forms.TextBox
        Me.T1 = New System.Windows.Forms.TextBox
        Me.TxtBDLeave = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.TxtBWorkday = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.TxtBBase = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.TxtBEarly = New System.Windows.Forms.TextBox
        Me.TxtBLate = New System.Windows.Forms.TextBox
        Me.TxtBLeave = New System.Windows.Forms.TextBox
        Me.TxtBAB = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.TxtBOT6 = New System.Windows.Forms.TextBox
        Me.TxtBOT5 = New System.Windows.Forms.TextBox
        Me.TxtBOT4 = New System.Windows.Forms.TextBox
        Me.TxtBOT3 = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.TxtBOT2 = New System.Windows.Forms.TextBox
        Me.TxtBOT1 = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TxtOT6 = New System.Windows.Forms.TextBox
        Me.TxtOT5 = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.TxtOT4 = New System.Windows.Forms.TextBox
        Me.TxtOT2 = New System.Windows.Forms.TextBox
        Me.TxtOT3 = New System.Windows.Forms.TextBox
        Me.txtOT1 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtPFCom = New System.Windows.Forms.TextBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.txtSSFCom = New System.Windows.Forms.TextBox
        Me.txtTotal = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.txtSumExp = New System.Windows.Forms.TextBox
        Me.txtSumAllow = New System.Windows.Forms.TextBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.ChkCal = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel4 = New mdobler.XPCommonControls.XPGradientPanel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.GridEX3 = New Janus.Windows.GridEX.GridEX
        Me.GridEX5 = New Janus.Windows.GridEX.GridEX
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.XpGradientPanel5 = New mdobler.XPCommonControls.XPGradientPanel
        Me.BtnExp = New System.Windows.Forms.Button
        Me.BtnDeleteAllow = New System.Windows.Forms.Button
        Me.GridEX6 = New Janus.Windows.GridEX.GridEX
        Me.GridEX7 = New Janus.Windows.GridEX.GridEX
        Me.txtPFCom_Temp = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtSSFCom_Temp = New System.Windows.Forms.TextBox
        Me.txtTotal_Temp = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtSumExp_Temp = New System.Windows.Forms.TextBox
        Me.txtSumAllow_Temp = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtSalary = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PositionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ByCmb1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ByCmb2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ByCmb3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ByCmb4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ByCmb5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ByCmb6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnProcess = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.txtPersonCode = New System.Windows.Forms.TextBox
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.cmbPeriod = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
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
        Me.ImageList4 = New System.Windows.Forms.ImageList(Me.components)
        Me.smallIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.XpGradientPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpGradientPanel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.GridExp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridAllow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpGradientPanel3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.XpGradientPanel4.SuspendLayout()
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.XpGradientPanel5.SuspendLayout()
        CType(Me.GridEX6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        ' (the key names of ImageList1's images stay unset: the images are not in this source)
        '
        'ImgView
        '
        Me.ImgView.ImageStream = CType(resources.GetObject("ImgView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgView.TransparentColor = System.Drawing.Color.Transparent
        ' (the key names of ImgView's images stay unset: the images are not in this source)
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 488)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1120, 24)
        Me.StatusBar1.TabIndex = 5
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 150
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        '
        'StatusBarPanel4
        '
        Me.StatusBarPanel4.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel4.Icon = CType(resources.GetObject("StatusBarPanel4.Icon"), System.Drawing.Icon)
        Me.StatusBarPanel4.Name = "StatusBarPanel4"
        Me.StatusBarPanel4.Width = 30
        '
        'StatusBarPanel5
        '
        Me.StatusBarPanel5.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel5.Name = "StatusBarPanel5"
        Me.StatusBarPanel5.Width = 50
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Width = 500
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        ' (the key names of ImageList2's images stay unset: the images are not in this source)
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.XpGradientPanel1)
        Me.Panel2.Controls.Add(Me.tlbMenubar)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1120, 488)
        Me.Panel2.TabIndex = 8
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.Splitter1)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 58)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(1120, 430)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 17
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Splitter1.Location = New System.Drawing.Point(199, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(8, 430)
        Me.Splitter1.TabIndex = 17
        Me.Splitter1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtYMP)
        Me.GroupBox1.Controls.Add(Me.txtFName)
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Controls.Add(Me.txtSalary)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(199, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(921, 430)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        '
        'txtYMP
        '
        Me.txtYMP.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtYMP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtYMP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtYMP.Location = New System.Drawing.Point(276, 12)
        Me.txtYMP.Name = "txtYMP"
        Me.txtYMP.Size = New System.Drawing.Size(297, 22)
        Me.txtYMP.TabIndex = 79
        '
        'txtFName
        '
        Me.txtFName.BackColor = System.Drawing.Color.AliceBlue
        Me.txtFName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFName.Location = New System.Drawing.Point(14, 12)
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(256, 22)
        Me.txtFName.TabIndex = 53
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(15, 37)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1124, 393)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.TabPage1.Controls.Add(Me.mskDayBe)
        Me.TabPage1.Controls.Add(Me.mskOTBe)
        Me.TabPage1.Controls.Add(Me.GridEX4)
        Me.TabPage1.Controls.Add(Me.GridEX1)
        Me.TabPage1.Controls.Add(Me.XpGradientPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1116, 367)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "1"
        Me.TabPage1.Text = "ข้อมูลก่อนการประมวลผล"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'mskDayBe
        '
        Me.mskDayBe.BackColor = System.Drawing.Color.SeaShell
        Me.mskDayBe.Location = New System.Drawing.Point(424, 112)
        Me.mskDayBe.Mask = "##-###:##"
        Me.mskDayBe.Name = "mskDayBe"
        Me.mskDayBe.Size = New System.Drawing.Size(56, 20)
        Me.mskDayBe.TabIndex = 271
        Me.mskDayBe.Text = "  -   :  "
        Me.mskDayBe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mskDayBe.Visible = False
        '
        'mskOTBe
        '
        Me.mskOTBe.BackColor = System.Drawing.Color.SeaShell
        Me.mskOTBe.Location = New System.Drawing.Point(424, 88)
        Me.mskOTBe.Mask = "###:##"
        Me.mskOTBe.Name = "mskOTBe"
        Me.mskOTBe.Size = New System.Drawing.Size(56, 20)
        Me.mskOTBe.TabIndex = 272
        Me.mskOTBe.Text = "   :  "
        Me.mskOTBe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mskOTBe.Visible = False
        '
        'GridEX4
        '
        Me.GridEX4.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX4.AlternatingColors = True
        Me.GridEX4.AlternatingRowFormatStyle.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.GridEX4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridEX4.CardWidth = 219
        Me.GridEX4.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX4.DesignTimeLayout = GridEXLayout1
        Me.GridEX4.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX4.ExpandableCards = False
        Me.GridEX4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX4.GroupByBoxVisible = False
        Me.GridEX4.Location = New System.Drawing.Point(288, 28)
        Me.GridEX4.Name = "GridEX4"
        Me.GridEX4.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX4.Size = New System.Drawing.Size(264, 336)
        Me.GridEX4.TabIndex = 275
        Me.GridEX4.TableSpacing = 2
        Me.GridEX4.View = Janus.Windows.GridEX.View.CardView
        '
        'GridEX1
        '
        Me.GridEX1.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.AlternatingColors = True
        Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.GridEX1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridEX1.CardWidth = 227
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout2
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.ExpandableCards = False
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(8, 28)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEX1.Size = New System.Drawing.Size(272, 336)
        Me.GridEX1.TabIndex = 3
        Me.GridEX1.TableSpacing = 2
        Me.GridEX1.View = Janus.Windows.GridEX.View.CardView
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.mskOT)
        Me.XpGradientPanel2.Controls.Add(Me.mskDay)
        Me.XpGradientPanel2.Controls.Add(Me.Label11)
        Me.XpGradientPanel2.Controls.Add(Me.Label3)
        Me.XpGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(1116, 367)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 277
        '
        'mskOT
        '
        Me.mskOT.BackColor = System.Drawing.Color.SeaShell
        Me.mskOT.Location = New System.Drawing.Point(103, 59)
        Me.mskOT.Mask = "###:##"
        Me.mskOT.Name = "mskOT"
        Me.mskOT.Size = New System.Drawing.Size(56, 20)
        Me.mskOT.TabIndex = 269
        Me.mskOT.Text = "   :  "
        Me.mskOT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mskOT.Visible = False
        '
        'mskDay
        '
        Me.mskDay.BackColor = System.Drawing.Color.SeaShell
        Me.mskDay.Location = New System.Drawing.Point(103, 91)
        Me.mskDay.Mask = "##-###:##"
        Me.mskDay.Name = "mskDay"
        Me.mskDay.Size = New System.Drawing.Size(56, 20)
        Me.mskDay.TabIndex = 268
        Me.mskDay.Text = "  -   :  "
        Me.mskDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mskDay.Visible = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label11.Location = New System.Drawing.Point(9, 1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(272, 24)
        Me.Label11.TabIndex = 276
        Me.Label11.Text = "ข้อมูลปกติ"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Location = New System.Drawing.Point(289, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(263, 24)
        Me.Label3.TabIndex = 274
        Me.Label3.Text = "ข้อมูลปรับ"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage2.Controls.Add(Me.GridExp)
        Me.TabPage2.Controls.Add(Me.GridAllow)
        Me.TabPage2.Controls.Add(Me.XpGradientPanel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1116, 367)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "2"
        Me.TabPage2.Text = "ข้อมูลหลังการประมวลผล"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.TabPage2.Visible = False
        '
        'GridExp
        '
        Me.GridExp.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridExp.AlternatingColors = True
        Me.GridExp.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridExp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridExp.AutomaticSort = False
        Me.GridExp.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.GridExp.DesignTimeLayout = GridEXLayout3
        Me.GridExp.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridExp.GroupByBoxVisible = False
        Me.GridExp.Location = New System.Drawing.Point(296, 8)
        Me.GridExp.Name = "GridExp"
        Me.GridExp.Size = New System.Drawing.Size(258, 273)
        Me.GridExp.TabIndex = 3
        '
        'GridAllow
        '
        Me.GridAllow.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridAllow.AlternatingColors = True
        Me.GridAllow.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridAllow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridAllow.AutomaticSort = False
        Me.GridAllow.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.GridAllow.DesignTimeLayout = GridEXLayout4
        Me.GridAllow.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridAllow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridAllow.GroupByBoxVisible = False
        Me.GridAllow.Location = New System.Drawing.Point(8, 8)
        Me.GridAllow.Name = "GridAllow"
        Me.GridAllow.Size = New System.Drawing.Size(280, 273)
        Me.GridAllow.TabIndex = 2
        '
        'XpGradientPanel3
        '
        Me.XpGradientPanel3.Controls.Add(Me.GroupBox4)
        Me.XpGradientPanel3.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel3.Controls.Add(Me.Button2)
        Me.XpGradientPanel3.Controls.Add(Me.txtPFCom)
        Me.XpGradientPanel3.Controls.Add(Me.Label71)
        Me.XpGradientPanel3.Controls.Add(Me.txtSSFCom)
        Me.XpGradientPanel3.Controls.Add(Me.txtTotal)
        Me.XpGradientPanel3.Controls.Add(Me.Label70)
        Me.XpGradientPanel3.Controls.Add(Me.Label72)
        Me.XpGradientPanel3.Controls.Add(Me.Label74)
        Me.XpGradientPanel3.Controls.Add(Me.txtSumExp)
        Me.XpGradientPanel3.Controls.Add(Me.txtSumAllow)
        Me.XpGradientPanel3.Controls.Add(Me.Label73)
        Me.XpGradientPanel3.Controls.Add(Me.ChkCal)
        Me.XpGradientPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel3.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel3.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel3.Name = "XpGradientPanel3"
        Me.XpGradientPanel3.Size = New System.Drawing.Size(1116, 367)
        Me.XpGradientPanel3.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel3.TabIndex = 66
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.T13)
        Me.GroupBox4.Controls.Add(Me.T9)
        Me.GroupBox4.Controls.Add(Me.TxtBBaseHr)
        Me.GroupBox4.Controls.Add(Me.Label45)
        Me.GroupBox4.Controls.Add(Me.T8)
        Me.GroupBox4.Controls.Add(Me.T7)
        Me.GroupBox4.Controls.Add(Me.T16)
        Me.GroupBox4.Controls.Add(Me.T12)
        Me.GroupBox4.Controls.Add(Me.T15)
        Me.GroupBox4.Controls.Add(Me.T11)
        Me.GroupBox4.Controls.Add(Me.T14)
        Me.GroupBox4.Controls.Add(Me.T10)
        Me.GroupBox4.Controls.Add(Me.T6)
        Me.GroupBox4.Controls.Add(Me.T5)
        Me.GroupBox4.Controls.Add(Me.T4)
        Me.GroupBox4.Controls.Add(Me.T3)
        Me.GroupBox4.Controls.Add(Me.T2)
        Me.GroupBox4.Controls.Add(Me.T1)
        Me.GroupBox4.Controls.Add(Me.TxtBDLeave)
        Me.GroupBox4.Controls.Add(Me.Label44)
        Me.GroupBox4.Controls.Add(Me.TxtBWorkday)
        Me.GroupBox4.Controls.Add(Me.Label43)
        Me.GroupBox4.Controls.Add(Me.TxtBBase)
        Me.GroupBox4.Controls.Add(Me.Label54)
        Me.GroupBox4.Controls.Add(Me.TxtBEarly)
        Me.GroupBox4.Controls.Add(Me.TxtBLate)
        Me.GroupBox4.Controls.Add(Me.TxtBLeave)
        Me.GroupBox4.Controls.Add(Me.TxtBAB)
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.GroupBox4.Controls.Add(Me.Label40)
        Me.GroupBox4.Controls.Add(Me.Label41)
        Me.GroupBox4.Controls.Add(Me.Label42)
        Me.GroupBox4.Controls.Add(Me.TxtBOT6)
        Me.GroupBox4.Controls.Add(Me.TxtBOT5)
        Me.GroupBox4.Controls.Add(Me.TxtBOT4)
        Me.GroupBox4.Controls.Add(Me.TxtBOT3)
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.TxtBOT2)
        Me.GroupBox4.Controls.Add(Me.TxtBOT1)
        Me.GroupBox4.Controls.Add(Me.Label37)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Location = New System.Drawing.Point(580, 121)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(310, 243)
        Me.GroupBox4.TabIndex = 75
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "ข้อมูลก่อนการประมวลผล"
        '
        'T13
        '
        Me.T13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T13.BackColor = System.Drawing.Color.LightBlue
        Me.T13.Location = New System.Drawing.Point(281, 84)
        Me.T13.Name = "T13"
        Me.T13.ReadOnly = True
        Me.T13.Size = New System.Drawing.Size(21, 20)
        Me.T13.TabIndex = 132
        '
        'T9
        '
        Me.T9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T9.BackColor = System.Drawing.Color.LightBlue
        Me.T9.Location = New System.Drawing.Point(256, 84)
        Me.T9.Name = "T9"
        Me.T9.ReadOnly = True
        Me.T9.Size = New System.Drawing.Size(21, 20)
        Me.T9.TabIndex = 131
        '
        'TxtBBaseHr
        '
        Me.TxtBBaseHr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBBaseHr.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBBaseHr.Location = New System.Drawing.Point(241, 55)
        Me.TxtBBaseHr.Name = "TxtBBaseHr"
        Me.TxtBBaseHr.ReadOnly = True
        Me.TxtBBaseHr.Size = New System.Drawing.Size(57, 20)
        Me.TxtBBaseHr.TabIndex = 130
        '
        'Label45
        '
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Location = New System.Drawing.Point(149, 58)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(86, 13)
        Me.Label45.TabIndex = 129
        Me.Label45.Text = "ฐานชั่วโมงทำงาน"
        '
        'T8
        '
        Me.T8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T8.BackColor = System.Drawing.Color.LightBlue
        Me.T8.Location = New System.Drawing.Point(114, 206)
        Me.T8.Name = "T8"
        Me.T8.ReadOnly = True
        Me.T8.Size = New System.Drawing.Size(26, 20)
        Me.T8.TabIndex = 128
        '
        'T7
        '
        Me.T7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T7.BackColor = System.Drawing.Color.LightBlue
        Me.T7.Location = New System.Drawing.Point(114, 182)
        Me.T7.Name = "T7"
        Me.T7.ReadOnly = True
        Me.T7.Size = New System.Drawing.Size(26, 20)
        Me.T7.TabIndex = 127
        '
        'T16
        '
        Me.T16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T16.BackColor = System.Drawing.Color.LightBlue
        Me.T16.Location = New System.Drawing.Point(281, 157)
        Me.T16.Name = "T16"
        Me.T16.ReadOnly = True
        Me.T16.Size = New System.Drawing.Size(21, 20)
        Me.T16.TabIndex = 126
        '
        'T12
        '
        Me.T12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T12.BackColor = System.Drawing.Color.LightBlue
        Me.T12.Location = New System.Drawing.Point(256, 157)
        Me.T12.Name = "T12"
        Me.T12.ReadOnly = True
        Me.T12.Size = New System.Drawing.Size(21, 20)
        Me.T12.TabIndex = 125
        '
        'T15
        '
        Me.T15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T15.BackColor = System.Drawing.Color.LightBlue
        Me.T15.Location = New System.Drawing.Point(281, 132)
        Me.T15.Name = "T15"
        Me.T15.ReadOnly = True
        Me.T15.Size = New System.Drawing.Size(21, 20)
        Me.T15.TabIndex = 124
        '
        'T11
        '
        Me.T11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T11.BackColor = System.Drawing.Color.LightBlue
        Me.T11.Location = New System.Drawing.Point(256, 132)
        Me.T11.Name = "T11"
        Me.T11.ReadOnly = True
        Me.T11.Size = New System.Drawing.Size(21, 20)
        Me.T11.TabIndex = 123
        '
        'T14
        '
        Me.T14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T14.BackColor = System.Drawing.Color.LightBlue
        Me.T14.Location = New System.Drawing.Point(281, 108)
        Me.T14.Name = "T14"
        Me.T14.ReadOnly = True
        Me.T14.Size = New System.Drawing.Size(21, 20)
        Me.T14.TabIndex = 122
        '
        'T10
        '
        Me.T10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T10.BackColor = System.Drawing.Color.LightBlue
        Me.T10.Location = New System.Drawing.Point(256, 108)
        Me.T10.Name = "T10"
        Me.T10.ReadOnly = True
        Me.T10.Size = New System.Drawing.Size(21, 20)
        Me.T10.TabIndex = 121
        '
        'T6
        '
        Me.T6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T6.BackColor = System.Drawing.Color.LightBlue
        Me.T6.Location = New System.Drawing.Point(113, 157)
        Me.T6.Name = "T6"
        Me.T6.ReadOnly = True
        Me.T6.Size = New System.Drawing.Size(26, 20)
        Me.T6.TabIndex = 120
        '
        'T5
        '
        Me.T5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T5.BackColor = System.Drawing.Color.LightBlue
        Me.T5.Location = New System.Drawing.Point(113, 131)
        Me.T5.Name = "T5"
        Me.T5.ReadOnly = True
        Me.T5.Size = New System.Drawing.Size(26, 20)
        Me.T5.TabIndex = 119
        '
        'T4
        '
        Me.T4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T4.BackColor = System.Drawing.Color.LightBlue
        Me.T4.Location = New System.Drawing.Point(113, 104)
        Me.T4.Name = "T4"
        Me.T4.ReadOnly = True
        Me.T4.Size = New System.Drawing.Size(26, 20)
        Me.T4.TabIndex = 118
        '
        'T3
        '
        Me.T3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T3.BackColor = System.Drawing.Color.LightBlue
        Me.T3.Location = New System.Drawing.Point(113, 78)
        Me.T3.Name = "T3"
        Me.T3.ReadOnly = True
        Me.T3.Size = New System.Drawing.Size(26, 20)
        Me.T3.TabIndex = 117
        '
        'T2
        '
        Me.T2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T2.BackColor = System.Drawing.Color.LightBlue
        Me.T2.Location = New System.Drawing.Point(113, 52)
        Me.T2.Name = "T2"
        Me.T2.ReadOnly = True
        Me.T2.Size = New System.Drawing.Size(26, 20)
        Me.T2.TabIndex = 116
        '
        'T1
        '
        Me.T1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.T1.BackColor = System.Drawing.Color.LightBlue
        Me.T1.Location = New System.Drawing.Point(113, 26)
        Me.T1.Name = "T1"
        Me.T1.ReadOnly = True
        Me.T1.Size = New System.Drawing.Size(26, 20)
        Me.T1.TabIndex = 115
        '
        'TxtBDLeave
        '
        Me.TxtBDLeave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBDLeave.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBDLeave.Location = New System.Drawing.Point(231, 157)
        Me.TxtBDLeave.Name = "TxtBDLeave"
        Me.TxtBDLeave.ReadOnly = True
        Me.TxtBDLeave.Size = New System.Drawing.Size(21, 20)
        Me.TxtBDLeave.TabIndex = 114
        '
        'Label44
        '
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Location = New System.Drawing.Point(148, 160)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(83, 13)
        Me.Label44.TabIndex = 113
        Me.Label44.Text = "ลา(หักเงิน) ==>>"
        '
        'TxtBWorkday
        '
        Me.TxtBWorkday.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBWorkday.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBWorkday.Location = New System.Drawing.Point(231, 84)
        Me.TxtBWorkday.Name = "TxtBWorkday"
        Me.TxtBWorkday.ReadOnly = True
        Me.TxtBWorkday.Size = New System.Drawing.Size(21, 20)
        Me.TxtBWorkday.TabIndex = 112
        '
        'Label43
        '
        Me.Label43.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Location = New System.Drawing.Point(149, 87)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(51, 13)
        Me.Label43.TabIndex = 111
        Me.Label43.Text = "วันทำงาน"
        '
        'TxtBBase
        '
        Me.TxtBBase.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBBase.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBBase.Location = New System.Drawing.Point(240, 29)
        Me.TxtBBase.Name = "TxtBBase"
        Me.TxtBBase.ReadOnly = True
        Me.TxtBBase.Size = New System.Drawing.Size(57, 20)
        Me.TxtBBase.TabIndex = 110
        '
        'Label54
        '
        Me.Label54.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Location = New System.Drawing.Point(149, 32)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(70, 13)
        Me.Label54.TabIndex = 109
        Me.Label54.Text = "ฐานวันทำงาน"
        '
        'TxtBEarly
        '
        Me.TxtBEarly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBEarly.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBEarly.Location = New System.Drawing.Point(81, 206)
        Me.TxtBEarly.Name = "TxtBEarly"
        Me.TxtBEarly.ReadOnly = True
        Me.TxtBEarly.Size = New System.Drawing.Size(27, 20)
        Me.TxtBEarly.TabIndex = 99
        '
        'TxtBLate
        '
        Me.TxtBLate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBLate.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBLate.Location = New System.Drawing.Point(81, 182)
        Me.TxtBLate.Name = "TxtBLate"
        Me.TxtBLate.ReadOnly = True
        Me.TxtBLate.Size = New System.Drawing.Size(27, 20)
        Me.TxtBLate.TabIndex = 98
        '
        'TxtBLeave
        '
        Me.TxtBLeave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBLeave.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBLeave.Location = New System.Drawing.Point(231, 132)
        Me.TxtBLeave.Name = "TxtBLeave"
        Me.TxtBLeave.ReadOnly = True
        Me.TxtBLeave.Size = New System.Drawing.Size(21, 20)
        Me.TxtBLeave.TabIndex = 97
        '
        'TxtBAB
        '
        Me.TxtBAB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBAB.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBAB.Location = New System.Drawing.Point(231, 108)
        Me.TxtBAB.Name = "TxtBAB"
        Me.TxtBAB.ReadOnly = True
        Me.TxtBAB.Size = New System.Drawing.Size(21, 20)
        Me.TxtBAB.TabIndex = 96
        '
        'Label39
        '
        Me.Label39.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Location = New System.Drawing.Point(9, 208)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(74, 13)
        Me.Label39.TabIndex = 95
        Me.Label39.Text = "ออกก่อน ==>>"
        '
        'Label40
        '
        Me.Label40.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Location = New System.Drawing.Point(9, 185)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(64, 13)
        Me.Label40.TabIndex = 94
        Me.Label40.Text = "มาสาย ==>>"
        '
        'Label41
        '
        Me.Label41.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.Location = New System.Drawing.Point(148, 135)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(78, 13)
        Me.Label41.TabIndex = 93
        Me.Label41.Text = "ลา(ไม่หัก) ==>>"
        '
        'Label42
        '
        Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Location = New System.Drawing.Point(148, 113)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(52, 13)
        Me.Label42.TabIndex = 92
        Me.Label42.Text = "ขาด ==>>"
        '
        'TxtBOT6
        '
        Me.TxtBOT6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBOT6.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBOT6.Location = New System.Drawing.Point(81, 157)
        Me.TxtBOT6.Name = "TxtBOT6"
        Me.TxtBOT6.ReadOnly = True
        Me.TxtBOT6.Size = New System.Drawing.Size(26, 20)
        Me.TxtBOT6.TabIndex = 91
        '
        'TxtBOT5
        '
        Me.TxtBOT5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBOT5.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBOT5.Location = New System.Drawing.Point(81, 131)
        Me.TxtBOT5.Name = "TxtBOT5"
        Me.TxtBOT5.ReadOnly = True
        Me.TxtBOT5.Size = New System.Drawing.Size(26, 20)
        Me.TxtBOT5.TabIndex = 90
        '
        'TxtBOT4
        '
        Me.TxtBOT4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBOT4.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBOT4.Location = New System.Drawing.Point(81, 105)
        Me.TxtBOT4.Name = "TxtBOT4"
        Me.TxtBOT4.ReadOnly = True
        Me.TxtBOT4.Size = New System.Drawing.Size(26, 20)
        Me.TxtBOT4.TabIndex = 89
        '
        'TxtBOT3
        '
        Me.TxtBOT3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBOT3.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBOT3.Location = New System.Drawing.Point(81, 79)
        Me.TxtBOT3.Name = "TxtBOT3"
        Me.TxtBOT3.ReadOnly = True
        Me.TxtBOT3.Size = New System.Drawing.Size(26, 20)
        Me.TxtBOT3.TabIndex = 88
        '
        'Label38
        '
        Me.Label38.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Location = New System.Drawing.Point(8, 160)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(58, 13)
        Me.Label38.TabIndex = 86
        Me.Label38.Text = "โอที6 ==>>"
        '
        'TxtBOT2
        '
        Me.TxtBOT2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBOT2.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBOT2.Location = New System.Drawing.Point(81, 52)
        Me.TxtBOT2.Name = "TxtBOT2"
        Me.TxtBOT2.ReadOnly = True
        Me.TxtBOT2.Size = New System.Drawing.Size(26, 20)
        Me.TxtBOT2.TabIndex = 87
        '
        'TxtBOT1
        '
        Me.TxtBOT1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtBOT1.BackColor = System.Drawing.Color.LightBlue
        Me.TxtBOT1.Location = New System.Drawing.Point(81, 26)
        Me.TxtBOT1.Name = "TxtBOT1"
        Me.TxtBOT1.ReadOnly = True
        Me.TxtBOT1.Size = New System.Drawing.Size(26, 20)
        Me.TxtBOT1.TabIndex = 86
        '
        'Label37
        '
        Me.Label37.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Location = New System.Drawing.Point(8, 134)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(58, 13)
        Me.Label37.TabIndex = 81
        Me.Label37.Text = "โอที5 ==>>"
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Location = New System.Drawing.Point(8, 107)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(58, 13)
        Me.Label32.TabIndex = 69
        Me.Label32.Text = "โอที4 ==>>"
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Location = New System.Drawing.Point(8, 82)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(58, 13)
        Me.Label31.TabIndex = 68
        Me.Label31.Text = "โอที3 ==>>"
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(8, 55)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(58, 13)
        Me.Label30.TabIndex = 67
        Me.Label30.Text = "โอที2 ==>>"
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(8, 31)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(58, 13)
        Me.Label29.TabIndex = 66
        Me.Label29.Text = "โอที1 ==>>"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.TxtOT6)
        Me.GroupBox3.Controls.Add(Me.TxtOT5)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.TxtOT4)
        Me.GroupBox3.Controls.Add(Me.TxtOT2)
        Me.GroupBox3.Controls.Add(Me.TxtOT3)
        Me.GroupBox3.Controls.Add(Me.txtOT1)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Location = New System.Drawing.Point(580, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(310, 110)
        Me.GroupBox3.TabIndex = 74
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ข้อมูลจากหน้าตั้งค่า"
        '
        'TxtOT6
        '
        Me.TxtOT6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtOT6.BackColor = System.Drawing.Color.LightBlue
        Me.TxtOT6.Location = New System.Drawing.Point(223, 79)
        Me.TxtOT6.Name = "TxtOT6"
        Me.TxtOT6.ReadOnly = True
        Me.TxtOT6.Size = New System.Drawing.Size(57, 20)
        Me.TxtOT6.TabIndex = 85
        Me.TxtOT6.Visible = False
        '
        'TxtOT5
        '
        Me.TxtOT5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtOT5.BackColor = System.Drawing.Color.LightBlue
        Me.TxtOT5.Location = New System.Drawing.Point(63, 80)
        Me.TxtOT5.Name = "TxtOT5"
        Me.TxtOT5.ReadOnly = True
        Me.TxtOT5.Size = New System.Drawing.Size(57, 20)
        Me.TxtOT5.TabIndex = 84
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(286, 83)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(24, 13)
        Me.Label33.TabIndex = 83
        Me.Label33.Text = "เท่า"
        Me.Label33.Visible = False
        '
        'Label34
        '
        Me.Label34.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(125, 83)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(24, 13)
        Me.Label34.TabIndex = 82
        Me.Label34.Text = "เท่า"
        '
        'Label35
        '
        Me.Label35.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Location = New System.Drawing.Point(161, 83)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(58, 13)
        Me.Label35.TabIndex = 81
        Me.Label35.Text = "โอที6 ==>>"
        Me.Label35.Visible = False
        '
        'Label36
        '
        Me.Label36.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Location = New System.Drawing.Point(3, 83)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(58, 13)
        Me.Label36.TabIndex = 80
        Me.Label36.Text = "โอที5 ==>>"
        '
        'TxtOT4
        '
        Me.TxtOT4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtOT4.BackColor = System.Drawing.Color.LightBlue
        Me.TxtOT4.Location = New System.Drawing.Point(223, 49)
        Me.TxtOT4.Name = "TxtOT4"
        Me.TxtOT4.ReadOnly = True
        Me.TxtOT4.Size = New System.Drawing.Size(57, 20)
        Me.TxtOT4.TabIndex = 79
        '
        'TxtOT2
        '
        Me.TxtOT2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtOT2.BackColor = System.Drawing.Color.LightBlue
        Me.TxtOT2.Location = New System.Drawing.Point(223, 17)
        Me.TxtOT2.Name = "TxtOT2"
        Me.TxtOT2.ReadOnly = True
        Me.TxtOT2.Size = New System.Drawing.Size(57, 20)
        Me.TxtOT2.TabIndex = 78
        '
        'TxtOT3
        '
        Me.TxtOT3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtOT3.BackColor = System.Drawing.Color.LightBlue
        Me.TxtOT3.Location = New System.Drawing.Point(62, 50)
        Me.TxtOT3.Name = "TxtOT3"
        Me.TxtOT3.ReadOnly = True
        Me.TxtOT3.Size = New System.Drawing.Size(57, 20)
        Me.TxtOT3.TabIndex = 77
        '
        'txtOT1
        '
        Me.txtOT1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtOT1.BackColor = System.Drawing.Color.LightBlue
        Me.txtOT1.Location = New System.Drawing.Point(62, 18)
        Me.txtOT1.Name = "txtOT1"
        Me.txtOT1.ReadOnly = True
        Me.txtOT1.Size = New System.Drawing.Size(57, 20)
        Me.txtOT1.TabIndex = 76
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(286, 53)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(24, 13)
        Me.Label28.TabIndex = 72
        Me.Label28.Text = "เท่า"
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(286, 21)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 13)
        Me.Label27.TabIndex = 71
        Me.Label27.Text = "เท่า"
        '
        'Label26
        '
        Me.Label26.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(125, 53)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(24, 13)
        Me.Label26.TabIndex = 70
        Me.Label26.Text = "เท่า"
        '
        'Label25
        '
        Me.Label25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Location = New System.Drawing.Point(125, 21)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(24, 13)
        Me.Label25.TabIndex = 69
        Me.Label25.Text = "เท่า"
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(161, 53)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(58, 13)
        Me.Label24.TabIndex = 68
        Me.Label24.Text = "โอที4 ==>>"
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(161, 21)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(58, 13)
        Me.Label23.TabIndex = 67
        Me.Label23.Text = "โอที2 ==>>"
        '
        'Label22
        '
        Me.Label22.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(3, 53)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 13)
        Me.Label22.TabIndex = 66
        Me.Label22.Text = "โอที3 ==>>"
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(3, 21)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(58, 13)
        Me.Label21.TabIndex = 65
        Me.Label21.Text = "โอที1 ==>>"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(371, 341)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(183, 24)
        Me.Button2.TabIndex = 72
        Me.Button2.Text = "คำนวณภาษี/ประกันสังคมใหม่"
        '
        'txtPFCom
        '
        Me.txtPFCom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPFCom.Location = New System.Drawing.Point(166, 340)
        Me.txtPFCom.Name = "txtPFCom"
        Me.txtPFCom.Size = New System.Drawing.Size(105, 20)
        Me.txtPFCom.TabIndex = 59
        '
        'Label71
        '
        Me.Label71.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label71.AutoSize = True
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Location = New System.Drawing.Point(7, 343)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(129, 13)
        Me.Label71.TabIndex = 61
        Me.Label71.Text = "กองทุนสำรองฯบริษัทสมทบ"
        '
        'txtSSFCom
        '
        Me.txtSSFCom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSSFCom.Location = New System.Drawing.Point(166, 318)
        Me.txtSSFCom.Name = "txtSSFCom"
        Me.txtSSFCom.Size = New System.Drawing.Size(105, 20)
        Me.txtSSFCom.TabIndex = 58
        '
        'txtTotal
        '
        Me.txtTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTotal.BackColor = System.Drawing.Color.LightBlue
        Me.txtTotal.Location = New System.Drawing.Point(448, 317)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(105, 20)
        Me.txtTotal.TabIndex = 57
        '
        'Label70
        '
        Me.Label70.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Location = New System.Drawing.Point(7, 321)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(120, 13)
        Me.Label70.TabIndex = 60
        Me.Label70.Text = "ประกันสังคมบริษัทสมทบ"
        '
        'Label72
        '
        Me.Label72.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label72.AutoSize = True
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Location = New System.Drawing.Point(5, 294)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(57, 13)
        Me.Label72.TabIndex = 62
        Me.Label72.Text = "รวมรายได้"
        '
        'Label74
        '
        Me.Label74.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label74.AutoSize = True
        Me.Label74.BackColor = System.Drawing.Color.Transparent
        Me.Label74.Location = New System.Drawing.Point(368, 320)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(57, 13)
        Me.Label74.TabIndex = 64
        Me.Label74.Text = "เงินได้สุทธิ"
        '
        'txtSumExp
        '
        Me.txtSumExp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSumExp.BackColor = System.Drawing.Color.LightBlue
        Me.txtSumExp.Location = New System.Drawing.Point(448, 286)
        Me.txtSumExp.Name = "txtSumExp"
        Me.txtSumExp.ReadOnly = True
        Me.txtSumExp.Size = New System.Drawing.Size(105, 20)
        Me.txtSumExp.TabIndex = 56
        '
        'txtSumAllow
        '
        Me.txtSumAllow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSumAllow.BackColor = System.Drawing.Color.LightBlue
        Me.txtSumAllow.Location = New System.Drawing.Point(166, 287)
        Me.txtSumAllow.Name = "txtSumAllow"
        Me.txtSumAllow.ReadOnly = True
        Me.txtSumAllow.Size = New System.Drawing.Size(105, 20)
        Me.txtSumAllow.TabIndex = 55
        '
        'Label73
        '
        Me.Label73.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label73.AutoSize = True
        Me.Label73.BackColor = System.Drawing.Color.Transparent
        Me.Label73.Location = New System.Drawing.Point(367, 293)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(58, 13)
        Me.Label73.TabIndex = 63
        Me.Label73.Text = "รวมรายหัก"
        '
        'ChkCal
        '
        Me.ChkCal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkCal.AutoSize = True
        Me.ChkCal.BackColor = System.Drawing.Color.Transparent
        Me.ChkCal.Location = New System.Drawing.Point(275, 344)
        Me.ChkCal.Name = "ChkCal"
        Me.ChkCal.Size = New System.Drawing.Size(99, 17)
        Me.ChkCal.TabIndex = 73
        Me.ChkCal.Text = "แสดงวิธีคำนวณ"
        Me.ChkCal.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage3.Controls.Add(Me.XpGradientPanel4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1116, 394)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "ข้อมูลรายการได้ / รายการหักก่อนประมวลผลต่องวด"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'XpGradientPanel4
        '
        Me.XpGradientPanel4.Controls.Add(Me.Label6)
        Me.XpGradientPanel4.Controls.Add(Me.Button1)
        Me.XpGradientPanel4.Controls.Add(Me.GridEX3)
        Me.XpGradientPanel4.Controls.Add(Me.GridEX5)
        Me.XpGradientPanel4.Controls.Add(Me.Label5)
        Me.XpGradientPanel4.Controls.Add(Me.Label1)
        Me.XpGradientPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel4.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel4.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel4.Name = "XpGradientPanel4"
        Me.XpGradientPanel4.Size = New System.Drawing.Size(1116, 394)
        Me.XpGradientPanel4.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel4.TabIndex = 278
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(97, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 16)
        Me.Label6.TabIndex = 84
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(913, 377)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(93, 28)
        Me.Button1.TabIndex = 83
        Me.Button1.Text = "บันทึก"
        Me.Button1.Visible = False
        '
        'GridEX3
        '
        Me.GridEX3.AlternatingColors = True
        Me.GridEX3.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridEX3.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.GridEX3.DesignTimeLayout = GridEXLayout5
        Me.GridEX3.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX3.Enabled = False
        Me.GridEX3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX3.GroupByBoxVisible = False
        Me.GridEX3.Location = New System.Drawing.Point(12, 70)
        Me.GridEX3.Name = "GridEX3"
        Me.GridEX3.Size = New System.Drawing.Size(249, 308)
        Me.GridEX3.TabIndex = 16
        '
        'GridEX5
        '
        Me.GridEX5.AlternatingColors = True
        Me.GridEX5.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridEX5.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout6.LayoutString")
        Me.GridEX5.DesignTimeLayout = GridEXLayout6
        Me.GridEX5.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX5.Enabled = False
        Me.GridEX5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX5.GroupByBoxVisible = False
        Me.GridEX5.Location = New System.Drawing.Point(280, 69)
        Me.GridEX5.Name = "GridEX5"
        Me.GridEX5.Size = New System.Drawing.Size(263, 308)
        Me.GridEX5.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(277, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "รายการหัก"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(9, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "รายการได้"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.XpGradientPanel5)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1116, 367)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "รายการที่แก้ไขหลังการประมวลผล"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'XpGradientPanel5
        '
        Me.XpGradientPanel5.Controls.Add(Me.BtnExp)
        Me.XpGradientPanel5.Controls.Add(Me.BtnDeleteAllow)
        Me.XpGradientPanel5.Controls.Add(Me.GridEX6)
        Me.XpGradientPanel5.Controls.Add(Me.GridEX7)
        Me.XpGradientPanel5.Controls.Add(Me.txtPFCom_Temp)
        Me.XpGradientPanel5.Controls.Add(Me.Label16)
        Me.XpGradientPanel5.Controls.Add(Me.txtSSFCom_Temp)
        Me.XpGradientPanel5.Controls.Add(Me.txtTotal_Temp)
        Me.XpGradientPanel5.Controls.Add(Me.Label17)
        Me.XpGradientPanel5.Controls.Add(Me.Label18)
        Me.XpGradientPanel5.Controls.Add(Me.Label19)
        Me.XpGradientPanel5.Controls.Add(Me.txtSumExp_Temp)
        Me.XpGradientPanel5.Controls.Add(Me.txtSumAllow_Temp)
        Me.XpGradientPanel5.Controls.Add(Me.Label20)
        Me.XpGradientPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel5.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel5.Location = New System.Drawing.Point(3, 3)
        Me.XpGradientPanel5.Name = "XpGradientPanel5"
        Me.XpGradientPanel5.Size = New System.Drawing.Size(1110, 361)
        Me.XpGradientPanel5.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel5.TabIndex = 67
        '
        'BtnExp
        '
        Me.BtnExp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnExp.Location = New System.Drawing.Point(294, 332)
        Me.BtnExp.Name = "BtnExp"
        Me.BtnExp.Size = New System.Drawing.Size(249, 23)
        Me.BtnExp.TabIndex = 68
        Me.BtnExp.Text = "ลบการแก้ไขรายการหักหลังการประมวลผล"
        Me.BtnExp.UseVisualStyleBackColor = True
        '
        'BtnDeleteAllow
        '
        Me.BtnDeleteAllow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnDeleteAllow.Location = New System.Drawing.Point(7, 332)
        Me.BtnDeleteAllow.Name = "BtnDeleteAllow"
        Me.BtnDeleteAllow.Size = New System.Drawing.Size(273, 23)
        Me.BtnDeleteAllow.TabIndex = 67
        Me.BtnDeleteAllow.Text = "ลบการแก้ไขรายการได้หลังการประมวลผล"
        Me.BtnDeleteAllow.UseVisualStyleBackColor = True
        '
        'GridEX6
        '
        Me.GridEX6.AlternatingColors = True
        Me.GridEX6.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridEX6.AutomaticSort = False
        Me.GridEX6.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.GridEX6.DesignTimeLayout = GridEXLayout7
        Me.GridEX6.GroupByBoxVisible = False
        Me.GridEX6.Location = New System.Drawing.Point(288, 4)
        Me.GridEX6.Name = "GridEX6"
        Me.GridEX6.Size = New System.Drawing.Size(280, 323)
        Me.GridEX6.TabIndex = 66
        '
        'GridEX7
        '
        Me.GridEX7.AlternatingColors = True
        Me.GridEX7.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridEX7.AutomaticSort = False
        Me.GridEX7.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout8.LayoutString")
        Me.GridEX7.DesignTimeLayout = GridEXLayout8
        Me.GridEX7.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX7.GroupByBoxVisible = False
        Me.GridEX7.Location = New System.Drawing.Point(3, 5)
        Me.GridEX7.Name = "GridEX7"
        Me.GridEX7.Size = New System.Drawing.Size(280, 323)
        Me.GridEX7.TabIndex = 65
        '
        'txtPFCom_Temp
        '
        Me.txtPFCom_Temp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPFCom_Temp.Location = New System.Drawing.Point(185, 361)
        Me.txtPFCom_Temp.Name = "txtPFCom_Temp"
        Me.txtPFCom_Temp.Size = New System.Drawing.Size(105, 20)
        Me.txtPFCom_Temp.TabIndex = 59
        Me.txtPFCom_Temp.Visible = False
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(7, 364)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(129, 13)
        Me.Label16.TabIndex = 61
        Me.Label16.Text = "กองทุนสำรองฯบริษัทสมทบ"
        Me.Label16.Visible = False
        '
        'txtSSFCom_Temp
        '
        Me.txtSSFCom_Temp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSSFCom_Temp.Location = New System.Drawing.Point(185, 339)
        Me.txtSSFCom_Temp.Name = "txtSSFCom_Temp"
        Me.txtSSFCom_Temp.Size = New System.Drawing.Size(105, 20)
        Me.txtSSFCom_Temp.TabIndex = 58
        Me.txtSSFCom_Temp.Visible = False
        '
        'txtTotal_Temp
        '
        Me.txtTotal_Temp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTotal_Temp.BackColor = System.Drawing.Color.LightBlue
        Me.txtTotal_Temp.Location = New System.Drawing.Point(435, 358)
        Me.txtTotal_Temp.Name = "txtTotal_Temp"
        Me.txtTotal_Temp.Size = New System.Drawing.Size(105, 20)
        Me.txtTotal_Temp.TabIndex = 57
        Me.txtTotal_Temp.Visible = False
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(7, 342)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(120, 13)
        Me.Label17.TabIndex = 60
        Me.Label17.Text = "ประกันสังคมบริษัทสมทบ"
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(5, 318)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(57, 13)
        Me.Label18.TabIndex = 62
        Me.Label18.Text = "รวมรายได้"
        Me.Label18.Visible = False
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(355, 361)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(57, 13)
        Me.Label19.TabIndex = 64
        Me.Label19.Text = "เงินได้สุทธิ"
        Me.Label19.Visible = False
        '
        'txtSumExp_Temp
        '
        Me.txtSumExp_Temp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSumExp_Temp.BackColor = System.Drawing.Color.LightBlue
        Me.txtSumExp_Temp.Location = New System.Drawing.Point(435, 312)
        Me.txtSumExp_Temp.Name = "txtSumExp_Temp"
        Me.txtSumExp_Temp.Size = New System.Drawing.Size(105, 20)
        Me.txtSumExp_Temp.TabIndex = 56
        Me.txtSumExp_Temp.Visible = False
        '
        'txtSumAllow_Temp
        '
        Me.txtSumAllow_Temp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSumAllow_Temp.BackColor = System.Drawing.Color.LightBlue
        Me.txtSumAllow_Temp.Location = New System.Drawing.Point(185, 311)
        Me.txtSumAllow_Temp.Name = "txtSumAllow_Temp"
        Me.txtSumAllow_Temp.Size = New System.Drawing.Size(105, 20)
        Me.txtSumAllow_Temp.TabIndex = 55
        Me.txtSumAllow_Temp.Visible = False
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(354, 319)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(58, 13)
        Me.Label20.TabIndex = 63
        Me.Label20.Text = "รวมรายหัก"
        Me.Label20.Visible = False
        '
        'txtSalary
        '
        Me.txtSalary.BackColor = System.Drawing.Color.LightCyan
        Me.txtSalary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSalary.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalary.Location = New System.Drawing.Point(530, 12)
        Me.txtSalary.Name = "txtSalary"
        Me.txtSalary.Size = New System.Drawing.Size(72, 22)
        Me.txtSalary.TabIndex = 78
        Me.txtSalary.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(473, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 77
        Me.Label4.Text = "เงินเดือน"
        Me.Label4.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.GroupBox2.Controls.Add(Me.RadioButton3)
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.GridEX2)
        Me.GroupBox2.Controls.Add(Me.btnProcess)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.txtPersonCode)
        Me.GroupBox2.Controls.Add(Me.cmbYear)
        Me.GroupBox2.Controls.Add(Me.cmbMonth)
        Me.GroupBox2.Controls.Add(Me.cmbPeriod)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(199, 430)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(63, 58)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(53, 17)
        Me.RadioButton3.TabIndex = 446
        Me.RadioButton3.Text = "ตาราง"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(15, 54)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(54, 24)
        Me.RadioButton2.TabIndex = 445
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "ข้อมูล"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'GridEX2
        '
        Me.GridEX2.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.GridEX2.BorderStyle = Janus.Windows.GridEX.BorderStyle.None
        Me.GridEX2.CardWidth = 173
        Me.GridEX2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout9.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout9
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.EmptyRows = True
        Me.GridEX2.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(6, 100)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.Size = New System.Drawing.Size(187, 297)
        Me.GridEX2.TabIndex = 444
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearToolStripMenuItem, Me.PositionToolStripMenuItem, Me.ByCmb1ToolStripMenuItem, Me.ByCmb2ToolStripMenuItem, Me.ByCmb3ToolStripMenuItem, Me.ByCmb4ToolStripMenuItem, Me.ByCmb5ToolStripMenuItem, Me.ByCmb6ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(123, 180)
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'PositionToolStripMenuItem
        '
        Me.PositionToolStripMenuItem.Name = "PositionToolStripMenuItem"
        Me.PositionToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.PositionToolStripMenuItem.Text = "Position"
        '
        'ByCmb1ToolStripMenuItem
        '
        Me.ByCmb1ToolStripMenuItem.Name = "ByCmb1ToolStripMenuItem"
        Me.ByCmb1ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.ByCmb1ToolStripMenuItem.Text = "By Cmb1"
        '
        'ByCmb2ToolStripMenuItem
        '
        Me.ByCmb2ToolStripMenuItem.Name = "ByCmb2ToolStripMenuItem"
        Me.ByCmb2ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.ByCmb2ToolStripMenuItem.Text = "By Cmb2"
        '
        'ByCmb3ToolStripMenuItem
        '
        Me.ByCmb3ToolStripMenuItem.Name = "ByCmb3ToolStripMenuItem"
        Me.ByCmb3ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.ByCmb3ToolStripMenuItem.Text = "By Cmb3"
        '
        'ByCmb4ToolStripMenuItem
        '
        Me.ByCmb4ToolStripMenuItem.Name = "ByCmb4ToolStripMenuItem"
        Me.ByCmb4ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.ByCmb4ToolStripMenuItem.Text = "By Cmb4"
        '
        'ByCmb5ToolStripMenuItem
        '
        Me.ByCmb5ToolStripMenuItem.Name = "ByCmb5ToolStripMenuItem"
        Me.ByCmb5ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.ByCmb5ToolStripMenuItem.Text = "By Cmb5"
        '
        'ByCmb6ToolStripMenuItem
        '
        Me.ByCmb6ToolStripMenuItem.Name = "ByCmb6ToolStripMenuItem"
        Me.ByCmb6ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.ByCmb6ToolStripMenuItem.Text = "By Cmb6"
        '
        'btnProcess
        '
        Me.btnProcess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnProcess.Enabled = False
        Me.btnProcess.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnProcess.Location = New System.Drawing.Point(0, 402)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(199, 24)
        Me.btnProcess.TabIndex = 71
        Me.btnProcess.Text = "ประมวลผล"
        Me.btnProcess.Visible = False
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(122, 52)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(65, 28)
        Me.Button3.TabIndex = 82
        Me.Button3.Text = "แสดง"
        '
        'txtPersonCode
        '
        Me.txtPersonCode.BackColor = System.Drawing.Color.LightCyan
        Me.txtPersonCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonCode.Location = New System.Drawing.Point(147, 59)
        Me.txtPersonCode.Name = "txtPersonCode"
        Me.txtPersonCode.Size = New System.Drawing.Size(37, 20)
        Me.txtPersonCode.TabIndex = 80
        '
        'cmbYear
        '
        Me.cmbYear.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear.Location = New System.Drawing.Point(8, 28)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(48, 21)
        Me.cmbYear.TabIndex = 49
        '
        'cmbMonth
        '
        Me.cmbMonth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth.Items.AddRange(New Object() {"มกราคม (January)", "กุมภาพันธ์ (February)", "มีนาคม (March)", "เมษายน (April)", "พฤษภาคม (May)", "มิถุนายน (June)", "กรกฏาคม (July)", "สิงหาคม (August)", "กันยายน (September)", "ตุลาคม (October)", "พฤศจิกายน (November)", "ธันวาคม (December)"})
        Me.cmbMonth.Location = New System.Drawing.Point(59, 28)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(85, 21)
        Me.cmbMonth.TabIndex = 48
        '
        'cmbPeriod
        '
        Me.cmbPeriod.ItemHeight = 13
        Me.cmbPeriod.Location = New System.Drawing.Point(147, 28)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(40, 21)
        Me.cmbPeriod.TabIndex = 40
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 15)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "ปี"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(57, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "เดือน"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(144, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 16)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "งวด"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.Label2.Location = New System.Drawing.Point(8, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(177, 25)
        Me.Label2.TabIndex = 448
        Me.Label2.Text = "คลิกขวาที่ตารางเพื่อจัดกลุ่มข้อมูล"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Visible = False
        '
        'tlbMenubar
        '
        Me.tlbMenubar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbMenubar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13})
        Me.tlbMenubar.ButtonSize = New System.Drawing.Size(25, 25)
        Me.tlbMenubar.DropDownArrows = True
        Me.tlbMenubar.ImageList = Me.ImageList4
        Me.tlbMenubar.Location = New System.Drawing.Point(0, 0)
        Me.tlbMenubar.Name = "tlbMenubar"
        Me.tlbMenubar.ShowToolTips = True
        Me.tlbMenubar.Size = New System.Drawing.Size(1120, 58)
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
        'ImageList4
        '
        Me.ImageList4.ImageStream = CType(resources.GetObject("ImageList4.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList4.TransparentColor = System.Drawing.Color.Transparent
        ' (the key names of ImageList4's images stay unset: the images are not in this source)
        '
        'smallIcons
        '
        Me.smallIcons.ImageStream = CType(resources.GetObject("smallIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.smallIcons.TransparentColor = System.Drawing.Color.Transparent
        ' (the key names of smallIcons's images stay unset: the images are not in this source)
        '
        'ImageList3
        '
        Me.ImageList3.ImageStream = CType(resources.GetObject("ImageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList3.TransparentColor = System.Drawing.Color.Transparent
        ' (the key names of ImageList3's images stay unset: the images are not in this source)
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
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(185, 340)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(105, 20)
        Me.TextBox1.TabIndex = 59
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(7, 343)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(129, 13)
        Me.Label10.TabIndex = 61
        Me.Label10.Text = "กองทุนสำรองฯบริษัทสมทบ"
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Location = New System.Drawing.Point(185, 318)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(105, 20)
        Me.TextBox2.TabIndex = 58
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox3.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox3.Location = New System.Drawing.Point(448, 337)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(105, 20)
        Me.TextBox3.TabIndex = 57
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(7, 321)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 13)
        Me.Label12.TabIndex = 60
        Me.Label12.Text = "ประกันสังคมบริษัทสมทบ"
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(5, 294)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(57, 13)
        Me.Label13.TabIndex = 62
        Me.Label13.Text = "รวมรายได้"
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(368, 340)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 13)
        Me.Label14.TabIndex = 64
        Me.Label14.Text = "เงินได้สุทธิ"
        '
        'TextBox4
        '
        Me.TextBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox4.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox4.Location = New System.Drawing.Point(448, 291)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(105, 20)
        Me.TextBox4.TabIndex = 56
        '
        'TextBox5
        '
        Me.TextBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox5.BackColor = System.Drawing.Color.LightBlue
        Me.TextBox5.Location = New System.Drawing.Point(185, 287)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(105, 20)
        Me.TextBox5.TabIndex = 55
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(367, 298)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 63
        Me.Label15.Text = "รวมรายหัก"
        '
        'frmBeforeProcess
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1120, 512)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmBeforeProcess"
        Me.Text = "frmBeforeProcess"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.XpGradientPanel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.GridExp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridAllow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpGradientPanel3.ResumeLayout(False)
        Me.XpGradientPanel3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.XpGradientPanel4.ResumeLayout(False)
        Me.XpGradientPanel4.PerformLayout()
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.XpGradientPanel5.ResumeLayout(False)
        Me.XpGradientPanel5.PerformLayout()
        CType(Me.GridEX6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
