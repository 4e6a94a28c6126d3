Imports Tiger
Imports Tiger.CollectUtility
Imports System.Data.SqlClient
Imports Tiger.Interface
Partial Class frmPersonDetail
    Inherits System.Windows.Forms.Form

    'หมายเหตุ: ขั้นตอนต่อไปนี้จำเป็นสำหรับ Windows Form Designer
    'สามารถปรับปรุงแก้ไขได้ โดยใช้โปรแกรม Windows Form Designer
    'ห้ามปรับปรุงแก้ไขโดยใช้โปรแกรม Code Editor
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.Label94.Size = New System.Drawing.Size(215, 20)
        Me.Label94.TabIndex = 264
        Me.Label94.Text = "เลขที่บัตรประชาชน(กรณีอุปการะบิดามารดา)"
        Me.TextBox15.Location = New System.Drawing.Point(267, 155)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(120, 20)
        Me.TextBox15.TabIndex = 255
        Me.Label95.AutoSize = True
        Me.Label95.Location = New System.Drawing.Point(21, 158)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(168, 13)
        Me.Label95.TabIndex = 254
        Me.Label95.Text = "หน่วยลงทุนเพื่อการเลี้ยงชีพ (RMF)"
        Me.TextBox17.Location = New System.Drawing.Point(267, 178)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(120, 20)
        Me.TextBox17.TabIndex = 191
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(21, 181)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(143, 13)
        Me.Label96.TabIndex = 190
        Me.Label96.Text = "กองทุนรวมหุ้นระยะยาว (LTF)"
        Me.TextBox18.Location = New System.Drawing.Point(267, 200)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(120, 20)
        Me.TextBox18.TabIndex = 189
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(21, 45)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(137, 13)
        Me.Label97.TabIndex = 188
        Me.Label97.Text = "เงินกองทุนสงเคราะห์เอกชน"
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(21, 22)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(108, 13)
        Me.Label98.TabIndex = 187
        Me.Label98.Text = "เงินสะสม กบข.ไม่เกิน"
        Me.TextBox19.Location = New System.Drawing.Point(267, 62)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(120, 20)
        Me.TextBox19.TabIndex = 186
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(21, 203)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(183, 13)
        Me.Label99.TabIndex = 185
        Me.Label99.Text = "เงินสนับสนุนเพื่อการศึกษา / การกีฬา"
        Me.TextBox20.Location = New System.Drawing.Point(267, 109)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(120, 20)
        Me.TextBox20.TabIndex = 184
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(21, 69)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(95, 13)
        Me.Label100.TabIndex = 183
        Me.Label100.Text = "ยอดเงินบริจาคทั้งปี"
        Me.TextBox21.Location = New System.Drawing.Point(267, 38)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(120, 20)
        Me.TextBox21.TabIndex = 182
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(21, 116)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(136, 13)
        Me.Label107.TabIndex = 181
        Me.Label107.Text = "ดอกเบี้ยเงินกู้ที่อยู่อาศัยทั้งปี"
        Me.TextBox22.Location = New System.Drawing.Point(267, 15)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(120, 20)
        Me.TextBox22.TabIndex = 180
        Me.Label108.AutoSize = True
        Me.Label108.Location = New System.Drawing.Point(21, 93)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(78, 13)
        Me.Label108.TabIndex = 179
        Me.Label108.Text = "เบี้ยประกันทั้งปี"
        Me.TextBox23.Location = New System.Drawing.Point(267, 86)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(120, 20)
        Me.TextBox23.TabIndex = 178
        Me.GroupBox33.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox33.Controls.Add(Me.TextBox24)
        Me.GroupBox33.Controls.Add(Me.Label109)
        Me.GroupBox33.Controls.Add(Me.TextBox25)
        Me.GroupBox33.Controls.Add(Me.TextBox26)
        Me.GroupBox33.Controls.Add(Me.Label110)
        Me.GroupBox33.Controls.Add(Me.Label111)
        Me.GroupBox33.Location = New System.Drawing.Point(452, 2)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(122, 123)
        Me.GroupBox33.TabIndex = 299
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "ข้อมูลคู่สมรส"
        Me.TextBox24.Location = New System.Drawing.Point(8, 96)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(96, 20)
        Me.TextBox24.TabIndex = 191
        Me.Label109.Location = New System.Drawing.Point(8, 80)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(96, 16)
        Me.Label109.TabIndex = 190
        Me.Label109.Text = "เลขที่บัตรประชาชน"
        Me.TextBox25.Location = New System.Drawing.Point(36, 48)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(82, 20)
        Me.TextBox25.TabIndex = 189
        Me.TextBox26.Location = New System.Drawing.Point(36, 24)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(82, 20)
        Me.TextBox26.TabIndex = 187
        Me.Label110.Location = New System.Drawing.Point(3, 28)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(24, 16)
        Me.Label110.TabIndex = 0
        Me.Label110.Text = "ชื่อ"
        Me.Label111.Location = New System.Drawing.Point(3, 51)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(33, 17)
        Me.Label111.TabIndex = 192
        Me.Label111.Text = "สกุล"
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(805, 532)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ButtonBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.tlbMenubar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPersonDetail"
        Me.Text = " "
        Me.ButtonBarContainerControl1.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBarContainerControl2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbOvrPF.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBar1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GBBanksouce.ResumeLayout(False)
        Me.GBBanksouce.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.gbSalary.ResumeLayout(False)
        Me.gbSalary.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.ButtonBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBar2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.XpGradientPanel3.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.XpGradientPanel4.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.XpGradientPanel5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.XpGradientPanel8.ResumeLayout(False)
        Me.gbfes.ResumeLayout(False)
        Me.gbfes.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.XpGradientPanel6.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        CType(Me.GridFix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XpGradientPanel7.ResumeLayout(False)
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
