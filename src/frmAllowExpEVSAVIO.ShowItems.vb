' Builds an income and deduction grid in one of two modes, chosen by RadioButton1. In list mode,
' two SQL statements run for the selected year, month and period. One returns each person's
' amounts, and the other returns persons who have pay data but no amounts. The PRT_Payment rows
' are then pivoted into one Export row per person, with a column per income name plus running
' totals. In comparison mode, a UNION fetches one chosen income for two periods and pivots it into
' dscom's Export table, with both amounts and their difference in baht and percent. Filters from
' the controls are spliced into the SQL as text, and Option Compare Text makes the plain = string
' comparisons here case-insensitive.
Option Compare Text

Imports Janus.Windows.GridEX

Partial Public Class frmAllowExpEVSAVIO
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Current Export row being filled. It is kept at class level so that, while consecutive
    ''' PRT_Payment rows belong to the same person, later loop iterations keep writing into the row
    ''' that the first of them created.
    ''' </summary>
    Dim dr2 As DataRow

    ''' <summary>
    ''' Validates the period inputs, assembles SQL from the filter controls, loads PRT_Payment,
    ''' pivots it into an Export table and binds gexBeforeProcess to it. Every validation failure
    ''' shows an error box and leaves before any query runs or any table is touched.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' List mode needs only the first month, period and year. Comparison mode (the Else branch)
        ' also needs the second set and an income picked in MultiColumnCombo1.
        If RadioButton1.Checked = True Then
            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            End If
            If cmbPeriod.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            End If
            If cmbYear.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            End If
        Else
            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            End If
            If cmbPeriod.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            End If
            If cmbYear.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            End If

            ' The second month, period and year are checked only in comparison mode, the only mode
            ' whose SQL reads TYY2, TMM2 and TPP2.
            If cmbMonth2.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            End If
            If cmbPeriod2.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            End If
            If cmbYear2.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            End If
            ' The income is required because both halves of the comparison UNION filter on its
            ' incomeAuto value; list mode never reads this combo.
            If MultiColumnCombo1.Text = "" Then
                MessageBox.Show("กรุณาเลือกฟิลด์ข้อมูลเปรียบเทียบ ", Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            End If
        End If


        ' str selects persons with amounts in the period and str2 persons without. str21 and str22
        ' collect the group and person-code filters placed inside each statement's PersonID
        ' subquery.
        Dim str As String = ""
        Dim str2 As String = ""
        Dim str21 As String = ""
        Dim str22 As String = ""

        Dim i As Integer

        TYY = Trim(cmbYear.Text)
        ' The month comes from the list position, not the text. Index 0 gives 1, padded to "01",
        ' and index 11 gives "12"; with no selection SelectedIndex is -1, giving "00". Being built
        ' from an integer it holds only digits, which is why it is embedded without SqlText.
        TMM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        ' Period text is left-padded, so "3" becomes "03" to match the two-digit AmountPeriod
        ' values compared later.
        TPP = Trim(cmbPeriod.Text).PadLeft(2, "0")

        ' The second period set is computed in both modes, but only the second SELECT of the
        ' comparison UNION reads it.
        TYY2 = Trim(cmbYear2.Text)
        TMM2 = Trim(cmbMonth2.SelectedIndex + 1).PadLeft(2, "0")
        TPP2 = Trim(cmbPeriod2.Text).PadLeft(2, "0")


        Call GetBeforeProcess()

        ' The clear is guarded because PRT_Payment may not exist on the first click. Tables
        ' returns Nothing for a missing name, and the resulting exception is swallowed; when the
        ' table exists, rows from the previous click are dropped before reloading.
        Try
            ds.Tables("PRT_Payment").Clear()
        Catch ex As Exception
        End Try
        ' WhGroup restricts PRT_DataPay to rows flagged for the chosen period column. Only the
        ' list-mode statements append it.
        WhGroup = ""

        ' The test uses the raw combo text, so only exactly "01" to "05" select Period1 to
        ' Period5. Any other text, including an unpadded "3", falls through to PeriodSP.
        If cmbPeriod.Text = "01" Then
            WhGroup = " and PRT_DataPay.Period1 = 1 "
        ElseIf cmbPeriod.Text = "02" Then
            WhGroup = " and PRT_DataPay.Period2 = 1 "
        ElseIf cmbPeriod.Text = "03" Then
            WhGroup = " and PRT_DataPay.Period3 = 1"
        ElseIf cmbPeriod.Text = "04" Then
            WhGroup = "and PRT_DataPay.Period4 = 1"

        ElseIf cmbPeriod.Text = "05" Then
            WhGroup = "and PRT_DataPay.Period5 = 1 "
        Else
            WhGroup = "and PRT_DataPay.PeriodSP = 1 "
        End If

        ' List mode builds str21 first, because it is spliced inside str's PersonID subquery
        ' before that subquery's closing parenthesis is written.
        If RadioButton1.Checked = True Then
            If Trim(cmbGroup2.Text) <> "" Then
                ' A range filter is added only when both limits are filled; with either limit
                ' blank the group selection is ignored.
                If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then
                Else
                    ' The group value picks the column the two limits bound inclusively: 1 to 6
                    ' the PNM_cmb tables, 7 PNM_Position, 8 PNM_Level, 9 PNM_Contract, 10
                    ' PNM_Emptype, 11 PNM_TypeProcesssalary. Any other value adds nothing.
                    Select Case cmbGroup2.Value
                        Case 1
                            ' SqlText doubles single quotes, so a quote inside a code stays inside
                            ' the quoted literal.
                            str21 += " and PNM_cmb1.cmb1Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb1.cmb1Code <= '" & SqlText(cmbLimit22.Value) & "'  "
                        Case 2
                            str21 += " and PNM_cmb2.cmb2Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb2.cmb2Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 3
                            str21 += " and PNM_cmb3.cmb3Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb3.cmb3Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 4
                            str21 += " and PNM_cmb4.cmb4Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb4.cmb4Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 5
                            str21 += " and PNM_cmb5.cmb5Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb5.cmb5Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 6
                            str21 += " and PNM_cmb6.cmb6Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb6.cmb6Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 7
                            str21 += " and PNM_Position.PositionCode >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Position.PositionCode  <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 8
                            str21 += " and PNM_Level.LevelCode >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Level.LevelCode  <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 9
                            str21 += " and PNM_Contract.ContractID >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Contract.ContractID  <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 10
                            str21 += " and PNM_Emptype.EmptypeCode >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Emptype.EmptypeCode  <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 11
                            str21 += " and PNM_TypeProcesssalary.TypeProcesssalary >= '" & SqlText(cmbLimit21.Value) & "' and PNM_TypeProcesssalary.TypeProcesssalary  <= '" & SqlText(cmbLimit22.Value) & "' "
                    End Select
                End If
            End If
            ' With only the first person box filled, the filter is an exact match, and with both
            ' it is an inclusive range. The second box filled alone adds no person filter.
            If Trim(cmbPerson11.Text) <> "" Or Trim(cmbPerson22.Text) <> "" Then
                If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then
                    str21 += " and PNT_Person.PersonCode = '" & SqlText(cmbPerson11.Text) & "'"
                ElseIf (Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "") Then
                    str21 += " and PNT_Person.PersonCode >= '" & SqlText(cmbPerson11.Text) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson22.Text) & "'"
                End If
            End If

            ' ckh is 1 here and 0 in str2, so rows from the two statements can be told apart once
            ' both are loaded under the PRT_Payment name.
            str = "SELECT 1 as ckh,PNT_Person.resignstatus, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PR_ConfigIncome.incomeNameT ,PR_ConfigIncome.incomeNameE ,PRT_Amount.AmountMoney ,PR_ConfigIncome.incometype"
            str += "  FROM PNT_Person "
            str += " INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID "
            str += " INNER JOIN PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID   "
            ' The income definition is matched on both incomeAuto and the person's CompanyID, so
            ' only definitions belonging to that person's company join.
            str += " inner join PR_ConfigIncome on PR_ConfigIncome.incomeAuto = PRT_Amount.incomeAuto AND PNT_Person.CompanyID = PR_ConfigIncome.ID_Company"

            ' With CheckBox1 the company comes from CompanyID, and the WhereCompany and
            ' WherePersonStatus1 fragments are left out. Otherwise those two fragments follow
            ' WhereUser.
            If CheckBox1.Checked Then
                str += " where " & WhereUser & " and PNT_Person.CompanyID = " & CompanyID & "  "
            Else
                str += " where " & WhereUser & WhereCompany & WherePersonStatus1 & " "
            End If


            ' chkshowcontri widens IncomeCodeFix from '1' to also Contri1, Contri2 and TaxContri.
            ' Both branches otherwise apply the same period, type A/E, incomeshow and WhGroup
            ' conditions.
            If chkshowcontri.Checked Then
                ' The PersonID IN subquery opened at the end of this string stays open. The joins
                ' appended next and the Where built from str21 belong to it, and its closing
                ' parenthesis is written only with that Where.
                str += " and  PRT_Amount.AmountPeriod ='" & SqlText(TPP) & "' AND PRT_Amount.AmountMonth ='" & TMM & "' AND PRT_Amount.AmountYear = '" & SqlText(TYY) & "' and incometype in('A','E') and (IncomeCodeFix='1' or IncomeCodeFix = 'Contri1' or IncomeCodeFix = 'Contri2' or IncomeCodeFix = 'TaxContri')  and  incomeshow='1' " & WhGroup & " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM   PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
            Else
                str += " and  PRT_Amount.AmountPeriod ='" & SqlText(TPP) & "' AND PRT_Amount.AmountMonth ='" & TMM & "' AND PRT_Amount.AmountYear = '" & SqlText(TYY) & "' and incometype in('A','E') and incomecodefix='1'  and  incomeshow='1' " & WhGroup & " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM   PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
            End If
            ' These joins give the subquery PNM_Contract, PNM_TypeProcessSalary and PNM_Level,
            ' which group cases 8, 9 and 11 in str21 refer to; case 10's PNM_EmpType is joined in
            ' the text above.
            str += " LEFT OUTER JOIN PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID "
            ' Even without extra filters WhereUser is emitted, so the subquery always has a Where
            ' before the parenthesis closes the IN list.
            If str21 = "" Then
                str += " Where  " & WhereUser & " ) "
            Else
                str += " Where  " & WhereUser & str21 & ")"
            End If

            ' The same group and person filters are built a second time into str22 for str2's own
            ' subquery.
            If Trim(cmbGroup2.Text) <> "" Then
                If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then
                Else
                    Select Case cmbGroup2.Value
                        Case 1
                            str22 += " and PNM_cmb1.cmb1Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb1.cmb1Code <= '" & SqlText(cmbLimit22.Value) & "'  "
                        Case 2
                            str22 += " and PNM_cmb2.cmb2Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb2.cmb2Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 3
                            str22 += " and PNM_cmb3.cmb3Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb3.cmb3Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 4
                            str22 += " and PNM_cmb4.cmb4Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb4.cmb4Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 5
                            str22 += " and PNM_cmb5.cmb5Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb5.cmb5Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 6
                            str22 += " and PNM_cmb6.cmb6Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb6.cmb6Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 7
                            str22 += " and PNM_Position.PositionCode >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Position.PositionCode  <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 8
                            str22 += " and PNM_Level.LevelCode >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Level.LevelCode  <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 9
                            str22 += " and PNM_Contract.ContractID >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Contract.ContractID  <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 10
                            str22 += " and PNM_Emptype.EmptypeCode >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Emptype.EmptypeCode  <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 11
                            str22 += " and PNM_TypeProcesssalary.TypeProcesssalary >= '" & SqlText(cmbLimit21.Value) & "' and PNM_TypeProcesssalary.TypeProcesssalary <= '" & SqlText(cmbLimit22.Value) & "' "
                    End Select
                End If
            End If
            If Trim(cmbPerson11.Text) <> "" Or Trim(cmbPerson22.Text) <> "" Then
                If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then
                    str22 += " and PNT_Person.PersonCode = '" & SqlText(cmbPerson11.Text) & "'"
                ElseIf (Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "") Then
                    str22 += " and PNT_Person.PersonCode >= '" & SqlText(cmbPerson11.Text) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson22.Text) & "'"
                End If
            End If
            ' str2 returns only identity columns, for persons with PRT_DataPay rows and no amounts
            ' in the period.
            str2 = " SELECT 0 as ckh,PNT_Person.resignstatus,PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE"
            str2 += "  FROM PNT_Person "
            str2 += " INNER JOIN PRT_DataPay ON PNT_Person.PersonID =PRT_DataPay.PersonID  "

            If CheckBox1.Checked Then
                str2 += " where " & WhereUser & " and PNT_Person.CompanyID = " & CompanyID & "  "
            Else
                str2 += " where " & WhereUser & WhereCompany & WherePersonStatus1 & " "
            End If

            ' NOT IN excludes anyone with any PRT_Amount row in the first period, whatever its
            ' income type or value, so no person is returned by both str and str2. The double
            ' parenthesis on the next string closes this subquery and the group it opens.
            str2 += " and  (PRT_DataPay.PersonID NOT IN (SELECT PRT_DataPay.PersonID FROM PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID "

            ' Unlike str's subquery, this one joins PNM_EmpType with INNER JOIN, so a person
            ' without a matching PNM_EmpType row is left out of str2.
            str2 += " WHERE  PRT_Amount.AmountPeriod ='" & SqlText(TPP) & "' AND PRT_Amount.AmountMonth ='" & TMM & "' AND PRT_Amount.AmountYear = '" & SqlText(TYY) & "')) " & WhGroup & " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM  PRT_DataPay INNER JOIN      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN      PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
            If str22 = "" Then
                str2 += " Where  " & WhereUser & " ) "
            Else
                str2 += " Where  " & WhereUser & str21 & ")"
            End If

        Else

            ' Comparison mode builds one SQL text with two SELECTs joined by UNION: the first for
            ' TYY/TMM/TPP and the second for TYY2/TMM2/TPP2. Both are limited to the incomeAuto
            ' chosen in MultiColumnCombo1.
            If chkshowcontri.Checked Then
                sqlStr = "select distinct PNT_Person.resignstatus,PRT_Amount.PersonID,PersonCode,PNT_Person.FnameT,PNT_Person.Lnamet,PNT_Person.FnameE,PNT_Person.LnameE,AmountYear,AmountMonth,AmountPeriod,PRT_Amount.incomeAuto,PR_ConfigIncome.incomeNameT  ,PR_ConfigIncome.incomeNameE ,AmountMoney,incometype"
                sqlStr += " from PRT_Amount "
                sqlStr += " inner join PR_ConfigIncome on PR_ConfigIncome.incomeAuto = PRT_Amount.incomeAuto "
                ' Persons are joined on both PersonID and company, so the income definition must
                ' belong to the person's company.
                sqlStr += " inner join PNT_Person on PNT_Person.PersonID = PRT_Amount.PersonID AND PR_ConfigIncome.ID_Company = PNT_Person.CompanyID "

                ' Only PNM_Position and PNM_Cmb1 to PNM_Cmb6 are joined in this mode, which is why
                ' its group filters handle only cases 1 to 7.
                sqlStr += " Left JOIN  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
                sqlStr += " Left JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
                sqlStr += " Left JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
                sqlStr += " Left JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr += " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
                sqlStr += " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr += " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "

                sqlStr += " where " & WhereUser & WhereCompany & WherePersonStatus1 & " "
                ' AmountMoney <> 0 appears in both SELECTs, so every row reaching the comparison
                ' pivot carries a non-zero amount.
                sqlStr += " and AmountYear = '" & SqlText(TYY) & "' and AmountMonth = '" & TMM & "' and AmountPeriod = '" & SqlText(TPP) & "' and incometype in('A','E') and (IncomeCodeFix='1' or IncomeCodeFix = 'Contri1' or IncomeCodeFix = 'Contri2' or IncomeCodeFix = 'TaxContri')  and  incomeshow='1' and AmountMoney <> 0 and PRT_Amount.incomeAuto = '" & SqlText(MultiColumnCombo1.DropDownList.GetValue("incomeAuto")) & "' "
            Else
                sqlStr = "select distinct PNT_Person.resignstatus,PRT_Amount.PersonID,PersonCode,PNT_Person.FnameT,PNT_Person.Lnamet,PNT_Person.FnameE,PNT_Person.LnameE,AmountYear,AmountMonth,AmountPeriod,PRT_Amount.incomeAuto,PR_ConfigIncome.incomeNameT  ,PR_ConfigIncome.incomeNameE ,AmountMoney,incometype"
                sqlStr += " from PRT_Amount "
                sqlStr += " inner join PR_ConfigIncome on PR_ConfigIncome.incomeAuto = PRT_Amount.incomeAuto "
                sqlStr += " inner join PNT_Person on PNT_Person.PersonID = PRT_Amount.PersonID AND PR_ConfigIncome.ID_Company = PNT_Person.CompanyID "

                sqlStr += " Left JOIN  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
                sqlStr += " Left JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
                sqlStr += " Left JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
                sqlStr += " Left JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr += " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
                sqlStr += " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr += " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "

                sqlStr += " where " & WhereUser & WhereCompany & WherePersonStatus1 & " "
                sqlStr += " and AmountYear = '" & SqlText(TYY) & "' and AmountMonth = '" & TMM & "' and AmountPeriod = '" & SqlText(TPP) & "' and incometype in('A','E') and incomecodefix='1'  and  incomeshow='1' and AmountMoney <> 0 and PRT_Amount.incomeAuto = '" & SqlText(MultiColumnCombo1.DropDownList.GetValue("incomeAuto")) & "' "
            End If

            ' These filters must be appended before the union keyword so they apply to the first
            ' SELECT. Group values 8 to 11 add nothing here.
            If Trim(cmbGroup2.Text) <> "" Then
                If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then
                Else
                    Select Case cmbGroup2.Value
                        Case 1
                            sqlStr += " and PNM_cmb1.cmb1Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb1.cmb1Code <= '" & SqlText(cmbLimit22.Value) & "'  "
                        Case 2
                            sqlStr += " and PNM_cmb2.cmb2Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb2.cmb2Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 3
                            sqlStr += " and PNM_cmb3.cmb3Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb3.cmb3Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 4
                            sqlStr += " and PNM_cmb4.cmb4Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb4.cmb4Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 5
                            sqlStr += " and PNM_cmb5.cmb5Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb5.cmb5Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 6
                            sqlStr += " and PNM_cmb6.cmb6Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb6.cmb6Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 7
                            sqlStr += " and PNM_Position.PositionCode >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Position.PositionCode  <= '" & SqlText(cmbLimit22.Value) & "' "
                    End Select
                End If
            End If
            If Trim(cmbPerson11.Text) <> "" Or Trim(cmbPerson22.Text) <> "" Then
                If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then
                    sqlStr += " and PNT_Person.PersonCode = '" & SqlText(cmbPerson11.Text) & "'"
                ElseIf (Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "") Then
                    sqlStr += " and PNT_Person.PersonCode >= '" & SqlText(cmbPerson11.Text) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson22.Text) & "'"
                End If
            End If
            ' UNION drops rows identical in every column. If both periods are the same, a person's
            ' amount therefore yields one row instead of two, and the pivot treats it as found in
            ' one period only.
            If chkshowcontri.Checked Then
                sqlStr += " union "
                sqlStr += "select distinct PNT_Person.resignstatus,PRT_Amount.PersonID,PersonCode,PNT_Person.FnameT,PNT_Person.Lnamet,PNT_Person.FnameE,PNT_Person.LnameE,AmountYear,AmountMonth,AmountPeriod,PRT_Amount.incomeAuto,PR_ConfigIncome.incomeNameT  ,PR_ConfigIncome.incomeNameE ,AmountMoney,incometype"
                sqlStr += " from PRT_Amount "
                sqlStr += " inner join PR_ConfigIncome on PR_ConfigIncome.incomeAuto = PRT_Amount.incomeAuto "
                sqlStr += " inner join PNT_Person on PNT_Person.PersonID = PRT_Amount.PersonID AND PR_ConfigIncome.ID_Company = PNT_Person.CompanyID "

                sqlStr += " Left JOIN  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
                sqlStr += " Left JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
                sqlStr += " Left JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
                sqlStr += " Left JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr += " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
                sqlStr += " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr += " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "

                sqlStr += " where " & WhereUser & WhereCompany & WherePersonStatus1 & " "
                sqlStr += " and AmountYear = '" & SqlText(TYY2) & "' and AmountMonth = '" & TMM2 & "' and AmountPeriod = '" & SqlText(TPP2) & "' and incometype in('A','E') and (IncomeCodeFix='1' or IncomeCodeFix = 'Contri1' or IncomeCodeFix = 'Contri2' or IncomeCodeFix = 'TaxContri')  and  incomeshow='1' and AmountMoney <> 0 and PRT_Amount.incomeAuto = '" & SqlText(MultiColumnCombo1.DropDownList.GetValue("incomeAuto")) & "' "
            Else
                sqlStr += " union "
                sqlStr += "select distinct PNT_Person.resignstatus,PRT_Amount.PersonID,PersonCode,PNT_Person.FnameT,PNT_Person.Lnamet,PNT_Person.FnameE,PNT_Person.LnameE,AmountYear,AmountMonth,AmountPeriod,PRT_Amount.incomeAuto,PR_ConfigIncome.incomeNameT  ,PR_ConfigIncome.incomeNameE ,AmountMoney,incometype"
                sqlStr += " from PRT_Amount "
                sqlStr += " inner join PR_ConfigIncome on PR_ConfigIncome.incomeAuto = PRT_Amount.incomeAuto "
                sqlStr += " inner join PNT_Person on PNT_Person.PersonID = PRT_Amount.PersonID AND PR_ConfigIncome.ID_Company = PNT_Person.CompanyID "

                sqlStr += " Left JOIN  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
                sqlStr += " Left JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
                sqlStr += " Left JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
                sqlStr += " Left JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr += " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
                sqlStr += " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr += " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "

                sqlStr += " where " & WhereUser & WhereCompany & WherePersonStatus1 & " "
                sqlStr += " and AmountYear = '" & SqlText(TYY2) & "' and AmountMonth = '" & TMM2 & "' and AmountPeriod = '" & SqlText(TPP2) & "' and incometype in('A','E') and incomecodefix='1'  and  incomeshow='1' and AmountMoney <> 0 and PRT_Amount.incomeAuto = '" & SqlText(MultiColumnCombo1.DropDownList.GetValue("incomeAuto")) & "' "
            End If
            ' The filters are repeated because each half of the UNION has its own Where; without
            ' this copy the second period would ignore the group and person limits.
            If Trim(cmbGroup2.Text) <> "" Then
                If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then
                Else
                    Select Case cmbGroup2.Value
                        Case 1
                            sqlStr += " and PNM_cmb1.cmb1Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb1.cmb1Code <= '" & SqlText(cmbLimit22.Value) & "'  "
                        Case 2
                            sqlStr += " and PNM_cmb2.cmb2Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb2.cmb2Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 3
                            sqlStr += " and PNM_cmb3.cmb3Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb3.cmb3Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 4
                            sqlStr += " and PNM_cmb4.cmb4Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb4.cmb4Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 5
                            sqlStr += " and PNM_cmb5.cmb5Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb5.cmb5Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 6
                            sqlStr += " and PNM_cmb6.cmb6Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb6.cmb6Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        Case 7
                            sqlStr += " and PNM_Position.PositionCode >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Position.PositionCode  <= '" & SqlText(cmbLimit22.Value) & "' "
                    End Select
                End If
            End If
            If Trim(cmbPerson11.Text) <> "" Or Trim(cmbPerson22.Text) <> "" Then
                If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then
                    sqlStr += " and PNT_Person.PersonCode = '" & SqlText(cmbPerson11.Text) & "'"
                ElseIf (Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "") Then
                    sqlStr += " and PNT_Person.PersonCode >= '" & SqlText(cmbPerson11.Text) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson22.Text) & "'"
                End If
            End If
        End If

        ' Both list-mode statements are ordered by PersonCode and loaded under the same table
        ' name. Each person's rows stay consecutive, which the pivot loop relies on to keep
        ' writing into dr2.
        If RadioButton1.Checked = True Then
            str += " order by  PNT_Person.PersonCode"

            str2 += " order by  PNT_Person.PersonCode"

            da.GetDataset(ds, str, "PRT_Payment")
            da.GetDataset(ds, str2, "PRT_Payment")
        Else
            ' The ORDER BY after the last SELECT sorts the whole UNION result.
            sqlStr += " order by  PNT_Person.PersonCode"
            da.GetDataset(ds, sqlStr, "PRT_Payment")
        End If

        ' When PRT_Payment has no rows, the grid structure is cleared and the method stops before
        ' any Export table is touched.
        If ds.Tables("PRT_Payment").Rows.Count = 0 Then
            gexBeforeProcess.ClearStructure()
            MessageBox.Show("ไม่มีข้อมูลรายได้ / รายหัก ใน ปี เดือน งวด นี้", "ข้อความ")
            Exit Sub
        End If

        Dim str11 As String

        i = 0

        ' List mode pivots into ds's Export table, cleared first with the same guard used for
        ' PRT_Payment.
        If RadioButton1.Checked = True Then
            Try
                ds.Tables("Export").Clear()
            Catch ex As Exception
            End Try

            ' One Export row per person. If the view finds no row for this code, one is created
            ' with code, name and status; otherwise dr2 still holds that person's row from the
            ' previous iteration.
            For Each dr1 As DataRow In ds.Tables("PRT_Payment").Rows

                Dim dv As New DataView(ds.Tables("Export"))
                ' Export's column names depend on Lang: English names for "E" and Thai names
                ' otherwise. The filter, the assignments and the final sort must all use the same
                ' language's names.
                If Lang = "E" Then
                    dv.RowFilter = " Personcode = '" & dr1("PersonCode") & "'  "
                Else
                    dv.RowFilter = " รหัสพนักงาน = '" & dr1("PersonCode") & "'  "
                End If

                If dv.Count = 0 Then

                    ' The new row is added to Export right after its identity fields are set, so
                    ' the amount assignments below update a row already in the table.
                    dr2 = ds.Tables("Export").NewRow
                    If Lang = "E" Then
                        dr2("Personcode") = dr1("PersonCode") & ""
                        dr2("Name - Surname") = dr1("FnameE") & "" & "   " & dr1("LnameE")
                        dr2("Personcode - Name Surname") = dr1("PersonCode") & " " & dr2("Name - Surname")
                        ' A resignstatus of True is shown as "Regular" and False as "Resign"; the
                        ' Thai branch uses the same split.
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
                    ds.Tables("Export").Rows.Add(dr2)

                End If

                ' A row whose income name is empty or DBNull (DBNull & "" gives "") adds no amount
                ' and leaves only the person's identity columns.
                If Lang = "E" Then
                    If dr1("incomeNameE") & "" = "" Then
                    Else
                        ' The amount goes into a column named after the income, which Export must
                        ' already contain, or the DataRow indexer throws. Val of the value & ""
                        ' turns DBNull into 0.
                        dr2(dr1("incomeNameE") & "") = Val(dr1("AmountMoney") & "")
                        ' Type "A" adds to Total Income, and any other type, which the query
                        ' limits to E, adds to Total Deduct. Net is recomputed after every row: A
                        ' 15000 then E 750 gives totals 15000 and 750 and NetIncome 14250.
                        If dr1("incometype") = "A" Then
                            dr2("Total Income") = Val(dr2("Total Income") & "") + Val(dr1("AmountMoney") & "")
                        Else
                            dr2("Total Deduct") = Val(dr2("Total Deduct") & "") + Val(dr1("AmountMoney") & "")
                        End If
                        dr2("NetIncome") = Val(dr2("Total Income") & "") - Val(dr2("Total Deduct") & "")
                    End If
                Else
                    ' The same pivot is done with the Thai income name and the Thai total and net
                    ' columns.
                    If dr1("incomeNameT") & "" = "" Then
                    Else
                        dr2(dr1("incomeNameT") & "") = Val(dr1("AmountMoney") & "")
                        If dr1("incometype") = "A" Then
                            dr2("รวมรายได้") = Val(dr2("รวมรายได้") & "") + Val(dr1("AmountMoney") & "")
                        Else
                            dr2("รวมรายจ่าย") = Val(dr2("รวมรายจ่าย") & "") + Val(dr1("AmountMoney") & "")
                        End If
                        dr2("สุทธิ") = Val(dr2("รวมรายได้") & "") - Val(dr2("รวมรายจ่าย") & "")
                    End If

                End If

            Next

        Else

            ' The comparison pivot writes into dscom's Export table, with one row per person and
            ' the chosen income's two period amounts compared through the ColCompare and
            ' ColCompare2 columns.
            For Each dr1 As DataRow In ds.Tables("PRT_Payment").Rows
                Dim dv11 As New DataView(dscom.Tables("Export"))
                If Lang = "E" Then
                    dv11.RowFilter = " Personcode = '" & dr1("PersonCode") & "'  "
                    If dv11.Count = 0 Then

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
                    ' The column key is the income name, two spaces, then the row's
                    ' year/month/period. Each period of the income therefore maps to its own
                    ' column, and the one-row branch below matches this key against ColCompare.
                    str11 = dr1("incomeNameE") & "  " & dr1("AmountYear") & "/" & dr1("AmountMonth") & "/" & dr1("AmountPeriod")
                    Dim rowArray1() As DataRow
                    ' The count of this person's rows in PRT_Payment decides the case: 2 is
                    ' treated as the income being present in both periods, anything else as
                    ' present in one.
                    rowArray1 = ds.Tables("PRT_Payment").Select("PersonCode='" & dr1("PersonCode") & "'")
                    ' With two rows, each fills its own column, and the difference and percent are
                    ' rewritten on every pass, so they are final after the second row. On the
                    ' first pass the still-empty column counts as 0 through Val. For example, 1000
                    ' and then 1200 gives 200 and 200 / 1200 * 100 ≈ 16.67, relative to the second
                    ' period.
                    If rowArray1.Length = 2 Then
                        dr2(str11) = Val(dr1("AmountMoney") & "")
                        dr2("Difference (Baht)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                        ' Val returns Double, so a zero second-period value produces Infinity or
                        ' NaN here rather than an exception.
                        dr2("Difference (%)") = (Val(dr2("Difference (Baht)") & "")) / Val(dr2(ColCompare2) & "") * 100
                    Else
                        ' With one row in the first column, the second is set to 0, the difference
                        ' is minus the amount and the percent is fixed at 0 to avoid dividing by
                        ' zero. For example, 500 gives -500 and 0.
                        If str11 = ColCompare Then
                            dr2(ColCompare) = Val(dr1("AmountMoney") & "")
                            dr2(ColCompare2) = 0
                            dr2("Difference (Baht)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                            dr2("Difference (%)") = 0
                        Else

                            ' Otherwise the single amount belongs to the second column and the
                            ' first is 0. The difference equals the amount and the percent is 100,
                            ' e.g. 500 gives 500 and 500 / 500 * 100 = 100. The divisor is
                            ' non-zero because the query excludes zero amounts.
                            dr2(ColCompare) = 0
                            dr2(ColCompare2) = Val(dr1("AmountMoney") & "")

                            dr2("Difference (Baht)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                            dr2("Difference (%)") = (Val(dr2("Difference (Baht)") & "")) / Val(dr2(ColCompare2) & "") * 100
                        End If


                    End If
                Else
                    ' This is the Thai-column variant of the same per-person row creation and
                    ' two-period comparison.
                    dv11.RowFilter = " รหัสพนักงาน = '" & dr1("PersonCode") & "'  "
                    If dv11.Count = 0 Then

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
                    ' The key is built from the Thai income name but in the same name, year,
                    ' month, period layout as the English branch.
                    str11 = dr1("incomeNameT") & "  " & dr1("AmountYear") & "/" & dr1("AmountMonth") & "/" & dr1("AmountPeriod")
                    Dim rowArray1() As DataRow
                    rowArray1 = ds.Tables("PRT_Payment").Select("PersonCode='" & dr1("PersonCode") & "'")
                    If rowArray1.Length = 2 Then
                        dr2(str11) = Val(dr1("AmountMoney") & "")
                        dr2("ส่วนต่าง (บาท)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                        dr2("ส่วนต่างคิดเป็น (%)") = (Val(dr2("ส่วนต่าง (บาท)") & "")) / Val(dr2(ColCompare2) & "") * 100
                    Else
                        If str11 = ColCompare Then
                            dr2(ColCompare) = Val(dr1("AmountMoney") & "")
                            dr2(ColCompare2) = 0
                            dr2("ส่วนต่าง (บาท)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                            dr2("ส่วนต่างคิดเป็น (%)") = 0
                        Else
                            dr2(ColCompare) = 0
                            dr2(ColCompare2) = Val(dr1("AmountMoney") & "")

                            dr2("ส่วนต่าง (บาท)") = Val(dr2(ColCompare2) & "") - Val(dr2(ColCompare) & "")
                            dr2("ส่วนต่างคิดเป็น (%)") = (Val(dr2("ส่วนต่าง (บาท)") & "")) / Val(dr2(ColCompare2) & "") * 100
                        End If


                    End If
                End If

            Next

        End If
        ' The grid is refetched and refreshed, then rebound to a new view over the Export table of
        ' the current mode: ds's for list mode and dscom's for comparison.
        gexBeforeProcess.Refetch()
        gexBeforeProcess.Refresh()

        ' The sort key is the same language-dependent code column that the row filters used, so
        ' the view sorts by person code in either language.
        If Lang = "E" Then
            If RadioButton1.Checked = True Then
                Dim mybk As New DataView(ds.Tables("Export"))
                mybk.Sort = " Personcode "
                gexBeforeProcess.SetDataBinding(mybk, "")
            Else
                Dim mybk As New DataView(dscom.Tables("Export"))
                mybk.Sort = " Personcode "
                gexBeforeProcess.SetDataBinding(mybk, "")
            End If
        Else
            If RadioButton1.Checked = True Then
                Dim mybk As New DataView(ds.Tables("Export"))
                mybk.Sort = " รหัสพนักงาน "
                gexBeforeProcess.SetDataBinding(mybk, "")
            Else
                Dim mybk As New DataView(dscom.Tables("Export"))
                mybk.Sort = " รหัสพนักงาน "
                gexBeforeProcess.SetDataBinding(mybk, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Prepares a value for embedding inside a single-quoted SQL literal by doubling each quote, so
    ''' AB'C becomes AB''C. Convert.ToString turns Nothing and DBNull into an empty string, which
    ''' yields an empty literal.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

End Class
