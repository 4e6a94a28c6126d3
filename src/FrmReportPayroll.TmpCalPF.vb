Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports PayrollNet.Module1
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports AutoCodeClass
Imports PayrollNet.AppData

Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Color
Imports System.Drawing.Text

Imports Microsoft.Office.Interop

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Private Sub TmpCal_PF(ByVal TmpWh As String, ByVal TmpBranchPFID As String)

        Dim tmppfmonth As String
        Dim tmppfyear As String

        If chkmonth.Checked = True Then
            ModulClass.sqlStr = "  select * from PR_Configsetperiod where ID_Company =" & CompanyID & _
                      " and setPeriodYear ='" & ccmYear.Value.Year & "' and setPeriodMonth ='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & _
                      "' and SetPeriodSpecial =0  and SetPeriodDateStart is not null "
        Else
            ModulClass.sqlStr = "  select * from PR_Configsetperiod where ID_Company =" & CompanyID & _
            " and setPeriodYear ='" & ccmYear.Value.Year & "' and setPeriodMonth ='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & _
            "' and setPeriodPeriod ='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & _
            "' and SetPeriodSpecial =0  and SetPeriodDateStart is not null "
        End If


        Try
            ds.Tables("setperiodPF").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, ModulClass.sqlStr, "setperiodPF")

        If Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) = "01" Then
            tmppfmonth = "12"
            tmppfyear = ccmYear.Value.Year - 1
        Else
            tmppfmonth = Trim(CStr(mccMonth.Value - 1)).PadLeft(2, "0"c)
            tmppfyear = ccmYear.Value.Year
        End If


        Dim setPeriodDateStart As Date
        Dim setPeriodDateEnd As Date
        If ds.Tables("setperiodPF").Rows.Count > 1 Then
            setPeriodDateStart = ds.Tables("setperiodPF").Rows(0)("SetPeriodDateStart")
            setPeriodDateEnd = ds.Tables("setperiodPF").Rows(0)("SetPeriodDateEnd")

            For Each periodRow As Object In ds.Tables("setperiodPF").Rows
                If periodRow("SetPeriodDateStart") < setPeriodDateStart Then
                    setPeriodDateStart = periodRow("SetPeriodDateStart")
                End If

                If periodRow("SetPeriodDateEnd") > setPeriodDateEnd Then
                    setPeriodDateEnd = periodRow("SetPeriodDateEnd")
                End If
            Next
        Else
            If ds.Tables("setperiodPF").Rows.Count = 0 Then Exit Sub
            setPeriodDateStart = ds.Tables("setperiodPF").Rows(0)("SetPeriodDateStart")
            setPeriodDateEnd = ds.Tables("setperiodPF").Rows(0)("SetPeriodDateEnd")
        End If


        'เลเบอร์ แยก เดือน
        If chkmonth.Checked = True Then
            'ลบข้อมูล ถ้าเคย คำนวณไว้แล้ว
            cExecute = New connExecute("")
            Try
                cExecute.BeginTransaction()
                sql = "delete from PRT_TmpPF_MFC where CompanyID  =" & CompanyID & "   and TmpPF_PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "'  and TmpPF_PayYear='" & ccmYear.Value.Year & _
                "'  and (BranchPFID ='" & Trim(Me.mccBankName.Text).Replace("'", "''") & "' or  BranchPFID ='') "
                cExecute.sqlStr = sql
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                cExecute.Rollback()
                Exit Sub
            End Try
            Dim cExecuteCom As connExecute = New connExecute("")
            cExecuteCom.cmdConnection()
            cExecute = New connExecute("")
            cmdsqlStr = " INSERT INTO PRT_TmpPF_MFC(PersonID,CompanyID,TmpPF_PayYear,TmpPF_PayMonth,TmpPF_PayPeriod,TmpPF_Status,Amount_PF,Amount_PF_Com,BranchPFID) VALUES(?,?,?,?,?,?,?,?,?)"
            cExecute.sqlStr = cmdsqlStr
            cExecute.BeginTransaction()
            cExecute.cmdConnection()
            cExecute.Transaction()
            'เลือก คนเลเบอร์ ที่ใช้งาน เพื่อ insert ค่า
            ModulClass.sqlStr = " Select SUM(PRT_Payment.Amount) AS amount, PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.CompanyID , PRT_Payment.Payyear , PRT_Payment.PayMonth , PRT_Payment.IncomeAuto , PRT_DataPay.PFDateStart ,   PRT_DataPay.PFDateExit,PNT_Person.Startdate  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8'  ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID & " Group by PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.CompanyID , PRT_Payment.Payyear , PRT_Payment.PayMonth  , PRT_Payment.IncomeAuto, PRT_DataPay.PFDateStart ,   PRT_DataPay.PFDateExit,PNT_Person.Startdate Order by PNT_Person.PersonCode "

            sql = " Select SUM(PRT_Payment.Amount) AS amount, PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.CompanyID , PRT_Payment.Payyear , PRT_Payment.PayMonth , PRT_Payment.IncomeAuto, PRT_DataPay.PFDateStart ,   PRT_DataPay.PFDateExit,PNT_Person.Startdate  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and ( prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID & " Group by PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.CompanyID , PRT_Payment.Payyear , PRT_Payment.PayMonth  , PRT_Payment.IncomeAuto, PRT_DataPay.PFDateStart ,   PRT_DataPay.PFDateExit,PNT_Person.Startdate Order by PNT_Person.PersonCode "

            Try
                ds.Tables("TmpCal_PF").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, ModulClass.sqlStr, "TmpCal_PF")

            Try
                ds.Tables("TmpCal_PF_Com").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "TmpCal_PF_Com")

            If ds.Tables("TmpCal_PF").Rows.Count <> 0 Then
                For Each dr In ds.Tables("TmpCal_PF").Rows
                    cExecute.sqlParameter_Value("@p1", "NM", dr("PersonID"))
                    cExecute.sqlParameter_Value("@p2", "NM", CompanyID)
                    cExecute.sqlParameter_Value("@p3", "C", ccmYear.Value.Year)
                    cExecute.sqlParameter_Value("@p4", "C", Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c))
                    cExecute.sqlParameter_Value("@p5", "C", "")

                    Dim drs() As DataRow
                    Dim drse() As DataRow
                    Dim drdg() As DataRow
                    Dim drdgcom() As DataRow
                    Dim tmpStr As String = " Personid= " & dr("PersonID") & _
                                            " and PFDateStart >= #" & setPeriodDateStart.ToString("MM/dd/yyyy", cien) & "# and PFDateStart <= #" & setPeriodDateEnd.ToString("MM/dd/yyyy", cien) & "#"
                    drs = ds.Tables("TmpCal_PF").Select(tmpStr)

                    tmpStr = " Personid= " & dr("PersonID") & _
                    " and PFDateExit  >= #" & setPeriodDateStart.ToString("MM/dd/yyyy", cien) & "# and PFDateStart <= #" & setPeriodDateEnd.ToString("MM/dd/yyyy", cien) & "#"
                    drse = ds.Tables("TmpCal_PF").Select(tmpStr)
                    drdg = ds.Tables("TmpCal_PF").Select(" Personid= " & dr("PersonID") & " and IncomeAuto ='E8'")
                    drdgcom = ds.Tables("TmpCal_PF_Com").Select(" Personid= " & dr("PersonID") & " and IncomeAuto ='A22'")


                    If drs.Length <> 0 Then
                        cExecute.sqlParameter_Value("@p6", "C", "A")
                    ElseIf drse.Length <> 0 Then
                        cExecute.sqlParameter_Value("@p6", "C", "C")
                    Else
                        cExecute.sqlParameter_Value("@p6", "C", "N")
                    End If


                    cExecute.sqlParameter_Value("@p7", "DO", Format(Val(drdg(0)("amount") & ""), "0.00"))
                    cExecute.sqlParameter_Value("@p8", "DO", Format(Val(If(drdgcom.Length <> 0, drdgcom(0)("amount"), "") & ""), "0.00"))
                    cExecute.sqlParameter_Value("@p9", "C", "" & Trim(Me.mccBankName.Text) & "")

                    cExecute.ExecuteNonQuery("")
                Next
                cExecute.Commit()
            End If
            cExecuteCom.cmdConnection()

            ' ใบคู่เลเบอร์ 
            cExecute = New connExecute("")
            cmdsqlStr = " Update PRT_TmpPF_MFC set TmpPF_Status=? where PersonID = ? and CompanyID = ? and TmpPF_PayYear = ? and TmpPF_PayMonth = ? and TmpPF_PayPeriod = ? and BranchPFID = ? "

            cExecute.sqlStr = cmdsqlStr
            cExecute.BeginTransaction()
            cExecute.cmdConnection()
            cExecute.Transaction()

            sqlStr = " Select  PNT_Person.PersonID  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8'  ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayMonth='" & tmppfmonth & "'  and PRT_Payment.PayYear='" & tmppfyear & "'  " & TmpWh & TmpBranchPFID & " and PNT_Person.Personid NOT IN ( Select PNT_Person.PersonID  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8'  ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID & ") Group by PNT_Person.PersonID   "

            sql = " Select  PNT_Person.PersonID  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and ( prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayMonth='" & tmppfmonth & "'  and PRT_Payment.PayYear='" & tmppfyear & "'  " & TmpWh & TmpBranchPFID & " and PNT_Person.Personid NOT IN ( Select PNT_Person.PersonID  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8'  ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID & ") Group by PNT_Person.PersonID "

            Try
                ds.Tables("TmpCal_PF_R").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, ModulClass.sqlStr, "TmpCal_PF_R")

            Try
                ds.Tables("TmpCal_PF_Com_R").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "TmpCal_PF_Com_R")
            If ds.Tables("TmpCal_PF_R").Rows.Count <> 0 Then
                For Each personRow As Object In ds.Tables("TmpCal_PF_R").Rows
                    cExecute.sqlParameter_Value("@p1", "C", "C")
                    cExecute.sqlParameter_Value("@p2", "NM", personRow("PersonID"))
                    cExecute.sqlParameter_Value("@p3", "NM", CompanyID)
                    cExecute.sqlParameter_Value("@p4", "C", tmppfyear)
                    cExecute.sqlParameter_Value("@p5", "C", tmppfmonth)
                    cExecute.sqlParameter_Value("@p6", "C", "")
                    cExecute.sqlParameter_Value("@p7", "C", "" & Trim(Me.mccBankName.Text) & "")

                    cExecute.ExecuteNonQuery("")
                Next
                cExecute.Commit()
            End If
            cExecuteCom.cmdConnection()


            ' ใบคู่เลเบอร์ และ เอกชน
            cExecute = New connExecute("")
            cmdsqlStr = " Update PRT_TmpPF_MFC set TmpPF_Status=? where PersonID = ? and CompanyID = ? and TmpPF_PayYear = ? and TmpPF_PayMonth = ? and TmpPF_PayPeriod = ? and BranchPFID = ? "

            cExecute.sqlStr = cmdsqlStr
            cExecute.BeginTransaction()
            cExecute.cmdConnection()
            cExecute.Transaction()

            'Status เลเบอร์
            sqlStr = " Select  PNT_Person.PersonID  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8'  ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID & _
                    " and PNT_Person.Personid IN ( Select PRT_TmpPF_MFC.PersonID  FROM       PRT_TmpPF_MFC   Where    PRT_TmpPF_MFC.TmpPF_Payyear ='" & tmppfyear & "'  and PRT_TmpPF_MFC.TmpPF_PayMonth='" & tmppfmonth & "' and PRT_TmpPF_MFC.TmpPF_Status='A')  Group by PNT_Person.PersonID   "

            sql = " Select  PNT_Person.PersonID  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and ( prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID & _
                    " and PNT_Person.Personid IN ( Select PRT_TmpPF_MFC.PersonID  FROM     PRT_TmpPF_MFC   Where    PRT_TmpPF_MFC.TmpPF_Payyear ='" & tmppfyear & "'  and  PRT_TmpPF_MFC.TmpPF_PayMonth='" & tmppfmonth & "'  and PRT_TmpPF_MFC.TmpPF_Status='A') Group by PNT_Person.PersonID "

            Try
                ds.Tables("TmpCal_PF_A").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, ModulClass.sqlStr, "TmpCal_PF_A")

            Try
                ds.Tables("TmpCal_PF_Com_A").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "TmpCal_PF_Com_A")
            If ds.Tables("TmpCal_PF_A").Rows.Count <> 0 Then
                For Each personRow As Object In ds.Tables("TmpCal_PF_A").Rows
                    cExecute.sqlParameter_Value("@p1", "C", "N")
                    cExecute.sqlParameter_Value("@p2", "NM", personRow("PersonID"))
                    cExecute.sqlParameter_Value("@p3", "NM", CompanyID)
                    cExecute.sqlParameter_Value("@p4", "C", tmppfyear)
                    cExecute.sqlParameter_Value("@p5", "C", tmppfmonth)
                    cExecute.sqlParameter_Value("@p6", "C", "")
                    cExecute.sqlParameter_Value("@p7", "C", "" & Trim(Me.mccBankName.Text) & "")

                    cExecute.ExecuteNonQuery("")
                Next
                cExecute.Commit()
            End If
            cExecuteCom.cmdConnection()

            ' ใบเอกชน คนที่ ถูกยกเลิก

            cExecute = New connExecute("")
            cmdsqlStr = " Update PRT_TmpPF_MFC set TmpPF_Status=? where PersonID = ? and CompanyID = ? and TmpPF_PayYear = ? and TmpPF_PayMonth = ? and TmpPF_PayPeriod = ? and BranchPFID = ? "

            cExecute.sqlStr = cmdsqlStr
            cExecute.BeginTransaction()
            cExecute.cmdConnection()
            cExecute.Transaction()

            sqlStr = "  Select PRT_TmpPF_MFC.PersonID  FROM       PRT_TmpPF_MFC   Where    PRT_TmpPF_MFC.TmpPF_Payyear ='" & tmppfyear & "'  and PRT_TmpPF_MFC.TmpPF_PayMonth='" & tmppfmonth & "' and PRT_TmpPF_MFC.TmpPF_Status='A' " & _
                      " and  PRT_TmpPF_MFC.Personid in ( Select PRT_TmpPF_MFC.PersonID   FROM         PRT_TmpPF_MFC   Where  PRT_TmpPF_MFC.TmpPF_Payyear='" & ccmYear.Value.Year & "' and PRT_TmpPF_MFC.TmpPF_PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "' and PRT_TmpPF_MFC.TmpPF_Status='C')  "

            Try
                ds.Tables("TmpCal_PF_A_R").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "TmpCal_PF_A_R")

            If ds.Tables("TmpCal_PF_A_R").Rows.Count <> 0 Then
                For Each personRow As Object In ds.Tables("TmpCal_PF_A_R").Rows
                    cExecute.sqlParameter_Value("@p1", "C", "C")
                    cExecute.sqlParameter_Value("@p2", "NM", personRow("PersonID"))
                    cExecute.sqlParameter_Value("@p3", "NM", CompanyID)
                    cExecute.sqlParameter_Value("@p4", "C", tmppfyear)
                    cExecute.sqlParameter_Value("@p5", "C", tmppfmonth)
                    cExecute.sqlParameter_Value("@p6", "C", "")
                    cExecute.sqlParameter_Value("@p7", "C", "" & Trim(Me.mccBankName.Text) & "")
                    cExecute.ExecuteNonQuery("")
                Next
                cExecute.Commit()
            End If
        Else
            'ลบข้อมูล ถ้าเคย คำนวณไว้แล้ว
            cExecute = New connExecute("")
            Try
                cExecute.BeginTransaction()
                sql = "delete from PRT_TmpPF_MFC where CompanyID  =" & CompanyID & _
                        " and TmpPF_PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "'  " & _
                            " and TmpPF_PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "'" & _
                            "  and TmpPF_PayYear='" & ccmYear.Value.Year & "'" & _
                            "  and BranchPFID ='" & Trim(Me.mccBankName.Text).Replace("'", "''") & "'"
                cExecute.sqlStr = sql
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                cExecute.Rollback()
                Exit Sub
            End Try
            Dim cExecuteCom As connExecute = New connExecute("")
            cExecuteCom.cmdConnection()

            cExecute = New connExecute("")
            cmdsqlStr = " INSERT INTO PRT_TmpPF_MFC(PersonID,CompanyID,TmpPF_PayYear,TmpPF_PayMonth,TmpPF_PayPeriod,TmpPF_Status,Amount_PF,Amount_PF_Com,BranchPFID) VALUES(?,?,?,?,?,?,?,?,?)"
            cExecute.sqlStr = cmdsqlStr
            cExecute.BeginTransaction()
            cExecute.cmdConnection()
            cExecute.Transaction()
            'เลือก คนเลเบอร์ ที่ใช้งาน เพื่อ insert ค่า
            ModulClass.sqlStr = " Select PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.CompanyID , PRT_Payment.Payyear , PRT_Payment.PayMonth , PRT_Payment.PayPeriod, PRT_Payment.Amount, PRT_Payment.IncomeAuto , PRT_DataPay.PFDateStart ,   PRT_DataPay.PFDateExit,PNT_Person.Startdate  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID  Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8'  ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "'  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "' and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID & " Order by PNT_Person.PersonCode "

            sql = " Select PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.CompanyID , PRT_Payment.Payyear , PRT_Payment.PayMonth , PRT_Payment.PayPeriod, PRT_Payment.Amount, PRT_Payment.IncomeAuto , PRT_DataPay.PFDateStart ,   PRT_DataPay.PFDateExit,PNT_Person.Startdate  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID  Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and ( prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "'  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "' and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID & " Order by PNT_Person.PersonCode "

            Try
                ds.Tables("TmpCal_PF").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, ModulClass.sqlStr, "TmpCal_PF")

            Try
                ds.Tables("TmpCal_PF_Com").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "TmpCal_PF_Com")

            If ds.Tables("TmpCal_PF").Rows.Count <> 0 Then
                For Each dr In ds.Tables("TmpCal_PF").Rows
                    cExecute.sqlParameter_Value("@p1", "NM", dr("PersonID"))
                    cExecute.sqlParameter_Value("@p2", "NM", CompanyID)
                    cExecute.sqlParameter_Value("@p3", "C", ccmYear.Value.Year)
                    cExecute.sqlParameter_Value("@p4", "C", Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c))
                    cExecute.sqlParameter_Value("@p5", "C", Trim(ccmPeriod.Text).PadLeft(2, "0"c))

                    Dim drs() As DataRow
                    Dim drse() As DataRow
                    Dim drdg() As DataRow
                    Dim drdgcom() As DataRow
                    Dim tmpStr As String = " Personid= " & dr("PersonID") & _
                                        " and PFDateStart >= #" & setPeriodDateStart.ToString("MM/dd/yyyy", cien) & "# and PFDateStart <= #" & setPeriodDateEnd.ToString("MM/dd/yyyy", cien) & "#"
                    drs = ds.Tables("TmpCal_PF").Select(tmpStr)

                    tmpStr = " Personid= " & dr("PersonID") & _
                    " and PFDateExit  >= #" & setPeriodDateStart.ToString("MM/dd/yyyy", cien) & "# and PFDateStart <= #" & setPeriodDateEnd.ToString("MM/dd/yyyy", cien) & "#"
                    drse = ds.Tables("TmpCal_PF").Select(tmpStr)
                    drdg = ds.Tables("TmpCal_PF").Select(" Personid= " & dr("PersonID") & " and IncomeAuto ='E8'")
                    drdgcom = ds.Tables("TmpCal_PF_Com").Select(" Personid= " & dr("PersonID") & " and IncomeAuto ='A22'")

                    If drs.Length <> 0 Then
                        cExecute.sqlParameter_Value("@p6", "C", "A")
                    ElseIf drse.Length <> 0 Then
                        cExecute.sqlParameter_Value("@p6", "C", "C")
                    Else
                        cExecute.sqlParameter_Value("@p6", "C", "N")
                    End If

                    cExecute.sqlParameter_Value("@p7", "DO", Format(Val(drdg(0)("amount") & ""), "0.00"))
                    cExecute.sqlParameter_Value("@p8", "DO", Format(Val(If(drdgcom.Length <> 0, drdgcom(0)("amount"), "") & ""), "0.00"))
                    cExecute.sqlParameter_Value("@p9", "C", "" & Trim(Me.mccBankName.Text) & "")

                    cExecute.ExecuteNonQuery("")
                Next
                cExecute.Commit()
            End If
            cExecuteCom.cmdConnection()

            ' ใบคู่เลเบอร์ 
            cExecute = New connExecute("")
            cmdsqlStr = " Update PRT_TmpPF_MFC set TmpPF_Status=? where PersonID = ? and CompanyID = ? and TmpPF_PayYear = ? and TmpPF_PayMonth = ? and TmpPF_PayPeriod = ? and BranchPFID = ? "

            cExecute.sqlStr = cmdsqlStr
            cExecute.BeginTransaction()
            cExecute.cmdConnection()
            cExecute.Transaction()

            sqlStr = " Select  PNT_Person.PersonID  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8'  ) and (NoTawi50 = 0 or NoTawi50 is null ) and PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "'  and PRT_Payment.PayMonth='" & tmppfmonth & "'  and PRT_Payment.PayYear='" & tmppfyear & "'  " & TmpWh & TmpBranchPFID & " and PNT_Person.Personid NOT IN ( Select PNT_Person.PersonID  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8'  ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "' and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID & ") Group by PNT_Person.PersonID   "


            sql = " Select  PNT_Person.PersonID  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and ( prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null ) and PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "'  and PRT_Payment.PayMonth='" & tmppfmonth & "'  and PRT_Payment.PayYear='" & tmppfyear & "'  " & TmpWh & TmpBranchPFID & " and PNT_Person.Personid NOT IN ( Select PNT_Person.PersonID  FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID   Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8'  ) and (NoTawi50 = 0 or NoTawi50 is null ) and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "' and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.Value)).PadLeft(2, "0"c) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID & ") Group by PNT_Person.PersonID "

            Try
                ds.Tables("TmpCal_PF_R").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, ModulClass.sqlStr, "TmpCal_PF_R")
            Try
                ds.Tables("TmpCal_PF_Com_R").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "TmpCal_PF_Com_R")
            If ds.Tables("TmpCal_PF_R").Rows.Count <> 0 Then
                For Each personRow As Object In ds.Tables("TmpCal_PF_R").Rows
                    cExecute.sqlParameter_Value("@p1", "C", "C")
                    cExecute.sqlParameter_Value("@p2", "NM", personRow("PersonID"))
                    cExecute.sqlParameter_Value("@p3", "NM", CompanyID)
                    cExecute.sqlParameter_Value("@p4", "C", tmppfyear)
                    cExecute.sqlParameter_Value("@p5", "C", tmppfmonth)
                    cExecute.sqlParameter_Value("@p6", "C", Trim(ccmPeriod.Text).PadLeft(2, "0"c))
                    cExecute.sqlParameter_Value("@p7", "C", "" & Trim(Me.mccBankName.Text) & "")
                    cExecute.ExecuteNonQuery("")
                Next
                cExecute.Commit()
            End If
        End If

    End Sub

    Dim cien As New System.Globalization.CultureInfo("en-US")
End Class
