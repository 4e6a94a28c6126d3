<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetLangSlip3
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetLangSlip3))
        Me.XpGradientPanel1 = New mdobler.XPCommonControls.XPGradientPanel()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.THCM = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.THEarly = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.THLate = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.THLeave = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.THAbsent = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.THworkingDay = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.THHour = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.THOT6 = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.THOT5 = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.THOT4 = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.THOT3 = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.THOT2 = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.THOT1 = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.THAccNo = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.THNETSalary = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.THYTDPF = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.THYTDSSF = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.THYTDTAX = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.THYTDInCom = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.THTotalDec = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.THTotalIncom = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.THperiod = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.THpayDate = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.THtxtSlip = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.THMounth = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.THNameP = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.THPersonCode = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.THDec = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.THincom = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.THCol220 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.THCol219 = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.THCol218 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.THCol217 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.THCol216 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.THCol215 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.THCol214 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.THCol213 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.THCol212 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.THCol211 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.THCol210 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.THCol209 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.THCol208 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.THCol207 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.THCol206 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.THCol205 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.THCol204 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.THCol203 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.THCol202 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.THCol201 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.THCol120 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.THCol119 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.THCol118 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.THCol117 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.THCol116 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.THCol115 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.THCol114 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.THCol113 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.THCol112 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.THCol111 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.THCol110 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.THCol109 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.THCol108 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.THCol107 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.THCol106 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.THCol105 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.THCol104 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.THCol103 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.THCol102 = New System.Windows.Forms.TextBox()
        Me.HCol101 = New System.Windows.Forms.Label()
        Me.THCol101 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TFontsize = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TFontType = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.mccLang = New Janus.Windows.GridEX.EditControls.MultiColumnCombo()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TLangType = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.XpGradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.Controls.Add(Me.Label72)
        Me.XpGradientPanel1.Controls.Add(Me.THCM)
        Me.XpGradientPanel1.Controls.Add(Me.Label66)
        Me.XpGradientPanel1.Controls.Add(Me.THEarly)
        Me.XpGradientPanel1.Controls.Add(Me.Label67)
        Me.XpGradientPanel1.Controls.Add(Me.THLate)
        Me.XpGradientPanel1.Controls.Add(Me.Label68)
        Me.XpGradientPanel1.Controls.Add(Me.THLeave)
        Me.XpGradientPanel1.Controls.Add(Me.Label69)
        Me.XpGradientPanel1.Controls.Add(Me.THAbsent)
        Me.XpGradientPanel1.Controls.Add(Me.Label70)
        Me.XpGradientPanel1.Controls.Add(Me.THworkingDay)
        Me.XpGradientPanel1.Controls.Add(Me.Label71)
        Me.XpGradientPanel1.Controls.Add(Me.THHour)
        Me.XpGradientPanel1.Controls.Add(Me.Label60)
        Me.XpGradientPanel1.Controls.Add(Me.THOT6)
        Me.XpGradientPanel1.Controls.Add(Me.Label61)
        Me.XpGradientPanel1.Controls.Add(Me.THOT5)
        Me.XpGradientPanel1.Controls.Add(Me.Label62)
        Me.XpGradientPanel1.Controls.Add(Me.THOT4)
        Me.XpGradientPanel1.Controls.Add(Me.Label63)
        Me.XpGradientPanel1.Controls.Add(Me.THOT3)
        Me.XpGradientPanel1.Controls.Add(Me.Label64)
        Me.XpGradientPanel1.Controls.Add(Me.THOT2)
        Me.XpGradientPanel1.Controls.Add(Me.Label65)
        Me.XpGradientPanel1.Controls.Add(Me.THOT1)
        Me.XpGradientPanel1.Controls.Add(Me.Label54)
        Me.XpGradientPanel1.Controls.Add(Me.THAccNo)
        Me.XpGradientPanel1.Controls.Add(Me.Label55)
        Me.XpGradientPanel1.Controls.Add(Me.THNETSalary)
        Me.XpGradientPanel1.Controls.Add(Me.Label56)
        Me.XpGradientPanel1.Controls.Add(Me.THYTDPF)
        Me.XpGradientPanel1.Controls.Add(Me.Label57)
        Me.XpGradientPanel1.Controls.Add(Me.THYTDSSF)
        Me.XpGradientPanel1.Controls.Add(Me.Label58)
        Me.XpGradientPanel1.Controls.Add(Me.THYTDTAX)
        Me.XpGradientPanel1.Controls.Add(Me.Label59)
        Me.XpGradientPanel1.Controls.Add(Me.THYTDInCom)
        Me.XpGradientPanel1.Controls.Add(Me.Label52)
        Me.XpGradientPanel1.Controls.Add(Me.THTotalDec)
        Me.XpGradientPanel1.Controls.Add(Me.Label53)
        Me.XpGradientPanel1.Controls.Add(Me.THTotalIncom)
        Me.XpGradientPanel1.Controls.Add(Me.Label49)
        Me.XpGradientPanel1.Controls.Add(Me.THperiod)
        Me.XpGradientPanel1.Controls.Add(Me.Label50)
        Me.XpGradientPanel1.Controls.Add(Me.THpayDate)
        Me.XpGradientPanel1.Controls.Add(Me.Label51)
        Me.XpGradientPanel1.Controls.Add(Me.THtxtSlip)
        Me.XpGradientPanel1.Controls.Add(Me.Label46)
        Me.XpGradientPanel1.Controls.Add(Me.THMounth)
        Me.XpGradientPanel1.Controls.Add(Me.Label47)
        Me.XpGradientPanel1.Controls.Add(Me.THNameP)
        Me.XpGradientPanel1.Controls.Add(Me.Label48)
        Me.XpGradientPanel1.Controls.Add(Me.THPersonCode)
        Me.XpGradientPanel1.Controls.Add(Me.Label45)
        Me.XpGradientPanel1.Controls.Add(Me.THDec)
        Me.XpGradientPanel1.Controls.Add(Me.Label44)
        Me.XpGradientPanel1.Controls.Add(Me.THincom)
        Me.XpGradientPanel1.Controls.Add(Me.Label24)
        Me.XpGradientPanel1.Controls.Add(Me.THCol220)
        Me.XpGradientPanel1.Controls.Add(Me.Label25)
        Me.XpGradientPanel1.Controls.Add(Me.THCol219)
        Me.XpGradientPanel1.Controls.Add(Me.Label26)
        Me.XpGradientPanel1.Controls.Add(Me.THCol218)
        Me.XpGradientPanel1.Controls.Add(Me.Label27)
        Me.XpGradientPanel1.Controls.Add(Me.THCol217)
        Me.XpGradientPanel1.Controls.Add(Me.Label28)
        Me.XpGradientPanel1.Controls.Add(Me.THCol216)
        Me.XpGradientPanel1.Controls.Add(Me.Label29)
        Me.XpGradientPanel1.Controls.Add(Me.THCol215)
        Me.XpGradientPanel1.Controls.Add(Me.Label30)
        Me.XpGradientPanel1.Controls.Add(Me.THCol214)
        Me.XpGradientPanel1.Controls.Add(Me.Label31)
        Me.XpGradientPanel1.Controls.Add(Me.THCol213)
        Me.XpGradientPanel1.Controls.Add(Me.Label32)
        Me.XpGradientPanel1.Controls.Add(Me.THCol212)
        Me.XpGradientPanel1.Controls.Add(Me.Label33)
        Me.XpGradientPanel1.Controls.Add(Me.THCol211)
        Me.XpGradientPanel1.Controls.Add(Me.Label34)
        Me.XpGradientPanel1.Controls.Add(Me.THCol210)
        Me.XpGradientPanel1.Controls.Add(Me.Label35)
        Me.XpGradientPanel1.Controls.Add(Me.THCol209)
        Me.XpGradientPanel1.Controls.Add(Me.Label36)
        Me.XpGradientPanel1.Controls.Add(Me.THCol208)
        Me.XpGradientPanel1.Controls.Add(Me.Label37)
        Me.XpGradientPanel1.Controls.Add(Me.THCol207)
        Me.XpGradientPanel1.Controls.Add(Me.Label38)
        Me.XpGradientPanel1.Controls.Add(Me.THCol206)
        Me.XpGradientPanel1.Controls.Add(Me.Label39)
        Me.XpGradientPanel1.Controls.Add(Me.THCol205)
        Me.XpGradientPanel1.Controls.Add(Me.Label40)
        Me.XpGradientPanel1.Controls.Add(Me.THCol204)
        Me.XpGradientPanel1.Controls.Add(Me.Label41)
        Me.XpGradientPanel1.Controls.Add(Me.THCol203)
        Me.XpGradientPanel1.Controls.Add(Me.Label42)
        Me.XpGradientPanel1.Controls.Add(Me.THCol202)
        Me.XpGradientPanel1.Controls.Add(Me.Label43)
        Me.XpGradientPanel1.Controls.Add(Me.THCol201)
        Me.XpGradientPanel1.Controls.Add(Me.Label14)
        Me.XpGradientPanel1.Controls.Add(Me.THCol120)
        Me.XpGradientPanel1.Controls.Add(Me.Label15)
        Me.XpGradientPanel1.Controls.Add(Me.THCol119)
        Me.XpGradientPanel1.Controls.Add(Me.Label16)
        Me.XpGradientPanel1.Controls.Add(Me.THCol118)
        Me.XpGradientPanel1.Controls.Add(Me.Label17)
        Me.XpGradientPanel1.Controls.Add(Me.THCol117)
        Me.XpGradientPanel1.Controls.Add(Me.Label18)
        Me.XpGradientPanel1.Controls.Add(Me.THCol116)
        Me.XpGradientPanel1.Controls.Add(Me.Label19)
        Me.XpGradientPanel1.Controls.Add(Me.THCol115)
        Me.XpGradientPanel1.Controls.Add(Me.Label20)
        Me.XpGradientPanel1.Controls.Add(Me.THCol114)
        Me.XpGradientPanel1.Controls.Add(Me.Label21)
        Me.XpGradientPanel1.Controls.Add(Me.THCol113)
        Me.XpGradientPanel1.Controls.Add(Me.Label22)
        Me.XpGradientPanel1.Controls.Add(Me.THCol112)
        Me.XpGradientPanel1.Controls.Add(Me.Label23)
        Me.XpGradientPanel1.Controls.Add(Me.THCol111)
        Me.XpGradientPanel1.Controls.Add(Me.Label12)
        Me.XpGradientPanel1.Controls.Add(Me.THCol110)
        Me.XpGradientPanel1.Controls.Add(Me.Label13)
        Me.XpGradientPanel1.Controls.Add(Me.THCol109)
        Me.XpGradientPanel1.Controls.Add(Me.Label8)
        Me.XpGradientPanel1.Controls.Add(Me.THCol108)
        Me.XpGradientPanel1.Controls.Add(Me.Label9)
        Me.XpGradientPanel1.Controls.Add(Me.THCol107)
        Me.XpGradientPanel1.Controls.Add(Me.Label10)
        Me.XpGradientPanel1.Controls.Add(Me.THCol106)
        Me.XpGradientPanel1.Controls.Add(Me.Label11)
        Me.XpGradientPanel1.Controls.Add(Me.THCol105)
        Me.XpGradientPanel1.Controls.Add(Me.Label6)
        Me.XpGradientPanel1.Controls.Add(Me.THCol104)
        Me.XpGradientPanel1.Controls.Add(Me.Label7)
        Me.XpGradientPanel1.Controls.Add(Me.THCol103)
        Me.XpGradientPanel1.Controls.Add(Me.Label5)
        Me.XpGradientPanel1.Controls.Add(Me.THCol102)
        Me.XpGradientPanel1.Controls.Add(Me.HCol101)
        Me.XpGradientPanel1.Controls.Add(Me.THCol101)
        Me.XpGradientPanel1.Controls.Add(Me.Label4)
        Me.XpGradientPanel1.Controls.Add(Me.TFontsize)
        Me.XpGradientPanel1.Controls.Add(Me.Label2)
        Me.XpGradientPanel1.Controls.Add(Me.TFontType)
        Me.XpGradientPanel1.Controls.Add(Me.Button2)
        Me.XpGradientPanel1.Controls.Add(Me.Button1)
        Me.XpGradientPanel1.Controls.Add(Me.mccLang)
        Me.XpGradientPanel1.Controls.Add(Me.Label3)
        Me.XpGradientPanel1.Controls.Add(Me.Label1)
        Me.XpGradientPanel1.Controls.Add(Me.TLangType)
        Me.XpGradientPanel1.Controls.Add(Me.Button10)
        Me.XpGradientPanel1.Controls.Add(Me.Button9)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(1082, 517)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 2
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.BackColor = System.Drawing.Color.Transparent
        Me.Label72.Location = New System.Drawing.Point(139, 81)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(23, 13)
        Me.Label72.TabIndex = 170
        Me.Label72.Text = "CM"
        '
        'THCM
        '
        Me.THCM.Location = New System.Drawing.Point(172, 79)
        Me.THCM.Name = "THCM"
        Me.THCM.Size = New System.Drawing.Size(96, 20)
        Me.THCM.TabIndex = 169
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.BackColor = System.Drawing.Color.Transparent
        Me.Label66.Location = New System.Drawing.Point(545, 488)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(47, 13)
        Me.Label66.TabIndex = 168
        Me.Label66.Text = "ออกก่อน"
        '
        'THEarly
        '
        Me.THEarly.Location = New System.Drawing.Point(619, 485)
        Me.THEarly.Name = "THEarly"
        Me.THEarly.Size = New System.Drawing.Size(81, 20)
        Me.THEarly.TabIndex = 167
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.BackColor = System.Drawing.Color.Transparent
        Me.Label67.Location = New System.Drawing.Point(545, 466)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(25, 13)
        Me.Label67.TabIndex = 166
        Me.Label67.Text = "สาย"
        '
        'THLate
        '
        Me.THLate.Location = New System.Drawing.Point(619, 463)
        Me.THLate.Name = "THLate"
        Me.THLate.Size = New System.Drawing.Size(81, 20)
        Me.THLate.TabIndex = 165
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.BackColor = System.Drawing.Color.Transparent
        Me.Label68.Location = New System.Drawing.Point(545, 443)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(18, 13)
        Me.Label68.TabIndex = 164
        Me.Label68.Text = "ลา"
        '
        'THLeave
        '
        Me.THLeave.Location = New System.Drawing.Point(619, 440)
        Me.THLeave.Name = "THLeave"
        Me.THLeave.Size = New System.Drawing.Size(81, 20)
        Me.THLeave.TabIndex = 163
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.BackColor = System.Drawing.Color.Transparent
        Me.Label69.Location = New System.Drawing.Point(545, 421)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(25, 13)
        Me.Label69.TabIndex = 162
        Me.Label69.Text = "ขาด"
        '
        'THAbsent
        '
        Me.THAbsent.Location = New System.Drawing.Point(619, 418)
        Me.THAbsent.Name = "THAbsent"
        Me.THAbsent.Size = New System.Drawing.Size(81, 20)
        Me.THAbsent.TabIndex = 161
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.BackColor = System.Drawing.Color.Transparent
        Me.Label70.Location = New System.Drawing.Point(545, 398)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(51, 13)
        Me.Label70.TabIndex = 160
        Me.Label70.Text = "วันทำงาน"
        '
        'THworkingDay
        '
        Me.THworkingDay.Location = New System.Drawing.Point(619, 395)
        Me.THworkingDay.Name = "THworkingDay"
        Me.THworkingDay.Size = New System.Drawing.Size(81, 20)
        Me.THworkingDay.TabIndex = 159
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.BackColor = System.Drawing.Color.Transparent
        Me.Label71.Location = New System.Drawing.Point(545, 376)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(21, 13)
        Me.Label71.TabIndex = 158
        Me.Label71.Text = "ชม"
        '
        'THHour
        '
        Me.THHour.Location = New System.Drawing.Point(619, 373)
        Me.THHour.Name = "THHour"
        Me.THHour.Size = New System.Drawing.Size(81, 20)
        Me.THHour.TabIndex = 157
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.Location = New System.Drawing.Point(274, 488)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(31, 13)
        Me.Label60.TabIndex = 156
        Me.Label60.Text = "OT 6"
        '
        'THOT6
        '
        Me.THOT6.Location = New System.Drawing.Point(348, 485)
        Me.THOT6.Name = "THOT6"
        Me.THOT6.Size = New System.Drawing.Size(81, 20)
        Me.THOT6.TabIndex = 155
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.Location = New System.Drawing.Point(274, 466)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(31, 13)
        Me.Label61.TabIndex = 154
        Me.Label61.Text = "OT 5"
        '
        'THOT5
        '
        Me.THOT5.Location = New System.Drawing.Point(348, 463)
        Me.THOT5.Name = "THOT5"
        Me.THOT5.Size = New System.Drawing.Size(81, 20)
        Me.THOT5.TabIndex = 153
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.BackColor = System.Drawing.Color.Transparent
        Me.Label62.Location = New System.Drawing.Point(274, 443)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(31, 13)
        Me.Label62.TabIndex = 152
        Me.Label62.Text = "OT 4"
        '
        'THOT4
        '
        Me.THOT4.Location = New System.Drawing.Point(348, 440)
        Me.THOT4.Name = "THOT4"
        Me.THOT4.Size = New System.Drawing.Size(81, 20)
        Me.THOT4.TabIndex = 151
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.BackColor = System.Drawing.Color.Transparent
        Me.Label63.Location = New System.Drawing.Point(274, 421)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(31, 13)
        Me.Label63.TabIndex = 150
        Me.Label63.Text = "OT 3"
        '
        'THOT3
        '
        Me.THOT3.Location = New System.Drawing.Point(348, 418)
        Me.THOT3.Name = "THOT3"
        Me.THOT3.Size = New System.Drawing.Size(81, 20)
        Me.THOT3.TabIndex = 149
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.BackColor = System.Drawing.Color.Transparent
        Me.Label64.Location = New System.Drawing.Point(274, 398)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(31, 13)
        Me.Label64.TabIndex = 148
        Me.Label64.Text = "OT 2"
        '
        'THOT2
        '
        Me.THOT2.Location = New System.Drawing.Point(348, 395)
        Me.THOT2.Name = "THOT2"
        Me.THOT2.Size = New System.Drawing.Size(81, 20)
        Me.THOT2.TabIndex = 147
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.BackColor = System.Drawing.Color.Transparent
        Me.Label65.Location = New System.Drawing.Point(274, 376)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(31, 13)
        Me.Label65.TabIndex = 146
        Me.Label65.Text = "OT 1"
        '
        'THOT1
        '
        Me.THOT1.Location = New System.Drawing.Point(348, 373)
        Me.THOT1.Name = "THOT1"
        Me.THOT1.Size = New System.Drawing.Size(81, 20)
        Me.THOT1.TabIndex = 145
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Location = New System.Drawing.Point(10, 489)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(67, 13)
        Me.Label54.TabIndex = 144
        Me.Label54.Text = "Account No."
        '
        'THAccNo
        '
        Me.THAccNo.Location = New System.Drawing.Point(83, 486)
        Me.THAccNo.Name = "THAccNo"
        Me.THAccNo.Size = New System.Drawing.Size(185, 20)
        Me.THAccNo.TabIndex = 143
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Location = New System.Drawing.Point(9, 466)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(56, 13)
        Me.Label55.TabIndex = 142
        Me.Label55.Text = "Net Salary"
        '
        'THNETSalary
        '
        Me.THNETSalary.Location = New System.Drawing.Point(83, 463)
        Me.THNETSalary.Name = "THNETSalary"
        Me.THNETSalary.Size = New System.Drawing.Size(185, 20)
        Me.THNETSalary.TabIndex = 141
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Location = New System.Drawing.Point(9, 444)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(51, 13)
        Me.Label56.TabIndex = 140
        Me.Label56.Text = "Y-T-D PF"
        '
        'THYTDPF
        '
        Me.THYTDPF.Location = New System.Drawing.Point(83, 441)
        Me.THYTDPF.Name = "THYTDPF"
        Me.THYTDPF.Size = New System.Drawing.Size(185, 20)
        Me.THYTDPF.TabIndex = 139
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.Location = New System.Drawing.Point(9, 421)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(58, 13)
        Me.Label57.TabIndex = 138
        Me.Label57.Text = "Y-T-D SSF"
        '
        'THYTDSSF
        '
        Me.THYTDSSF.Location = New System.Drawing.Point(83, 418)
        Me.THYTDSSF.Name = "THYTDSSF"
        Me.THYTDSSF.Size = New System.Drawing.Size(185, 20)
        Me.THYTDSSF.TabIndex = 137
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.Location = New System.Drawing.Point(9, 399)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(56, 13)
        Me.Label58.TabIndex = 136
        Me.Label58.Text = "Y-T-D Tax"
        '
        'THYTDTAX
        '
        Me.THYTDTAX.Location = New System.Drawing.Point(83, 396)
        Me.THYTDTAX.Name = "THYTDTAX"
        Me.THYTDTAX.Size = New System.Drawing.Size(185, 20)
        Me.THYTDTAX.TabIndex = 135
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.Location = New System.Drawing.Point(9, 376)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(67, 13)
        Me.Label59.TabIndex = 134
        Me.Label59.Text = "Y-T-D Incom"
        '
        'THYTDInCom
        '
        Me.THYTDInCom.Location = New System.Drawing.Point(83, 373)
        Me.THYTDInCom.Name = "THYTDInCom"
        Me.THYTDInCom.Size = New System.Drawing.Size(185, 20)
        Me.THYTDInCom.TabIndex = 133
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.ForeColor = System.Drawing.Color.Red
        Me.Label52.Location = New System.Drawing.Point(546, 352)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(69, 13)
        Me.Label52.TabIndex = 132
        Me.Label52.Text = "Total Deduct"
        '
        'THTotalDec
        '
        Me.THTotalDec.Location = New System.Drawing.Point(619, 350)
        Me.THTotalDec.Name = "THTotalDec"
        Me.THTotalDec.Size = New System.Drawing.Size(185, 20)
        Me.THTotalDec.TabIndex = 131
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Location = New System.Drawing.Point(10, 352)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(69, 13)
        Me.Label53.TabIndex = 130
        Me.Label53.Text = "Total Income"
        '
        'THTotalIncom
        '
        Me.THTotalIncom.Location = New System.Drawing.Point(83, 350)
        Me.THTotalIncom.Name = "THTotalIncom"
        Me.THTotalIncom.Size = New System.Drawing.Size(185, 20)
        Me.THTotalIncom.TabIndex = 129
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Location = New System.Drawing.Point(546, 81)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(25, 13)
        Me.Label49.TabIndex = 128
        Me.Label49.Text = "งวด"
        '
        'THperiod
        '
        Me.THperiod.Location = New System.Drawing.Point(619, 79)
        Me.THperiod.Name = "THperiod"
        Me.THperiod.Size = New System.Drawing.Size(185, 20)
        Me.THperiod.TabIndex = 127
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Location = New System.Drawing.Point(545, 59)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(46, 13)
        Me.Label50.TabIndex = 126
        Me.Label50.Text = "วันที่จ่าย"
        '
        'THpayDate
        '
        Me.THpayDate.Location = New System.Drawing.Point(619, 57)
        Me.THpayDate.Name = "THpayDate"
        Me.THpayDate.Size = New System.Drawing.Size(185, 20)
        Me.THpayDate.TabIndex = 125
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Location = New System.Drawing.Point(545, 36)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(56, 13)
        Me.Label51.TabIndex = 124
        Me.Label51.Text = "ใบจ่ายเงิน"
        '
        'THtxtSlip
        '
        Me.THtxtSlip.Location = New System.Drawing.Point(619, 35)
        Me.THtxtSlip.Name = "THtxtSlip"
        Me.THtxtSlip.Size = New System.Drawing.Size(185, 20)
        Me.THtxtSlip.TabIndex = 123
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Location = New System.Drawing.Point(275, 81)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(51, 13)
        Me.Label46.TabIndex = 122
        Me.Label46.Text = "เดือน / ปี"
        '
        'THMounth
        '
        Me.THMounth.Location = New System.Drawing.Point(348, 79)
        Me.THMounth.Name = "THMounth"
        Me.THMounth.Size = New System.Drawing.Size(185, 20)
        Me.THMounth.TabIndex = 121
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Location = New System.Drawing.Point(274, 59)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(45, 13)
        Me.Label47.TabIndex = 120
        Me.Label47.Text = "ชื่อ -สกุล"
        '
        'THNameP
        '
        Me.THNameP.Location = New System.Drawing.Point(348, 57)
        Me.THNameP.Name = "THNameP"
        Me.THNameP.Size = New System.Drawing.Size(185, 20)
        Me.THNameP.TabIndex = 119
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Location = New System.Drawing.Point(274, 36)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(26, 13)
        Me.Label48.TabIndex = 118
        Me.Label48.Text = "รหัส"
        '
        'THPersonCode
        '
        Me.THPersonCode.Location = New System.Drawing.Point(348, 35)
        Me.THPersonCode.Name = "THPersonCode"
        Me.THPersonCode.Size = New System.Drawing.Size(185, 20)
        Me.THPersonCode.TabIndex = 117
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.ForeColor = System.Drawing.Color.Red
        Me.Label45.Location = New System.Drawing.Point(546, 104)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(42, 13)
        Me.Label45.TabIndex = 116
        Me.Label45.Text = "Deduct"
        '
        'THDec
        '
        Me.THDec.Location = New System.Drawing.Point(619, 102)
        Me.THDec.Name = "THDec"
        Me.THDec.Size = New System.Drawing.Size(450, 20)
        Me.THDec.TabIndex = 115
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Location = New System.Drawing.Point(10, 104)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(42, 13)
        Me.Label44.TabIndex = 114
        Me.Label44.Text = "Income"
        '
        'THincom
        '
        Me.THincom.Location = New System.Drawing.Point(83, 102)
        Me.THincom.Name = "THincom"
        Me.THincom.Size = New System.Drawing.Size(450, 20)
        Me.THincom.TabIndex = 113
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.ForeColor = System.Drawing.Color.Red
        Me.Label24.Location = New System.Drawing.Point(810, 330)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(57, 13)
        Me.Label24.TabIndex = 112
        Me.Label24.Text = "Column 20"
        '
        'THCol220
        '
        Me.THCol220.Location = New System.Drawing.Point(884, 327)
        Me.THCol220.Name = "THCol220"
        Me.THCol220.Size = New System.Drawing.Size(185, 20)
        Me.THCol220.TabIndex = 111
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.ForeColor = System.Drawing.Color.Red
        Me.Label25.Location = New System.Drawing.Point(810, 308)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(57, 13)
        Me.Label25.TabIndex = 110
        Me.Label25.Text = "Column 19"
        '
        'THCol219
        '
        Me.THCol219.Location = New System.Drawing.Point(884, 305)
        Me.THCol219.Name = "THCol219"
        Me.THCol219.Size = New System.Drawing.Size(185, 20)
        Me.THCol219.TabIndex = 109
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.ForeColor = System.Drawing.Color.Red
        Me.Label26.Location = New System.Drawing.Point(810, 285)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 13)
        Me.Label26.TabIndex = 108
        Me.Label26.Text = "Column 18"
        '
        'THCol218
        '
        Me.THCol218.Location = New System.Drawing.Point(884, 282)
        Me.THCol218.Name = "THCol218"
        Me.THCol218.Size = New System.Drawing.Size(185, 20)
        Me.THCol218.TabIndex = 107
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.ForeColor = System.Drawing.Color.Red
        Me.Label27.Location = New System.Drawing.Point(810, 263)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(57, 13)
        Me.Label27.TabIndex = 106
        Me.Label27.Text = "Column 17"
        '
        'THCol217
        '
        Me.THCol217.Location = New System.Drawing.Point(884, 260)
        Me.THCol217.Name = "THCol217"
        Me.THCol217.Size = New System.Drawing.Size(185, 20)
        Me.THCol217.TabIndex = 105
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.ForeColor = System.Drawing.Color.Red
        Me.Label28.Location = New System.Drawing.Point(810, 240)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(57, 13)
        Me.Label28.TabIndex = 104
        Me.Label28.Text = "Column 16"
        '
        'THCol216
        '
        Me.THCol216.Location = New System.Drawing.Point(884, 237)
        Me.THCol216.Name = "THCol216"
        Me.THCol216.Size = New System.Drawing.Size(185, 20)
        Me.THCol216.TabIndex = 103
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.ForeColor = System.Drawing.Color.Red
        Me.Label29.Location = New System.Drawing.Point(810, 218)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(57, 13)
        Me.Label29.TabIndex = 102
        Me.Label29.Text = "Column 15"
        '
        'THCol215
        '
        Me.THCol215.Location = New System.Drawing.Point(884, 215)
        Me.THCol215.Name = "THCol215"
        Me.THCol215.Size = New System.Drawing.Size(185, 20)
        Me.THCol215.TabIndex = 101
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.ForeColor = System.Drawing.Color.Red
        Me.Label30.Location = New System.Drawing.Point(810, 195)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(57, 13)
        Me.Label30.TabIndex = 100
        Me.Label30.Text = "Column 14"
        '
        'THCol214
        '
        Me.THCol214.Location = New System.Drawing.Point(884, 192)
        Me.THCol214.Name = "THCol214"
        Me.THCol214.Size = New System.Drawing.Size(185, 20)
        Me.THCol214.TabIndex = 99
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.ForeColor = System.Drawing.Color.Red
        Me.Label31.Location = New System.Drawing.Point(810, 173)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(57, 13)
        Me.Label31.TabIndex = 98
        Me.Label31.Text = "Column 13"
        '
        'THCol213
        '
        Me.THCol213.Location = New System.Drawing.Point(884, 170)
        Me.THCol213.Name = "THCol213"
        Me.THCol213.Size = New System.Drawing.Size(185, 20)
        Me.THCol213.TabIndex = 97
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.ForeColor = System.Drawing.Color.Red
        Me.Label32.Location = New System.Drawing.Point(810, 150)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(57, 13)
        Me.Label32.TabIndex = 96
        Me.Label32.Text = "Column 12"
        '
        'THCol212
        '
        Me.THCol212.Location = New System.Drawing.Point(884, 147)
        Me.THCol212.Name = "THCol212"
        Me.THCol212.Size = New System.Drawing.Size(185, 20)
        Me.THCol212.TabIndex = 95
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.ForeColor = System.Drawing.Color.Red
        Me.Label33.Location = New System.Drawing.Point(810, 128)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(57, 13)
        Me.Label33.TabIndex = 94
        Me.Label33.Text = "Column 11"
        '
        'THCol211
        '
        Me.THCol211.Location = New System.Drawing.Point(884, 125)
        Me.THCol211.Name = "THCol211"
        Me.THCol211.Size = New System.Drawing.Size(185, 20)
        Me.THCol211.TabIndex = 93
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.ForeColor = System.Drawing.Color.Red
        Me.Label34.Location = New System.Drawing.Point(545, 330)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(57, 13)
        Me.Label34.TabIndex = 92
        Me.Label34.Text = "Column 10"
        '
        'THCol210
        '
        Me.THCol210.Location = New System.Drawing.Point(619, 327)
        Me.THCol210.Name = "THCol210"
        Me.THCol210.Size = New System.Drawing.Size(185, 20)
        Me.THCol210.TabIndex = 91
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.ForeColor = System.Drawing.Color.Red
        Me.Label35.Location = New System.Drawing.Point(545, 308)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(51, 13)
        Me.Label35.TabIndex = 90
        Me.Label35.Text = "Column 9"
        '
        'THCol209
        '
        Me.THCol209.Location = New System.Drawing.Point(619, 305)
        Me.THCol209.Name = "THCol209"
        Me.THCol209.Size = New System.Drawing.Size(185, 20)
        Me.THCol209.TabIndex = 89
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.ForeColor = System.Drawing.Color.Red
        Me.Label36.Location = New System.Drawing.Point(545, 285)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(51, 13)
        Me.Label36.TabIndex = 88
        Me.Label36.Text = "Column 8"
        '
        'THCol208
        '
        Me.THCol208.Location = New System.Drawing.Point(619, 282)
        Me.THCol208.Name = "THCol208"
        Me.THCol208.Size = New System.Drawing.Size(185, 20)
        Me.THCol208.TabIndex = 87
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.ForeColor = System.Drawing.Color.Red
        Me.Label37.Location = New System.Drawing.Point(545, 263)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(51, 13)
        Me.Label37.TabIndex = 86
        Me.Label37.Text = "Column 7"
        '
        'THCol207
        '
        Me.THCol207.Location = New System.Drawing.Point(619, 260)
        Me.THCol207.Name = "THCol207"
        Me.THCol207.Size = New System.Drawing.Size(185, 20)
        Me.THCol207.TabIndex = 85
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.ForeColor = System.Drawing.Color.Red
        Me.Label38.Location = New System.Drawing.Point(545, 240)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(51, 13)
        Me.Label38.TabIndex = 84
        Me.Label38.Text = "Column 6"
        '
        'THCol206
        '
        Me.THCol206.Location = New System.Drawing.Point(619, 237)
        Me.THCol206.Name = "THCol206"
        Me.THCol206.Size = New System.Drawing.Size(185, 20)
        Me.THCol206.TabIndex = 83
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.ForeColor = System.Drawing.Color.Red
        Me.Label39.Location = New System.Drawing.Point(545, 218)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(51, 13)
        Me.Label39.TabIndex = 82
        Me.Label39.Text = "Column 5"
        '
        'THCol205
        '
        Me.THCol205.Location = New System.Drawing.Point(619, 215)
        Me.THCol205.Name = "THCol205"
        Me.THCol205.Size = New System.Drawing.Size(185, 20)
        Me.THCol205.TabIndex = 81
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.ForeColor = System.Drawing.Color.Red
        Me.Label40.Location = New System.Drawing.Point(545, 195)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(51, 13)
        Me.Label40.TabIndex = 80
        Me.Label40.Text = "Column 4"
        '
        'THCol204
        '
        Me.THCol204.Location = New System.Drawing.Point(619, 192)
        Me.THCol204.Name = "THCol204"
        Me.THCol204.Size = New System.Drawing.Size(185, 20)
        Me.THCol204.TabIndex = 79
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.Transparent
        Me.Label41.ForeColor = System.Drawing.Color.Red
        Me.Label41.Location = New System.Drawing.Point(545, 173)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(51, 13)
        Me.Label41.TabIndex = 78
        Me.Label41.Text = "Column 3"
        '
        'THCol203
        '
        Me.THCol203.Location = New System.Drawing.Point(619, 170)
        Me.THCol203.Name = "THCol203"
        Me.THCol203.Size = New System.Drawing.Size(185, 20)
        Me.THCol203.TabIndex = 77
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.ForeColor = System.Drawing.Color.Red
        Me.Label42.Location = New System.Drawing.Point(545, 150)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(51, 13)
        Me.Label42.TabIndex = 76
        Me.Label42.Text = "Column 2"
        '
        'THCol202
        '
        Me.THCol202.Location = New System.Drawing.Point(619, 147)
        Me.THCol202.Name = "THCol202"
        Me.THCol202.Size = New System.Drawing.Size(185, 20)
        Me.THCol202.TabIndex = 75
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.ForeColor = System.Drawing.Color.Red
        Me.Label43.Location = New System.Drawing.Point(545, 128)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(51, 13)
        Me.Label43.TabIndex = 74
        Me.Label43.Text = "Column 1"
        '
        'THCol201
        '
        Me.THCol201.Location = New System.Drawing.Point(619, 125)
        Me.THCol201.Name = "THCol201"
        Me.THCol201.Size = New System.Drawing.Size(185, 20)
        Me.THCol201.TabIndex = 73
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(274, 330)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(57, 13)
        Me.Label14.TabIndex = 72
        Me.Label14.Text = "Column 20"
        '
        'THCol120
        '
        Me.THCol120.Location = New System.Drawing.Point(348, 327)
        Me.THCol120.Name = "THCol120"
        Me.THCol120.Size = New System.Drawing.Size(185, 20)
        Me.THCol120.TabIndex = 71
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(274, 308)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(57, 13)
        Me.Label15.TabIndex = 70
        Me.Label15.Text = "Column 19"
        '
        'THCol119
        '
        Me.THCol119.Location = New System.Drawing.Point(348, 305)
        Me.THCol119.Name = "THCol119"
        Me.THCol119.Size = New System.Drawing.Size(185, 20)
        Me.THCol119.TabIndex = 69
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(274, 285)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(57, 13)
        Me.Label16.TabIndex = 68
        Me.Label16.Text = "Column 18"
        '
        'THCol118
        '
        Me.THCol118.Location = New System.Drawing.Point(348, 282)
        Me.THCol118.Name = "THCol118"
        Me.THCol118.Size = New System.Drawing.Size(185, 20)
        Me.THCol118.TabIndex = 67
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(274, 263)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(57, 13)
        Me.Label17.TabIndex = 66
        Me.Label17.Text = "Column 17"
        '
        'THCol117
        '
        Me.THCol117.Location = New System.Drawing.Point(348, 260)
        Me.THCol117.Name = "THCol117"
        Me.THCol117.Size = New System.Drawing.Size(185, 20)
        Me.THCol117.TabIndex = 65
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(274, 240)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(57, 13)
        Me.Label18.TabIndex = 64
        Me.Label18.Text = "Column 16"
        '
        'THCol116
        '
        Me.THCol116.Location = New System.Drawing.Point(348, 237)
        Me.THCol116.Name = "THCol116"
        Me.THCol116.Size = New System.Drawing.Size(185, 20)
        Me.THCol116.TabIndex = 63
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(274, 218)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(57, 13)
        Me.Label19.TabIndex = 62
        Me.Label19.Text = "Column 15"
        '
        'THCol115
        '
        Me.THCol115.Location = New System.Drawing.Point(348, 215)
        Me.THCol115.Name = "THCol115"
        Me.THCol115.Size = New System.Drawing.Size(185, 20)
        Me.THCol115.TabIndex = 61
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(274, 195)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(57, 13)
        Me.Label20.TabIndex = 60
        Me.Label20.Text = "Column 14"
        '
        'THCol114
        '
        Me.THCol114.Location = New System.Drawing.Point(348, 192)
        Me.THCol114.Name = "THCol114"
        Me.THCol114.Size = New System.Drawing.Size(185, 20)
        Me.THCol114.TabIndex = 59
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(274, 173)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(57, 13)
        Me.Label21.TabIndex = 58
        Me.Label21.Text = "Column 13"
        '
        'THCol113
        '
        Me.THCol113.Location = New System.Drawing.Point(348, 170)
        Me.THCol113.Name = "THCol113"
        Me.THCol113.Size = New System.Drawing.Size(185, 20)
        Me.THCol113.TabIndex = 57
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(274, 150)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(57, 13)
        Me.Label22.TabIndex = 56
        Me.Label22.Text = "Column 12"
        '
        'THCol112
        '
        Me.THCol112.Location = New System.Drawing.Point(348, 147)
        Me.THCol112.Name = "THCol112"
        Me.THCol112.Size = New System.Drawing.Size(185, 20)
        Me.THCol112.TabIndex = 55
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(274, 128)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 13)
        Me.Label23.TabIndex = 54
        Me.Label23.Text = "Column 11"
        '
        'THCol111
        '
        Me.THCol111.Location = New System.Drawing.Point(348, 125)
        Me.THCol111.Name = "THCol111"
        Me.THCol111.Size = New System.Drawing.Size(185, 20)
        Me.THCol111.TabIndex = 53
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(9, 330)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.TabIndex = 52
        Me.Label12.Text = "Column 10"
        '
        'THCol110
        '
        Me.THCol110.Location = New System.Drawing.Point(83, 327)
        Me.THCol110.Name = "THCol110"
        Me.THCol110.Size = New System.Drawing.Size(185, 20)
        Me.THCol110.TabIndex = 51
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(9, 308)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 13)
        Me.Label13.TabIndex = 50
        Me.Label13.Text = "Column 9"
        '
        'THCol109
        '
        Me.THCol109.Location = New System.Drawing.Point(83, 305)
        Me.THCol109.Name = "THCol109"
        Me.THCol109.Size = New System.Drawing.Size(185, 20)
        Me.THCol109.TabIndex = 49
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(9, 285)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "Column 8"
        '
        'THCol108
        '
        Me.THCol108.Location = New System.Drawing.Point(83, 282)
        Me.THCol108.Name = "THCol108"
        Me.THCol108.Size = New System.Drawing.Size(185, 20)
        Me.THCol108.TabIndex = 47
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(9, 263)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 13)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "Column 7"
        '
        'THCol107
        '
        Me.THCol107.Location = New System.Drawing.Point(83, 260)
        Me.THCol107.Name = "THCol107"
        Me.THCol107.Size = New System.Drawing.Size(185, 20)
        Me.THCol107.TabIndex = 45
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(9, 240)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 13)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "Column 6"
        '
        'THCol106
        '
        Me.THCol106.Location = New System.Drawing.Point(83, 237)
        Me.THCol106.Name = "THCol106"
        Me.THCol106.Size = New System.Drawing.Size(185, 20)
        Me.THCol106.TabIndex = 43
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(9, 218)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "Column 5"
        '
        'THCol105
        '
        Me.THCol105.Location = New System.Drawing.Point(83, 215)
        Me.THCol105.Name = "THCol105"
        Me.THCol105.Size = New System.Drawing.Size(185, 20)
        Me.THCol105.TabIndex = 41
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(9, 195)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Column 4"
        '
        'THCol104
        '
        Me.THCol104.Location = New System.Drawing.Point(83, 192)
        Me.THCol104.Name = "THCol104"
        Me.THCol104.Size = New System.Drawing.Size(185, 20)
        Me.THCol104.TabIndex = 39
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(9, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "Column 3"
        '
        'THCol103
        '
        Me.THCol103.Location = New System.Drawing.Point(83, 170)
        Me.THCol103.Name = "THCol103"
        Me.THCol103.Size = New System.Drawing.Size(185, 20)
        Me.THCol103.TabIndex = 37
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(9, 150)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "Column 2"
        '
        'THCol102
        '
        Me.THCol102.Location = New System.Drawing.Point(83, 147)
        Me.THCol102.Name = "THCol102"
        Me.THCol102.Size = New System.Drawing.Size(185, 20)
        Me.THCol102.TabIndex = 35
        '
        'HCol101
        '
        Me.HCol101.AutoSize = True
        Me.HCol101.BackColor = System.Drawing.Color.Transparent
        Me.HCol101.Location = New System.Drawing.Point(9, 128)
        Me.HCol101.Name = "HCol101"
        Me.HCol101.Size = New System.Drawing.Size(51, 13)
        Me.HCol101.TabIndex = 34
        Me.HCol101.Text = "Column 1"
        '
        'THCol101
        '
        Me.THCol101.Location = New System.Drawing.Point(83, 125)
        Me.THCol101.Name = "THCol101"
        Me.THCol101.Size = New System.Drawing.Size(185, 20)
        Me.THCol101.TabIndex = 33
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(10, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Size"
        '
        'TFontsize
        '
        Me.TFontsize.Location = New System.Drawing.Point(83, 78)
        Me.TFontsize.Name = "TFontsize"
        Me.TFontsize.Size = New System.Drawing.Size(56, 20)
        Me.TFontsize.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(9, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Font"
        '
        'TFontType
        '
        Me.TFontType.Location = New System.Drawing.Point(83, 56)
        Me.TFontType.Name = "TFontType"
        Me.TFontType.Size = New System.Drawing.Size(185, 20)
        Me.TFontType.TabIndex = 29
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(771, 464)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 41)
        Me.Button2.TabIndex = 28
        Me.Button2.Text = "ลบ"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(273, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(28, 20)
        Me.Button1.TabIndex = 27
        Me.Button1.Text = "+"
        '
        'mccLang
        '
        Me.mccLang.BackColor = System.Drawing.SystemColors.Window
        Me.mccLang.ControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout2.LayoutString")
        Me.mccLang.DesignTimeLayout = GridEXLayout2
        Me.mccLang.DisplayMember = "LangType"
        Me.mccLang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mccLang.ImageVerticalAlignment = Janus.Windows.GridEX.ImageVerticalAlignment.Center
        Me.mccLang.Location = New System.Drawing.Point(83, 9)
        Me.mccLang.Name = "mccLang"
        Me.mccLang.Size = New System.Drawing.Size(185, 20)
        Me.mccLang.TabIndex = 26
        Me.mccLang.ValueMember = "ID_SlipLang"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(9, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "ภาษา"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(9, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "ชื่อภาษา"
        '
        'TLangType
        '
        Me.TLangType.Location = New System.Drawing.Point(83, 34)
        Me.TLangType.Name = "TLangType"
        Me.TLangType.Size = New System.Drawing.Size(185, 20)
        Me.TLangType.TabIndex = 21
        '
        'Button10
        '
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button10.Location = New System.Drawing.Point(873, 464)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(96, 41)
        Me.Button10.TabIndex = 20
        Me.Button10.Text = "บันทึก"
        '
        'Button9
        '
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button9.Location = New System.Drawing.Point(975, 464)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(96, 41)
        Me.Button9.TabIndex = 19
        Me.Button9.Text = "ออก"
        '
        'frmSetLangSlip3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1082, 517)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSetLangSlip3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ตั้งค่าภาษาที่แสดงสำหรับ Slip"
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.XpGradientPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
End Class
