Option Compare Text

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "tmptimesheetGroup"
    Private Sub tmptimesheetGroup(ByVal TmpWh As String)
        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            sql = "delete from  tmptimesheetGroup "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try

        sqlStr = " SELECT DISTINCT    PNT_Person.Cmb2id "
        sqlStr = sqlStr & " FROM  PNM_Cmb5 RIGHT OUTER JOIN       PNT_Person ON PNM_Cmb5.Cmb5ID = PNT_Person.Cmb5ID LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN         PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN          PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN        PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID RIGHT OUTER JOIN          PRT_Payment LEFT OUTER JOIN         PRT_TimeSheet ON PRT_Payment.PersonID = PRT_TimeSheet.PersonID ON PNT_Person.PersonID = PRT_Payment.PersonID "
        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & " " & TmpWh & " and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & Replace(Trim(mccMonth.Value).PadLeft(2, "0"), "'", "''") & "' and  Prt_payment.PayPeriod = '" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & "' order by PNT_Person.Cmb2ID "
        Try
            ds.Tables("FindP").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "FindP")

        Dim tmpVal As Long() = {0, 0, 0}
        tmpVal(0) = ds.Tables("FindP").Rows.Count
        tmpVal(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        Try
            cExecute.BeginTransaction()
            For Each dr In ds.Tables("FindP").Rows
                sqlStr = " SELECT PNM_Cmb2.Cmb2ID,  Tsyear,tsmonth,tsPeriod, sum(OT1H)as OT1H ,sum(OT1M)as OT1M,sum(OT2H)as OT2H ,sum(OT2M)as OT2M,sum(OT3H)as OT3H ,sum(OT3M)as OT3M,sum(OT4H)as OT4H ,sum(OT4M)as OT4M,sum(OT5H)as OT5H ,sum(OT5M)as OT5M,sum(OT6H)as OT6H ,sum(OT6M)as OT6M,sum(abs(L1))as L1,sum(abs(L2))as L2,sum(abs(L3))as L3,sum(abs(L4))as L4,sum(abs(L5)) as L5,sum(abs(L6)) as L6,sum(abs(L7))as L7,sum(abs(L8))as L8,sum(abs(L9)) as L9,sum(abs(L10)) as L10,sum(abs(L11)) as L11,sum(abs(L12))as L12,sum(abs(L13)) as L13 "
                sqlStr += " , sum(AbsentD)as AbsentD ,sum(AbsentH)as AbsentH, sum(AbsentM)as AbsentM ,sum(LeaveDD)as LeaveDD,sum(LeaveDH)as LeaveDH,sum(LeaveDM)as LeaveDM , sum(LateH)as LateH,sum(LateM)as LateM "
                sqlStr += " FROM    PNM_Position RIGHT OUTER JOIN      PNT_Person ON PNM_Position.PositionID = PNT_Person.PositionID LEFT OUTER JOIN          PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN         PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN        PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN          PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID RIGHT OUTER JOIN      PRT_TimeSheet ON PNT_Person.PersonID = PRT_TimeSheet.PersonID "
                sqlStr += " Where " & WhereUser & WhereCompany & " " & TmpWh & " and PNT_Person.Cmb2ID  =" & dr("Cmb2ID") & " and TSYear = '" & ccmYear.Value.Year & "'  and  TSMonth = '" & Replace(Trim(mccMonth.Value).PadLeft(2, "0"), "'", "''") & "' and  TSPeriod = '" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & "' "
                sqlStr += " group by PNM_Cmb2.Cmb2ID ,Tsyear,tsmonth,tsPeriod order by PNM_Cmb2.Cmb2ID"
                Try
                    ds.Tables("FindTimeSheet").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "FindTimeSheet")
                If ds.Tables("FindTimeSheet").Rows.Count <> 0 Then
                    cmdsqlStr = "Insert Into tmptimesheetGroup (Cmb2ID,ComName,TSYear,TSMonth,TSPeriod,OT1H,OT1M,OT2H,OT2M,OT3H,OT3M,OT4H,OT4M,OT5H,OT5M,OT6H,OT6M,L1,l2,L3,L4,L5,L6,L7,L8,L9,L10,L11,L12,L13,AbsentD,AbsentH,AbsentM,LeaveDD,LeaveDH,LeaveDM,LateH,LateM) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.sqlParameter_Value("@p1", "NM", ds.Tables("FindTimeSheet").Rows(0)("Cmb2ID"))
                    cExecute.sqlParameter_Value("@p2", "NV", ComName)
                    cExecute.sqlParameter_Value("@p3", "C", ds.Tables("FindTimeSheet").Rows(0)("Tsyear"))
                    cExecute.sqlParameter_Value("@p4", "C", ds.Tables("FindTimeSheet").Rows(0)("TSMonth"))
                    cExecute.sqlParameter_Value("@p5", "C", ds.Tables("FindTimeSheet").Rows(0)("TSPeriod"))
                    cExecute.sqlParameter_Value("@p6", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT1H") & ""))
                    cExecute.sqlParameter_Value("@p7", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT1M") & ""))
                    cExecute.sqlParameter_Value("@p8", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT2H") & ""))
                    cExecute.sqlParameter_Value("@p9", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT2M") & ""))
                    cExecute.sqlParameter_Value("@p10", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT3H") & ""))
                    cExecute.sqlParameter_Value("@p11", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT3M") & ""))
                    cExecute.sqlParameter_Value("@p12", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT4H") & ""))
                    cExecute.sqlParameter_Value("@p13", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT4M") & ""))
                    cExecute.sqlParameter_Value("@p14", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT5H") & ""))
                    cExecute.sqlParameter_Value("@p15", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT5M") & ""))
                    cExecute.sqlParameter_Value("@p16", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT6H") & ""))
                    cExecute.sqlParameter_Value("@p17", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("OT6M") & ""))
                    cExecute.sqlParameter_Value("@p18", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L1") & ""))
                    cExecute.sqlParameter_Value("@p19", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L2") & ""))
                    cExecute.sqlParameter_Value("@p20", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L3") & ""))
                    cExecute.sqlParameter_Value("@p21", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L4") & ""))
                    cExecute.sqlParameter_Value("@p22", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L5") & ""))
                    cExecute.sqlParameter_Value("@p23", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L6") & ""))
                    cExecute.sqlParameter_Value("@p24", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L7") & ""))
                    cExecute.sqlParameter_Value("@p25", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L8") & ""))
                    cExecute.sqlParameter_Value("@p26", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L9") & ""))
                    cExecute.sqlParameter_Value("@p27", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L10") & ""))
                    cExecute.sqlParameter_Value("@p28", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L11") & ""))
                    cExecute.sqlParameter_Value("@p29", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L12") & ""))
                    cExecute.sqlParameter_Value("@p30", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("L13") & ""))
                    cExecute.sqlParameter_Value("@p31", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("AbsentD") & ""))
                    cExecute.sqlParameter_Value("@p32", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("AbsentH") & ""))
                    cExecute.sqlParameter_Value("@p33", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("AbsentM") & ""))
                    cExecute.sqlParameter_Value("@p34", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("LeaveDD") & ""))
                    cExecute.sqlParameter_Value("@p35", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("LeaveDH") & ""))
                    cExecute.sqlParameter_Value("@p36", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("LeaveDM") & ""))
                    cExecute.sqlParameter_Value("@p37", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("LateH") & ""))
                    cExecute.sqlParameter_Value("@p38", "I", Val(ds.Tables("FindTimeSheet").Rows(0)("LateM") & ""))
                    cExecute.ExecuteNonQuery("")

                Else
                    cmdsqlStr = "Insert Into tmptimesheetGroup (Cmb2ID,ComName,TSYear,TSMonth,TSPeriod,OT1H,OT1M,OT2H,OT2M,OT3H,OT3M,OT4H,OT4M,OT5H,OT5M,OT6H,OT6M,L1,l2,L3,L4,L5,L6,L7,L8,L9,L10,L11,L12,L13,AbsentD,AbsentH,AbsentM,LeaveDD,LeaveDH,LeaveDM,LateH,LateM) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.sqlParameter_Value("@p1", "NM", dr("Cmb2id"))
                    cExecute.sqlParameter_Value("@p2", "NV", ComName)
                    cExecute.sqlParameter_Value("@p3", "C", ccmYear.Value.Year)
                    cExecute.sqlParameter_Value("@p4", "C", Trim(mccMonth.Value).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p5", "C", Trim(ccmPeriod.Text).PadLeft(2, "0"))
                    cExecute.sqlParameter_Value("@p6", "I", "0")
                    cExecute.sqlParameter_Value("@p7", "I", "0")
                    cExecute.sqlParameter_Value("@p8", "I", "0")
                    cExecute.sqlParameter_Value("@p9", "I", "0")
                    cExecute.sqlParameter_Value("@p10", "I", "0")
                    cExecute.sqlParameter_Value("@p11", "I", "0")
                    cExecute.sqlParameter_Value("@p12", "I", "0")
                    cExecute.sqlParameter_Value("@p13", "I", "0")
                    cExecute.sqlParameter_Value("@p14", "I", "0")
                    cExecute.sqlParameter_Value("@p15", "I", "0")
                    cExecute.sqlParameter_Value("@p16", "I", "0")
                    cExecute.sqlParameter_Value("@p17", "I", "0")
                    cExecute.sqlParameter_Value("@p18", "I", "0")
                    cExecute.sqlParameter_Value("@p19", "I", "0")
                    cExecute.sqlParameter_Value("@p20", "I", "0")
                    cExecute.sqlParameter_Value("@p21", "I", "0")
                    cExecute.sqlParameter_Value("@p22", "I", "0")
                    cExecute.sqlParameter_Value("@p23", "I", "0")
                    cExecute.sqlParameter_Value("@p24", "I", "0")
                    cExecute.sqlParameter_Value("@p25", "I", "0")
                    cExecute.sqlParameter_Value("@p26", "I", "0")
                    cExecute.sqlParameter_Value("@p27", "I", "0")
                    cExecute.sqlParameter_Value("@p28", "I", "0")
                    cExecute.sqlParameter_Value("@p29", "I", "0")
                    cExecute.sqlParameter_Value("@p30", "I", "0")
                    cExecute.sqlParameter_Value("@p31", "I", "0")
                    cExecute.sqlParameter_Value("@p32", "I", "0")
                    cExecute.sqlParameter_Value("@p33", "I", "0")
                    cExecute.sqlParameter_Value("@p34", "I", "0")
                    cExecute.sqlParameter_Value("@p35", "I", "0")
                    cExecute.sqlParameter_Value("@p36", "I", "0")
                    cExecute.sqlParameter_Value("@p37", "I", "0")
                    cExecute.sqlParameter_Value("@p38", "I", "0")
                    cExecute.ExecuteNonQuery("")

                End If

                Application.DoEvents()
                tmpVal(1) = tmpVal(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(tmpVal(1) / tmpVal(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    Me.XtraProgressBar1.BarPerformStep(False)
                End If

            Next
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try

        XtraProgressBar1.Visible = False
    End Sub

#End Region
 
#Region "Design"
#End Region
 
End Class
