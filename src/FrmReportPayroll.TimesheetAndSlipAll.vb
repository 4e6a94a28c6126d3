Option Compare Text
#Region "Imports"
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports System.Math
Imports KanInterop
Imports Janus.Windows
Imports Microsoft.Office.Interop
#End Region
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region
    Public Sub Sumtimesheet(ByVal TYY, ByVal TMM, ByVal TPP, ByVal showresing, ByVal TmpAmountZero, ByVal TmpWh, ByVal TmpZero, ByVal TmpZero2, ByVal TmpZeroAmount, ByVal TmpNoTawi50)
        sqlStr = " Select Personid " & _
        " From   PRT_tmpAllLeave where tmp_Year ='" & TYY & "'" & _
         "  and tmp_Month='" & TMM & "' and tmp_Period='" & TPP & "'"
        Try
            ds.Tables("PRT_tmp").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PRT_tmp")
        If ds.Tables("PRT_tmp").Rows.Count = 0 Then
            XtraProgressBar1.Visible = False
            Exit Sub
        End If
        PgBar(0) = ds.Tables("PRT_tmp").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each dr2 As Object In ds.Tables("PRT_tmp").Rows
            sqlStr = " Select  PRT_DataPay.Personid,sum(OT1H)as OT1H,sum(OT1M) as OT1M,sum(OT2H)as OT2H,"
            sqlStr &= " sum(OT2M) as OT2M,sum(OT3H) as OT3H,sum(OT3M) as OT3M,sum(OT4H) as OT4H ,sum(OT4M) as OT4M ,"
            sqlStr &= " sum(OT5H) as OT5H,sum(OT5M) as OT5M,sum(OT6H) as OT6H ,sum(OT6M) as OT6M "
            sqlStr &= " FROM         PRT_DataPay INNER JOIN "
            sqlStr &= "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN "
            sqlStr &= "  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN "
            sqlStr &= " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN "
            sqlStr &= "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN"
            sqlStr &= " PRT_TimeSheet ON PRT_DataPay.PersonID = PRT_TimeSheet.PersonID LEFT OUTER JOIN "
            sqlStr &= "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN"
            sqlStr &= " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN"
            sqlStr &= "     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN"
            sqlStr &= "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN"
            sqlStr &= "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN"
            sqlStr &= "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN"
            sqlStr &= " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN"
            sqlStr &= " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN"
            sqlStr &= "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN"
            sqlStr &= "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN"
            sqlStr &= "   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "

            sqlStr += " Where " & WhereUser & "" & showresing & "" & WhereCompany & "" & TmpAmountZero
            sqlStr += TmpWh & "" & TmpZero & "" & TmpZero2 & "" & TmpZeroAmount & "" & TmpNoTawi50 & " AND PRT_TimeSheet.Tsyear = '" & TYY & "'  and PRT_TimeSheet.tsmonth = '" & TMM & "'  " & _
           " AND  PRT_TimeSheet.tsperiod = '" & TPP & "'" & _
            " and PRT_Datapay.Personid=" & dr2("Personid") & "" & _
          "  Group by PRT_DataPay.Personid " & _
          "Order by    PRT_DataPay.Personid "
            Try
                ds.Tables("PRT_TimeSheet").Clear()
            Catch ex As Exception
            End Try

            da.GetDataset(ds, sqlStr, "PRT_TimeSheet")
            If ds.Tables("PRT_TimeSheet").Rows.Count <> 0 Then
                Try
                    cmdsqlStr = " UPDATE PRT_TmpAllLeave Set OT1H=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT1H") & "") & _
                     ",OT1M=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT1M") & "") & _
                     ",OT2H=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT2H") & "") & _
                     ",OT2M=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT2M") & "") & _
                     ",OT3H=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT3H") & "") & _
                     ",OT3M=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT3M") & "") & _
                     ",OT4H=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT4H") & "") & _
                     ",OT4M=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT4M") & "") & _
                     ",OT5H=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT5H") & "") & _
                     ",OT5M=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT5M") & "") & _
                     ",OT6H=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT6H") & "") & _
                     ",OT6M=" & Val(ds.Tables("PRT_TimeSheet").Rows(0).Item("OT6M") & "") & _
                     " where Personid =" & dr2("Personid") & ""
                    cExecute.BeginTransaction()
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    cExecute.Rollback()
                    XtraProgressBar1.Visible = False
                    MessageBox.Show(ex.Message, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            End If

            Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(((PgBar(1)) / (PgBar(0))) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next dr2
        XtraProgressBar1.Visible = False
        MsgBox("บันทึกเรียบร้อย")

    End Sub
    Public Sub SlipAll_Lang(ByVal TmpWh As String)
        Dim Com_Name As String = System.Environment.MachineName
        Dim CC As New ClassC_LineSlip
        If mccMonth.Text = "" Or ccmPeriod.Text = "" Then
            MessageBox.Show("กรุณาเลือก เดือน/งวด", Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        'ExcuteNonquerySQL
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "Delete From PRT_TmpSlip3_AllLang  Where Com_name = '" & Com_Name & "'"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

        Dim j As String = ""
        j = GroupOrderby(1)
        j = j.Replace("Order by", "")
        j = j.Replace(", Pnt_Person.PersonCode", "")
        Dim tokenArr() As String = j.Split(",")
        j = ""
        Try
            j = tokenArr(0) & " as G1, "
        Catch ex As Exception
            j = "  '' as G1, "
        End Try
        Try
            j = j & tokenArr(1) & " as G2, "
        Catch ex As Exception
            j = j & "  '' as G2, "
        End Try
        Try
            j = j & tokenArr(2) & " as G3, "
        Catch ex As Exception
            j = j & "  '' as G3, "
        End Try
        Try
            ds.Tables("FindP").Clear()
        Catch ex As Exception
        End Try
        sqlStr = " Select PNT_Person.PersonID  "
        sqlStr &= " FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  " & _
"  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
"  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
"PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
"  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
"  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
"    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  " & _
"    PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
"   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
"    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
"   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
        sqlStr = sqlStr & " Where " & WhereUser & "" & WhereCompany & " " & TmpWh & "" & GroupOrderby(1)
        da.GetDataset(ds, sqlStr, "FindP")
        TYY = ccmYear.Value.Year
        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TPP = Trim(ccmPeriod.Text).PadLeft(2, "0")
        CC.getlabel(CompanyID)
        If CC.getconfigSlipAll_Lang(CompanyID) = True Then
            MessageBox.Show(Tmsg.ข้อความ & " ไม่พบ SlipAllLang กรุณาตั้งค่า Slip ก่อนการใช้งาน  " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            CC.AddData(TYY, TMM, TPP, CompanyID)
        End If

        PgBar(0) = ds.Tables("FindP").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each dr As DataRow In ds.Tables("FindP").Rows
            CC.Slip_AllLang(TYY, TMM, TPP, CInt(dr("PersonID")), CompanyID, Com_Name, j)
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(((PgBar(1)) / (PgBar(0))) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next dr
        XtraProgressBar1.Visible = False
        Dim frm As New FrmReportView
        Dim rpt As New ReportClass
        Dim pn As String
        If ChkModify.Checked = True Then
            sqlStr = "Select * From PRT_ConfigPayrollReport where ReportCode = 'SlipAllLang'  and Companyid=" & CompanyID
            Try
                dsConfigReportPR.Tables("ConfigReportPR").Clear()
            Catch ex As Exception
            End Try
            daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
            If dsConfigReportPR.Tables("ConfigReportPR").Rows(0)("nLine") = 1 Then
                pn = Application.StartupPath & "\ReportPayroll\ReportSliptype3\Slip_SpecFAllLang.rpt"
            Else
                pn = Application.StartupPath & "\ReportPayroll\ReportSliptype3\Slip_SpecAllLang.rpt"
            End If
        Else
            pn = Application.StartupPath & "\ReportPayroll\ReportSliptype3\slip.rpt"
        End If

        rpt.Load(pn)
        rpt.DataDefinition.FormulaFields("TXT_Company").Text = "'" & FormulaText(CompanyNameE) & "'"
        rpt.DataDefinition.FormulaFields("MM").Text = "'" & TMM & "'"
        rpt.DataDefinition.FormulaFields("YYY").Text = "'" & TYY & "'"
        rpt.DataDefinition.FormulaFields("PP").Text = "'" & TPP & "'"
        rpt.DataDefinition.FormulaFields("Paydate").Text = "'" & Format(calenPayDate.Value.Date, "dd/MM/yyyy") & "'"
        Try
            ds.Tables("PRM_SlipLangtype3").Clear()
        Catch ex As Exception
        End Try
        sqlStr = " Select * from PRM_SlipLangtype3 Where ID_Company =" & CompanyID
        da.GetDataset(ds, sqlStr, "PRM_SlipLangtype3")
        rpt.Database.Tables("PRM_SlipLangtype3").SetDataSource(ds.Tables("PRM_SlipLangtype3"))

        Try
            ds.Tables("PRT_TmpSlip3_AllLang").Clear()
        Catch ex As Exception
        End Try
        sqlStr = " Select * from PRT_TmpSlip3_AllLang Where Com_Name ='" & Com_Name & "'"
        da.GetDataset(ds, sqlStr, "PRT_TmpSlip3_AllLang")
        rpt.Database.Tables("PRT_TmpSlip3_AllLang").SetDataSource(ds.Tables("PRT_TmpSlip3_AllLang"))
        frm._ReportFile = rpt
        frm.ShowDialog()
    End Sub
End Class
