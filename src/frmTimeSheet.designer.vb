<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimeSheet
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimeSheet))
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.xgp1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar
        Me.xgp2 = New mdobler.XPCommonControls.XPGradientPanel
        Me.mskOT = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.mskDay = New Janus.Windows.GridEX.EditControls.MaskEdit
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbPeriod = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnExport = New System.Windows.Forms.Button
        Me.txtEmp = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtPerson2 = New System.Windows.Forms.TextBox
        Me.txtPerson1 = New System.Windows.Forms.TextBox
        Me.rdiGroup = New System.Windows.Forms.RadioButton
        Me.rdiPerson = New System.Windows.Forms.RadioButton
        Me.rdiAll = New System.Windows.Forms.RadioButton
        Me.btnInsert = New System.Windows.Forms.Button
        Me.btnShow = New System.Windows.Forms.Button
        Me.cmbPerson2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbPerson1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbGroup = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbLimit2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbLimit1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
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
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.xgp1.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.XpGradientPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 487)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(784, 25)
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
        Me.StatusBarPanel3.Width = 300
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.xgp1)
        Me.GroupBox3.Controls.Add(Me.xgp2)
        Me.GroupBox3.Controls.Add(Me.mskOT)
        Me.GroupBox3.Controls.Add(Me.mskDay)
        Me.GroupBox3.Controls.Add(Me.GridEX1)
        Me.GroupBox3.Location = New System.Drawing.Point(23, 218)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(736, 263)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        '
        'xgp1
        '
        Me.xgp1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.xgp1.Controls.Add(Me.XtraProgressBar1)
        Me.xgp1.EndColor = System.Drawing.Color.Bisque
        Me.xgp1.Location = New System.Drawing.Point(178, 1)
        Me.xgp1.Name = "xgp1"
        Me.xgp1.Size = New System.Drawing.Size(351, 99)
        Me.xgp1.StartColor = System.Drawing.SystemColors.HighlightText
        Me.xgp1.TabIndex = 438
        Me.xgp1.Visible = False
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.BackColor1 = System.Drawing.Color.White
        Me.XtraProgressBar1.BackColor2 = System.Drawing.Color.DeepSkyBlue
        Me.XtraProgressBar1.BarColor1 = System.Drawing.Color.White
        Me.XtraProgressBar1.BarColor2 = System.Drawing.Color.Pink
        Me.XtraProgressBar1.Location = New System.Drawing.Point(9, 31)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(336, 32)
        Me.XtraProgressBar1.TabIndex = 2
        '
        'xgp2
        '
        Me.xgp2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.xgp2.EndColor = System.Drawing.Color.Black
        Me.xgp2.Location = New System.Drawing.Point(187, 8)
        Me.xgp2.Name = "xgp2"
        Me.xgp2.Size = New System.Drawing.Size(349, 99)
        Me.xgp2.StartColor = System.Drawing.Color.Black
        Me.xgp2.TabIndex = 437
        Me.xgp2.Visible = False
        '
        'mskOT
        '
        Me.mskOT.BackColor = System.Drawing.Color.SeaShell
        Me.mskOT.Location = New System.Drawing.Point(368, 80)
        Me.mskOT.Mask = "###:##"
        Me.mskOT.Name = "mskOT"
        Me.mskOT.Size = New System.Drawing.Size(56, 20)
        Me.mskOT.TabIndex = 271
        Me.mskOT.Text = "   :  "
        Me.mskOT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mskOT.Visible = False
        '
        'mskDay
        '
        Me.mskDay.BackColor = System.Drawing.Color.SeaShell
        Me.mskDay.Location = New System.Drawing.Point(272, 80)
        Me.mskDay.Mask = "##-###:##"
        Me.mskDay.Name = "mskDay"
        Me.mskDay.Size = New System.Drawing.Size(56, 20)
        Me.mskDay.TabIndex = 270
        Me.mskDay.Text = "  -   :  "
        Me.mskDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.mskDay.Visible = False
        '
        'GridEX1
        '
        Me.GridEX1.AlternatingColors = True
        Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX1.CardWidth = 147
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout1
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(8, 16)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.Size = New System.Drawing.Size(712, 231)
        Me.GridEX1.TabIndex = 18
        Me.GridEX1.TableSpacing = 2
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.cmbPeriod)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.cmbMonth)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.cmbYear)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Location = New System.Drawing.Point(23, 77)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(192, 120)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        '
        'cmbPeriod
        '
        Me.cmbPeriod.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPeriod.Location = New System.Drawing.Point(56, 80)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(112, 21)
        Me.cmbPeriod.TabIndex = 48
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "งวด"
        '
        'cmbMonth
        '
        Me.cmbMonth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth.Items.AddRange(New Object() {"มกราคม", "กุมภาพันธ์", "มีนาคม", "เมษายน", "พฤษภาคม", "มิถุนายน", "กรกฏาคม", "สิงหาคม", "กันยายน", "ตุลาคม", "พฤศจิกายน", "ธันวาคม"})
        Me.cmbMonth.Location = New System.Drawing.Point(56, 48)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(112, 21)
        Me.cmbMonth.TabIndex = 46
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 45
        Me.Label7.Text = "เดือน"
        '
        'cmbYear
        '
        Me.cmbYear.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear.Location = New System.Drawing.Point(56, 16)
        Me.cmbYear.Name = "cmbYear"
        Me.cmbYear.Size = New System.Drawing.Size(112, 21)
        Me.cmbYear.TabIndex = 44
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "ปี"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.btnExport)
        Me.GroupBox2.Controls.Add(Me.txtEmp)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.txtPerson2)
        Me.GroupBox2.Controls.Add(Me.txtPerson1)
        Me.GroupBox2.Controls.Add(Me.rdiGroup)
        Me.GroupBox2.Controls.Add(Me.rdiPerson)
        Me.GroupBox2.Controls.Add(Me.rdiAll)
        Me.GroupBox2.Controls.Add(Me.btnInsert)
        Me.GroupBox2.Controls.Add(Me.btnShow)
        Me.GroupBox2.Controls.Add(Me.cmbPerson2)
        Me.GroupBox2.Controls.Add(Me.cmbPerson1)
        Me.GroupBox2.Controls.Add(Me.cmbGroup)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cmbLimit2)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbLimit1)
        Me.GroupBox2.Location = New System.Drawing.Point(223, 77)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(536, 135)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.SystemColors.Control
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExport.Location = New System.Drawing.Point(416, 105)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(104, 24)
        Me.btnExport.TabIndex = 436
        Me.btnExport.Text = "Export Excel"
        Me.btnExport.UseVisualStyleBackColor = False
        Me.btnExport.Visible = False
        '
        'txtEmp
        '
        Me.txtEmp.Location = New System.Drawing.Point(119, 63)
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(273, 20)
        Me.txtEmp.TabIndex = 279
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 13)
        Me.Label1.TabIndex = 280
        Me.Label1.Text = "Ex. 10056,10060,....."
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(416, 76)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 24)
        Me.Button1.TabIndex = 435
        Me.Button1.Text = "ลบ"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'txtPerson2
        '
        Me.txtPerson2.Location = New System.Drawing.Point(272, 40)
        Me.txtPerson2.Name = "txtPerson2"
        Me.txtPerson2.Size = New System.Drawing.Size(120, 20)
        Me.txtPerson2.TabIndex = 434
        '
        'txtPerson1
        '
        Me.txtPerson1.Location = New System.Drawing.Point(120, 40)
        Me.txtPerson1.Name = "txtPerson1"
        Me.txtPerson1.Size = New System.Drawing.Size(120, 20)
        Me.txtPerson1.TabIndex = 433
        '
        'rdiGroup
        '
        Me.rdiGroup.Location = New System.Drawing.Point(8, 86)
        Me.rdiGroup.Name = "rdiGroup"
        Me.rdiGroup.Size = New System.Drawing.Size(112, 16)
        Me.rdiGroup.TabIndex = 432
        Me.rdiGroup.Text = "เลือกกลุ่มข้อมูล"
        '
        'rdiPerson
        '
        Me.rdiPerson.Location = New System.Drawing.Point(8, 40)
        Me.rdiPerson.Name = "rdiPerson"
        Me.rdiPerson.Size = New System.Drawing.Size(104, 16)
        Me.rdiPerson.TabIndex = 431
        Me.rdiPerson.Text = "รหัสพนักงาน"
        '
        'rdiAll
        '
        Me.rdiAll.Location = New System.Drawing.Point(8, 16)
        Me.rdiAll.Name = "rdiAll"
        Me.rdiAll.Size = New System.Drawing.Size(96, 16)
        Me.rdiAll.TabIndex = 430
        Me.rdiAll.Text = "ทั้งหมด"
        '
        'btnInsert
        '
        Me.btnInsert.BackColor = System.Drawing.SystemColors.Control
        Me.btnInsert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnInsert.Location = New System.Drawing.Point(416, 13)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(104, 24)
        Me.btnInsert.TabIndex = 429
        Me.btnInsert.Text = "ดึง"
        Me.btnInsert.UseVisualStyleBackColor = False
        '
        'btnShow
        '
        Me.btnShow.BackColor = System.Drawing.SystemColors.Control
        Me.btnShow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShow.Location = New System.Drawing.Point(416, 44)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(104, 24)
        Me.btnShow.TabIndex = 428
        Me.btnShow.Text = "แสดง"
        Me.btnShow.UseVisualStyleBackColor = False
        '
        'cmbPerson2
        '
        Me.cmbPerson2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.cmbPerson2.DesignTimeLayout = GridEXLayout2
        Me.cmbPerson2.DisplayMember = "FNameT"
        Me.cmbPerson2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Top
        Me.cmbPerson2.Location = New System.Drawing.Point(248, 0)
        Me.cmbPerson2.Name = "cmbPerson2"
        Me.cmbPerson2.Size = New System.Drawing.Size(120, 20)
        Me.cmbPerson2.TabIndex = 427
        Me.cmbPerson2.ValueMember = "PersonID"
        Me.cmbPerson2.Visible = False
        '
        'cmbPerson1
        '
        Me.cmbPerson1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.cmbPerson1.DesignTimeLayout = GridEXLayout3
        Me.cmbPerson1.DisplayMember = "FNameT"
        Me.cmbPerson1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Top
        Me.cmbPerson1.Location = New System.Drawing.Point(128, 0)
        Me.cmbPerson1.Name = "cmbPerson1"
        Me.cmbPerson1.Size = New System.Drawing.Size(120, 20)
        Me.cmbPerson1.TabIndex = 426
        Me.cmbPerson1.ValueMember = "PersonID"
        Me.cmbPerson1.Visible = False
        '
        'cmbGroup
        '
        Me.cmbGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroup.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.cmbGroup.DesignTimeLayout = GridEXLayout4
        Me.cmbGroup.DisplayMember = "tblLabelT"
        Me.cmbGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Top
        Me.cmbGroup.Location = New System.Drawing.Point(120, 86)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(120, 20)
        Me.cmbGroup.TabIndex = 13
        Me.cmbGroup.ValueMember = "ID"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(240, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "ถึง"
        '
        'cmbLimit2
        '
        Me.cmbLimit2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.cmbLimit2.DesignTimeLayout = GridEXLayout5
        Me.cmbLimit2.DisplayMember = ""
        Me.cmbLimit2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Top
        Me.cmbLimit2.Location = New System.Drawing.Point(272, 110)
        Me.cmbLimit2.Name = "cmbLimit2"
        Me.cmbLimit2.Size = New System.Drawing.Size(120, 20)
        Me.cmbLimit2.TabIndex = 2
        Me.cmbLimit2.ValueMember = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(240, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "ถึง"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(23, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "เลือกข้อมูล"
        '
        'cmbLimit1
        '
        Me.cmbLimit1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout6.LayoutString")
        Me.cmbLimit1.DesignTimeLayout = GridEXLayout6
        Me.cmbLimit1.DisplayMember = ""
        Me.cmbLimit1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Top
        Me.cmbLimit1.Location = New System.Drawing.Point(120, 110)
        Me.cmbLimit1.Name = "cmbLimit1"
        Me.cmbLimit1.Size = New System.Drawing.Size(120, 20)
        Me.cmbLimit1.TabIndex = 4
        Me.cmbLimit1.ValueMember = ""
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
        Me.tlbMenubar.ButtonSize = New System.Drawing.Size(25, 25)
        Me.tlbMenubar.DropDownArrows = True
        Me.tlbMenubar.ImageList = Me.ImageList4
        Me.tlbMenubar.Location = New System.Drawing.Point(0, 0)
        Me.tlbMenubar.Name = "tlbMenubar"
        Me.tlbMenubar.ShowToolTips = True
        Me.tlbMenubar.Size = New System.Drawing.Size(784, 58)
        Me.tlbMenubar.TabIndex = 16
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
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox4)
        Me.XpGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(784, 512)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 278
        '
        'frmTimeSheet
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(784, 512)
        Me.Controls.Add(Me.tlbMenubar)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.XpGradientPanel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmTimeSheet"
        Me.Text = "frmBeforeProcess"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.xgp1.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private components As System.ComponentModel.IContainer
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents xgp1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents xgp2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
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
End Class
