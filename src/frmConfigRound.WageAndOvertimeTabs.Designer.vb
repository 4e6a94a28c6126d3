Partial Class frmConfigRound
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
       
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label15.Location = New System.Drawing.Point(489, 122)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 24)
        Me.Label15.TabIndex = 66
        Me.Label15.Text = "สตางค์"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(329, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 24)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "สตางค์"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(329, 282)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 24)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "สตางค์"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(329, 242)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 24)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "สตางค์"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label9.Location = New System.Drawing.Point(329, 202)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 24)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "สตางค์"
        '
        'txtTN3
        '
        Me.txtTN3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN3.Location = New System.Drawing.Point(249, 202)
        Me.txtTN3.Name = "txtTN3"
        Me.txtTN3.Size = New System.Drawing.Size(72, 22)
        Me.txtTN3.TabIndex = 60
        Me.txtTN3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN2
        '
        Me.txtTN2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN2.Location = New System.Drawing.Point(249, 162)
        Me.txtTN2.Name = "txtTN2"
        Me.txtTN2.Size = New System.Drawing.Size(72, 22)
        Me.txtTN2.TabIndex = 59
        Me.txtTN2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN4
        '
        Me.txtTN4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN4.Location = New System.Drawing.Point(249, 242)
        Me.txtTN4.Name = "txtTN4"
        Me.txtTN4.Size = New System.Drawing.Size(72, 22)
        Me.txtTN4.TabIndex = 58
        Me.txtTN4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN5
        '
        Me.txtTN5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN5.Location = New System.Drawing.Point(249, 282)
        Me.txtTN5.Name = "txtTN5"
        Me.txtTN5.Size = New System.Drawing.Size(72, 22)
        Me.txtTN5.TabIndex = 57
        Me.txtTN5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN1
        '
        Me.txtTN1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTN1.Location = New System.Drawing.Point(249, 122)
        Me.txtTN1.Name = "txtTN1"
        Me.txtTN1.Size = New System.Drawing.Size(72, 22)
        Me.txtTN1.TabIndex = 56
        Me.txtTN1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label10.Location = New System.Drawing.Point(329, 122)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 24)
        Me.Label10.TabIndex = 55
        Me.Label10.Text = "สตางค์"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(185, 162)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 24)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "สตางค์"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(185, 282)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 24)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "สตางค์"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(185, 242)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 24)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "สตางค์"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(185, 202)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 24)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "สตางค์"
        '
        'txtFN3
        '
        Me.txtFN3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN3.Location = New System.Drawing.Point(105, 202)
        Me.txtFN3.Name = "txtFN3"
        Me.txtFN3.Size = New System.Drawing.Size(72, 22)
        Me.txtFN3.TabIndex = 50
        Me.txtFN3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN2
        '
        Me.txtFN2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN2.Location = New System.Drawing.Point(105, 162)
        Me.txtFN2.Name = "txtFN2"
        Me.txtFN2.Size = New System.Drawing.Size(72, 22)
        Me.txtFN2.TabIndex = 49
        Me.txtFN2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN4
        '
        Me.txtFN4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN4.Location = New System.Drawing.Point(105, 242)
        Me.txtFN4.Name = "txtFN4"
        Me.txtFN4.Size = New System.Drawing.Size(72, 22)
        Me.txtFN4.TabIndex = 48
        Me.txtFN4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN5
        '
        Me.txtFN5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN5.Location = New System.Drawing.Point(105, 282)
        Me.txtFN5.Name = "txtFN5"
        Me.txtFN5.Size = New System.Drawing.Size(72, 22)
        Me.txtFN5.TabIndex = 47
        Me.txtFN5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFN1
        '
        Me.txtFN1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFN1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFN1.Location = New System.Drawing.Point(105, 122)
        Me.txtFN1.Name = "txtFN1"
        Me.txtFN1.Size = New System.Drawing.Size(72, 22)
        Me.txtFN1.TabIndex = 46
        Me.txtFN1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(185, 122)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 24)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "สตางค์"
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage10.Controls.Add(Me.GroupBox12)
        Me.TabPage10.Location = New System.Drawing.Point(4, 40)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(603, 403)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "ค่าจ้าง"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox12.BackColor = System.Drawing.Color.AliceBlue
        Me.GroupBox12.Controls.Add(Me.Label209)
        Me.GroupBox12.Controls.Add(Me.Label210)
        Me.GroupBox12.Controls.Add(Me.Label211)
        Me.GroupBox12.Controls.Add(Me.Label212)
        Me.GroupBox12.Controls.Add(Me.Label213)
        Me.GroupBox12.Controls.Add(Me.Label214)
        Me.GroupBox12.Controls.Add(Me.Label215)
        Me.GroupBox12.Controls.Add(Me.Label216)
        Me.GroupBox12.Controls.Add(Me.Label217)
        Me.GroupBox12.Controls.Add(Me.Label218)
        Me.GroupBox12.Controls.Add(Me.Label219)
        Me.GroupBox12.Controls.Add(Me.Label220)
        Me.GroupBox12.Controls.Add(Me.txtSalP3)
        Me.GroupBox12.Controls.Add(Me.txtSalP2)
        Me.GroupBox12.Controls.Add(Me.txtSalP4)
        Me.GroupBox12.Controls.Add(Me.txtSalP5)
        Me.GroupBox12.Controls.Add(Me.txtSalP1)
        Me.GroupBox12.Controls.Add(Me.Label221)
        Me.GroupBox12.Controls.Add(Me.Label222)
        Me.GroupBox12.Controls.Add(Me.Label223)
        Me.GroupBox12.Controls.Add(Me.Label224)
        Me.GroupBox12.Controls.Add(Me.Label225)
        Me.GroupBox12.Controls.Add(Me.txtSalT3)
        Me.GroupBox12.Controls.Add(Me.txtSalT2)
        Me.GroupBox12.Controls.Add(Me.txtSalT4)
        Me.GroupBox12.Controls.Add(Me.txtSalT5)
        Me.GroupBox12.Controls.Add(Me.txtSalT1)
        Me.GroupBox12.Controls.Add(Me.Label226)
        Me.GroupBox12.Controls.Add(Me.Label227)
        Me.GroupBox12.Controls.Add(Me.Label228)
        Me.GroupBox12.Controls.Add(Me.Label229)
        Me.GroupBox12.Controls.Add(Me.Label230)
        Me.GroupBox12.Controls.Add(Me.txtSalF3)
        Me.GroupBox12.Controls.Add(Me.txtSalF2)
        Me.GroupBox12.Controls.Add(Me.txtSalF4)
        Me.GroupBox12.Controls.Add(Me.txtSalF5)
        Me.GroupBox12.Controls.Add(Me.txtSalF1)
        Me.GroupBox12.Controls.Add(Me.Label231)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(587, 372)
        Me.GroupBox12.TabIndex = 1
        Me.GroupBox12.TabStop = False
        '
        'Label209
        '
        Me.Label209.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label209.BackColor = System.Drawing.Color.White
        Me.Label209.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label209.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label209.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label209.Location = New System.Drawing.Point(41, 153)
        Me.Label209.Name = "Label209"
        Me.Label209.Size = New System.Drawing.Size(40, 22)
        Me.Label209.TabIndex = 219
        Me.Label209.Text = "2"
        Me.Label209.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label210
        '
        Me.Label210.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label210.BackColor = System.Drawing.Color.White
        Me.Label210.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label210.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label210.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label210.Location = New System.Drawing.Point(41, 193)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(40, 22)
        Me.Label210.TabIndex = 218
        Me.Label210.Text = "3"
        Me.Label210.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label211
        '
        Me.Label211.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label211.BackColor = System.Drawing.Color.White
        Me.Label211.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label211.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label211.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label211.Location = New System.Drawing.Point(41, 233)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(40, 22)
        Me.Label211.TabIndex = 217
        Me.Label211.Text = "4"
        Me.Label211.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label212
        '
        Me.Label212.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label212.BackColor = System.Drawing.Color.White
        Me.Label212.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label212.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label212.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label212.Location = New System.Drawing.Point(41, 273)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(40, 22)
        Me.Label212.TabIndex = 216
        Me.Label212.Text = "5"
        Me.Label212.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label213
        '
        Me.Label213.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label213.BackColor = System.Drawing.Color.White
        Me.Label213.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label213.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label213.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label213.Location = New System.Drawing.Point(41, 113)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(40, 22)
        Me.Label213.TabIndex = 212
        Me.Label213.Text = "1"
        Me.Label213.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label214
        '
        Me.Label214.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label214.BackColor = System.Drawing.Color.White
        Me.Label214.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label214.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label214.Location = New System.Drawing.Point(409, 65)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(112, 24)
        Me.Label214.TabIndex = 211
        Me.Label214.Text = "เป็น"
        Me.Label214.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label215
        '
        Me.Label215.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label215.BackColor = System.Drawing.Color.White
        Me.Label215.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label215.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label215.Location = New System.Drawing.Point(249, 65)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(112, 24)
        Me.Label215.TabIndex = 210
        Me.Label215.Text = "ถึง"
        Me.Label215.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label216
        '
        Me.Label216.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label216.BackColor = System.Drawing.Color.White
        Me.Label216.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label216.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label216.Location = New System.Drawing.Point(105, 65)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(112, 24)
        Me.Label216.TabIndex = 209
        Me.Label216.Text = "เริ่ม"
        Me.Label216.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label217
        '
        Me.Label217.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label217.BackColor = System.Drawing.Color.Transparent
        Me.Label217.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label217.Location = New System.Drawing.Point(489, 153)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(48, 24)
        Me.Label217.TabIndex = 75
        Me.Label217.Text = "สตางค์"
        '
        'Label218
        '
        Me.Label218.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label218.BackColor = System.Drawing.Color.Transparent
        Me.Label218.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label218.Location = New System.Drawing.Point(489, 273)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(48, 24)
        Me.Label218.TabIndex = 74
        Me.Label218.Text = "สตางค์"
        '
        'Label219
        '
        Me.Label219.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label219.BackColor = System.Drawing.Color.Transparent
        Me.Label219.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label219.Location = New System.Drawing.Point(489, 233)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(48, 24)
        Me.Label219.TabIndex = 73
        Me.Label219.Text = "สตางค์"
        '
        'Label220
        '
        Me.Label220.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label220.BackColor = System.Drawing.Color.Transparent
        Me.Label220.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label220.Location = New System.Drawing.Point(489, 193)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(48, 24)
        Me.Label220.TabIndex = 72
        Me.Label220.Text = "สตางค์"
        '
        'txtSalP3
        '
        Me.txtSalP3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalP3.Location = New System.Drawing.Point(409, 193)
        Me.txtSalP3.Name = "txtSalP3"
        Me.txtSalP3.Size = New System.Drawing.Size(72, 22)
        Me.txtSalP3.TabIndex = 71
        Me.txtSalP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalP2
        '
        Me.txtSalP2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalP2.Location = New System.Drawing.Point(409, 153)
        Me.txtSalP2.Name = "txtSalP2"
        Me.txtSalP2.Size = New System.Drawing.Size(72, 22)
        Me.txtSalP2.TabIndex = 70
        Me.txtSalP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalP4
        '
        Me.txtSalP4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalP4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalP4.Location = New System.Drawing.Point(409, 233)
        Me.txtSalP4.Name = "txtSalP4"
        Me.txtSalP4.Size = New System.Drawing.Size(72, 22)
        Me.txtSalP4.TabIndex = 69
        Me.txtSalP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalP5
        '
        Me.txtSalP5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalP5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalP5.Location = New System.Drawing.Point(409, 273)
        Me.txtSalP5.Name = "txtSalP5"
        Me.txtSalP5.Size = New System.Drawing.Size(72, 22)
        Me.txtSalP5.TabIndex = 68
        Me.txtSalP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalP1
        '
        Me.txtSalP1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalP1.Location = New System.Drawing.Point(409, 113)
        Me.txtSalP1.Name = "txtSalP1"
        Me.txtSalP1.Size = New System.Drawing.Size(72, 22)
        Me.txtSalP1.TabIndex = 67
        Me.txtSalP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label221
        '
        Me.Label221.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label221.BackColor = System.Drawing.Color.Transparent
        Me.Label221.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label221.Location = New System.Drawing.Point(489, 113)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(48, 24)
        Me.Label221.TabIndex = 66
        Me.Label221.Text = "สตางค์"
        '
        'Label222
        '
        Me.Label222.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label222.BackColor = System.Drawing.Color.Transparent
        Me.Label222.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label222.Location = New System.Drawing.Point(329, 153)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(48, 24)
        Me.Label222.TabIndex = 64
        Me.Label222.Text = "สตางค์"
        '
        'Label223
        '
        Me.Label223.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label223.BackColor = System.Drawing.Color.Transparent
        Me.Label223.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label223.Location = New System.Drawing.Point(329, 273)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(48, 24)
        Me.Label223.TabIndex = 63
        Me.Label223.Text = "สตางค์"
        '
        'Label224
        '
        Me.Label224.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label224.BackColor = System.Drawing.Color.Transparent
        Me.Label224.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label224.Location = New System.Drawing.Point(329, 233)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(48, 24)
        Me.Label224.TabIndex = 62
        Me.Label224.Text = "สตางค์"
        '
        'Label225
        '
        Me.Label225.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label225.BackColor = System.Drawing.Color.Transparent
        Me.Label225.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label225.Location = New System.Drawing.Point(329, 193)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(48, 24)
        Me.Label225.TabIndex = 61
        Me.Label225.Text = "สตางค์"
        '
        'txtSalT3
        '
        Me.txtSalT3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalT3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalT3.Location = New System.Drawing.Point(249, 193)
        Me.txtSalT3.Name = "txtSalT3"
        Me.txtSalT3.Size = New System.Drawing.Size(72, 22)
        Me.txtSalT3.TabIndex = 60
        Me.txtSalT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalT2
        '
        Me.txtSalT2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalT2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalT2.Location = New System.Drawing.Point(249, 153)
        Me.txtSalT2.Name = "txtSalT2"
        Me.txtSalT2.Size = New System.Drawing.Size(72, 22)
        Me.txtSalT2.TabIndex = 59
        Me.txtSalT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalT4
        '
        Me.txtSalT4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalT4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalT4.Location = New System.Drawing.Point(249, 233)
        Me.txtSalT4.Name = "txtSalT4"
        Me.txtSalT4.Size = New System.Drawing.Size(72, 22)
        Me.txtSalT4.TabIndex = 58
        Me.txtSalT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalT5
        '
        Me.txtSalT5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalT5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalT5.Location = New System.Drawing.Point(249, 273)
        Me.txtSalT5.Name = "txtSalT5"
        Me.txtSalT5.Size = New System.Drawing.Size(72, 22)
        Me.txtSalT5.TabIndex = 57
        Me.txtSalT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalT1
        '
        Me.txtSalT1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalT1.Location = New System.Drawing.Point(249, 113)
        Me.txtSalT1.Name = "txtSalT1"
        Me.txtSalT1.Size = New System.Drawing.Size(72, 22)
        Me.txtSalT1.TabIndex = 56
        Me.txtSalT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label226
        '
        Me.Label226.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label226.BackColor = System.Drawing.Color.Transparent
        Me.Label226.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label226.Location = New System.Drawing.Point(329, 113)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(48, 24)
        Me.Label226.TabIndex = 55
        Me.Label226.Text = "สตางค์"
        '
        'Label227
        '
        Me.Label227.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label227.BackColor = System.Drawing.Color.Transparent
        Me.Label227.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label227.Location = New System.Drawing.Point(185, 153)
        Me.Label227.Name = "Label227"
        Me.Label227.Size = New System.Drawing.Size(48, 24)
        Me.Label227.TabIndex = 54
        Me.Label227.Text = "สตางค์"
        '
        'Label228
        '
        Me.Label228.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label228.BackColor = System.Drawing.Color.Transparent
        Me.Label228.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label228.Location = New System.Drawing.Point(185, 273)
        Me.Label228.Name = "Label228"
        Me.Label228.Size = New System.Drawing.Size(48, 24)
        Me.Label228.TabIndex = 53
        Me.Label228.Text = "สตางค์"
        '
        'Label229
        '
        Me.Label229.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label229.BackColor = System.Drawing.Color.Transparent
        Me.Label229.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label229.Location = New System.Drawing.Point(185, 233)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(48, 24)
        Me.Label229.TabIndex = 52
        Me.Label229.Text = "สตางค์"
        '
        'Label230
        '
        Me.Label230.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label230.BackColor = System.Drawing.Color.Transparent
        Me.Label230.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label230.Location = New System.Drawing.Point(185, 193)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(48, 24)
        Me.Label230.TabIndex = 51
        Me.Label230.Text = "สตางค์"
        '
        'txtSalF3
        '
        Me.txtSalF3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalF3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalF3.Location = New System.Drawing.Point(105, 193)
        Me.txtSalF3.Name = "txtSalF3"
        Me.txtSalF3.Size = New System.Drawing.Size(72, 22)
        Me.txtSalF3.TabIndex = 50
        Me.txtSalF3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalF2
        '
        Me.txtSalF2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalF2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalF2.Location = New System.Drawing.Point(105, 153)
        Me.txtSalF2.Name = "txtSalF2"
        Me.txtSalF2.Size = New System.Drawing.Size(72, 22)
        Me.txtSalF2.TabIndex = 49
        Me.txtSalF2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalF4
        '
        Me.txtSalF4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalF4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalF4.Location = New System.Drawing.Point(105, 233)
        Me.txtSalF4.Name = "txtSalF4"
        Me.txtSalF4.Size = New System.Drawing.Size(72, 22)
        Me.txtSalF4.TabIndex = 48
        Me.txtSalF4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalF5
        '
        Me.txtSalF5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalF5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalF5.Location = New System.Drawing.Point(105, 273)
        Me.txtSalF5.Name = "txtSalF5"
        Me.txtSalF5.Size = New System.Drawing.Size(72, 22)
        Me.txtSalF5.TabIndex = 47
        Me.txtSalF5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSalF1
        '
        Me.txtSalF1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSalF1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSalF1.Location = New System.Drawing.Point(105, 113)
        Me.txtSalF1.Name = "txtSalF1"
        Me.txtSalF1.Size = New System.Drawing.Size(72, 22)
        Me.txtSalF1.TabIndex = 46
        Me.txtSalF1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label231
        '
        Me.Label231.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label231.BackColor = System.Drawing.Color.Transparent
        Me.Label231.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label231.Location = New System.Drawing.Point(185, 113)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(48, 24)
        Me.Label231.TabIndex = 40
        Me.Label231.Text = "สตางค์"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.AntiqueWhite
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 40)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(603, 403)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ค่าล่วงเวลา"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.AliceBlue
        Me.GroupBox4.Controls.Add(Me.Label164)
        Me.GroupBox4.Controls.Add(Me.Label165)
        Me.GroupBox4.Controls.Add(Me.Label166)
        Me.GroupBox4.Controls.Add(Me.Label171)
        Me.GroupBox4.Controls.Add(Me.Label172)
        Me.GroupBox4.Controls.Add(Me.Label139)
        Me.GroupBox4.Controls.Add(Me.Label140)
        Me.GroupBox4.Controls.Add(Me.Label141)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.txtPO3)
        Me.GroupBox4.Controls.Add(Me.txtPO2)
        Me.GroupBox4.Controls.Add(Me.txtPO4)
        Me.GroupBox4.Controls.Add(Me.txtPO5)
        Me.GroupBox4.Controls.Add(Me.txtPO1)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.txtTO3)
        Me.GroupBox4.Controls.Add(Me.txtTO2)
        Me.GroupBox4.Controls.Add(Me.txtTO4)
        Me.GroupBox4.Controls.Add(Me.txtTO5)
        Me.GroupBox4.Controls.Add(Me.txtTO1)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.txtFO3)
        Me.GroupBox4.Controls.Add(Me.txtFO2)
        Me.GroupBox4.Controls.Add(Me.txtFO4)
        Me.GroupBox4.Controls.Add(Me.txtFO5)
        Me.GroupBox4.Controls.Add(Me.txtFO1)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(587, 372)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'Label164
        '
        Me.Label164.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label164.BackColor = System.Drawing.Color.White
        Me.Label164.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label164.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label164.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label164.Location = New System.Drawing.Point(41, 153)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(40, 22)
        Me.Label164.TabIndex = 224
        Me.Label164.Text = "2"
        Me.Label164.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label165
        '
        Me.Label165.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label165.BackColor = System.Drawing.Color.White
        Me.Label165.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label165.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label165.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label165.Location = New System.Drawing.Point(41, 193)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(40, 22)
        Me.Label165.TabIndex = 223
        Me.Label165.Text = "3"
        Me.Label165.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label166
        '
        Me.Label166.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label166.BackColor = System.Drawing.Color.White
        Me.Label166.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label166.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label166.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label166.Location = New System.Drawing.Point(41, 233)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(40, 22)
        Me.Label166.TabIndex = 222
        Me.Label166.Text = "4"
        Me.Label166.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label171
        '
        Me.Label171.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label171.BackColor = System.Drawing.Color.White
        Me.Label171.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label171.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label171.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label171.Location = New System.Drawing.Point(41, 273)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(40, 22)
        Me.Label171.TabIndex = 221
        Me.Label171.Text = "5"
        Me.Label171.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label172
        '
        Me.Label172.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label172.BackColor = System.Drawing.Color.White
        Me.Label172.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label172.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label172.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label172.Location = New System.Drawing.Point(41, 113)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(40, 22)
        Me.Label172.TabIndex = 220
        Me.Label172.Text = "1"
        Me.Label172.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label139
        '
        Me.Label139.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label139.BackColor = System.Drawing.Color.White
        Me.Label139.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label139.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label139.Location = New System.Drawing.Point(409, 65)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(112, 24)
        Me.Label139.TabIndex = 214
        Me.Label139.Text = "เป็น"
        Me.Label139.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label140
        '
        Me.Label140.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label140.BackColor = System.Drawing.Color.White
        Me.Label140.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label140.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label140.Location = New System.Drawing.Point(249, 65)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(112, 24)
        Me.Label140.TabIndex = 213
        Me.Label140.Text = "ถึง"
        Me.Label140.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label141
        '
        Me.Label141.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label141.BackColor = System.Drawing.Color.White
        Me.Label141.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label141.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label141.Location = New System.Drawing.Point(105, 65)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(112, 24)
        Me.Label141.TabIndex = 212
        Me.Label141.Text = "เริ่ม"
        Me.Label141.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(489, 153)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(48, 24)
        Me.Label16.TabIndex = 75
        Me.Label16.Text = "สตางค์"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(489, 273)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 24)
        Me.Label17.TabIndex = 74
        Me.Label17.Text = "สตางค์"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.Location = New System.Drawing.Point(489, 233)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(48, 24)
        Me.Label18.TabIndex = 73
        Me.Label18.Text = "สตางค์"
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label19.Location = New System.Drawing.Point(489, 193)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 24)
        Me.Label19.TabIndex = 72
        Me.Label19.Text = "สตางค์"
        '
        'txtPO3
        '
        Me.txtPO3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPO3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPO3.Location = New System.Drawing.Point(409, 193)
        Me.txtPO3.Name = "txtPO3"
        Me.txtPO3.Size = New System.Drawing.Size(72, 22)
        Me.txtPO3.TabIndex = 71
        Me.txtPO3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPO2
        '
        Me.txtPO2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPO2.Location = New System.Drawing.Point(409, 153)
        Me.txtPO2.Name = "txtPO2"
        Me.txtPO2.Size = New System.Drawing.Size(72, 22)
        Me.txtPO2.TabIndex = 70
        Me.txtPO2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPO4
        '
        Me.txtPO4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPO4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPO4.Location = New System.Drawing.Point(409, 233)
        Me.txtPO4.Name = "txtPO4"
        Me.txtPO4.Size = New System.Drawing.Size(72, 22)
        Me.txtPO4.TabIndex = 69
        Me.txtPO4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPO5
        '
        Me.txtPO5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPO5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPO5.Location = New System.Drawing.Point(409, 273)
        Me.txtPO5.Name = "txtPO5"
        Me.txtPO5.Size = New System.Drawing.Size(72, 22)
        Me.txtPO5.TabIndex = 68
        Me.txtPO5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPO1
        '
        Me.txtPO1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPO1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPO1.Location = New System.Drawing.Point(409, 113)
        Me.txtPO1.Name = "txtPO1"
        Me.txtPO1.Size = New System.Drawing.Size(72, 22)
        Me.txtPO1.TabIndex = 67
        Me.txtPO1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label20.Location = New System.Drawing.Point(489, 113)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(48, 24)
        Me.Label20.TabIndex = 66
        Me.Label20.Text = "สตางค์"
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.Location = New System.Drawing.Point(329, 153)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(48, 24)
        Me.Label21.TabIndex = 64
        Me.Label21.Text = "สตางค์"
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label22.Location = New System.Drawing.Point(329, 273)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 24)
        Me.Label22.TabIndex = 63
        Me.Label22.Text = "สตางค์"
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.Location = New System.Drawing.Point(329, 233)
        Me.Label23.Name = "Label23"
    End Sub

End Class
