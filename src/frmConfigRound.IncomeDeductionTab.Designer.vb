Partial Class frmConfigRound
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigRound))
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim GridEXLayout2 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtFEA3)
        Me.GroupBox11.Controls.Add(Me.txtFEA2)
        Me.GroupBox11.Controls.Add(Me.txtFEA4)
        Me.GroupBox11.Controls.Add(Me.txtFEA5)
        Me.GroupBox11.Controls.Add(Me.txtFEA1)
        Me.GroupBox11.Controls.Add(Me.Label135)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(587, 364)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        '
        'Label203
        '
        Me.Label203.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label203.BackColor = System.Drawing.Color.White
        Me.Label203.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label203.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label203.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label203.Location = New System.Drawing.Point(41, 153)
        Me.Label203.Name = "Label203"
        Me.Label203.Size = New System.Drawing.Size(40, 22)
        Me.Label203.TabIndex = 224
        Me.Label203.Text = "2"
        Me.Label203.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label204
        '
        Me.Label204.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label204.BackColor = System.Drawing.Color.White
        Me.Label204.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label204.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label204.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label204.Location = New System.Drawing.Point(41, 193)
        Me.Label204.Name = "Label204"
        Me.Label204.Size = New System.Drawing.Size(40, 22)
        Me.Label204.TabIndex = 223
        Me.Label204.Text = "3"
        Me.Label204.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label205
        '
        Me.Label205.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label205.BackColor = System.Drawing.Color.White
        Me.Label205.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label205.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label205.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label205.Location = New System.Drawing.Point(41, 233)
        Me.Label205.Name = "Label205"
        Me.Label205.Size = New System.Drawing.Size(40, 22)
        Me.Label205.TabIndex = 222
        Me.Label205.Text = "4"
        Me.Label205.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label206
        '
        Me.Label206.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label206.BackColor = System.Drawing.Color.White
        Me.Label206.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label206.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label206.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label206.Location = New System.Drawing.Point(41, 273)
        Me.Label206.Name = "Label206"
        Me.Label206.Size = New System.Drawing.Size(40, 22)
        Me.Label206.TabIndex = 221
        Me.Label206.Text = "5"
        Me.Label206.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label207
        '
        Me.Label207.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label207.BackColor = System.Drawing.Color.White
        Me.Label207.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label207.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label207.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label207.Location = New System.Drawing.Point(41, 113)
        Me.Label207.Name = "Label207"
        Me.Label207.Size = New System.Drawing.Size(40, 22)
        Me.Label207.TabIndex = 220
        Me.Label207.Text = "1"
        Me.Label207.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label160
        '
        Me.Label160.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label160.BackColor = System.Drawing.Color.White
        Me.Label160.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label160.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label160.Location = New System.Drawing.Point(409, 65)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(112, 24)
        Me.Label160.TabIndex = 214
        Me.Label160.Text = "เป็น"
        Me.Label160.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label161
        '
        Me.Label161.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label161.BackColor = System.Drawing.Color.White
        Me.Label161.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label161.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label161.Location = New System.Drawing.Point(249, 65)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(112, 24)
        Me.Label161.TabIndex = 213
        Me.Label161.Text = "ถึง"
        Me.Label161.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label162
        '
        Me.Label162.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label162.BackColor = System.Drawing.Color.White
        Me.Label162.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label162.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label162.Location = New System.Drawing.Point(105, 65)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(112, 24)
        Me.Label162.TabIndex = 212
        Me.Label162.Text = "เริ่ม"
        Me.Label162.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label121
        '
        Me.Label121.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label121.BackColor = System.Drawing.Color.Transparent
        Me.Label121.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label121.Location = New System.Drawing.Point(489, 153)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(48, 24)
        Me.Label121.TabIndex = 75
        Me.Label121.Text = "สตางค์"
        '
        'Label122
        '
        Me.Label122.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label122.BackColor = System.Drawing.Color.Transparent
        Me.Label122.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label122.Location = New System.Drawing.Point(489, 273)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(48, 24)
        Me.Label122.TabIndex = 74
        Me.Label122.Text = "สตางค์"
        '
        'Label123
        '
        Me.Label123.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label123.BackColor = System.Drawing.Color.Transparent
        Me.Label123.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label123.Location = New System.Drawing.Point(489, 233)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(48, 24)
        Me.Label123.TabIndex = 73
        Me.Label123.Text = "สตางค์"
        '
        'Label124
        '
        Me.Label124.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label124.BackColor = System.Drawing.Color.Transparent
        Me.Label124.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label124.Location = New System.Drawing.Point(489, 193)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(48, 24)
        Me.Label124.TabIndex = 72
        Me.Label124.Text = "สตางค์"
        '
        'txtPEA3
        '
        Me.txtPEA3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPEA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPEA3.Location = New System.Drawing.Point(409, 193)
        Me.txtPEA3.Name = "txtPEA3"
        Me.txtPEA3.Size = New System.Drawing.Size(72, 22)
        Me.txtPEA3.TabIndex = 71
        Me.txtPEA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPEA2
        '
        Me.txtPEA2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPEA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPEA2.Location = New System.Drawing.Point(409, 153)
        Me.txtPEA2.Name = "txtPEA2"
        Me.txtPEA2.Size = New System.Drawing.Size(72, 22)
        Me.txtPEA2.TabIndex = 70
        Me.txtPEA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPEA4
        '
        Me.txtPEA4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPEA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPEA4.Location = New System.Drawing.Point(409, 233)
        Me.txtPEA4.Name = "txtPEA4"
        Me.txtPEA4.Size = New System.Drawing.Size(72, 22)
        Me.txtPEA4.TabIndex = 69
        Me.txtPEA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPEA5
        '
        Me.txtPEA5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPEA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPEA5.Location = New System.Drawing.Point(409, 273)
        Me.txtPEA5.Name = "txtPEA5"
        Me.txtPEA5.Size = New System.Drawing.Size(72, 22)
        Me.txtPEA5.TabIndex = 68
        Me.txtPEA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPEA1
        '
        Me.txtPEA1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPEA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPEA1.Location = New System.Drawing.Point(409, 113)
        Me.txtPEA1.Name = "txtPEA1"
        Me.txtPEA1.Size = New System.Drawing.Size(72, 22)
        Me.txtPEA1.TabIndex = 67
        Me.txtPEA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label125
        '
        Me.Label125.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label125.BackColor = System.Drawing.Color.Transparent
        Me.Label125.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label125.Location = New System.Drawing.Point(489, 113)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(48, 24)
        Me.Label125.TabIndex = 66
        Me.Label125.Text = "สตางค์"
        '
        'Label126
        '
        Me.Label126.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label126.BackColor = System.Drawing.Color.Transparent
        Me.Label126.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label126.Location = New System.Drawing.Point(329, 153)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(48, 24)
        Me.Label126.TabIndex = 64
        Me.Label126.Text = "สตางค์"
        '
        'Label127
        '
        Me.Label127.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label127.BackColor = System.Drawing.Color.Transparent
        Me.Label127.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label127.Location = New System.Drawing.Point(329, 273)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(48, 24)
        Me.Label127.TabIndex = 63
        Me.Label127.Text = "สตางค์"
        '
        'Label128
        '
        Me.Label128.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label128.BackColor = System.Drawing.Color.Transparent
        Me.Label128.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label128.Location = New System.Drawing.Point(329, 233)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(48, 24)
        Me.Label128.TabIndex = 62
        Me.Label128.Text = "สตางค์"
        '
        'Label129
        '
        Me.Label129.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label129.BackColor = System.Drawing.Color.Transparent
        Me.Label129.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label129.Location = New System.Drawing.Point(329, 193)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(48, 24)
        Me.Label129.TabIndex = 61
        Me.Label129.Text = "สตางค์"
        '
        'txtTEA3
        '
        Me.txtTEA3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTEA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTEA3.Location = New System.Drawing.Point(249, 193)
        Me.txtTEA3.Name = "txtTEA3"
        Me.txtTEA3.Size = New System.Drawing.Size(72, 22)
        Me.txtTEA3.TabIndex = 60
        Me.txtTEA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTEA2
        '
        Me.txtTEA2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTEA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTEA2.Location = New System.Drawing.Point(249, 153)
        Me.txtTEA2.Name = "txtTEA2"
        Me.txtTEA2.Size = New System.Drawing.Size(72, 22)
        Me.txtTEA2.TabIndex = 59
        Me.txtTEA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTEA4
        '
        Me.txtTEA4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTEA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTEA4.Location = New System.Drawing.Point(249, 233)
        Me.txtTEA4.Name = "txtTEA4"
        Me.txtTEA4.Size = New System.Drawing.Size(72, 22)
        Me.txtTEA4.TabIndex = 58
        Me.txtTEA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTEA5
        '
        Me.txtTEA5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTEA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTEA5.Location = New System.Drawing.Point(249, 273)
        Me.txtTEA5.Name = "txtTEA5"
        Me.txtTEA5.Size = New System.Drawing.Size(72, 22)
        Me.txtTEA5.TabIndex = 57
        Me.txtTEA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTEA1
        '
        Me.txtTEA1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTEA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTEA1.Location = New System.Drawing.Point(249, 113)
        Me.txtTEA1.Name = "txtTEA1"
        Me.txtTEA1.Size = New System.Drawing.Size(72, 22)
        Me.txtTEA1.TabIndex = 56
        Me.txtTEA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label130
        '
        Me.Label130.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label130.BackColor = System.Drawing.Color.Transparent
        Me.Label130.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label130.Location = New System.Drawing.Point(329, 113)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(48, 24)
        Me.Label130.TabIndex = 55
        Me.Label130.Text = "สตางค์"
        '
        'Label131
        '
        Me.Label131.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label131.BackColor = System.Drawing.Color.Transparent
        Me.Label131.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label131.Location = New System.Drawing.Point(185, 153)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(48, 24)
        Me.Label131.TabIndex = 54
        Me.Label131.Text = "สตางค์"
        '
        'Label132
        '
        Me.Label132.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label132.BackColor = System.Drawing.Color.Transparent
        Me.Label132.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label132.Location = New System.Drawing.Point(185, 273)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(48, 24)
        Me.Label132.TabIndex = 53
        Me.Label132.Text = "สตางค์"
        '
        'Label133
        '
        Me.Label133.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label133.BackColor = System.Drawing.Color.Transparent
        Me.Label133.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label133.Location = New System.Drawing.Point(185, 233)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(48, 24)
        Me.Label133.TabIndex = 52
        Me.Label133.Text = "สตางค์"
        '
        'Label134
        '
        Me.Label134.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label134.BackColor = System.Drawing.Color.Transparent
        Me.Label134.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label134.Location = New System.Drawing.Point(185, 193)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(48, 24)
        Me.Label134.TabIndex = 51
        Me.Label134.Text = "สตางค์"
        '
        'txtFEA3
        '
        Me.txtFEA3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFEA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFEA3.Location = New System.Drawing.Point(105, 193)
        Me.txtFEA3.Name = "txtFEA3"
        Me.txtFEA3.Size = New System.Drawing.Size(72, 22)
        Me.txtFEA3.TabIndex = 50
        Me.txtFEA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFEA2
        '
        Me.txtFEA2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFEA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFEA2.Location = New System.Drawing.Point(105, 153)
        Me.txtFEA2.Name = "txtFEA2"
        Me.txtFEA2.Size = New System.Drawing.Size(72, 22)
        Me.txtFEA2.TabIndex = 49
        Me.txtFEA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFEA4
        '
        Me.txtFEA4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFEA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFEA4.Location = New System.Drawing.Point(105, 233)
        Me.txtFEA4.Name = "txtFEA4"
        Me.txtFEA4.Size = New System.Drawing.Size(72, 22)
        Me.txtFEA4.TabIndex = 48
        Me.txtFEA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFEA5
        '
        Me.txtFEA5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFEA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFEA5.Location = New System.Drawing.Point(105, 273)
        Me.txtFEA5.Name = "txtFEA5"
        Me.txtFEA5.Size = New System.Drawing.Size(72, 22)
        Me.txtFEA5.TabIndex = 47
        Me.txtFEA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFEA1
        '
        Me.txtFEA1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFEA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFEA1.Location = New System.Drawing.Point(105, 113)
        Me.txtFEA1.Name = "txtFEA1"
        Me.txtFEA1.Size = New System.Drawing.Size(72, 22)
        Me.txtFEA1.TabIndex = 46
        Me.txtFEA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label135
        '
        Me.Label135.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label135.BackColor = System.Drawing.Color.Transparent
        Me.Label135.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label135.Location = New System.Drawing.Point(185, 113)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(48, 24)
        Me.Label135.TabIndex = 40
        Me.Label135.Text = "สตางค์"
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.XpGradientPanel3)
        Me.TabPage11.Location = New System.Drawing.Point(4, 40)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(603, 403)
        Me.TabPage11.TabIndex = 10
        Me.TabPage11.Text = "รายการได้/รายการหัก"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'XpGradientPanel3
        '
        Me.XpGradientPanel3.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel3.Controls.Add(Me.GroupBox2)
        Me.XpGradientPanel3.Controls.Add(Me.GroupBox13)
        Me.XpGradientPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel3.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel3.Location = New System.Drawing.Point(3, 3)
        Me.XpGradientPanel3.Name = "XpGradientPanel3"
        Me.XpGradientPanel3.Size = New System.Drawing.Size(597, 397)
        Me.XpGradientPanel3.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel3.TabIndex = 343
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Label236)
        Me.GroupBox2.Controls.Add(Me.chkSPR)
        Me.GroupBox2.Controls.Add(Me.BtnDelete)
        Me.GroupBox2.Controls.Add(Me.Label235)
        Me.GroupBox2.Controls.Add(Me.Label234)
        Me.GroupBox2.Controls.Add(Me.Label233)
        Me.GroupBox2.Controls.Add(Me.Label232)
        Me.GroupBox2.Controls.Add(Me.grpRound)
        Me.GroupBox2.Location = New System.Drawing.Point(214, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(369, 383)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ตั้งค่าปัดเศษ"
        '
        'Label236
        '
        Me.Label236.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label236.AutoSize = True
        Me.Label236.ForeColor = System.Drawing.Color.Red
        Me.Label236.Location = New System.Drawing.Point(112, 364)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(97, 13)
        Me.Label236.TabIndex = 11
        Me.Label236.Text = "49 สตางค์  =  0.49 ,"
        '
        'chkSPR
        '
        Me.chkSPR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSPR.Location = New System.Drawing.Point(6, 363)
        Me.chkSPR.Name = "chkSPR"
        Me.chkSPR.Size = New System.Drawing.Size(114, 16)
        Me.chkSPR.TabIndex = 20
        Me.chkSPR.Text = "ปัดเศษงวดพิเศษ"
        '
        'BtnDelete
        '
        Me.BtnDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnDelete.Location = New System.Drawing.Point(68, 319)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(249, 23)
        Me.BtnDelete.TabIndex = 69
        Me.BtnDelete.Text = "ลบการตั้งค่าที่เลือก"
        Me.BtnDelete.UseVisualStyleBackColor = True
        '
        'Label235
        '
        Me.Label235.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label235.AutoSize = True
        Me.Label235.ForeColor = System.Drawing.Color.Red
        Me.Label235.Location = New System.Drawing.Point(217, 364)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(91, 13)
        Me.Label235.TabIndex = 12
        Me.Label235.Text = "99 สตางค์  =  0.99"
        '
        'Label234
        '
        Me.Label234.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label234.AutoSize = True
        Me.Label234.ForeColor = System.Drawing.Color.Red
        Me.Label234.Location = New System.Drawing.Point(217, 349)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(91, 13)
        Me.Label234.TabIndex = 10
        Me.Label234.Text = "50 สตางค์  =  0.50"
        '
        'Label233
        '
        Me.Label233.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label233.AutoSize = True
        Me.Label233.ForeColor = System.Drawing.Color.Red
        Me.Label233.Location = New System.Drawing.Point(118, 349)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(91, 13)
        Me.Label233.TabIndex = 9
        Me.Label233.Text = "1 สตางค์  =  0.01 ,"
        '
        'Label232
        '
        Me.Label232.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label232.AutoSize = True
        Me.Label232.ForeColor = System.Drawing.Color.Red
        Me.Label232.Location = New System.Drawing.Point(41, 348)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(68, 13)
        Me.Label232.TabIndex = 8
        Me.Label232.Text = "**หมายเหตุ**"
        '
        'grpRound
        '
        Me.grpRound.AlternatingColors = True
        Me.grpRound.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.grpRound.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpRound.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout1.LayoutString = resources.GetString("GridEXLayout3.LayoutString")
        Me.grpRound.DesignTimeLayout = GridEXLayout1
        Me.grpRound.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.grpRound.Enabled = False
        Me.grpRound.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpRound.GroupByBoxVisible = False
        Me.grpRound.Location = New System.Drawing.Point(10, 15)
        Me.grpRound.Name = "grpRound"
        Me.grpRound.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.grpRound.Size = New System.Drawing.Size(349, 298)
        Me.grpRound.TabIndex = 7
        '
        'GroupBox13
        '
        Me.GroupBox13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox13.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox13.Controls.Add(Me.grpAllow)
        Me.GroupBox13.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(205, 383)
        Me.GroupBox13.TabIndex = 0
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "รายการได้/รายการหัก"
        '
        'grpAllow
        '
        Me.grpAllow.AlternatingColors = True
        Me.grpAllow.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.grpAllow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpAllow.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout2.LayoutString = resources.GetString("GridEXLayout4.LayoutString")
        Me.grpAllow.DesignTimeLayout = GridEXLayout2
        Me.grpAllow.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.grpAllow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grpAllow.GroupByBoxVisible = False
        Me.grpAllow.Location = New System.Drawing.Point(9, 20)
        Me.grpAllow.Name = "grpAllow"
        Me.grpAllow.Size = New System.Drawing.Size(187, 327)
        Me.grpAllow.TabIndex = 3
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
        Me.ImageList4.Images.SetKeyName(11, "")
        '
        'tlbMenubar
        '
        Me.tlbMenubar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbMenubar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13, Me.ToolBarButton14, Me.ToolBarButton15, Me.ToolBarButton16, Me.ToolBarButton18})
        Me.tlbMenubar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.tlbMenubar.DropDownArrows = True
        Me.tlbMenubar.ImageList = Me.ImageList4
        Me.tlbMenubar.Location = New System.Drawing.Point(0, 0)
        Me.tlbMenubar.Name = "tlbMenubar"
        Me.tlbMenubar.ShowToolTips = True
        Me.tlbMenubar.Size = New System.Drawing.Size(805, 58)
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
        'ToolBarButton14
        '
        Me.ToolBarButton14.Enabled = False
        Me.ToolBarButton14.Name = "ToolBarButton14"
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Enabled = False
        Me.ToolBarButton15.Name = "ToolBarButton15"
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.Enabled = False
        Me.ToolBarButton16.Name = "ToolBarButton16"
        '
        'ToolBarButton18
        '
        Me.ToolBarButton18.Enabled = False
        Me.ToolBarButton18.ImageIndex = 11
        Me.ToolBarButton18.Name = "ToolBarButton18"
        Me.ToolBarButton18.Text = "Copy"
        '
        'XpGradientPanel1
        '
        Me.XpGradientPanel1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Controls.Add(Me.gbCopy)
        Me.XpGradientPanel1.Controls.Add(Me.TabControl1)
        Me.XpGradientPanel1.Controls.Add(Me.GroupBox1)
        Me.XpGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XpGradientPanel1.EndColor = System.Drawing.Color.DarkSeaGreen
        Me.XpGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.XpGradientPanel1.Name = "XpGradientPanel1"
        Me.XpGradientPanel1.Size = New System.Drawing.Size(805, 536)
        Me.XpGradientPanel1.StartColor = System.Drawing.Color.White
        Me.XpGradientPanel1.TabIndex = 343
        '
        'frmConfigRound
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(805, 536)
        Me.Controls.Add(Me.tlbMenubar)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.XpGradientPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmConfigRound"
        Me.Text = "20,20"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCopy.ResumeLayout(False)
        Me.gbCopy.PerformLayout()
        CType(Me.GridEX4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.XpGradientPanel3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grpRound, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        CType(Me.grpAllow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
