Partial Class frmAllowExp
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAllowExp))
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout10 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout11 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout12 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout13 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.Panel2 = New System.Windows.Forms.Panel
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
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtSum = New System.Windows.Forms.TextBox
        Me.txtInDeName = New System.Windows.Forms.TextBox
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbPeriod = New System.Windows.Forms.ComboBox
        Me.chkshowcontri = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbMonth = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbYear = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbGroup = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbLimit21 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbGroup2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.cmbLimit22 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbLimit1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.btnShow = New System.Windows.Forms.Button
        Me.cmbPerson2 = New System.Windows.Forms.TextBox
        Me.cmbPerson1 = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.cmbPerson11 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbPerson22 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbDetail = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbLimit2 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX
        Me.XpGradientPanel3 = New mdobler.XPCommonControls.XPGradientPanel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkshowcontri1 = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.cmbPeriod21 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.cmbPeriod2 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.df = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbYear2 = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtPersonName = New System.Windows.Forms.TextBox
        Me.btnShow2 = New System.Windows.Forms.Button
        Me.cmbPerson31 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtPersonCode = New System.Windows.Forms.TextBox
        Me.cmbPerson32 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.Label12 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label16 = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Button3 = New System.Windows.Forms.Button
        Me.xgp1 = New mdobler.XPCommonControls.XPGradientPanel
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar
        Me.xgp2 = New mdobler.XPCommonControls.XPGradientPanel
        Me.Button4 = New System.Windows.Forms.Button
        Me.gexBeforeProcess = New Janus.Windows.GridEX.GridEX
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Button5 = New System.Windows.Forms.Button
        Me.xgp3 = New mdobler.XPCommonControls.XPGradientPanel
        Me.XtraProgressBar2 = New GotXtraCC.XtraProgressBar
        Me.xgp4 = New mdobler.XPCommonControls.XPGradientPanel
        Me.Button6 = New System.Windows.Forms.Button
        Me.gexAllowExp = New Janus.Windows.GridEX.GridEX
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
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpGradientPanel2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XpGradientPanel3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.xgp1.SuspendLayout()
        CType(Me.gexBeforeProcess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.xgp3.SuspendLayout()
        CType(Me.gexAllowExp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 482)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel4, Me.StatusBarPanel5, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(784, 30)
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
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Panel2.Controls.Add(Me.tlbMenubar)
        Me.Panel2.Controls.Add(Me.XpGradientPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(784, 482)
        Me.Panel2.TabIndex = 8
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
        Me.tlbMenubar.Size = New System.Drawing.Size(784, 58)
        Me.tlbMenubar.TabIndex = 13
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
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(784, 482)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(764, 408)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "บันทึกรายได้ / รายหัก แต่ละคน"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(748, 376)
        Me.TabControl1.TabIndex = 30
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage1.Controls.Add(Me.txtSum)
        Me.TabPage1.Controls.Add(Me.txtInDeName)
        Me.TabPage1.Controls.Add(Me.GridEX1)
        Me.TabPage1.Controls.Add(Me.XpGradientPanel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(740, 350)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "บันทึกตามรายการ"
        '
        'txtSum
        '
        Me.txtSum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSum.Location = New System.Drawing.Point(616, 320)
        Me.txtSum.Name = "txtSum"
        Me.txtSum.Size = New System.Drawing.Size(100, 20)
        Me.txtSum.TabIndex = 81
        '
        'txtInDeName
        '
        Me.txtInDeName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInDeName.BackColor = System.Drawing.Color.AntiqueWhite
        Me.txtInDeName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInDeName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtInDeName.Location = New System.Drawing.Point(296, 8)
        Me.txtInDeName.Name = "txtInDeName"
        Me.txtInDeName.Size = New System.Drawing.Size(436, 22)
        Me.txtInDeName.TabIndex = 80
        Me.txtInDeName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GridEX1
        '
        Me.GridEX1.AlternatingColors = True
        Me.GridEX1.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout1
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.FilterMode = Janus.Windows.GridEX.FilterMode.Automatic
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(296, 32)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX1.Size = New System.Drawing.Size(436, 272)
        Me.GridEX1.TabIndex = 13
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox4)
        Me.XpGradientPanel2.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel2.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(740, 350)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel2.TabIndex = 82
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.cmbPeriod)
        Me.GroupBox4.Controls.Add(Me.chkshowcontri)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.cmbMonth)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.cmbYear)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(280, 93)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        '
        'cmbPeriod
        '
        Me.cmbPeriod.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPeriod.Location = New System.Drawing.Point(208, 45)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(56, 21)
        Me.cmbPeriod.TabIndex = 48
        '
        'chkshowcontri
        '
        Me.chkshowcontri.Location = New System.Drawing.Point(56, 69)
        Me.chkshowcontri.Name = "chkshowcontri"
        Me.chkshowcontri.Size = New System.Drawing.Size(195, 21)
        Me.chkshowcontri.TabIndex = 262
        Me.chkshowcontri.Text = "แสดงเงินชดเชย1 /ภาษีเงินชดเชย"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(168, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "งวด"
        '
        'cmbMonth
        '
        Me.cmbMonth.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMonth.Items.AddRange(New Object() {"มกราคม(January)", "กุมภาพันธ์(February)", "มีนาคม(March)", "เมษายน(April)", "พฤษภาคม(May)", "มิถุนายน(June)", "กรกฏาคม(July)", "สิงหาคม(August)", "กันยายน(September)", "ตุลาคม(October)", "พฤศจิกายน(November)", "ธันวาคม(December)"})
        Me.cmbMonth.Location = New System.Drawing.Point(56, 45)
        Me.cmbMonth.Name = "cmbMonth"
        Me.cmbMonth.Size = New System.Drawing.Size(96, 21)
        Me.cmbMonth.TabIndex = 46
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 50)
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
        Me.cmbYear.Size = New System.Drawing.Size(96, 21)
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
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.cmbGroup)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cmbLimit21)
        Me.GroupBox2.Controls.Add(Me.cmbGroup2)
        Me.GroupBox2.Controls.Add(Me.CheckBox2)
        Me.GroupBox2.Controls.Add(Me.cmbLimit22)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.cmbLimit1)
        Me.GroupBox2.Controls.Add(Me.btnShow)
        Me.GroupBox2.Controls.Add(Me.cmbPerson2)
        Me.GroupBox2.Controls.Add(Me.cmbPerson1)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Controls.Add(Me.cmbPerson11)
        Me.GroupBox2.Controls.Add(Me.cmbPerson22)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.cmbDetail)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.cmbLimit2)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 94)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 251)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        '
        'cmbGroup
        '
        Me.cmbGroup.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroup.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.cmbGroup.DesignTimeLayout = GridEXLayout2
        Me.cmbGroup.DisplayMember = "tblLabelT"
        Me.cmbGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbGroup.Location = New System.Drawing.Point(64, 55)
        Me.cmbGroup.Name = "cmbGroup"
        Me.cmbGroup.Size = New System.Drawing.Size(208, 20)
        Me.cmbGroup.TabIndex = 13
        Me.cmbGroup.ValueMember = "ID"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(8, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "กลุ่มข้อมูล"
        '
        'cmbLimit21
        '
        Me.cmbLimit21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbLimit21.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit21.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.cmbLimit21.DesignTimeLayout = GridEXLayout3
        Me.cmbLimit21.DisplayMember = ""
        Me.cmbLimit21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit21.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbLimit21.Location = New System.Drawing.Point(64, 133)
        Me.cmbLimit21.Name = "cmbLimit21"
        Me.cmbLimit21.Size = New System.Drawing.Size(104, 20)
        Me.cmbLimit21.TabIndex = 434
        Me.cmbLimit21.ValueMember = ""
        '
        'cmbGroup2
        '
        Me.cmbGroup2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbGroup2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbGroup2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.cmbGroup2.DesignTimeLayout = GridEXLayout4
        Me.cmbGroup2.DisplayMember = "tblLabelT"
        Me.cmbGroup2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbGroup2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbGroup2.Location = New System.Drawing.Point(64, 107)
        Me.cmbGroup2.Name = "cmbGroup2"
        Me.cmbGroup2.Size = New System.Drawing.Size(208, 20)
        Me.cmbGroup2.TabIndex = 436
        Me.cmbGroup2.ValueMember = "ID"
        '
        'CheckBox2
        '
        Me.CheckBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox2.Location = New System.Drawing.Point(152, 109)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(96, 24)
        Me.CheckBox2.TabIndex = 437
        Me.CheckBox2.Text = "CheckBox2"
        Me.CheckBox2.Visible = False
        '
        'cmbLimit22
        '
        Me.cmbLimit22.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbLimit22.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit22.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.cmbLimit22.DesignTimeLayout = GridEXLayout5
        Me.cmbLimit22.DisplayMember = ""
        Me.cmbLimit22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit22.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbLimit22.Location = New System.Drawing.Point(168, 133)
        Me.cmbLimit22.Name = "cmbLimit22"
        Me.cmbLimit22.Size = New System.Drawing.Size(104, 20)
        Me.cmbLimit22.TabIndex = 433
        Me.cmbLimit22.ValueMember = ""
        '
        'Label14
        '
        Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(8, 137)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 435
        Me.Label14.Text = "ขอบเขต"
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(8, 110)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 432
        Me.Label15.Text = "กลุ่มข้อมูล"
        '
        'cmbLimit1
        '
        Me.cmbLimit1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbLimit1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout6.LayoutString")
        Me.cmbLimit1.DesignTimeLayout = GridEXLayout6
        Me.cmbLimit1.DisplayMember = ""
        Me.cmbLimit1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbLimit1.Location = New System.Drawing.Point(64, 81)
        Me.cmbLimit1.Name = "cmbLimit1"
        Me.cmbLimit1.Size = New System.Drawing.Size(104, 20)
        Me.cmbLimit1.TabIndex = 4
        Me.cmbLimit1.ValueMember = ""
        '
        'btnShow
        '
        Me.btnShow.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnShow.BackColor = System.Drawing.SystemColors.Control
        Me.btnShow.Location = New System.Drawing.Point(8, 200)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(264, 32)
        Me.btnShow.TabIndex = 12
        Me.btnShow.Text = "แสดง"
        Me.btnShow.UseVisualStyleBackColor = False
        '
        'cmbPerson2
        '
        Me.cmbPerson2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbPerson2.Location = New System.Drawing.Point(160, 174)
        Me.cmbPerson2.Name = "cmbPerson2"
        Me.cmbPerson2.Size = New System.Drawing.Size(112, 20)
        Me.cmbPerson2.TabIndex = 431
        '
        'cmbPerson1
        '
        Me.cmbPerson1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbPerson1.Location = New System.Drawing.Point(8, 174)
        Me.cmbPerson1.Name = "cmbPerson1"
        Me.cmbPerson1.Size = New System.Drawing.Size(112, 20)
        Me.cmbPerson1.TabIndex = 430
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox1.Location = New System.Drawing.Point(152, 56)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(96, 24)
        Me.CheckBox1.TabIndex = 429
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.Visible = False
        '
        'cmbPerson11
        '
        Me.cmbPerson11.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbPerson11.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson11.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.cmbPerson11.DesignTimeLayout = GridEXLayout7
        Me.cmbPerson11.DisplayMember = "FNameT"
        Me.cmbPerson11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson11.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPerson11.Location = New System.Drawing.Point(48, 224)
        Me.cmbPerson11.Name = "cmbPerson11"
        Me.cmbPerson11.Size = New System.Drawing.Size(104, 20)
        Me.cmbPerson11.TabIndex = 428
        Me.cmbPerson11.ValueMember = "PersonID"
        Me.cmbPerson11.Visible = False
        '
        'cmbPerson22
        '
        Me.cmbPerson22.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbPerson22.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson22.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout8.LayoutString")
        Me.cmbPerson22.DesignTimeLayout = GridEXLayout8
        Me.cmbPerson22.DisplayMember = "FNameT"
        Me.cmbPerson22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson22.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPerson22.Location = New System.Drawing.Point(104, 224)
        Me.cmbPerson22.Name = "cmbPerson22"
        Me.cmbPerson22.Size = New System.Drawing.Size(104, 20)
        Me.cmbPerson22.TabIndex = 427
        Me.cmbPerson22.ValueMember = "PersonID"
        Me.cmbPerson22.Visible = False
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(8, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "เลือกรายการได้ / รายการหัก"
        '
        'cmbDetail
        '
        Me.cmbDetail.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbDetail.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDetail.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout9.LayoutString")
        Me.cmbDetail.DesignTimeLayout = GridEXLayout9
        Me.cmbDetail.DisplayMember = "IncomeNameT"
        Me.cmbDetail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDetail.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbDetail.Location = New System.Drawing.Point(8, 29)
        Me.cmbDetail.Name = "cmbDetail"
        Me.cmbDetail.Size = New System.Drawing.Size(264, 20)
        Me.cmbDetail.TabIndex = 10
        Me.cmbDetail.ValueMember = "IncomeAuto"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(129, 177)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "ถึง"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(8, 158)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "รหัสพนักงาน"
        '
        'cmbLimit2
        '
        Me.cmbLimit2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbLimit2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbLimit2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout10.LayoutString = resources.GetString("GridEXLayout10.LayoutString")
        Me.cmbLimit2.DesignTimeLayout = GridEXLayout10
        Me.cmbLimit2.DisplayMember = ""
        Me.cmbLimit2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLimit2.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbLimit2.Location = New System.Drawing.Point(168, 81)
        Me.cmbLimit2.Name = "cmbLimit2"
        Me.cmbLimit2.Size = New System.Drawing.Size(104, 20)
        Me.cmbLimit2.TabIndex = 2
        Me.cmbLimit2.ValueMember = ""
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Label2.Location = New System.Drawing.Point(152, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "ถึง"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(8, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "ขอบเขต"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage2.Controls.Add(Me.GridEX2)
        Me.TabPage2.Controls.Add(Me.XpGradientPanel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(740, 350)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "บันทึกตามรหัสพนักงาน"
        '
        'GridEX2
        '
        Me.GridEX2.AlternatingColors = True
        Me.GridEX2.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout11.LayoutString = resources.GetString("GridEXLayout11.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout11
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.Enabled = False
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(272, 8)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX2.Size = New System.Drawing.Size(460, 336)
        Me.GridEX2.TabIndex = 15
        '
        'XpGradientPanel3
        '
        Me.XpGradientPanel3.Controls.Add(Me.GroupBox5)
        Me.XpGradientPanel3.Controls.Add(Me.GroupBox3)
        Me.XpGradientPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel3.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel3.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel3.Name = "XpGradientPanel3"
        Me.XpGradientPanel3.Size = New System.Drawing.Size(740, 350)
        Me.XpGradientPanel3.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel3.TabIndex = 17
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.chkshowcontri1)
        Me.GroupBox5.Controls.Add(Me.Button2)
        Me.GroupBox5.Controls.Add(Me.cmbPeriod21)
        Me.GroupBox5.Controls.Add(Me.cmbPeriod2)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.df)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.cmbYear2)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(256, 114)
        Me.GroupBox5.TabIndex = 16
        Me.GroupBox5.TabStop = False
        '
        'chkshowcontri1
        '
        Me.chkshowcontri1.Location = New System.Drawing.Point(56, 75)
        Me.chkshowcontri1.Name = "chkshowcontri1"
        Me.chkshowcontri1.Size = New System.Drawing.Size(191, 31)
        Me.chkshowcontri1.TabIndex = 263
        Me.chkshowcontri1.Text = "แสดงเงินชดเชย1 /ภาษีเงินชดเชย"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(232, 48)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(16, 24)
        Me.Button2.TabIndex = 50
        Me.Button2.Text = "!"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'cmbPeriod21
        '
        Me.cmbPeriod21.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPeriod21.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout12.LayoutString = resources.GetString("GridEXLayout12.LayoutString")
        Me.cmbPeriod21.DesignTimeLayout = GridEXLayout12
        Me.cmbPeriod21.DisplayMember = "SetPeriodPeriod"
        Me.cmbPeriod21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPeriod21.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPeriod21.Location = New System.Drawing.Point(176, 24)
        Me.cmbPeriod21.Name = "cmbPeriod21"
        Me.cmbPeriod21.Size = New System.Drawing.Size(72, 20)
        Me.cmbPeriod21.TabIndex = 49
        Me.cmbPeriod21.ValueMember = "SetPeriodPeriod"
        Me.cmbPeriod21.Visible = False
        '
        'cmbPeriod2
        '
        Me.cmbPeriod2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPeriod2.Location = New System.Drawing.Point(184, 48)
        Me.cmbPeriod2.Name = "cmbPeriod2"
        Me.cmbPeriod2.Size = New System.Drawing.Size(40, 21)
        Me.cmbPeriod2.TabIndex = 48
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(144, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(25, 13)
        Me.Label10.TabIndex = 47
        Me.Label10.Text = "งวด"
        '
        'df
        '
        Me.df.BackColor = System.Drawing.SystemColors.Window
        Me.df.Items.AddRange(New Object() {"มกราคม", "กุมภาพันธ์", "มีนาคม", "เมษายน", "พฤษภาคม", "มิถุนายน", "กรกฏาคม", "สิงหาคม", "กันยายน", "ตุลาคม", "พฤศจิกายน", "ธันวาคม"})
        Me.df.Location = New System.Drawing.Point(56, 48)
        Me.df.Name = "df"
        Me.df.Size = New System.Drawing.Size(80, 21)
        Me.df.TabIndex = 46
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(33, 13)
        Me.Label11.TabIndex = 45
        Me.Label11.Text = "เดือน"
        '
        'cmbYear2
        '
        Me.cmbYear2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbYear2.Location = New System.Drawing.Point(56, 16)
        Me.cmbYear2.Name = "cmbYear2"
        Me.cmbYear2.Size = New System.Drawing.Size(80, 21)
        Me.cmbYear2.TabIndex = 44
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 13)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "ปี"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.txtPersonName)
        Me.GroupBox3.Controls.Add(Me.btnShow2)
        Me.GroupBox3.Controls.Add(Me.cmbPerson31)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.txtPersonCode)
        Me.GroupBox3.Controls.Add(Me.cmbPerson32)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 123)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(256, 216)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        '
        'txtPersonName
        '
        Me.txtPersonName.BackColor = System.Drawing.Color.LightBlue
        Me.txtPersonName.Enabled = False
        Me.txtPersonName.Location = New System.Drawing.Point(16, 80)
        Me.txtPersonName.Name = "txtPersonName"
        Me.txtPersonName.Size = New System.Drawing.Size(224, 20)
        Me.txtPersonName.TabIndex = 432
        '
        'btnShow2
        '
        Me.btnShow2.BackColor = System.Drawing.SystemColors.Control
        Me.btnShow2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShow2.Location = New System.Drawing.Point(152, 44)
        Me.btnShow2.Name = "btnShow2"
        Me.btnShow2.Size = New System.Drawing.Size(72, 24)
        Me.btnShow2.TabIndex = 12
        Me.btnShow2.Text = "แสดง"
        Me.btnShow2.UseVisualStyleBackColor = False
        '
        'cmbPerson31
        '
        Me.cmbPerson31.Location = New System.Drawing.Point(104, 136)
        Me.cmbPerson31.Name = "cmbPerson31"
        Me.cmbPerson31.Size = New System.Drawing.Size(88, 20)
        Me.cmbPerson31.TabIndex = 431
        Me.cmbPerson31.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(192, 136)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 24)
        Me.Button1.TabIndex = 430
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'txtPersonCode
        '
        Me.txtPersonCode.Location = New System.Drawing.Point(8, 128)
        Me.txtPersonCode.Name = "txtPersonCode"
        Me.txtPersonCode.Size = New System.Drawing.Size(216, 20)
        Me.txtPersonCode.TabIndex = 429
        Me.txtPersonCode.Visible = False
        '
        'cmbPerson32
        '
        Me.cmbPerson32.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPerson32.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout13.LayoutString = resources.GetString("GridEXLayout13.LayoutString")
        Me.cmbPerson32.DesignTimeLayout = GridEXLayout13
        Me.cmbPerson32.DisplayMember = "PersonCode"
        Me.cmbPerson32.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbPerson32.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.cmbPerson32.Location = New System.Drawing.Point(16, 48)
        Me.cmbPerson32.Name = "cmbPerson32"
        Me.cmbPerson32.Size = New System.Drawing.Size(128, 20)
        Me.cmbPerson32.TabIndex = 428
        Me.cmbPerson32.ValueMember = "PersonID"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(16, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 16)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "รหัสพนักงาน"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(247, 31)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(74, 21)
        Me.ComboBox1.TabIndex = 8
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton2.Location = New System.Drawing.Point(209, 32)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(32, 17)
        Me.RadioButton2.TabIndex = 6
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "ปี"
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(14, 36)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(50, 13)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "เงื่อนไขปี"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(105, 32)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(84, 17)
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "แสดงทั้งหมด"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.OldLace
        Me.TextBox1.Location = New System.Drawing.Point(105, 6)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(216, 20)
        Me.TextBox1.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(11, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "ชื่อ - นามสกุล"
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Location = New System.Drawing.Point(7, 55)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(617, 394)
        Me.TabControl2.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.xgp1)
        Me.TabPage3.Controls.Add(Me.xgp2)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.gexBeforeProcess)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(609, 368)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "ข้อมูลหลังการประมวลผล"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(447, 339)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 25)
        Me.Button3.TabIndex = 432
        Me.Button3.Text = "แสดงกราฟ"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'xgp1
        '
        Me.xgp1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.xgp1.Controls.Add(Me.XtraProgressBar1)
        Me.xgp1.EndColor = System.Drawing.Color.Bisque
        Me.xgp1.Location = New System.Drawing.Point(123, 94)
        Me.xgp1.Name = "xgp1"
        Me.xgp1.Size = New System.Drawing.Size(351, 99)
        Me.xgp1.StartColor = System.Drawing.SystemColors.HighlightText
        Me.xgp1.TabIndex = 431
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
        Me.xgp2.Location = New System.Drawing.Point(132, 101)
        Me.xgp2.Name = "xgp2"
        Me.xgp2.Size = New System.Drawing.Size(349, 99)
        Me.xgp2.StartColor = System.Drawing.Color.Black
        Me.xgp2.TabIndex = 430
        Me.xgp2.Visible = False
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(528, 339)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 25)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "ส่งออก Excel"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'gexBeforeProcess
        '
        Me.gexBeforeProcess.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexBeforeProcess.Location = New System.Drawing.Point(6, 6)
        Me.gexBeforeProcess.Name = "gexBeforeProcess"
        Me.gexBeforeProcess.RecordNavigator = True
        Me.gexBeforeProcess.Size = New System.Drawing.Size(597, 330)
        Me.gexBeforeProcess.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Button5)
        Me.TabPage4.Controls.Add(Me.xgp3)
        Me.TabPage4.Controls.Add(Me.xgp4)
        Me.TabPage4.Controls.Add(Me.Button6)
        Me.TabPage4.Controls.Add(Me.gexAllowExp)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(609, 368)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "ข้อมูลรายได้-รายหัก ก่อนการประมวลผล"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(447, 339)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 25)
        Me.Button5.TabIndex = 434
        Me.Button5.Text = "แสดงกราฟ"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'xgp3
        '
        Me.xgp3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.xgp3.Controls.Add(Me.XtraProgressBar2)
        Me.xgp3.EndColor = System.Drawing.Color.Bisque
        Me.xgp3.Location = New System.Drawing.Point(122, 95)
        Me.xgp3.Name = "xgp3"
        Me.xgp3.Size = New System.Drawing.Size(351, 99)
        Me.xgp3.StartColor = System.Drawing.SystemColors.HighlightText
        Me.xgp3.TabIndex = 433
        Me.xgp3.Visible = False
        '
        'XtraProgressBar2
        '
        Me.XtraProgressBar2.BackColor1 = System.Drawing.Color.White
        Me.XtraProgressBar2.BackColor2 = System.Drawing.Color.DeepSkyBlue
        Me.XtraProgressBar2.BarColor1 = System.Drawing.Color.White
        Me.XtraProgressBar2.BarColor2 = System.Drawing.Color.Pink
        Me.XtraProgressBar2.Location = New System.Drawing.Point(9, 31)
        Me.XtraProgressBar2.Name = "XtraProgressBar2"
        Me.XtraProgressBar2.Size = New System.Drawing.Size(336, 32)
        Me.XtraProgressBar2.TabIndex = 2
        '
        'xgp4
        '
        Me.xgp4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.xgp4.EndColor = System.Drawing.Color.Black
        Me.xgp4.Location = New System.Drawing.Point(131, 102)
        Me.xgp4.Name = "xgp4"
        Me.xgp4.Size = New System.Drawing.Size(349, 99)
        Me.xgp4.StartColor = System.Drawing.Color.Black
        Me.xgp4.TabIndex = 432
        Me.xgp4.Visible = False
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(528, 339)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 25)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "ส่งออก Excel"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'gexAllowExp
        '
        Me.gexAllowExp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gexAllowExp.Location = New System.Drawing.Point(6, 6)
        Me.gexAllowExp.Name = "gexAllowExp"
        Me.gexAllowExp.RecordNavigator = True
        Me.gexAllowExp.Size = New System.Drawing.Size(597, 330)
        Me.gexAllowExp.TabIndex = 0
        '
        'frmAllowExp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(784, 512)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAllowExp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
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
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpGradientPanel3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.xgp1.ResumeLayout(False)
        CType(Me.gexBeforeProcess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.xgp3.ResumeLayout(False)
        CType(Me.gexAllowExp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
