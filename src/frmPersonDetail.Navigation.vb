' Loads employee records from PNT_Person into the dsLoad "Load" table shown in GridEX1, binds the
' form's edit controls to that table, and fills the per-employee pay, other-data, marital and
' income grids. LoadNavigation fills "Load" and SetDataBindings binds controls to it. That
' includes txtPersonID, whose text the per-person loaders (LoadNavigationDetail,
' LoadNavigationCasino, LoadMarital, ShowOther, ShowOtherObnedor) read, so they give current
' results only after the binding has moved to a row. UpdatesetDefault backfills NULL columns in
' the database beforehand. Option Compare Text makes the string comparisons here case-insensitive,
' so ChkCust = "outsource" also matches "Outsource".
Option Compare Text

Imports Janus.Windows.GridEX

Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces NULL with a default in PRT_DataPay columns for every row, with no PersonID filter,
    ''' so later reads of these columns get 0 or a code instead of DBNull. Each update touches only
    ''' rows where the column is still null, so a second run changes nothing. The statements run one
    ''' at a time through ModulClass.cmdExecute; nothing here groups them, so a failure partway
    ''' leaves the earlier updates applied.
    ''' </summary>
    Sub UpdatesetDefault()

        ModulClass.sqlStr = "   update  PRT_DataPay set ChkTax95 = 0  where ChkTax95 is null"
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "  update  PRT_DataPay set chkSaving = 0 where chkSaving is null "
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "  update  PRT_DataPay set AccumulatesavingEmp = 0 where AccumulatesavingEmp is null "
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "  update  PRT_DataPay set AccumulatesavingCom = 0 where AccumulatesavingCom is null "
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "   update  PRT_DataPay set Festival = 0  where Festival is null"
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "   update  PRT_DataPay set Festival_1 = 0  where Festival_1 is null"
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "   update  PRT_DataPay set Festival_2 = 0  where Festival_2 is null"
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "   update  PRT_DataPay set Shopping = 0  where Shopping is null"
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "   update  PRT_DataPay set ANC = 0  where ANC is null"
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "   update  PRT_DataPay set Confined = 0  where Confined is null"
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "   update  PRT_DataPay set Health = 0  where Health is null"
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "   update  PRT_DataPay set SSFPay  = 0  where SSFPay  is null"
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ModulClass.sqlStr = "   update  PRT_DataPay set PFSavingnation   = 0  where PFSavingnation   is null"
        ModulClass.cmdExecute(ModulClass.sqlStr)

        ' These text and number defaults apply only for the three ChkCust values, matched
        ' case-insensitively. The last one writes PNT_PersonDetail, not PRT_DataPay. A person
        ' whose MaritalID is NULL gets no row from LoadMarital's inner join, and setting it to 1
        ' gives them one.
        If ChkCust = "POS" Or ChkCust = "outsource" Or ChkCust = "Pelteno" Then

            ModulClass.sqlStr = "   update  PRT_DataPay set TaxTypeID   ='X'  where TaxTypeID   is null"
            ModulClass.cmdExecute(ModulClass.sqlStr)

            ModulClass.sqlStr = "   update  PRT_DataPay set WorkSpouseID   ='-'  where WorkSpouseID   is null"
            ModulClass.cmdExecute(ModulClass.sqlStr)


            ModulClass.sqlStr = "   update  PRT_DataPay set SpouseTaxTypeID   ='-'  where SpouseTaxTypeID   is null"
            ModulClass.cmdExecute(ModulClass.sqlStr)

            ModulClass.sqlStr = "   update  PRT_DataPay set Taxmode   ='P'  where Taxmode   is null"
            ModulClass.cmdExecute(ModulClass.sqlStr)

            ModulClass.sqlStr = "   update  PRT_DataPay set MonthProcess   = 30  where MonthProcess   is null"
            ModulClass.cmdExecute(ModulClass.sqlStr)

            ModulClass.sqlStr = "   update  PRT_DataPay set HourMProcess   = 8  where HourMProcess   is null"
            ModulClass.cmdExecute(ModulClass.sqlStr)

            ModulClass.sqlStr = "   update  PNT_PersonDetail set MaritalID   = 1  where MaritalID   is null"
            ModulClass.cmdExecute(ModulClass.sqlStr)
        End If



    End Sub

    ''' <summary>
    ''' Copies the spouse fields of the current "Load" row into their text boxes, then lists the
    ''' person's fixed incomes from PRT_AmountFix and totals them with the salary. The row is picked
    ''' by the form's BindingContext position, so it follows the grid/navigation cursor. Appending
    ''' "" turns the field into a string, and a DBNull field comes out empty.
    ''' </summary>
    Sub ShowOther()
        Dim r As DataRow
        Dim Total As Double = 0
        txtFNameSW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position)("MateFname") & ""
        txtLNameSW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position)("MateLname") & ""
        txtIdentitySW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position)("MateIdentity") & ""
        ' Val reads leading digits and stops at the first character it can't parse. With the
        ' format "##,#00.00", a salary of 12500 shows as 12,500.00 and 5 shows as 05.00.
        txtSalary2.Text = Format(Val(txtSalary.Text), "##,#00.00")
        'AmountFix
        sqlStr = "  SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeCode, PR_ConfigIncome.IncomeNameT," &
        "PR_ConfigIncome.IncomeNameE, (PRT_AmountFix.AmountMoney * IncomeTypeNum ) as AmountMoney , Period1 , Period2 , Period3 , Period4 ,Period5, PeriodTotal " &
        "  FROM PR_ConfigIncome INNER JOIN" &
        "                       PRT_AmountFix ON PR_ConfigIncome.IncomeAuto = PRT_AmountFix.IncomeAuto " &
        " where id_company = " & CompanyID & "" &
        " and PersonID = " & Val(txtPersonID.Text) & " "

        ' The indexer returns Nothing for a table that doesn't exist yet, so on the first call
        ' Clear throws and the empty Catch skips it. Later calls empty the old rows before the
        ' refill, so they don't pile up.
        Try
            ds.Tables("AmountFix").Clear()
        Catch ex As Exception

        End Try

        ' Only for English is the name column switched to IncomeNameE; otherwise the grid keeps
        ' the member set in the designer.
        If Lang = "E" Then GridFix.RootTable.Columns(3).DataMember = "IncomeNameE"
        da.GetDataset(ds, sqlStr, "AmountFix")
        GridFix.SetDataBinding(ds, "AmountFix")

        ' AmountMoney arrives already multiplied by IncomeTypeNum in the query, and each row
        ' counts PeriodTotal times. Example: 1,000 × 2 plus 500 × 1 gives 2,500, and with a salary
        ' of 20000 the total shows 22,500.00.
        For Each r In ds.Tables("AmountFix").Rows
            Total = Total + (r("AmountMoney") * r("PeriodTotal"))
        Next
        txtTotalSalary.Text = Format(Total + Val(txtSalary.Text), "##,#00.00")

    End Sub
    ''' <summary>
    ''' Same spouse fill as ShowOther, but the income rows come from PRT_IncomePosition for the
    ''' employee's position, which is looked up in PNT_Person, rather than from per-person amounts.
    ''' The result goes into the same "AmountFix" table and GridFix.
    ''' </summary>
    Sub ShowOtherObnedor()


        txtFNameSW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position)("MateFname") & ""
        txtLNameSW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position)("MateLname") & ""
        txtIdentitySW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position)("MateIdentity") & ""
        txtSalary2.Text = Format(Val(txtSalary.Text), "##,#00.00")

        Dim PositonIDManageCostEmp As Integer

        Try
            ds.Tables("PersonDai").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " Select PositionID,Personid from PNT_Person where Personid = " & Val(txtPersonID.Text) & " and CompanyID = " & CompanyID & ""
        da.GetDataset(ds, sqlStr, "PersonDai")
        ' Rows.Count is used as a Boolean: any nonzero count takes the position branch. When the
        ' person has no PNT_Person row in this company, the Else branch queries PositionID 0
        ' instead.
        If ds.Tables("PersonDai").Rows.Count Then

            PositonIDManageCostEmp = ds.Tables("PersonDai").Rows(0)("Positionid")
            sqlStr = "  SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeCode, PR_ConfigIncome.IncomeNameT,  " & _
            " PR_ConfigIncome.IncomeNameT AS Expr1, PRT_IncomePosition.AmountMoney * PR_ConfigIncome.IncomeTypeNum AS AmountMoney, " & _
            " PRT_IncomePosition.Period1, PRT_IncomePosition.Period2, PRT_IncomePosition.Period3, PRT_IncomePosition.Period4,  " & _
            " PRT_IncomePosition.Period5 " & _
            " FROM         PR_ConfigIncome INNER JOIN" & _
            "    PRT_IncomePosition ON PR_ConfigIncome.IncomeAuto = PRT_IncomePosition.IncomeAuto " & _
            " where PRT_IncomePosition.ID_Company = " & CompanyID & "" & _
            " and PRT_IncomePosition.PositionID = " & PositonIDManageCostEmp & ""
            Try
                ds.Tables("AmountFix").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "AmountFix")
            GridFix.SetDataBinding(ds, "AmountFix")

            ' The total here is the grid's own Sum over the column at index 5 of the designer
            ' layout, with no period multiplier; this query returns no PeriodTotal. Example: rows
            ' 1,000 and 500 with salary 20000 show 21,500.00.
            txtTotalSalary.Text = Format(GridFix.GetTotal(GridFix.RootTable.Columns(5), AggregateFunction.Sum) + Val(txtSalary.Text), "##,#00.00")

        Else

            sqlStr = "  SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeCode, PR_ConfigIncome.IncomeNameT,  " & _
            " PR_ConfigIncome.IncomeNameT AS Expr1, PRT_IncomePosition.AmountMoney * PR_ConfigIncome.IncomeTypeNum AS AmountMoney, " & _
            " PRT_IncomePosition.Period1, PRT_IncomePosition.Period2, PRT_IncomePosition.Period3, PRT_IncomePosition.Period4,  " & _
            " PRT_IncomePosition.Period5 " & _
            " FROM         PR_ConfigIncome INNER JOIN" & _
            "    PRT_IncomePosition ON PR_ConfigIncome.IncomeAuto = PRT_IncomePosition.IncomeAuto " & _
            " where PRT_IncomePosition.ID_Company = " & CompanyID & "" & _
            " and PRT_IncomePosition.PositionID = 0 "

            Try
                ds.Tables("AmountFix").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "AmountFix")
            GridFix.SetDataBinding(ds, "AmountFix")

            txtTotalSalary.Text = Format(GridFix.GetTotal(GridFix.RootTable.Columns(5), AggregateFunction.Sum) + Val(txtSalary.Text), "##,#00.00")

        End If

    End Sub
    ''' <summary>
    ''' Fills "Load" with the person list ordered by PersonCode. The SQL text is the same in both
    ''' branches; only grid columns 3 and 4 are switched to the English name fields. The Where
    ''' fragments are joined with nothing between them, so each one must bring its own AND/spacing.
    ''' personpic is selected as null.
    ''' </summary>
    Sub LoadNavigation()
        If Lang = "E" Then
            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , PNT_Person.PersonCode,PNT_Person.PersonCardID, PNT_Person.InitialID,PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, PNT_Person.IdentityID, PNT_Person.StartDate, PNT_Person.PassDate, PNT_Person.TaxID, PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID , MateFname, MateLname , MateInitial , MateIdentity ,FatherIden , MotherIden" & _
" FROM PNT_Person " & _
" where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"
            GridEX1.RootTable.Columns(3).DataMember = "FnameE"
            GridEX1.RootTable.Columns(4).DataMember = "LnameE"
        Else
            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , PNT_Person.PersonCode,PNT_Person.PersonCardID, PNT_Person.InitialID,PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, PNT_Person.IdentityID, PNT_Person.StartDate, PNT_Person.PassDate, PNT_Person.TaxID, PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID , MateFname, MateLname , MateInitial , MateIdentity ,FatherIden , MotherIden" & _
" FROM PNT_Person " & _
" where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"

        End If

        ' dsLoad "Load" is the table SetDataBindings binds the edit controls to, so this must run
        ' before those bindings are made.
        daLoad.GetDataset(dsLoad, sqlStr, "Load")
        GridEX1.SetDataBinding(dsLoad, "Load")


    End Sub
    ''' <summary>
    ''' Reloads the person's PRT_DataPay rows into dsLoadDetail, then calls ShowPic with the same
    ''' id. Trim wraps the result of the comparison, not the text, so the test is simply whether the
    ''' text is non-empty. Blank-looking text such as "  " still takes the first branch, where Val
    ''' gives 0, the same id as the Else branch.
    ''' </summary>
    Sub LoadNavigationDetail()

        Try
            dsLoadDetail.Tables("LoadDetail").Clear()
        Catch ex As Exception

        End Try

        If Trim(txtPersonID.Text <> "") Then
            sqlStr = "select * from PRT_DataPay where PersonID= " & Val(txtPersonID.Text) & "  "
        Else
            sqlStr = "select * from PRT_DataPay where PersonID= 0  "
        End If

        daLoadDetail.GetDataset(dsLoadDetail, sqlStr, "LoadDetail")

        ShowPic(Val(txtPersonID.Text))


    End Sub


    ''' <summary>
    ''' Same clear, query and refill pattern as LoadNavigationDetail, but for PNT_PersonOther into
    ''' dsLoadCasino, with 0 used when txtPersonID is empty.
    ''' </summary>
    Sub LoadNavigationCasino()

        Try
            dsLoadCasino.Tables("LoadCasino").Clear()
        Catch ex As Exception

        End Try

        If Trim(txtPersonID.Text <> "") Then
            sqlStr = "select * from PNT_PersonOther where PersonID= " & Val(txtPersonID.Text) & "  "

        Else
            sqlStr = "select * from PNT_PersonOther where PersonID= 0  "
        End If

        daLoadCasino.GetDataset(dsLoadCasino, sqlStr, "LoadCasino")


    End Sub

    ''' <summary>
    ''' Loads the PNM_Marital row matching the person's MaritalID through an inner join, so a NULL
    ''' MaritalID gives an empty table and mccMaritalID shows no value.
    ''' </summary>
    Sub LoadMarital()

        Try
            dsMarital.Tables("Marital").Clear()
        Catch ex As Exception

        End Try

        If Trim(txtPersonID.Text <> "") Then
            sqlStr = "select PNM_Marital.*  from PNM_Marital INNER JOIN PNT_PersonDetail ON PNM_Marital.MaritalID =PNT_PersonDetail.MaritalID where PersonID=" & Val(txtPersonID.Text) & " "
        Else
            sqlStr = "select PNM_Marital.*  from PNM_Marital INNER JOIN PNT_PersonDetail ON PNM_Marital.MaritalID =PNT_PersonDetail.MaritalID where PersonID= 0 "
        End If

        daMarital.GetDataset(dsMarital, sqlStr, "Marital")
        ' Adding a second binding to the same property raises an exception, so the old binding is
        ' removed before it is re-added on each call.
        mccMaritalID.DataBindings.Clear()
        mccMaritalID.DataBindings.Add("Value", dsMarital, "Marital.MaritalID")

    End Sub
    ''' <summary>
    ''' Binds each edit control to a column of dsLoad "Load", starting with ClearBinding, since
    ''' repeating these Adds on controls that already have bindings throws. Every column named here
    ''' must be in LoadNavigation's select list, or the Add fails. The binding of txtPersonID is
    ''' what lets the per-person loaders follow the current row.
    ''' </summary>
    Private Sub SetDataBindings()

        ClearBinding()

        mccEmpType.DataBindings.Add("Value", dsLoad, "Load.EmpTypeID")
        txtPersonID.DataBindings.Add("Text", dsLoad, "Load.PersonID")
        txtPersonCode.DataBindings.Add("Text", dsLoad, "Load.PersonCode")
        txtPersonCardID.DataBindings.Add("Text", dsLoad, "Load.PersonCardID")
        mccInitial.DataBindings.Add("Value", dsLoad, "Load.InitialID")
        txtFNameT.DataBindings.Add("Text", dsLoad, "Load.FNameT")
        txtLNameT.DataBindings.Add("Text", dsLoad, "Load.LNameT")
        txtFNameE.DataBindings.Add("Text", dsLoad, "Load.FNameE")
        txtLNameE.DataBindings.Add("Text", dsLoad, "Load.LNameE")
        mccCmb1.DataBindings.Add("Value", dsLoad, "Load.Cmb1ID")
        mccCmb2.DataBindings.Add("Value", dsLoad, "Load.Cmb2ID")
        mccCmb3.DataBindings.Add("Value", dsLoad, "Load.Cmb3ID")
        mccCmb4.DataBindings.Add("Value", dsLoad, "Load.Cmb4ID")
        mccCmb5.DataBindings.Add("Value", dsLoad, "Load.Cmb5ID")
        mccCmb6.DataBindings.Add("Value", dsLoad, "Load.Cmb6ID")
        mccPosition.DataBindings.Add("Value", dsLoad, "Load.PositionID")
        chkNation.DataBindings.Add("Checked", dsLoad, "Load.chkNation")
        dtpStartDate.DataBindings.Add("bindablevalue", dsLoad, "Load.StartDate")
        dtpPassDate.DataBindings.Add("bindablevalue", dsLoad, "Load.PassDate")

        txtIdentityID.DataBindings.Add("Text", dsLoad, "Load.IdentityID")
        txtTaxID.DataBindings.Add("Text", dsLoad, "Load.TaxID")
        txtSSFID.DataBindings.Add("Text", dsLoad, "Load.SSFID")
        txtPFID.DataBindings.Add("Text", dsLoad, "Load.PFID")
        txtSalary.DataBindings.Add("Text", dsLoad, "Load.Salary")

        txtFNameSW.DataBindings.Add("Text", dsLoad, "Load.MateFname")
        txtLNameSW.DataBindings.Add("Text", dsLoad, "Load.MateLname")
        txtIdentitySW.DataBindings.Add("Text", dsLoad, "Load.MateIdentity")


    End Sub


End Class
