Partial Public Class frmPersonDetailOut_Smart
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    'Do not modify the contents of this method with the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPersonDetailOut_Smart))
        Dim GridEXLayout121 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        '
        'GroupBox24
        '
        Me.GroupBox24.Location = New System.Drawing.Point(19, 15)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(576, 40)
        Me.GroupBox24.TabIndex = 337
        Me.GroupBox24.TabStop = False
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(224, 16)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(26, 13)
        Me.Label46.TabIndex = 255
        Me.Label46.Text = "บาท"
        '
        'txtSalary2
        '
        Me.txtSalary2.Location = New System.Drawing.Point(112, 12)
        Me.txtSalary2.Name = "txtSalary2"
        Me.txtSalary2.Size = New System.Drawing.Size(96, 20)
        Me.txtSalary2.TabIndex = 254
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(16, 16)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(72, 16)
        Me.Label47.TabIndex = 253
        Me.Label47.Text = "เงินเดือนมูลฐาน"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(512, 16)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(26, 13)
        Me.Label48.TabIndex = 341
        Me.Label48.Text = "บาท"
        '
        'txtTotalSalary
        '
        Me.txtTotalSalary.Location = New System.Drawing.Point(400, 12)
        Me.txtTotalSalary.Name = "txtTotalSalary"
        Me.txtTotalSalary.Size = New System.Drawing.Size(96, 20)
        Me.txtTotalSalary.TabIndex = 340
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(312, 16)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(80, 16)
        Me.Label49.TabIndex = 339
        Me.Label49.Text = "เงินเดือนรวม"
        '
        'GroupBox29
        '
        Me.GroupBox29.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox29.Controls.Add(Me.GridEX3)
        Me.GroupBox29.Enabled = False
        Me.GroupBox29.Location = New System.Drawing.Point(18, 77)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(584, 327)
        Me.GroupBox29.TabIndex = 338
        Me.GroupBox29.TabStop = False
        '
        'GridEX3
        '
        Me.GridEX3.AlternatingColors = True
        Me.GridEX3.AlternatingRowFormatStyle.BackColor = System.Drawing.Color.PapayaWhip
        Me.GridEX3.Cursor = System.Windows.Forms.Cursors.Default
        GridEXLayout121.LayoutString = resources.GetString("GridEXLayout121.LayoutString")
        Me.GridEX3.DesignTimeLayout = GridEXLayout121
        Me.GridEX3.EditorsControlStyle.ButtonAppearance = Janus.Windows.GridEX.ButtonAppearance.Regular
        Me.GridEX3.Enabled = False
        Me.GridEX3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridEX3.GroupByBoxVisible = False
        Me.GridEX3.Location = New System.Drawing.Point(21, 16)
        Me.GridEX3.Name = "GridEX3"
        Me.GridEX3.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEX3.Size = New System.Drawing.Size(544, 304)
        Me.GridEX3.TabIndex = 16
        '
        'GroupBox30
        '
        Me.GroupBox30.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox30.Controls.Add(Me.Label86)
        Me.GroupBox30.Controls.Add(Me.TextBox34)
        Me.GroupBox30.Controls.Add(Me.Label87)
        Me.GroupBox30.Controls.Add(Me.Label88)
        Me.GroupBox30.Controls.Add(Me.TextBox35)
        Me.GroupBox30.Controls.Add(Me.Label89)
        Me.GroupBox30.Enabled = False
        Me.GroupBox30.Location = New System.Drawing.Point(18, 20)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(584, 40)
        Me.GroupBox30.TabIndex = 337
        Me.GroupBox30.TabStop = False
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(224, 16)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(26, 13)
        Me.Label86.TabIndex = 255
        Me.Label86.Text = "บาท"
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.Point(112, 12)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(96, 20)
        Me.TextBox34.TabIndex = 254
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(16, 16)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(110, 16)
        Me.Label87.TabIndex = 253
        Me.Label87.Text = "อัตราเงินเดือน"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(512, 16)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(26, 13)
        Me.Label88.TabIndex = 341
        Me.Label88.Text = "บาท"
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(400, 12)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(96, 20)
        Me.TextBox35.TabIndex = 340
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(312, 16)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(80, 16)
        Me.Label89.TabIndex = 339
        Me.Label89.Text = "เงินเดือนรวม"
        '
        'txtSSF
        '
        Me.txtSSF.Location = New System.Drawing.Point(484, 223)
        Me.txtSSF.Name = "txtSSF"
        Me.txtSSF.Size = New System.Drawing.Size(80, 20)
        Me.txtSSF.TabIndex = 316
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(420, 211)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 13)
        Me.Label1.TabIndex = 315
        Me.Label1.Text = "กองทุนรวมเพื่อการออม (SSF)"
        '
        'txtTour_se
        '
        Me.txtTour_se.Location = New System.Drawing.Point(234, 223)
        Me.txtTour_se.Name = "txtTour_se"
        Me.txtTour_se.Size = New System.Drawing.Size(36, 20)
        Me.txtTour_se.TabIndex = 317
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(191, 226)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 318
        Me.Label2.Text = "เมืองรอง"
        '
        'txtPFSavingnation
        '
        Me.txtPFSavingnation.Location = New System.Drawing.Point(227, 12)
        Me.txtPFSavingnation.Name = "txtPFSavingnation"
        Me.txtPFSavingnation.Size = New System.Drawing.Size(41, 20)
        Me.txtPFSavingnation.TabIndex = 320
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(202, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 319
        Me.Label3.Text = "กอช."
        '
        'frmPersonDetailOut_Smart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(805, 536)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ButtonBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.tlbMenubar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPersonDetailOut_Smart"
        Me.Text = "frmPersonDetail"
        Me.ButtonBarContainerControl1.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBarContainerControl2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.ButtonBar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonBar2.ResumeLayout(False)
        Me.XpGradientPanel1.ResumeLayout(False)
        Me.GBEmpType.ResumeLayout(False)
        Me.GBPayType.ResumeLayout(False)
        Me.GBPayType.PerformLayout()
        Me.GBOT6.ResumeLayout(False)
        Me.GBOT6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GBID.ResumeLayout(False)
        Me.GBID.PerformLayout()
        Me.GBPeriod.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.gbSalary.ResumeLayout(False)
        Me.gbSalary.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.XpGradientPanel2.ResumeLayout(False)
        Me.GBDateMOT.ResumeLayout(False)
        Me.GBDateMOT.PerformLayout()
        Me.GBDate.ResumeLayout(False)
        Me.GBDate.PerformLayout()
        Me.GBTax.ResumeLayout(False)
        Me.GBTax.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GBPF.ResumeLayout(False)
        Me.GBPF.PerformLayout()
        Me.gbOvrPF.ResumeLayout(False)
        CType(Me.GridEX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBPF_C.ResumeLayout(False)
        Me.GBPF_C.PerformLayout()
        Me.GBPF_ECal.ResumeLayout(False)
        Me.GBPF_CCal.ResumeLayout(False)
        Me.GBSSF.ResumeLayout(False)
        Me.GBSSF.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.XpGradientPanel3.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.XpGradientPanel4.ResumeLayout(False)
        Me.GBP.ResumeLayout(False)
        Me.GBP.PerformLayout()
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GBFirstHome.ResumeLayout(False)
        Me.GBFirstHome.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.XpGradientPanel5.ResumeLayout(False)
        Me.GBSP.ResumeLayout(False)
        Me.GBSP.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GBSW.ResumeLayout(False)
        Me.GBSW.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.XpGradientPanel8.ResumeLayout(False)
        Me.gbfes.ResumeLayout(False)
        Me.gbfes.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.XpGradientPanel6.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        CType(Me.GridFix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        CType(Me.GridEX3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
