Partial Class frmConfigRound
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponentPart6()
        Me.GroupBox9.Controls.Add(Me.Label197)
        Me.GroupBox9.Controls.Add(Me.Label154)
        Me.GroupBox9.Controls.Add(Me.Label155)
        Me.GroupBox9.Controls.Add(Me.Label156)
        Me.GroupBox9.Controls.Add(Me.Label91)
        Me.GroupBox9.Controls.Add(Me.Label92)
        Me.GroupBox9.Controls.Add(Me.Label93)
        Me.GroupBox9.Controls.Add(Me.Label94)
        Me.GroupBox9.Controls.Add(Me.txtPLE3)
        Me.GroupBox9.Controls.Add(Me.txtPLE2)
        Me.GroupBox9.Controls.Add(Me.txtPLE4)
        Me.GroupBox9.Controls.Add(Me.txtPLE5)
        Me.GroupBox9.Controls.Add(Me.txtPLE1)
        Me.GroupBox9.Controls.Add(Me.Label95)
        Me.GroupBox9.Controls.Add(Me.Label96)
        Me.GroupBox9.Controls.Add(Me.Label97)
        Me.GroupBox9.Controls.Add(Me.Label98)
        Me.GroupBox9.Controls.Add(Me.Label99)
        Me.GroupBox9.Controls.Add(Me.txtTLE3)
        Me.GroupBox9.Controls.Add(Me.txtTLE2)
        Me.GroupBox9.Controls.Add(Me.txtTLE4)
        Me.GroupBox9.Controls.Add(Me.txtTLE5)
        Me.GroupBox9.Controls.Add(Me.txtTLE1)
        Me.GroupBox9.Controls.Add(Me.Label100)
        Me.GroupBox9.Controls.Add(Me.Label101)
        Me.GroupBox9.Controls.Add(Me.Label102)
        Me.GroupBox9.Controls.Add(Me.Label103)
        Me.GroupBox9.Controls.Add(Me.Label104)
        Me.GroupBox9.Controls.Add(Me.txtFLE3)
        Me.GroupBox9.Controls.Add(Me.txtFLE2)
        Me.GroupBox9.Controls.Add(Me.txtFLE4)
        Me.GroupBox9.Controls.Add(Me.txtFLE5)
        Me.GroupBox9.Controls.Add(Me.txtFLE1)
        Me.GroupBox9.Controls.Add(Me.Label105)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(587, 372)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        '
        'Label193
        '
        Me.Label193.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label193.BackColor = System.Drawing.Color.White
        Me.Label193.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label193.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label193.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label193.Location = New System.Drawing.Point(41, 153)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(40, 22)
        Me.Label193.TabIndex = 224
        Me.Label193.Text = "2"
        Me.Label193.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label194
        '
        Me.Label194.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label194.BackColor = System.Drawing.Color.White
        Me.Label194.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label194.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label194.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label194.Location = New System.Drawing.Point(41, 193)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(40, 22)
        Me.Label194.TabIndex = 223
        Me.Label194.Text = "3"
        Me.Label194.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label195
        '
        Me.Label195.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label195.BackColor = System.Drawing.Color.White
        Me.Label195.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label195.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label195.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label195.Location = New System.Drawing.Point(41, 233)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(40, 22)
        Me.Label195.TabIndex = 222
        Me.Label195.Text = "4"
        Me.Label195.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label196
        '
        Me.Label196.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label196.BackColor = System.Drawing.Color.White
        Me.Label196.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label196.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label196.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label196.Location = New System.Drawing.Point(41, 273)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(40, 22)
        Me.Label196.TabIndex = 221
        Me.Label196.Text = "5"
        Me.Label196.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label197
        '
        Me.Label197.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label197.BackColor = System.Drawing.Color.White
        Me.Label197.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label197.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label197.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label197.Location = New System.Drawing.Point(41, 113)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(40, 22)
        Me.Label197.TabIndex = 220
        Me.Label197.Text = "1"
        Me.Label197.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label154
        '
        Me.Label154.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label154.BackColor = System.Drawing.Color.White
        Me.Label154.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label154.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label154.Location = New System.Drawing.Point(409, 65)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(112, 24)
        Me.Label154.TabIndex = 214
        Me.Label154.Text = "เป็น"
        Me.Label154.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label155
        '
        Me.Label155.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label155.BackColor = System.Drawing.Color.White
        Me.Label155.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label155.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label155.Location = New System.Drawing.Point(249, 65)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(112, 24)
        Me.Label155.TabIndex = 213
        Me.Label155.Text = "ถึง"
        Me.Label155.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label156
        '
        Me.Label156.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label156.BackColor = System.Drawing.Color.White
        Me.Label156.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label156.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label156.Location = New System.Drawing.Point(105, 65)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(112, 24)
        Me.Label156.TabIndex = 212
        Me.Label156.Text = "เริ่ม"
        Me.Label156.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label91
        '
        Me.Label91.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label91.BackColor = System.Drawing.Color.Transparent
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label91.Location = New System.Drawing.Point(489, 153)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(48, 24)
        Me.Label91.TabIndex = 75
        Me.Label91.Text = "สตางค์"
        '
        'Label92
        '
        Me.Label92.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label92.BackColor = System.Drawing.Color.Transparent
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label92.Location = New System.Drawing.Point(489, 273)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(48, 24)
        Me.Label92.TabIndex = 74
        Me.Label92.Text = "สตางค์"
        '
        'Label93
        '
        Me.Label93.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label93.BackColor = System.Drawing.Color.Transparent
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label93.Location = New System.Drawing.Point(489, 233)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(48, 24)
        Me.Label93.TabIndex = 73
        Me.Label93.Text = "สตางค์"
        '
        'Label94
        '
        Me.Label94.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label94.BackColor = System.Drawing.Color.Transparent
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label94.Location = New System.Drawing.Point(489, 193)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(48, 24)
        Me.Label94.TabIndex = 72
        Me.Label94.Text = "สตางค์"
        '
        'txtPLE3
        '
        Me.txtPLE3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPLE3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPLE3.Location = New System.Drawing.Point(409, 193)
        Me.txtPLE3.Name = "txtPLE3"
        Me.txtPLE3.Size = New System.Drawing.Size(72, 22)
        Me.txtPLE3.TabIndex = 71
        Me.txtPLE3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPLE2
        '
        Me.txtPLE2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPLE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPLE2.Location = New System.Drawing.Point(409, 153)
        Me.txtPLE2.Name = "txtPLE2"
        Me.txtPLE2.Size = New System.Drawing.Size(72, 22)
        Me.txtPLE2.TabIndex = 70
        Me.txtPLE2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPLE4
        '
        Me.txtPLE4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPLE4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPLE4.Location = New System.Drawing.Point(409, 233)
        Me.txtPLE4.Name = "txtPLE4"
        Me.txtPLE4.Size = New System.Drawing.Size(72, 22)
        Me.txtPLE4.TabIndex = 69
        Me.txtPLE4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPLE5
        '
        Me.txtPLE5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPLE5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPLE5.Location = New System.Drawing.Point(409, 273)
        Me.txtPLE5.Name = "txtPLE5"
        Me.txtPLE5.Size = New System.Drawing.Size(72, 22)
        Me.txtPLE5.TabIndex = 68
        Me.txtPLE5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPLE1
        '
        Me.txtPLE1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPLE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPLE1.Location = New System.Drawing.Point(409, 113)
        Me.txtPLE1.Name = "txtPLE1"
        Me.txtPLE1.Size = New System.Drawing.Size(72, 22)
        Me.txtPLE1.TabIndex = 67
        Me.txtPLE1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label95
        '
        Me.Label95.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label95.BackColor = System.Drawing.Color.Transparent
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label95.Location = New System.Drawing.Point(489, 113)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(48, 24)
        Me.Label95.TabIndex = 66
        Me.Label95.Text = "สตางค์"
        '
        'Label96
        '
        Me.Label96.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label96.BackColor = System.Drawing.Color.Transparent
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label96.Location = New System.Drawing.Point(329, 153)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(48, 24)
        Me.Label96.TabIndex = 64
        Me.Label96.Text = "สตางค์"
        '
        'Label97
        '
        Me.Label97.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label97.BackColor = System.Drawing.Color.Transparent
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label97.Location = New System.Drawing.Point(329, 273)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(48, 24)
        Me.Label97.TabIndex = 63
        Me.Label97.Text = "สตางค์"
        '
        'Label98
        '
        Me.Label98.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label98.BackColor = System.Drawing.Color.Transparent
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label98.Location = New System.Drawing.Point(329, 233)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(48, 24)
        Me.Label98.TabIndex = 62
        Me.Label98.Text = "สตางค์"
        '
        'Label99
        '
        Me.Label99.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label99.BackColor = System.Drawing.Color.Transparent
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label99.Location = New System.Drawing.Point(329, 193)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(48, 24)
        Me.Label99.TabIndex = 61
        Me.Label99.Text = "สตางค์"
        '
        'txtTLE3
        '
        Me.txtTLE3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTLE3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTLE3.Location = New System.Drawing.Point(249, 193)
        Me.txtTLE3.Name = "txtTLE3"
        Me.txtTLE3.Size = New System.Drawing.Size(72, 22)
        Me.txtTLE3.TabIndex = 60
        Me.txtTLE3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLE2
        '
        Me.txtTLE2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTLE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTLE2.Location = New System.Drawing.Point(249, 153)
        Me.txtTLE2.Name = "txtTLE2"
        Me.txtTLE2.Size = New System.Drawing.Size(72, 22)
        Me.txtTLE2.TabIndex = 59
        Me.txtTLE2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLE4
        '
        Me.txtTLE4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTLE4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTLE4.Location = New System.Drawing.Point(249, 233)
        Me.txtTLE4.Name = "txtTLE4"
        Me.txtTLE4.Size = New System.Drawing.Size(72, 22)
        Me.txtTLE4.TabIndex = 58
        Me.txtTLE4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLE5
        '
        Me.txtTLE5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTLE5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTLE5.Location = New System.Drawing.Point(249, 273)
        Me.txtTLE5.Name = "txtTLE5"
        Me.txtTLE5.Size = New System.Drawing.Size(72, 22)
        Me.txtTLE5.TabIndex = 57
        Me.txtTLE5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLE1
        '
        Me.txtTLE1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTLE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTLE1.Location = New System.Drawing.Point(249, 113)
        Me.txtTLE1.Name = "txtTLE1"
        Me.txtTLE1.Size = New System.Drawing.Size(72, 22)
        Me.txtTLE1.TabIndex = 56
        Me.txtTLE1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label100
        '
        Me.Label100.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label100.BackColor = System.Drawing.Color.Transparent
        Me.Label100.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label100.Location = New System.Drawing.Point(329, 113)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(48, 24)
        Me.Label100.TabIndex = 55
        Me.Label100.Text = "สตางค์"
        '
        'Label101
        '
        Me.Label101.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label101.BackColor = System.Drawing.Color.Transparent
        Me.Label101.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label101.Location = New System.Drawing.Point(185, 153)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(48, 24)
        Me.Label101.TabIndex = 54
        Me.Label101.Text = "สตางค์"
        '
        'Label102
        '
        Me.Label102.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label102.BackColor = System.Drawing.Color.Transparent
        Me.Label102.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label102.Location = New System.Drawing.Point(185, 273)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(48, 24)
        Me.Label102.TabIndex = 53
        Me.Label102.Text = "สตางค์"
        '
        'Label103
        '
        Me.Label103.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label103.BackColor = System.Drawing.Color.Transparent
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label103.Location = New System.Drawing.Point(185, 233)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(48, 24)
        Me.Label103.TabIndex = 52
        Me.Label103.Text = "สตางค์"
        '
        'Label104
        '
        Me.Label104.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label104.BackColor = System.Drawing.Color.Transparent
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label104.Location = New System.Drawing.Point(185, 193)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(48, 24)
        Me.Label104.TabIndex = 51
        Me.Label104.Text = "สตางค์"
        '
        'txtFLE3
        '
        Me.txtFLE3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFLE3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFLE3.Location = New System.Drawing.Point(105, 193)
        Me.txtFLE3.Name = "txtFLE3"
        Me.txtFLE3.Size = New System.Drawing.Size(72, 22)
        Me.txtFLE3.TabIndex = 50
        Me.txtFLE3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFLE2
        '
        Me.txtFLE2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFLE2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFLE2.Location = New System.Drawing.Point(105, 153)
        Me.txtFLE2.Name = "txtFLE2"
        Me.txtFLE2.Size = New System.Drawing.Size(72, 22)
        Me.txtFLE2.TabIndex = 49
        Me.txtFLE2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFLE4
        '
        Me.txtFLE4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFLE4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFLE4.Location = New System.Drawing.Point(105, 233)
        Me.txtFLE4.Name = "txtFLE4"
        Me.txtFLE4.Size = New System.Drawing.Size(72, 22)
        Me.txtFLE4.TabIndex = 48
        Me.txtFLE4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFLE5
        '
        Me.txtFLE5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFLE5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFLE5.Location = New System.Drawing.Point(105, 273)
        Me.txtFLE5.Name = "txtFLE5"
        Me.txtFLE5.Size = New System.Drawing.Size(72, 22)
        Me.txtFLE5.TabIndex = 47
        Me.txtFLE5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFLE1
        '
        Me.txtFLE1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFLE1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFLE1.Location = New System.Drawing.Point(105, 113)
        Me.txtFLE1.Name = "txtFLE1"
        Me.txtFLE1.Size = New System.Drawing.Size(72, 22)
        Me.txtFLE1.TabIndex = 46
        Me.txtFLE1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label105
        '
        Me.Label105.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label105.BackColor = System.Drawing.Color.Transparent
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label105.Location = New System.Drawing.Point(185, 113)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(48, 24)
        Me.Label105.TabIndex = 40
        Me.Label105.Text = "สตางค์"
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.AntiqueWhite
        Me.TabPage8.Controls.Add(Me.GroupBox10)
        Me.TabPage8.Location = New System.Drawing.Point(4, 40)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(603, 403)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "สาย"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.AntiqueWhite
        Me.GroupBox10.Controls.Add(Me.Label198)
        Me.GroupBox10.Controls.Add(Me.Label199)
        Me.GroupBox10.Controls.Add(Me.Label200)
        Me.GroupBox10.Controls.Add(Me.Label201)
        Me.GroupBox10.Controls.Add(Me.Label202)
        Me.GroupBox10.Controls.Add(Me.Label157)
        Me.GroupBox10.Controls.Add(Me.Label158)
        Me.GroupBox10.Controls.Add(Me.Label159)
        Me.GroupBox10.Controls.Add(Me.Label106)
        Me.GroupBox10.Controls.Add(Me.Label107)
        Me.GroupBox10.Controls.Add(Me.Label108)
        Me.GroupBox10.Controls.Add(Me.Label109)
        Me.GroupBox10.Controls.Add(Me.txtPLA3)
        Me.GroupBox10.Controls.Add(Me.txtPLA2)
        Me.GroupBox10.Controls.Add(Me.txtPLA4)
        Me.GroupBox10.Controls.Add(Me.txtPLA5)
        Me.GroupBox10.Controls.Add(Me.txtPLA1)
        Me.GroupBox10.Controls.Add(Me.Label110)
        Me.GroupBox10.Controls.Add(Me.Label111)
        Me.GroupBox10.Controls.Add(Me.Label112)
        Me.GroupBox10.Controls.Add(Me.Label113)
        Me.GroupBox10.Controls.Add(Me.Label114)
        Me.GroupBox10.Controls.Add(Me.txtTLA3)
        Me.GroupBox10.Controls.Add(Me.txtTLA2)
        Me.GroupBox10.Controls.Add(Me.txtTLA4)
        Me.GroupBox10.Controls.Add(Me.txtTLA5)
        Me.GroupBox10.Controls.Add(Me.txtTLA1)
        Me.GroupBox10.Controls.Add(Me.Label115)
        Me.GroupBox10.Controls.Add(Me.Label116)
        Me.GroupBox10.Controls.Add(Me.Label117)
        Me.GroupBox10.Controls.Add(Me.Label118)
        Me.GroupBox10.Controls.Add(Me.Label119)
        Me.GroupBox10.Controls.Add(Me.txtFLA3)
        Me.GroupBox10.Controls.Add(Me.txtFLA2)
        Me.GroupBox10.Controls.Add(Me.txtFLA4)
        Me.GroupBox10.Controls.Add(Me.txtFLA5)
        Me.GroupBox10.Controls.Add(Me.txtFLA1)
        Me.GroupBox10.Controls.Add(Me.Label120)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(587, 372)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        '
        'Label198
        '
        Me.Label198.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label198.BackColor = System.Drawing.Color.White
        Me.Label198.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label198.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label198.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label198.Location = New System.Drawing.Point(41, 153)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(40, 22)
        Me.Label198.TabIndex = 224
        Me.Label198.Text = "2"
        Me.Label198.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label199
        '
        Me.Label199.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label199.BackColor = System.Drawing.Color.White
        Me.Label199.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label199.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label199.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label199.Location = New System.Drawing.Point(41, 193)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(40, 22)
        Me.Label199.TabIndex = 223
        Me.Label199.Text = "3"
        Me.Label199.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label200
        '
        Me.Label200.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label200.BackColor = System.Drawing.Color.White
        Me.Label200.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label200.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label200.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label200.Location = New System.Drawing.Point(41, 233)
        Me.Label200.Name = "Label200"
        Me.Label200.Size = New System.Drawing.Size(40, 22)
        Me.Label200.TabIndex = 222
        Me.Label200.Text = "4"
        Me.Label200.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label201
        '
        Me.Label201.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label201.BackColor = System.Drawing.Color.White
        Me.Label201.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label201.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label201.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label201.Location = New System.Drawing.Point(41, 273)
        Me.Label201.Name = "Label201"
        Me.Label201.Size = New System.Drawing.Size(40, 22)
        Me.Label201.TabIndex = 221
        Me.Label201.Text = "5"
        Me.Label201.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label202
        '
        Me.Label202.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label202.BackColor = System.Drawing.Color.White
        Me.Label202.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label202.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label202.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label202.Location = New System.Drawing.Point(41, 113)
        Me.Label202.Name = "Label202"
        Me.Label202.Size = New System.Drawing.Size(40, 22)
        Me.Label202.TabIndex = 220
        Me.Label202.Text = "1"
        Me.Label202.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label157
        '
        Me.Label157.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label157.BackColor = System.Drawing.Color.White
        Me.Label157.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label157.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label157.Location = New System.Drawing.Point(409, 65)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(112, 24)
        Me.Label157.TabIndex = 214
        Me.Label157.Text = "เป็น"
        Me.Label157.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label158
        '
        Me.Label158.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label158.BackColor = System.Drawing.Color.White
        Me.Label158.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label158.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label158.Location = New System.Drawing.Point(249, 65)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(112, 24)
        Me.Label158.TabIndex = 213
        Me.Label158.Text = "ถึง"
        Me.Label158.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label159
        '
        Me.Label159.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label159.BackColor = System.Drawing.Color.White
        Me.Label159.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label159.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label159.Location = New System.Drawing.Point(105, 65)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(112, 24)
        Me.Label159.TabIndex = 212
        Me.Label159.Text = "เริ่ม"
        Me.Label159.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label106
        '
        Me.Label106.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label106.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label106.Location = New System.Drawing.Point(489, 153)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(48, 24)
        Me.Label106.TabIndex = 75
        Me.Label106.Text = "สตางค์"
        '
        'Label107
        '
        Me.Label107.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label107.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label107.Location = New System.Drawing.Point(489, 273)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(48, 24)
        Me.Label107.TabIndex = 74
        Me.Label107.Text = "สตางค์"
        '
        'Label108
        '
        Me.Label108.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label108.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label108.Location = New System.Drawing.Point(489, 233)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(48, 24)
        Me.Label108.TabIndex = 73
        Me.Label108.Text = "สตางค์"
        '
        'Label109
        '
        Me.Label109.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label109.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label109.Location = New System.Drawing.Point(489, 193)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(48, 24)
        Me.Label109.TabIndex = 72
        Me.Label109.Text = "สตางค์"
        '
        'txtPLA3
        '
        Me.txtPLA3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPLA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPLA3.Location = New System.Drawing.Point(409, 193)
        Me.txtPLA3.Name = "txtPLA3"
        Me.txtPLA3.Size = New System.Drawing.Size(72, 22)
        Me.txtPLA3.TabIndex = 71
        Me.txtPLA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPLA2
        '
        Me.txtPLA2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPLA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPLA2.Location = New System.Drawing.Point(409, 153)
        Me.txtPLA2.Name = "txtPLA2"
        Me.txtPLA2.Size = New System.Drawing.Size(72, 22)
        Me.txtPLA2.TabIndex = 70
        Me.txtPLA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPLA4
        '
        Me.txtPLA4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPLA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPLA4.Location = New System.Drawing.Point(409, 233)
        Me.txtPLA4.Name = "txtPLA4"
        Me.txtPLA4.Size = New System.Drawing.Size(72, 22)
        Me.txtPLA4.TabIndex = 69
        Me.txtPLA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPLA5
        '
        Me.txtPLA5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPLA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPLA5.Location = New System.Drawing.Point(409, 273)
        Me.txtPLA5.Name = "txtPLA5"
        Me.txtPLA5.Size = New System.Drawing.Size(72, 22)
        Me.txtPLA5.TabIndex = 68
        Me.txtPLA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPLA1
        '
        Me.txtPLA1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPLA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPLA1.Location = New System.Drawing.Point(409, 113)
        Me.txtPLA1.Name = "txtPLA1"
        Me.txtPLA1.Size = New System.Drawing.Size(72, 22)
        Me.txtPLA1.TabIndex = 67
        Me.txtPLA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label110
        '
        Me.Label110.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label110.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label110.Location = New System.Drawing.Point(489, 113)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(48, 24)
        Me.Label110.TabIndex = 66
        Me.Label110.Text = "สตางค์"
        '
        'Label111
        '
        Me.Label111.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label111.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label111.Location = New System.Drawing.Point(329, 153)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(48, 24)
        Me.Label111.TabIndex = 64
        Me.Label111.Text = "สตางค์"
        '
        'Label112
        '
        Me.Label112.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label112.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label112.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label112.Location = New System.Drawing.Point(329, 273)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(48, 24)
        Me.Label112.TabIndex = 63
        Me.Label112.Text = "สตางค์"
        '
        'Label113
        '
        Me.Label113.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label113.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label113.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label113.Location = New System.Drawing.Point(329, 233)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(48, 24)
        Me.Label113.TabIndex = 62
        Me.Label113.Text = "สตางค์"
        '
        'Label114
        '
        Me.Label114.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label114.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label114.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label114.Location = New System.Drawing.Point(329, 193)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(48, 24)
        Me.Label114.TabIndex = 61
        Me.Label114.Text = "สตางค์"
        '
        'txtTLA3
        '
        Me.txtTLA3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTLA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTLA3.Location = New System.Drawing.Point(249, 193)
        Me.txtTLA3.Name = "txtTLA3"
        Me.txtTLA3.Size = New System.Drawing.Size(72, 22)
        Me.txtTLA3.TabIndex = 60
        Me.txtTLA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLA2
        '
        Me.txtTLA2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTLA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTLA2.Location = New System.Drawing.Point(249, 153)
        Me.txtTLA2.Name = "txtTLA2"
        Me.txtTLA2.Size = New System.Drawing.Size(72, 22)
        Me.txtTLA2.TabIndex = 59
        Me.txtTLA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLA4
        '
        Me.txtTLA4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTLA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTLA4.Location = New System.Drawing.Point(249, 233)
        Me.txtTLA4.Name = "txtTLA4"
        Me.txtTLA4.Size = New System.Drawing.Size(72, 22)
        Me.txtTLA4.TabIndex = 58
        Me.txtTLA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLA5
        '
        Me.txtTLA5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTLA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTLA5.Location = New System.Drawing.Point(249, 273)
        Me.txtTLA5.Name = "txtTLA5"
        Me.txtTLA5.Size = New System.Drawing.Size(72, 22)
        Me.txtTLA5.TabIndex = 57
        Me.txtTLA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLA1
        '
        Me.txtTLA1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtTLA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtTLA1.Location = New System.Drawing.Point(249, 113)
        Me.txtTLA1.Name = "txtTLA1"
        Me.txtTLA1.Size = New System.Drawing.Size(72, 22)
        Me.txtTLA1.TabIndex = 56
        Me.txtTLA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label115
        '
        Me.Label115.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label115.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label115.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label115.Location = New System.Drawing.Point(329, 113)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(48, 24)
        Me.Label115.TabIndex = 55
        Me.Label115.Text = "สตางค์"
        '
        'Label116
        '
        Me.Label116.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label116.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label116.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label116.Location = New System.Drawing.Point(185, 153)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(48, 24)
        Me.Label116.TabIndex = 54
        Me.Label116.Text = "สตางค์"
        '
        'Label117
        '
        Me.Label117.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label117.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label117.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label117.Location = New System.Drawing.Point(185, 273)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(48, 24)
        Me.Label117.TabIndex = 53
        Me.Label117.Text = "สตางค์"
        '
        'Label118
        '
        Me.Label118.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label118.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label118.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label118.Location = New System.Drawing.Point(185, 233)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(48, 24)
        Me.Label118.TabIndex = 52
        Me.Label118.Text = "สตางค์"
        '
        'Label119
        '
        Me.Label119.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label119.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label119.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label119.Location = New System.Drawing.Point(185, 193)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(48, 24)
        Me.Label119.TabIndex = 51
        Me.Label119.Text = "สตางค์"
        '
        'txtFLA3
        '
        Me.txtFLA3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFLA3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFLA3.Location = New System.Drawing.Point(105, 193)
        Me.txtFLA3.Name = "txtFLA3"
        Me.txtFLA3.Size = New System.Drawing.Size(72, 22)
        Me.txtFLA3.TabIndex = 50
        Me.txtFLA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFLA2
        '
        Me.txtFLA2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFLA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFLA2.Location = New System.Drawing.Point(105, 153)
        Me.txtFLA2.Name = "txtFLA2"
        Me.txtFLA2.Size = New System.Drawing.Size(72, 22)
        Me.txtFLA2.TabIndex = 49
        Me.txtFLA2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFLA4
        '
        Me.txtFLA4.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFLA4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFLA4.Location = New System.Drawing.Point(105, 233)
        Me.txtFLA4.Name = "txtFLA4"
        Me.txtFLA4.Size = New System.Drawing.Size(72, 22)
        Me.txtFLA4.TabIndex = 48
        Me.txtFLA4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFLA5
        '
        Me.txtFLA5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFLA5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFLA5.Location = New System.Drawing.Point(105, 273)
        Me.txtFLA5.Name = "txtFLA5"
        Me.txtFLA5.Size = New System.Drawing.Size(72, 22)
        Me.txtFLA5.TabIndex = 47
        Me.txtFLA5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFLA1
        '
        Me.txtFLA1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFLA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtFLA1.Location = New System.Drawing.Point(105, 113)
        Me.txtFLA1.Name = "txtFLA1"
        Me.txtFLA1.Size = New System.Drawing.Size(72, 22)
        Me.txtFLA1.TabIndex = 46
        Me.txtFLA1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label120
        '
        Me.Label120.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label120.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Label120.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label120.Location = New System.Drawing.Point(185, 113)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(48, 24)
        Me.Label120.TabIndex = 40
        Me.Label120.Text = "สตางค์"
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.AliceBlue
        Me.TabPage9.Controls.Add(Me.GroupBox11)
        Me.TabPage9.Location = New System.Drawing.Point(4, 40)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(603, 403)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "ออกก่อน"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.AntiqueWhite
        Me.GroupBox11.Controls.Add(Me.Label203)
        Me.GroupBox11.Controls.Add(Me.Label204)
        Me.GroupBox11.Controls.Add(Me.Label205)
        Me.GroupBox11.Controls.Add(Me.Label206)
        Me.GroupBox11.Controls.Add(Me.Label207)
        Me.GroupBox11.Controls.Add(Me.Label160)
        Me.GroupBox11.Controls.Add(Me.Label161)
        Me.GroupBox11.Controls.Add(Me.Label162)
        Me.GroupBox11.Controls.Add(Me.Label121)
        Me.GroupBox11.Controls.Add(Me.Label122)
        Me.GroupBox11.Controls.Add(Me.Label123)
        Me.GroupBox11.Controls.Add(Me.Label124)
        Me.GroupBox11.Controls.Add(Me.txtPEA3)
        Me.GroupBox11.Controls.Add(Me.txtPEA2)
        Me.GroupBox11.Controls.Add(Me.txtPEA4)
        Me.GroupBox11.Controls.Add(Me.txtPEA5)
        Me.GroupBox11.Controls.Add(Me.txtPEA1)
        Me.GroupBox11.Controls.Add(Me.Label125)
        Me.GroupBox11.Controls.Add(Me.Label126)
        Me.GroupBox11.Controls.Add(Me.Label127)
        Me.GroupBox11.Controls.Add(Me.Label128)
        Me.GroupBox11.Controls.Add(Me.Label129)
        Me.GroupBox11.Controls.Add(Me.txtTEA3)
        Me.GroupBox11.Controls.Add(Me.txtTEA2)
        Me.GroupBox11.Controls.Add(Me.txtTEA4)
        Me.GroupBox11.Controls.Add(Me.txtTEA5)
        Me.GroupBox11.Controls.Add(Me.txtTEA1)
        Me.GroupBox11.Controls.Add(Me.Label130)
        Me.GroupBox11.Controls.Add(Me.Label131)
        Me.GroupBox11.Controls.Add(Me.Label132)
        Me.GroupBox11.Controls.Add(Me.Label133)
        Me.GroupBox11.Controls.Add(Me.Label134)
    End Sub

    End Class
