' Looks up a person by code on Enter, shows that person's processed pay totals for the chosen
' year, month and period, and fills the year, period, project and cost-centre pickers the form
' edits with. Load creates the DataSet and Mydata pairs before GetPeriod, GetProJectCode and
' GetCostCenter fill them, so those fill routines need Load's allocations first. The Enter handler
' calls FindPersonCode before ShowGrid because ShowGrid queries by TmpPerID, which FindPersonCode
' sets. The toolbar switches between a browse state and a Save/Cancel state with GroupBox2
' unlocked, moves through dsLoad and opens the person search. Option Compare Text makes the string
' tests here case-insensitive, so ModulClass.Lang = "e" counts as English.
Option Compare Text

Partial Public Class frmQuadaTia
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Written by CmbDetail and read straight after it by the Enter handler, which shows one of the
    ''' two by ModulClass.Lang.
    ''' </summary>
    Dim CmbE As String
    Dim CmbT As String

    ''' <summary>
    ''' Makes the data objects the handlers read, fills the year, period, project and cost-centre
    ''' lists, and starts in the browse state that toolbar button 11 returns to.
    ''' </summary>
    Private Sub frmQuadaTia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        ' Each list gets its own DataSet and Mydata on the shared adoConn, so refilling one table
        ' leaves the other lists' tables alone.
        ds = New DataSet
        da = New PayrollNet.DataClass.Mydata(adoConn)
        dsPro = New DataSet
        daPro = New PayrollNet.DataClass.Mydata(adoConn)
        dsCost = New DataSet
        daCost = New PayrollNet.DataClass.Mydata(adoConn)
        dsAlloUp = New DataSet
        daAlloUp = New PayrollNet.DataClass.Mydata(adoConn)
        ' These fill routines read ds, dsPro and dsCost, so they must stay after the allocations
        ' above.
        GetPeriod()
        GetProJectCode()
        GetCostCenter()
        Call ToolsBarADE(tlbMenubar, mDBType.EditOnly, ModulClass.CkAdd(69), ModulClass.CkEdit(69) Or Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3, ModulClass.CkDel(69))
        GroupBox2.Enabled = False
    End Sub

    ''' <summary>
    ''' Only Enter acts, and an empty code is ignored.
    ''' </summary>
    Private Sub txtPersonCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPersonCode.KeyUp
        If e.KeyCode = Keys.Enter Then
            If txtPersonCode.Text = "" Then
                Exit Sub
            End If
            ' FindPersonCode leaves TmpPerID unchanged when no person matches, so ShowGrid then
            ' queries with whatever id it last held.
            Call FindPersonCode(txtPersonCode.Text)
            Call ShowGrid()

            Call CmbDetail(txtPersonCode.Text)
            If ModulClass.Lang = "E" Then
                lblPersonData.Text = CmbE
            Else
                lblPersonData.Text = CmbT
            End If
        End If
    End Sub

    Private Sub GetPeriod()
        Dim I As Integer
        ' On the first call the "Period" table does not exist yet, so Tables returns Nothing and
        ' the Clear call throws; the empty Catch swallows that.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        ' The combos are emptied so that calling this again does not add the same entries twice.
        cmbPeriod.Items.Clear()
        cmbPeriod_1.Items.Clear()
        cmbYear.Items.Clear()
        cmbYear_1.Items.Clear()
        I = 0
        ComboPayroll.GetPeriod(ds, da)
        For I = 0 To ds.Tables("Period").Rows.Count - 1
            Me.cmbPeriod.Items.Insert(I, ds.Tables("Period").Rows(I).Item("SetPeriodPeriod"))
            Me.cmbPeriod_1.Items.Insert(I, ds.Tables("Period").Rows(I).Item("SetPeriodPeriod"))
        Next

        ' The same "Period" table is reused for years; its period rows are cleared first so the
        ' year loop reads only year rows.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        ' DISTINCT gives each year once, in ascending order.
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod" & " order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")

        For I = 0 To ds.Tables("Period").Rows.Count - 1
            Me.cmbYear.Items.Insert(I, ds.Tables("Period").Rows(I).Item("SetPeriodYear"))
            Me.cmbYear_1.Items.Insert(I, ds.Tables("Period").Rows(I).Item("SetPeriodYear"))
        Next
    End Sub

    ''' <summary>
    ''' The project list is read again after the dialog closes, so codes added or changed there show
    ''' in the pickers.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim ff As New frmProJectCode
        ff.ShowDialog()
        ff.Dispose()
        Call GetProJectCode()
    End Sub
    Private Sub GetProJectCode()
        Try
            dsPro.Tables("ProJectCode").Clear()
        Catch ex As Exception
        End Try

        sql = "Select * " & _
              "from PRM_ProJect " & _
              "order by projectCode "

        daPro.GetDataset(dsPro, sql, "ProJectCode")

        ' All ten project pickers bind to the same table, so one refill updates every one of them.
        Me.mcc_P1.SetDataBinding(dsPro, "ProJectCode")
        Me.mcc_P2.SetDataBinding(dsPro, "ProJectCode")
        Me.mcc_P3.SetDataBinding(dsPro, "ProJectCode")
        Me.mcc_P4.SetDataBinding(dsPro, "ProJectCode")
        Me.mcc_P5.SetDataBinding(dsPro, "ProJectCode")
        Me.mcc_P6.SetDataBinding(dsPro, "ProJectCode")
        Me.mcc_P7.SetDataBinding(dsPro, "ProJectCode")
        Me.mcc_P8.SetDataBinding(dsPro, "ProJectCode")
        Me.mcc_P9.SetDataBinding(dsPro, "ProJectCode")
        Me.mcc_P10.SetDataBinding(dsPro, "ProJectCode")

    End Sub

    ''' <summary>
    ''' The cost-centre list is read again after the dialog closes, so changes made there show in
    ''' the pickers.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim ff As New frmCostCentre
        ff.ShowDialog()
        ff.Dispose()
        Call GetCostCenter()
    End Sub
    Private Sub GetCostCenter()
        Try
            dsCost.Tables("CostCenterCode").Clear()
        Catch ex As Exception

        End Try

        sql = "Select * " & _
              "from PRM_CostCenter_Percent " & _
              "order by CostCenterCode "

        daCost.GetDataset(dsCost, sql, "CostCenterCode")

        ' Fifty pickers, ten each for S, OT, CPS, SSF and PF, share the one cost-centre table
        ' filled above.
        Me.mcc_S1.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_S2.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_S3.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_S4.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_S5.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_S6.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_S7.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_S8.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_S9.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_S10.SetDataBinding(dsCost, "CostCenterCode")

        Me.mcc_OT1.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_OT2.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_OT3.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_OT4.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_OT5.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_OT6.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_OT7.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_OT8.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_OT9.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_OT10.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_CPS1.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_CPS2.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_CPS3.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_CPS4.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_CPS5.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_CPS6.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_CPS7.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_CPS8.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_CPS9.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_CPS10.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_SSF1.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_SSF2.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_SSF3.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_SSF4.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_SSF5.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_SSF6.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_SSF7.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_SSF8.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_SSF9.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_SSF10.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_PF1.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_PF2.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_PF3.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_PF4.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_PF5.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_PF6.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_PF7.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_PF8.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_PF9.SetDataBinding(dsCost, "CostCenterCode")
        Me.mcc_PF10.SetDataBinding(dsCost, "CostCenterCode")

    End Sub

#Region "Button Control"

    Private Sub tlbMenubar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' IndexOf is zero-based, so adding one gives the button's position from 1; positions with
        ' no case (3, 10, 12) do nothing.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 1
                Exit Sub
            Case 2
                ' Rights here come from key 16, while Load and case 11 use key 69.
                Call ToolsBarADE(tlbMenubar, mDBType.Save_Cancel, ModulClass.CkAdd(16), ModulClass.CkEdit(16), ModulClass.CkDel(16))
                GroupBox2.Enabled = True

            Case 4
                Call Updatedata()

            ' Each move replaces dsLoad with the DataSet the call returns; a failure while showing
            ' that record is swallowed, so the move itself still stands.
            Case 5 'Move First point
                dsLoad = daLoad.DS_MoveFirst(Me, dsLoad, "Load")
                Try
                    Call ShowAfterProcess()
                Catch ex As Exception
                End Try
            Case 6 'Move Previos
                dsLoad = daLoad.DS_MovePervious(Me, dsLoad, "Load")
                Try
                    Call ShowAfterProcess()
                Catch ex As Exception
                End Try
            Case 7 'Move Next record
                dsLoad = daLoad.DS_MoveNext(Me, dsLoad, "Load")
                Try
                    Call ShowAfterProcess()
                Catch ex As Exception
                End Try
            Case 8 'Move last record
                dsLoad = daLoad.DS_MoveLast(Me, dsLoad, "Load")
                Try
                    Call ShowAfterProcess()
                Catch ex As Exception
                End Try
            Case 9
                Dim FSearch As New frmSearchPerson
                ' The shared ChkSearch and SearchValue, here the period text, are set and the form
                ' passes itself as fMe before the search dialog opens modally.
                ChkSearch = "FrmProcess"
                SearchValue = cmbPeriod.Text
                FSearch.Case_ = "frmTmpEmp"
                FSearch.fMe = Me
                FSearch.ShowDialog()
                FSearch.Dispose()
            Case 11
                ' Unlike case 2, this uses rights key 69 instead of 16; the Eco editions keep no
                ' edit rights and get the edit button as ToolsBarADEEco gives it. It also disables
                ' GroupBox2 again.
                Call ToolsBarADE(tlbMenubar, mDBType.EditOnly, ModulClass.CkAdd(69), ModulClass.CkEdit(69) Or Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3, ModulClass.CkDel(69))
                GroupBox2.Enabled = False

            Case 13
                Me.Close()
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Builds CmbT and CmbE, the unit names after their labels and then the position, for the
    ''' person with this code. With no such person both become empty.
    ''' </summary>
    Private Sub CmbDetail(ByVal PersonCode As String)
        frmChangeAllw.UnitLine(PersonCode, CmbT, CmbE)
    End Sub

    ''' <summary>
    ''' Looks up an active person of the company by code and shows the id, name and pay type;
    ''' TmpPerID takes the id the saves and deletes use. With no match nothing changes.
    ''' </summary>
    Private Sub FindPersonCode(ByVal PersonCode As String)
        ' CompanyID and WhereUser are joined into the SQL text, while the code goes in as a
        ' parameter; a TypeProcessSalary of 'D' gives the first label, and any other value, NULL
        ' included, gives the second.
        sql = "SELECT PersonID, PersonCode, FnameT, LnameT, FnameE, LnameE, " & _
              "CASE WHEN TypeProcessSalary = 'D' THEN 'รายวัน' ELSE 'รายเดือน' END AS TypeProcess " & _
              "FROM PNT_Person where (CompanyID IN(" & CompanyID & ")) and PersonCode=@PersonCode and " & WhereUser & " And ChkDeletePerson = 1"
        Dim dt As DataTable = Module1.QueryTable(sql, "@PersonCode", PersonCode)
        ' Nothing and an empty result are treated alike, so the fields keep what they showed
        ' before.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub
        ' Only the first row is used if more than one person shares the code.
        With dt.Rows(0)
            TmpPerID = .Item("PersonID")
            txtPersonID.Text = CStr(.Item("PersonID"))
            If ModulClass.Lang = "E" Then
                txt_Name.Text = .Item("FnameE") & "   " & .Item("LnameE")
            Else
                txt_Name.Text = .Item("FnameT") & "   " & .Item("LnameT")
            End If
            txtTypeProcess.Text = CStr(.Item("TypeProcess"))
        End With
    End Sub

    ''' <summary>
    ''' Fills the five amounts with the person's processed pay of the period chosen (year, month,
    ''' period), as the payroll run posts it in PRT_Payment: salary A1, overtime A2 to A7 (Cal_OT),
    ''' compensation A18 and A19 (Cal_CPS1, Cal_CPS2), and the company's social security and
    ''' provident fund contributions A21 and A22 (Save_SSF, Save_Provident). What GridEX2 lists (a
    ''' list of people as in frmBeforeProcess, by the look of Button6 and the second period set) is
    ''' not in this source, so the grid is left as it is.
    ''' </summary>
    Private Sub ShowGrid()
        If cmbYear.Text = "" OrElse cmbPeriod.Text = "" Then Exit Sub
        ' The month is the list position plus one, padded to two digits: index 0 gives "01" and
        ' index 11 gives "12", and no selection (index -1) gives "00". The period is padded as
        ' well, so "3" is sent as "03".
        Dim dt As DataTable = Module1.QueryTable("select IncomeAuto, Amount from PRT_Payment where PersonID = @PersonID and PayYear = @PayYear and PayMonth = @PayMonth and PayPeriod = @PayPeriod", _
                                                 "@PersonID", TmpPerID, "@PayYear", Trim(cmbYear.Text), "@PayMonth", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"), "@PayPeriod", Trim(cmbPeriod.Text).PadLeft(2, "0"))
        ' An empty table gets past this check, and the loop then leaves all five totals at zero.
        If dt Is Nothing Then Exit Sub
        Dim Salary, OT, CPS, SSF, PF As Double
        For Each r As DataRow In dt.Rows
            ' Appending "" turns a DBNull code into "", which matches no case; under Option
            ' Compare Text, "a1" still counts as A1.
            Select Case r("IncomeAuto") & ""
                Case "A1"
                    ' Rows with the same code add up, and Val gives 0 for text that does not start
                    ' with a number.
                    Salary += Val(r("Amount") & "")
                Case "A2", "A3", "A4", "A5", "A6", "A7"
                    ' For example, A2 of 1500 plus A3 of 500 gives an overtime total of 2000.
                    OT += Val(r("Amount") & "")
                Case "A18", "A19"
                    CPS += Val(r("Amount") & "")
                Case "A21"
                    SSF += Val(r("Amount") & "")
                Case "A22"
                    PF += Val(r("Amount") & "")
            End Select
        Next
        ' Each Double becomes text when assigned, formatted by the current culture.
        txtSalary.Text = Salary
        txtOT.Text = OT
        txtCPS.Text = CPS
        txtSSF.Text = SSF
        txtPF.Text = PF
    End Sub
End Class
