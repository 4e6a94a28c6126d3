' Loads payroll pay data for a chosen month, period and year, with optional filters for one
' person, a group-id range, and in or out status. getdata checks the combos, builds the shared
' WhGroup filter, and fills tables in two datasets: ds gets AddPerson (bound to cmbPerson1),
' IncomeShow, Payment and ClosePeriod, and dsLoad gets Load, which LoadData then reads. It then
' sets the toolbar and Add button for the customer and program type, and for some customers also
' by whether the period is closed. Option Compare Text makes string comparisons such as the
' ChkCust checks case-insensitive.
Option Compare Text

Imports Janus.Windows.GridEX

Partial Public Class frmSummery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' daLoad and dsLoad only serve the "Load" table, kept apart from the tables in ds.
    ''' </summary>
    Private daLoad As Mydata
    Private dsLoad As DataSet
    Private da As Mydata
    Private ds As DataSet
    ''' <summary>
    ''' getdata reads ID_GroupUser from this row in the close-period branch, so it must be set
    ''' before then or that line throws.
    ''' </summary>
    Private dr_GpUser As DataRow

    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents chkIn As System.Windows.Forms.RadioButton
    Friend WithEvents chkOut As System.Windows.Forms.RadioButton

    Public Sub getdata()
        Dim str As String
        Dim str4 As String
        ' PadLeft turns "1" into "01" so it matches the Select Case keys; any text other than "01"
        ' to "05" falls to the PeriodSP branch.
        Dim strPeriod As String = Trim(cmbPeriod.Text).PadLeft(2, "0")
        ' SelectedIndex is zero-based, so the first month gives 0 + 1 = 1, padded to "01".
        Dim strMonth As String = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        Dim strYear As String = cmbYear.Text
        ' Checks month, then period, then year; the first empty one is reported and the method
        ' exits before any table is cleared.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        ElseIf cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        ElseIf cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        End If
        ' Drops every table in dsLoad; any exception here is swallowed, so the rest of the load
        ' still runs.
        Try
            dsLoad.Tables.Clear()
        Catch ex As Exception
        End Try

        ' WhGroup is not declared here and is rebuilt from empty on every call, so filters from an
        ' earlier call don't carry over.
        WhGroup = ""
        Select Case strPeriod
            Case "01"
                WhGroup = " and PRT_DataPay.Period1 = 1 "
            Case "02"
                WhGroup = " and PRT_DataPay.Period2 = 1 "
            Case "03"
                WhGroup = " and PRT_DataPay.Period3 = 1"
            Case "04"
                WhGroup = "and PRT_DataPay.Period4 = 1"
            Case "05"
                WhGroup = "and PRT_DataPay.Period5 = 1 "
            Case Else
                WhGroup = "and PRT_DataPay.PeriodSP = 1 "
        End Select

        ' CkValue 2 adds a person filter and 3 adds a group range; any other value adds nothing
        ' beyond the period flag.
        Select Case CkValue

            Case 2
                If cmbPerson1.Text <> "" Then
                    WhGroup = WhGroup & "and PNT_Person.PersonID = " & SqlNumber(cmbPerson1.Value) & "  "
                End If
            Case 3
                If Trim(cmbGroup.Text) <> "" Then
                    ' If a group is chosen but either limit is blank, the method exits quietly
                    ' after tables have already been cleared.
                    If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
                        Exit Sub
                    End If

                    ' The group value picks the column: value 3 with limits 10 and 20 adds " and
                    ' cmb3id >= 10 and cmb3id <= 20". A value outside 1 to 6 adds no range.
                    Select Case cmbGroup.Value
                        Case 1
                            WhGroup = WhGroup & " and cmb1id >= " & SqlNumber(cmbLimit1.Value) & " and cmb1id <= " & SqlNumber(cmbLimit2.Value) & "  "
                        Case 2
                            WhGroup = WhGroup & " and cmb2id >= " & SqlNumber(cmbLimit1.Value) & " and cmb2id <= " & SqlNumber(cmbLimit2.Value) & " "
                        Case 3
                            WhGroup = WhGroup & " and cmb3id >= " & SqlNumber(cmbLimit1.Value) & " and cmb3id <= " & SqlNumber(cmbLimit2.Value) & " "
                        Case 4
                            WhGroup = WhGroup & " and cmb4id >= " & SqlNumber(cmbLimit1.Value) & " and cmb4id <= " & SqlNumber(cmbLimit2.Value) & " "
                        Case 5
                            WhGroup = WhGroup & " and cmb5id >= " & SqlNumber(cmbLimit1.Value) & " and cmb5id <= " & SqlNumber(cmbLimit2.Value) & " "
                        Case 6
                            WhGroup = WhGroup & " and cmb6id >= " & SqlNumber(cmbLimit1.Value) & " and cmb6id <= " & SqlNumber(cmbLimit2.Value) & " "
                    End Select
                End If
        End Select
        ' When both radio buttons are checked, or neither is, no status clause is added.
        If chkIn.Checked = True And chkOut.Checked = False Then
            WhGroup &= WherePersonStatus1
        ElseIf chkIn.Checked = False And chkOut.Checked = True Then
            WhGroup &= WherePersonStatus0
        End If
        Dim strCriteria As String = " and PayYear = '" & Replace(cmbYear.Text, "'", "''") & "' " &
                                " and PayMonth = '" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and PayPeriod = '" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' "

        ' payData is a separate Mydata on adoConn and only fills the Payment table.
        Dim payData As New Mydata(adoConn)
        Try
            ds.Tables("AddPerson").Clear()
            ds.Tables("Payment").Clear()
        Catch ex As Exception
        End Try

        Select Case strPeriod
            Case "01"
                str4 = " and  Period1 =1  "
            Case "02"
                str4 = " and  Period2 = 1 "
            Case "03"
                str4 = " and  Period3 = 1 "
            Case "04"
                str4 = " and  Period4 = 1 "
            Case "05"
                str4 = " and  Period5 = 1 "
            Case Else
                str4 = " and  PeriodSP = 1 "
        End Select
        ' When chkOut is checked, WherePersonStatus0 is appended again after WhGroup.
        If chkOut.Checked = True Then
            str = LoadSQLPayroll.sqlDataPay & " WHERE " & WhereUser & " and  pnt_Person.companyID = " & CompanyID & " " & WhGroup & WherePersonStatus0 & " order by PNT_Person.PersonID "
        Else
            str = LoadSQLPayroll.sqlDataPay & " WHERE " & WhereUser & " and  pnt_Person.companyID = " & CompanyID & " " & WhGroup & " order by PNT_Person.PersonID "
        End If


        da.GetDataset(ds, str, "AddPerson")

        ' Clearing the old bindings first stops a second binding from piling onto the combo on
        ' each reload.
        cmbPerson1.DataBindings.Clear()
        Me.cmbPerson1.SetDataBinding(ds, "AddPerson")
        Try
            ds.Tables("IncomeShow").Clear()
        Catch ex As Exception
        End Try
        ' Loads only income settings marked shown, not of type 'Z', for the current company.
        str = "select * from PR_ConfigIncome where IncomeShow=1 and IncomeType <> 'Z' and  ID_Company = " & CompanyID & " "
        da.GetDataset(ds, str, "IncomeShow")

        ' The PersonID=0 filter loads the Payment table's columns while limiting rows to PersonID
        ' 0.
        str = "Select * from PRT_Payment where PersonID=0"
        payData.GetDataset(ds, str, "Payment")

        Try
            dsLoad.Tables("Load").Clear()
        Catch ex As Exception
        End Try
        ' Load uses WhGroup without the extra chkOut clause and is sorted by PersonCode instead of
        ' PersonID.
        sqlStr = LoadSQLPayroll.sqlDataPay & " WHERE " & WhereUser & " and pnt_Person.companyID = " & CompanyID & " " & WhGroup & " order by  PersonCode"
        daLoad.GetDataset(dsLoad, sqlStr, "Load")

        ' LoadData runs only after "Load" is filled.
        Call LoadData()

        cmbPerson1.Enabled = True
        If ChkCust = "zenritra" Or ChkCust = "jalnoro" Then
            GetClosePeriod()
            ' The field is concatenated with "" and then compared with 2, so an empty value is
            ' converted too. Group 2 with CkEAfterProcess keeps edit mode even when the period is
            ' closed.
            If dr_GpUser("ID_GroupUser") & "" = 2 And CkEAfterProcess = True Then
                Call ToolsBarADE(tlbMenubar, mDBType.EditOnly, CkAdd(74), CkEdit(74), CkDel(74))
            Else
                ' Any matching close-period row switches to NoEdit and disables btnAdd.
                If ds.Tables("ClosePeriod").Rows.Count > 0 Then
                    Call ToolsBarADE(tlbMenubar, mDBType.NoEdit, CkAdd(74), CkEdit(74), CkDel(74))
                    btnAdd.Enabled = False
                Else
                    btnAdd.Enabled = True
                    Call ToolsBarADE(tlbMenubar, mDBType.EditOnly, CkAdd(74), CkEdit(74), CkDel(74))
                End If
            End If

        Else

            If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                Call ToolsBarADEEco(tlbMenubar, mDBType.EditOnly)
            Else
                Call ToolsBarADE(tlbMenubar, mDBType.EditOnly, CkAdd(74), CkEdit(74), CkDel(74))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills ClosePeriod for the company, year, month and period, padded the same way as in
    ''' getdata. getdata calls it before reading ds.Tables("ClosePeriod").
    ''' </summary>
    Private Sub GetClosePeriod()
        sqlStr = " Select * from PRT_ClosePeriod Where CompanyID=" & CompanyID &
                 " and Yr ='" & Replace(Trim(cmbYear.Text), "'", "''") & "'" &
                 " and MM ='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "'" &
                 " and PP ='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "'"
        Try
            ds.Tables("ClosePeriod").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "ClosePeriod")
    End Sub

    ''' <summary>
    ''' Formats with the invariant culture, so 1234.5 gives "1234.5" even where the local culture
    ''' would write "1234,5". A Nothing value becomes "0", and a value that isn't numeric throws.
    ''' </summary>
    Private Function SqlNumber(ByVal value As Object) As String
        Return Convert.ToDecimal(value).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
