' Checks loan and guarantor rules for a person identified by PersonCode, and each function returns
' a Boolean. Every function loads named tables into the one class-level DataSet through
' da.GetDataset and then reads row 0 of those tables, so each result depends on what that call has
' just loaded. When a needed row is missing, a function leaves through Exit Function before
' setting its result, so it returns the Boolean default False. The guarantor checks read flags
' from the first condition row, and a flag of 1 lifts the rule and returns True.
Option Compare Text
Public Class Cls_CheckCondition
    Dim da As New Mydata(adoConn)
    ''' <summary>
    ''' All the checks share this DataSet. Each call puts its tables into it and replaces ds with
    ''' what GetDataset returns.
    ''' </summary>
    Dim ds As New DataSet
    Dim SelectQuery As New Cls_SelectQuery
    Public Function ChkConditionStartDate(ByVal tmpPersonCode As String) As Boolean
        ds = da.GetDataset(ds, SelectQuery.Load_Person(" and PersonCode = '" & Replace(tmpPersonCode, "'", "''") & "' "), "Person")
        If ds.Tables("Person").Rows.Count = 0 Then
            Exit Function
        End If

        'for StartDate
        If Now.Date < ds.Tables("Person").Rows(0)("StartDate") Then
            ChkConditionStartDate = False
        Else
            ChkConditionStartDate = True
        End If
    End Function
    Public Function ChkLoanDupplication(ByVal tmpPersonCode As String, ByVal tmploanID As Int64) As Boolean
        'for LoanID
        ds = da.GetDataset(ds, SelectQuery.Load_Person(" and PersonCode = '" & Replace(tmpPersonCode, "'", "''") & "' "), "Person")
        ' With no person for the code, this returns False: no loan is held. Otherwise the
        ' PersonID limits the loan lookup to that person.
        If ds.Tables("Person").Rows.Count = 0 Then
            Exit Function
        End If
        ds = da.GetDataset(ds, SelectQuery.Load_PersonLoanMaster(" Where Person_ID = " & ds.Tables("Person").Rows(0)("PersonID") & " And Loan_ID = " & tmploanID & " "), "LoanMaster")
        If ds.Tables("LoanMaster").Rows.Count > 0 Then
            ChkLoanDupplication = True
        Else
            ChkLoanDupplication = False
        End If
    End Function

    Public Function ChkMultiGuarantor(ByVal tmpPersonCode As String) As Boolean
        ds = da.GetDataset(ds, SelectQuery.Load_Person(" and PersonCode = '" & Replace(tmpPersonCode, "'", "''") & "' "), "Person")
        ds = da.GetDataset(ds, SelectQuery.Load_GuarantorCondition(""), "ChkGuarantorCondition")
        If ds.Tables("Person").Rows.Count = 0 Then
            Exit Function
        End If
        ' These are the rows where this person is already the Guarantor_ID, meaning loans they
        ' already guarantee.
        ds = da.GetDataset(ds, SelectQuery.Load_Guarantor(" Where Guarantor_ID =  " & ds.Tables("Person").Rows(0)("PersonID") & " "), "Guarantor")

        ' With no condition row, the rule applies as if MultiGuarantor were not 1. This branch
        ' also keeps the Rows(0) read below from running on an empty table.
        If ds.Tables("ChkGuarantorCondition").Rows.Count = 0 Then
            If ds.Tables("Guarantor").Rows.Count > 0 Then
                ChkMultiGuarantor = False
                Exit Function
            Else
                ChkMultiGuarantor = True
                Exit Function
            End If
        End If
        ' Unless MultiGuarantor is 1, a person who already guarantees someone is refused. One
        ' existing Guarantor row gives False, and none gives True.
        If ds.Tables("ChkGuarantorCondition").Rows(0)("MultiGuarantor") <> 1 Then
            If ds.Tables("Guarantor").Rows.Count > 0 Then
                ChkMultiGuarantor = False
                Exit Function
            Else
                ChkMultiGuarantor = True
                Exit Function
            End If
        Else
            ChkMultiGuarantor = True
        End If
    End Function


    Public Function ChkMorethanSalary(ByVal tmpPersonCode As String, ByVal tmpGuarantorCode As String) As Boolean
        ds = da.GetDataset(ds, SelectQuery.Load_Person(" and PersonCode = '" & Replace(tmpPersonCode, "'", "''") & "' "), "Person")
        ds = da.GetDataset(ds, SelectQuery.Load_Person(" and PersonCode = '" & Replace(tmpGuarantorCode, "'", "''") & "' "), "GuarantorPerson")
        ds = da.GetDataset(ds, SelectQuery.Load_GuarantorCondition(""), "ChkGuarantorCondition")
        ' With no condition row, the result is False before either person row is looked at.
        If ds.Tables("ChkGuarantorCondition").Rows.Count = 0 Then
            Exit Function
        End If

        If ds.Tables("ChkGuarantorCondition").Rows(0)("MorethanSalary") <> 1 Then
            If ds.Tables("Person").Rows.Count = 0 OrElse ds.Tables("GuarantorPerson").Rows.Count = 0 Then
                Exit Function
            End If
            ' The borrower's salary must not exceed the guarantor's. A borrower at 30000 with a
            ' guarantor at 25000 gives False, and equal salaries give True.
            If ds.Tables("Person").Rows(0)("Salary") > ds.Tables("GuarantorPerson").Rows(0)("Salary") Then
                ChkMorethanSalary = False
                Exit Function
            Else
                ChkMorethanSalary = True
            End If
        Else
            ChkMorethanSalary = True
        End If

    End Function


    Public Function ChkReverseGuarantor(ByVal tmpPersonCode As String, ByVal tmpGuarantorCode As String) As Boolean
        ds = da.GetDataset(ds, SelectQuery.Load_Person(" and PersonCode = '" & Replace(tmpPersonCode, "'", "''") & "' "), "Person")
        ds = da.GetDataset(ds, SelectQuery.Load_Person(" and PersonCode = '" & Replace(tmpGuarantorCode, "'", "''") & "' "), "GuarantorPerson")
        ds = da.GetDataset(ds, SelectQuery.Load_GuarantorCondition(""), "ChkGuarantorCondition")
        ' Every guarantor row is loaded here, and the rows are filtered in memory below with
        ' DataTable.Select.
        ds = da.GetDataset(ds, SelectQuery.Load_Guarantor(""), "Guarantor")
        If ds.Tables("ChkGuarantorCondition").Rows.Count = 0 Then
            Exit Function
        End If

        If ds.Tables("ChkGuarantorCondition").Rows(0)("ReverseGuarantor") <> 1 Then
            If ds.Tables("Person").Rows.Count = 0 OrElse ds.Tables("GuarantorPerson").Rows.Count = 0 Then
                Exit Function
            End If
            Dim tmpDrow As DataRow()
            ' The filter looks for the opposite pairing: a row where the proposed guarantor is the
            ' borrower and the current person is their guarantor. Any match gives False.
            tmpDrow = ds.Tables("Guarantor").Select("Person_ID  = " & ds.Tables("GuarantorPerson").Rows(0)("PersonID") & " And Guarantor_ID = " & ds.Tables("Person").Rows(0)("PersonID") & "  ")
            If tmpDrow.Length > 0 Then
                ChkReverseGuarantor = False
                Exit Function
            Else
                ChkReverseGuarantor = True
            End If
        Else
            ChkReverseGuarantor = True
        End If
    End Function
End Class
