Option Compare Text
Imports System
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Diagnostics
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.GridEX

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports GotXtraCC

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "Initial data"
    '----------Data Object---------
#End Region




    Public Sub GetincomautoSaving(ByRef Autosaving, ByRef Autosavingcom)
        sqlStr = "select * From PR_ConfigIncome where IncomeCode = 'saving' and ID_Company =" & CompanyID
        Try
            ds.Tables("IncomeAutosaving").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "IncomeAutosaving")
        If ds.Tables("IncomeAutosaving").Rows.Count <> 0 Then
            Autosaving = ds.Tables("IncomeAutosaving").Rows(0).Item("Incomeauto")
        Else
            Autosaving = ""
        End If
        sqlStr = "select * From PR_ConfigIncome where IncomeCode = 'savingcom' and ID_Company =" & CompanyID
        Try
            ds.Tables("IncomeAutosavingcom").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "IncomeAutosavingcom")
        If ds.Tables("IncomeAutosavingcom").Rows.Count <> 0 Then
            Autosavingcom = ds.Tables("IncomeAutosavingcom").Rows(0).Item("Incomeauto")
        Else
            Autosavingcom = ""
        End If

    End Sub

    Public Sub ck_JobWork(ByVal Y As Integer, ByVal M As Integer, ByVal P As Integer)
        Dim ds As DataSet
        Dim da As Mydata

        ds = New DataSet
        da = New Mydata(adoConn)
        Try
            ds.Tables("GRP_JobWork").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " Select GRP_JobWork.PersonID " & _
    "FROM   GRP_JobWork INNER JOIN " & _
    " PNT_Person ON GRP_JobWork.PersonID = PNT_Person.PersonID " & _
    "  WHERE (PNT_Person.TypeProcessSalary = 'M') AND (GRP_JobWork.Total_percen IS NULL) AND (GRP_JobWork.Cmb6ID = PNT_Person.cmb6ID) and ( Period='" & P & "'  and Month='" & M & "' and Year='" & Y & "') GROUP BY GRP_JobWork.PersonID   HAVING (COUNT(GRP_JobWork.PersonID) = 1) "

        da.GetDataset(ds, sqlStr, "GRP_JobWork")
        Dim Dr1 As DataRow
        Try
            cExecute = New connExecute("")
            For Each Dr1 In ds.Tables("GRP_JobWork").Rows
                cmdsqlStr = " Update  GRP_JobWork set Total_percen = 1  Where   personid=" & Dr1.Item("PersonID") & " and Period='" & P & "'  and Month='" & M & "' and Year='" & Y & "'"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.cmdTxt()
                cExecute.ExecuteNonQuery("")
                Application.DoEvents()
            Next

        Catch ex As Exception
            MsgBox("Error : " & ex.Message & vbCrLf & ex.StackTrace)

        End Try
    End Sub

    Public Sub periodchang(ByRef chkperiod As String)
        Select Case ccmPeriod.Text.PadLeft(2, "0")
            Case "01"
                chkperiod = " and PRT_DataPay.Period1='true' "
            Case "02"
                chkperiod = " and PRT_DataPay.Period2='true' "
            Case "03"
                chkperiod = " and PRT_DataPay.Period3='true' "
            Case "04"
                chkperiod = " and PRT_DataPay.Period4='true' "
            Case "05"
                chkperiod = " and PRT_DataPay.Period5='true' "
            Case "11"
                chkperiod = " and PRT_DataPay.PeriodSP='true'  "
        End Select

    End Sub
 
    Private Shared Function SqlLiteralText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    Private Sub tmptimesheetparawin(ByVal TmpWh As String)
        Dim PeriodMonth, PeriodPayment, Orderby As String
        Dim ts As Long()
        If chkmonth.Checked = True Then
            PeriodMonth = "  and TSYear = '" & ccmYear.Value.Year & "'  and  TSMonth = '" & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'"
            PeriodPayment = " and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0")) & "' "
            Orderby = " group by PersonID ,Tsyear,tsmonth  order by PersonID "
        Else
            PeriodMonth = " and TSYear = '" & ccmYear.Value.Year & "'  and  TSMonth = '" & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0")) & "' and  TSPeriod = '" & SqlLiteralText(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "'"
            PeriodPayment = " and PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & SqlLiteralText(Trim(mccMonth.Value).PadLeft(2, "0")) & "' and  Prt_payment.PayPeriod = '" & SqlLiteralText(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "'"
            Orderby = " group by PersonID ,Tsyear,tsmonth,tsPeriod order by PersonID "
        End If
        cExecute = New connExecute("")
        '------------เคลียร์ข้อมูลในตาราางทั้งหมด--------------
        Try
            cExecute.BeginTransaction()
            sql = "delete from  tmptimesheet where  ComName = '" & ComName & "'"
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try

        sqlStr = " SELECT DISTINCT   " & _
" PNT_Person.PersonCode, PNT_Person.InitialID, PNT_Person.FnameT, PNT_Person.FnameE, PNT_Person.LnameT, " & _
"PNT_Person.LnameE,     PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID,        " & _
" PNT_Person.PositionID, PRT_Payment.PersonID "
        sqlStr += " FROM         PNM_Position RIGHT OUTER JOIN     " & _
" PNT_Person ON PNM_Position.PositionID = PNT_Person.PositionID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     " & _
"PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     " & _
" PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN      " & _
"  PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID RIGHT OUTER JOIN " & _
"  PRT_Payment LEFT OUTER JOIN    " & _
" PRT_TimeSheet ON PRT_Payment.PersonID = PRT_TimeSheet.PersonID ON PNT_Person.PersonID = PRT_Payment.PersonID "
        sqlStr += " Where " & WhereUser & WhereCompany & " " & TmpWh & " and ((OT1H<>0 or OT1M<>0 )or (OT2H<>0 or OT2M<>0) or (OT3H<>0 or OT3M<>0) )  order by PRT_Payment.PersonID "
        '---------------หาข้อมูลของพนักงาน-------------------------------

        Try
            ds.Tables("FindP").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "FindP")

        '---------------วน Loop ตามจำนวนพนักงานที่มี-------------------------------------

        ReDim ts(2)
        ts(0) = ds.Tables("FindP").Rows.Count
        ts(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        Try
            cExecute.BeginTransaction()
            For Each dr In ds.Tables("FindP").Rows

                sqlStr = " SELECT Personid,Tsyear,tsmonth,tsPeriod, sum(OT1H)as OT1H ,sum(OT1M)as OT1M,sum(OT2H)as OT2H ,sum(OT2M)as OT2M,sum(OT3H)as OT3H ,sum(OT3M)as OT3M,sum(OT4H)as OT4H ,sum(OT4M)as OT4M,sum(OT5H)as OT5H ,sum(OT5M)as OT5M,sum(OT6H)as OT6H ,sum(OT6M)as OT6M "
                sqlStr += " , sum(AbsentD)as AbsentD ,sum(AbsentH)as AbsentH, sum(AbsentM)as AbsentM ,sum(LeaveDD)as LeaveDD,sum(LeaveDH)as LeaveDH,sum(LeaveDM)as LeaveDM , sum(LateH)as LateH,sum(LateM)as LateM "
                sqlStr += " FROM PRT_TimeSheet "
                sqlStr += " Where Personid =" & dr.Item("Personid") & PeriodMonth
                sqlStr += Orderby
                Try
                    ds.Tables("FindTimeSheet").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, sqlStr, "FindTimeSheet")

                If ds.Tables("FindTimeSheet").Rows.Count <> 0 Then

                    cmdsqlStr = "Insert Into tmptimesheet (Personid,ComName,TSYear,TSMonth,TSPeriod,OT1H,OT1M,OT2H,OT2M,OT3H,OT3M,OT4H,OT4M,OT5H,OT5M,OT6H,OT6M,AbsentD,AbsentH,AbsentM,LeaveDD,LeaveDH,LeaveDM,LateH,LateM,cmb2id) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.sqlParameter_Value("@p1", "NM", ds.Tables("FindTimeSheet").Rows(0).Item("Personid"))
                    cExecute.sqlParameter_Value("@p2", "NV", ComName)
                    cExecute.sqlParameter_Value("@p3", "C", ds.Tables("FindTimeSheet").Rows(0).Item("Tsyear"))
                    cExecute.sqlParameter_Value("@p4", "C", ds.Tables("FindTimeSheet").Rows(0).Item("TSMonth"))
                    cExecute.sqlParameter_Value("@p5", "C", ds.Tables("FindTimeSheet").Rows(0).Item("TSPeriod"))
                    cExecute.sqlParameter_Value("@p6", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT1H") & ""))
                    cExecute.sqlParameter_Value("@p7", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT1M") & ""))
                    cExecute.sqlParameter_Value("@p8", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT2H") & ""))
                    cExecute.sqlParameter_Value("@p9", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT2M") & ""))
                    cExecute.sqlParameter_Value("@p10", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT3H") & ""))
                    cExecute.sqlParameter_Value("@p11", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT3M") & ""))
                    cExecute.sqlParameter_Value("@p12", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT4H") & ""))
                    cExecute.sqlParameter_Value("@p13", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT4M") & ""))
                    cExecute.sqlParameter_Value("@p14", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT5H") & ""))
                    cExecute.sqlParameter_Value("@p15", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT5M") & ""))
                    cExecute.sqlParameter_Value("@p16", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT6H") & ""))
                    cExecute.sqlParameter_Value("@p17", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("OT6M") & ""))
                    cExecute.sqlParameter_Value("@p18", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("AbsentD") & ""))
                    cExecute.sqlParameter_Value("@p19", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("AbsentH") & ""))
                    cExecute.sqlParameter_Value("@p20", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("AbsentM") & ""))
                    cExecute.sqlParameter_Value("@p21", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("LeaveDD") & ""))
                    cExecute.sqlParameter_Value("@p22", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("LeaveDH") & ""))
                    cExecute.sqlParameter_Value("@p23", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("LeaveDM") & ""))
                    cExecute.sqlParameter_Value("@p24", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("LateH") & ""))
                    cExecute.sqlParameter_Value("@p25", "I", Val(ds.Tables("FindTimeSheet").Rows(0).Item("LateM") & ""))
                    cExecute.sqlParameter_Value("@p26", "NM", dr.Item("cmb2id"))
                    cExecute.ExecuteNonQuery("")
                End If
                Application.DoEvents()
                ts(1) = ts(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(ts(1) / ts(0) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If

            Next
            cExecute.Commit()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try
        XtraProgressBar1.Visible = False

    End Sub

End Class
