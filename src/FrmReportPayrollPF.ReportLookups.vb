Option Compare Text

Imports System.Data.SqlClient
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents chkPersonOut As System.Windows.Forms.CheckBox

    Dim CoPerson As Integer
    Dim Startdate As String

    Sub ChkCMB(ByVal CMB_ As String, ByVal CMBCode_ As String, ByVal CMBID_ As String, ByVal Wh As String, ByRef CMB As String)


        Dim s As Integer
        Dim dr As DataRow

        CMB = ""
        Wh = Wh.Replace("and", "")
        sqlStr = "  SELECT * From " & CMB_ & " where " & Wh

        Try
            ds.Tables("PNM_CMB").Clear()

        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PNM_CMB")
        s = 0
        For Each dr In ds.Tables("PNM_CMB").Rows

            If s = 0 Then
                CMB = CMB & dr(CMBID_)
            Else
                CMB = CMB & "," & dr(CMBID_)
            End If


            s = s + 1
        Next
        If s = 0 Then CMB = "NULL"

    End Sub

    Sub CountPerson(ByVal TmpWh As String, ByVal TmpBranchPFID As String)

        If chkmonth.Checked = True Then

            If chkPersonOut.Checked = True Then

                sqlStr = " select distinct  PRT_Payment.PersonID " & _
                                " FROM         PRT_DataPay INNER JOIN" & _
                                 "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                                 "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                                 "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                                 "                      PRT_TmpPF ON PRT_Payment.PersonID = PRT_TmpPF.PersonID LEFT OUTER JOIN" & _
                                 "                      PRT_TmpPFCom ON PRT_Payment.PersonID = PRT_TmpPFCom.PersonID LEFT OUTER JOIN" & _
                                 "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                                 "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                                 "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN" & _
                                 "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                                 "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                                " Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID

            Else

                sqlStr = " select distinct  PRT_Payment.PersonID " & _
                               " FROM         PRT_DataPay INNER JOIN" & _
                                "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                                 "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN" & _
                                  "                       COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                                 "                      PRT_TmpPF ON PRT_Payment.PersonID = PRT_TmpPF.PersonID LEFT OUTER JOIN" & _
                                 "                      PRT_TmpPFCom ON PRT_Payment.PersonID = PRT_TmpPFCom.PersonID LEFT OUTER JOIN" & _
                                 "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                                 "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                                 "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN" & _
                                 "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                                 "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                               " Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and prt_payment.amount <> 0  and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID

            End If


        Else

            If chkPersonOut.Checked = True Then
                sqlStr = " select distinct  PRT_Payment.PersonID " & _
                              " FROM     PRT_DataPay INNER JOIN" & _
                              " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                              "    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                              "   PRT_PFRenvenexP ON PRT_Payment.PersonID = PRT_PFRenvenexP.PersonID LEFT OUTER JOIN" & _
                              "    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                              "     PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN" & _
                              "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                              "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                              "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                              "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                              "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                              " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN" & _
                              "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                              "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                              "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                              "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                              "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                              " Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID

            Else

                sqlStr = " select distinct  PRT_Payment.PersonID " & _
                                " FROM     PRT_DataPay INNER JOIN" & _
                                " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                                "    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN" & _
                                "   PRT_PFRenvenexP ON PRT_Payment.PersonID = PRT_PFRenvenexP.PersonID LEFT OUTER JOIN" & _
                                "    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                                "     PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN" & _
                                "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                                "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                                "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                                "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                                "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                                " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN" & _
                                "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                                "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                                "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                                "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and prt_payment.amount <> 0  and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID

            End If

        End If


        Try
            ds.Tables("CountPerson").Clear()

        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "CountPerson")


        CoPerson = ds.Tables("CountPerson").Rows.Count


    End Sub

    Sub getPFTis()

        sqlStr = "  Select * from PRM_PFRenvenex" & _
                 " where PFRenvenex_ID" & _
                 " in( SELECT DISTINCT   PRT_PFRenvenexP.PFRenvenex1_ID " & _
                 " FROM      PRT_PFRenvenexP " & _
                 "  WHERE PRT_PFRenvenexP.PFRenvenex1_P <> 0 AND PRT_PFRenvenexP.PFRenvenex_Year = '" & TYY & "' and PFRenvenex_Month ='" & TMM & "' and PFRenvenex_Period ='" & TPP & "' ) " & _
                 " Order by PRM_PFRenvenex.PFRenvenex_ID "


        Try
            ds.Tables("PFRenvenex_1").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PFRenvenex_1")


        sqlStr = "  Select * from PRM_PFRenvenex" & _
                 " where PFRenvenex_ID" & _
                 " in( SELECT DISTINCT   PRT_PFRenvenexP.PFRenvenex2_ID " & _
                 " FROM      PRT_PFRenvenexP " & _
                 "  WHERE PRT_PFRenvenexP.PFRenvenex2_P <> 0 AND PRT_PFRenvenexP.PFRenvenex_Year = '" & TYY & "' and PFRenvenex_Month ='" & TMM & "' and PFRenvenex_Period ='" & TPP & "' ) " & _
                 " Order by PRM_PFRenvenex.PFRenvenex_ID "


        Try
            ds.Tables("PFRenvenex_2").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PFRenvenex_2")

        sqlStr = "  Select * from PRM_PFRenvenex" & _
                 " where PFRenvenex_ID" & _
                 " in( SELECT DISTINCT   PRT_PFRenvenexP.PFRenvenex3_ID " & _
                 " FROM      PRT_PFRenvenexP " & _
                 "  WHERE PRT_PFRenvenexP.PFRenvenex3_P <> 0 AND PRT_PFRenvenexP.PFRenvenex_Year = '" & TYY & "' and PFRenvenex_Month ='" & TMM & "' and PFRenvenex_Period ='" & TPP & "' ) " & _
                 " Order by PRM_PFRenvenex.PFRenvenex_ID "


        Try
            ds.Tables("PFRenvenex_3").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PFRenvenex_3")

        sqlStr = "  Select * from PRM_PFRenvenex" & _
                 " where PFRenvenex_ID" & _
                 " in( SELECT DISTINCT   PRT_PFRenvenexP.PFRenvenex4_ID " & _
                 " FROM      PRT_PFRenvenexP " & _
                 "  WHERE PRT_PFRenvenexP.PFRenvenex4_P <> 0 AND PRT_PFRenvenexP.PFRenvenex_Year = '" & TYY & "' and PFRenvenex_Month ='" & TMM & "' and PFRenvenex_Period ='" & TPP & "' ) " & _
                 " Order by PRM_PFRenvenex.PFRenvenex_ID "

        Try
            ds.Tables("PFRenvenex_4").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PFRenvenex_4")

        sqlStr = "  Select * from PRM_PFRenvenex" & _
               " where PFRenvenex_ID" & _
               " in( SELECT DISTINCT   PRT_PFRenvenexP.PFRenvenex5_ID " & _
               " FROM      PRT_PFRenvenexP " & _
               "  WHERE PRT_PFRenvenexP.PFRenvenex5_P <> 0 AND PRT_PFRenvenexP.PFRenvenex_Year = '" & TYY & "' and PFRenvenex_Month ='" & TMM & "' and PFRenvenex_Period ='" & TPP & "' ) " & _
               " Order by PRM_PFRenvenex.PFRenvenex_ID "


        Try
            ds.Tables("PFRenvenex_5").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PFRenvenex_5")

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim frm As New frmProcessWelfare
        frm.ShowDialog()
    End Sub

    Private Sub GetPeriod_Ci(ByRef Startdate As String, ByRef Enddate As String)

        sqlStr = "SELECT  *" & _
                   " FROM  PR_ConfigSetPeriod" & _
                   " Where SetPeriodYear  = '" & ccmYear.Value.Year & "' and SetPeriodMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and ID_Company = " & CompanyID & " and SetPeriodSpecial = 0  order by SetPeriodPeriod "



        Try
            ds.Tables("Period").Clear()

        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Period")

        Startdate = ds.Tables("Period").Rows(0).Item("SetPeriodDateStart")

        Enddate = ds.Tables("Period").Rows(ds.Tables("Period").Rows.Count - 1).Item("SetPeriodDateEnd")

    End Sub

    Sub AddGroup()

        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then

            Button3.Visible = False
            mcc_GroupReport.Width = mcc_GroupReport.Width + 30

            Try
                ds_Table.Tables("ckPRM_GroupReport").Clear()
            Catch ex As Exception
            End Try

            sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='1' and isnull(Group2,'')='' and  ID_Company=" & CompanyID
            da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")

            If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

            Else

                Try
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    '------------------------------------------------------------
                    'Insert

                    cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                                " Values (" & CompanyID & ",'1','','') "

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()
                    '------------------------------------------------------------
                Catch exp As Exception
                    cExecute.Rollback()
                End Try

            End If


            Try
                ds_Table.Tables("ckPRM_GroupReport").Clear()
            Catch ex As Exception
            End Try

            sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='2' and  ID_Company=" & CompanyID
            da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")

            If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

            Else

                Try
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    '------------------------------------------------------------
                    'Insert

                    cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                                " Values (" & CompanyID & ",'2','','') "

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()
                    '------------------------------------------------------------
                Catch exp As Exception
                    cExecute.Rollback()
                End Try

            End If

        End If

    End Sub


End Class
