<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigPayrollReportPRILATO
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigPayrollReportPRILATO))
        GridEXLayout2 = New Janus.Windows.GridEX.GridEXLayout
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtReportNameT = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton97 = New System.Windows.Forms.RadioButton
        Me.RadioButton96 = New System.Windows.Forms.RadioButton
        Me.RadioButton79 = New System.Windows.Forms.RadioButton
        Me.RadioButton80 = New System.Windows.Forms.RadioButton
        Me.RadioButton81 = New System.Windows.Forms.RadioButton
        Me.RadioButton82 = New System.Windows.Forms.RadioButton
        Me.RadioButton83 = New System.Windows.Forms.RadioButton
        Me.RadioButton84 = New System.Windows.Forms.RadioButton
        Me.RadioButton85 = New System.Windows.Forms.RadioButton
        Me.RadioButton86 = New System.Windows.Forms.RadioButton
        Me.RadioButton87 = New System.Windows.Forms.RadioButton
        Me.RadioButton88 = New System.Windows.Forms.RadioButton
        Me.RadioButton89 = New System.Windows.Forms.RadioButton
        Me.RadioButton90 = New System.Windows.Forms.RadioButton
        Me.RadioButton91 = New System.Windows.Forms.RadioButton
        Me.RadioButton92 = New System.Windows.Forms.RadioButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.RadioButton93 = New System.Windows.Forms.RadioButton
        Me.RadioButton94 = New System.Windows.Forms.RadioButton
        Me.RadioButton95 = New System.Windows.Forms.RadioButton
        Me.RadioButton59 = New System.Windows.Forms.RadioButton
        Me.RadioButton78 = New System.Windows.Forms.RadioButton
        Me.RadioButton77 = New System.Windows.Forms.RadioButton
        Me.RadioButton22 = New System.Windows.Forms.RadioButton
        Me.RadioButton19 = New System.Windows.Forms.RadioButton
        Me.RadioButton58 = New System.Windows.Forms.RadioButton
        Me.RadioButton60 = New System.Windows.Forms.RadioButton
        Me.RadioButton61 = New System.Windows.Forms.RadioButton
        Me.RadioButton62 = New System.Windows.Forms.RadioButton
        Me.RadioButton63 = New System.Windows.Forms.RadioButton
        Me.RadioButton64 = New System.Windows.Forms.RadioButton
        Me.RadioButton65 = New System.Windows.Forms.RadioButton
        Me.RadioButton66 = New System.Windows.Forms.RadioButton
        Me.RadioButton67 = New System.Windows.Forms.RadioButton
        Me.RadioButton68 = New System.Windows.Forms.RadioButton
        Me.RadioButton69 = New System.Windows.Forms.RadioButton
        Me.RadioButton70 = New System.Windows.Forms.RadioButton
        Me.RadioButton71 = New System.Windows.Forms.RadioButton
        Me.RadioButton72 = New System.Windows.Forms.RadioButton
        Me.RadioButton73 = New System.Windows.Forms.RadioButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.RadioButton74 = New System.Windows.Forms.RadioButton
        Me.RadioButton75 = New System.Windows.Forms.RadioButton
        Me.RadioButton76 = New System.Windows.Forms.RadioButton
        Me.RadioButton57 = New System.Windows.Forms.RadioButton
        Me.RadioButton56 = New System.Windows.Forms.RadioButton
        Me.RadioButton55 = New System.Windows.Forms.RadioButton
        Me.RadioButton54 = New System.Windows.Forms.RadioButton
        Me.RadioButton53 = New System.Windows.Forms.RadioButton
        Me.RadioButton52 = New System.Windows.Forms.RadioButton
        Me.RadioButton51 = New System.Windows.Forms.RadioButton
        Me.RadioButton50 = New System.Windows.Forms.RadioButton
        Me.RadioButton49 = New System.Windows.Forms.RadioButton
        Me.RadioButton48 = New System.Windows.Forms.RadioButton
        Me.RadioButton47 = New System.Windows.Forms.RadioButton
        Me.RadioButton46 = New System.Windows.Forms.RadioButton
        Me.RadioButton45 = New System.Windows.Forms.RadioButton
        Me.RadioButton44 = New System.Windows.Forms.RadioButton
        Me.RadioButton43 = New System.Windows.Forms.RadioButton
        Me.RadioButton42 = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.RadioButton41 = New System.Windows.Forms.RadioButton
        Me.RadioButton21 = New System.Windows.Forms.RadioButton
        Me.RadioButton20 = New System.Windows.Forms.RadioButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.RadioButton23 = New System.Windows.Forms.RadioButton
        Me.RadioButton24 = New System.Windows.Forms.RadioButton
        Me.RadioButton25 = New System.Windows.Forms.RadioButton
        Me.RadioButton26 = New System.Windows.Forms.RadioButton
        Me.RadioButton27 = New System.Windows.Forms.RadioButton
        Me.RadioButton28 = New System.Windows.Forms.RadioButton
        Me.RadioButton29 = New System.Windows.Forms.RadioButton
        Me.RadioButton30 = New System.Windows.Forms.RadioButton
        Me.RadioButton31 = New System.Windows.Forms.RadioButton
        Me.RadioButton32 = New System.Windows.Forms.RadioButton
        Me.RadioButton33 = New System.Windows.Forms.RadioButton
        Me.RadioButton34 = New System.Windows.Forms.RadioButton
        Me.RadioButton35 = New System.Windows.Forms.RadioButton
        Me.RadioButton36 = New System.Windows.Forms.RadioButton
        Me.RadioButton37 = New System.Windows.Forms.RadioButton
        Me.RadioButton38 = New System.Windows.Forms.RadioButton
        Me.RadioButton39 = New System.Windows.Forms.RadioButton
        Me.RadioButton40 = New System.Windows.Forms.RadioButton
        Me.RadioButton18 = New System.Windows.Forms.RadioButton
        Me.RadioButton17 = New System.Windows.Forms.RadioButton
        Me.RadioButton16 = New System.Windows.Forms.RadioButton
        Me.RadioButton15 = New System.Windows.Forms.RadioButton
        Me.RadioButton14 = New System.Windows.Forms.RadioButton
        Me.RadioButton13 = New System.Windows.Forms.RadioButton
        Me.RadioButton12 = New System.Windows.Forms.RadioButton
        Me.RadioButton11 = New System.Windows.Forms.RadioButton
        Me.RadioButton10 = New System.Windows.Forms.RadioButton
        Me.RadioButton9 = New System.Windows.Forms.RadioButton
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Button7 = New System.Windows.Forms.Button
        Me.GridEX2 = New Janus.Windows.GridEX.GridEX
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX
        Me.txtColumnNameE = New System.Windows.Forms.TextBox
        Me.txtColumnNameT = New System.Windows.Forms.TextBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.txtReportNameE = New System.Windows.Forms.TextBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.txtReportCode = New System.Windows.Forms.TextBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.AliceBlue
        Me.GroupBox3.Controls.Add(Me.txtReportNameT)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.GridEX2)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.GridEX1)
        Me.GroupBox3.Controls.Add(Me.txtColumnNameE)
        Me.GroupBox3.Controls.Add(Me.txtColumnNameT)
        Me.GroupBox3.Controls.Add(Me.ComboBox3)
        Me.GroupBox3.Controls.Add(Me.ComboBox2)
        Me.GroupBox3.Controls.Add(Me.txtReportNameE)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.txtReportCode)
        Me.GroupBox3.Controls.Add(Me.Button8)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(920, 448)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ตั้งค่ารายงาน"
        '
        'txtReportNameT
        '
        Me.txtReportNameT.Location = New System.Drawing.Point(120, 56)
        Me.txtReportNameT.Name = "txtReportNameT"
        Me.txtReportNameT.Size = New System.Drawing.Size(360, 20)
        Me.txtReportNameT.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton97)
        Me.GroupBox1.Controls.Add(Me.RadioButton96)
        Me.GroupBox1.Controls.Add(Me.RadioButton79)
        Me.GroupBox1.Controls.Add(Me.RadioButton80)
        Me.GroupBox1.Controls.Add(Me.RadioButton81)
        Me.GroupBox1.Controls.Add(Me.RadioButton82)
        Me.GroupBox1.Controls.Add(Me.RadioButton83)
        Me.GroupBox1.Controls.Add(Me.RadioButton84)
        Me.GroupBox1.Controls.Add(Me.RadioButton85)
        Me.GroupBox1.Controls.Add(Me.RadioButton86)
        Me.GroupBox1.Controls.Add(Me.RadioButton87)
        Me.GroupBox1.Controls.Add(Me.RadioButton88)
        Me.GroupBox1.Controls.Add(Me.RadioButton89)
        Me.GroupBox1.Controls.Add(Me.RadioButton90)
        Me.GroupBox1.Controls.Add(Me.RadioButton91)
        Me.GroupBox1.Controls.Add(Me.RadioButton92)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.RadioButton93)
        Me.GroupBox1.Controls.Add(Me.RadioButton94)
        Me.GroupBox1.Controls.Add(Me.RadioButton95)
        Me.GroupBox1.Controls.Add(Me.RadioButton59)
        Me.GroupBox1.Controls.Add(Me.RadioButton78)
        Me.GroupBox1.Controls.Add(Me.RadioButton77)
        Me.GroupBox1.Controls.Add(Me.RadioButton22)
        Me.GroupBox1.Controls.Add(Me.RadioButton19)
        Me.GroupBox1.Controls.Add(Me.RadioButton58)
        Me.GroupBox1.Controls.Add(Me.RadioButton60)
        Me.GroupBox1.Controls.Add(Me.RadioButton61)
        Me.GroupBox1.Controls.Add(Me.RadioButton62)
        Me.GroupBox1.Controls.Add(Me.RadioButton63)
        Me.GroupBox1.Controls.Add(Me.RadioButton64)
        Me.GroupBox1.Controls.Add(Me.RadioButton65)
        Me.GroupBox1.Controls.Add(Me.RadioButton66)
        Me.GroupBox1.Controls.Add(Me.RadioButton67)
        Me.GroupBox1.Controls.Add(Me.RadioButton68)
        Me.GroupBox1.Controls.Add(Me.RadioButton69)
        Me.GroupBox1.Controls.Add(Me.RadioButton70)
        Me.GroupBox1.Controls.Add(Me.RadioButton71)
        Me.GroupBox1.Controls.Add(Me.RadioButton72)
        Me.GroupBox1.Controls.Add(Me.RadioButton73)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.RadioButton74)
        Me.GroupBox1.Controls.Add(Me.RadioButton75)
        Me.GroupBox1.Controls.Add(Me.RadioButton76)
        Me.GroupBox1.Controls.Add(Me.RadioButton57)
        Me.GroupBox1.Controls.Add(Me.RadioButton56)
        Me.GroupBox1.Controls.Add(Me.RadioButton55)
        Me.GroupBox1.Controls.Add(Me.RadioButton54)
        Me.GroupBox1.Controls.Add(Me.RadioButton53)
        Me.GroupBox1.Controls.Add(Me.RadioButton52)
        Me.GroupBox1.Controls.Add(Me.RadioButton51)
        Me.GroupBox1.Controls.Add(Me.RadioButton50)
        Me.GroupBox1.Controls.Add(Me.RadioButton49)
        Me.GroupBox1.Controls.Add(Me.RadioButton48)
        Me.GroupBox1.Controls.Add(Me.RadioButton47)
        Me.GroupBox1.Controls.Add(Me.RadioButton46)
        Me.GroupBox1.Controls.Add(Me.RadioButton45)
        Me.GroupBox1.Controls.Add(Me.RadioButton44)
        Me.GroupBox1.Controls.Add(Me.RadioButton43)
        Me.GroupBox1.Controls.Add(Me.RadioButton42)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.RadioButton41)
        Me.GroupBox1.Controls.Add(Me.RadioButton21)
        Me.GroupBox1.Controls.Add(Me.RadioButton20)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.RadioButton23)
        Me.GroupBox1.Controls.Add(Me.RadioButton24)
        Me.GroupBox1.Controls.Add(Me.RadioButton25)
        Me.GroupBox1.Controls.Add(Me.RadioButton26)
        Me.GroupBox1.Controls.Add(Me.RadioButton27)
        Me.GroupBox1.Controls.Add(Me.RadioButton28)
        Me.GroupBox1.Controls.Add(Me.RadioButton29)
        Me.GroupBox1.Controls.Add(Me.RadioButton30)
        Me.GroupBox1.Controls.Add(Me.RadioButton31)
        Me.GroupBox1.Controls.Add(Me.RadioButton32)
        Me.GroupBox1.Controls.Add(Me.RadioButton33)
        Me.GroupBox1.Controls.Add(Me.RadioButton34)
        Me.GroupBox1.Controls.Add(Me.RadioButton35)
        Me.GroupBox1.Controls.Add(Me.RadioButton36)
        Me.GroupBox1.Controls.Add(Me.RadioButton37)
        Me.GroupBox1.Controls.Add(Me.RadioButton38)
        Me.GroupBox1.Controls.Add(Me.RadioButton39)
        Me.GroupBox1.Controls.Add(Me.RadioButton40)
        Me.GroupBox1.Controls.Add(Me.RadioButton18)
        Me.GroupBox1.Controls.Add(Me.RadioButton17)
        Me.GroupBox1.Controls.Add(Me.RadioButton16)
        Me.GroupBox1.Controls.Add(Me.RadioButton15)
        Me.GroupBox1.Controls.Add(Me.RadioButton14)
        Me.GroupBox1.Controls.Add(Me.RadioButton13)
        Me.GroupBox1.Controls.Add(Me.RadioButton12)
        Me.GroupBox1.Controls.Add(Me.RadioButton11)
        Me.GroupBox1.Controls.Add(Me.RadioButton10)
        Me.GroupBox1.Controls.Add(Me.RadioButton9)
        Me.GroupBox1.Controls.Add(Me.RadioButton8)
        Me.GroupBox1.Controls.Add(Me.RadioButton7)
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(484, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(430, 376)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'RadioButton97
        '
        Me.RadioButton97.Location = New System.Drawing.Point(346, 328)
        Me.RadioButton97.Name = "RadioButton97"
        Me.RadioButton97.Size = New System.Drawing.Size(74, 20)
        Me.RadioButton97.TabIndex = 144
        Me.RadioButton97.Text = "Column76"
        '
        'RadioButton96
        '
        Me.RadioButton96.Location = New System.Drawing.Point(346, 312)
        Me.RadioButton96.Name = "RadioButton96"
        Me.RadioButton96.Size = New System.Drawing.Size(74, 20)
        Me.RadioButton96.TabIndex = 143
        Me.RadioButton96.Text = "Column75"
        '
        'RadioButton79
        '
        Me.RadioButton79.Location = New System.Drawing.Point(346, 39)
        Me.RadioButton79.Name = "RadioButton79"
        Me.RadioButton79.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton79.TabIndex = 142
        Me.RadioButton79.Text = "Column58"
        '
        'RadioButton80
        '
        Me.RadioButton80.Location = New System.Drawing.Point(346, 55)
        Me.RadioButton80.Name = "RadioButton80"
        Me.RadioButton80.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton80.TabIndex = 141
        Me.RadioButton80.Text = "Column59"
        '
        'RadioButton81
        '
        Me.RadioButton81.Location = New System.Drawing.Point(346, 71)
        Me.RadioButton81.Name = "RadioButton81"
        Me.RadioButton81.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton81.TabIndex = 140
        Me.RadioButton81.Text = "Column60"
        '
        'RadioButton82
        '
        Me.RadioButton82.Location = New System.Drawing.Point(346, 87)
        Me.RadioButton82.Name = "RadioButton82"
        Me.RadioButton82.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton82.TabIndex = 139
        Me.RadioButton82.Text = "Column61"
        '
        'RadioButton83
        '
        Me.RadioButton83.Location = New System.Drawing.Point(346, 103)
        Me.RadioButton83.Name = "RadioButton83"
        Me.RadioButton83.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton83.TabIndex = 138
        Me.RadioButton83.Text = "Column62"
        '
        'RadioButton84
        '
        Me.RadioButton84.Location = New System.Drawing.Point(346, 119)
        Me.RadioButton84.Name = "RadioButton84"
        Me.RadioButton84.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton84.TabIndex = 137
        Me.RadioButton84.Text = "Column63"
        '
        'RadioButton85
        '
        Me.RadioButton85.Location = New System.Drawing.Point(346, 135)
        Me.RadioButton85.Name = "RadioButton85"
        Me.RadioButton85.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton85.TabIndex = 136
        Me.RadioButton85.Text = "Column64"
        '
        'RadioButton86
        '
        Me.RadioButton86.Location = New System.Drawing.Point(346, 151)
        Me.RadioButton86.Name = "RadioButton86"
        Me.RadioButton86.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton86.TabIndex = 135
        Me.RadioButton86.Text = "Column65"
        '
        'RadioButton87
        '
        Me.RadioButton87.Location = New System.Drawing.Point(346, 167)
        Me.RadioButton87.Name = "RadioButton87"
        Me.RadioButton87.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton87.TabIndex = 134
        Me.RadioButton87.Text = "Column66"
        '
        'RadioButton88
        '
        Me.RadioButton88.Location = New System.Drawing.Point(346, 183)
        Me.RadioButton88.Name = "RadioButton88"
        Me.RadioButton88.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton88.TabIndex = 133
        Me.RadioButton88.Text = "Column67"
        '
        'RadioButton89
        '
        Me.RadioButton89.Location = New System.Drawing.Point(346, 199)
        Me.RadioButton89.Name = "RadioButton89"
        Me.RadioButton89.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton89.TabIndex = 132
        Me.RadioButton89.Text = "Column68"
        '
        'RadioButton90
        '
        Me.RadioButton90.Location = New System.Drawing.Point(346, 215)
        Me.RadioButton90.Name = "RadioButton90"
        Me.RadioButton90.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton90.TabIndex = 131
        Me.RadioButton90.Text = "Column69"
        '
        'RadioButton91
        '
        Me.RadioButton91.Location = New System.Drawing.Point(346, 231)
        Me.RadioButton91.Name = "RadioButton91"
        Me.RadioButton91.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton91.TabIndex = 130
        Me.RadioButton91.Text = "Column70"
        '
        'RadioButton92
        '
        Me.RadioButton92.Location = New System.Drawing.Point(346, 247)
        Me.RadioButton92.Name = "RadioButton92"
        Me.RadioButton92.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton92.TabIndex = 129
        Me.RadioButton92.Text = "Column71"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(334, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(87, 29)
        Me.Label13.TabIndex = 128
        Me.Label13.Text = "เฉพาะ SAP"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton93
        '
        Me.RadioButton93.Location = New System.Drawing.Point(346, 263)
        Me.RadioButton93.Name = "RadioButton93"
        Me.RadioButton93.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton93.TabIndex = 127
        Me.RadioButton93.Text = "Column72"
        '
        'RadioButton94
        '
        Me.RadioButton94.Location = New System.Drawing.Point(346, 279)
        Me.RadioButton94.Name = "RadioButton94"
        Me.RadioButton94.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton94.TabIndex = 126
        Me.RadioButton94.Text = "Column73"
        '
        'RadioButton95
        '
        Me.RadioButton95.Location = New System.Drawing.Point(346, 295)
        Me.RadioButton95.Name = "RadioButton95"
        Me.RadioButton95.Size = New System.Drawing.Size(74, 20)
        Me.RadioButton95.TabIndex = 125
        Me.RadioButton95.Text = "Column74"
        '
        'RadioButton59
        '
        Me.RadioButton59.Location = New System.Drawing.Point(180, 328)
        Me.RadioButton59.Name = "RadioButton59"
        Me.RadioButton59.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton59.TabIndex = 121
        Me.RadioButton59.Text = "Column38"
        '
        'RadioButton78
        '
        Me.RadioButton78.Location = New System.Drawing.Point(261, 328)
        Me.RadioButton78.Name = "RadioButton78"
        Me.RadioButton78.Size = New System.Drawing.Size(74, 20)
        Me.RadioButton78.TabIndex = 124
        Me.RadioButton78.Text = "Column57"
        '
        'RadioButton77
        '
        Me.RadioButton77.Location = New System.Drawing.Point(261, 312)
        Me.RadioButton77.Name = "RadioButton77"
        Me.RadioButton77.Size = New System.Drawing.Size(74, 20)
        Me.RadioButton77.TabIndex = 123
        Me.RadioButton77.Text = "Column56"
        '
        'RadioButton22
        '
        Me.RadioButton22.Location = New System.Drawing.Point(101, 328)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton22.TabIndex = 81
        Me.RadioButton22.Text = "Column19"
        '
        'RadioButton19
        '
        Me.RadioButton19.Location = New System.Drawing.Point(12, 327)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton19.TabIndex = 18
        Me.RadioButton19.Text = "Column19"
        '
        'RadioButton58
        '
        Me.RadioButton58.Location = New System.Drawing.Point(180, 312)
        Me.RadioButton58.Name = "RadioButton58"
        Me.RadioButton58.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton58.TabIndex = 122
        Me.RadioButton58.Text = "Column37"
        '
        'RadioButton60
        '
        Me.RadioButton60.Location = New System.Drawing.Point(261, 39)
        Me.RadioButton60.Name = "RadioButton60"
        Me.RadioButton60.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton60.TabIndex = 120
        Me.RadioButton60.Text = "Column39"
        '
        'RadioButton61
        '
        Me.RadioButton61.Location = New System.Drawing.Point(261, 55)
        Me.RadioButton61.Name = "RadioButton61"
        Me.RadioButton61.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton61.TabIndex = 119
        Me.RadioButton61.Text = "Column40"
        '
        'RadioButton62
        '
        Me.RadioButton62.Location = New System.Drawing.Point(261, 71)
        Me.RadioButton62.Name = "RadioButton62"
        Me.RadioButton62.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton62.TabIndex = 118
        Me.RadioButton62.Text = "Column41"
        '
        'RadioButton63
        '
        Me.RadioButton63.Location = New System.Drawing.Point(261, 87)
        Me.RadioButton63.Name = "RadioButton63"
        Me.RadioButton63.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton63.TabIndex = 117
        Me.RadioButton63.Text = "Column42"
        '
        'RadioButton64
        '
        Me.RadioButton64.Location = New System.Drawing.Point(261, 103)
        Me.RadioButton64.Name = "RadioButton64"
        Me.RadioButton64.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton64.TabIndex = 116
        Me.RadioButton64.Text = "Column43"
        '
        'RadioButton65
        '
        Me.RadioButton65.Location = New System.Drawing.Point(261, 119)
        Me.RadioButton65.Name = "RadioButton65"
        Me.RadioButton65.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton65.TabIndex = 115
        Me.RadioButton65.Text = "Column44"
        '
        'RadioButton66
        '
        Me.RadioButton66.Location = New System.Drawing.Point(261, 135)
        Me.RadioButton66.Name = "RadioButton66"
        Me.RadioButton66.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton66.TabIndex = 114
        Me.RadioButton66.Text = "Column45"
        '
        'RadioButton67
        '
        Me.RadioButton67.Location = New System.Drawing.Point(261, 151)
        Me.RadioButton67.Name = "RadioButton67"
        Me.RadioButton67.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton67.TabIndex = 113
        Me.RadioButton67.Text = "Column46"
        '
        'RadioButton68
        '
        Me.RadioButton68.Location = New System.Drawing.Point(261, 167)
        Me.RadioButton68.Name = "RadioButton68"
        Me.RadioButton68.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton68.TabIndex = 112
        Me.RadioButton68.Text = "Column47"
        '
        'RadioButton69
        '
        Me.RadioButton69.Location = New System.Drawing.Point(261, 183)
        Me.RadioButton69.Name = "RadioButton69"
        Me.RadioButton69.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton69.TabIndex = 111
        Me.RadioButton69.Text = "Column48"
        '
        'RadioButton70
        '
        Me.RadioButton70.Location = New System.Drawing.Point(261, 199)
        Me.RadioButton70.Name = "RadioButton70"
        Me.RadioButton70.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton70.TabIndex = 110
        Me.RadioButton70.Text = "Column49"
        '
        'RadioButton71
        '
        Me.RadioButton71.Location = New System.Drawing.Point(261, 215)
        Me.RadioButton71.Name = "RadioButton71"
        Me.RadioButton71.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton71.TabIndex = 109
        Me.RadioButton71.Text = "Column50"
        '
        'RadioButton72
        '
        Me.RadioButton72.Location = New System.Drawing.Point(261, 231)
        Me.RadioButton72.Name = "RadioButton72"
        Me.RadioButton72.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton72.TabIndex = 108
        Me.RadioButton72.Text = "Column51"
        '
        'RadioButton73
        '
        Me.RadioButton73.Location = New System.Drawing.Point(261, 247)
        Me.RadioButton73.Name = "RadioButton73"
        Me.RadioButton73.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton73.TabIndex = 107
        Me.RadioButton73.Text = "Column52"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(249, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(87, 29)
        Me.Label12.TabIndex = 106
        Me.Label12.Text = "เฉพาะ SAP"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton74
        '
        Me.RadioButton74.Location = New System.Drawing.Point(261, 263)
        Me.RadioButton74.Name = "RadioButton74"
        Me.RadioButton74.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton74.TabIndex = 105
        Me.RadioButton74.Text = "Column53"
        '
        'RadioButton75
        '
        Me.RadioButton75.Location = New System.Drawing.Point(261, 279)
        Me.RadioButton75.Name = "RadioButton75"
        Me.RadioButton75.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton75.TabIndex = 104
        Me.RadioButton75.Text = "Column54"
        '
        'RadioButton76
        '
        Me.RadioButton76.Location = New System.Drawing.Point(261, 295)
        Me.RadioButton76.Name = "RadioButton76"
        Me.RadioButton76.Size = New System.Drawing.Size(74, 20)
        Me.RadioButton76.TabIndex = 103
        Me.RadioButton76.Text = "Column55"
        '
        'RadioButton57
        '
        Me.RadioButton57.Location = New System.Drawing.Point(180, 295)
        Me.RadioButton57.Name = "RadioButton57"
        Me.RadioButton57.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton57.TabIndex = 102
        Me.RadioButton57.Text = "Column36"
        '
        'RadioButton56
        '
        Me.RadioButton56.Location = New System.Drawing.Point(180, 279)
        Me.RadioButton56.Name = "RadioButton56"
        Me.RadioButton56.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton56.TabIndex = 101
        Me.RadioButton56.Text = "Column35"
        '
        'RadioButton55
        '
        Me.RadioButton55.Location = New System.Drawing.Point(180, 263)
        Me.RadioButton55.Name = "RadioButton55"
        Me.RadioButton55.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton55.TabIndex = 100
        Me.RadioButton55.Text = "Column34"
        '
        'RadioButton54
        '
        Me.RadioButton54.Location = New System.Drawing.Point(180, 247)
        Me.RadioButton54.Name = "RadioButton54"
        Me.RadioButton54.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton54.TabIndex = 99
        Me.RadioButton54.Text = "Column33"
        '
        'RadioButton53
        '
        Me.RadioButton53.Location = New System.Drawing.Point(180, 231)
        Me.RadioButton53.Name = "RadioButton53"
        Me.RadioButton53.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton53.TabIndex = 98
        Me.RadioButton53.Text = "Column32"
        '
        'RadioButton52
        '
        Me.RadioButton52.Location = New System.Drawing.Point(180, 215)
        Me.RadioButton52.Name = "RadioButton52"
        Me.RadioButton52.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton52.TabIndex = 97
        Me.RadioButton52.Text = "Column31"
        '
        'RadioButton51
        '
        Me.RadioButton51.Location = New System.Drawing.Point(180, 199)
        Me.RadioButton51.Name = "RadioButton51"
        Me.RadioButton51.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton51.TabIndex = 96
        Me.RadioButton51.Text = "Column30"
        '
        'RadioButton50
        '
        Me.RadioButton50.Location = New System.Drawing.Point(180, 183)
        Me.RadioButton50.Name = "RadioButton50"
        Me.RadioButton50.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton50.TabIndex = 95
        Me.RadioButton50.Text = "Column29"
        '
        'RadioButton49
        '
        Me.RadioButton49.Location = New System.Drawing.Point(179, 167)
        Me.RadioButton49.Name = "RadioButton49"
        Me.RadioButton49.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton49.TabIndex = 94
        Me.RadioButton49.Text = "Column28"
        '
        'RadioButton48
        '
        Me.RadioButton48.Location = New System.Drawing.Point(179, 151)
        Me.RadioButton48.Name = "RadioButton48"
        Me.RadioButton48.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton48.TabIndex = 93
        Me.RadioButton48.Text = "Column27"
        '
        'RadioButton47
        '
        Me.RadioButton47.Location = New System.Drawing.Point(179, 135)
        Me.RadioButton47.Name = "RadioButton47"
        Me.RadioButton47.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton47.TabIndex = 92
        Me.RadioButton47.Text = "Column26"
        '
        'RadioButton46
        '
        Me.RadioButton46.Location = New System.Drawing.Point(179, 119)
        Me.RadioButton46.Name = "RadioButton46"
        Me.RadioButton46.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton46.TabIndex = 91
        Me.RadioButton46.Text = "Column25"
        '
        'RadioButton45
        '
        Me.RadioButton45.Location = New System.Drawing.Point(179, 103)
        Me.RadioButton45.Name = "RadioButton45"
        Me.RadioButton45.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton45.TabIndex = 90
        Me.RadioButton45.Text = "Column24"
        '
        'RadioButton44
        '
        Me.RadioButton44.Location = New System.Drawing.Point(179, 87)
        Me.RadioButton44.Name = "RadioButton44"
        Me.RadioButton44.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton44.TabIndex = 89
        Me.RadioButton44.Text = "Column23"
        '
        'RadioButton43
        '
        Me.RadioButton43.Location = New System.Drawing.Point(179, 71)
        Me.RadioButton43.Name = "RadioButton43"
        Me.RadioButton43.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton43.TabIndex = 88
        Me.RadioButton43.Text = "Column22"
        '
        'RadioButton42
        '
        Me.RadioButton42.Location = New System.Drawing.Point(179, 55)
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton42.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton42.TabIndex = 87
        Me.RadioButton42.Text = "Column21"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(167, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 29)
        Me.Label11.TabIndex = 86
        Me.Label11.Text = "เฉพาะ SAP"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButton41
        '
        Me.RadioButton41.Location = New System.Drawing.Point(179, 39)
        Me.RadioButton41.Name = "RadioButton41"
        Me.RadioButton41.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton41.TabIndex = 85
        Me.RadioButton41.Text = "Column20"
        '
        'RadioButton21
        '
        Me.RadioButton21.Location = New System.Drawing.Point(33, 356)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(75, 20)
        Me.RadioButton21.TabIndex = 82
        Me.RadioButton21.Text = "Column21"
        Me.RadioButton21.Visible = False
        '
        'RadioButton20
        '
        Me.RadioButton20.Location = New System.Drawing.Point(33, 340)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(74, 20)
        Me.RadioButton20.TabIndex = 19
        Me.RadioButton20.Text = "Column20"
        Me.RadioButton20.Visible = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(101, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 20)
        Me.Label10.TabIndex = 84
        Me.Label10.Text = "บรรทัดที่2"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 20)
        Me.Label9.TabIndex = 83
        Me.Label9.Text = "บรรทัดที่1"
        '
        'RadioButton23
        '
        Me.RadioButton23.Location = New System.Drawing.Point(101, 312)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton23.TabIndex = 80
        Me.RadioButton23.Text = "Column18"
        '
        'RadioButton24
        '
        Me.RadioButton24.Location = New System.Drawing.Point(101, 296)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton24.TabIndex = 79
        Me.RadioButton24.Text = "Column17"
        '
        'RadioButton25
        '
        Me.RadioButton25.Location = New System.Drawing.Point(101, 280)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton25.TabIndex = 78
        Me.RadioButton25.Text = "Column16"
        '
        'RadioButton26
        '
        Me.RadioButton26.Location = New System.Drawing.Point(101, 264)
        Me.RadioButton26.Name = "RadioButton26"
        Me.RadioButton26.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton26.TabIndex = 77
        Me.RadioButton26.Text = "Column15"
        '
        'RadioButton27
        '
        Me.RadioButton27.Location = New System.Drawing.Point(101, 248)
        Me.RadioButton27.Name = "RadioButton27"
        Me.RadioButton27.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton27.TabIndex = 76
        Me.RadioButton27.Text = "Column14"
        '
        'RadioButton28
        '
        Me.RadioButton28.Location = New System.Drawing.Point(101, 232)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton28.TabIndex = 75
        Me.RadioButton28.Text = "Column13"
        '
        'RadioButton29
        '
        Me.RadioButton29.Location = New System.Drawing.Point(101, 216)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton29.TabIndex = 74
        Me.RadioButton29.Text = "Column12"
        '
        'RadioButton30
        '
        Me.RadioButton30.Location = New System.Drawing.Point(101, 200)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton30.TabIndex = 73
        Me.RadioButton30.Text = "Column11"
        '
        'RadioButton31
        '
        Me.RadioButton31.Location = New System.Drawing.Point(101, 184)
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton31.TabIndex = 72
        Me.RadioButton31.Text = "Column10"
        '
        'RadioButton32
        '
        Me.RadioButton32.Location = New System.Drawing.Point(101, 168)
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton32.TabIndex = 71
        Me.RadioButton32.Text = "Column9"
        '
        'RadioButton33
        '
        Me.RadioButton33.Location = New System.Drawing.Point(101, 152)
        Me.RadioButton33.Name = "RadioButton33"
        Me.RadioButton33.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton33.TabIndex = 70
        Me.RadioButton33.Text = "Column8"
        '
        'RadioButton34
        '
        Me.RadioButton34.Location = New System.Drawing.Point(101, 136)
        Me.RadioButton34.Name = "RadioButton34"
        Me.RadioButton34.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton34.TabIndex = 69
        Me.RadioButton34.Text = "Column7"
        '
        'RadioButton35
        '
        Me.RadioButton35.Location = New System.Drawing.Point(101, 120)
        Me.RadioButton35.Name = "RadioButton35"
        Me.RadioButton35.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton35.TabIndex = 68
        Me.RadioButton35.Text = "Column6"
        '
        'RadioButton36
        '
        Me.RadioButton36.Location = New System.Drawing.Point(101, 104)
        Me.RadioButton36.Name = "RadioButton36"
        Me.RadioButton36.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton36.TabIndex = 67
        Me.RadioButton36.Text = "Column5"
        '
        'RadioButton37
        '
        Me.RadioButton37.Location = New System.Drawing.Point(101, 88)
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadioButton37.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton37.TabIndex = 66
        Me.RadioButton37.Text = "Column4"
        '
        'RadioButton38
        '
        Me.RadioButton38.Location = New System.Drawing.Point(101, 72)
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton38.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton38.TabIndex = 65
        Me.RadioButton38.Text = "Column3"
        '
        'RadioButton39
        '
        Me.RadioButton39.Location = New System.Drawing.Point(101, 56)
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton39.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton39.TabIndex = 64
        Me.RadioButton39.Text = "Column2"
        '
        'RadioButton40
        '
        Me.RadioButton40.Location = New System.Drawing.Point(101, 40)
        Me.RadioButton40.Name = "RadioButton40"
        Me.RadioButton40.Size = New System.Drawing.Size(80, 20)
        Me.RadioButton40.TabIndex = 63
        Me.RadioButton40.Text = "Column1"
        '
        'RadioButton18
        '
        Me.RadioButton18.Location = New System.Drawing.Point(12, 311)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton18.TabIndex = 17
        Me.RadioButton18.Text = "Column18"
        '
        'RadioButton17
        '
        Me.RadioButton17.Location = New System.Drawing.Point(12, 295)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton17.TabIndex = 16
        Me.RadioButton17.Text = "Column17"
        '
        'RadioButton16
        '
        Me.RadioButton16.Location = New System.Drawing.Point(12, 279)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton16.TabIndex = 15
        Me.RadioButton16.Text = "Column16"
        '
        'RadioButton15
        '
        Me.RadioButton15.Location = New System.Drawing.Point(12, 263)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton15.TabIndex = 14
        Me.RadioButton15.Text = "Column15"
        '
        'RadioButton14
        '
        Me.RadioButton14.Location = New System.Drawing.Point(12, 247)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton14.TabIndex = 13
        Me.RadioButton14.Text = "Column14"
        '
        'RadioButton13
        '
        Me.RadioButton13.Location = New System.Drawing.Point(12, 231)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton13.TabIndex = 12
        Me.RadioButton13.Text = "Column13"
        '
        'RadioButton12
        '
        Me.RadioButton12.Location = New System.Drawing.Point(12, 215)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton12.TabIndex = 11
        Me.RadioButton12.Text = "Column12"
        '
        'RadioButton11
        '
        Me.RadioButton11.Location = New System.Drawing.Point(12, 199)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton11.TabIndex = 10
        Me.RadioButton11.Text = "Column11"
        '
        'RadioButton10
        '
        Me.RadioButton10.Location = New System.Drawing.Point(12, 183)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton10.TabIndex = 9
        Me.RadioButton10.Text = "Column10"
        '
        'RadioButton9
        '
        Me.RadioButton9.Location = New System.Drawing.Point(12, 167)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton9.TabIndex = 8
        Me.RadioButton9.Text = "Column9"
        '
        'RadioButton8
        '
        Me.RadioButton8.Location = New System.Drawing.Point(12, 151)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton8.TabIndex = 7
        Me.RadioButton8.Text = "Column8"
        '
        'RadioButton7
        '
        Me.RadioButton7.Location = New System.Drawing.Point(12, 135)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton7.TabIndex = 6
        Me.RadioButton7.Text = "Column7"
        '
        'RadioButton6
        '
        Me.RadioButton6.Location = New System.Drawing.Point(12, 119)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton6.TabIndex = 5
        Me.RadioButton6.Text = "Column6"
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(12, 103)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "Column5"
        '
        'RadioButton4
        '
        Me.RadioButton4.Location = New System.Drawing.Point(12, 87)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Column4"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(12, 71)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Column3"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(12, 55)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Column2"
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(12, 39)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(96, 20)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Column1"
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button7.Location = New System.Drawing.Point(220, 30)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(28, 24)
        Me.Button7.TabIndex = 32
        Me.Button7.Text = "..."
        '
        'GridEX2
        '
        Me.GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX2.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        Me.GridEX2.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout1.LayoutString")
        Me.GridEX2.DesignTimeLayout = GridEXLayout1
        Me.GridEX2.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GridEX2.GroupByBoxVisible = False
        Me.GridEX2.Location = New System.Drawing.Point(288, 192)
        Me.GridEX2.Name = "GridEX2"
        Me.GridEX2.Size = New System.Drawing.Size(192, 248)
        Me.GridEX2.TabIndex = 29
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 20)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "ชื่อ Column (อังกฤษ)"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 136)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 20)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "ชื่อ Column (ไทย)"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(296, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 20)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "จำนวนบรรทัด"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "ขนาดกระดาษ"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 20)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "ชื่อรายงาน(อังกฤษ)"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 20)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "ชื่อรายงาน(ไทย)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "เลขที่รายงาน"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(264, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "ประเภทรายงาน"
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button4.Location = New System.Drawing.Point(224, 328)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 28)
        Me.Button4.TabIndex = 20
        Me.Button4.Text = "<"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(224, 368)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 28)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "<<"
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(224, 280)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(40, 28)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = ">>"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(224, 240)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 28)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = ">"
        '
        'GridEX1
        '
        Me.GridEX1.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEX1.ColumnHeaders = Janus.Windows.GridEX.InheritableBoolean.False
        Me.GridEX1.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEXLayout2
        Me.GridEX1.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(8, 192)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.Size = New System.Drawing.Size(200, 248)
        Me.GridEX1.TabIndex = 15
        '
        'txtColumnNameE
        '
        Me.txtColumnNameE.Location = New System.Drawing.Point(120, 152)
        Me.txtColumnNameE.Name = "txtColumnNameE"
        Me.txtColumnNameE.Size = New System.Drawing.Size(160, 20)
        Me.txtColumnNameE.TabIndex = 14
        '
        'txtColumnNameT
        '
        Me.txtColumnNameT.Location = New System.Drawing.Point(120, 128)
        Me.txtColumnNameT.Name = "txtColumnNameT"
        Me.txtColumnNameT.Size = New System.Drawing.Size(160, 20)
        Me.txtColumnNameT.TabIndex = 13
        '
        'ComboBox3
        '
        Me.ComboBox3.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox3.Location = New System.Drawing.Point(384, 104)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(96, 21)
        Me.ComboBox3.TabIndex = 12
        Me.ComboBox3.Text = "ComboBox3"
        '
        'ComboBox2
        '
        Me.ComboBox2.Items.AddRange(New Object() {"Legel - Landscape", "Legel - Portrait", "A4 - Landscape", "A4 - Portrait", "Letter - Landscape", "Letter - Portrait", "A3 - Landscape"})
        Me.ComboBox2.Location = New System.Drawing.Point(120, 104)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox2.TabIndex = 11
        Me.ComboBox2.Text = "ComboBox2"
        '
        'txtReportNameE
        '
        Me.txtReportNameE.Location = New System.Drawing.Point(120, 80)
        Me.txtReportNameE.Name = "txtReportNameE"
        Me.txtReportNameE.Size = New System.Drawing.Size(360, 20)
        Me.txtReportNameE.TabIndex = 10
        '
        'ComboBox1
        '
        Me.ComboBox1.Items.AddRange(New Object() {"รายงานการจ่ายเงินเดือน", "สลิป"})
        Me.ComboBox1.Location = New System.Drawing.Point(360, 32)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(120, 21)
        Me.ComboBox1.TabIndex = 8
        Me.ComboBox1.Text = "รายงานการจ่ายเงินเดือน"
        '
        'txtReportCode
        '
        Me.txtReportCode.Location = New System.Drawing.Point(120, 32)
        Me.txtReportCode.Name = "txtReportCode"
        Me.txtReportCode.Size = New System.Drawing.Size(96, 20)
        Me.txtReportCode.TabIndex = 7
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button8.Location = New System.Drawing.Point(682, 406)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(64, 32)
        Me.Button8.TabIndex = 9
        Me.Button8.Text = "ลบ"
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button6.Location = New System.Drawing.Point(762, 406)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(64, 32)
        Me.Button6.TabIndex = 8
        Me.Button6.Text = "ปิด"
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button5.Location = New System.Drawing.Point(594, 406)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(64, 32)
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "บันทึก"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Location = New System.Drawing.Point(8, 9)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(933, 456)
        Me.Panel1.TabIndex = 2
        '
        'frmConfigPayrollReportPRILATO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 475)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmConfigPayrollReportPRILATO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ตั้งค่ารายงาน (PRILATO)"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtReportNameT As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton97 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton96 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton79 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton80 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton81 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton82 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton83 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton84 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton85 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton86 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton87 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton88 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton89 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton90 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton91 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton92 As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents RadioButton93 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton94 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton95 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton59 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton78 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton77 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton19 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton58 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton60 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton61 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton62 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton63 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton64 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton65 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton66 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton67 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton68 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton69 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton70 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton71 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton72 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton73 As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents RadioButton74 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton75 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton76 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton57 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton56 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton55 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton54 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton53 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton52 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton51 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton50 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton49 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton48 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton47 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton46 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton45 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton44 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton43 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton42 As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents RadioButton41 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton20 As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton25 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton26 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton27 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton31 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton32 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton33 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton34 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton35 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton36 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton37 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton39 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton40 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton18 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton17 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton13 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtColumnNameE As System.Windows.Forms.TextBox
    Friend WithEvents txtColumnNameT As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtReportNameE As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtReportCode As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
