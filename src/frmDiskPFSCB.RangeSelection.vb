' Sets up the selection form for provident-fund reporting and rebuilds the temporary fund tables
' for one chosen fund. Combos are filled from period, year, label-group, code-list and
' person-payment queries, and the chosen month, period and year go into the shared TM, TP and TY
' values. Button5 clears PRT_TmpPF and PRT_TmpPFCom, loads the E8 and A22 payment amounts of the
' fund's members, and prorates them against PRT_DataPay. When chkOvrPF is checked, btnOK stays
' disabled until Button5 finishes a run, which enables it again. ds/da and sqlStr are reused by
' several methods, so each loader clears its table before it refills it.
Option Compare Text
#Region "Import"
Imports System.Data.SqlClient
Imports Utility
#End Region
Partial Public Class frmDiskPFSCB
    Inherits System.Windows.Forms.Form

#Region "  Deceleration  "
    ''' <summary>
    ''' Holds the "LabelGroup" table that LoadCombo binds to cmbGroup; that combo's Value then picks
    ''' the code list in cmbGroup_ValueChanged.
    ''' </summary>
    Dim daLabel As New Mydata(adoConn)
    Dim dsLabel As New DataSet

    ''' <summary>
    ''' Shared by GetPeriod and GetEmpType, which load the "Period" and "EmpType" tables into this
    ''' one dataset.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet

    ''' <summary>
    ''' Declared without New, so it must be assigned before GetEmpType calls it.
    ''' </summary>
    Dim GetMasterData As GetMaster

    ''' <summary>
    ''' Holds the "Limit" table that cmbGroup_ValueChanged refills on each change of group and binds
    ''' to both cmbLimit1 and cmbLimit2.
    ''' </summary>
    Dim daCmbGroup As New Mydata(adoConn)
    Dim dsCmbGroup As New DataSet

    ''' <summary>
    ''' Holds the "PersonPayment" table that both person combos share once the person-code option is
    ''' checked.
    ''' </summary>
    Dim daPersonID As New Mydata(adoConn)
    Dim dsPersonID As New DataSet

    ''' <summary>
    ''' Enabled and disabled by chkOvrPF_CheckedChanged and Button5_Click, so the user cannot go on
    ''' past an override fund that has not been calculated yet.
    ''' </summary>
    Friend WithEvents btnOK As System.Windows.Forms.Button
#End Region

#Region "  Method  "
    ''' <summary>
    ''' Fills the label-group table and binds it to cmbGroup; each row's value must be 1 to 11 to
    ''' match a case in cmbGroup_ValueChanged.
    ''' </summary>
    Private Sub LoadCombo()
        ComboPayroll.GetLabelGroup(dsLabel, daLabel)
        cmbGroup.SetDataBinding(dsLabel, "LabelGroup")
    End Sub
    'Call Period Combobox
    Private Sub GetPeriod()
        ' Loads period numbers, then years, into two combos, reusing one "Period" table for both
        ' queries.
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ' Insert at index i keeps the combo in the order the rows came back, so row 0 becomes
            ' the first item.
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
        Try
            ' The table is emptied so the year rows below are not added after the period rows; the
            ' Try lets a missing table be skipped quietly.
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        'Call Year
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        ' DISTINCT with ORDER BY gives each year once, in ascending order, for cmbYear.
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next
    End Sub
    'Call EmpType
    Private Sub GetEmpType()
        ' Binds the employee-type rows to GridEX1; ChkEmpType later reads column 0 as the tick
        ' box, column 1 as the name and column 2 as the code.
        GetMasterData.GetEmpType(ds, da)
        GridEX1.DataSource = ds.Tables("EmpType")
    End Sub
    'Check EmpType,Convert From Boolean to TypeCode,TypeName
    Private Sub ChkEmpType()
        Dim EmpTypeName As String
        ' EmpTypeID is not a local, so the joined codes stay available after the call; it is reset
        ' here so that a second call does not add to the first result.
        EmpTypeID = ""
        EmpTypeName = ""
        ' The walk starts at the top row and calls MoveNext once per row, so GetValue always reads
        ' the current grid row.
        GridEX1.MoveFirst()
        Dim i As Integer
        For i = 0 To GridEX1.RowCount - 1
            '------------------------------------------------------------------------------------------------------------------
            'Check Value in GridEX1.GetValue(0) IF TRUE =1 และ False=0
            '------------------------------------------------------------------------------------------------------------------
            If GridEX1.GetValue(0) = True Then
                '------------------------------------------------------------------------------------------------------------------
                'Loop Select All Data in GridEX1.GetValue(2) ของ column 2 ที่เก็บ TypeCode
                '------------------------------------------------------------------------------------------------------------------
                EmpTypeID = EmpTypeID & "," & GridEX1.GetValue(2)
                ' Each value gets a comma in front, so the list always starts with one extra
                ' comma, which is cut off below.
                EmpTypeName = EmpTypeName & "," & GridEX1.GetValue(1)
            End If
            ' Moving only once per pass keeps the cursor in step with i, whether or not the row
            ' was ticked.
            GridEX1.MoveNext()
        Next
        '------------------------------------------------------------------------------------------------------------------
        'bare data Detect empty field
        '------------------------------------------------------------------------------------------------------------------
        If EmpTypeID = "" Then
            ' With no row ticked, EmpTypeID stays empty and Substring(1) is skipped, since it
            ' would fail on an empty string.
            Exit Sub
        End If
        '------------------------------------------------------------------------------------------------------------------
        'cut first string , data ออกไง ",01,02" = "01,02"
        '------------------------------------------------------------------------------------------------------------------
        EmpTypeID = EmpTypeID.Substring(1)
    End Sub

    ''' <summary>
    ''' Builds text for a quoted SQL literal: appending "" turns Nothing into an empty string, and
    ''' each single quote is doubled, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(value & "", "'", "''")
    End Function

#End Region

#Region "  Event  "
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub mccBankName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.Click

    End Sub

    ''' <summary>
    ''' Clicking the group combo also selects its radio button, so the user does not have to pick
    ''' that option separately.
    ''' </summary>
    Private Sub cmbGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        Me.rdiGroup.Checked = True
    End Sub

    ''' <summary>
    ''' Picks the table and code field for the chosen group, points both limit combos at that
    ''' table's code and name columns, and then reloads them.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        ' An empty group text ends the handler before any query, which also covers the moment the
        ' combo is cleared or first bound.
        If cmbGroup.Text = "" Then
            Exit Sub
        End If
        Dim strTable As String
        Dim strField As String
        ' The old rows are cleared so the new query fills "Limit" with only the new group's list;
        ' the Try skips the first call, before the table exists.
        Try
            dsCmbGroup.Tables("Limit").Clear()
        Catch ex As Exception

        End Try
        ' Lang "E" selects the NameE or E-suffixed display columns; any other value selects the
        ' T-suffixed ones. The code column and table stay the same either way.
        If Lang = "E" Then
            ' Values 1 to 6 map to PNM_Cmb1 to PNM_Cmb6; 7 to 11 map to the position, level,
            ' contract, employee-type and salary-process tables.
            Select Case cmbGroup.Value
                Case 1
                    strTable = "PNM_Cmb1"
                    strField = "Cmb1Code"
                    cmbLimit1.DisplayMember = "Cmb1NameE"
                    cmbLimit1.ValueMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"
                    cmbLimit2.DisplayMember = "Cmb1NameE"
                    cmbLimit2.ValueMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"
                Case 2
                    strTable = "PNM_Cmb2"
                    strField = "Cmb2Code"
                    cmbLimit1.DisplayMember = "Cmb2NameE"
                    cmbLimit1.ValueMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                    cmbLimit2.DisplayMember = "Cmb2NameE"
                    cmbLimit2.ValueMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                Case 3
                    strTable = "PNM_Cmb3"
                    strField = "Cmb3Code"
                    cmbLimit1.DisplayMember = "Cmb3NameE"
                    cmbLimit1.ValueMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                    cmbLimit2.DisplayMember = "Cmb3NameE"
                    cmbLimit2.ValueMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                Case 4
                    strTable = "PNM_Cmb4"
                    strField = "Cmb4Code"
                    cmbLimit1.DisplayMember = "Cmb4NameE"
                    cmbLimit1.ValueMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                    cmbLimit2.DisplayMember = "Cmb4NameE"
                    cmbLimit2.ValueMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                Case 5
                    strTable = "PNM_Cmb5"
                    strField = "Cmb5Code"
                    cmbLimit1.DisplayMember = "Cmb5NameE"
                    cmbLimit1.ValueMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                    cmbLimit2.DisplayMember = "Cmb5NameE"
                    cmbLimit2.ValueMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                Case 6
                    strTable = "PNM_Cmb6"
                    strField = "Cmb6Code"
                    cmbLimit1.DisplayMember = "Cmb6NameE"
                    cmbLimit1.ValueMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                    cmbLimit2.DisplayMember = "Cmb6NameE"
                    cmbLimit2.ValueMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                Case 7
                    strTable = "PNM_Position"
                    strField = "PositionCode"
                    cmbLimit1.DisplayMember = "PositionNameE"
                    cmbLimit1.ValueMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"
                    cmbLimit2.DisplayMember = "PositionNameE"
                    cmbLimit2.ValueMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
                Case 8
                    strTable = "PNM_Level"
                    strField = "LevelCode"
                    cmbLimit1.DisplayMember = "LevelE"
                    cmbLimit1.ValueMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"
                    cmbLimit2.DisplayMember = "LevelE"
                    cmbLimit2.ValueMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
                Case 9
                    strTable = "PNM_Contract"
                    strField = "ContractID"
                    cmbLimit1.DisplayMember = "ContractE"
                    cmbLimit1.ValueMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"
                    cmbLimit2.DisplayMember = "ContractE"
                    cmbLimit2.ValueMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"
                Case 10
                    strTable = "PNM_EmpType"
                    strField = "EmpTypeCode"
                    cmbLimit1.DisplayMember = "EmpTypeNameE"
                    cmbLimit1.ValueMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
                    cmbLimit2.DisplayMember = "EmpTypeNameE"
                    cmbLimit2.ValueMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
                ' This group has one name column, so both language branches show
                ' TypeProcessSalaryName.
                Case 11
                    strTable = "PNM_TypeProcessSalary"
                    strField = "TypeProcessSalaryCode"
                    cmbLimit1.DisplayMember = "TypeProcessSalaryName"
                    cmbLimit1.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
                    cmbLimit2.DisplayMember = "TypeProcessSalaryName"
                    cmbLimit2.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
            End Select
        Else
            Select Case cmbGroup.Value
                Case 1
                    strTable = "PNM_Cmb1"
                    strField = "Cmb1Code"
                    cmbLimit1.DisplayMember = "Cmb1NameT"
                    cmbLimit1.ValueMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"
                    cmbLimit2.DisplayMember = "Cmb1NameT"
                    cmbLimit2.ValueMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"
                Case 2
                    strTable = "PNM_Cmb2"
                    strField = "Cmb2Code"
                    cmbLimit1.DisplayMember = "Cmb2NameT"
                    cmbLimit1.ValueMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                    cmbLimit2.DisplayMember = "Cmb2NameT"
                    cmbLimit2.ValueMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                Case 3
                    strTable = "PNM_Cmb3"
                    strField = "Cmb3Code"
                    cmbLimit1.DisplayMember = "Cmb3NameT"
                    cmbLimit1.ValueMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                    cmbLimit2.DisplayMember = "Cmb3NameT"
                    cmbLimit2.ValueMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                Case 4
                    strTable = "PNM_Cmb4"
                    strField = "Cmb4Code"
                    cmbLimit1.DisplayMember = "Cmb4NameT"
                    cmbLimit1.ValueMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                    cmbLimit2.DisplayMember = "Cmb4NameT"
                    cmbLimit2.ValueMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                Case 5
                    strTable = "PNM_Cmb5"
                    strField = "Cmb5Code"
                    cmbLimit1.DisplayMember = "Cmb5NameT"
                    cmbLimit1.ValueMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                    cmbLimit2.DisplayMember = "Cmb5NameT"
                    cmbLimit2.ValueMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                Case 6
                    strTable = "PNM_Cmb6"
                    strField = "Cmb6Code"
                    cmbLimit1.DisplayMember = "Cmb6NameT"
                    cmbLimit1.ValueMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                    cmbLimit2.DisplayMember = "Cmb6NameT"
                    cmbLimit2.ValueMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                Case 7
                    strTable = "PNM_Position"
                    strField = "PositionCode"
                    cmbLimit1.DisplayMember = "PositionNameT"
                    cmbLimit1.ValueMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"
                    cmbLimit2.DisplayMember = "PositionNameT"
                    cmbLimit2.ValueMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
                Case 8
                    strTable = "PNM_Level"
                    strField = "LevelCode"
                    cmbLimit1.DisplayMember = "LevelT"
                    cmbLimit1.ValueMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"
                    cmbLimit2.DisplayMember = "LevelT"
                    cmbLimit2.ValueMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
                Case 9
                    strTable = "PNM_Contract"
                    strField = "ContractID"
                    cmbLimit1.DisplayMember = "ContractT"
                    cmbLimit1.ValueMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"
                    cmbLimit2.DisplayMember = "ContractT"
                    cmbLimit2.ValueMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"
                Case 10
                    strTable = "PNM_EmpType"
                    strField = "EmpTypeCode"
                    cmbLimit1.DisplayMember = "EmpTypeNameT"
                    cmbLimit1.ValueMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                    cmbLimit2.DisplayMember = "EmpTypeNameT"
                    cmbLimit2.ValueMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                Case 11
                    strTable = "PNM_TypeProcessSalary"
                    strField = "TypeProcessSalaryCode"
                    cmbLimit1.DisplayMember = "TypeProcessSalaryName"
                    cmbLimit1.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
                    cmbLimit2.DisplayMember = "TypeProcessSalaryName"
                    cmbLimit2.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryName"
            End Select

        End If

        ' For example, group 7 builds "Select * From PNM_Position order by PositionCode", so both
        ' limit lists are sorted by code.
        sqlStr = "Select * From " & strTable & " order by " & strField & " "
        daCmbGroup.GetDataset(dsCmbGroup, sqlStr, "Limit")
        ' With no rows the combos are not rebound, but their member names were already switched
        ' above.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then
            Exit Sub
        End If
        ' Both combos use the same table, so the two picks come from one ordered code list.
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
    End Sub

    ''' <summary>
    ''' Runs only when the option becomes checked; it loads the people with payments in the chosen
    ''' month, period and year.
    ''' </summary>
    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If rdiPersonCode.Checked Then
            ' The month index starts at zero, so index 2 gives "3" and then "03"; a period text of
            ' 1 becomes "01" the same way.
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)
            ' TP, TM and TY are shared values, so this load and Button5_Click use the same padded
            ' period text.
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)
            ' When no one was paid in that period, the person combos keep whatever they showed
            ' before.
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then
                Exit Sub
            End If
            ' Both combos share one table, so they list the same people.
            cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the temporary employee and employer fund tables for the fund picked in mccBankName,
    ''' in the period chosen on the form.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' With the override box checked, a fund name is required; the message asks the user to
        ' pick the fund name, and nothing is run or enabled.
        If chkOvrPF.Checked = True And mccBankName.Text = "" Then
            MsgBox("เลือกชื่อกองทุน")
        Else
            btnOK.Enabled = True
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)
            ' Both temporary tables are emptied first, so each run holds only this period and
            ' fund.
            cmdExecute(" Delete From PRT_TmpPF ")
            cmdExecute(" Delete From PRT_TmpPFCom ")

            ' Copies each member's E8 payment amount into EPFAll; a member is anyone listed in
            ' PRT_PFOvr under the chosen fund.
            sqlStr = "  INSERT INTO PRT_TmpPF " & _
                                      " (PersonID, EPFAll )  " & _
                                       "select PersonID " & _
                                      " as PersonID , Amount " & _
                                      " as EPFAll " & _
                                      " from PRT_Payment where PayYear = '" & _
                                        SqlText(TY) & "'" & " and PayMonth = '" & SqlText(TM) & "' " & _
                                     " and PayPeriod = '" & SqlText(TP) & "' and IncomeAuto = 'E8' and PersonId in (Select Distinct Personid FRom PRT_PFOvr " & _
                                     "Where BranchPFID = '" & SqlText(mccBankName.Value) & "' ) "
            cmdExecute(sqlStr)
            ' Same selection as above, but copies the A22 amount into CPFAll in the employer-side
            ' table.
            sqlStr = "  INSERT INTO PRT_TmpPFCom " & _
                                      " (PersonID, CPFAll )  " & _
                                       "select PersonID " & _
                                      " as PersonID , Amount " & _
                                      " as CPFAll " & _
                                      " from PRT_Payment where PayYear = '" & _
                                        SqlText(TY) & "'" & " and PayMonth = '" & SqlText(TM) & "' " & _
                                     " and PayPeriod = '" & SqlText(TP) & "' and IncomeAuto = 'A22' and PersonId in (Select Distinct Personid FRom PRT_PFOvr " & _
                                     "Where BranchPFID = '" & SqlText(mccBankName.Value) & "' ) "

            cmdExecute(sqlStr)


            ' Scales each member's EPFAll by EPay over PFPay from PRT_DataPay; for example, EPFAll
            ' 900, EPay 3000 and PFPay 9000 give EPF 300. Rows with PFPay zero are left out, so
            ' there is no division by zero.
            sqlStr = " Update PRT_TmpPF set EPF = (EPFAll * EPay) / PFPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPF where  PRT_TmpPF.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFPay <> 0 and PRT_PFOvr.BranchPFID   = '" & SqlText(mccBankName.Value) & "' "
            cmdExecute(sqlStr)

            ' This is the same proration as above for the employer side. For example, CPFAll 1200,
            ' CPay 2000 and PFCPay 8000 give CPF 300.
            sqlStr = " Update PRT_TmpPFCom set CPF = (CPFAll * CPay) / PFCPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPFCom where  PRT_TmpPFCom.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFCPay <> 0 and PRT_PFOvr.BranchPFID   = '" & SqlText(mccBankName.Value) & "' "
            cmdExecute(sqlStr)


            ' Stamps the chosen fund on each member's PRT_DataPay row, so later reads of
            ' BranchPFID point at this fund.
            sqlStr = "Update PRT_DataPay  set BranchPFID = '" & _
              SqlText(mccBankName.Value) & "' where  PRT_DataPay.PersonId in (Select Distinct Personid From PRT_PFOvr Where BranchPFID = '" & SqlText(mccBankName.Value) & "' )  "
            cmdExecute(sqlStr)
            ' Keeps the fund just calculated in a shared value, and a message then tells the user
            ' the calculation is done.
            TmpPFName = mccBankName.Value
            MsgBox("คำนวณเรียบร้อย")
        End If

    End Sub

    ''' <summary>
    ''' Checking the override box disables btnOK until Button5_Click runs a calculation; clearing
    ''' the box enables btnOK again straight away.
    ''' </summary>
    Private Sub chkOvrPF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOvrPF.CheckedChanged
        If chkOvrPF.Checked = True Then
            btnOK.Enabled = False
        End If
        If chkOvrPF.Checked = False Then
            btnOK.Enabled = True
        End If

    End Sub


#End Region
End Class
