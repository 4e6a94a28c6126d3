' Loads the employees to be processed for a chosen payroll year, month and period, and sets up the
' form for that selection. ShowHead checks the three combo boxes and turns the period into a
' PRT_DataPay flag filter. It then runs two similar queries: the "Load" table in dsLoad is bound
' to GridEX2, and "PersonAll" goes into ds. Last, it enables or disables the action buttons
' according to ChkCloseYear and ChkCloseMonth. Button3_Click runs ShowHead and then some steps for
' particular ChkCust values, and GridEX1_InitCustomEdit chooses the masked editor for grid
' columns. Option Compare Text makes the string comparisons and Select Case matches below
' case-insensitive.
Option Compare Text
Imports Janus.Windows.GridEX

Partial Public Class frmBeforeProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills and writes the shared fields CkPeriodSP, WhGroup, TmpTP/TmpTM/TmpTY, TYY/TMM/TPP,
    ''' WhereYMP and sqlStr, which other members of the form read after this call. If it returns
    ''' early, whatever it has already written stays in place.
    ''' </summary>
    Private Sub ShowHead()
        


        ' Month, period and year are checked in that order and only the first empty one is
        ' reported. The return comes before GridEX1 is unbound or any table is cleared, so a
        ' failed check leaves the current display unchanged.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, _
                            Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        If cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, _
                             Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, _
                            Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim OrderBY As String

        ' PersonCode is always the last sort key. If GroupByAll holds X, the clause becomes "
        ' Order By X , PNT_Person.PersonCode ", so rows are grouped by X first.
        OrderBY = "  Order By PNT_Person.PersonCode "
        If GroupByAll <> "" Then
            OrderBY = " Order By " & GroupByAll & " , PNT_Person.PersonCode "
        End If

        ' Only GridEX1 is unbound here and this method never binds it again. GridEX2 is bound to
        ' the same "Load" table further down.
        GridEX1.DataSource = Nothing
        Try
            ' On the first call dsLoad may not yet have a "Load" table. The indexer then returns
            ' Nothing, Clear throws, and the empty Catch ignores it.
            dsLoad.Tables("Load").Clear()
        Catch ex As Exception

        End Try

        ' CkPeriodSP is reset before the period test, so it ends as 1 only when the fallback
        ' branch below is taken.
        CkPeriodSP = 0
        WhGroup = ""
        ' The raw combo text is compared before padding, so only the exact strings "01" to "05"
        ' choose Period1 to Period5. Any other text, such as "1" or "SP", selects PeriodSP and
        ' sets CkPeriodSP to 1. WhGroup starts with "and", so the WHERE fragments before it must
        ' already form a complete condition.
        If cmbPeriod.Text = "01" Then
            WhGroup = " and PRT_DataPay.Period1 = 1 "
        Else
            If cmbPeriod.Text = "02" Then
                WhGroup = " and PRT_DataPay.Period2 = 1 "
            Else
                If cmbPeriod.Text = "03" Then
                    WhGroup = " and PRT_DataPay.Period3 = 1"
                Else
                    If cmbPeriod.Text = "04" Then
                        WhGroup = "and PRT_DataPay.Period4 = 1"
                    Else
                        If cmbPeriod.Text = "05" Then
                            WhGroup = "and PRT_DataPay.Period5 = 1 "
                        Else
                            WhGroup = "and PRT_DataPay.PeriodSP = 1 "
                            CkPeriodSP = 1
                        End If
                    End If
                End If
            End If
        End If

        TmpTP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        ' The month number comes from the list position, not the displayed text, so the combo
        ' items must be in calendar order. For example, SelectedIndex 2 gives "3", which is padded
        ' to "03". If nothing is selected, the index is -1 and the result is "00".
        TmpTM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TmpTY = Trim(cmbYear.Text)

        TYY = Trim(cmbYear.Text)
        TMM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TPP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        ' Payment rows are matched on period, month and year as quoted strings, for example
        ' PayPeriod '01', PayMonth '03' and the year text as typed. This method's own queries
        ' filter with WhGroup instead.
        WhereYMP = " and  PRT_Payment.PayPeriod ='" & TPP & "' AND PRT_Payment.PayMonth ='" & TMM & "' AND PRT_Payment.PayYear = '" & TYY & "'"

        ' Every join is an INNER JOIN. A person without a PRT_DataPay row, or without a matching
        ' Cmb1 to Cmb6, EmpType or Position row, is left out of the result. The English query
        ' aliases its E-name columns as ...NameT, so grid columns keyed on the T names show
        ' English text. The constant 0 AS ckh gives each row an unchecked selection column.
        If Lang = "E" Then
            sqlStr = " SELECT     0 AS ckh, PNT_Person.PersonCode, PNT_Person.PersonID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE , PRT_DataPay.PersonID AS Expr1,  " & _
                     "                     PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NamePT, PRT_DataPay.TotalPeriod, PRT_DataPay.MaxPeriod, PNT_Person.Salary,  " & _
                     "                     PRT_DataPay.MonthProcess, PRT_DataPay.HourMProcess, PNT_Person.TypeProcessSalary, PRT_DataPay.ChkSSF, PRT_DataPay.ChkPF,  " & _
                     "                     PRT_DataPay.ChkTax, PRT_DataPay.TaxMode, PRT_DataPay.TaxTypeID, PRT_DataPay.TaxFix, PRT_DataPay.TaxPer, PRT_DataPay.PFPay,  " & _
                     "                     PRT_DataPay.PFCPay, PRT_DataPay.PFEmpCal, PRT_DataPay.PFComCal, PRT_DataPay.OT6,  PNM_Cmb1.Cmb1NameE as Cmb1NameT,  PNM_Cmb2.Cmb2NameE as Cmb2NameT , PNM_EmpType.EmpTypeNameE as EmpTypeNameT, PNT_Person.StartDate,  PNM_Cmb5.Cmb5NameE as Cmb5NameT , PNM_Cmb1.Cmb1ID, PNM_Cmb2.Cmb2ID, PNM_Cmb3.Cmb3ID, PNM_Cmb4.Cmb4ID,  " & _
                     "                     PNM_Cmb5.Cmb5ID, PNM_Cmb6.cmb6ID, PNM_Cmb3.Cmb3NameE as Cmb3NameT , PNM_Cmb4.Cmb4NameE as Cmb4NameT,  " & _
                     "      PNM_Cmb6.Cmb6NameE as Cmb6NameT, PNM_Position.PositionID, PNM_Position.PositionNameE  as PositionNameT" & _
                     " FROM         PNT_Person INNER JOIN  " & _
                     "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                     "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                     "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN  " & _
                     "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN  " & _
                     "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN  " & _
                     "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN  " & _
                     "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN  " & _
                     "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN  " & _
                     "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID WHERE " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & OrderBY
        Else
            ' The Thai query returns both the T and E name columns under their own names, and
            ' NamePT joins the Thai first and last names with two spaces.
            sqlStr = " SELECT     0 AS ckh, PNT_Person.PersonCode, PNT_Person.PersonID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE , PRT_DataPay.PersonID AS Expr1,  " & _
                     "                     PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NamePT, PRT_DataPay.TotalPeriod, PRT_DataPay.MaxPeriod, PNT_Person.Salary,  " & _
                     "                     PRT_DataPay.MonthProcess, PRT_DataPay.HourMProcess, PNT_Person.TypeProcessSalary, PRT_DataPay.ChkSSF, PRT_DataPay.ChkPF,  " & _
                     "                     PRT_DataPay.ChkTax, PRT_DataPay.TaxMode, PRT_DataPay.TaxTypeID, PRT_DataPay.TaxFix, PRT_DataPay.TaxPer, PRT_DataPay.PFPay,  " & _
                     "                     PRT_DataPay.PFCPay, PRT_DataPay.PFEmpCal, PRT_DataPay.PFComCal, PRT_DataPay.OT6, PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE,  " & _
                     "                     PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, PNT_Person.StartDate,  " & _
                     "                     PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb1.Cmb1ID, PNM_Cmb2.Cmb2ID, PNM_Cmb3.Cmb3ID, PNM_Cmb4.Cmb4ID,  " & _
                     "                     PNM_Cmb5.Cmb5ID, PNM_Cmb6.cmb6ID, PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE,   " & _
                     "       PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionID, PNM_Position.PositionNameT, PNM_Position.PositionNameE " & _
                     " FROM         PNT_Person INNER JOIN  " & _
                     "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                     "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                     "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN  " & _
                     "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN  " & _
                     "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN  " & _
                     "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN  " & _
                     "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN  " & _
                     "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN  " & _
                     "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID WHERE " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & OrderBY
        End If

        Try
            dsLoad.Tables("Load").Clear()
        Catch ex As Exception

        End Try

        Try
            ' This clear is ignored the same way when "PersonAll" does not exist yet.
            ds.Tables("PersonAll").Clear()
        Catch ex As Exception

        End Try

        daLoad.GetDataset(dsLoad, sqlStr, "Load")

        ' With no matching employees the method stops here. LoadData is not called, GridEX2 is not
        ' rebound, and the titles from the previous selection remain; a closed year or month still
        ' disables the action buttons.
        If dsLoad.Tables("Load").Rows.Count = 0 Then
            If ChkCloseYear() = True OrElse ChkCloseMonth() = True Then
                tlbMenubar.Buttons(1).Enabled = False
                btnProcess.Enabled = False
                BtnDeleteAllow.Enabled = False
                BtnExp.Enabled = False
                Button2.Enabled = False
            End If
            Return
        End If

        ' LoadData runs after "Load" has been filled and before GridEX2 is bound to it.
        LoadData()

        GridEX2.SetDataBinding(dsLoad, "Load")

        ' The toolbar is put in edit-only mode through one of two helpers, chosen by
        ' Ck_TypeProgram_Eco. Only the other helper receives the permission flags from CkAdd,
        ' CkEdit and CkDel.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ToolsBarADEEco(tlbMenubar, mDBType.EditOnly)
        Else
            ToolsBarADE(tlbMenubar, mDBType.EditOnly, CkAdd(69), CkEdit(69), CkDel(69))
        End If

        sqlStr = LoadSQLPayroll.sqlPersonAddPeriod & " where " & WhereUser & WhGroup & WherePersonStatus1 & WhereCompany & WhGroup & OrderBY
        If Lang = "E" Then
            ' Both branches replace the string built just above. Compared with the "Load" query,
            ' these have no ckh column and carry only the name columns of the current language,
            ' filtered and sorted the same way.
            sqlStr = " SELECT     PNT_Person.PersonCode, PNT_Person.PersonID, PNT_Person.FnameE, PNT_Person.LnameE, PRT_DataPay.PersonID AS Expr1,  " & _
                     "                     PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NamePT, PRT_DataPay.TotalPeriod, PRT_DataPay.MaxPeriod, PNT_Person.Salary,  " & _
                     "                     PRT_DataPay.MonthProcess, PRT_DataPay.HourMProcess, PNT_Person.TypeProcessSalary, PRT_DataPay.ChkSSF, PRT_DataPay.ChkPF,  " & _
                     "                     PRT_DataPay.ChkTax, PRT_DataPay.TaxMode, PRT_DataPay.TaxTypeID, PRT_DataPay.TaxFix, PRT_DataPay.TaxPer, PRT_DataPay.PFPay,  " & _
                     "                     PRT_DataPay.PFCPay, PRT_DataPay.PFEmpCal, PRT_DataPay.PFComCal, PRT_DataPay.OT6,  PNM_Cmb1.Cmb1NameE as Cmb1NameT, PNM_Cmb2.Cmb2NameE as Cmb2NameT ,  PNM_EmpType.EmpTypeNameE  as EmpTypeNameT, PNT_Person.StartDate,  PNM_Cmb5.Cmb5NameE as Cmb5NameT , PNM_Cmb1.Cmb1ID, PNM_Cmb2.Cmb2ID, PNM_Cmb3.Cmb3ID, PNM_Cmb4.Cmb4ID,  " & _
                     "                     PNM_Cmb5.Cmb5ID, PNM_Cmb6.cmb6ID,  PNM_Cmb3.Cmb3NameE as Cmb3NameT , PNM_Cmb4.Cmb4NameE as Cmb4NameT ,   PNM_Cmb6.Cmb6NameE as Cmb6NameT, PNM_Position.PositionID, PNM_Position.PositionNameE as PositionNameT" & _
                     " FROM         PNT_Person INNER JOIN  " & _
                     "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                     "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                     "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN  " & _
                     "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN  " & _
                     "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN  " & _
                     "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN  " & _
                     "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN  " & _
                     "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN  " & _
                     "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID WHERE " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & OrderBY
        Else
            sqlStr = " SELECT     PNT_Person.PersonCode, PNT_Person.PersonID, PNT_Person.FnameT, PNT_Person.LnameT, PRT_DataPay.PersonID AS Expr1,  " & _
                     "                     PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NamePT, PRT_DataPay.TotalPeriod, PRT_DataPay.MaxPeriod, PNT_Person.Salary,  " & _
                     "                     PRT_DataPay.MonthProcess, PRT_DataPay.HourMProcess, PNT_Person.TypeProcessSalary, PRT_DataPay.ChkSSF, PRT_DataPay.ChkPF,  " & _
                     "                     PRT_DataPay.ChkTax, PRT_DataPay.TaxMode, PRT_DataPay.TaxTypeID, PRT_DataPay.TaxFix, PRT_DataPay.TaxPer, PRT_DataPay.PFPay,  " & _
                     "                     PRT_DataPay.PFCPay, PRT_DataPay.PFEmpCal, PRT_DataPay.PFComCal, PRT_DataPay.OT6, PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE,  " & _
                     "                     PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, PNT_Person.StartDate,  " & _
                     "                     PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb1.Cmb1ID, PNM_Cmb2.Cmb2ID, PNM_Cmb3.Cmb3ID, PNM_Cmb4.Cmb4ID,  " & _
                     "                     PNM_Cmb5.Cmb5ID, PNM_Cmb6.cmb6ID, PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE,   " & _
                     "       PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionID, PNM_Position.PositionNameT, PNM_Position.PositionNameE " & _
                     " FROM         PNT_Person INNER JOIN  " & _
                     "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                     "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                     "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN  " & _
                     "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN  " & _
                     "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN  " & _
                     "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN  " & _
                     "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN  " & _
                     "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN  " & _
                     "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID WHERE " & WhereUser & WhereCompany & WherePersonStatus1 & WhGroup & OrderBY
        End If


        da.GetDataset(ds, sqlStr, "PersonAll")

        ' An empty "PersonAll" returns before the titles, dropdowns and button states are updated,
        ' even though GridEX2 has already been rebound.
        If ds.Tables("PersonAll").Rows.Count = 0 Then
            Return
        End If
        If Lang = "E" Then
            txtYMP.Text = "Data :: Year " & cmbYear.Text & "  " & cmbMonth.Text & " Period " & cmbPeriod.Text
            Label6.Text = "Income/Deduct Individual Annual " & TYY & " Month " & TMM & " Period " & TPP
            ' In English mode the seven GridEX2 dropdowns, at positions 0 to 6, are switched to
            ' E-name display members. The Thai branch leaves them as they are, so those positions
            ' must exist in the designer.
            GridEX2.DropDowns(0).DisplayMember = "Cmb1NameE"
            GridEX2.DropDowns(1).DisplayMember = "Cmb2NameE"
            GridEX2.DropDowns(2).DisplayMember = "Cmb3NameE"
            GridEX2.DropDowns(3).DisplayMember = "Cmb4NameE"
            GridEX2.DropDowns(4).DisplayMember = "Cmb5NameE"
            GridEX2.DropDowns(5).DisplayMember = "Cmb6NameE"
            GridEX2.DropDowns(6).DisplayMember = "PositionNameE"
        Else
            txtYMP.Text = "ข้อมูล :: ปี " & cmbYear.Text & "  " & cmbMonth.Text & " งวด " & cmbPeriod.Text
            Label6.Text = "รายการได้/รายการหักแต่ละคนประจำปี " & TYY & " เดือน " & TMM & " งวด " & TPP
        End If

        ' A closed year is checked before a closed month. Either one disables the same five
        ' controls and returns, which also skips the ChkCust setting for the Amount column at the
        ' end.
        If ChkCloseYear() = True Then
            tlbMenubar.Buttons(1).Enabled = False
            btnProcess.Enabled = False
            BtnDeleteAllow.Enabled = False
            BtnExp.Enabled = False
            Button2.Enabled = False

            Return
        Else
            If ChkCloseMonth() = True Then
                tlbMenubar.Buttons(1).Enabled = False
                btnProcess.Enabled = False
                BtnDeleteAllow.Enabled = False
                BtnExp.Enabled = False
                Button2.Enabled = False


                Return
            Else
                ' The buttons are enabled again only when neither the year nor the month is
                ' closed. The toolbar helper then runs a second time, after Buttons(1) has been
                ' forced on.
                tlbMenubar.Buttons(1).Enabled = True
                btnProcess.Enabled = True
                BtnDeleteAllow.Enabled = True
                BtnExp.Enabled = True
                Button2.Enabled = True

                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.EditOnly)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.EditOnly, CkAdd(69), CkEdit(69), CkDel(69))
                End If
            End If
        End If

        ' For this one ChkCust value, the Amount column of GridAllow is editable only when
        ' ESA_EDITPRO is True. This line is reached only when the period is open.
        If ChkCust = "dorvovel" Then
            If ESA_EDITPRO = False Then
                GridAllow.RootTable.Columns("Amount").EditType = Janus.Windows.GridEX.EditType.NoEdit
            Else
                GridAllow.RootTable.Columns("Amount").EditType = Janus.Windows.GridEX.EditType.TextBox
            End If
        End If
    End Sub
    ''' <summary>
    ''' ShowHead can return early, for example when a combo box is empty, and the steps below still
    ''' run. They then read TYY, TMM and TPP as they were left by an earlier call, or as still
    ''' unset.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ShowHead()
        If ChkCust = "nordetia" Then
            ' The form opens as an MDI child of FMain with the current period values. Show does
            ' not block, so chkshowE is read from the form right after it is shown. If that value
            ' is "N", the form is closed straight away.
            Dim frm As New frmCheckOverdue
            frm.MdiParent = FMain
            frm.cmbYear.Text = TYY
            frm.cmbMonth.Text = TMM
            frm.cmbPeriod.Text = TPP
            frm.chkExpResign = "Y"
            frm.Show()
            chkshowE = frm.chkshowE
            If chkshowE = "N" Then
                frm.Close()
            End If

        End If
        If ChkCust = "zalnorex" Then
            ' CompanyID is inserted directly into the SQL text. The query picks the configured
            ' income rows with code 'savingcom' for that company.
            sqlStr = "select * From PR_ConfigIncome where IncomeCode = 'savingcom' and ID_Company =" & CompanyID
            Try
                ' The table is emptied before the query runs. The empty Catch covers the first
                ' click, when "IncomeAutosavingcomB" does not exist yet.
                ds.Tables("IncomeAutosavingcomB").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "IncomeAutosavingcomB")

        End If

    End Sub

    ''' <summary>
    ''' Day-count columns get mskDay and late, early and OT columns get mskOT. Both controls are
    ''' made visible and writable each time they are chosen. Any other column key matches no Case,
    ''' EditControl is left unset, and the grid's own editor is used.
    ''' </summary>
    Private Sub GridEX1_InitCustomEdit(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.InitCustomEditEventArgs) Handles GridEX1.InitCustomEdit
        Dim ColumnEdit As String

        ColumnEdit = e.Column.Key
        Select Case ColumnEdit
            Case "S_WorkD", "S_LeaveI", "S_LeaveD", "S_AbsentD"
                mskDay.ReadOnly = False
                mskDay.Visible = True
                e.EditControl = mskDay

            Case "S_LateD", "S_EarlyD", "OT1", "OT2", "OT3", "OT4", "OT5", "OT6"
                mskOT.ReadOnly = False
                mskOT.Visible = True
                e.EditControl = mskOT
        End Select
    End Sub

End Class
