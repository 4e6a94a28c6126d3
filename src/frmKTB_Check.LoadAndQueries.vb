Option Compare Text
Partial Public Class frmKTB_Check
    Inherits System.Windows.Forms.Form

    Dim ds As DataSet
    Dim da As Mydata
    Dim dsName As DataSet
    Dim daName As Mydata
    Dim W_Y As String
    Dim W_M As String
    Dim W_P As String
    Dim xIncome() As String


    Public WhGroup As String
    Dim WhGroup2 As String

    Friend WithEvents cmbPerson22 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson11 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox


    ''' <summary>
    ''' Makes the data objects the handlers read, fills the years, periods, group labels and
    ''' employees, and finds the two student-loan deductions (codes KTB1 and KTB2) the check compares.
    ''' </summary>
    Private Sub frmKTB_Check_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ds = New DataSet
        da = New Mydata(adoConn)
        dsName = New DataSet
        daName = New Mydata(adoConn)
        dsName2 = New DataSet
        daName2 = New Mydata(adoConn)
        dscom = New DataSet
        ReDim xIncome(2)
        GetPeriod()
        GetLabelGroup()
        GetPersonList()
        calenPayDate.Value = Now
        PR_ConfigIncome()
    End Sub

    ''' <summary>
    ''' แสดง: per employee the deduction entered before the run (PRT_Amount) beside the one the run
    ''' took (PRT_Payment) and his net pay, for the period, or for every period of the month when
    ''' ข้อมูลทั้งเดือน is ticked.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        If cmbMonth.Text = "" Or cmbYear.Text = "" Or (cmbPeriod.Text = "" And chkmonth.Checked = False) Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If
        W_Y = Trim(cmbYear.Text)
        W_M = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        W_P = Trim(cmbPeriod.Text).PadLeft(2, "0")
        If chkmonth.Checked = True Then
            getDataM()
        Else
            getData()
        End If
    End Sub

    Sub PRT_Payment()
        whereG(WhGroup, WhGroup2)
        Try
            dsName.Tables("chkPR_ConfigIncome").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount, '' as A0 , PRT_PayKTB.Remark_Code "

        sqlStr = sqlStr & ", PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.ResignStatus,PNT_Person.IdentityID "


        sqlStr = sqlStr & ",PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, PNM_Cmb3.Cmb3Code,   PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, PNM_Position.PositionCode, PNM_Level.LevelCode, PNM_Contract.ContractID, PNM_EmpType.EmpTypeCode "

        sqlStr = sqlStr & " FROM    PNM_Cmb2 RIGHT OUTER JOIN         PRT_PayKTB RIGHT OUTER JOIN        PNT_Person ON PRT_PayKTB.PersonID = PNT_Person.PersonID LEFT OUTER JOIN      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID RIGHT OUTER JOIN     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN          PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID "
        sqlStr = sqlStr & " Where (PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "' and PRT_Payment.PayPeriod ='" & Trim(W_P & "") & "' and  PRT_Payment.IncomeAuto in('" & Trim(xIncome(1) & "") & "','" & Trim(xIncome(2) & "") & "')) "
        sqlStr = sqlStr & " "

        sqlStr = sqlStr & " and PNT_Person.ChkDeletePerson=1  and  PNT_Person.CompanyId =" & CompanyID

        If CheckBox1.Checked = True Then
        Else
            sqlStr = sqlStr & "  and PNT_Person.ResignStatus = 1 "
        End If

        sqlStr = sqlStr & WhGroup & WhGroup2 & " order by  PNT_Person.PersonID" & " , PRT_Payment.PayPeriod "
        daName.GetDataset(dsName, sqlStr, "chkPR_ConfigIncome")
    End Sub

    Sub PRT_PaymentM()
        whereG(WhGroup, WhGroup2)
        Try
            dsName.Tables("chkPR_ConfigIncome").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "SELECT PRT_Payment.PayPeriod, PRT_Payment.PayMonth, PRT_Payment.PayYear, PRT_Payment.IncomeAuto, PRT_Payment.PersonID, PRT_Payment.Amount, '' as A0 , PRT_PayKTB.Remark_Code "

        sqlStr = sqlStr & ", PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.ResignStatus,PNT_Person.IdentityID "


        sqlStr = sqlStr & ",PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, PNM_Cmb3.Cmb3Code,   PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, PNM_Position.PositionCode, PNM_Level.LevelCode, PNM_Contract.ContractID, PNM_EmpType.EmpTypeCode "

        sqlStr = sqlStr & " FROM    PNM_Cmb2 RIGHT OUTER JOIN         PRT_PayKTB RIGHT OUTER JOIN        PNT_Person ON PRT_PayKTB.PersonID = PNT_Person.PersonID LEFT OUTER JOIN      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID ON PNM_Cmb2.Cmb2ID = PNT_Person.Cmb2ID RIGHT OUTER JOIN     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN       PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN          PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID "
        sqlStr = sqlStr & " Where (PRT_Payment.PayYear ='" & Trim(W_Y & "") & "' and PRT_Payment.PayMonth ='" & Trim(W_M & "") & "' and  PRT_Payment.IncomeAuto in('" & Trim(xIncome(1) & "") & "','" & Trim(xIncome(2) & "") & "')) "
        sqlStr = sqlStr & " "

        sqlStr = sqlStr & " and PNT_Person.ChkDeletePerson=1  and  PNT_Person.CompanyId =" & CompanyID

        If CheckBox1.Checked = True Then
        Else
            sqlStr = sqlStr & "  and PNT_Person.ResignStatus = 1 "
        End If

        sqlStr = sqlStr & WhGroup & WhGroup2 & " order by  PNT_Person.PersonID" & " , PRT_Payment.PayPeriod "
        daName.GetDataset(dsName, sqlStr, "chkPR_ConfigIncome")
    End Sub


    Sub PR_ConfigIncome()
        Try
            ds.Tables("chkPR_ConfigIncome").Clear()
        Catch ex As Exception
        End Try

        sqlStr = LoadSQLPayroll.sqlPeriod & "  where incomeCode ='KTB1' and IncomeType = 'E' and InComeShow=1 " & " and ID_Company=" & CompanyID & " " & " and IncomeFix = 0 " & " and IncomeCodeFix='1' order by IncomeType , IncomeAuto "
        da.GetDataset(ds, sqlStr, "chkPR_ConfigIncome")

        If ds.Tables("chkPR_ConfigIncome").Rows.Count = 1 Then

            xIncome(1) = Trim((ds.Tables("chkPR_ConfigIncome").Rows(0).Item("IncomeAuto") & "") & "")
        Else
            MessageBox.Show("กรุณาตั้งรายการหัก รหัส KTB1 " & Tmsg.ให้เรียบร้อย, "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Try
            ds.Tables("chkPR_ConfigIncome2").Clear()
        Catch ex As Exception
        End Try

        sqlStr = LoadSQLPayroll.sqlPeriod & "  where incomeCode ='KTB2' and IncomeType = 'E' and InComeShow=1 " & " and ID_Company=" & CompanyID & " " & " and IncomeFix = 0 " & " and IncomeCodeFix='1' order by IncomeType , IncomeAuto "
        da.GetDataset(ds, sqlStr, "chkPR_ConfigIncome2")

        If ds.Tables("chkPR_ConfigIncome2").Rows.Count = 1 Then

            xIncome(2) = Trim((ds.Tables("chkPR_ConfigIncome2").Rows(0).Item("IncomeAuto") & "") & "")


        Else
            MessageBox.Show("กรุณาตั้งรายการหัก รหัส KTB2 " & Tmsg.ให้เรียบร้อย, "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

    End Sub
    Private Sub GetPeriod()
        Dim i As Int32
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try

        cmbPeriod.Items.Clear()

        i = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next

        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try

        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next
    End Sub
    Private Sub GetLabelGroup()

        Try
            ds.Tables("LabelGroup_S").Clear()
        Catch ex As Exception

        End Try

        ComboPayroll.GetLabelGroup_S(ds, da)

        cmbGroup2.SetDataBinding(ds, "LabelGroup_S")
    End Sub
    Public Sub GetPersonList()
        If Lang = "E" Then
            sqlStr = "select PersonID,PersonCode,FnameE as FnameT,LnameE as LnameT from PNT_Person where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"
            Try
                ds.Tables("Person").Clear()
            Catch ex As Exception
            End Try
        Else
            sqlStr = "select PersonID,PersonCode,FnameT,LnameT from PNT_Person where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"

            Try
                ds.Tables("Person").Clear()
            Catch ex As Exception
            End Try
        End If


        da.GetDataset(ds, sqlStr, "Person")
        cmbPerson11.SetDataBinding(ds, "Person")
        cmbPerson22.SetDataBinding(ds, "Person")
    End Sub


    ''' <summary>
    ''' WhGroup limits the chosen group (cmbGroup2) to the code range cmbLimit21 to cmbLimit22, and
    ''' WhGroup2 limits PersonCode to cmbPerson11 (alone: exact) or cmbPerson11 to cmbPerson22.
    ''' Both start with "and", as PRT_Payment and PRT_PaymentM append them after their WHERE.
    ''' </summary>
    Private Sub whereG(ByRef WhGroup As String, ByRef WhGroup2 As String)
        WhGroup = ""
        WhGroup2 = ""
        If Trim(cmbGroup2.Text) <> "" And Trim(cmbLimit21.Text) <> "" And Trim(cmbLimit22.Text) <> "" Then
            Dim L1 As String = Replace(cmbLimit21.Value & "", "'", "''")
            Dim L2 As String = Replace(cmbLimit22.Value & "", "'", "''")
            Select Case cmbGroup2.Value
                Case 1 : WhGroup = " and PNM_cmb1.cmb1Code >= '" & L1 & "' and PNM_cmb1.cmb1Code <= '" & L2 & "' "
                Case 2 : WhGroup = " and PNM_cmb2.cmb2Code >= '" & L1 & "' and PNM_cmb2.cmb2Code <= '" & L2 & "' "
                Case 3 : WhGroup = " and PNM_cmb3.cmb3Code >= '" & L1 & "' and PNM_cmb3.cmb3Code <= '" & L2 & "' "
                Case 4 : WhGroup = " and PNM_cmb4.cmb4Code >= '" & L1 & "' and PNM_cmb4.cmb4Code <= '" & L2 & "' "
                Case 5 : WhGroup = " and PNM_cmb5.cmb5Code >= '" & L1 & "' and PNM_cmb5.cmb5Code <= '" & L2 & "' "
                Case 6 : WhGroup = " and PNM_cmb6.cmb6Code >= '" & L1 & "' and PNM_cmb6.cmb6Code <= '" & L2 & "' "
                Case 7 : WhGroup = " and PNM_Position.PositionCode >= '" & L1 & "' and PNM_Position.PositionCode <= '" & L2 & "' "
                Case 8 : WhGroup = " and PNM_Level.LevelCode >= '" & L1 & "' and PNM_Level.LevelCode <= '" & L2 & "' "
                Case 9 : WhGroup = " and PNM_Contract.ContractID >= '" & L1 & "' and PNM_Contract.ContractID <= '" & L2 & "' "
                Case 10 : WhGroup = " and PNM_EmpType.EmpTypeCode >= '" & L1 & "' and PNM_EmpType.EmpTypeCode <= '" & L2 & "' "
            End Select
        End If
        If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then
            WhGroup2 = " and PNT_Person.PersonCode = '" & Replace(cmbPerson11.Text, "'", "''") & "' "
        ElseIf Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "" Then
            WhGroup2 = " and PNT_Person.PersonCode >= '" & Replace(cmbPerson11.Text, "'", "''") & "' and PNT_Person.PersonCode <= '" & Replace(cmbPerson22.Text, "'", "''") & "' "
        End If
    End Sub
End Class
