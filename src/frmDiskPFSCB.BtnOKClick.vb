Option Compare Text

Imports System.Data.SqlClient
Imports excel = Microsoft.Office.Interop.Excel

Partial Public Class frmDiskPFSCB
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkOvrPF As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcelnew As System.Windows.Forms.CheckBox
    Friend WithEvents chkStone As System.Windows.Forms.CheckBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox

#Region "เก็บค่า column ในการใส่ค่า"
   

    Dim daPersonCode As New Mydata(adoConn)
    Dim dsPersonCode As New DataSet

    Dim daEmpPF As New Mydata(adoConn)
    Dim dsEmpPF As New DataSet

    Dim daComPF As New Mydata(adoConn)
    Dim dsComPF As New DataSet

    Dim Line As String
    Dim SEQ As Integer
    Dim TM As String
    Dim TP As String
    Dim TY As String
    Dim CompanyCode As String
    Dim BranchCode As String
    Dim TmpNoPay As String
    Dim EmpTypeID As String
    Dim dvEmpPF As DataView
    Dim dvComPF As DataView

    '------------------Fund-------------
    Dim daEmpFC As New Mydata(adoConn)
    Dim dsEmpFC As New DataSet

    Dim daComFC As New Mydata(adoConn)
    Dim dsComFC As New DataSet

    Dim dvEmpFC As DataView
    Dim dvComFC As DataView
    Dim EmpFC As Double
    Dim ComFC As Double

#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If chkExcelnew.Checked = True Then
            ChkForm = "SCBnew"
        End If

        If rbEmpCode.Visible = True And rbPFCode.Visible = True Then
            Dim strOvrPF As String = ""
            If chkOvrPF.Checked = True Then
                strOvrPF = " and  PRT_Payment.Personid not in ( Select Distinct Personid From PRT_PFOvr)  "
            End If

            Dim art As Integer = 0
            Dim Md, Fd As Integer

            Dim TmpWH As String
            Dim TmpUser As String
            art = 0
            Md = 0
            Fd = 0
            Line = ""
            TmpUser = ""
            '////////////////////////////////////////////////////////////////////////////
            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If cmbYear.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''")
            TY = Trim(cmbYear.Text).Replace("'", "''")

            '////////////////////////////////////////////////////////////////////////////
            TmpNoPay = ""
            If ChkNoPay.Checked = True Then
                TmpNoPay = " and Prt_DataPay.PayTypeId <> 'X'"
            End If

            Call GetWhGroup()
            SEQ = 0
            CompanyCode = Trim(txtComCode.Text)
            BranchCode = Trim(txtBranchCode.Text)

            If chkMonth.Checked = True Then
                TmpWH = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and PayMonth = '" & TM & "' and PayYear = '" & TY & "' and  " & WhereUser & WhereCompany & WhGroup & " "
            Else
                TmpWH = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  PayPeriod = '" & TP & "' and PayMonth = '" & TM & "' and PayYear = '" & TY & "' and  " & WhereUser & WhereCompany & WhGroup & " "
            End If

            Call ChkEmpType()
            Dim StrTmp As String = ""

            If EmpTypeID <> "" Then
                StrTmp = " and PNT_Person.EmpTypeID IN(" & EmpTypeID & ")"
            End If

            sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT," _
                   & " PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb2.Cmb2NameT," _
                   & " PNT_Person.PFID, PRT_DataPay.PFDateStart, PNT_Person.StartDate, PNT_Person.BirthDate, PNT_Person.SexID, PNT_Person.IdentityID," _
                   & " PNT_Person.TaxID ,PNT_Person.Salary , PNT_PERSON.BirthDate , PRT_DataPay.BranchPFID" _
                   & " FROM         PNT_Person INNER JOIN     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                   & "      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" _
                   & "      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                   & "    PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                   & "       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" _
                   & "       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                   & "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
                   & "     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode  where   PRT_DataPAy.chkPF  = 1 and (NoTawi50 = 0 or NoTawi50 is null )  " & TmpWH & TmpNoPay & StrTmp & " Order by PersonCode "

            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception
            End Try

            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

            If dsPersonCode.Tables("PersonCode").Rows.Count > 0 Then
                '///////////////////////////////////////////////////////////////////////////////////
                'ยอดพนักงาน
                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumPF " _
                   & "   FROM           PNT_Person INNER JOIN" _
                   & "     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                   & "       PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN" _
                   & "    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN" _
                   & "      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                   & "       PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN" _
                   & "     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                   & "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" _
                   & "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                   & "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                   & "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' )  " & TmpWH & TmpNoPay & StrTmp & strOvrPF & "  Group by PRT_Payment.PersonID ,PersonCode "

                Try
                    dsEmpPF.Tables("EmpPF").Clear()
                Catch ex As Exception

                End Try

                daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")

                '///////////////////////////////////////////////////////////////////////////////////
                'ยอดบริษัท
                sqlStr = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComPF " _
                   & "   FROM          PNT_Person INNER JOIN" _
                   & "     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                   & "       PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN" _
                   & "    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN" _
                   & "      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
                   & "       PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN" _
                   & "     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
                   & "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" _
                   & "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
                   & "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
                   & "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'A22' ) " & TmpWH & TmpNoPay & StrTmp & strOvrPF & "  Group by PRT_Payment.PersonID , PersonCode  "

                Try
                    dsComPF.Tables("ComPF").Clear()
                Catch ex As Exception

                End Try

                daComPF.GetDataset(dsComPF, sqlStr, "ComPF")

                dvEmpPF = New DataView(dsEmpPF.Tables("EmpPF"))
                dvComPF = New DataView(dsComPF.Tables("ComPF"))


                'ถ้าหักย้อนหลัง
                If chkOvrPF.Checked = True Then
                    SumOvrPF()
                End If

                If ChkForm = "SCBnew" Then
                    Call WriteToExcelnew()
                Else

                    If chkStone.Checked = True Then
                        Call WriteToExcel_Stone()
                    Else
                        Call WriteToExcel()
                    End If
                End If


            Else
                MsgBox("ไม่มีข้อมูล", MsgBoxStyle.OkOnly, "")
            End If
        Else
            Dim art As Integer = 0
            Dim Md, Fd As Integer

            Dim TmpWH As String
            Dim TmpUser As String
            art = 0
            Md = 0
            Fd = 0
            Line = ""
            TmpUser = ""

            '////////////////////////////////////////////////////////////////////////////
            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If cmbYear.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0").Replace("'", "''")
            TY = Trim(cmbYear.Text).Replace("'", "''")

            '////////////////////////////////////////////////////////////////////////////
            TmpNoPay = ""
            If ChkNoPay.Checked = True Then
                TmpNoPay = " and Prt_DataPay.PayTypeId <> 'X'"
            End If

            Call GetWhGroup()
            SEQ = 0
            CompanyCode = Trim(txtComCode.Text)
            BranchCode = Trim(txtBranchCode.Text)

            If chkMonth.Checked = True Then
                TmpWH = " and (IncomeCode = 'snc01' or IncomeCode = 'snc02' )  and amount > 0 and PayMonth = '" & TM & "' and PayYear = '" & TY & "' and  " & WhereUser & WhereCompany & WhGroup & " "
            Else
                TmpWH = " and (IncomeCode = 'snc01' or IncomeCode = 'snc02'  )  and amount > 0 and  PayPeriod = '" & TP & "' and PayMonth = '" & TM & "' and PayYear = '" & TY & "' and  " & WhereUser & WhereCompany & WhGroup & " "
            End If

            Call ChkEmpType()
            Dim StrTmp As String = ""

            If EmpTypeID <> "" Then
                StrTmp = " and PNT_Person.EmpTypeID IN(" & EmpTypeID & ")"
            End If

            sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT," _
                & " PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb2.Cmb2NameT," _
                & " PNT_Person.PFID, PRT_DataPay.PFDateStart, PNT_Person.StartDate, PNT_Person.BirthDate, PNT_Person.SexID, PNT_Person.IdentityID," _
                & " PNT_Person.TaxID ,PNT_Person.Salary , PNT_PERSON.BirthDate , PRT_Datapay.AccountNOFC " _
                & " FROM   PNT_Person INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" _
                & "      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN" _
                & "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  where   PRT_DataPAy.chkFC  = 1 and (NoTawi50 = 0 or NoTawi50 is null )  " & TmpWH & TmpNoPay & StrTmp & " Order by PersonCode "


            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception
            End Try

            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")


            If dsPersonCode.Tables("PersonCode").Rows.Count > 0 Then


                '///////////////////////////////////////////////////////////////////////////////////
                'ยอดพนักงาน
                sqlStr = " Select PRT_Payment.Personid , PersonCode , Sum(Amount) as SumFC " _
                   & "   FROM         PNT_Person INNER JOIN" _
                   & "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                   & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PRT_DataPAy.ChkFC =1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeCode = 'snc02')  " & TmpWH & TmpNoPay & StrTmp & "  Group by PRT_Payment.PersonID ,PersonCode "

                Try
                    dsEmpFC.Tables("EmpFC").Clear()
                Catch ex As Exception

                End Try

                daEmpFC.GetDataset(dsEmpFC, sqlStr, "EmpFC")
                dvEmpFC = New DataView(dsEmpFC.Tables("EmpFC"))

             

                '///////////////////////////////////////////////////////////////////////////////////
                'ยอดบริษัท
                sql = " Select PRT_Payment.Personid ,PersonCode ,  Sum(Amount) as ComFC " _
                   & "   FROM         PNT_Person INNER JOIN" _
                   & "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                   & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PRT_DataPAy.chkFC = 1 and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeCode = 'snc01') " & TmpWH & TmpNoPay & StrTmp & "  Group by PRT_Payment.PersonID , PersonCode  "

                Try
                    dsComFC.Tables("ComFC").Clear()
                Catch ex As Exception

                End Try

                daComFC.GetDataset(dsComFC, sql, "ComFC")

                dvComFC = New DataView(dsComFC.Tables("ComFC"))
                '=================================================

                Call WriteToExcelasia()
            Else
                MsgBox("ไม่มีข้อมูล", MsgBoxStyle.OkOnly, "")
            End If
        End If
    End Sub


End Class
