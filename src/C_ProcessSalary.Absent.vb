Option Compare Text
''' <summary>
''' Members of the payroll run that its code calls but that are not in this source. Customer
''' variants whose generic counterpart exists run that counterpart (the customer's own rule is not
''' in this source); the others do nothing.
''' </summary>
Partial Public Class C_ProcessSalary

    ' kpmg: its own salary and amount saving is not in this source.
    Public Sub Save_SalaryKPMG()
        Save_Salary()
    End Sub
    Public Sub Save_AmountKPMG()
        Save_Amount()
    End Sub

    ' daicel: its own fixed-amount rule is not in this source.
    Function FuncGetAmountFixDaicel(ByVal TmpIncomeAuto As String) As Double
        Return FuncGetAmountFix(TmpIncomeAuto)
    End Function
    Function FuncGetAmountFixNProrateDaicel(ByVal TmpIncomeAuto As String) As Double
        Return FuncGetAmountFixNProrate(TmpIncomeAuto)
    End Function

    ' snc: its own provident fund base is not in this source.
    Public Sub LoadPovident_SNC(ByVal chkType_IN As String)
        LoadPovident()
    End Sub

    ' isuzuoperation, bct: the provident fund rounding setting is not in this source.
    Public Sub GetRoundPFIsuzu()
    End Sub

    ' zenvavio: saving its added social security income is not in this source.
    Public Sub Save_SSFIncomeZENVAVIO()
    End Sub
End Class
