' Loads payroll payment rows for a chosen year, month and period and pivots them into one row per
' employee in an Export table that the grid shows. RadioButton1 switches between two modes. In
' single mode every income and deduction of one period is listed, with totals. In compare mode one
' selected income is compared across two periods, with baht and percent differences. btnShow_Click
' checks the combo boxes, normalises the choices into the T* fields and builds SQL in
' ModulClass.sqlStr. It loads the result into ds table PRT_Payment through da.GetDataset, then
' fills ds or dscom Export, using dr2 as the running row. Option Compare Text makes every string
' comparison here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Imports VB = Microsoft.VisualBasic

Partial Public Class frmBeforeProcessEVSAVIO
    Inherits Form
    ''' <summary>
    ''' When checked, the WherePersonStatus1 fragment is left out of every WHERE clause built below.
    ''' Otherwise that fragment narrows the rows by person status.
    ''' </summary>
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Names of the two Export columns that compare mode treats as first period (ColCompare) and
    ''' second period (ColCompare2). Differences are computed as ColCompare2 minus ColCompare. They
    ''' must match the "income name, two spaces, year/month/period" column text built in the compare
    ''' loop, or the single-row branch always falls to the ColCompare2 side.
    ''' </summary>
    Dim ColCompare As String
    Dim ColCompare2 As String
    ''' <summary>
    ''' Normalised month of the first selection as a two-digit string, e.g. "03". It is kept as a
    ''' field so the validation, duplicate check and query building all read the same value.
    ''' </summary>
    Dim TMM As String
    Dim TMM2 As String
    Dim TPP As String
    Dim TPP2 As String
    Dim TYY As String
    Dim TYY2 As String
    ''' <summary>
    ''' Lower and upper bounds of the group range filter picked through cmbGroup2. The filter is
    ''' applied only when both bounds have text.
    ''' </summary>
    Friend WithEvents cmbLimit21 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit22 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' Export row currently being filled. It is kept at class level so it survives across loop
    ''' iterations: a payment row whose person already has an Export row writes into whichever row
    ''' was created last. That is correct only because the query sorts by PersonCode, which keeps
    ''' each person's rows together.
    ''' </summary>
    Dim dr2 As DataRow

#Region "Show"

    ''' <summary>
    ''' Validates the selections, builds and runs the payment query, and pivots the result into the
    ''' Export table. The whole flow runs on every click, and earlier results are cleared before new
    ''' ones are loaded.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click

        ' Single mode needs only the first year, month and period. Compare mode also needs the
        ' second set and the income chosen in MultiColumnCombo1. Each check stops at the first
        ' empty box and shows one message.
        If RadioButton1.Checked = True Then

            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf cmbPeriod.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf cmbYear.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

        Else

            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf cmbPeriod.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf cmbYear.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf cmbMonth2.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf cmbPeriod2.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf cmbYear2.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf MultiColumnCombo1.Text = "" Then
                MessageBox.Show("กรุณาเลือกฟิลด์ข้อมูลเปรียบเทียบ ", Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

        End If

        ' The second set is computed in both modes, but only compare mode reads it.
        TYY = Trim(cmbYear.Text)
        ' Month comes from the list position, not the text. For example, SelectedIndex 2 gives 3,
        ' which becomes "3" and is padded to "03" to match the stored PayMonth format. A period
        ' typed as "5" likewise becomes "05".
        TMM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TPP = Trim(cmbPeriod.Text).PadLeft(2, "0")

        TYY2 = Trim(cmbYear2.Text)
        TMM2 = Trim(cmbMonth2.SelectedIndex + 1).PadLeft(2, "0")
        TPP2 = Trim(cmbPeriod2.Text).PadLeft(2, "0")

        ' Comparing a period with itself would give zero differences for everyone, so compare mode
        ' rejects identical year, month and period on both sides.
        If RadioButton1.Checked = False And TYY = TYY2 And TMM = TMM2 And TPP = TPP2 Then
            MessageBox.Show("คุณเลือก ปี เดือน งวด ซ้ำกัน", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Called before the old payment rows are cleared and the new query is built.
        GetBeforeProcess()
        ' On the first click the PRT_Payment table may not exist yet. The resulting exception is
        ' swallowed so the load below can create it.
        Try
            ds.Tables("PRT_Payment").Clear()
        Catch ex As Exception
        End Try

        If RadioButton1.Checked = True Then

            ' Single mode query. It uses the same column list and joins as both halves of the
            ' compare query. The left joins to the PNM lookup tables are there only so the group
            ' range filters further down can test their code columns.
            ModulClass.sqlStr = "select distinct  PNT_Person.resignstatus, PRT_Payment.PersonID,PersonCode,PNT_Person.FnameT,PNT_Person.Lnamet,PNT_Person.FnameE,PNT_Person.LnameE,Payyear,PayMonth,PayPeriod,PRT_Payment.incomeAuto,PR_ConfigIncome.incomeNameT ,PR_ConfigIncome.incomeNameE ,amount,incometype"
            ModulClass.sqlStr = ModulClass.sqlStr & " from PRT_Payment "
            ModulClass.sqlStr = ModulClass.sqlStr & " inner join PR_ConfigIncome on PR_ConfigIncome.incomeAuto = PRT_Payment.incomeAuto "
            ModulClass.sqlStr = ModulClass.sqlStr & " inner join PNT_Person on PNT_Person.PersonID = PRT_Payment.PersonID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Level ON PNT_Person.LevelID =PNM_Level.LevelID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_EmpType ON PNT_Person.EmpTypeID =PNM_EmpType.EmpTypeID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary =PNM_TypeProcessSalary.TypeProcessSalaryName "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Contract ON PNT_Person.ContractID =PNM_Contract.ContractID "

            ' Both branches filter on the period, on income types A, E and Z, on non-zero amounts
            ' and on the company's income configuration. They differ only by the person-status
            ' fragment. No income filter is applied, so every income of the period is returned.
            If CheckBox1.Checked Then
                ModulClass.sqlStr = ModulClass.sqlStr & " where " & ModulClass.WhereUser & ModulClass.WhereCompany & " and payyear = '" & TYY.Replace("'", "''") & "' and paymonth = '" & TMM & "' and payPeriod = '" & TPP.Replace("'", "''") & "' and incometype in('A','E','Z') and amount <> 0  and PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID & " "
            Else
                ModulClass.sqlStr = ModulClass.sqlStr & " where " & ModulClass.WhereUser & ModulClass.WhereCompany & ModulClass.WherePersonStatus1 & " and payyear = '" & TYY.Replace("'", "''") & "' and paymonth = '" & TMM & "' and payPeriod = '" & TPP.Replace("'", "''") & "' and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID & "  "
            End If
        Else
            ' Compare mode builds two SELECTs joined by UNION: the first for period one, the
            ' second for period two. Both are limited to the single income chosen in
            ' MultiColumnCombo1.
            ModulClass.sqlStr = " select distinct  PNT_Person.resignstatus,PRT_Payment.PersonID,PersonCode,PNT_Person.FnameT,PNT_Person.Lnamet,PNT_Person.FnameE,PNT_Person.LnameE,Payyear,PayMonth,PayPeriod,PRT_Payment.incomeAuto,PR_ConfigIncome.incomeNameT ,PR_ConfigIncome.incomeNameE ,amount,incometype"
            ModulClass.sqlStr = ModulClass.sqlStr & " from PRT_Payment "
            ModulClass.sqlStr = ModulClass.sqlStr & " inner join PR_ConfigIncome on PR_ConfigIncome.incomeAuto = PRT_Payment.incomeAuto "
            ModulClass.sqlStr = ModulClass.sqlStr & " inner join PNT_Person on PNT_Person.PersonID = PRT_Payment.PersonID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Level ON PNT_Person.LevelID =PNM_Level.LevelID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_EmpType ON PNT_Person.EmpTypeID =PNM_EmpType.EmpTypeID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary =PNM_TypeProcessSalary.TypeProcessSalaryName "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Contract ON PNT_Person.ContractID =PNM_Contract.ContractID "

            If CheckBox1.Checked Then
                ModulClass.sqlStr = ModulClass.sqlStr & " where " & ModulClass.WhereUser & ModulClass.WhereCompany & " and PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID
            Else
                ModulClass.sqlStr = ModulClass.sqlStr & " where " & ModulClass.WhereUser & ModulClass.WhereCompany & ModulClass.WherePersonStatus1 & " and PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID
            End If

            ' Period one conditions plus the chosen incomeAuto value, read from the dropdown list
            ' and quoted through QuoteText.
            ModulClass.sqlStr += " and payyear = '" & TYY.Replace("'", "''") & "' and paymonth = '" & TMM & "' and payPeriod = '" & TPP.Replace("'", "''") & "' and incometype in('A','E','Z') and amount <> 0 and PRT_Payment.incomeAuto = '" & QuoteText(MultiColumnCombo1.DropDownList.GetValue("incomeAuto")) & "' "


            ' Group and person filters are added here to the first SELECT. The same filters are
            ' added again after the If block, where they attach to the second SELECT, so both
            ' halves select the same people.
            If Trim(cmbGroup2.Text) <> "" Then
                If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then

                Else
                    ' cmbGroup2.Value picks which lookup code the range applies to: 1 to 6 are the
                    ' Cmb1 to Cmb6 codes, 7 position, 8 level, 9 contract, 10 employee type and 11
                    ' salary process type. Case 9 compares ContractID itself rather than a code
                    ' column. Any other value adds no condition.
                    Select Case cmbGroup2.Value
                        Case Is = 1
                            ModulClass.sqlStr += " and PNM_cmb1.cmb1Code >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb1.cmb1Code <= '" & QuoteText(cmbLimit22.Value) & "'  "
                        Case Is = 2
                            ModulClass.sqlStr += " and PNM_cmb2.cmb2Code >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb2.cmb2Code <= '" & QuoteText(cmbLimit22.Value) & "' "
                        Case Is = 3
                            ModulClass.sqlStr += " and PNM_cmb3.cmb3Code  >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb3.cmb3Code <= '" & QuoteText(cmbLimit22.Value) & "' "
                        Case Is = 4
                            ModulClass.sqlStr += " and PNM_cmb4.cmb4Code >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb4.cmb4Code <= '" & QuoteText(cmbLimit22.Value) & "' "
                        Case Is = 5
                            ModulClass.sqlStr += " and PNM_cmb5.cmb5Code  >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb5.cmb5Code <= '" & QuoteText(cmbLimit22.Value) & "' "
                        Case Is = 6
                            ModulClass.sqlStr += " and PNM_cmb6.cmb6Code >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb6.cmb6Code <= '" & QuoteText(cmbLimit22.Value) & "' "
                        Case Is = 7
                            ModulClass.sqlStr += " and PNM_Position.PositionCode >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_Position.PositionCode  <= '" & QuoteText(cmbLimit22.Value) & "' "
                        Case Is = 8
                            ModulClass.sqlStr += " and PNM_Level.LevelCode >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_Level.LevelCode  <= '" & QuoteText(cmbLimit22.Value) & "' "
                        Case Is = 9
                            ModulClass.sqlStr += " and PNM_Contract.ContractID >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_Contract.ContractID  <= '" & QuoteText(cmbLimit22.Value) & "' "
                        Case Is = 10
                            ModulClass.sqlStr += " and PNM_EmpType.EmpTypeCode >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_EmpType.EmpTypeCode  <= '" & QuoteText(cmbLimit22.Value) & "' "
                        Case Is = 11
                            ModulClass.sqlStr += " and PNM_TypeProcessSalary.TypeProcessSalaryCode >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_TypeProcessSalary.TypeProcessSalaryCode  <= '" & QuoteText(cmbLimit22.Value) & "' "
                    End Select
                End If
            End If

            ' Person filter rules: only the first code gives an exact match, and both codes give
            ' an inclusive range. Only the second code adds no condition, because neither branch
            ' handles that case.
            If Trim(cmbPerson11.Text) <> "" Or Trim(cmbPerson22.Text) <> "" Then

                If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then
                    ModulClass.sqlStr = ModulClass.sqlStr & " and PNT_Person.PersonCode = '" & cmbPerson11.Text.Replace("'", "''") & "'"
                ElseIf Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "" Then
                    ModulClass.sqlStr = ModulClass.sqlStr & " and PNT_Person.PersonCode >= '" & cmbPerson11.Text.Replace("'", "''") & "' and PNT_Person.PersonCode <= '" & cmbPerson22.Text.Replace("'", "''") & "'"
                End If

            End If

            ' UNION also drops rows that are identical in every column across the two halves. The
            ' column lists must stay in the same order and type for the union to run.
            ModulClass.sqlStr += " union "
            ModulClass.sqlStr = ModulClass.sqlStr & " select distinct PNT_Person.resignstatus,PRT_Payment.PersonID,PersonCode,PNT_Person.FnameT,PNT_Person.Lnamet,PNT_Person.FnameE,PNT_Person.LnameE,Payyear,PayMonth,PayPeriod,PRT_Payment.incomeAuto,PR_ConfigIncome.incomeNameT,PR_ConfigIncome.incomeNameE ,amount,incometype"
            ModulClass.sqlStr = ModulClass.sqlStr & " from PRT_Payment "
            ModulClass.sqlStr = ModulClass.sqlStr & " inner join PR_ConfigIncome on PR_ConfigIncome.incomeAuto = PRT_Payment.incomeAuto "
            ModulClass.sqlStr = ModulClass.sqlStr & " inner join PNT_Person on PNT_Person.PersonID = PRT_Payment.PersonID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Level ON PNT_Person.LevelID =PNM_Level.LevelID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_EmpType ON PNT_Person.EmpTypeID =PNM_EmpType.EmpTypeID "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary =PNM_TypeProcessSalary.TypeProcessSalaryName "
            ModulClass.sqlStr = ModulClass.sqlStr & " Left JOIN PNM_Contract ON PNT_Person.ContractID =PNM_Contract.ContractID "

            If CheckBox1.Checked Then
                ModulClass.sqlStr = ModulClass.sqlStr & " where " & ModulClass.WhereUser & ModulClass.WhereCompany & " and PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID
            Else
                ModulClass.sqlStr = ModulClass.sqlStr & " where " & ModulClass.WhereUser & ModulClass.WhereCompany & ModulClass.WherePersonStatus1 & " and PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID & " "
            End If
            ' The second half uses the second period's values with the same income filter.
            ModulClass.sqlStr += " and payyear = '" & TYY2.Replace("'", "''") & "' and paymonth = '" & TMM2 & "' and payPeriod = '" & TPP2.Replace("'", "''") & "' and incometype in('A','E','Z') and amount <> 0 and PRT_Payment.incomeAuto = '" & QuoteText(MultiColumnCombo1.DropDownList.GetValue("incomeAuto")) & "' "

        End If

        ' In single mode this is the only place the group filter is applied. In compare mode it
        ' attaches to the second SELECT after the UNION, mirroring the copy above.
        If Trim(cmbGroup2.Text) <> "" Then
            If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then

            Else
                Select Case cmbGroup2.Value
                    Case Is = 1
                        ModulClass.sqlStr += " and PNM_cmb1.cmb1Code >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb1.cmb1Code <= '" & QuoteText(cmbLimit22.Value) & "'  "
                    Case Is = 2
                        ModulClass.sqlStr += " and PNM_cmb2.cmb2Code >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb2.cmb2Code <= '" & QuoteText(cmbLimit22.Value) & "' "
                    Case Is = 3
                        ModulClass.sqlStr += " and PNM_cmb3.cmb3Code  >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb3.cmb3Code <= '" & QuoteText(cmbLimit22.Value) & "' "
                    Case Is = 4
                        ModulClass.sqlStr += " and PNM_cmb4.cmb4Code >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb4.cmb4Code <= '" & QuoteText(cmbLimit22.Value) & "' "
                    Case Is = 5
                        ModulClass.sqlStr += " and PNM_cmb5.cmb5Code  >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb5.cmb5Code <= '" & QuoteText(cmbLimit22.Value) & "' "
                    Case Is = 6
                        ModulClass.sqlStr += " and PNM_cmb6.cmb6Code >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_cmb6.cmb6Code <= '" & QuoteText(cmbLimit22.Value) & "' "
                    Case Is = 7
                        ModulClass.sqlStr += " and PNM_Position.PositionCode >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_Position.PositionCode  <= '" & QuoteText(cmbLimit22.Value) & "' "
                    Case Is = 8
                        ModulClass.sqlStr += " and PNM_Level.LevelCode >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_Level.LevelCode  <= '" & QuoteText(cmbLimit22.Value) & "' "
                    Case Is = 9
                        ModulClass.sqlStr += " and PNM_Contract.ContractID >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_Contract.ContractID  <= '" & QuoteText(cmbLimit22.Value) & "' "
                    Case Is = 10
                        ModulClass.sqlStr += " and PNM_EmpType.EmpTypeCode >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_EmpType.EmpTypeCode  <= '" & QuoteText(cmbLimit22.Value) & "' "
                    Case Is = 11
                        ModulClass.sqlStr += " and PNM_TypeProcessSalary.TypeProcessSalaryCode >= '" & QuoteText(cmbLimit21.Value) & "' and PNM_TypeProcessSalary.TypeProcessSalaryCode  <= '" & QuoteText(cmbLimit22.Value) & "' "
                End Select
            End If
        End If

        ' Same person filter rules as above. An exact match needs only the first code, and a range
        ' needs both.
        If Trim(cmbPerson11.Text) <> "" Or Trim(cmbPerson22.Text) <> "" Then

            If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then
                ModulClass.sqlStr = ModulClass.sqlStr & " and PNT_Person.PersonCode = '" & cmbPerson11.Text.Replace("'", "''") & "'"
            ElseIf Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "" Then
                ModulClass.sqlStr = ModulClass.sqlStr & " and PNT_Person.PersonCode >= '" & cmbPerson11.Text.Replace("'", "''") & "' and PNT_Person.PersonCode <= '" & cmbPerson22.Text.Replace("'", "''") & "'"
            End If

        End If

        ' In compare mode the ORDER BY sorts the whole union result. Both pivot loops rely on this
        ' grouping of rows by PersonCode to reuse dr2.
        ModulClass.sqlStr = ModulClass.sqlStr & " order by  PNT_Person.PersonCode"

        ' Fills ds with the query result under the table name PRT_Payment.
        da.GetDataset(ds, ModulClass.sqlStr, "PRT_Payment")


        ' With no rows, the grid's columns are cleared as well as its data, and the method stops
        ' before any Export table is touched.
        If ds.Tables("PRT_Payment").Rows.Count = 0 Then
            gexBeforeProcess.ClearStructure()
            MessageBox.Show("ไม่มีข้อมูลหลังการประมวลผล ใน ปี เดือน งวด นี้", "ข้อความ")
            Exit Sub
        End If

        Dim R As Integer = 0

        If RadioButton1.Checked = True Then

            Try
                ' Clears single mode's Export table. An exception, such as when ds does not yet
                ' hold an Export table, is ignored.
                ds.Tables("Export").Clear()
            Catch ex As Exception

            End Try

            ' Single mode pivot: each payment row becomes one cell in its person's Export row,
            ' named after the income, and feeds that person's running totals.
            For Each dr1 As DataRow In ds.Tables("PRT_Payment").Rows

                ' Looks up an existing Export row for this person. The code column is "Personcode"
                ' in English and the Thai column name otherwise, and quotes in the code are
                ' doubled for the filter expression.
                Dim dv As New DataView(ds.Tables("Export"))
                If ModulClass.Lang = "E" Then
                    dv.RowFilter = " Personcode = '" & Replace(dr1("PersonCode") & "", "'", "''") & "'  "
                Else
                    dv.RowFilter = " รหัสพนักงาน = '" & Replace(dr1("PersonCode") & "", "'", "''") & "'  "
                End If

                If dv.Count = 0 Then
                    dr2 = ds.Tables("Export").NewRow
                    If ModulClass.Lang = "E" Then
                        dr2("Personcode") = dr1("PersonCode") & ""
                        dr2("Name - Surname") = dr1("FnameE") & "" & "   " & dr1("LnameE")
                        dr2("Personcode - Name Surname") = dr1("PersonCode") & " " & dr2("Name - Surname")
                        ' A true resignstatus is shown as the regular label, and anything else as
                        ' the resigned label, in the active language.
                        If dr1("Resignstatus") = True Then
                            dr2("Resign status") = "Regular"
                        Else
                            dr2("Resign status") = "Resign"
                        End If
                    Else
                        dr2("รหัสพนักงาน") = dr1("PersonCode") & ""
                        dr2("ชื่อ - นามสกุล") = dr1("FnameT") & "" & "   " & dr1("LnameT")
                        dr2("รหัสพนักงาน - ชื่อสกุล") = dr1("PersonCode") & " " & dr2("ชื่อ - นามสกุล")
                        If dr1("resignstatus") = True Then
                            dr2("สถานะคนลาออก") = "ปกติ"
                        Else
                            dr2("สถานะคนลาออก") = "ลาออก"
                        End If
                    End If

                    ' Only single mode stores PersonID on the Export row.
                    dr2("PersonID") = dr1("PersonID")
                    ds.Tables("Export").Rows.Add(dr2)
                End If

                ' Writing to a column named after an income that Export lacks raises an exception.
                ' The empty Catch skips that payment row and leaves the row's totals unchanged.
                Try

                    If ModulClass.Lang = "E" Then

                        ' Val on the value joined with "" turns a DBNull amount into 0 instead of
                        ' failing.
                        dr2.Item(dr1("incomeNameE") & "") = Val(dr1("Amount") & "")
                        ' Type A adds to total income and E adds to total deduction. Z only fills
                        ' its own column and affects neither total.
                        If dr1("incometype") = "A" Then
                            dr2("Total Income") = Val(dr2("Total Income") & "") + Val(dr1("Amount") & "")
                        ElseIf dr1("incometype") = "E" Then
                            dr2("Total Deduct") = Val(dr2("Total Deduct") & "") + Val(dr1("Amount") & "")
                        Else

                        End If
                        ' Net is recomputed after every row, so it is final once the person's last
                        ' row is read. For example, A rows of 15000 and 500 and an E row of 750
                        ' give 15500 - 750 = 14250.
                        dr2("IncomeNet") = Val(dr2("Total Income") & "") - Val(dr2("Total Deduct") & "")

                    Else

                        dr2.Item(dr1("incomeNameT") & "") = Val(dr1("Amount") & "")
                        If dr1("incometype") = "A" Then
                            dr2("รวมรายได้") = Val(dr2("รวมรายได้") & "") + Val(dr1("Amount") & "")
                        ElseIf dr1("incometype") = "E" Then
                            dr2("รวมรายจ่าย") = Val(dr2("รวมรายจ่าย") & "") + Val(dr1("Amount") & "")
                        Else

                        End If
                        dr2("สุทธิ") = Val(dr2("รวมรายได้") & "") - Val(dr2("รวมรายจ่าย") & "")

                    End If

                Catch ex As Exception

                End Try

            Next

        Else

            ' Compare mode pivot writes into dscom's Export table rather than ds's. Each row
            ' supplies one of the two compared columns for its person.
            For Each dr1 As DataRow In ds.Tables("PRT_Payment").Rows

                ' Compare mode does not clear dscom Export here. An existing row for the person is
                ' matched by code, so only new people get new rows.
                Dim dv As New DataView(dscom.Tables("Export"))
                If ModulClass.Lang = "E" Then
                    dv.RowFilter = " Personcode = '" & Replace(dr1("PersonCode") & "", "'", "''") & "'  "
                    If dv.Count = 0 Then
                        dr2 = dscom.Tables("Export").NewRow
                        dr2("Personcode") = dr1("PersonCode") & ""
                        dr2("Name - Surname") = dr1("FnameE") & "" & "   " & dr1("LnameE")
                        dr2("Personcode - Name Surname") = dr1("PersonCode") & " " & dr2("Name - Surname")
                        If dr1("resignstatus") = True Then
                            dr2("Resign status") = "Regular"
                        Else
                            dr2("Resign status") = "Resign"
                        End If

                        dscom.Tables("Export").Rows.Add(dr2)
                    End If

                    Dim item As String
                    ' Column name for this amount: the income name, two spaces, then
                    ' year/month/period as stored. It must match ColCompare or ColCompare2.
                    item = dr1("incomeNameE") & "  " & dr1("Payyear") & "/" & dr1("PayMonth") & "/" & dr1("PayPeriod")
                    Dim drS As DataRow()
                    ' Counts this person's rows in the query result. With one income selected, 2
                    ' means the person was paid in both periods, and 1 means only one period.
                    drS = ds.Tables("PRT_Payment").Select("PersonCode='" & Replace(dr1("PersonCode") & "", "'", "''") & "'")

                    ' With both periods present, each of the two rows sets its own column and
                    ' recomputes the differences. After the second row the figures are final. For
                    ' example, 1000 then 1200 gives a difference of 200 and 200 / 1200 * 100 =
                    ' about 16.67 percent.
                    If drS.Length = 2 Then
                        dr2(item) = Val(dr1("Amount") & "")
                        dr2("Difference (Baht)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                        dr2("Difference (%)") = Val(dr2("Difference (Baht)") & "") / Val(dr2(ColCompare2) & "") * 100
                    Else
                        ' With only one period present, the missing side is set to 0. Only period
                        ' one gives a difference of minus the amount and a percent of 0. Only
                        ' period two, for example 500, gives a difference of 500 and 500 / 500 *
                        ' 100 = 100 percent.
                        If item = ColCompare Then
                            dr2(ColCompare) = Val(dr1("Amount") & "")
                            dr2(ColCompare2) = 0
                            dr2("Difference (Baht)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                            dr2("Difference (%)") = 0
                        Else
                            dr2(ColCompare) = 0
                            dr2(ColCompare2) = Val(dr1("Amount") & "")
                            dr2("Difference (Baht)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                            dr2("Difference (%)") = Val(dr2("Difference (Baht)") & "") / Val(dr2(ColCompare2) & "") * 100
                        End If

                    End If

                Else
                    ' Thai branch. It follows the same steps as the English branch above, using
                    ' the Thai column names for code, name, resign status and differences.
                    dv.RowFilter = " รหัสพนักงาน = '" & Replace(dr1("PersonCode") & "", "'", "''") & "'  "
                    If dv.Count = 0 Then
                        dr2 = dscom.Tables("Export").NewRow
                        dr2("รหัสพนักงาน") = dr1("PersonCode") & ""
                        dr2("ชื่อ - นามสกุล") = dr1("FnameT") & "" & "   " & dr1("LnameT")
                        dr2("รหัสพนักงาน - ชื่อสกุล") = dr1("PersonCode") & " " & dr2("ชื่อ - นามสกุล")
                        If dr1("resignstatus") = True Then
                            dr2("สถานะคนลาออก") = "ปกติ"
                        Else
                            dr2("สถานะคนลาออก") = "ลาออก"
                        End If

                        dscom.Tables("Export").Rows.Add(dr2)
                    End If

                    Dim item As String
                    item = dr1("incomeNameT") & "  " & dr1("Payyear") & "/" & dr1("PayMonth") & "/" & dr1("PayPeriod")
                    Dim drS As DataRow()
                    drS = ds.Tables("PRT_Payment").Select("PersonCode='" & Replace(dr1("PersonCode") & "", "'", "''") & "'")

                    ' Same two-row rule as the English branch: both rows write their own column,
                    ' and the second leaves the final difference and percent.
                    If drS.Length = 2 Then
                        dr2(item) = Val(dr1("Amount") & "")
                        dr2("ส่วนต่าง (บาท)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                        dr2("ส่วนต่างคิดเป็น (%)") = Val(dr2("ส่วนต่าง (บาท)") & "") / Val(dr2(ColCompare2) & "") * 100
                    Else
                        ' Single-period case in Thai columns. Period one only gives a negative
                        ' difference and 0 percent, and period two only gives 100 percent.
                        If item = ColCompare Then
                            dr2(ColCompare) = Val(dr1("Amount") & "")
                            dr2(ColCompare2) = 0
                            dr2("ส่วนต่าง (บาท)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                            dr2("ส่วนต่างคิดเป็น (%)") = 0
                        Else
                            dr2(ColCompare) = 0
                            dr2(ColCompare2) = Val(dr1("Amount") & "")
                            dr2("ส่วนต่าง (บาท)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                            dr2("ส่วนต่างคิดเป็น (%)") = Val(dr2("ส่วนต่าง (บาท)") & "") / Val(dr2(ColCompare2) & "") * 100
                        End If

                    End If

                End If

            Next

        End If
        ' Reloads the Janus grid from its bound data and repaints it so the new Export rows
        ' appear.
        gexBeforeProcess.Refetch()
        gexBeforeProcess.Refresh()

    End Sub

    ''' <summary>
    ''' Converts any value to a string, with Nothing becoming empty, and doubles single quotes so it
    ''' can sit inside a quoted SQL literal. For example, O'Brien becomes O''Brien.
    ''' </summary>
    Private Shared Function QuoteText(ByVal value As Object) As String
        Return (value & "").Replace("'", "''")
    End Function

#End Region

End Class
