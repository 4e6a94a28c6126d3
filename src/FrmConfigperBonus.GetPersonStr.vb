Option Compare Text
Imports Janus.Windows.GridEX
Partial Public Class FrmConfigperBonus
    Inherits System.Windows.Forms.Form

    Private Sub getpersonstr()
        gridcount()
        ''''''''''''''''''''''''''''''''''filter''''''''''''''''''''''
        CompanyID = mcc_Company.Value
        If GraidstrToTal = "" Then
            sql = "select  PNT_Person.personid,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.StartDate from PNT_Person " _
                        & " INNER JOIN " _
                        & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
                        & "  where CompanyID = " & CompanyID & "  and ResignStatus= 1  order by PNT_Person.Personcode"
        ElseIf GraidstrToTal <> "" And cmbGroup.Text = "" Then
            sql = "select  PNT_Person.personid,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.StartDate from PNT_Person " _
                        & " INNER JOIN " _
                        & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
                        & "    where CompanyID = " & CompanyID & "  and ResignStatus= 1  " _
                        & "  and PersonID not in (" & GraidstrToTal & ") and PNT_Person.ChkDeletePerson = 1 " _
                        & " order by PNT_Person.Personcode"
        ElseIf GraidstrToTal <> "" And cmbGroup.Text <> "" And (cmbLimit1.Text = "" Or cmbLimit2.Text = "") Then
            sql = "select  PNT_Person.personid,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.StartDate from PNT_Person " _
                        & " INNER JOIN " _
                        & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
                        & "    where CompanyID = " & CompanyID & "  and ResignStatus= 1  " _
                        & "  and PersonID not in (" & GraidstrToTal & ") " _
                        & " and PNT_Person.ChkDeletePerson = 1 " _
                        & " order by PNT_Person.Personcode"
        ElseIf GraidstrToTal <> "" And cmbGroup.Text <> "" And cmbLimit1.Text <> "" And cmbLimit2.Text <> "" And mccEmpType.Text = "" And cmbPeriod.Text = "" And (TextBox1.Text = "" Or TextBox2.Text = "") Then
            sql = "select distinct PNT_Person.PersonID,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.PersonCode, PNM_Initial.InitialT " _
            & " FROM " _
            & " PNT_Person" _
            & " LEFT OUTER JOIN    " _
            & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" _
            & " LEFT OUTER JOIN   " _
            & " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName" _
            & " LEFT OUTER JOIN   " _
            & " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID" _
            & " LEFT OUTER JOIN    " _
            & " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID" _
            & " LEFT OUTER JOIN   " _
            & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" _
            & " LEFT OUTER JOIN  " _
            & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" _
            & " LEFT OUTER JOIN   " _
            & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" _
            & " LEFT OUTER JOIN  " _
            & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" _
            & " LEFT OUTER JOIN  " _
            & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" _
            & " LEFT OUTER JOIN    " _
            & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" _
            & " LEFT OUTER JOIN  " _
            & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" _
            & " LEFT OUTER JOIN    " _
            & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
            & "  where  PNT_Person.CompanyID = " & CompanyID _
            & " and PNT_Person.ChkDeletePerson=1 and PNT_Person.ResignStatus= 1" _
            & " and ( " & vallimit1 & "  '" & Convert.ToString(cmbLimit1.Value).Replace("'", "''") & "' and '" & Convert.ToString(cmbLimit2.Value).Replace("'", "''") & "' )" _
            & " and PNT_Person.PersonID  not in (" & GraidstrToTal & ") " _
            & "   order by PNT_Person.PersonCode "
        ElseIf GraidstrToTal <> "" And cmbGroup.Text <> "" And cmbLimit1.Text <> "" And cmbLimit2.Text <> "" And mccEmpType.Text <> "" And cmbPeriod.Text = "" And (TextBox1.Text = "" Or TextBox2.Text = "") Then
            sql = "select  PNT_Person.personid,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.StartDate,PNM_Emptype.EmpTypeNameT" _
            & " from PNT_Person" _
            & " LEFT OUTER JOIN    " _
            & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" _
            & " LEFT OUTER JOIN   " _
            & " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName" _
            & " LEFT OUTER JOIN   " _
            & " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID" _
            & " LEFT OUTER JOIN    " _
            & " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID" _
            & " LEFT OUTER JOIN   " _
            & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" _
            & " LEFT OUTER JOIN  " _
            & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" _
            & " LEFT OUTER JOIN   " _
            & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" _
            & " LEFT OUTER JOIN  " _
            & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" _
            & " LEFT OUTER JOIN  " _
            & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" _
            & " LEFT OUTER JOIN    " _
            & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" _
            & " LEFT OUTER JOIN  " _
            & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" _
            & " LEFT OUTER JOIN    " _
            & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
            & "  where CompanyID = " & CompanyID & "  and ResignStatus= 1  " _
            & "  and PersonID not in (" & GraidstrToTal & ") and ( " & vallimit1 & "  '" & Convert.ToString(cmbLimit1.Value).Replace("'", "''") & "' and '" & Convert.ToString(cmbLimit2.Value).Replace("'", "''") & "' )" _
            & " and PNM_Emptype.EmpTypeID = '" & Convert.ToString(mccEmpType.Value).Replace("'", "''") & "' " _
            & " and PNT_Person.ChkDeletePerson = 1 " _
            & " order by PNT_Person.Personcode"
        ElseIf GraidstrToTal <> "" And cmbGroup.Text <> "" And cmbLimit1.Text <> "" And cmbLimit2.Text <> "" And mccEmpType.Text = "" And cmbPeriod.Text = "" And TextBox1.Text <> "" And TextBox2.Text <> "" Then
            sql = "select  PNT_Person.personid,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.StartDate,PNM_Emptype.EmpTypeNameT" _
                & ", dbo.date2(startdate ,getdate()) as tt " _
                & " from PNT_Person" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName" _
                & " LEFT OUTER JOIN   " _
                & " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
                & "  where CompanyID = " & CompanyID & "  and ResignStatus= 1  " _
                & "  and PersonID not in (" & GraidstrToTal & ") and ( " & vallimit1 & "  '" & Convert.ToString(cmbLimit1.Value).Replace("'", "''") & "' and '" & Convert.ToString(cmbLimit2.Value).Replace("'", "''") & "' )" _
                & " and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text.Replace("'", "''") & "' " _
                & " and dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text.Replace("'", "''") & "' " _
                & " and PNT_Person.ChkDeletePerson = 1 " _
                & " order by PNT_Person.Personcode"
        ElseIf GraidstrToTal <> "" And cmbGroup.Text <> "" And cmbLimit1.Text <> "" And cmbLimit2.Text <> "" And mccEmpType.Text <> "" And cmbPeriod.Text = "" And TextBox1.Text <> "" And TextBox2.Text <> "" Then
            sql = "select  PNT_Person.personid,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.StartDate,PNM_Emptype.EmpTypeNameT" _
                & ", dbo.date2(startdate ,getdate()) as tt " _
                & " from PNT_Person" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName" _
                & " LEFT OUTER JOIN   " _
                & " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
                & "  where CompanyID = " & CompanyID & "  and ResignStatus= 1  " _
                & "  and PersonID not in (" & GraidstrToTal & ") and ( " & vallimit1 & "  '" & Convert.ToString(cmbLimit1.Value).Replace("'", "''") & "' and '" & Convert.ToString(cmbLimit2.Value).Replace("'", "''") & "' )" _
                & " and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text.Replace("'", "''") & "' " _
                & " and dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text.Replace("'", "''") & "'" _
                & " and PNM_Emptype.EmpTypeID = '" & Convert.ToString(mccEmpType.Value).Replace("'", "''") & "'  and PNT_Person.ChkDeletePerson = 1 " _
                & " order by PNT_Person.Personcode"
        ElseIf GraidstrToTal <> "" And cmbGroup.Text <> "" And cmbLimit1.Text <> "" And cmbLimit2.Text <> "" And mccEmpType.Text = "" And cmbPeriod.Text <> "" And (TextBox1.Text = "" Or TextBox2.Text = "") Then
            sql = "select  PNT_Person.personid,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.StartDate,PNM_Emptype.EmpTypeNameT" _
                & " from PNT_Person" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName" _
                & " LEFT OUTER JOIN   " _
                & " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
                & "  where CompanyID = " & CompanyID & "  and ResignStatus= 1  " _
                & "  and PersonID not in (" & GraidstrToTal & ") and ( " & vallimit1 & "  '" & Convert.ToString(cmbLimit1.Value).Replace("'", "''") & "' and '" & Convert.ToString(cmbLimit2.Value).Replace("'", "''") & "' )" _
                & " and PNT_Person.ChkDeletePerson = 1 " _
                & " order by PNT_Person.Personcode"
        ElseIf GraidstrToTal <> "" And cmbGroup.Text <> "" And cmbLimit1.Text <> "" And cmbLimit2.Text <> "" And mccEmpType.Text <> "" And cmbPeriod.Text <> "" And (TextBox1.Text = "" Or TextBox2.Text = "") Then
            sql = "select  PNT_Person.personid,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.StartDate,PNM_Emptype.EmpTypeNameT" _
                    & " from PNT_Person" _
                    & " LEFT OUTER JOIN    " _
                    & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" _
                    & " LEFT OUTER JOIN   " _
                    & " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName" _
                    & " LEFT OUTER JOIN   " _
                    & " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID" _
                    & " LEFT OUTER JOIN    " _
                    & " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID" _
                    & " LEFT OUTER JOIN   " _
                    & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" _
                    & " LEFT OUTER JOIN  " _
                    & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" _
                    & " LEFT OUTER JOIN   " _
                    & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" _
                    & " LEFT OUTER JOIN  " _
                    & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" _
                    & " LEFT OUTER JOIN  " _
                    & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" _
                    & " LEFT OUTER JOIN    " _
                    & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" _
                    & " LEFT OUTER JOIN  " _
                    & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" _
                    & " LEFT OUTER JOIN    " _
                    & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
                    & "  where CompanyID = " & CompanyID & "  and ResignStatus= 1  " _
                    & "  and PersonID not in (" & GraidstrToTal & ") and ( " & vallimit1 & "  '" & Convert.ToString(cmbLimit1.Value).Replace("'", "''") & "' and '" & Convert.ToString(cmbLimit2.Value).Replace("'", "''") & "' )" _
                    & " and PNM_Emptype.EmpTypeID = '" & Convert.ToString(mccEmpType.Value).Replace("'", "''") & "' and PNT_Person.ChkDeletePerson = 1 " _
                    & " order by PNT_Person.Personcode"
        ElseIf GraidstrToTal <> "" And cmbGroup.Text <> "" And cmbLimit1.Text <> "" And cmbLimit2.Text <> "" And mccEmpType.Text <> "" And cmbPeriod.Text <> "" And TextBox1.Text <> "" And TextBox2.Text <> "" Then
            sql = "select  PNT_Person.personid,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.StartDate,PNM_Emptype.EmpTypeNameT" _
                & ", dbo.date2(startdate ,getdate()) as tt " _
                & " from PNT_Person" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName" _
                & " LEFT OUTER JOIN   " _
                & " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
                & "  where CompanyID = " & CompanyID & "  and ResignStatus= 1  " _
                & "  and PersonID not in (" & GraidstrToTal & ") and ( " & vallimit1 & "  '" & Convert.ToString(cmbLimit1.Value).Replace("'", "''") & "' and '" & Convert.ToString(cmbLimit2.Value).Replace("'", "''") & "' )" _
                & " and PNM_Emptype.EmpTypeID = '" & Convert.ToString(mccEmpType.Value).Replace("'", "''") & "'" _
                & " and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text.Replace("'", "''") & "' " _
                & " and dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text.Replace("'", "''") & "' " _
                & " and PNT_Person.ChkDeletePerson = 1 " _
                & " order by PNT_Person.Personcode"
        ElseIf GraidstrToTal <> "" And cmbGroup.Text <> "" And cmbLimit1.Text <> "" And cmbLimit2.Text <> "" And mccEmpType.Text = "" And cmbPeriod.Text <> "" And TextBox1.Text <> "" And TextBox2.Text <> "" Then
            sql = "select  PNT_Person.personid,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.StartDate,PNM_Emptype.EmpTypeNameT" _
                & ", dbo.date2(startdate ,getdate()) as tt " _
                & " from PNT_Person" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName" _
                & " LEFT OUTER JOIN   " _
                & " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" _
                & " LEFT OUTER JOIN   " _
                & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" _
                & " LEFT OUTER JOIN  " _
                & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" _
                & " LEFT OUTER JOIN    " _
                & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID" _
                & "  where CompanyID = " & CompanyID & "  and ResignStatus= 1  " _
                & "  and PersonID not in (" & GraidstrToTal & ") and ( " & vallimit1 & "  '" & Convert.ToString(cmbLimit1.Value).Replace("'", "''") & "' and '" & Convert.ToString(cmbLimit2.Value).Replace("'", "''") & "' ) " _
                & " and dbo.date2(startdate ,getdate()) >= '" & TextBox1.Text.Replace("'", "''") & "' " _
                & " and dbo.date2(startdate ,getdate()) <= '" & TextBox2.Text.Replace("'", "''") & "' " _
                & " and PNT_Person.ChkDeletePerson = 1 " _
                & " order by PNT_Person.Personcode"
        End If

        Try
            ds.Tables("TrainPerson").Clear()
            FileSystem.Reset()
        Catch ex As Exception

        End Try
        dac.GetDataset(ds, sql, "TrainPerson")
        GridEX5.DataSource = ds.Tables("TrainPerson")

    End Sub

End Class
