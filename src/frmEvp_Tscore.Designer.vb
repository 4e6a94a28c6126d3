<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvp_Tscore
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout3 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout4 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout5 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout6 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout7 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout8 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout9 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout10 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout11 As Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout12 As Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvp_Tscore))
        GridEXLayout2 = New Janus.Windows.GridEX.GridEXLayout()
        GridEXLayout3 = New Janus.Windows.GridEX.GridEXLayout()
        GridEXLayout4 = New Janus.Windows.GridEX.GridEXLayout()
        GridEXLayout5 = New Janus.Windows.GridEX.GridEXLayout()
        GridEXLayout6 = New Janus.Windows.GridEX.GridEXLayout()
        GridEXLayout7 = New Janus.Windows.GridEX.GridEXLayout()
        GridEXLayout8 = New Janus.Windows.GridEX.GridEXLayout()
        GridEXLayout9 = New Janus.Windows.GridEX.GridEXLayout()
        GridEXLayout10 = New Janus.Windows.GridEX.GridEXLayout()
        GridEXLayout11 = New Janus.Windows.GridEX.GridEXLayout()
        GridEXLayout12 = New Janus.Windows.GridEX.GridEXLayout()
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.rdbScore = New System.Windows.Forms.RadioButton()
        Me.rdbAverage = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.rdbFinal = New System.Windows.Forms.RadioButton()
        Me.rdbTscore = New System.Windows.Forms.RadioButton()
        Me.GridEX3 = New Janus.Windows.GridEX.GridEX()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.btnCalT_Score = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.XpGradientPanel2 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.gb4 = New System.Windows.Forms.GroupBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblBehave4 = New System.Windows.Forms.Label()
        Me.lblBehave3 = New System.Windows.Forms.Label()
        Me.lblBehave2 = New System.Windows.Forms.Label()
        Me.lblbehave1 = New System.Windows.Forms.Label()
        Me.lblLeave5 = New System.Windows.Forms.Label()
        Me.lblLeave12 = New System.Windows.Forms.Label()
        Me.lblLeave7 = New System.Windows.Forms.Label()
        Me.lblLeave4 = New System.Windows.Forms.Label()
        Me.lblLeavesick = New System.Windows.Forms.Label()
        Me.lblLeave2 = New System.Windows.Forms.Label()
        Me.lbls1point = New System.Windows.Forms.Label()
        Me.lblnname = New System.Windows.Forms.Label()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.xp4 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.mccMev_No = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.mccEvolution = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.mccMonth = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.xgp1 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.XtraProgressBar1 = New GotXtraCC.XtraProgressBar()
        Me.mccYear = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.xgp2 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX()
        Me.grd_Detail = New Janus.Windows.GridEX.GridEX()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.mcc_SelectGroup = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.mccE_Cm1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.mccS_Cm1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.mccE_Emp = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.mccS_Emp = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rdb_Cm1 = New System.Windows.Forms.RadioButton()
        Me.rdb_IDEmp = New System.Windows.Forms.RadioButton()
        Me.rdb_All = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.XpGradientPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb4.SuspendLayout()
        Me.xgp1.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd_Detail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.Panel2)
        Me.XpGradientPanel1.Controls.Add(Me.Panel1)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel1.Controls.Add(Me.XpGradientPanel2)
        Me.XpGradientPanel1.Controls.Add(Me.gb4)
        Me.XpGradientPanel1.Controls.Add(Me.xp4)
        Me.XpGradientPanel1.Controls.Add(Me.mccMev_No)
        Me.XpGradientPanel1.Controls.Add(Me.Label8)
        Me.XpGradientPanel1.Controls.Add(Me.mccEvolution)
        Me.XpGradientPanel1.Controls.Add(Me.mccMonth)
        Me.XpGradientPanel1.Controls.Add(Me.Label7)
        Me.XpGradientPanel1.Controls.Add(Me.xgp1)
        Me.XpGradientPanel1.Controls.Add(Me.mccYear)
        Me.XpGradientPanel1.Controls.Add(Me.xgp2)
        Me.XpGradientPanel1.Controls.Add(Me.Label6)
        Me.XpGradientPanel1.Controls.Add(Me.Button13)
        Me.XpGradientPanel1.Controls.Add(Me.Label19)
        Me.XpGradientPanel1.Controls.Add(Me.Label2)
        Me.XpGradientPanel1.Controls.Add(Me.Button12)
        Me.XpGradientPanel1.Controls.Add(Me.Button11)
        Me.XpGradientPanel1.Controls.Add(Me.Button7)
        Me.XpGradientPanel1.Controls.Add(Me.Button6)
        Me.XpGradientPanel1.Controls.Add(Me.Button5)
        Me.XpGradientPanel1.Controls.Add(Me.Button4)
        Me.XpGradientPanel1.Controls.Add(Me.Button3)
        Me.XpGradientPanel1.Controls.Add(Me.Button2)
        Me.XpGradientPanel1.Controls.Add(Me.Button1)
        Me.XpGradientPanel1.Controls.Add(Me.GridEX2)
        Me.XpGradientPanel1.Controls.Add(Me.grd_Detail)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.LightSkyBlue
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(764, 538)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.WhiteSmoke
        Me.XpGradientPanel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.RadioButton1)
        Me.Panel2.Controls.Add(Me.RadioButton2)
        Me.Panel2.Location = New System.Drawing.Point(46, 492)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(155, 46)
        Me.Panel2.TabIndex = 436
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(32, 3)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(119, 17)
        Me.RadioButton1.TabIndex = 342
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "เรียงจากน้อยไปมาก"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton2.Location = New System.Drawing.Point(32, 24)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(119, 17)
        Me.RadioButton2.TabIndex = 342
        Me.RadioButton2.Text = "เรียงจากมากไปน้อย"
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.rdbScore)
        Me.Panel1.Controls.Add(Me.rdbAverage)
        Me.Panel1.Location = New System.Drawing.Point(564, 35)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(212, 80)
        Me.Panel1.TabIndex = 435
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(5, 10)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(161, 17)
        Me.CheckBox1.TabIndex = 440
        Me.CheckBox1.Text = "รวมพนักงานใน 1 แบบฟอร์ม"
        Me.CheckBox1.UseVisualStyleBackColor = False
        Me.CheckBox1.Visible = False
        '
        'rdbScore
        '
        Me.rdbScore.AutoSize = True
        Me.rdbScore.BackColor = System.Drawing.Color.Transparent
        Me.rdbScore.Location = New System.Drawing.Point(4, 30)
        Me.rdbScore.Name = "rdbScore"
        Me.rdbScore.Size = New System.Drawing.Size(155, 17)
        Me.rdbScore.TabIndex = 434
        Me.rdbScore.Text = "คะแนน 1 คน : 1 แบบฟอร์ม"
        Me.rdbScore.UseVisualStyleBackColor = False
        Me.rdbScore.Visible = False
        '
        'rdbAverage
        '
        Me.rdbAverage.AutoSize = True
        Me.rdbAverage.BackColor = System.Drawing.Color.Transparent
        Me.rdbAverage.Checked = True
        Me.rdbAverage.Location = New System.Drawing.Point(4, 56)
        Me.rdbAverage.Name = "rdbAverage"
        Me.rdbAverage.Size = New System.Drawing.Size(195, 17)
        Me.rdbAverage.TabIndex = 434
        Me.rdbAverage.TabStop = True
        Me.rdbAverage.Text = "คะแนนเฉลี่ยพนักงาน : 1 แบบฟอร์ม"
        Me.rdbAverage.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox2.BackColor = System.Drawing.Color.OldLace
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.rdbFinal)
        Me.GroupBox2.Controls.Add(Me.rdbTscore)
        Me.GroupBox2.Controls.Add(Me.GridEX3)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.btnCalT_Score)
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(415, 551)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(337, 363)
        Me.GroupBox2.TabIndex = 433
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "คำนวณเกรด"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(133, 334)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(22, 13)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "คน"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Black
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Lime
        Me.Label21.Location = New System.Drawing.Point(92, 333)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(42, 17)
        Me.Label21.TabIndex = 7
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 334)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 13)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "รวมจำนวนคน :"
        '
        'rdbFinal
        '
        Me.rdbFinal.AutoSize = True
        Me.rdbFinal.Location = New System.Drawing.Point(13, 51)
        Me.rdbFinal.Name = "rdbFinal"
        Me.rdbFinal.Size = New System.Drawing.Size(138, 17)
        Me.rdbFinal.TabIndex = 5
        Me.rdbFinal.Text = "คิดเกรดจากคะแนนที่ได้"
        Me.rdbFinal.UseVisualStyleBackColor = True
        '
        'rdbTscore
        '
        Me.rdbTscore.AutoSize = True
        Me.rdbTscore.Location = New System.Drawing.Point(177, 51)
        Me.rdbTscore.Name = "rdbTscore"
        Me.rdbTscore.Size = New System.Drawing.Size(128, 17)
        Me.rdbTscore.TabIndex = 5
        Me.rdbTscore.Text = "คิดเกรดจากคะแนน T"
        Me.rdbTscore.UseVisualStyleBackColor = True
        '
        'GridEX3
        '
        Me.GridEX3.AlternatingColors = True
        Me.GridEX3.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Ivory
        Me.GridEX3.ColumnAutoResize = True
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX3.DesignTimeLayout = GridEXLayout1
        Me.GridEX3.EmptyRows = True
        Me.GridEX3.GroupByBoxVisible = False
        Me.GridEX3.Location = New System.Drawing.Point(13, 74)
        Me.GridEX3.Name = "GridEX3"
        Me.GridEX3.RecordNavigator = True
        Me.GridEX3.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX3.Size = New System.Drawing.Size(311, 246)
        Me.GridEX3.TabIndex = 4
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(251, 326)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(73, 31)
        Me.Button9.TabIndex = 2
        Me.Button9.Text = "ปิด"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'btnCalT_Score
        '
        Me.btnCalT_Score.Location = New System.Drawing.Point(167, 326)
        Me.btnCalT_Score.Name = "btnCalT_Score"
        Me.btnCalT_Score.Size = New System.Drawing.Size(72, 31)
        Me.btnCalT_Score.TabIndex = 2
        Me.btnCalT_Score.Text = "คำนวณ"
        Me.btnCalT_Score.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8"})
        Me.ComboBox1.Location = New System.Drawing.Point(77, 24)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(66, 21)
        Me.ComboBox1.TabIndex = 1
        Me.ComboBox1.Text = "7"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "ตั้งค่าเกรด :"
        '
        'XpGradientPanel2
        '
        Me.XpGradientPanel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.XpGradientPanel2.EndColor = System.Drawing.Color.Black
        Me.XpGradientPanel2.Location = New System.Drawing.Point(426, 543)
        Me.XpGradientPanel2.Name = "XpGradientPanel2"
        Me.XpGradientPanel2.Size = New System.Drawing.Size(334, 360)
        Me.XpGradientPanel2.StartColor = System.Drawing.Color.Black
        Me.XpGradientPanel2.TabIndex = 432
        '
        'gb4
        '
        Me.gb4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.gb4.BackColor = System.Drawing.Color.OldLace
        Me.gb4.Controls.Add(Me.lblTotal)
        Me.gb4.Controls.Add(Me.lblBehave4)
        Me.gb4.Controls.Add(Me.lblBehave3)
        Me.gb4.Controls.Add(Me.lblBehave2)
        Me.gb4.Controls.Add(Me.lblbehave1)
        Me.gb4.Controls.Add(Me.lblLeave5)
        Me.gb4.Controls.Add(Me.lblLeave12)
        Me.gb4.Controls.Add(Me.lblLeave7)
        Me.gb4.Controls.Add(Me.lblLeave4)
        Me.gb4.Controls.Add(Me.lblLeavesick)
        Me.gb4.Controls.Add(Me.lblLeave2)
        Me.gb4.Controls.Add(Me.lbls1point)
        Me.gb4.Controls.Add(Me.lblnname)
        Me.gb4.Controls.Add(Me.Button14)
        Me.gb4.Controls.Add(Me.Label17)
        Me.gb4.Controls.Add(Me.Label26)
        Me.gb4.Controls.Add(Me.Label29)
        Me.gb4.Controls.Add(Me.Label25)
        Me.gb4.Controls.Add(Me.Label16)
        Me.gb4.Controls.Add(Me.Label15)
        Me.gb4.Controls.Add(Me.Label14)
        Me.gb4.Controls.Add(Me.Label13)
        Me.gb4.Controls.Add(Me.Label12)
        Me.gb4.Controls.Add(Me.Label18)
        Me.gb4.Controls.Add(Me.Label11)
        Me.gb4.Controls.Add(Me.Label10)
        Me.gb4.Controls.Add(Me.Label9)
        Me.gb4.Location = New System.Drawing.Point(91, 544)
        Me.gb4.Name = "gb4"
        Me.gb4.Size = New System.Drawing.Size(299, 415)
        Me.gb4.TabIndex = 431
        Me.gb4.TabStop = False
        Me.gb4.Text = "แสดงรายการ หักคะแนน - ให้คะแนนในการประเมิน"
        Me.gb4.Visible = False
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.BackColor = System.Drawing.Color.Black
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.LightGreen
        Me.lblTotal.Location = New System.Drawing.Point(188, 341)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(0, 15)
        Me.lblTotal.TabIndex = 2
        '
        'lblBehave4
        '
        Me.lblBehave4.AutoSize = True
        Me.lblBehave4.Location = New System.Drawing.Point(188, 310)
        Me.lblBehave4.Name = "lblBehave4"
        Me.lblBehave4.Size = New System.Drawing.Size(0, 13)
        Me.lblBehave4.TabIndex = 2
        '
        'lblBehave3
        '
        Me.lblBehave3.AutoSize = True
        Me.lblBehave3.Location = New System.Drawing.Point(188, 283)
        Me.lblBehave3.Name = "lblBehave3"
        Me.lblBehave3.Size = New System.Drawing.Size(0, 13)
        Me.lblBehave3.TabIndex = 2
        '
        'lblBehave2
        '
        Me.lblBehave2.AutoSize = True
        Me.lblBehave2.Location = New System.Drawing.Point(188, 257)
        Me.lblBehave2.Name = "lblBehave2"
        Me.lblBehave2.Size = New System.Drawing.Size(0, 13)
        Me.lblBehave2.TabIndex = 2
        '
        'lblbehave1
        '
        Me.lblbehave1.AutoSize = True
        Me.lblbehave1.Location = New System.Drawing.Point(188, 231)
        Me.lblbehave1.Name = "lblbehave1"
        Me.lblbehave1.Size = New System.Drawing.Size(0, 13)
        Me.lblbehave1.TabIndex = 2
        '
        'lblLeave5
        '
        Me.lblLeave5.AutoSize = True
        Me.lblLeave5.Location = New System.Drawing.Point(188, 205)
        Me.lblLeave5.Name = "lblLeave5"
        Me.lblLeave5.Size = New System.Drawing.Size(0, 13)
        Me.lblLeave5.TabIndex = 2
        '
        'lblLeave12
        '
        Me.lblLeave12.AutoSize = True
        Me.lblLeave12.Location = New System.Drawing.Point(188, 180)
        Me.lblLeave12.Name = "lblLeave12"
        Me.lblLeave12.Size = New System.Drawing.Size(0, 13)
        Me.lblLeave12.TabIndex = 2
        '
        'lblLeave7
        '
        Me.lblLeave7.AutoSize = True
        Me.lblLeave7.Location = New System.Drawing.Point(188, 154)
        Me.lblLeave7.Name = "lblLeave7"
        Me.lblLeave7.Size = New System.Drawing.Size(0, 13)
        Me.lblLeave7.TabIndex = 2
        '
        'lblLeave4
        '
        Me.lblLeave4.AutoSize = True
        Me.lblLeave4.Location = New System.Drawing.Point(188, 127)
        Me.lblLeave4.Name = "lblLeave4"
        Me.lblLeave4.Size = New System.Drawing.Size(0, 13)
        Me.lblLeave4.TabIndex = 2
        '
        'lblLeavesick
        '
        Me.lblLeavesick.AutoSize = True
        Me.lblLeavesick.Location = New System.Drawing.Point(188, 75)
        Me.lblLeavesick.Name = "lblLeavesick"
        Me.lblLeavesick.Size = New System.Drawing.Size(0, 13)
        Me.lblLeavesick.TabIndex = 2
        '
        'lblLeave2
        '
        Me.lblLeave2.AutoSize = True
        Me.lblLeave2.Location = New System.Drawing.Point(188, 101)
        Me.lblLeave2.Name = "lblLeave2"
        Me.lblLeave2.Size = New System.Drawing.Size(0, 13)
        Me.lblLeave2.TabIndex = 2
        '
        'lbls1point
        '
        Me.lbls1point.AutoSize = True
        Me.lbls1point.Location = New System.Drawing.Point(89, 52)
        Me.lbls1point.Name = "lbls1point"
        Me.lbls1point.Size = New System.Drawing.Size(0, 13)
        Me.lbls1point.TabIndex = 2
        '
        'lblnname
        '
        Me.lblnname.AutoSize = True
        Me.lblnname.Location = New System.Drawing.Point(89, 26)
        Me.lblnname.Name = "lblnname"
        Me.lblnname.Size = New System.Drawing.Size(0, 13)
        Me.lblnname.TabIndex = 2
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(207, 371)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(75, 32)
        Me.Button14.TabIndex = 1
        Me.Button14.Text = "ปิด"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(14, 257)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(156, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "8.ใบเตือนด้วยลายลักษณ์อักษร :"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(15, 310)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(140, 13)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "10.คำชมเชยจากการบริการ :"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(85, 341)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(85, 13)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "คะแนนคงเหลือ :"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(14, 283)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(69, 13)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "9.ถูกพักงาน :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(14, 231)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(103, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "7.ใบเตือนด้วยวาจา :"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(14, 205)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "6.ลาฌาปนกิจ :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(14, 180)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "5.ลาเกณฑ์ทหาร :"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 154)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "4.ลาบวช :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(14, 127)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "3.ลาคลอด :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(14, 75)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(133, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "1.ลาป่วยมีใบรับรองแพทย์ :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 101)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(146, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "2.ลาป่วยไม่มีใบรับรองแพทย์ :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "คะแนนเดิม :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "ชื่อ - สกุล :"
        '
        'xp4
        '
        Me.xp4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.xp4.EndColor = System.Drawing.Color.Black
        Me.xp4.Location = New System.Drawing.Point(106, 541)
        Me.xp4.Name = "xp4"
        Me.xp4.Size = New System.Drawing.Size(296, 409)
        Me.xp4.StartColor = System.Drawing.Color.Black
        Me.xp4.TabIndex = 430
        Me.xp4.Visible = False
        '
        'mccMev_No
        '
        Me.mccMev_No.BackColor = System.Drawing.SystemColors.Window
        Me.mccMev_No.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.mccMev_No.DesignTimeLayout = GridEXLayout2
        Me.mccMev_No.DisplayMember = "mev_no"
        Me.mccMev_No.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMev_No.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccMev_No.Location = New System.Drawing.Point(583, 137)
        Me.mccMev_No.Name = "mccMev_No"
        Me.mccMev_No.Size = New System.Drawing.Size(60, 20)
        Me.mccMev_No.TabIndex = 340
        Me.mccMev_No.ValueMember = "mev_no"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(545, 141)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "ครั้งที่"
        '
        'mccEvolution
        '
        Me.mccEvolution.BackColor = System.Drawing.SystemColors.Window
        Me.mccEvolution.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout3.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.mccEvolution.DesignTimeLayout = GridEXLayout3
        Me.mccEvolution.DisplayMember = "set_name"
        Me.mccEvolution.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccEvolution.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccEvolution.Location = New System.Drawing.Point(330, 137)
        Me.mccEvolution.Name = "mccEvolution"
        Me.mccEvolution.Size = New System.Drawing.Size(205, 20)
        Me.mccEvolution.TabIndex = 338
        Me.mccEvolution.ValueMember = "set_id"
        '
        'mccMonth
        '
        Me.mccMonth.BackColor = System.Drawing.SystemColors.Window
        Me.mccMonth.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout4.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.mccMonth.DesignTimeLayout = GridEXLayout4
        Me.mccMonth.DisplayMember = "mon_nameT"
        Me.mccMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccMonth.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccMonth.Location = New System.Drawing.Point(156, 137)
        Me.mccMonth.Name = "mccMonth"
        Me.mccMonth.Size = New System.Drawing.Size(104, 20)
        Me.mccMonth.TabIndex = 4
        Me.mccMonth.ValueMember = "mon_id"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(272, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "แบบฟอร์ม"
        '
        'xgp1
        '
        Me.xgp1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.xgp1.Controls.Add(Me.XtraProgressBar1)
        Me.xgp1.EndColor = System.Drawing.Color.Bisque
        Me.xgp1.Location = New System.Drawing.Point(194, 161)
        Me.xgp1.Name = "xgp1"
        Me.xgp1.Size = New System.Drawing.Size(351, 130)
        Me.xgp1.StartColor = System.Drawing.SystemColors.HighlightText
        Me.xgp1.TabIndex = 427
        Me.xgp1.Visible = False
        '
        'XtraProgressBar1
        '
        Me.XtraProgressBar1.BackColor1 = System.Drawing.Color.White
        Me.XtraProgressBar1.BackColor2 = System.Drawing.Color.DeepSkyBlue
        Me.XtraProgressBar1.BarColor1 = System.Drawing.Color.White
        Me.XtraProgressBar1.BarColor2 = System.Drawing.Color.Pink
        Me.XtraProgressBar1.Location = New System.Drawing.Point(6, 49)
        Me.XtraProgressBar1.Name = "XtraProgressBar1"
        Me.XtraProgressBar1.Size = New System.Drawing.Size(336, 32)
        Me.XtraProgressBar1.TabIndex = 2
        '
        'mccYear
        '
        Me.mccYear.BackColor = System.Drawing.SystemColors.Window
        Me.mccYear.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout5.LayoutString = resources.GetString("GridEXLayout5.LayoutString")
        Me.mccYear.DesignTimeLayout = GridEXLayout5
        Me.mccYear.DisplayMember = "yea_nameT"
        Me.mccYear.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccYear.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccYear.Location = New System.Drawing.Point(30, 137)
        Me.mccYear.Name = "mccYear"
        Me.mccYear.Size = New System.Drawing.Size(85, 20)
        Me.mccYear.TabIndex = 1
        Me.mccYear.ValueMember = "yea_id"
        '
        'xgp2
        '
        Me.xgp2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.xgp2.EndColor = System.Drawing.Color.Black
        Me.xgp2.Location = New System.Drawing.Point(206, 172)
        Me.xgp2.Name = "xgp2"
        Me.xgp2.Size = New System.Drawing.Size(349, 127)
        Me.xgp2.StartColor = System.Drawing.Color.Black
        Me.xgp2.TabIndex = 426
        Me.xgp2.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(122, 141)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "เดือน"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(201, 492)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(81, 41)
        Me.Button13.TabIndex = 343
        Me.Button13.Text = "ประเมินผล (mission)"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.Color.Firebrick
        Me.Label19.Location = New System.Drawing.Point(12, 118)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(43, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "เงื่อนไข"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 141)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "ปี"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(289, 492)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(81, 41)
        Me.Button12.TabIndex = 341
        Me.Button12.Text = "ShowGraph คะแนน"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(378, 493)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(81, 41)
        Me.Button11.TabIndex = 340
        Me.Button11.Text = "ShowGraph เกรด"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(677, 493)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(79, 41)
        Me.Button7.TabIndex = 335
        Me.Button7.Text = "ปิด"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(588, 493)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(83, 41)
        Me.Button6.TabIndex = 335
        Me.Button6.Text = "บันทึก"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(465, 493)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(115, 41)
        Me.Button5.TabIndex = 335
        Me.Button5.Text = "คำนวณ " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "คะแนน/คะแนน T"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(329, 379)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(55, 41)
        Me.Button4.TabIndex = 335
        Me.Button4.Text = "<<"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(329, 323)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(55, 41)
        Me.Button3.TabIndex = 335
        Me.Button3.Text = "<"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(329, 265)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(55, 41)
        Me.Button2.TabIndex = 335
        Me.Button2.Text = ">>"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(329, 211)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 41)
        Me.Button1.TabIndex = 335
        Me.Button1.Text = ">"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GridEX2
        '
        Me.GridEX2.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Empty
        Me.GridEX2.BackColor = System.Drawing.Color.Honeydew
        Me.GridEX2.BorderStyle = Janus.Windows.GridEX.BorderStyle.FixedSingle
        Me.GridEX2.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.XP
        Me.GridEX2.ControlStyle.ControlColor = System.Drawing.Color.SteelBlue
        Me.GridEX2.ControlStyle.ControlTextColor = System.Drawing.Color.WhiteSmoke
        Me.GridEX2.ControlStyle.HoverBaseColor = System.Drawing.Color.Yellow
        Me.GridEX2.ControlStyle.ScrollBarColor = System.Drawing.Color.LightSteelBlue
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout6.LayoutString = resources.GetString("GridEXLayout6.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout6
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.EmptyRows = True
        Me.GridEX2.FlatBorderColor = System.Drawing.Color.Empty
        Me.GridEX2.FlatBorderInHeaders = False
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX2.GridLineColor = System.Drawing.Color.Goldenrod
        Me.GridEX2.GridLineStyle = Janus.Windows.GridEX.GridLineStyle.Solid
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.GroupRowFormatStyle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.GridEX2.HasEditorsControlStyle = True
        Me.GridEX2.HeaderFormatStyle.Appearance = Janus.Windows.GridEX.Appearance.Flat
        Me.GridEX2.HeaderFormatStyle.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.GridEX2.HeaderFormatStyle.ForeColor = System.Drawing.Color.White
        Me.GridEX2.Location = New System.Drawing.Point(394, 164)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.RecordNavigator = True
        Me.GridEX2.RowFormatStyle.BackColor = System.Drawing.Color.MintCream
        Me.GridEX2.SelectedFormatStyle.Blend = 0.0!
        Me.GridEX2.Size = New System.Drawing.Size(361, 326)
        Me.GridEX2.TabIndex = 334
        Me.GridEX2.ThemedAreas = Janus.Windows.GridEX.ThemedArea.None
        '
        'grd_Detail
        '
        Me.grd_Detail.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.Empty
        Me.grd_Detail.BackColor = System.Drawing.Color.Honeydew
        Me.grd_Detail.BorderStyle = Janus.Windows.GridEX.BorderStyle.FixedSingle
        Me.grd_Detail.ColumnAutoResize = True
        Me.grd_Detail.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.XP
        Me.grd_Detail.ControlStyle.ControlColor = System.Drawing.Color.SteelBlue
        Me.grd_Detail.ControlStyle.ControlTextColor = System.Drawing.Color.WhiteSmoke
        Me.grd_Detail.ControlStyle.HoverBaseColor = System.Drawing.Color.Yellow
        Me.grd_Detail.ControlStyle.ScrollBarColor = System.Drawing.Color.LightSteelBlue
        Me.grd_Detail.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout7.LayoutString = resources.GetString("GridEXLayout7.LayoutString")
        Me.grd_Detail.DesignTimeLayout = GridEXLayout7
        Me.grd_Detail.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.grd_Detail.EmptyRows = True
        Me.grd_Detail.FlatBorderColor = System.Drawing.Color.Empty
        Me.grd_Detail.FlatBorderInHeaders = False
        Me.grd_Detail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grd_Detail.GridLineColor = System.Drawing.Color.Goldenrod
        Me.grd_Detail.GridLineStyle = Janus.Windows.GridEX.GridLineStyle.Solid
        Me.grd_Detail.GroupByBoxVisible = False
        Me.grd_Detail.GroupRowFormatStyle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.grd_Detail.HasEditorsControlStyle = True
        Me.grd_Detail.HeaderFormatStyle.Appearance = Janus.Windows.GridEX.Appearance.Flat
        Me.grd_Detail.HeaderFormatStyle.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.grd_Detail.HeaderFormatStyle.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.grd_Detail.Location = New System.Drawing.Point(14, 164)
        Me.grd_Detail.Name = "grd_Detail"
        Me.grd_Detail.RecordNavigator = True
        Me.grd_Detail.RowFormatStyle.BackColor = System.Drawing.Color.MintCream
        Me.grd_Detail.SelectedFormatStyle.Blend = 0.0!
        Me.grd_Detail.Size = New System.Drawing.Size(304, 326)
        Me.grd_Detail.TabIndex = 333
        Me.grd_Detail.ThemedAreas = Janus.Windows.GridEX.ThemedArea.None
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.mcc_SelectGroup)
        Me.GroupBox1.Controls.Add(Me.mccE_Cm1)
        Me.GroupBox1.Controls.Add(Me.mccS_Cm1)
        Me.GroupBox1.Controls.Add(Me.mccE_Emp)
        Me.GroupBox1.Controls.Add(Me.mccS_Emp)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.rdb_Cm1)
        Me.GroupBox1.Controls.Add(Me.rdb_IDEmp)
        Me.GroupBox1.Controls.Add(Me.rdb_All)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(551, 111)
        Me.GroupBox1.TabIndex = 332
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ขอบเขต"
        '
        'mcc_SelectGroup
        '
        Me.mcc_SelectGroup.BackColor = System.Drawing.SystemColors.Window
        Me.mcc_SelectGroup.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout8.LayoutString = resources.GetString("GridEXLayout8.LayoutString")
        Me.mcc_SelectGroup.DesignTimeLayout = GridEXLayout8
        Me.mcc_SelectGroup.DisplayMember = "P_Name"
        Me.mcc_SelectGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mcc_SelectGroup.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mcc_SelectGroup.Location = New System.Drawing.Point(144, 61)
        Me.mcc_SelectGroup.Name = "mcc_SelectGroup"
        Me.mcc_SelectGroup.Size = New System.Drawing.Size(184, 20)
        Me.mcc_SelectGroup.TabIndex = 28
        Me.mcc_SelectGroup.ValueMember = "ID"
        '
        'mccE_Cm1
        '
        Me.mccE_Cm1.BackColor = System.Drawing.SystemColors.Window
        Me.mccE_Cm1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout9.LayoutString = resources.GetString("GridEXLayout9.LayoutString")
        Me.mccE_Cm1.DesignTimeLayout = GridEXLayout9
        Me.mccE_Cm1.DisplayMember = "CmCode_Name"
        Me.mccE_Cm1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccE_Cm1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccE_Cm1.Location = New System.Drawing.Point(358, 84)
        Me.mccE_Cm1.Name = "mccE_Cm1"
        Me.mccE_Cm1.Size = New System.Drawing.Size(184, 20)
        Me.mccE_Cm1.TabIndex = 27
        Me.mccE_Cm1.ValueMember = "ID"
        '
        'mccS_Cm1
        '
        Me.mccS_Cm1.BackColor = System.Drawing.SystemColors.Window
        Me.mccS_Cm1.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout10.LayoutString = resources.GetString("GridEXLayout10.LayoutString")
        Me.mccS_Cm1.DesignTimeLayout = GridEXLayout10
        Me.mccS_Cm1.DisplayMember = "CmCode_Name"
        Me.mccS_Cm1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccS_Cm1.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccS_Cm1.Location = New System.Drawing.Point(144, 83)
        Me.mccS_Cm1.Name = "mccS_Cm1"
        Me.mccS_Cm1.Size = New System.Drawing.Size(184, 20)
        Me.mccS_Cm1.TabIndex = 26
        Me.mccS_Cm1.ValueMember = "ID"
        '
        'mccE_Emp
        '
        Me.mccE_Emp.BackColor = System.Drawing.SystemColors.Window
        Me.mccE_Emp.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout11.LayoutString = resources.GetString("GridEXLayout11.LayoutString")
        Me.mccE_Emp.DesignTimeLayout = GridEXLayout11
        Me.mccE_Emp.DisplayMember = "PersonCode"
        Me.mccE_Emp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccE_Emp.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccE_Emp.Location = New System.Drawing.Point(358, 40)
        Me.mccE_Emp.Name = "mccE_Emp"
        Me.mccE_Emp.Size = New System.Drawing.Size(184, 20)
        Me.mccE_Emp.TabIndex = 24
        Me.mccE_Emp.ValueMember = "PersonID"
        '
        'mccS_Emp
        '
        Me.mccS_Emp.BackColor = System.Drawing.SystemColors.Window
        Me.mccS_Emp.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout12.LayoutString = resources.GetString("GridEXLayout12.LayoutString")
        Me.mccS_Emp.DesignTimeLayout = GridEXLayout12
        Me.mccS_Emp.DisplayMember = "PersonCode"
        Me.mccS_Emp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccS_Emp.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Near
        Me.mccS_Emp.Location = New System.Drawing.Point(144, 38)
        Me.mccS_Emp.Name = "mccS_Emp"
        Me.mccS_Emp.Size = New System.Drawing.Size(184, 20)
        Me.mccS_Emp.TabIndex = 23
        Me.mccS_Emp.ValueMember = "PersonID"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(335, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 20)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "ถึง"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(335, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 20)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "ถึง"
        '
        'rdb_Cm1
        '
        Me.rdb_Cm1.Location = New System.Drawing.Point(16, 63)
        Me.rdb_Cm1.Name = "rdb_Cm1"
        Me.rdb_Cm1.Size = New System.Drawing.Size(128, 20)
        Me.rdb_Cm1.TabIndex = 11
        Me.rdb_Cm1.Text = "เลือกกลุ่มข้อมูล"
        '
        'rdb_IDEmp
        '
        Me.rdb_IDEmp.Location = New System.Drawing.Point(16, 41)
        Me.rdb_IDEmp.Name = "rdb_IDEmp"
        Me.rdb_IDEmp.Size = New System.Drawing.Size(104, 16)
        Me.rdb_IDEmp.TabIndex = 9
        Me.rdb_IDEmp.Text = "รหัสพนักงาน"
        '
        'rdb_All
        '
        Me.rdb_All.Checked = True
        Me.rdb_All.Location = New System.Drawing.Point(16, 16)
        Me.rdb_All.Name = "rdb_All"
        Me.rdb_All.Size = New System.Drawing.Size(104, 20)
        Me.rdb_All.TabIndex = 8
        Me.rdb_All.TabStop = True
        Me.rdb_All.Text = "ทั้งหมด"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 16)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "เลือกข้อมูล"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmEvp_Tscore
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(764, 538)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmEvp_Tscore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "คิดเกรดจากการประเมินผลงาน"
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb4.ResumeLayout(False)
        Me.gb4.PerformLayout()
        Me.xgp1.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd_Detail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents btnCalT_Score As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblBehave4 As System.Windows.Forms.Label
    Friend WithEvents lblBehave3 As System.Windows.Forms.Label
    Friend WithEvents lblBehave2 As System.Windows.Forms.Label
    Friend WithEvents lblbehave1 As System.Windows.Forms.Label
    Friend WithEvents lblLeave5 As System.Windows.Forms.Label
    Friend WithEvents lblLeave12 As System.Windows.Forms.Label
    Friend WithEvents lblLeave7 As System.Windows.Forms.Label
    Friend WithEvents lblLeave4 As System.Windows.Forms.Label
    Friend WithEvents lblLeavesick As System.Windows.Forms.Label
    Friend WithEvents lblLeave2 As System.Windows.Forms.Label
    Friend WithEvents lbls1point As System.Windows.Forms.Label
    Friend WithEvents lblnname As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
