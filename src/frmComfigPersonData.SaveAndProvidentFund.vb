Option Compare Text

Partial Public Class frmComfigPersonData
    Inherits System.Windows.Forms.Form

    Private daDataPay As Mydata
    Dim RatePay As Double
    Dim RatePay1 As Double

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtRatePF As System.Windows.Forms.TextBox
    Friend WithEvents txtOver As System.Windows.Forms.TextBox
    Friend WithEvents mccBranchPF1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRatePF1 As System.Windows.Forms.TextBox
    Friend WithEvents txtOver1 As System.Windows.Forms.TextBox
    Friend WithEvents mccBranchPF2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo


    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim MaxPeriod As Integer
        Dim chkxx As String
        Dim ChildStudy As Integer
        Dim ChildNoStudy As Integer

        Dim cnt As Integer = 0
        chkxx = ""
        If GridEX2.RowCount = 0 Then

        Else
            Try
                If ComboBox1.SelectedIndex = 14 Then

                    If MsgBox("ต้องการย้ายพนักงานข้ามบริษัท โดยไม่มีการเก็บประวัติ ", MsgBoxStyle.OkCancel, "") = MsgBoxResult.Cancel Then
                        Exit Sub
                    Else
                        If InputBox("ใส่ Password ", "รหัสผ่าน") = UserPWS Then
                        Else
                            MsgBox("ไม่สามารถโอนย้ายพนักงานข้ามบริษัทได้")
                            Exit Sub
                        End If
                    End If

                End If

                'เพิ่มสำหรับการเพิ่ม log การปรับปรุงแก้ไขข้อมูล
                If ComboBox1.SelectedIndex = 19 Then
                    ChkForm = "closemonth"
                    Dim pwsForm As New frmInputPWS
                    pwsForm.ShowDialog()
                    If ChkPass = False Then Exit Sub
                End If


                GridEX2.MoveFirst()
                For cnt = 0 To GridEX2.RowCount - 1
                    ndr = ds.Tables("DataPay").Select("PersonID=" & GridEX2.GetValue("PersonID") & "")
                    Select Case ComboBox1.SelectedIndex
                        Case 0
                            ndr(0)("ChkTax") = cbbTypeSelect.SelectedIndex
                        Case 1
                            Select Case cbbTypeSelect.SelectedIndex
                                Case 0
                                    chkxx = "X"
                                Case 1
                                    chkxx = "A"
                                Case 2
                                    chkxx = "C"
                                Case 3
                                    chkxx = "V"
                                Case 4
                                    chkxx = "P"

                            End Select
                            ndr(0)("TaxTypeID") = chkxx
                        Case 2
                            ndr(0)("chkSSF") = cbbTypeSelect.SelectedIndex

                            '20/8/58
                            ndr(0)("chk20") = cbbTypeSelect.SelectedIndex
                        Case 3
                            ndr(0)("chkPF") = cbbTypeSelect.SelectedIndex
                        Case 4

                            Select Case cbbTypeSelect.SelectedIndex
                                Case 0
                                    chkxx = "Y"
                                Case 1
                                    chkxx = "E"
                            End Select
                            ndr(0)("PFComCal") = chkxx
                            ndr(0)("PFCPay") = Val(txtRate.Text)
                        Case 5

                            Select Case cbbTypeSelect.SelectedIndex
                                Case 0
                                    chkxx = "Y"
                                Case 1
                                    chkxx = "E"
                            End Select
                            ndr(0)("PFEmpCal") = chkxx
                            ndr(0)("PFPay") = Val(txtRate.Text)

                        Case 6

                            ndr(0)("MonthProcess") = Val(TextBox1.Text)
                        Case 7
                            ndr(0)("HourMProcess") = Val(TextBox1.Text)

                        Case 8
                            Select Case cbbTypeSelect.SelectedIndex
                                Case 0
                                    chkxx = "M"
                                Case 1
                                    chkxx = "B"
                                Case 2
                                    chkxx = "C"
                                Case 3
                                    chkxx = "X"

                            End Select
                            ndr(0)("PayTypeID") = chkxx
                        Case 9
                            ndr(0)("BankNameID") = mccBank.Value
                        Case 10
                            ndr(0)("Period1") = chk1.Checked
                            ndr(0)("Period2") = chk2.Checked
                            ndr(0)("Period3") = chk3.Checked
                            ndr(0)("Period4") = chk4.Checked
                            ndr(0)("Period5") = chk5.Checked
                            ndr(0)("PeriodSP") = chk6.Checked

                            Dim cntNum As Integer = 0
                            If chk1.Checked = True Then
                                cntNum = 1
                                MaxPeriod = 1
                            End If
                            If chk2.Checked = True Then
                                cntNum += 1
                                MaxPeriod = 2
                            End If
                            If chk3.Checked = True Then
                                cntNum += 1
                                MaxPeriod = 3
                            End If
                            If chk4.Checked = True Then
                                cntNum += 1
                                MaxPeriod = 4
                            End If
                            If chk5.Checked = True Then
                                cntNum += 1
                                MaxPeriod = 5
                            End If
                            ndr(0)("MaxPeriod") = MaxPeriod
                            ndr(0)("TotalPeriod") = cntNum

                        Case 11
                            ndr(0)("MonthProcessOT") = Val(TextBox1.Text)
                        Case 12
                            ndr(0)("HourMProcessOT") = Val(TextBox1.Text)
                        Case 13
                            ndr(0)("BranchSSFID") = TextBox1.Text
                        Case 14
                            cmdExecute(" update pnt_person set CompanyID = " & mccCompany.Value & "  where personid = " & GridEX2.GetValue("PersonID") & "  ")
                        Case 15
                            If ChkCust = "telromex" Then
                                telromex()
                            Else
                                cmdExecute(" update PRT_DataPay set BranchPFID = '" & mccPFBranch.Value & "'  where personid = " & GridEX2.GetValue("PersonID") & "  ")
                            End If

                        Case 16
                            ndr(0)("BranchTaxID") = TextBox1.Text
                        Case 17
                            ndr(0)("CostCenterID") = mccCostcenter.Value
                        Case 18


                            If ChkCust = "dorbenor" Then
                                Select Case cbbTypeSelect.SelectedIndex
                                    Case 0
                                        chkxx = "P"
                                    Case 1
                                        chkxx = "C"
                                End Select
                                ndr(0)("TaxMode") = chkxx
                            ElseIf ChkCust = "Transition" Then
                                ndr(0)("ShareType") = TextBox1.Text

                            Else


                                Select Case cbbTypeSelect.SelectedIndex
                                    Case 0
                                        chkxx = "P"
                                    Case 1
                                        chkxx = "C"

                                End Select
                                ndr(0)("TaxMode") = chkxx
                            End If

                        Case 19
                            If ChkCust = "dorbenor" Then
                                ndr(0)("TaxMode") = "C"
                            ElseIf ChkCust = "Transition" Then
                                ndr(0)("ShareEPer") = TextBox1.Text

                            Else
                                ChildStudy = ndr(0)("ChildStudy")
                                ChildNoStudy = ndr(0)("ChildNoStudy")
                                ndr(0)("ChildStudy") = (ndr(0)("ChildStudy")) + (ndr(0)("ChildNoStudy"))
                                ndr(0)("ChildNoStudy") = 0
                                SaveLogFile(GridEX2.GetValue("PersonCode"), 0, " ตั้งค่าข้อมูลแต่ละคน - ทำการปรับปรุงข้อมูลบุตร2561", "บุตรศึกษา จำนวน " & ChildStudy & "บุตรไม่ศึกษา จำนวน " & ChildNoStudy, "บุตรศึกษา จำนวน " & ndr(0)("ChildStudy") & "บุตรไม่ศึกษา จำนวน 0", "ทำการปรับปรุงข้อมูลบุตร2561")
                            End If


                        Case 20
                            If ChkCust = "zalnorex" Then
                                ndr(0)("chksaving") = cbbTypeSelect.SelectedIndex
                            ElseIf ChkCust = "Transition" Then
                                ndr(0)("ShareCPer") = TextBox1.Text

                            Else
                                '20/8/58
                                ndr(0)("chk20") = cbbTypeSelect.SelectedIndex

                            End If
                        Case 21
                            If ChkCust = "Transition" Then
                                ndr(0)("ShareEPer") = TextBox1.Text
                            Else
                                ndr(0)("OT6") = Val(TextBox1.Text)
                            End If

                        Case 22
                            ndr(0)("ShareCPer") = TextBox1.Text
                    End Select

                    GridEX2.MoveNext()
                Next
                Me.BindingContext(ds, "DataPay").EndCurrentEdit()
                daDataPay.Update(ds, "DataPay")
                msgBoxNew.msgSaveComplete()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                msgBoxNew.msgSaveUnComplete()
            End Try
        End If

    End Sub

    Public Sub telromex()
        If txtOver.Text = "100" Then
            sqlStr = "  update PRT_DataPay set chkPF = 1 , BranchPFID = '" & mccBranchPF1.Value & "' , PFPay = " & Val(txtRatePF.Text) & " , PFCPay = " & Val(txtRatePF.Text) & " , PFComCal = 'E' , PFEmpCal = 'E' where personid = " & GridEX2.GetValue("PersonID")
            cmdExecute(sqlStr)
        Else
            CheckPFover()


            sqlStr = " update PRT_DataPay set chkPF = 1 , ChkOvrPF = 1 , BranchPFID = '" & mccBranchPF1.Value & "' , PFPay = " & (RatePay + RatePay1) & " , PFCPay = " & (RatePay + RatePay1) & "  , PFComCal = 'E' , PFEmpCal = 'E'  where personid = " & GridEX2.GetValue("PersonID")
            cmdExecute(sqlStr)

        End If

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim branchForm As New frmBranchPF
        branchForm.ShowDialog()
        GetBranchPF()
    End Sub

    Public Sub GetBranchPF()
        GetPersonMaster.GetBranchPF(ds, da)
        mccPFBranch.DataSource = ds.Tables("BranchPF")
    End Sub
    Public Sub CheckPFover()
        sql = "SELECT * from PRT_PFOvr where PersonID=" & GridEX2.GetValue("PersonID")
        Try
            ds.Tables("CheckPFover").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(ds, sql, "CheckPFover")

        RatePay = Val(txtOver.Text) * Val(txtRatePF.Text) / 100
        RatePay1 = Val(txtOver1.Text) * Val(txtRatePF1.Text) / 100

        If ds.Tables("CheckPFover").Rows.Count <> 0 Then

            sqlStr = " Delete  from PRT_PFOvr  where personid = " & GridEX2.GetValue("PersonID")
            cmdExecute(sqlStr)

            sqlStr = "Insert Into  PRT_PFOvr (Personid,BranchPFID,EPay,CPay) values(" & GridEX2.GetValue("PersonID") & ",'" & mccBranchPF1.Value & "'," & RatePay & " , " & RatePay & ")"
            cmdExecute(sqlStr)

            sqlStr = "Insert Into  PRT_PFOvr (Personid,BranchPFID,EPay,CPay) values(" & GridEX2.GetValue("PersonID") & ",'" & mccBranchPF2.Value & "'," & RatePay1 & " , " & RatePay1 & ")"
            cmdExecute(sqlStr)

        Else
            sqlStr = "Insert Into  PRT_PFOvr (Personid,BranchPFID,EPay,CPay) values(" & GridEX2.GetValue("PersonID") & ",'" & mccBranchPF1.Value & "'," & RatePay & " , " & RatePay & ")"
            cmdExecute(sqlStr)

            sqlStr = "Insert Into  PRT_PFOvr (Personid,BranchPFID,EPay,CPay) values(" & GridEX2.GetValue("PersonID") & ",'" & mccBranchPF2.Value & "'," & RatePay1 & " , " & RatePay1 & ")"
            cmdExecute(sqlStr)

        End If

    End Sub

    Private Sub txtOver_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOver.TextChanged
        If txtOver.Text <> "100" Then
            mccBranchPF2.Enabled = True
            GroupBox5.Enabled = True
        Else
            mccBranchPF2.Enabled = False
            GroupBox5.Enabled = False
        End If

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Panel2.Visible = False
    End Sub

    Private Sub mccBranchPF2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccBranchPF2.ValueChanged
        txtRatePF1.Text = txtRatePF.Text
        txtRatePF1.Enabled = False
    End Sub

    Private Sub Button10_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button10.Click

        Dim cnt As Integer = 0
        Dim PList As New ArrayList

        If GridEX2.RowCount = 0 Then
            MsgBox("กรุณาเลือกพนักงาน")
            Exit Sub
        End If

        For Each ndr As DataRow In ds.Tables("Write").Rows
            PList.Add(ndr("PersonID"))

        Next

        Dim frm As New frmConfigTaxCom
        frm.Chkfrom = "B"
        frm.PersonList = PList
        frm.ShowDialog()

    End Sub

    Private Sub chkPassdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPassdate.CheckedChanged
        If chkPassdate.Checked Then
            Label3.Text = "วันที่ผ่านทดลองงาน"
        Else
            Label3.Text = "วันเริ่มงาน"
        End If

    End Sub
End Class
