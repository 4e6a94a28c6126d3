' Loads payroll lookup lists from SQL Server tables into named DataTables inside a DataSet the
' caller supplies. Each method empties its target table if it exists, writes a fixed select into
' sql, and passes the DataSet, that query and a table name to daName.getDataset to fill it. The
' same DataSet instance is then returned. Methods ending in _Code fill a separate table whose name
' columns have the record code placed in front, so a plain list and a coded list can sit side by
' side in one DataSet. The company-filtered lists read CompanyID when they build their query.
Option Compare Text
Public Class GetMaster
    ''' <summary>
    ''' Because daName is typed Object, getDataset is bound at run time. Any object with a matching
    ''' getDataset(DataSet, String, String) works, and a missing method shows up only when the call
    ''' runs.
    ''' </summary>
    Public Shared Function GetEmpType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            ' On the first call the table does not exist yet, so Tables("EmpType") gives Nothing
            ' and Clear throws; the empty Catch lets the load go ahead. DataTable.Clear drops rows
            ' but keeps the table and its columns, so controls bound to it stay attached.
            dsName.Tables("EmpType").Clear()
        Catch ex As Exception
        End Try
        ' Ordered by name; GetEmpTypeCode fills the same "EmpType" table ordered by code instead,
        ' so whichever of the two runs last decides the row order.
        sql = "select * from PNM_EmpType Order By EmpTypeNameT"
        daName.getDataset(dsName, sql, "EmpType")
        ' The DataSet passed in is returned, so callers can use either the argument or the result.
        Return dsName
    End Function
    Public Shared Function GetEmpTypeCode(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("EmpType").Clear()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_EmpType Order By EmpTypeCode"
        daName.getDataset(dsName, sql, "EmpType")
        Return dsName
    End Function
    ''' <summary>
    ''' Uses its own "Emp_Code" table, so it does not overwrite the name-ordered "EmpType" rows.
    ''' </summary>
    Public Shared Function GetEmpType_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Emp_Code").Clear()
            ' Sits after Clear inside the Try, so it is skipped whenever the table does not exist
            ' yet and Clear throws.
            Reset()
        Catch ex As Exception
        End Try
        ' In SQL Server, isnull turns a null code into '', so code 'E1' with name 'Staff' gives
        ' 'E1 Staff', and a null code gives ' Staff' with a leading space. The result keeps the
        ' alias emptypenamet, so anything bound to that column name shows the combined text.
        sql = "select emptypeid , isnull(emptypecode,'') + ' ' + emptypenamet as emptypenamet from PNM_emptype Order By emptypeCode"
        daName.getDataset(dsName, sql, "Emp_Code")
        Return dsName
    End Function
    Shared Function GetCostCenter(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("CostCenter").Clear()
        Catch ex As Exception
        End Try
        ' Rows come back sorted by name, so a list filled from this table shows them
        ' alphabetically.
        sql = "select * from PRM_CostCenter Order By CostCenterNameT"
        daName.getDataset(dsName, sql, "CostCenter")
        Return dsName
    End Function
    Shared Function GetInitial(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Initial").Clear()
        Catch ex As Exception
        End Try
        ' Sorted by ID, so the rows keep the order in which they are numbered, not sorted by text.
        sql = "select * from PNM_Initial Order By InitialID"
        daName.getDataset(dsName, sql, "Initial")
        Return dsName
    End Function
    Public Shared Function GetMarital(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Marital").Clear()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Marital Order By MaritalT"
        daName.getDataset(dsName, sql, "Marital")
        Return dsName
    End Function
    Shared Function GetInitialStatus(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("InitialStatus").Clear()
        Catch ex As Exception
        End Try
        ' Keeps only rows whose Status is 1 and stores them under "InitialStatus", so the full
        ' list from GetInitial and this filtered list can be held at once.
        sql = "select * from PNM_Initial  where Status=1 Order By InitialID"
        daName.getDataset(dsName, sql, "InitialStatus")
        Return dsName
    End Function
    Shared Function GetCmb1(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb1").Clear()
            Reset()
        Catch ex As Exception

        End Try
        ' The six Cmb lookups (Cmb1 to Cmb6) all follow this pattern: a full-row table ordered by
        ' code plus a _Code table with coded display names.
        sql = "select * from PNM_Cmb1 Order By Cmb1Code"
        daName.getDataset(dsName, sql, "Cmb1")
        Return dsName
    End Function
    Shared Function GetCmb1_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb1_Code").Clear()
            Reset()
        Catch ex As Exception

        End Try
        ' Builds both name columns, cmb1namet and cmb1namee, with the same code prefix, so either
        ' can be chosen as the display member. If a name is null, the whole concatenation is null
        ' under SQL Server's default null-concatenation setting.
        sql = "select Cmb1id , isnull(cmb1code,'') + ' ' + cmb1namet as cmb1namet, isnull(cmb1code,'') + ' ' + cmb1namee as cmb1namee from PNM_Cmb1 Order By Cmb1Code"
        daName.getDataset(dsName, sql, "Cmb1_Code")
        Return dsName
    End Function
    Shared Function GetCmb2(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb2").Clear()
            Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PNM_Cmb2 Order By Cmb2Code"
        daName.getDataset(dsName, sql, "Cmb2")
        Return dsName
    End Function
    Shared Function GetCmb2_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb2_Code").Clear()
            Reset()
        Catch ex As Exception

        End Try
        ' Same shape as the Cmb1 query; only the table and column prefix change.
        sql = "select Cmb2id , isnull(cmb2code,'') + ' ' + cmb2namet as cmb2namet, isnull(cmb2code,'') + ' ' + cmb2namee as cmb2namee from PNM_Cmb2 Order By Cmb2Code"
        daName.getDataset(dsName, sql, "Cmb2_Code")
        Return dsName
    End Function
    Shared Function GetCmb3(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb3").Clear()
            Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PNM_Cmb3 Order By Cmb3Code"
        daName.getDataset(dsName, sql, "Cmb3")
        Return dsName
    End Function
    Shared Function GetCmb3_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb3_Code").Clear()
            Reset()
        Catch ex As Exception

        End Try
        sql = "select Cmb3id , isnull(cmb3code,'') + ' ' + cmb3namet as cmb3namet, isnull(cmb3code,'') + ' ' + cmb3namee as cmb3namee from PNM_Cmb3 Order By Cmb3Code"
        daName.getDataset(dsName, sql, "Cmb3_Code")
        Return dsName
    End Function
    Shared Function GetCmb4(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb4").Clear()
            Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PNM_Cmb4 Order By Cmb4Code"
        daName.getDataset(dsName, sql, "Cmb4")
        Return dsName
    End Function
    Shared Function GetCmb4_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb4_Code").Clear()
            Reset()
        Catch ex As Exception

        End Try
        sql = "select Cmb4id , isnull(cmb4code,'') + ' ' + cmb4namet as cmb4namet, isnull(cmb4code,'') + ' ' + cmb4namee as cmb4namee from PNM_Cmb4 Order By Cmb4Code"
        daName.getDataset(dsName, sql, "Cmb4_Code")
        Return dsName
    End Function
    Shared Function GetCmb5(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb5").Clear()
            Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PNM_Cmb5 Order By Cmb5Code"
        daName.getDataset(dsName, sql, "Cmb5")
        Return dsName
    End Function
    Shared Function GetCmb5_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb5_Code").Clear()
            Reset()
        Catch ex As Exception

        End Try
        sql = "select Cmb5id , isnull(cmb5code,'') + ' ' + cmb5namet as cmb5namet, isnull(cmb5code,'') + ' ' + cmb5namee as cmb5namee from PNM_Cmb5 Order By Cmb5Code"
        daName.getDataset(dsName, sql, "Cmb5_Code")
        Return dsName
    End Function
    Shared Function GetCmb6(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb6").Clear()
            Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PNM_Cmb6 Order By Cmb6Code"
        daName.getDataset(dsName, sql, "Cmb6")
        Return dsName
    End Function
    Shared Function GetCmb6_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Cmb6_Code").Clear()
            Reset()
        Catch ex As Exception

        End Try
        sql = "select Cmb6id , isnull(cmb6code,'') + ' ' + cmb6namet as cmb6namet, isnull(cmb6code,'') + ' ' + cmb6namee as cmb6namee from PNM_Cmb6 Order By Cmb6Code"
        daName.getDataset(dsName, sql, "Cmb6_Code")
        Return dsName
    End Function
    Public Shared Function GetPosition(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Position").Clear()
            Reset()
        Catch ex As Exception
        End Try
        ' Ordered by code here, while GetPosition_Code fills a separate "Position_Code" table with
        ' prefixed names.
        sql = "select * from PNM_Position Order By PositionCode"
        daName.getDataset(dsName, sql, "Position")
        Return dsName
    End Function
    Public Shared Function GetPosition_Code(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Position_Code").Clear()
            Reset()
        Catch ex As Exception
        End Try
        ' Position ID 7 with code 'P01' and names 'Clerk' and 'Clerk' comes back as 7, 'P01 Clerk'
        ' and 'P01 Clerk'.
        sql = "select Positionid , isnull(Positioncode,'') + ' ' + Positionnamet as Positionnamet, isnull(Positioncode,'') + ' ' + Positionnamee as Positionnamee from PNM_Position Order By PositionCode"
        daName.getDataset(dsName, sql, "Position_Code")
        Return dsName
    End Function
    Public Shared Function GetBranchSSF(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("BranchSSF").Clear()
            Reset()
        Catch ex As Exception
        End Try
        ' CompanyID is joined into the query as text, so with CompanyID 3 the query reads "...
        ' Where CompanyID = 3 Order By BranchSSFID" and only that company's rows are loaded.
        sql = "select * from PRM_BranchSSF Where CompanyID = " & CompanyID & " Order By BranchSSFID"
        daName.getDataset(dsName, sql, "BranchSSF")
        Return dsName
    End Function
    Public Shared Function GetBranchTaxadd(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("BranchTaxadd").Clear()
            Reset()
        Catch ex As Exception
        End Try
        ' Same company filter as GetBranchSSF; the rows follow the company currently held in
        ' CompanyID at the time of the call.
        sql = "select * from PRM_BranchTaxadd Where CompanyID = " & CompanyID & " Order By BranchTaxaddID"
        daName.getDataset(dsName, sql, "BranchTaxadd")
        Return dsName
    End Function
    Public Shared Function GetBranchPF(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("BranchPF").Clear()
            Reset()
        Catch ex As Exception
        End Try
        ' Not filtered by CompanyID, unlike the SSF, Taxadd and Tax branch lists, so rows for
        ' every company are loaded.
        sql = "select * from PRM_BranchPF Order By BranchPFNameT"
        daName.getDataset(dsName, sql, "BranchPF")
        Return dsName
    End Function
    Public Shared Function GetPFRenvenex(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("PFRenvenex").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PRM_PFRenvenex Order By PFRenvenex_Code"
        daName.getDataset(dsName, sql, "PFRenvenex")
        Return dsName
    End Function
    Public Shared Function GetReportPayrollCol(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("ReportPayrollCol").Clear()
            Reset()
        Catch ex As Exception
        End Try
        ' The source table PRM_PayrollReportCodeCom is stored under a different name,
        ' "ReportPayrollCol", so callers must look it up by that name.
        sql = "select * from PRM_PayrollReportCodeCom Order By ReportCodeCom"
        daName.getDataset(dsName, sql, "ReportPayrollCol")
        Return dsName
    End Function
    Public Shared Function GetBranchBank(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("BranchBank").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PRM_BranchBank Order By BranchBankNameT"
        daName.getDataset(dsName, sql, "BranchBank")
        Return dsName
    End Function
    Public Shared Function GetBankName(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("BankName").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PRM_BankName Order By BankNameT"
        daName.getDataset(dsName, sql, "BankName")
        Return dsName
    End Function
    Public Shared Function GetTaxType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("TaxType").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PRM_TaxType Order By TaxTypeID"
        daName.getDataset(dsName, sql, "TaxType")
        Return dsName
    End Function
    Public Shared Function GetPayType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("PayType").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PRM_PayType Order By PayTypeID"
        daName.getDataset(dsName, sql, "PayType")
        Return dsName
    End Function
    Public Shared Function GetWorkSpouse(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("WorkSpouse").Clear()
            Reset()
        Catch ex As Exception
        End Try
        ' There is no Order By, so SQL Server returns the rows in no guaranteed order. The same
        ' holds for SpouseTaxType, tblLabel, Person, Currency and SalaryCode.
        sql = "select * from PRM_WorkSpouse "
        daName.getDataset(dsName, sql, "WorkSpouse")
        Return dsName
    End Function
    Public Shared Function GetSpouseTaxType(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("SpouseTaxType").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PRM_SpouseTaxType"
        daName.getDataset(dsName, sql, "SpouseTaxType")
        Return dsName
    End Function
    Public Shared Function GettblLabel(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("tblLabel").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sql = "select * from ADM_tblLabel"
        ' GetDataset differs from getDataset only in case. Late binding resolves member names
        ' without regard to case, so it reaches the same method.
        daName.GetDataset(dsName, sql, "tblLabel")
        Return dsName
    End Function
    Public Shared Function GetPerson(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("PerS").Clear()
            Reset()
        Catch ex As Exception

        End Try
        ' The only table here drawn from PNT_Person. It is stored as "PerS" and limited to the
        ' current CompanyID, for example "where companyid =3".
        sql = "select * from PNT_Person where companyid =" & CompanyID & ""
        daName.GetDataset(dsName, sql, "PerS")
        Return dsName
    End Function
    Public Shared Function GetBranchTax(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("BranchTax").Clear()
            Reset()
        Catch ex As Exception

        End Try
        ' The filter is spelled "CompanyID =" with no space before the value, which SQL Server
        ' accepts. It gives the same result as the other company-filtered queries.
        sql = "select * from PRM_BranchTax where CompanyID =" & CompanyID & " Order By BranchTaxID"
        daName.GetDataset(dsName, sql, "BranchTax")
        Return dsName
    End Function
    Public Shared Function GetCurrency(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Currency").Clear()
            Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PNM_Currency "
        daName.GetDataset(dsName, sql, "Currency")
        Return dsName
    End Function
    Public Shared Function GetSalaryCode(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("SalaryCode").Clear()
            Reset()
        Catch ex As Exception

        End Try
        sql = "select * from PRM_SalaryCode "
        daName.GetDataset(dsName, sql, "SalaryCode")
        Return dsName
    End Function

    ''' <summary>
    ''' It has no access modifier, and class methods in VB default to Public, so it is callable like
    ''' the others. It fills "Level" ordered by LevelCode.
    ''' </summary>
    Shared Function Getlevel(ByVal dsName As DataSet, ByVal daName As Object) As DataSet
        Try
            dsName.Tables("Level").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sql = "select * from PNM_Level Order By LevelCode"
        daName.getDataset(dsName, sql, "Level")
        Return dsName
    End Function
End Class
