Option Compare Text

Partial Public Class frmQuadaTia
    Inherits System.Windows.Forms.Form


    Private Sub Updatedata()

        Dim CostSalaryNameTP1, CostSalaryNameTP2, CostSalaryNameTP3, CostSalaryNameTP4, CostSalaryNameTP5, CostSalaryNameTP6, CostSalaryNameTP7, CostSalaryNameTP8, CostSalaryNameTP9, CostSalaryNameTP10 As String
        Dim CostOTNameTP1, CostOTNameTP2, CostOTNameTP3, CostOTNameTP4, CostOTNameTP5, CostOTNameTP6, CostOTNameTP7, CostOTNameTP8, CostOTNameTP9, CostOTNameTP10 As String
        Dim CostCPSNameTP1, CostCPSNameTP2, CostCPSNameTP3, CostCPSNameTP4, CostCPSNameTP5, CostCPSNameTP6, CostCPSNameTP7, CostCPSNameTP8, CostCPSNameTP9, CostCPSNameTP10 As String
        Dim CostSSFNameTP1, CostSSFNameTP2, CostSSFNameTP3, CostSSFNameTP4, CostSSFNameTP5, CostSSFNameTP6, CostSSFNameTP7, CostSSFNameTP8, CostSSFNameTP9, CostSSFNameTP10 As String
        Dim CostPFNameTP1, CostPFNameTP2, CostPFNameTP3, CostPFNameTP4, CostPFNameTP5, CostPFNameTP6, CostPFNameTP7, CostPFNameTP8, CostPFNameTP9, CostPFNameTP10 As String
        Dim FindRowS1(), FindRowO1(), FindRowC1(), FindRowSSF1(), FindRowPF1(), FindRowS2(), FindRowO2(), FindRowC2(), FindRowSSF2(), FindRowPF2(), FindRowS3(), FindRowO3(), FindRowC3(), FindRowSSF3(), FindRowPF3(), FindRowS4(), FindRowO4(), FindRowC4(), FindRowSSF4(), FindRowPF4(), FindRowS5(), FindRowO5(), FindRowC5(), FindRowSSF5(), FindRowPF5(), FindRowS6(), FindRowO6(), FindRowC6(), FindRowSSF6(), FindRowPF6(), FindRowS7(), FindRowO7(), FindRowC7(), FindRowSSF7(), FindRowPF7(), FindRowS8(), FindRowO8(), FindRowC8(), FindRowSSF8(), FindRowPF8(), FindRowS9(), FindRowO9(), FindRowC9(), FindRowSSF9(), FindRowPF9(), FindRowS10(), FindRowO10(), FindRowC10(), FindRowSSF10(), FindRowPF10() As DataRow
        Try
            dsAlloUp.Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select * from  PRT_Allocate_Cost  where PRT_Allocate_Cost.PersonID= '" & TmpPerID & "' and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and ProJectID = " & mcc_P1.Value & " Order by Allocate_Cost_ID "

        daAlloUp.GetDataset(dsAlloUp, sqlStr, "AllocateUpdateP1")
        FindRowS1 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_S1.Value & ""))
        If FindRowS1.Length <> 0 Then
            CostSalaryNameTP1 = FindRowS1(0).Item("CostCenterNameT")
        End If
        FindRowO1 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_OT1.Value & ""))
        If FindRowO1.Length <> 0 Then
            CostOTNameTP1 = FindRowO1(0).Item("CostCenterNameT")
        End If
        FindRowC1 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_CPS1.Value & ""))
        If FindRowC1.Length <> 0 Then
            CostCPSNameTP1 = FindRowC1(0).Item("CostCenterNameT")
        End If
        FindRowSSF1 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_SSF1.Value & ""))
        If FindRowSSF1.Length <> 0 Then
            CostSSFNameTP1 = FindRowSSF1(0).Item("CostCenterNameT")
        End If
        FindRowPF1 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_PF1.Value & ""))
        If FindRowPF1.Length <> 0 Then
            CostPFNameTP1 = FindRowPF1(0).Item("CostCenterNameT")
        End If


        If dsAlloUp.Tables("AllocateUpdateP1").Rows.Count <> 0 Then
            Try


                cExecute = New connExecute("")

                cExecute.BeginTransaction()

                ''UPDATE
                cmdsqlStr = "Update PRT_Allocate_Cost Set  Salary=?,OT=?,CPS=?,SSF=?,PF=?,ProJectID=?,ProJectCode=?,SalaryPercent=?,OTPercent=?,CPSPercent=?,CostSalaryID=?,CostSalaryCode=?,CostSalaryNameT=?,AlocateSalary=?,CostOTID=?,CostOTCode=?,CostOTNameT=?,AlocateOT=?,CostCPSID=?,CostCPSCode=?,CostCPSNameT=?,AlocateCPS=?,CostSSFID=?,CostSSFCode=?,CostSSFNameT=?,AlocateSSF=?,CostPFID=?,CostPFCode=?,CostPFNameT=?,AlocatePF=?,usersave=?,datesave=? where PRT_Allocate_Cost.PersonID= ? and PRT_Allocate_Cost.PayYear=? and PRT_Allocate_Cost.PayMonth=? and PRT_Allocate_Cost.PayPeriod=? and  ProJectID = ?"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()


                cExecute.sqlParameter_Value("@p1", "DO", Val(txtSalary.Text & ""))
                cExecute.sqlParameter_Value("@p2", "DO", Val(txtOT.Text & ""))
                cExecute.sqlParameter_Value("@p3", "DO", Val(txtCPS.Text & ""))
                cExecute.sqlParameter_Value("@p4", "DO", Val(txtSSF.Text & ""))
                cExecute.sqlParameter_Value("@p5", "DO", Val(txtPF.Text & ""))
                cExecute.sqlParameter_Value("@p6", "NM", Val(mcc_P1.Value) & "")
                cExecute.sqlParameter_Value("@p7", "NV", Trim(mcc_P1.Text & ""))

                cExecute.sqlParameter_Value("@p8", "DO", Val(txt_A1.Text & ""))
                cExecute.sqlParameter_Value("@p9", "DO", Val(txt_OT1.Text & ""))
                cExecute.sqlParameter_Value("@p10", "DO", Val(txt_CPS1.Text & ""))

                cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_S1.Value) & "")
                cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_S1.Text & ""))
                cExecute.sqlParameter_Value("@p13", "NV", Trim(CostSalaryNameTP1 & ""))
                cExecute.sqlParameter_Value("@p14", "DO", Val(txt_S1.Text & ""))

                cExecute.sqlParameter_Value("@p15", "NM", Val(mcc_OT1.Value) & "")
                cExecute.sqlParameter_Value("@p16", "NV", Trim(mcc_OT1.Text & ""))
                cExecute.sqlParameter_Value("@p17", "NV", Trim(CostOTNameTP1 & ""))
                cExecute.sqlParameter_Value("@p18", "DO", Val(txt_O1.Text & ""))

                cExecute.sqlParameter_Value("@p19", "NM", Val(mcc_CPS1.Value) & "")
                cExecute.sqlParameter_Value("@p20", "NV", Trim(mcc_CPS1.Text & ""))
                cExecute.sqlParameter_Value("@p21", "NV", Trim(CostCPSNameTP1 & ""))
                cExecute.sqlParameter_Value("@p22", "DO", Val(txt_C1.Text & ""))

                cExecute.sqlParameter_Value("@p23", "NM", Val(mcc_SSF1.Value) & "")
                cExecute.sqlParameter_Value("@p24", "NV", Trim(mcc_SSF1.Text & ""))
                cExecute.sqlParameter_Value("@p25", "NV", Trim(CostSSFNameTP1 & ""))
                cExecute.sqlParameter_Value("@p26", "DO", Val(txt_SSF1.Text & ""))

                cExecute.sqlParameter_Value("@p27", "NM", Val(mcc_PF1.Value) & "")
                cExecute.sqlParameter_Value("@p28", "NV", Trim(mcc_PF1.Text & ""))
                cExecute.sqlParameter_Value("@p29", "NV", Trim(CostPFNameTP1 & ""))
                cExecute.sqlParameter_Value("@p30", "DO", Val(txt_PF1.Text & ""))

                cExecute.sqlParameter_Value("@p31", "NV", UserName)
                cExecute.sqlParameter_Value("@p32", "D", Now.Date)

                cExecute.sqlParameter_Value("@p33", "NM", TmpPerID)
                cExecute.sqlParameter_Value("@p34", "NV", Trim(cmbYear.Text))
                cExecute.sqlParameter_Value("@p35", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                cExecute.sqlParameter_Value("@p36", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                cExecute.sqlParameter_Value("@p37", "NM", Val(mcc_P1.Value) & "")
                cExecute.Transaction()

                cExecute.ExecuteNonQuery("")

                cExecute.Commit()


            Catch ex As Exception

                cExecute.Rollback()
                MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub   'จบการทำงาน


            End Try

        Else 'ถ้าไม่มีให้ Insert

            Try
                cExecute = New connExecute("")

                cExecute.BeginTransaction()


                'Insert
                cmdsqlStr = "Insert PRT_Allocate_Cost (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,Salary,OT,CPS,SSF,PF,ProJectID,ProJectCode,SalaryPercent,OTPercent,CPSPercent,CostSalaryID,CostSalaryCode,CostSalaryNameT,AlocateSalary,CostOTID,CostOTCode,CostOTNameT,AlocateOT,CostCPSID,CostCPSCode,CostCPSNameT,AlocateCPS,CostSSFID,CostSSFCode,CostSSFNameT,AlocateSSF,CostPFID,CostPFCode,CostPFNameT,AlocatePF,usersave,datesave) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "NM", TmpPerID)
                cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))

                cExecute.sqlParameter_Value("@p3", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                cExecute.sqlParameter_Value("@p4", "NV", Trim(cmbYear.Text))
                cExecute.sqlParameter_Value("@p5", "NV", "" & Trim(txtPersonCode.Text) & "")
                cExecute.sqlParameter_Value("@p6", "DO", Val(txtSalary.Text & ""))
                cExecute.sqlParameter_Value("@p7", "DO", Val(txtOT.Text & ""))
                cExecute.sqlParameter_Value("@p8", "DO", Val(txtCPS.Text & ""))
                cExecute.sqlParameter_Value("@p9", "DO", Val(txtSSF.Text & ""))
                cExecute.sqlParameter_Value("@p10", "DO", Val(txtPF.Text & ""))
                cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_P1.Value) & "")
                cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_P1.Text & ""))

                cExecute.sqlParameter_Value("@p13", "DO", Val(txt_A1.Text & ""))
                cExecute.sqlParameter_Value("@p14", "DO", Val(txt_OT1.Text & ""))
                cExecute.sqlParameter_Value("@p15", "DO", Val(txt_CPS1.Text & ""))

                cExecute.sqlParameter_Value("@p16", "NM", Val(mcc_S1.Value) & "")
                cExecute.sqlParameter_Value("@p17", "NV", Trim(mcc_S1.Text & ""))
                cExecute.sqlParameter_Value("@p18", "NV", Trim(CostSalaryNameTP1 & ""))
                cExecute.sqlParameter_Value("@p19", "DO", Val(txt_S1.Text & ""))

                cExecute.sqlParameter_Value("@p20", "NM", Val(mcc_OT1.Value) & "")
                cExecute.sqlParameter_Value("@p21", "NV", Trim(mcc_OT1.Text & ""))
                cExecute.sqlParameter_Value("@p22", "NV", Trim(CostOTNameTP1 & ""))
                cExecute.sqlParameter_Value("@p23", "DO", Val(txt_O1.Text & ""))

                cExecute.sqlParameter_Value("@p24", "NM", Val(mcc_CPS1.Value) & "")
                cExecute.sqlParameter_Value("@p25", "NV", Trim(mcc_CPS1.Text & ""))
                cExecute.sqlParameter_Value("@p26", "NV", Trim(CostCPSNameTP1 & ""))
                cExecute.sqlParameter_Value("@p27", "DO", Val(txt_C1.Text & ""))

                cExecute.sqlParameter_Value("@p28", "NM", Val(mcc_SSF1.Value) & "")
                cExecute.sqlParameter_Value("@p29", "NV", Trim(mcc_SSF1.Text & ""))
                cExecute.sqlParameter_Value("@p30", "NV", Trim(CostSSFNameTP1 & ""))
                cExecute.sqlParameter_Value("@p31", "DO", Val(txt_SSF1.Text & ""))

                cExecute.sqlParameter_Value("@p32", "NM", Val(mcc_PF1.Value) & "")
                cExecute.sqlParameter_Value("@p33", "NV", Trim(mcc_PF1.Text & ""))
                cExecute.sqlParameter_Value("@p34", "NV", Trim(CostPFNameTP1 & ""))
                cExecute.sqlParameter_Value("@p35", "DO", Val(txt_PF1.Text & ""))


                cExecute.sqlParameter_Value("@p36", "NV", UserName)
                cExecute.sqlParameter_Value("@p37", "D", Now.Date)

                cExecute.Transaction()

                cExecute.ExecuteNonQuery("")

                cExecute.Commit()

            Catch ex As Exception

                cExecute.Rollback()
                MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub   'จบการทำงาน


            End Try

        End If




        If Val(mcc_P2.Value) & "" <> 0 Then

            CostSalaryNameTP2 = ""

            CostOTNameTP2 = ""

            CostCPSNameTP2 = ""

            CostSSFNameTP2 = ""

            CostPFNameTP2 = ""


            FindRowS2 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_S2.Value & ""))
            If FindRowS2.Length <> 0 Then
                CostSalaryNameTP2 = FindRowS2(0).Item("CostCenterNameT")
            End If

            FindRowO2 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_OT2.Value & ""))
            If FindRowO2.Length <> 0 Then
                CostOTNameTP2 = FindRowO2(0).Item("CostCenterNameT")
            End If

            FindRowC2 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_CPS2.Value & ""))
            If FindRowC2.Length <> 0 Then
                CostCPSNameTP2 = FindRowC2(0).Item("CostCenterNameT")
            End If

            FindRowSSF2 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_SSF2.Value & ""))
            If FindRowSSF2.Length <> 0 Then
                CostSSFNameTP2 = FindRowSSF2(0).Item("CostCenterNameT")
            End If

            FindRowPF2 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_PF2.Value & ""))
            If FindRowPF2.Length <> 0 Then
                CostPFNameTP2 = FindRowPF2(0).Item("CostCenterNameT")
            End If
            'ถ้ามีบันทัดนี้ ให้ update
            'ถ้าไม่มีให้ insert


            Try
                dsAlloUp.Clear()
            Catch ex As Exception

            End Try
            sqlStr = "select * from  PRT_Allocate_Cost  where PRT_Allocate_Cost.PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and ProJectID = " & mcc_P2.Value & " Order by Allocate_Cost_ID "

            daAlloUp.GetDataset(dsAlloUp, sqlStr, "AllocateUpdateP2")

            If dsAlloUp.Tables("AllocateUpdateP2").Rows.Count <> 0 Then
                Try
                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()

                    ''UPDATE
                    cmdsqlStr = "Update PRT_Allocate_Cost Set  Salary=?,OT=?,CPS=?,SSF=?,PF=?,ProJectID=?,ProJectCode=?,SalaryPercent=?,OTPercent=?,CPSPercent=?,CostSalaryID=?,CostSalaryCode=?,CostSalaryNameT=?,AlocateSalary=?,CostOTID=?,CostOTCode=?,CostOTNameT=?,AlocateOT=?,CostCPSID=?,CostCPSCode=?,CostCPSNameT=?,AlocateCPS=?,CostSSFID=?,CostSSFCode=?,CostSSFNameT=?,AlocateSSF=?,CostPFID=?,CostPFCode=?,CostPFNameT=?,AlocatePF=?,usersave=?,datesave=? where PRT_Allocate_Cost.PersonID= ? and PRT_Allocate_Cost.PayYear=? and PRT_Allocate_Cost.PayMonth=? and PRT_Allocate_Cost.PayPeriod=? and  ProJectID = ?"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p2", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p3", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p4", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p5", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p6", "NM", Val(mcc_P2.Value) & "")
                    cExecute.sqlParameter_Value("@p7", "NV", Trim(mcc_P2.Text & ""))

                    cExecute.sqlParameter_Value("@p8", "DO", Val(txt_A2.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txt_OT2.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txt_CPS2.Text & ""))

                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_S2.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_S2.Text & ""))
                    cExecute.sqlParameter_Value("@p13", "NV", Trim(CostSalaryNameTP2 & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_S2.Text & ""))

                    cExecute.sqlParameter_Value("@p15", "NM", Val(mcc_OT2.Value) & "")
                    cExecute.sqlParameter_Value("@p16", "NV", Trim(mcc_OT2.Text & ""))
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(CostOTNameTP2 & ""))
                    cExecute.sqlParameter_Value("@p18", "DO", Val(txt_O2.Text & ""))

                    cExecute.sqlParameter_Value("@p19", "NM", Val(mcc_CPS2.Value) & "")
                    cExecute.sqlParameter_Value("@p20", "NV", Trim(mcc_CPS2.Text & ""))
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(CostCPSNameTP2 & ""))
                    cExecute.sqlParameter_Value("@p22", "DO", Val(txt_C2.Text & ""))

                    cExecute.sqlParameter_Value("@p23", "NM", Val(mcc_SSF2.Value) & "")
                    cExecute.sqlParameter_Value("@p24", "NV", Trim(mcc_SSF2.Text & ""))
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(CostSSFNameTP2 & ""))
                    cExecute.sqlParameter_Value("@p26", "DO", Val(txt_SSF2.Text & ""))

                    cExecute.sqlParameter_Value("@p27", "NM", Val(mcc_PF2.Value) & "")
                    cExecute.sqlParameter_Value("@p28", "NV", Trim(mcc_PF2.Text & ""))
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(CostPFNameTP2 & ""))
                    cExecute.sqlParameter_Value("@p30", "DO", Val(txt_PF2.Text & ""))

                    cExecute.sqlParameter_Value("@p31", "NV", UserName)
                    cExecute.sqlParameter_Value("@p32", "D", Now.Date)

                    cExecute.sqlParameter_Value("@p33", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p35", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p36", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p37", "NM", Val(mcc_P2.Value) & "")
                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

            Else

                Try
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    cmdsqlStr = "Insert PRT_Allocate_Cost (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,Salary,OT,CPS,SSF,PF,ProJectID,ProJectCode,SalaryPercent,OTPercent,CPSPercent,CostSalaryID,CostSalaryCode,CostSalaryNameT,AlocateSalary,CostOTID,CostOTCode,CostOTNameT,AlocateOT,CostCPSID,CostCPSCode,CostCPSNameT,AlocateCPS,CostSSFID,CostSSFCode,CostSSFNameT,AlocateSSF,CostPFID,CostPFCode,CostPFNameT,AlocatePF,usersave,datesave) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))

                    cExecute.sqlParameter_Value("@p3", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p5", "NV", "" & Trim(txtPersonCode.Text) & "")
                    cExecute.sqlParameter_Value("@p6", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p7", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p8", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_P2.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_P2.Text & ""))

                    cExecute.sqlParameter_Value("@p13", "DO", Val(txt_A2.Text & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_OT2.Text & ""))
                    cExecute.sqlParameter_Value("@p15", "DO", Val(txt_CPS2.Text & ""))

                    cExecute.sqlParameter_Value("@p16", "NM", Val(mcc_S2.Value) & "")
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(mcc_S2.Text & ""))
                    cExecute.sqlParameter_Value("@p18", "NV", Trim(CostSalaryNameTP2 & ""))
                    cExecute.sqlParameter_Value("@p19", "DO", Val(txt_S2.Text & ""))

                    cExecute.sqlParameter_Value("@p20", "NM", Val(mcc_OT2.Value) & "")
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(mcc_OT2.Text & ""))
                    cExecute.sqlParameter_Value("@p22", "NV", Trim(CostOTNameTP2 & ""))
                    cExecute.sqlParameter_Value("@p23", "DO", Val(txt_O2.Text & ""))

                    cExecute.sqlParameter_Value("@p24", "NM", Val(mcc_CPS2.Value) & "")
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(mcc_CPS2.Text & ""))
                    cExecute.sqlParameter_Value("@p26", "NV", Trim(CostCPSNameTP2 & ""))
                    cExecute.sqlParameter_Value("@p27", "DO", Val(txt_C2.Text & ""))

                    cExecute.sqlParameter_Value("@p28", "NM", Val(mcc_SSF2.Value) & "")
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(mcc_SSF2.Text & ""))
                    cExecute.sqlParameter_Value("@p30", "NV", Trim(CostSSFNameTP2 & ""))
                    cExecute.sqlParameter_Value("@p31", "DO", Val(txt_SSF2.Text & ""))

                    cExecute.sqlParameter_Value("@p32", "NM", Val(mcc_PF2.Value) & "")
                    cExecute.sqlParameter_Value("@p33", "NV", Trim(mcc_PF2.Text & ""))
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(CostPFNameTP2 & ""))
                    cExecute.sqlParameter_Value("@p35", "DO", Val(txt_PF2.Text & ""))

                    cExecute.sqlParameter_Value("@p36", "NV", UserName)
                    cExecute.sqlParameter_Value("@p37", "D", Now.Date)

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try

            End If

        End If

        If Val(mcc_P3.Value) & "" <> 0 Then


            CostSalaryNameTP3 = ""

            CostOTNameTP3 = ""

            CostCPSNameTP3 = ""

            CostSSFNameTP3 = ""

            CostPFNameTP3 = ""


            FindRowS3 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_S3.Value & ""))
            If FindRowS3.Length <> 0 Then
                CostSalaryNameTP3 = FindRowS3(0).Item("CostCenterNameT")
            End If

            FindRowO3 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_OT3.Value & ""))
            If FindRowO3.Length <> 0 Then
                CostOTNameTP3 = FindRowO3(0).Item("CostCenterNameT")
            End If

            FindRowC3 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_CPS3.Value & ""))
            If FindRowC3.Length <> 0 Then
                CostCPSNameTP3 = FindRowC3(0).Item("CostCenterNameT")
            End If

            FindRowSSF3 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_SSF3.Value & ""))
            If FindRowSSF3.Length <> 0 Then
                CostSSFNameTP3 = FindRowSSF3(0).Item("CostCenterNameT")
            End If

            FindRowPF3 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_PF3.Value & ""))
            If FindRowPF3.Length <> 0 Then
                CostPFNameTP3 = FindRowPF3(0).Item("CostCenterNameT")
            End If
            'ถ้ามีบันทัดนี้ ให้ update
            'ถ้าไม่มีให้ insert


            Try
                dsAlloUp.Clear()
            Catch ex As Exception

            End Try
            sqlStr = "select * from  PRT_Allocate_Cost  where PRT_Allocate_Cost.PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and ProJectID = " & mcc_P3.Value & " Order by Allocate_Cost_ID "

            daAlloUp.GetDataset(dsAlloUp, sqlStr, "AllocateUpdateP3")

            If dsAlloUp.Tables("AllocateUpdateP3").Rows.Count <> 0 Then
                Try
                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()

                    ''UPDATE
                    cmdsqlStr = "Update PRT_Allocate_Cost Set  Salary=?,OT=?,CPS=?,SSF=?,PF=?,ProJectID=?,ProJectCode=?,SalaryPercent=?,OTPercent=?,CPSPercent=?,CostSalaryID=?,CostSalaryCode=?,CostSalaryNameT=?,AlocateSalary=?,CostOTID=?,CostOTCode=?,CostOTNameT=?,AlocateOT=?,CostCPSID=?,CostCPSCode=?,CostCPSNameT=?,AlocateCPS=?,CostSSFID=?,CostSSFCode=?,CostSSFNameT=?,AlocateSSF=?,CostPFID=?,CostPFCode=?,CostPFNameT=?,AlocatePF=?,usersave=?,datesave=? where PRT_Allocate_Cost.PersonID= ? and PRT_Allocate_Cost.PayYear=? and PRT_Allocate_Cost.PayMonth=? and PRT_Allocate_Cost.PayPeriod=? and  ProJectID = ?"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p2", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p3", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p4", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p5", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p6", "NM", Val(mcc_P3.Value) & "")
                    cExecute.sqlParameter_Value("@p7", "NV", Trim(mcc_P3.Text & ""))

                    cExecute.sqlParameter_Value("@p8", "DO", Val(txt_A3.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txt_OT3.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txt_CPS3.Text & ""))

                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_S3.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_S3.Text & ""))
                    cExecute.sqlParameter_Value("@p13", "NV", Trim(CostSalaryNameTP3 & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_S3.Text & ""))

                    cExecute.sqlParameter_Value("@p15", "NM", Val(mcc_OT3.Value) & "")
                    cExecute.sqlParameter_Value("@p16", "NV", Trim(mcc_OT3.Text & ""))
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(CostOTNameTP3 & ""))
                    cExecute.sqlParameter_Value("@p18", "DO", Val(txt_O3.Text & ""))

                    cExecute.sqlParameter_Value("@p19", "NM", Val(mcc_CPS3.Value) & "")
                    cExecute.sqlParameter_Value("@p20", "NV", Trim(mcc_CPS3.Text & ""))
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(CostCPSNameTP3 & ""))
                    cExecute.sqlParameter_Value("@p22", "DO", Val(txt_C3.Text & ""))

                    cExecute.sqlParameter_Value("@p23", "NM", Val(mcc_SSF3.Value) & "")
                    cExecute.sqlParameter_Value("@p24", "NV", Trim(mcc_SSF3.Text & ""))
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(CostSSFNameTP3 & ""))
                    cExecute.sqlParameter_Value("@p26", "DO", Val(txt_SSF3.Text & ""))

                    cExecute.sqlParameter_Value("@p27", "NM", Val(mcc_PF3.Value) & "")
                    cExecute.sqlParameter_Value("@p28", "NV", Trim(mcc_PF3.Text & ""))
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(CostPFNameTP3 & ""))
                    cExecute.sqlParameter_Value("@p30", "DO", Val(txt_PF3.Text & ""))

                    cExecute.sqlParameter_Value("@p31", "NV", UserName)
                    cExecute.sqlParameter_Value("@p32", "D", Now.Date)

                    cExecute.sqlParameter_Value("@p33", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p35", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p36", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p37", "NM", Val(mcc_P3.Value) & "")
                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try

            Else

                Try

                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()


                    'Insert
                    cmdsqlStr = "Insert PRT_Allocate_Cost (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,Salary,OT,CPS,SSF,PF,ProJectID,ProJectCode,SalaryPercent,OTPercent,CPSPercent,CostSalaryID,CostSalaryCode,CostSalaryNameT,AlocateSalary,CostOTID,CostOTCode,CostOTNameT,AlocateOT,CostCPSID,CostCPSCode,CostCPSNameT,AlocateCPS,CostSSFID,CostSSFCode,CostSSFNameT,AlocateSSF,CostPFID,CostPFCode,CostPFNameT,AlocatePF,usersave,datesave) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))

                    cExecute.sqlParameter_Value("@p3", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p5", "NV", "" & Trim(txtPersonCode.Text) & "")
                    cExecute.sqlParameter_Value("@p6", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p7", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p8", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_P3.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_P3.Text & ""))

                    cExecute.sqlParameter_Value("@p13", "DO", Val(txt_A3.Text & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_OT3.Text & ""))
                    cExecute.sqlParameter_Value("@p15", "DO", Val(txt_CPS3.Text & ""))

                    cExecute.sqlParameter_Value("@p16", "NM", Val(mcc_S3.Value) & "")
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(mcc_S3.Text & ""))
                    cExecute.sqlParameter_Value("@p18", "NV", Trim(CostSalaryNameTP3 & ""))
                    cExecute.sqlParameter_Value("@p19", "DO", Val(txt_S3.Text & ""))

                    cExecute.sqlParameter_Value("@p20", "NM", Val(mcc_OT3.Value) & "")
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(mcc_OT3.Text & ""))
                    cExecute.sqlParameter_Value("@p22", "NV", Trim(CostOTNameTP3 & ""))
                    cExecute.sqlParameter_Value("@p23", "DO", Val(txt_O3.Text & ""))

                    cExecute.sqlParameter_Value("@p24", "NM", Val(mcc_CPS3.Value) & "")
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(mcc_CPS3.Text & ""))
                    cExecute.sqlParameter_Value("@p26", "NV", Trim(CostCPSNameTP3 & ""))
                    cExecute.sqlParameter_Value("@p27", "DO", Val(txt_C3.Text & ""))

                    cExecute.sqlParameter_Value("@p28", "NM", Val(mcc_SSF3.Value) & "")
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(mcc_SSF3.Text & ""))
                    cExecute.sqlParameter_Value("@p30", "NV", Trim(CostSSFNameTP3 & ""))
                    cExecute.sqlParameter_Value("@p31", "DO", Val(txt_SSF3.Text & ""))

                    cExecute.sqlParameter_Value("@p32", "NM", Val(mcc_PF3.Value) & "")
                    cExecute.sqlParameter_Value("@p33", "NV", Trim(mcc_PF3.Text & ""))
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(CostPFNameTP3 & ""))
                    cExecute.sqlParameter_Value("@p35", "DO", Val(txt_PF3.Text & ""))

                    cExecute.sqlParameter_Value("@p36", "NV", UserName)
                    cExecute.sqlParameter_Value("@p37", "D", Now.Date)

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try

            End If

        End If

        If Val(mcc_P4.Value) & "" <> 0 Then


            CostSalaryNameTP4 = ""

            CostOTNameTP4 = ""

            CostCPSNameTP4 = ""

            CostSSFNameTP4 = ""

            CostPFNameTP4 = ""


            FindRowS4 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_S4.Value & ""))
            If FindRowS4.Length <> 0 Then
                CostSalaryNameTP4 = FindRowS4(0).Item("CostCenterNameT")
            End If

            FindRowO4 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_OT4.Value & ""))
            If FindRowO4.Length <> 0 Then
                CostOTNameTP4 = FindRowO4(0).Item("CostCenterNameT")
            End If

            FindRowC4 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_CPS4.Value & ""))
            If FindRowC4.Length <> 0 Then
                CostCPSNameTP4 = FindRowC4(0).Item("CostCenterNameT")
            End If

            FindRowSSF4 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_SSF4.Value & ""))
            If FindRowSSF4.Length <> 0 Then
                CostSSFNameTP4 = FindRowSSF4(0).Item("CostCenterNameT")
            End If

            FindRowPF4 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_PF4.Value & ""))
            If FindRowPF4.Length <> 0 Then
                CostPFNameTP4 = FindRowPF4(0).Item("CostCenterNameT")
            End If
            'ถ้ามีบันทัดนี้ ให้ update
            'ถ้าไม่มีให้ insert


            Try
                dsAlloUp.Clear()
            Catch ex As Exception

            End Try
            sqlStr = "select * from  PRT_Allocate_Cost  where PRT_Allocate_Cost.PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and ProJectID = " & mcc_P4.Value & " Order by Allocate_Cost_ID "

            daAlloUp.GetDataset(dsAlloUp, sqlStr, "AllocateUpdateP4")

            If dsAlloUp.Tables("AllocateUpdateP4").Rows.Count <> 0 Then

                Try
                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()

                    ''UPDATE
                    cmdsqlStr = "Update PRT_Allocate_Cost Set  Salary=?,OT=?,CPS=?,SSF=?,PF=?,ProJectID=?,ProJectCode=?,SalaryPercent=?,OTPercent=?,CPSPercent=?,CostSalaryID=?,CostSalaryCode=?,CostSalaryNameT=?,AlocateSalary=?,CostOTID=?,CostOTCode=?,CostOTNameT=?,AlocateOT=?,CostCPSID=?,CostCPSCode=?,CostCPSNameT=?,AlocateCPS=?,CostSSFID=?,CostSSFCode=?,CostSSFNameT=?,AlocateSSF=?,CostPFID=?,CostPFCode=?,CostPFNameT=?,AlocatePF=?,usersave=?,datesave=? where PRT_Allocate_Cost.PersonID= ? and PRT_Allocate_Cost.PayYear=? and PRT_Allocate_Cost.PayMonth=? and PRT_Allocate_Cost.PayPeriod=? and  ProJectID = ?"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p2", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p3", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p4", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p5", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p6", "NM", Val(mcc_P4.Value) & "")
                    cExecute.sqlParameter_Value("@p7", "NV", Trim(mcc_P4.Text & ""))

                    cExecute.sqlParameter_Value("@p8", "DO", Val(txt_A4.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txt_OT4.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txt_CPS4.Text & ""))

                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_S4.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_S4.Text & ""))
                    cExecute.sqlParameter_Value("@p13", "NV", Trim(CostSalaryNameTP4 & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_S4.Text & ""))

                    cExecute.sqlParameter_Value("@p15", "NM", Val(mcc_OT4.Value) & "")
                    cExecute.sqlParameter_Value("@p16", "NV", Trim(mcc_OT4.Text & ""))
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(CostOTNameTP4 & ""))
                    cExecute.sqlParameter_Value("@p18", "DO", Val(txt_O4.Text & ""))

                    cExecute.sqlParameter_Value("@p19", "NM", Val(mcc_CPS4.Value) & "")
                    cExecute.sqlParameter_Value("@p20", "NV", Trim(mcc_CPS4.Text & ""))
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(CostCPSNameTP4 & ""))
                    cExecute.sqlParameter_Value("@p22", "DO", Val(txt_C4.Text & ""))

                    cExecute.sqlParameter_Value("@p23", "NM", Val(mcc_SSF4.Value) & "")
                    cExecute.sqlParameter_Value("@p24", "NV", Trim(mcc_SSF4.Text & ""))
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(CostSSFNameTP4 & ""))
                    cExecute.sqlParameter_Value("@p26", "DO", Val(txt_SSF4.Text & ""))

                    cExecute.sqlParameter_Value("@p27", "NM", Val(mcc_PF4.Value) & "")
                    cExecute.sqlParameter_Value("@p28", "NV", Trim(mcc_PF4.Text & ""))
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(CostPFNameTP4 & ""))
                    cExecute.sqlParameter_Value("@p30", "DO", Val(txt_PF4.Text & ""))

                    cExecute.sqlParameter_Value("@p31", "NV", UserName)
                    cExecute.sqlParameter_Value("@p32", "D", Now.Date)

                    cExecute.sqlParameter_Value("@p33", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p35", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p36", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p37", "NM", Val(mcc_P4.Value) & "")
                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try

            Else

                Try

                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()


                    'Insert
                    cmdsqlStr = "Insert PRT_Allocate_Cost (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,Salary,OT,CPS,SSF,PF,ProJectID,ProJectCode,SalaryPercent,OTPercent,CPSPercent,CostSalaryID,CostSalaryCode,CostSalaryNameT,AlocateSalary,CostOTID,CostOTCode,CostOTNameT,AlocateOT,CostCPSID,CostCPSCode,CostCPSNameT,AlocateCPS,CostSSFID,CostSSFCode,CostSSFNameT,AlocateSSF,CostPFID,CostPFCode,CostPFNameT,AlocatePF,usersave,datesave) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))

                    cExecute.sqlParameter_Value("@p3", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p5", "NV", "" & Trim(txtPersonCode.Text) & "")
                    cExecute.sqlParameter_Value("@p6", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p7", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p8", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_P4.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_P4.Text & ""))

                    cExecute.sqlParameter_Value("@p13", "DO", Val(txt_A4.Text & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_OT4.Text & ""))
                    cExecute.sqlParameter_Value("@p15", "DO", Val(txt_CPS4.Text & ""))

                    cExecute.sqlParameter_Value("@p16", "NM", Val(mcc_S4.Value) & "")
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(mcc_S4.Text & ""))
                    cExecute.sqlParameter_Value("@p18", "NV", Trim(CostSalaryNameTP4 & ""))
                    cExecute.sqlParameter_Value("@p19", "DO", Val(txt_S4.Text & ""))

                    cExecute.sqlParameter_Value("@p20", "NM", Val(mcc_OT4.Value) & "")
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(mcc_OT4.Text & ""))
                    cExecute.sqlParameter_Value("@p22", "NV", Trim(CostOTNameTP4 & ""))
                    cExecute.sqlParameter_Value("@p23", "DO", Val(txt_O4.Text & ""))

                    cExecute.sqlParameter_Value("@p24", "NM", Val(mcc_CPS4.Value) & "")
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(mcc_CPS4.Text & ""))
                    cExecute.sqlParameter_Value("@p26", "NV", Trim(CostCPSNameTP4 & ""))
                    cExecute.sqlParameter_Value("@p27", "DO", Val(txt_C4.Text & ""))

                    cExecute.sqlParameter_Value("@p28", "NM", Val(mcc_SSF4.Value) & "")
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(mcc_SSF4.Text & ""))
                    cExecute.sqlParameter_Value("@p30", "NV", Trim(CostSSFNameTP4 & ""))
                    cExecute.sqlParameter_Value("@p31", "DO", Val(txt_SSF4.Text & ""))

                    cExecute.sqlParameter_Value("@p32", "NM", Val(mcc_PF4.Value) & "")
                    cExecute.sqlParameter_Value("@p33", "NV", Trim(mcc_PF4.Text & ""))
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(CostPFNameTP4 & ""))
                    cExecute.sqlParameter_Value("@p35", "DO", Val(txt_PF4.Text & ""))

                    cExecute.sqlParameter_Value("@p36", "NV", UserName)
                    cExecute.sqlParameter_Value("@p37", "D", Now.Date)

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try

            End If

        End If

        If Val(mcc_P5.Value) & "" <> 0 Then

            CostSalaryNameTP5 = ""

            CostOTNameTP5 = ""

            CostCPSNameTP5 = ""

            CostSSFNameTP5 = ""

            CostPFNameTP5 = ""


            FindRowS5 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_S5.Value & ""))
            If FindRowS5.Length <> 0 Then
                CostSalaryNameTP5 = FindRowS5(0).Item("CostCenterNameT")
            End If

            FindRowO5 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_OT5.Value & ""))
            If FindRowO5.Length <> 0 Then
                CostOTNameTP5 = FindRowO5(0).Item("CostCenterNameT")
            End If

            FindRowC5 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_CPS5.Value & ""))
            If FindRowC5.Length <> 0 Then
                CostCPSNameTP5 = FindRowC5(0).Item("CostCenterNameT")
            End If

            FindRowSSF5 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_SSF5.Value & ""))
            If FindRowSSF5.Length <> 0 Then
                CostSSFNameTP5 = FindRowSSF5(0).Item("CostCenterNameT")
            End If

            FindRowPF5 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_PF5.Value & ""))
            If FindRowPF5.Length <> 0 Then
                CostPFNameTP5 = FindRowPF5(0).Item("CostCenterNameT")
            End If

            Try
                dsAlloUp.Clear()
            Catch ex As Exception

            End Try
            sqlStr = "select * from  PRT_Allocate_Cost  where PRT_Allocate_Cost.PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and ProJectID = " & mcc_P5.Value & " Order by Allocate_Cost_ID "

            daAlloUp.GetDataset(dsAlloUp, sqlStr, "AllocateUpdateP5")

            If dsAlloUp.Tables("AllocateUpdateP5").Rows.Count <> 0 Then

                Try

                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()

                    ''UPDATE
                    cmdsqlStr = "Update PRT_Allocate_Cost Set  Salary=?,OT=?,CPS=?,SSF=?,PF=?,ProJectID=?,ProJectCode=?,SalaryPercent=?,OTPercent=?,CPSPercent=?,CostSalaryID=?,CostSalaryCode=?,CostSalaryNameT=?,AlocateSalary=?,CostOTID=?,CostOTCode=?,CostOTNameT=?,AlocateOT=?,CostCPSID=?,CostCPSCode=?,CostCPSNameT=?,AlocateCPS=?,CostSSFID=?,CostSSFCode=?,CostSSFNameT=?,AlocateSSF=?,CostPFID=?,CostPFCode=?,CostPFNameT=?,AlocatePF=?,usersave=?,datesave=? where PRT_Allocate_Cost.PersonID= ? and PRT_Allocate_Cost.PayYear=? and PRT_Allocate_Cost.PayMonth=? and PRT_Allocate_Cost.PayPeriod=? and  ProJectID = ?"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p2", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p3", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p4", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p5", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p6", "NM", Val(mcc_P5.Value) & "")
                    cExecute.sqlParameter_Value("@p7", "NV", Trim(mcc_P5.Text & ""))

                    cExecute.sqlParameter_Value("@p8", "DO", Val(txt_A5.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txt_OT5.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txt_CPS5.Text & ""))

                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_S5.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_S5.Text & ""))
                    cExecute.sqlParameter_Value("@p13", "NV", Trim(CostSalaryNameTP5 & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_S5.Text & ""))

                    cExecute.sqlParameter_Value("@p15", "NM", Val(mcc_OT5.Value) & "")
                    cExecute.sqlParameter_Value("@p16", "NV", Trim(mcc_OT5.Text & ""))
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(CostOTNameTP5 & ""))
                    cExecute.sqlParameter_Value("@p18", "DO", Val(txt_O5.Text & ""))

                    cExecute.sqlParameter_Value("@p19", "NM", Val(mcc_CPS5.Value) & "")
                    cExecute.sqlParameter_Value("@p20", "NV", Trim(mcc_CPS5.Text & ""))
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(CostCPSNameTP5 & ""))
                    cExecute.sqlParameter_Value("@p22", "DO", Val(txt_C5.Text & ""))

                    cExecute.sqlParameter_Value("@p23", "NM", Val(mcc_SSF5.Value) & "")
                    cExecute.sqlParameter_Value("@p24", "NV", Trim(mcc_SSF5.Text & ""))
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(CostSSFNameTP5 & ""))
                    cExecute.sqlParameter_Value("@p26", "DO", Val(txt_SSF5.Text & ""))

                    cExecute.sqlParameter_Value("@p27", "NM", Val(mcc_PF5.Value) & "")
                    cExecute.sqlParameter_Value("@p28", "NV", Trim(mcc_PF5.Text & ""))
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(CostPFNameTP5 & ""))
                    cExecute.sqlParameter_Value("@p30", "DO", Val(txt_PF5.Text & ""))

                    cExecute.sqlParameter_Value("@p31", "NV", UserName)
                    cExecute.sqlParameter_Value("@p32", "D", Now.Date)

                    cExecute.sqlParameter_Value("@p33", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p35", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p36", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p37", "NM", Val(mcc_P5.Value) & "")
                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try
            Else

                Try

                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()


                    'Insert
                    cmdsqlStr = "Insert PRT_Allocate_Cost (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,Salary,OT,CPS,SSF,PF,ProJectID,ProJectCode,SalaryPercent,OTPercent,CPSPercent,CostSalaryID,CostSalaryCode,CostSalaryNameT,AlocateSalary,CostOTID,CostOTCode,CostOTNameT,AlocateOT,CostCPSID,CostCPSCode,CostCPSNameT,AlocateCPS,CostSSFID,CostSSFCode,CostSSFNameT,AlocateSSF,CostPFID,CostPFCode,CostPFNameT,AlocatePF,usersave,datesave) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))

                    cExecute.sqlParameter_Value("@p3", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p5", "NV", "" & Trim(txtPersonCode.Text) & "")
                    cExecute.sqlParameter_Value("@p6", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p7", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p8", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_P5.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_P5.Text & ""))

                    cExecute.sqlParameter_Value("@p13", "DO", Val(txt_A5.Text & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_OT5.Text & ""))
                    cExecute.sqlParameter_Value("@p15", "DO", Val(txt_CPS5.Text & ""))

                    cExecute.sqlParameter_Value("@p16", "NM", Val(mcc_S5.Value) & "")
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(mcc_S5.Text & ""))
                    cExecute.sqlParameter_Value("@p18", "NV", Trim(CostSalaryNameTP5 & ""))
                    cExecute.sqlParameter_Value("@p19", "DO", Val(txt_S5.Text & ""))

                    cExecute.sqlParameter_Value("@p20", "NM", Val(mcc_OT5.Value) & "")
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(mcc_OT5.Text & ""))
                    cExecute.sqlParameter_Value("@p22", "NV", Trim(CostOTNameTP5 & ""))
                    cExecute.sqlParameter_Value("@p23", "DO", Val(txt_O5.Text & ""))

                    cExecute.sqlParameter_Value("@p24", "NM", Val(mcc_CPS5.Value) & "")
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(mcc_CPS5.Text & ""))
                    cExecute.sqlParameter_Value("@p26", "NV", Trim(CostCPSNameTP5 & ""))
                    cExecute.sqlParameter_Value("@p27", "DO", Val(txt_C5.Text & ""))

                    cExecute.sqlParameter_Value("@p28", "NM", Val(mcc_SSF5.Value) & "")
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(mcc_SSF5.Text & ""))
                    cExecute.sqlParameter_Value("@p30", "NV", Trim(CostSSFNameTP5 & ""))
                    cExecute.sqlParameter_Value("@p31", "DO", Val(txt_SSF5.Text & ""))

                    cExecute.sqlParameter_Value("@p32", "NM", Val(mcc_PF5.Value) & "")
                    cExecute.sqlParameter_Value("@p33", "NV", Trim(mcc_PF5.Text & ""))
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(CostPFNameTP5 & ""))
                    cExecute.sqlParameter_Value("@p35", "DO", Val(txt_PF5.Text & ""))


                    cExecute.sqlParameter_Value("@p36", "NV", UserName)
                    cExecute.sqlParameter_Value("@p37", "D", Now.Date)

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try

            End If

        End If

        If Val(mcc_P6.Value) & "" <> 0 Then

            CostSalaryNameTP6 = ""

            CostOTNameTP6 = ""

            CostCPSNameTP6 = ""

            CostSSFNameTP6 = ""

            CostPFNameTP6 = ""


            FindRowS6 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_S6.Value & ""))
            If FindRowS6.Length <> 0 Then
                CostSalaryNameTP6 = FindRowS6(0).Item("CostCenterNameT")
            End If

            FindRowO6 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_OT6.Value & ""))
            If FindRowO6.Length <> 0 Then
                CostOTNameTP6 = FindRowO6(0).Item("CostCenterNameT")
            End If

            FindRowC6 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_CPS6.Value & ""))
            If FindRowC6.Length <> 0 Then
                CostCPSNameTP6 = FindRowC6(0).Item("CostCenterNameT")
            End If

            FindRowSSF6 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_SSF6.Value & ""))
            If FindRowSSF6.Length <> 0 Then
                CostSSFNameTP6 = FindRowSSF6(0).Item("CostCenterNameT")
            End If

            FindRowPF6 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_PF6.Value & ""))
            If FindRowPF6.Length <> 0 Then
                CostPFNameTP6 = FindRowPF6(0).Item("CostCenterNameT")
            End If
            'ถ้ามีบันทัดนี้ ให้ update
            'ถ้าไม่มีให้ insert


            Try
                dsAlloUp.Clear()
            Catch ex As Exception

            End Try
            sqlStr = "select * from  PRT_Allocate_Cost  where PRT_Allocate_Cost.PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and ProJectID = " & mcc_P6.Value & " Order by Allocate_Cost_ID "

            daAlloUp.GetDataset(dsAlloUp, sqlStr, "AllocateUpdateP6")

            If dsAlloUp.Tables("AllocateUpdateP6").Rows.Count <> 0 Then

                Try

                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()

                    ''UPDATE
                    cmdsqlStr = "Update PRT_Allocate_Cost Set  Salary=?,OT=?,CPS=?,SSF=?,PF=?,ProJectID=?,ProJectCode=?,SalaryPercent=?,OTPercent=?,CPSPercent=?,CostSalaryID=?,CostSalaryCode=?,CostSalaryNameT=?,AlocateSalary=?,CostOTID=?,CostOTCode=?,CostOTNameT=?,AlocateOT=?,CostCPSID=?,CostCPSCode=?,CostCPSNameT=?,AlocateCPS=?,CostSSFID=?,CostSSFCode=?,CostSSFNameT=?,AlocateSSF=?,CostPFID=?,CostPFCode=?,CostPFNameT=?,AlocatePF=?,usersave=?,datesave=? where PRT_Allocate_Cost.PersonID= ? and PRT_Allocate_Cost.PayYear=? and PRT_Allocate_Cost.PayMonth=? and PRT_Allocate_Cost.PayPeriod=? and  ProJectID = ?"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p2", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p3", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p4", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p5", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p6", "NM", Val(mcc_P6.Value) & "")
                    cExecute.sqlParameter_Value("@p7", "NV", Trim(mcc_P6.Text & ""))

                    cExecute.sqlParameter_Value("@p8", "DO", Val(txt_A6.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txt_OT6.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txt_CPS6.Text & ""))

                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_S6.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_S6.Text & ""))
                    cExecute.sqlParameter_Value("@p13", "NV", Trim(CostSalaryNameTP6 & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_S6.Text & ""))

                    cExecute.sqlParameter_Value("@p15", "NM", Val(mcc_OT6.Value) & "")
                    cExecute.sqlParameter_Value("@p16", "NV", Trim(mcc_OT6.Text & ""))
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(CostOTNameTP6 & ""))
                    cExecute.sqlParameter_Value("@p18", "DO", Val(txt_O6.Text & ""))

                    cExecute.sqlParameter_Value("@p19", "NM", Val(mcc_CPS6.Value) & "")
                    cExecute.sqlParameter_Value("@p20", "NV", Trim(mcc_CPS6.Text & ""))
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(CostCPSNameTP6 & ""))
                    cExecute.sqlParameter_Value("@p22", "DO", Val(txt_C6.Text & ""))

                    cExecute.sqlParameter_Value("@p23", "NM", Val(mcc_SSF6.Value) & "")
                    cExecute.sqlParameter_Value("@p24", "NV", Trim(mcc_SSF6.Text & ""))
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(CostSSFNameTP6 & ""))
                    cExecute.sqlParameter_Value("@p26", "DO", Val(txt_SSF6.Text & ""))

                    cExecute.sqlParameter_Value("@p27", "NM", Val(mcc_PF6.Value) & "")
                    cExecute.sqlParameter_Value("@p28", "NV", Trim(mcc_PF6.Text & ""))
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(CostPFNameTP6 & ""))
                    cExecute.sqlParameter_Value("@p30", "DO", Val(txt_PF6.Text & ""))

                    cExecute.sqlParameter_Value("@p31", "NV", UserName)
                    cExecute.sqlParameter_Value("@p32", "D", Now.Date)

                    cExecute.sqlParameter_Value("@p33", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p35", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p36", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p37", "NM", Val(mcc_P6.Value) & "")
                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try
            Else

                Try

                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()


                    'Insert
                    cmdsqlStr = "Insert PRT_Allocate_Cost (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,Salary,OT,CPS,SSF,PF,ProJectID,ProJectCode,SalaryPercent,OTPercent,CPSPercent,CostSalaryID,CostSalaryCode,CostSalaryNameT,AlocateSalary,CostOTID,CostOTCode,CostOTNameT,AlocateOT,CostCPSID,CostCPSCode,CostCPSNameT,AlocateCPS,CostSSFID,CostSSFCode,CostSSFNameT,AlocateSSF,CostPFID,CostPFCode,CostPFNameT,AlocatePF,usersave,datesave) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))

                    cExecute.sqlParameter_Value("@p3", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p5", "NV", "" & Trim(txtPersonCode.Text) & "")
                    cExecute.sqlParameter_Value("@p6", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p7", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p8", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_P6.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_P6.Text & ""))

                    cExecute.sqlParameter_Value("@p13", "DO", Val(txt_A6.Text & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_OT6.Text & ""))
                    cExecute.sqlParameter_Value("@p15", "DO", Val(txt_CPS6.Text & ""))

                    cExecute.sqlParameter_Value("@p16", "NM", Val(mcc_S6.Value) & "")
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(mcc_S6.Text & ""))
                    cExecute.sqlParameter_Value("@p18", "NV", Trim(CostSalaryNameTP6 & ""))
                    cExecute.sqlParameter_Value("@p19", "DO", Val(txt_S6.Text & ""))

                    cExecute.sqlParameter_Value("@p20", "NM", Val(mcc_OT6.Value) & "")
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(mcc_OT6.Text & ""))
                    cExecute.sqlParameter_Value("@p22", "NV", Trim(CostOTNameTP6 & ""))
                    cExecute.sqlParameter_Value("@p23", "DO", Val(txt_O6.Text & ""))

                    cExecute.sqlParameter_Value("@p24", "NM", Val(mcc_CPS6.Value) & "")
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(mcc_CPS6.Text & ""))
                    cExecute.sqlParameter_Value("@p26", "NV", Trim(CostCPSNameTP6 & ""))
                    cExecute.sqlParameter_Value("@p27", "DO", Val(txt_C6.Text & ""))

                    cExecute.sqlParameter_Value("@p28", "NM", Val(mcc_SSF6.Value) & "")
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(mcc_SSF6.Text & ""))
                    cExecute.sqlParameter_Value("@p30", "NV", Trim(CostSSFNameTP6 & ""))
                    cExecute.sqlParameter_Value("@p31", "DO", Val(txt_SSF6.Text & ""))

                    cExecute.sqlParameter_Value("@p32", "NM", Val(mcc_PF6.Value) & "")
                    cExecute.sqlParameter_Value("@p33", "NV", Trim(mcc_PF6.Text & ""))
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(CostPFNameTP6 & ""))
                    cExecute.sqlParameter_Value("@p35", "DO", Val(txt_PF6.Text & ""))


                    cExecute.sqlParameter_Value("@p36", "NV", UserName)
                    cExecute.sqlParameter_Value("@p37", "D", Now.Date)

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try
            End If

        End If

        If Val(mcc_P7.Value) & "" <> 0 Then

            CostSalaryNameTP7 = ""

            CostOTNameTP7 = ""

            CostCPSNameTP7 = ""

            CostSSFNameTP7 = ""

            CostPFNameTP7 = ""


            FindRowS7 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_S7.Value & ""))
            If FindRowS7.Length <> 0 Then
                CostSalaryNameTP7 = FindRowS7(0).Item("CostCenterNameT")
            End If

            FindRowO7 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_OT7.Value & ""))
            If FindRowO7.Length <> 0 Then
                CostOTNameTP7 = FindRowO7(0).Item("CostCenterNameT")
            End If

            FindRowC7 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_CPS7.Value & ""))
            If FindRowC7.Length <> 0 Then
                CostCPSNameTP7 = FindRowC7(0).Item("CostCenterNameT")
            End If

            FindRowSSF7 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_SSF7.Value & ""))
            If FindRowSSF7.Length <> 0 Then
                CostSSFNameTP7 = FindRowSSF7(0).Item("CostCenterNameT")
            End If

            FindRowPF7 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_PF7.Value & ""))
            If FindRowPF7.Length <> 0 Then
                CostPFNameTP7 = FindRowPF7(0).Item("CostCenterNameT")
            End If
            'ถ้ามีบันทัดนี้ ให้ update
            'ถ้าไม่มีให้ insert


            Try
                dsAlloUp.Clear()
            Catch ex As Exception

            End Try
            sqlStr = "select * from  PRT_Allocate_Cost  where PRT_Allocate_Cost.PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and ProJectID = " & mcc_P7.Value & " Order by Allocate_Cost_ID "

            daAlloUp.GetDataset(dsAlloUp, sqlStr, "AllocateUpdateP7")

            If dsAlloUp.Tables("AllocateUpdateP7").Rows.Count <> 0 Then

                Try
                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()

                    ''UPDATE
                    cmdsqlStr = "Update PRT_Allocate_Cost Set  Salary=?,OT=?,CPS=?,SSF=?,PF=?,ProJectID=?,ProJectCode=?,SalaryPercent=?,OTPercent=?,CPSPercent=?,CostSalaryID=?,CostSalaryCode=?,CostSalaryNameT=?,AlocateSalary=?,CostOTID=?,CostOTCode=?,CostOTNameT=?,AlocateOT=?,CostCPSID=?,CostCPSCode=?,CostCPSNameT=?,AlocateCPS=?,CostSSFID=?,CostSSFCode=?,CostSSFNameT=?,AlocateSSF=?,CostPFID=?,CostPFCode=?,CostPFNameT=?,AlocatePF=?,usersave=?,datesave=? where PRT_Allocate_Cost.PersonID= ? and PRT_Allocate_Cost.PayYear=? and PRT_Allocate_Cost.PayMonth=? and PRT_Allocate_Cost.PayPeriod=? and  ProJectID = ?"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p2", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p3", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p4", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p5", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p6", "NM", Val(mcc_P7.Value) & "")
                    cExecute.sqlParameter_Value("@p7", "NV", Trim(mcc_P7.Text & ""))

                    cExecute.sqlParameter_Value("@p8", "DO", Val(txt_A7.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txt_OT7.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txt_CPS7.Text & ""))

                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_S7.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_S7.Text & ""))
                    cExecute.sqlParameter_Value("@p13", "NV", Trim(CostSalaryNameTP7 & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_S7.Text & ""))

                    cExecute.sqlParameter_Value("@p15", "NM", Val(mcc_OT7.Value) & "")
                    cExecute.sqlParameter_Value("@p16", "NV", Trim(mcc_OT7.Text & ""))
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(CostOTNameTP7 & ""))
                    cExecute.sqlParameter_Value("@p18", "DO", Val(txt_O7.Text & ""))

                    cExecute.sqlParameter_Value("@p19", "NM", Val(mcc_CPS7.Value) & "")
                    cExecute.sqlParameter_Value("@p20", "NV", Trim(mcc_CPS7.Text & ""))
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(CostCPSNameTP7 & ""))
                    cExecute.sqlParameter_Value("@p22", "DO", Val(txt_C7.Text & ""))

                    cExecute.sqlParameter_Value("@p23", "NM", Val(mcc_SSF7.Value) & "")
                    cExecute.sqlParameter_Value("@p24", "NV", Trim(mcc_SSF7.Text & ""))
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(CostSSFNameTP7 & ""))
                    cExecute.sqlParameter_Value("@p26", "DO", Val(txt_SSF7.Text & ""))

                    cExecute.sqlParameter_Value("@p27", "NM", Val(mcc_PF7.Value) & "")
                    cExecute.sqlParameter_Value("@p28", "NV", Trim(mcc_PF7.Text & ""))
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(CostPFNameTP7 & ""))
                    cExecute.sqlParameter_Value("@p30", "DO", Val(txt_PF7.Text & ""))

                    cExecute.sqlParameter_Value("@p31", "NV", UserName)
                    cExecute.sqlParameter_Value("@p32", "D", Now.Date)

                    cExecute.sqlParameter_Value("@p33", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p35", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p36", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p37", "NM", Val(mcc_P7.Value) & "")
                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try
            Else

                Try

                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()


                    'Insert
                    cmdsqlStr = "Insert PRT_Allocate_Cost (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,Salary,OT,CPS,SSF,PF,ProJectID,ProJectCode,SalaryPercent,OTPercent,CPSPercent,CostSalaryID,CostSalaryCode,CostSalaryNameT,AlocateSalary,CostOTID,CostOTCode,CostOTNameT,AlocateOT,CostCPSID,CostCPSCode,CostCPSNameT,AlocateCPS,CostSSFID,CostSSFCode,CostSSFNameT,AlocateSSF,CostPFID,CostPFCode,CostPFNameT,AlocatePF,usersave,datesave) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))

                    cExecute.sqlParameter_Value("@p3", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p5", "NV", "" & Trim(txtPersonCode.Text) & "")
                    cExecute.sqlParameter_Value("@p6", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p7", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p8", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_P7.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_P7.Text & ""))

                    cExecute.sqlParameter_Value("@p13", "DO", Val(txt_A7.Text & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_OT7.Text & ""))
                    cExecute.sqlParameter_Value("@p15", "DO", Val(txt_CPS7.Text & ""))

                    cExecute.sqlParameter_Value("@p16", "NM", Val(mcc_S7.Value) & "")
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(mcc_S7.Text & ""))
                    cExecute.sqlParameter_Value("@p18", "NV", Trim(CostSalaryNameTP7 & ""))
                    cExecute.sqlParameter_Value("@p19", "DO", Val(txt_S7.Text & ""))

                    cExecute.sqlParameter_Value("@p20", "NM", Val(mcc_OT7.Value) & "")
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(mcc_OT7.Text & ""))
                    cExecute.sqlParameter_Value("@p22", "NV", Trim(CostOTNameTP7 & ""))
                    cExecute.sqlParameter_Value("@p23", "DO", Val(txt_O7.Text & ""))

                    cExecute.sqlParameter_Value("@p24", "NM", Val(mcc_CPS7.Value) & "")
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(mcc_CPS7.Text & ""))
                    cExecute.sqlParameter_Value("@p26", "NV", Trim(CostCPSNameTP7 & ""))
                    cExecute.sqlParameter_Value("@p27", "DO", Val(txt_C7.Text & ""))

                    cExecute.sqlParameter_Value("@p28", "NM", Val(mcc_SSF7.Value) & "")
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(mcc_SSF7.Text & ""))
                    cExecute.sqlParameter_Value("@p30", "NV", Trim(CostSSFNameTP7 & ""))
                    cExecute.sqlParameter_Value("@p31", "DO", Val(txt_SSF7.Text & ""))

                    cExecute.sqlParameter_Value("@p32", "NM", Val(mcc_PF7.Value) & "")
                    cExecute.sqlParameter_Value("@p33", "NV", Trim(mcc_PF7.Text & ""))
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(CostPFNameTP7 & ""))
                    cExecute.sqlParameter_Value("@p35", "DO", Val(txt_PF7.Text & ""))


                    cExecute.sqlParameter_Value("@p36", "NV", UserName)
                    cExecute.sqlParameter_Value("@p37", "D", Now.Date)

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try
            End If

        End If

        If Val(mcc_P8.Value) & "" <> 0 Then

            CostSalaryNameTP8 = ""

            CostOTNameTP8 = ""

            CostCPSNameTP8 = ""

            CostSSFNameTP8 = ""

            CostPFNameTP8 = ""


            FindRowS8 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_S8.Value & ""))
            If FindRowS8.Length <> 0 Then
                CostSalaryNameTP8 = FindRowS8(0).Item("CostCenterNameT")
            End If

            FindRowO8 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_OT8.Value & ""))
            If FindRowO8.Length <> 0 Then
                CostOTNameTP8 = FindRowO8(0).Item("CostCenterNameT")
            End If

            FindRowC8 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_CPS8.Value & ""))
            If FindRowC8.Length <> 0 Then
                CostCPSNameTP8 = FindRowC8(0).Item("CostCenterNameT")
            End If

            FindRowSSF8 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_SSF8.Value & ""))
            If FindRowSSF8.Length <> 0 Then
                CostSSFNameTP8 = FindRowSSF8(0).Item("CostCenterNameT")
            End If

            FindRowPF8 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_PF8.Value & ""))
            If FindRowPF8.Length <> 0 Then
                CostPFNameTP8 = FindRowPF8(0).Item("CostCenterNameT")
            End If
            'ถ้ามีบันทัดนี้ ให้ update
            'ถ้าไม่มีให้ insert


            Try
                dsAlloUp.Clear()
            Catch ex As Exception

            End Try
            sqlStr = "select * from  PRT_Allocate_Cost  where PRT_Allocate_Cost.PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and ProJectID = " & mcc_P8.Value & " Order by Allocate_Cost_ID "

            daAlloUp.GetDataset(dsAlloUp, sqlStr, "AllocateUpdateP8")

            If dsAlloUp.Tables("AllocateUpdateP8").Rows.Count <> 0 Then

                Try
                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()

                    ''UPDATE
                    cmdsqlStr = "Update PRT_Allocate_Cost Set  Salary=?,OT=?,CPS=?,SSF=?,PF=?,ProJectID=?,ProJectCode=?,SalaryPercent=?,OTPercent=?,CPSPercent=?,CostSalaryID=?,CostSalaryCode=?,CostSalaryNameT=?,AlocateSalary=?,CostOTID=?,CostOTCode=?,CostOTNameT=?,AlocateOT=?,CostCPSID=?,CostCPSCode=?,CostCPSNameT=?,AlocateCPS=?,CostSSFID=?,CostSSFCode=?,CostSSFNameT=?,AlocateSSF=?,CostPFID=?,CostPFCode=?,CostPFNameT=?,AlocatePF=?,usersave=?,datesave=? where PRT_Allocate_Cost.PersonID= ? and PRT_Allocate_Cost.PayYear=? and PRT_Allocate_Cost.PayMonth=? and PRT_Allocate_Cost.PayPeriod=? and  ProJectID = ?"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p2", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p3", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p4", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p5", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p6", "NM", Val(mcc_P8.Value) & "")
                    cExecute.sqlParameter_Value("@p7", "NV", Trim(mcc_P8.Text & ""))

                    cExecute.sqlParameter_Value("@p8", "DO", Val(txt_A8.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txt_OT8.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txt_CPS8.Text & ""))

                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_S8.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_S8.Text & ""))
                    cExecute.sqlParameter_Value("@p13", "NV", Trim(CostSalaryNameTP8 & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_S8.Text & ""))

                    cExecute.sqlParameter_Value("@p15", "NM", Val(mcc_OT8.Value) & "")
                    cExecute.sqlParameter_Value("@p16", "NV", Trim(mcc_OT8.Text & ""))
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(CostOTNameTP8 & ""))
                    cExecute.sqlParameter_Value("@p18", "DO", Val(txt_O8.Text & ""))

                    cExecute.sqlParameter_Value("@p19", "NM", Val(mcc_CPS8.Value) & "")
                    cExecute.sqlParameter_Value("@p20", "NV", Trim(mcc_CPS8.Text & ""))
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(CostCPSNameTP8 & ""))
                    cExecute.sqlParameter_Value("@p22", "DO", Val(txt_C8.Text & ""))

                    cExecute.sqlParameter_Value("@p23", "NM", Val(mcc_SSF8.Value) & "")
                    cExecute.sqlParameter_Value("@p24", "NV", Trim(mcc_SSF8.Text & ""))
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(CostSSFNameTP8 & ""))
                    cExecute.sqlParameter_Value("@p26", "DO", Val(txt_SSF8.Text & ""))

                    cExecute.sqlParameter_Value("@p27", "NM", Val(mcc_PF8.Value) & "")
                    cExecute.sqlParameter_Value("@p28", "NV", Trim(mcc_PF8.Text & ""))
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(CostPFNameTP8 & ""))
                    cExecute.sqlParameter_Value("@p30", "DO", Val(txt_PF8.Text & ""))

                    cExecute.sqlParameter_Value("@p31", "NV", UserName)
                    cExecute.sqlParameter_Value("@p32", "D", Now.Date)

                    cExecute.sqlParameter_Value("@p33", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p35", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p36", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p37", "NM", Val(mcc_P8.Value) & "")
                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try
            Else

                Try

                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()


                    'Insert
                    cmdsqlStr = "Insert PRT_Allocate_Cost (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,Salary,OT,CPS,SSF,PF,ProJectID,ProJectCode,SalaryPercent,OTPercent,CPSPercent,CostSalaryID,CostSalaryCode,CostSalaryNameT,AlocateSalary,CostOTID,CostOTCode,CostOTNameT,AlocateOT,CostCPSID,CostCPSCode,CostCPSNameT,AlocateCPS,CostSSFID,CostSSFCode,CostSSFNameT,AlocateSSF,CostPFID,CostPFCode,CostPFNameT,AlocatePF,usersave,datesave) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))

                    cExecute.sqlParameter_Value("@p3", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p5", "NV", "" & Trim(txtPersonCode.Text) & "")
                    cExecute.sqlParameter_Value("@p6", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p7", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p8", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_P8.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_P8.Text & ""))

                    cExecute.sqlParameter_Value("@p13", "DO", Val(txt_A8.Text & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_OT8.Text & ""))
                    cExecute.sqlParameter_Value("@p15", "DO", Val(txt_CPS8.Text & ""))

                    cExecute.sqlParameter_Value("@p16", "NM", Val(mcc_S8.Value) & "")
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(mcc_S8.Text & ""))
                    cExecute.sqlParameter_Value("@p18", "NV", Trim(CostSalaryNameTP8 & ""))
                    cExecute.sqlParameter_Value("@p19", "DO", Val(txt_S8.Text & ""))

                    cExecute.sqlParameter_Value("@p20", "NM", Val(mcc_OT8.Value) & "")
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(mcc_OT8.Text & ""))
                    cExecute.sqlParameter_Value("@p22", "NV", Trim(CostOTNameTP8 & ""))
                    cExecute.sqlParameter_Value("@p23", "DO", Val(txt_O8.Text & ""))

                    cExecute.sqlParameter_Value("@p24", "NM", Val(mcc_CPS8.Value) & "")
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(mcc_CPS8.Text & ""))
                    cExecute.sqlParameter_Value("@p26", "NV", Trim(CostCPSNameTP8 & ""))
                    cExecute.sqlParameter_Value("@p27", "DO", Val(txt_C8.Text & ""))

                    cExecute.sqlParameter_Value("@p28", "NM", Val(mcc_SSF8.Value) & "")
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(mcc_SSF8.Text & ""))
                    cExecute.sqlParameter_Value("@p30", "NV", Trim(CostSSFNameTP8 & ""))
                    cExecute.sqlParameter_Value("@p31", "DO", Val(txt_SSF8.Text & ""))

                    cExecute.sqlParameter_Value("@p32", "NM", Val(mcc_PF8.Value) & "")
                    cExecute.sqlParameter_Value("@p33", "NV", Trim(mcc_PF8.Text & ""))
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(CostPFNameTP8 & ""))
                    cExecute.sqlParameter_Value("@p35", "DO", Val(txt_PF8.Text & ""))


                    cExecute.sqlParameter_Value("@p36", "NV", UserName)
                    cExecute.sqlParameter_Value("@p37", "D", Now.Date)

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try
            End If

        End If

        If Val(mcc_P9.Value) & "" <> 0 Then

            CostSalaryNameTP9 = ""

            CostOTNameTP9 = ""

            CostCPSNameTP9 = ""

            CostSSFNameTP9 = ""

            CostPFNameTP9 = ""


            FindRowS9 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_S9.Value & ""))
            If FindRowS9.Length <> 0 Then
                CostSalaryNameTP9 = FindRowS9(0).Item("CostCenterNameT")
            End If

            FindRowO9 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_OT9.Value & ""))
            If FindRowO9.Length <> 0 Then
                CostOTNameTP9 = FindRowO9(0).Item("CostCenterNameT")
            End If

            FindRowC9 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_CPS9.Value & ""))
            If FindRowC9.Length <> 0 Then
                CostCPSNameTP9 = FindRowC9(0).Item("CostCenterNameT")
            End If

            FindRowSSF9 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_SSF9.Value & ""))
            If FindRowSSF9.Length <> 0 Then
                CostSSFNameTP9 = FindRowSSF9(0).Item("CostCenterNameT")
            End If

            FindRowPF9 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_PF9.Value & ""))
            If FindRowPF9.Length <> 0 Then
                CostPFNameTP9 = FindRowPF9(0).Item("CostCenterNameT")
            End If
            'ถ้ามีบันทัดนี้ ให้ update
            'ถ้าไม่มีให้ insert


            Try
                dsAlloUp.Clear()
            Catch ex As Exception

            End Try
            sqlStr = "select * from  PRT_Allocate_Cost  where PRT_Allocate_Cost.PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and ProJectID = " & mcc_P9.Value & " Order by Allocate_Cost_ID "

            daAlloUp.GetDataset(dsAlloUp, sqlStr, "AllocateUpdateP9")

            If dsAlloUp.Tables("AllocateUpdateP9").Rows.Count <> 0 Then

                Try
                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()

                    ''UPDATE
                    cmdsqlStr = "Update PRT_Allocate_Cost Set  Salary=?,OT=?,CPS=?,SSF=?,PF=?,ProJectID=?,ProJectCode=?,SalaryPercent=?,OTPercent=?,CPSPercent=?,CostSalaryID=?,CostSalaryCode=?,CostSalaryNameT=?,AlocateSalary=?,CostOTID=?,CostOTCode=?,CostOTNameT=?,AlocateOT=?,CostCPSID=?,CostCPSCode=?,CostCPSNameT=?,AlocateCPS=?,CostSSFID=?,CostSSFCode=?,CostSSFNameT=?,AlocateSSF=?,CostPFID=?,CostPFCode=?,CostPFNameT=?,AlocatePF=?,usersave=?,datesave=? where PRT_Allocate_Cost.PersonID= ? and PRT_Allocate_Cost.PayYear=? and PRT_Allocate_Cost.PayMonth=? and PRT_Allocate_Cost.PayPeriod=? and  ProJectID = ?"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p2", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p3", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p4", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p5", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p6", "NM", Val(mcc_P9.Value) & "")
                    cExecute.sqlParameter_Value("@p7", "NV", Trim(mcc_P9.Text & ""))

                    cExecute.sqlParameter_Value("@p8", "DO", Val(txt_A9.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txt_OT9.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txt_CPS9.Text & ""))

                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_S9.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_S9.Text & ""))
                    cExecute.sqlParameter_Value("@p13", "NV", Trim(CostSalaryNameTP9 & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_S9.Text & ""))

                    cExecute.sqlParameter_Value("@p15", "NM", Val(mcc_OT9.Value) & "")
                    cExecute.sqlParameter_Value("@p16", "NV", Trim(mcc_OT9.Text & ""))
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(CostOTNameTP9 & ""))
                    cExecute.sqlParameter_Value("@p18", "DO", Val(txt_O9.Text & ""))

                    cExecute.sqlParameter_Value("@p19", "NM", Val(mcc_CPS9.Value) & "")
                    cExecute.sqlParameter_Value("@p20", "NV", Trim(mcc_CPS9.Text & ""))
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(CostCPSNameTP9 & ""))
                    cExecute.sqlParameter_Value("@p22", "DO", Val(txt_C9.Text & ""))

                    cExecute.sqlParameter_Value("@p23", "NM", Val(mcc_SSF9.Value) & "")
                    cExecute.sqlParameter_Value("@p24", "NV", Trim(mcc_SSF9.Text & ""))
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(CostSSFNameTP9 & ""))
                    cExecute.sqlParameter_Value("@p26", "DO", Val(txt_SSF9.Text & ""))

                    cExecute.sqlParameter_Value("@p27", "NM", Val(mcc_PF9.Value) & "")
                    cExecute.sqlParameter_Value("@p28", "NV", Trim(mcc_PF9.Text & ""))
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(CostPFNameTP9 & ""))
                    cExecute.sqlParameter_Value("@p30", "DO", Val(txt_PF9.Text & ""))

                    cExecute.sqlParameter_Value("@p31", "NV", UserName)
                    cExecute.sqlParameter_Value("@p32", "D", Now.Date)

                    cExecute.sqlParameter_Value("@p33", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p35", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p36", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p37", "NM", Val(mcc_P9.Value) & "")
                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try
            Else

                Try

                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()


                    'Insert
                    cmdsqlStr = "Insert PRT_Allocate_Cost (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,Salary,OT,CPS,SSF,PF,ProJectID,ProJectCode,SalaryPercent,OTPercent,CPSPercent,CostSalaryID,CostSalaryCode,CostSalaryNameT,AlocateSalary,CostOTID,CostOTCode,CostOTNameT,AlocateOT,CostCPSID,CostCPSCode,CostCPSNameT,AlocateCPS,CostSSFID,CostSSFCode,CostSSFNameT,AlocateSSF,CostPFID,CostPFCode,CostPFNameT,AlocatePF,usersave,datesave) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))

                    cExecute.sqlParameter_Value("@p3", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p5", "NV", "" & Trim(txtPersonCode.Text) & "")
                    cExecute.sqlParameter_Value("@p6", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p7", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p8", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_P9.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_P9.Text & ""))

                    cExecute.sqlParameter_Value("@p13", "DO", Val(txt_A9.Text & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_OT9.Text & ""))
                    cExecute.sqlParameter_Value("@p15", "DO", Val(txt_CPS9.Text & ""))

                    cExecute.sqlParameter_Value("@p16", "NM", Val(mcc_S9.Value) & "")
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(mcc_S9.Text & ""))
                    cExecute.sqlParameter_Value("@p18", "NV", Trim(CostSalaryNameTP9 & ""))
                    cExecute.sqlParameter_Value("@p19", "DO", Val(txt_S9.Text & ""))

                    cExecute.sqlParameter_Value("@p20", "NM", Val(mcc_OT9.Value) & "")
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(mcc_OT9.Text & ""))
                    cExecute.sqlParameter_Value("@p22", "NV", Trim(CostOTNameTP9 & ""))
                    cExecute.sqlParameter_Value("@p23", "DO", Val(txt_O9.Text & ""))

                    cExecute.sqlParameter_Value("@p24", "NM", Val(mcc_CPS9.Value) & "")
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(mcc_CPS9.Text & ""))
                    cExecute.sqlParameter_Value("@p26", "NV", Trim(CostCPSNameTP9 & ""))
                    cExecute.sqlParameter_Value("@p27", "DO", Val(txt_C9.Text & ""))

                    cExecute.sqlParameter_Value("@p28", "NM", Val(mcc_SSF9.Value) & "")
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(mcc_SSF9.Text & ""))
                    cExecute.sqlParameter_Value("@p30", "NV", Trim(CostSSFNameTP9 & ""))
                    cExecute.sqlParameter_Value("@p31", "DO", Val(txt_SSF9.Text & ""))

                    cExecute.sqlParameter_Value("@p32", "NM", Val(mcc_PF9.Value) & "")
                    cExecute.sqlParameter_Value("@p33", "NV", Trim(mcc_PF9.Text & ""))
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(CostPFNameTP9 & ""))
                    cExecute.sqlParameter_Value("@p35", "DO", Val(txt_PF9.Text & ""))


                    cExecute.sqlParameter_Value("@p36", "NV", UserName)
                    cExecute.sqlParameter_Value("@p37", "D", Now.Date)

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try
            End If

        End If

        If Val(mcc_P10.Value) & "" <> 0 Then

            CostSalaryNameTP10 = ""

            CostOTNameTP10 = ""

            CostCPSNameTP10 = ""

            CostSSFNameTP10 = ""

            CostPFNameTP10 = ""


            FindRowS10 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_S10.Value & ""))
            If FindRowS10.Length <> 0 Then
                CostSalaryNameTP10 = FindRowS10(0).Item("CostCenterNameT")
            End If

            FindRowO10 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_OT10.Value & ""))
            If FindRowO10.Length <> 0 Then
                CostOTNameTP10 = FindRowO10(0).Item("CostCenterNameT")
            End If

            FindRowC10 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_CPS10.Value & ""))
            If FindRowC10.Length <> 0 Then
                CostCPSNameTP10 = FindRowC10(0).Item("CostCenterNameT")
            End If

            FindRowSSF10 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_SSF10.Value & ""))
            If FindRowSSF10.Length <> 0 Then
                CostSSFNameTP10 = FindRowSSF10(0).Item("CostCenterNameT")
            End If

            FindRowPF10 = dsCost.Tables("CostCenterCode").Select("CostCenterID=" & Val(mcc_PF10.Value & ""))
            If FindRowPF10.Length <> 0 Then
                CostPFNameTP10 = FindRowPF10(0).Item("CostCenterNameT")
            End If
            'ถ้ามีบันทัดนี้ ให้ update
            'ถ้าไม่มีให้ insert


            Try
                dsAlloUp.Clear()
            Catch ex As Exception

            End Try
            sqlStr = "select * from  PRT_Allocate_Cost  where PRT_Allocate_Cost.PersonID= " & TmpPerID & " and PRT_Allocate_Cost.PayYear='" & Replace(Trim(cmbYear.Text), "'", "''") & "' and PRT_Allocate_Cost.PayMonth='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PRT_Allocate_Cost.PayPeriod='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and ProJectID = " & mcc_P10.Value & " Order by Allocate_Cost_ID "

            daAlloUp.GetDataset(dsAlloUp, sqlStr, "AllocateUpdateP10")

            If dsAlloUp.Tables("AllocateUpdateP10").Rows.Count <> 0 Then

                Try
                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()

                    ''UPDATE
                    cmdsqlStr = "Update PRT_Allocate_Cost Set  Salary=?,OT=?,CPS=?,SSF=?,PF=?,ProJectID=?,ProJectCode=?,SalaryPercent=?,OTPercent=?,CPSPercent=?,CostSalaryID=?,CostSalaryCode=?,CostSalaryNameT=?,AlocateSalary=?,CostOTID=?,CostOTCode=?,CostOTNameT=?,AlocateOT=?,CostCPSID=?,CostCPSCode=?,CostCPSNameT=?,AlocateCPS=?,CostSSFID=?,CostSSFCode=?,CostSSFNameT=?,AlocateSSF=?,CostPFID=?,CostPFCode=?,CostPFNameT=?,AlocatePF=?,usersave=?,datesave=? where PRT_Allocate_Cost.PersonID= ? and PRT_Allocate_Cost.PayYear=? and PRT_Allocate_Cost.PayMonth=? and PRT_Allocate_Cost.PayPeriod=? and  ProJectID = ?"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p2", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p3", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p4", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p5", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p6", "NM", Val(mcc_P10.Value) & "")
                    cExecute.sqlParameter_Value("@p7", "NV", Trim(mcc_P10.Text & ""))

                    cExecute.sqlParameter_Value("@p8", "DO", Val(txt_A10.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txt_OT10.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txt_CPS10.Text & ""))

                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_S10.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_S10.Text & ""))
                    cExecute.sqlParameter_Value("@p13", "NV", Trim(CostSalaryNameTP10 & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_S10.Text & ""))

                    cExecute.sqlParameter_Value("@p15", "NM", Val(mcc_OT10.Value) & "")
                    cExecute.sqlParameter_Value("@p16", "NV", Trim(mcc_OT10.Text & ""))
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(CostOTNameTP10 & ""))
                    cExecute.sqlParameter_Value("@p18", "DO", Val(txt_O10.Text & ""))

                    cExecute.sqlParameter_Value("@p19", "NM", Val(mcc_CPS10.Value) & "")
                    cExecute.sqlParameter_Value("@p20", "NV", Trim(mcc_CPS10.Text & ""))
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(CostCPSNameTP10 & ""))
                    cExecute.sqlParameter_Value("@p22", "DO", Val(txt_C10.Text & ""))

                    cExecute.sqlParameter_Value("@p23", "NM", Val(mcc_SSF10.Value) & "")
                    cExecute.sqlParameter_Value("@p24", "NV", Trim(mcc_SSF10.Text & ""))
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(CostSSFNameTP10 & ""))
                    cExecute.sqlParameter_Value("@p26", "DO", Val(txt_SSF10.Text & ""))

                    cExecute.sqlParameter_Value("@p27", "NM", Val(mcc_PF10.Value) & "")
                    cExecute.sqlParameter_Value("@p28", "NV", Trim(mcc_PF10.Text & ""))
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(CostPFNameTP10 & ""))
                    cExecute.sqlParameter_Value("@p30", "DO", Val(txt_PF10.Text & ""))

                    cExecute.sqlParameter_Value("@p31", "NV", UserName)
                    cExecute.sqlParameter_Value("@p32", "D", Now.Date)

                    cExecute.sqlParameter_Value("@p33", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p35", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p36", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p37", "NM", Val(mcc_P10.Value) & "")
                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try
            Else

                Try

                    cExecute = New connExecute("")

                    cExecute.BeginTransaction()


                    'Insert
                    cmdsqlStr = "Insert PRT_Allocate_Cost (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,Salary,OT,CPS,SSF,PF,ProJectID,ProJectCode,SalaryPercent,OTPercent,CPSPercent,CostSalaryID,CostSalaryCode,CostSalaryNameT,AlocateSalary,CostOTID,CostOTCode,CostOTNameT,AlocateOT,CostCPSID,CostCPSCode,CostCPSNameT,AlocateCPS,CostSSFID,CostSSFCode,CostSSFNameT,AlocateSSF,CostPFID,CostPFCode,CostPFNameT,AlocatePF,usersave,datesave) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "NM", TmpPerID)
                    cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))

                    cExecute.sqlParameter_Value("@p3", "NV", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p4", "NV", Trim(cmbYear.Text))
                    cExecute.sqlParameter_Value("@p5", "NV", "" & Trim(txtPersonCode.Text) & "")
                    cExecute.sqlParameter_Value("@p6", "DO", Val(txtSalary.Text & ""))
                    cExecute.sqlParameter_Value("@p7", "DO", Val(txtOT.Text & ""))
                    cExecute.sqlParameter_Value("@p8", "DO", Val(txtCPS.Text & ""))
                    cExecute.sqlParameter_Value("@p9", "DO", Val(txtSSF.Text & ""))
                    cExecute.sqlParameter_Value("@p10", "DO", Val(txtPF.Text & ""))
                    cExecute.sqlParameter_Value("@p11", "NM", Val(mcc_P10.Value) & "")
                    cExecute.sqlParameter_Value("@p12", "NV", Trim(mcc_P10.Text & ""))

                    cExecute.sqlParameter_Value("@p13", "DO", Val(txt_A10.Text & ""))
                    cExecute.sqlParameter_Value("@p14", "DO", Val(txt_OT10.Text & ""))
                    cExecute.sqlParameter_Value("@p15", "DO", Val(txt_CPS10.Text & ""))

                    cExecute.sqlParameter_Value("@p16", "NM", Val(mcc_S10.Value) & "")
                    cExecute.sqlParameter_Value("@p17", "NV", Trim(mcc_S10.Text & ""))
                    cExecute.sqlParameter_Value("@p18", "NV", Trim(CostSalaryNameTP10 & ""))
                    cExecute.sqlParameter_Value("@p19", "DO", Val(txt_S10.Text & ""))

                    cExecute.sqlParameter_Value("@p20", "NM", Val(mcc_OT10.Value) & "")
                    cExecute.sqlParameter_Value("@p21", "NV", Trim(mcc_OT10.Text & ""))
                    cExecute.sqlParameter_Value("@p22", "NV", Trim(CostOTNameTP10 & ""))
                    cExecute.sqlParameter_Value("@p23", "DO", Val(txt_O10.Text & ""))

                    cExecute.sqlParameter_Value("@p24", "NM", Val(mcc_CPS10.Value) & "")
                    cExecute.sqlParameter_Value("@p25", "NV", Trim(mcc_CPS10.Text & ""))
                    cExecute.sqlParameter_Value("@p26", "NV", Trim(CostCPSNameTP10 & ""))
                    cExecute.sqlParameter_Value("@p27", "DO", Val(txt_C10.Text & ""))

                    cExecute.sqlParameter_Value("@p28", "NM", Val(mcc_SSF10.Value) & "")
                    cExecute.sqlParameter_Value("@p29", "NV", Trim(mcc_SSF10.Text & ""))
                    cExecute.sqlParameter_Value("@p30", "NV", Trim(CostSSFNameTP10 & ""))
                    cExecute.sqlParameter_Value("@p31", "DO", Val(txt_SSF10.Text & ""))

                    cExecute.sqlParameter_Value("@p32", "NM", Val(mcc_PF10.Value) & "")
                    cExecute.sqlParameter_Value("@p33", "NV", Trim(mcc_PF10.Text & ""))
                    cExecute.sqlParameter_Value("@p34", "NV", Trim(CostPFNameTP10 & ""))
                    cExecute.sqlParameter_Value("@p35", "DO", Val(txt_PF10.Text & ""))


                    cExecute.sqlParameter_Value("@p36", "NV", UserName)
                    cExecute.sqlParameter_Value("@p37", "D", Now.Date)

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()

                Catch ex As Exception

                    cExecute.Rollback()
                    MessageBox.Show(ex.Message, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub   'จบการทำงาน

                End Try
            End If

        End If

        Update_Allocate_Report()
        MessageBox.Show(Tmsg.บันทึกข้อมูลเรียบร้อย, Tmsg.ผลการทำงาน, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Writes the person's saved allocation of the period again as PRT_Allocate_Report rows (the
    ''' table the slot deletes clear with it): for each of his PRT_Allocate_Cost rows of the period,
    ''' one row per kind of cost with its cost centre and allocated amount. RType numbers the kinds in
    ''' the order the screen and PRT_Allocate_Cost hold them: 1 salary, 2 OT, 3 CPS, 4 SSF, 5 PF. A
    ''' kind with no cost centre chosen gets no row.
    ''' </summary>
    Private Sub Update_Allocate_Report()
        Dim Where() As Object = {"@PersonID", TmpPerID, "@PayYear", Trim(cmbYear.Text), "@PayMonth", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"), "@PayPeriod", Trim(cmbPeriod.Text).PadLeft(2, "0")}
        Module1.ExecuteSql("Delete PRT_Allocate_Report where PersonID = @PersonID and PayYear = @PayYear and PayMonth = @PayMonth and PayPeriod = @PayPeriod", Where)
        Dim dt As DataTable = Module1.QueryTable("select * from PRT_Allocate_Cost where PersonID = @PersonID and PayYear = @PayYear and PayMonth = @PayMonth and PayPeriod = @PayPeriod", Where)
        If dt Is Nothing Then Exit Sub
        Dim Kinds() As String = {"Salary", "OT", "CPS", "SSF", "PF"}
        For Each r As DataRow In dt.Rows
            For RType As Integer = 1 To 5
                Dim Kind As String = Kinds(RType - 1)
                If Val(r("Cost" & Kind & "ID") & "") = 0 Then Continue For
                Module1.ExecuteSql("Insert PRT_Allocate_Report (PersonID,PayPeriod,PayMonth,PayYear,PersonCode,ProJectID,ProJectCode,CostID,CostCode,CostNameT,RMoney,RType,usersave,datesave) " & _
                                   "values (@PersonID,@PayPeriod,@PayMonth,@PayYear,@PersonCode,@ProJectID,@ProJectCode,@CostID,@CostCode,@CostNameT,@RMoney,@RType,@usersave,@datesave)", _
                                   "@PersonID", r("PersonID"), "@PayPeriod", r("PayPeriod"), "@PayMonth", r("PayMonth"), "@PayYear", r("PayYear"), "@PersonCode", r("PersonCode"), _
                                   "@ProJectID", r("ProJectID"), "@ProJectCode", r("ProJectCode"), "@CostID", r("Cost" & Kind & "ID"), "@CostCode", r("Cost" & Kind & "Code"), _
                                   "@CostNameT", r("Cost" & Kind & "NameT"), "@RMoney", r("Alocate" & Kind), "@RType", RType, "@usersave", UserName, "@datesave", Now.Date)
            Next
        Next
    End Sub
End Class
