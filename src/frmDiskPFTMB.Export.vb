Option Compare Text

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Math

Partial Public Class frmDiskPFTMB
    Inherits System.Windows.Forms.Form

    Dim daPersonCode As New Mydata(adoConn)
    Dim dsPersonCode As New DataSet
    Dim daEmpPF As New Mydata(adoConn)
    Dim dsEmpPF As New DataSet
    Dim daComPF As New Mydata(adoConn)
    Dim dsComPF As New DataSet
    Dim Line As String
    Dim SEQ As Integer
    Dim TM, TP, TY As String
    Dim CompanyCode, BranchCode As String
    Dim EmpPFBefore As Double
    Dim ComPFBefore As Double
    Dim TmpNoPay, EmpTypeID As String
    Dim dvEmpPF As DataView
    Dim dvComPF As DataView
    Dim dvEmpPFBefore As DataView
    Dim dvComPFBefore As DataView
    Dim TotalEPF, TotalCPF As Double
    Dim TotalCntPF As Double
    Dim TmpYMP As String
    Dim ckExcel As Boolean

    Friend WithEvents chkOvrPF As System.Windows.Forms.CheckBox
    Friend WithEvents chkStone As System.Windows.Forms.CheckBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox
    Friend WithEvents chkMonth As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNoPay As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim tmpGroup As String = ""

        If chkOvrPF.Checked = True Then
            tmpGroup = " and " & _
                    " PRT_Payment.Personid not in ( Select Distinct Personid From PRT_PFOvr) " & _
                    " " & _
                    "" & _
                    ""
        End If
        Dim PrintCode As Integer = 0
        Dim PrintTp As Integer = 0
        Dim PrintTm As Integer = 0

        Line = ""
        Dim TmpBegin As String = ""

        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")

        TY = Trim(cmbYear.Text)

        Dim TmpYearAgo As String
        Dim TmpMoth As String = Trim(cmbMonth.SelectedIndex).PadLeft(2, "0")

        Dim TmpPeriod As String = Trim(cmbPeriod.Text).PadLeft(2, "0")

        If TmpMoth = "00" Then
            TmpYearAgo = CDbl(Trim(cmbYear.Text)) - 1
            TmpMoth = "12"
        Else
            TmpYearAgo = TY
        End If

        TmpNoPay = ""

        If ChkNoPay.Checked = True Then
            TmpNoPay = " and Prt_DataPay.PayTypeId <> 'X'"
        End If
        GetWhGroupnew()

        SEQ = 0

        CompanyCode = Trim(txtComCode.Text)
        BranchCode = Trim(txtBranchCode.Text)

        Dim sqlWhere As String
        Dim tmpsql As String
        If chkMonth.Checked = True Then
            sqlWhere = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                           " and amount > 0 and PayMonth = '" & TM & "' and PayYear = '" & TY & "'" & _
                           " and  " & ModulClass.WhereUser & ModulClass.WhereCompany & ModulClass.WhGroupnew & " "
            tmpsql = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                           " and amount > 0 and PayMonth = '" & TmpMoth & "' and PayYear = '" & TmpYearAgo & "'" & _
                           " and  " & ModulClass.WhereUser & ModulClass.WhereCompany & ModulClass.WhGroupnew & " "
        Else
            sqlWhere = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                           " and amount > 0 and  PayPeriod = '" & TP & "' and PayMonth = '" & TM & "' and PayYear = '" & TY & "'" & _
                           " and  " & ModulClass.WhereUser & ModulClass.WhereCompany & ModulClass.WhGroupnew & " "
            tmpsql = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                           " and amount > 0 and  PayPeriod = '" & TmpPeriod & "' and PayMonth = '" & TmpMoth & "' and PayYear = '" & TmpYearAgo & "'" & _
                           " and  " & ModulClass.WhereUser & ModulClass.WhereCompany & ModulClass.WhGroupnew & " "

        End If
        ChkEmpType()
        Dim tmpEmpCode As String = ""
        If EmpTypeID <> "" Then
            tmpEmpCode = " and PNT_Person.EmpTypeID IN(" & EmpTypeID & ")"
        End If

        If chkStone.Checked = True Then

            ModulClass.sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode," & _
                                " PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT," & _
                                " PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb2.Cmb2NameT," & _
                                " PNT_Person.PFID, PRT_DataPay.PFDateStart, PNT_Person.StartDate," & _
                                " PNT_Person.BirthDate, PNT_Person.SexID, PNT_Person.IdentityID," & _
                                " PNT_Person.TaxID ,PNT_Person.Salary ,PRT_DataPay.PFPay,PRT_DataPay.PFCPay" & _
                                " FROM   PNT_Person INNER JOIN " & _
                                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                                "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" & _
                                "      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
                                "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                                " where  " & _
                                " PRT_DataPAy.chkPF  = 1 and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                " " & sqlWhere & TmpNoPay & tmpEmpCode & _
                                " Order by PersonCode "
        Else
            If ModulClass.ChkForm = "StatusTMB" Then

                ModulClass.sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode," & _
                                   " PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT," & _
                                   " PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb2.Cmb2NameT," & _
                                   " PNT_Person.PFID, PRT_DataPay.PFDateStart, PNT_Person.StartDate," & _
                                   " PNT_Person.BirthDate, PNT_Person.SexID, PNT_Person.IdentityID," & _
                                   " PNT_Person.TaxID ,PNT_Person.Salary" & _
                                   " ,PRT_NewPF.PStatus" & _
                                   " FROM   PNT_Person INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                   " LEFT OUTER JOIN  PRT_NewPF ON PNT_Person.PersonID = PRT_NewPF.PersonID " & _
                                   " where  " & _
                                   " PRT_DataPAy.chkPF  = 1 and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                   " " & sqlWhere & TmpNoPay & tmpEmpCode & _
                                   " Order by PersonCode "
            Else
                ModulClass.sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode," & _
                                         " PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT," & _
                                         " PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb2.Cmb2NameT," & _
                                         " PNT_Person.PFID, PRT_DataPay.PFDateStart, PNT_Person.StartDate," & _
                                         " PNT_Person.BirthDate, PNT_Person.SexID, PNT_Person.IdentityID," & _
                                         " PNT_Person.TaxID ,PNT_Person.Salary" & _
                                         " FROM   PNT_Person INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                                         " where  " & _
                                         " PRT_DataPAy.chkPF  = 1 and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                         " " & sqlWhere & TmpNoPay & tmpEmpCode & _
                                         " Order by PersonCode "
            End If
        End If

        Try
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try
        daPersonCode.GetDataset(dsPersonCode, ModulClass.sqlStr, "PersonCode")
        GetWhGroup()

        If dsPersonCode.Tables("PersonCode").Rows.Count > 0 Then
            ModulClass.sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF " & _
                                "    FROM         PNT_Person INNER JOIN  " & _
                                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                                "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                                "where  " & _
                                "PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )" & _
                                " and (IncomeAuto = 'E8' )  " & _
                                "" & sqlWhere & TmpNoPay & tmpEmpCode & _
                                "" & tmpGroup & _
                                "  Group by PRT_Payment.PersonID ,PersonCode "
            Try
                dsEmpPF.Tables("EmpPF").Clear()
            Catch ex As Exception

            End Try
            daEmpPF.GetDataset(dsEmpPF, ModulClass.sqlStr, "EmpPF")

            ModulClass.sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF " & _
                                "    FROM         PNT_Person INNER JOIN  " & _
                                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                                "PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                                "where  " & _
                                "PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )" & _
                                " and (IncomeAuto = 'E8' )  " & _
                                "" & tmpsql & TmpNoPay & tmpEmpCode & tmpGroup & _
                                "  Group by PRT_Payment.PersonID ,PersonCode "
            Try
                dsEmpPF.Tables("EmpPFBefore").Clear()
            Catch ex As Exception

            End Try

            daEmpPF.GetDataset(dsEmpPF, ModulClass.sqlStr, "EmpPFBefore")


            ModulClass.sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF" & _
                                "    FROM         PNT_Person INNER JOIN  " & _
                                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                                "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                                "where  " & _
                                "PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) " & _
                                "" & sqlWhere & TmpNoPay & tmpEmpCode & tmpGroup & _
                                "  Group by PRT_Payment.PersonID , PersonCode  "
            Try
                dsComPF.Tables("ComPF").Clear()
            Catch ex As Exception

            End Try
            daComPF.GetDataset(dsComPF, ModulClass.sqlStr, "ComPF")

            ModulClass.sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF" & _
                                "    FROM         PNT_Person INNER JOIN  " & _
                                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                                "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                                "where  " & _
                                "PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) " & _
                                "" & tmpsql & TmpNoPay & tmpEmpCode & tmpGroup & _
                                "  Group by PRT_Payment.PersonID , PersonCode  "
            Try
                dsComPF.Tables("ComPFBefore").Clear()
            Catch ex As Exception

            End Try
            daComPF.GetDataset(dsComPF, ModulClass.sqlStr, "ComPFBefore")

            dvEmpPF = New DataView(dsEmpPF.Tables("EmpPF"))
            dvComPF = New DataView(dsComPF.Tables("ComPF"))

            dvEmpPFBefore = New DataView(dsEmpPF.Tables("EmpPFBefore"))
            dvComPFBefore = New DataView(dsComPF.Tables("ComPFBefore"))
            If chkOvrPF.Checked = True Then
                SumOvrPF()
            End If

            If chkStone.Checked = True Then
                WriteToExcel_Stone()
            Else
                Try
                    If ckExcel = False Then
                        WriteToExcel()
                    End If

                Catch ex As Exception
                    ckExcel = True
                End Try
                If ckExcel = True Then
                    WriteToExcel_Oppenoff()
                End If
            End If

        Else
            MsgBox("ไม่มีข้อมูล", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If


    End Sub


    Private Sub SumOvrPF()

        Dim Da As Mydata = New Mydata(adoConn)
        Dim Ds As DataSet = New DataSet

        ModulClass.sqlStr = " select sum(EPF) as SumEPF " & _
                            " from PRT_TmpPF where Personid in (" & _
                            "  SELECT DISTINCT PRT_Payment.PersonID" & _
                            " FROM         PNT_Person INNER JOIN" & _
                            "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                            "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                            "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT JOIN" & _
                            "                      PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID   " & _
                            " where  " & _
                            " PRT_DataPAy.chkPF  = 1 " & _
                            " and (NoTawi50 = 0 or NoTawi50 is null )" & _
                            " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                            " and amount > 0 " & _
                            " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & _
                            TmpYMP & " )  "

        Try
            Ds.Tables("PF").Clear()
        Catch ex As Exception

        End Try
        Da.GetDataset(Ds, sqlStr, "PF")
        TotalEPF = 0
        If Ds.Tables("PF").Rows.Count > 0 Then
            TotalEPF = Val(Ds.Tables("PF").Rows(0).Item("SumEPF") & "")
        End If

        ModulClass.sqlStr = " select sum(CPF) as SumCPF " & _
                            " from PRT_TmpPFCom where Personid in (" & _
                            "  Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN " & _
                            " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   " & _
                            " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                            " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID    " & _
                            " where  " & _
                            " PRT_DataPAy.chkPF  = 1 " & _
                            " and (NoTawi50 = 0 or NoTawi50 is null )" & _
                            " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                            " and amount > 0 " & _
                            " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & _
                            TmpYMP & " )  "
        Try
            Ds.Tables("PF").Clear()
        Catch ex As Exception

        End Try

        Da.GetDataset(Ds, sqlStr, "PF")
        TotalCPF = 0
        If Ds.Tables("PF").Rows.Count > 0 Then
            TotalCPF = Val(Ds.Tables("PF").Rows(0).Item("SumCPF") & "")
        End If

        ModulClass.sqlStr = " select Count(Distinct Personid) as CntPF " & _
                                   " from PRT_TmpPF where Personid in (" & _
                                   "  Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN " & _
                                   " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   " & _
                                   " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                                   " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID    " & _
                                   " where  " & _
                                   " PRT_DataPAy.chkPF  = 1 " & _
                                   " and (NoTawi50 = 0 or NoTawi50 is null )" & _
                                   " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                                   " and amount > 0 " & _
                                   " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & _
                                   TmpYMP & " )  "
        Try
            Ds.Tables("PF").Clear()
        Catch ex As Exception

        End Try
        Da.GetDataset(Ds, sqlStr, "PF")
        TotalCntPF = 0
        If Ds.Tables("PF").Rows.Count > 0 Then
            TotalCntPF = Ds.Tables("PF").Rows(0).Item("CntPF")
        End If

    End Sub

End Class
