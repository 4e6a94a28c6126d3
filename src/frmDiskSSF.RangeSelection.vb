' Lets the user pick either a range of group codes or a range of people, for a chosen pay month,
' year and period. Choosing a group kind in cmbGroup reloads the matching lookup table into the
' two range-limit combos. Changing the month resets the send date and reloads the people with
' payments in that month into the two person combos. Clicking a combo checks the matching radio
' button, and checking the person-code radio reloads the person list again with the period
' included. The month, period and year travel to other code through the shared TM, TP and TY
' values and the PFMM, PFYY and PFPP values. Text comparisons in this file ignore case, so a Lang
' of "e" counts the same as "E".
Option Compare Text
Imports Janus.Windows.GridEX
Partial Public Class frmDiskSSF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents is required for the Handles clause on cmbMonth_SelectedIndexChanged to connect
    ''' the event.
    ''' </summary>
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Both fields have no initializer here, so daCmbGroup must already hold an instance when
    ''' cmbGroup changes, because GetDataset is called on it. The "Limit" table in dsCmbGroup is
    ''' shared by cmbLimit1 and cmbLimit2.
    ''' </summary>
    Dim daCmbGroup As Mydata, dsCmbGroup As DataSet
    ''' <summary>
    ''' Maps the numeric cmbGroup value (1 to 11) to a lookup table and its code column, and points
    ''' both limit combos at that table's code and name columns. When Lang is "E" the name columns
    ''' ending in E are shown, otherwise those ending in T. The table is then loaded ordered by code
    ''' and bound to both combos, so the start and end of the range are chosen from the same list.
    ''' </summary>
    Private Sub cmbGroup_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.ValueChanged
        ' An empty group text means nothing is selected yet, so nothing is queried or rebound.
        If Me.cmbGroup.Text = "" Then
            Exit Sub
        End If
        ' The "Limit" table does not exist before the first successful load, so Clear is wrapped
        ' in a Try that ignores the error; later calls empty the old rows before the new table is
        ' read.
        Try : dsCmbGroup.Tables("Limit").Clear() : Catch ex As Exception : End Try

        ' alw receives the table name and alwCode the column used for ORDER BY in the query built
        ' below the Select blocks.
        Dim alw As String, alwCode As String

        If Lang = "E" Then
            ' Each case sets DisplayMember and ValueMember and the data members of dropdown
            ' columns 0 and 1 the same way on both combos, so the two range endpoints always show
            ' and return the same fields. Any new group kind needs an entry in both this block and
            ' the one under Else.
            Select Case cmbGroup.Value
                Case 1
                    alw = "PNM_Cmb1"
                    alwCode = "Cmb1Code"
                    cmbLimit1.DisplayMember = "Cmb1NameE"
                    cmbLimit1.ValueMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameE"

                    cmbLimit2.DisplayMember = "Cmb1NameE"
                    cmbLimit2.ValueMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameE"

                Case 2
                    alw = "PNM_Cmb2"
                    alwCode = "Cmb2Code"
                    cmbLimit1.DisplayMember = "Cmb2NameE"
                    cmbLimit1.ValueMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameE"

                    cmbLimit2.DisplayMember = "Cmb2NameE"
                    cmbLimit2.ValueMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameE"
                Case 3
                    alw = "PNM_Cmb3"
                    alwCode = "Cmb3Code"
                    cmbLimit1.DisplayMember = "Cmb3NameE"
                    cmbLimit1.ValueMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameE"

                    cmbLimit2.DisplayMember = "Cmb3NameE"
                    cmbLimit2.ValueMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameE"
                Case 4
                    alw = "PNM_Cmb4"
                    alwCode = "Cmb4Code"
                    cmbLimit1.DisplayMember = "Cmb4NameE"
                    cmbLimit1.ValueMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameE"

                    cmbLimit2.DisplayMember = "Cmb4NameE"
                    cmbLimit2.ValueMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameE"
                Case 5
                    alw = "PNM_Cmb5"
                    alwCode = "Cmb5Code"
                    cmbLimit1.DisplayMember = "Cmb5NameE"
                    cmbLimit1.ValueMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameE"

                    cmbLimit2.DisplayMember = "Cmb5NameE"
                    cmbLimit2.ValueMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameE"
                Case 6
                    alw = "PNM_Cmb6"
                    alwCode = "Cmb6Code"
                    cmbLimit1.DisplayMember = "Cmb6NameE"
                    cmbLimit1.ValueMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameE"

                    cmbLimit2.DisplayMember = "Cmb6NameE"
                    cmbLimit2.ValueMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameE"
                Case 7
                    ' Cases 7 to 11 use tables whose key columns do not follow the CmbNCode
                    ' pattern, such as ContractID for case 9, so the names are set one by one.
                    alw = "PNM_Position"
                    alwCode = "PositionCode"
                    cmbLimit1.DisplayMember = "PositionNameE"
                    cmbLimit1.ValueMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameE"

                    cmbLimit2.DisplayMember = "PositionNameE"
                    cmbLimit2.ValueMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameE"
                Case 8
                    alw = "PNM_Level"
                    alwCode = "LevelCode"
                    cmbLimit1.DisplayMember = "LevelE"
                    cmbLimit1.ValueMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "LevelE"

                    cmbLimit2.DisplayMember = "LevelE"
                    cmbLimit2.ValueMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "LevelE"
                Case 9
                    alw = "PNM_Contract"
                    alwCode = "ContractID"
                    cmbLimit1.DisplayMember = "ContractE"
                    cmbLimit1.ValueMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "ContractE"

                    cmbLimit2.DisplayMember = "ContractE"
                    cmbLimit2.ValueMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "ContractE"

                Case 10
                    alw = "PNM_EmpType"
                    alwCode = "EmpTypeCode"
                    cmbLimit1.DisplayMember = "EmpTypeNameE"
                    cmbLimit1.ValueMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameE"

                    cmbLimit2.DisplayMember = "EmpTypeNameE"
                    cmbLimit2.ValueMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameE"
                Case 11
                    alw = "PNM_TypeProcessSalary"
                    alwCode = "TypeProcessSalaryCode"
                    cmbLimit1.DisplayMember = "TypeProcessSalaryNameE"
                    cmbLimit1.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameE"

                    cmbLimit2.DisplayMember = "TypeProcessSalaryNameE"
                    cmbLimit2.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameE"
                Case Else
            End Select
        Else
            ' Mirrors the block above case for case, with the same tables and key columns, and
            ' switches only the displayed name columns to those ending in T.
            Select Case cmbGroup.Value
                Case 1
                    alw = "PNM_Cmb1"
                    alwCode = "Cmb1Code"
                    cmbLimit1.DisplayMember = "Cmb1NameT"
                    cmbLimit1.ValueMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb1NameT"

                    cmbLimit2.DisplayMember = "Cmb1NameT"
                    cmbLimit2.ValueMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb1Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb1NameT"

                Case 2
                    alw = "PNM_Cmb2"
                    alwCode = "Cmb2Code"
                    cmbLimit1.DisplayMember = "Cmb2NameT"
                    cmbLimit1.ValueMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb2NameT"

                    cmbLimit2.DisplayMember = "Cmb2NameT"
                    cmbLimit2.ValueMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb2Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb2NameT"
                Case 3
                    alw = "PNM_Cmb3"
                    alwCode = "Cmb3Code"
                    cmbLimit1.DisplayMember = "Cmb3NameT"
                    cmbLimit1.ValueMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb3NameT"

                    cmbLimit2.DisplayMember = "Cmb3NameT"
                    cmbLimit2.ValueMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb3Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb3NameT"
                Case 4
                    alw = "PNM_Cmb4"
                    alwCode = "Cmb4Code"
                    cmbLimit1.DisplayMember = "Cmb4NameT"
                    cmbLimit1.ValueMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb4NameT"

                    cmbLimit2.DisplayMember = "Cmb4NameT"
                    cmbLimit2.ValueMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb4Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb4NameT"
                Case 5
                    alw = "PNM_Cmb5"
                    alwCode = "Cmb5Code"
                    cmbLimit1.DisplayMember = "Cmb5NameT"
                    cmbLimit1.ValueMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb5NameT"

                    cmbLimit2.DisplayMember = "Cmb5NameT"
                    cmbLimit2.ValueMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb5Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb5NameT"
                Case 6
                    alw = "PNM_Cmb6"
                    alwCode = "Cmb6Code"
                    cmbLimit1.DisplayMember = "Cmb6NameT"
                    cmbLimit1.ValueMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "Cmb6NameT"

                    cmbLimit2.DisplayMember = "Cmb6NameT"
                    cmbLimit2.ValueMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "Cmb6Code"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "Cmb6NameT"
                Case 7
                    alw = "PNM_Position"
                    alwCode = "PositionCode"
                    cmbLimit1.DisplayMember = "PositionNameT"
                    cmbLimit1.ValueMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "PositionNameT"

                    cmbLimit2.DisplayMember = "PositionNameT"
                    cmbLimit2.ValueMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "PositionCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "PositionNameT"
                Case 8
                    alw = "PNM_Level"
                    alwCode = "LevelCode"
                    cmbLimit1.DisplayMember = "LevelT"
                    cmbLimit1.ValueMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "LevelT"

                    cmbLimit2.DisplayMember = "LevelT"
                    cmbLimit2.ValueMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "LevelCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "LevelT"
                Case 9
                    alw = "PNM_Contract"
                    alwCode = "ContractID"
                    cmbLimit1.DisplayMember = "ContractT"
                    cmbLimit1.ValueMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "ContractT"

                    cmbLimit2.DisplayMember = "ContractT"
                    cmbLimit2.ValueMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "ContractID"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "ContractT"
                Case 10
                    alw = "PNM_EmpType"
                    alwCode = "EmpTypeCode"
                    cmbLimit1.DisplayMember = "EmpTypeNameT"
                    cmbLimit1.ValueMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "EmpTypeNameT"

                    cmbLimit2.DisplayMember = "EmpTypeNameT"
                    cmbLimit2.ValueMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "EmpTypeCode"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "EmpTypeNameT"
                Case 11
                    alw = "PNM_TypeProcessSalary"
                    alwCode = "TypeProcessSalaryCode"
                    cmbLimit1.DisplayMember = "TypeProcessSalaryNameT"
                    cmbLimit1.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit1.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
                    cmbLimit1.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameT"

                    cmbLimit2.DisplayMember = "TypeProcessSalaryNameT"
                    cmbLimit2.ValueMember = "TypeProcessSalaryCode"
                    cmbLimit2.DropDownList.Columns(0).DataMember = "TypeProcessSalaryName"
                    cmbLimit2.DropDownList.Columns(1).DataMember = "TypeProcessSalaryNameT"
                Case Else
            End Select
        End If

        ' The table and column names are placed straight into the SQL text, so they only come from
        ' the fixed strings above and never from user input. For example, group 7 gives "Select *
        ' From PNM_Position order by PositionCode".
        ModulClass.sqlStr = "Select * From " & alw & " order by " & alwCode & " "
        daCmbGroup.GetDataset(dsCmbGroup, ModulClass.sqlStr, "Limit")

        ' With no rows the combos are not rebound and keep whatever binding they had before.
        If dsCmbGroup.Tables("Limit").Rows.Count = 0 Then
            Exit Sub
        End If
        ' Binding happens only after the display and value members are set above, so the dropdown
        ' columns match the fields of the newly loaded table.
        cmbLimit1.SetDataBinding(dsCmbGroup, "Limit")
        cmbLimit2.SetDataBinding(dsCmbGroup, "Limit")
    End Sub
    ''' <summary>
    ''' Touching the group combo checks rdiGroup, so the selection mode follows the control the user
    ''' last worked with.
    ''' </summary>
    Private Sub cmbGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.Click
        Me.rdiGroup.Checked = True
    End Sub
    ''' <summary>
    ''' Either person combo checks rdiPersonCode. That radio's CheckedChanged handler then reloads
    ''' the person lists, but only when the radio was not already checked.
    ''' </summary>
    Private Sub cmbPerson1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson1.Click
        Me.rdiPersonCode.Checked = True
    End Sub
    Private Sub cmbPerson2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson2.Click
        Me.rdiPersonCode.Checked = True
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub mccBankName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccBankName.Click

    End Sub
    Private Sub TabPage1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub
    ''' <summary>
    ''' Sets clcSend to the first day of the chosen month. SelectedIndex starts at 0, so index 2
    ''' with year "2020" gives 1 March 2020. cmbYear.Text is converted to an integer implicitly, so
    ''' text that is not a number throws here. The person list is then reloaded for the new month.
    ''' </summary>
    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged
        Me.clcSend.Value = New Date(cmbYear.Text, cmbMonth.SelectedIndex + 1, "01")
        GetPersonAll()
    End Sub
    ''' <summary>
    ''' Created when the form is constructed and reused on every reload, so adoConn must already be
    ''' set when the form is created.
    ''' </summary>
    Dim daPersonID As New Mydata(adoConn), dsPersonID As New DataSet
    ''' <summary>
    ''' Loads the distinct people who have both PRT_DataPay rows and a PRT_Payment row for the
    ''' selected month and year, and binds them to both person combos. Unlike
    ''' rdiPersonCode_CheckedChanged, it does not filter by period, and it uses the shared ds rather
    ''' than dsPersonID, so the combos show the result of whichever of the two ran last.
    ''' </summary>
    Private Sub GetPersonAll()
        ' Empties the previous result so the rows from a new month do not pile up on top of the
        ' old ones. The Try ignores the error raised when the table has not been created yet.
        Try : ds.Tables("PersonPayment").Clear() : Catch ex As Exception : End Try

        ' WhereUser and WhereCompany come right after "where" and are followed by " and", so
        ' together they must form a complete condition. Str adds a leading space to positive
        ' numbers, which Trim removes before padding, so index 0 gives "01" and index 10 gives
        ' "11". Single quotes in the year are doubled so they stay inside the SQL string.
        sqlStr = " select Distinct PRT_Payment.PersonID , PersonCode,FNameT,LNameT ,PNT_Person.Cmb1ID,PNT_Person.Cmb2ID, " & _
                 " PNT_Person.Cmb3ID, PNT_Person.Cmb4ID,PNT_Person.Cmb5ID,PNT_Person.Cmb6ID  " & _
                 " from ( PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID ) " & _
                 " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " & WhereUser & WhereCompany & _
                 "  and    PayMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'  and PayYear = '" & cmbYear.Text.Replace("'", "''") & "'  "
        da.GetDataset(ds, sqlStr, "PersonPayment")
        cmbPerson1.SetDataBinding(ds, "PersonPayment")
        cmbPerson2.SetDataBinding(ds, "PersonPayment")
    End Sub
    ''' <summary>
    ''' Runs only when the radio becomes checked, not when it is cleared. It stores the pay period
    ''' in the shared TM, TP and TY values and fills dsPersonID through
    ''' ComboPayroll.GetPersonPayment, which receives the period as well as the month and year.
    ''' </summary>
    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If Me.rdiPersonCode.Checked = True Then
            ' Month index 0 becomes "01". The period text is also left-padded to two characters,
            ' so "1" becomes "01" while "12" stays as it is.
            TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)
            ' An empty result leaves both person combos on their earlier data source instead of
            ' clearing them.
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then
                Exit Sub
            End If
            ' Both combos share one DataTable, so their lists always hold the same people.
            Me.cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            Me.cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
        End If
    End Sub
    ''' <summary>
    ''' Works out the month, period and year the same way as rdiPersonCode_CheckedChanged, then
    ''' copies them into PFMM, PFYY and PFPP. These are assigned before ShowDialog, so they already
    ''' hold the current selection while the frmNewEmp dialog is open.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)
        PFMM = TM
        PFYY = TY
        PFPP = TP
        Dim FNewEMPCC As New frmNewEmp
        ' ShowDialog blocks until the dialog closes. A form shown this way is not disposed when it
        ' closes, so Dispose is called here to release it.
        FNewEMPCC.ShowDialog()
        FNewEMPCC.Dispose()
    End Sub

    Private Sub GroupBox4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox4.Enter

    End Sub

    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter

    End Sub

    ''' <summary>
    ''' Sets the main form's caption back to ModuleNameCompany once this form has closed.
    ''' </summary>
    Private Sub frmDiskSSF_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub
End Class
