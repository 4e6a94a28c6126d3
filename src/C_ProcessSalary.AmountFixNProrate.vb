Option Compare Text

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Utility.ModDataBase

Partial Public Class C_ProcessSalary

#Region " ----------------------------Data Dictionary--------------------------- "

#End Region

    Function GetAmountFixNoChangeNProrate() As Double 'ขอใส่ ตอน Terminate 
        DPM = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, C_Salary.V_PeriodDateEndWork) + 1
        Dim ShowCheck, sql As String
        Dim dr As DataRow
        Dim Rt As Double
        Dim DatePeriod As Integer
        Select Case C_Salary.V_TotalPeriod
            Case 1 : DatePeriod = 30
            Case 2 : DatePeriod = 15
            Case 3 : DatePeriod = 10
            Case 4 : DatePeriod = 8
        End Select
        dr = dsAmountFix.Tables("AmountFix").Rows(0)
        Dim Month, MonthProcess, TmpMonth As Integer
        If C_Salary.V_ProAmountFix = "Y" Then
            If IsDBNull(dr("DateStart")) And IsDBNull(dr("DateEnd")) Then
                ShowCheck = "A1"
                If CkStartDate Then
                    If C_Salary.V_Chk30 And C_Salary.V_ChkInReg = "N" Then
                    Else
                    End If

                    If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                        Rt = dr("AmountMoney")
                    Else
                        Rt = dr("AmountMoney")
                    End If
                Else
                    Rt = dr("AmountMoney")
                End If
            End If
            If IsDBNull(dr("DateStart")) And Not IsDBNull(dr("DateEnd")) Then
                ShowCheck = "A2"
                If dr("DateEnd") < C_Salary.V_PeriodDateStartWork Then
                    Rt = 0
                ElseIf dr("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                    MonthProcess = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, dr("DateEnd")) + 1
                    If CkStartDate Then
                    Else
                    End If
                    If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                        Rt = dr("AmountMoney") / C_Salary.V_MonthProcess * MonthProcess
                    ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                        Rt = dr("AmountMoney") / C_Salary.V_MonthProcess * MonthProcess
                    Else
                        Rt = dr("AmountMoney") / C_Salary.V_RealWD * MonthProcess
                    End If
                Else
                    If CkStartDate Then
                        If C_Salary.V_Chk30 And C_Salary.V_ChkInReg = "N" Then
                        Else
                        End If

                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            Rt = dr("AmountMoney")
                        Else
                            Rt = dr("AmountMoney")
                        End If
                    Else
                        Rt = dr("AmountMoney")
                    End If
                End If
            End If
            If Not IsDBNull(dr("DateStart")) And IsDBNull(dr("DateEnd")) Then
                ShowCheck = "A3"
                If dr("DateStart") <= C_Salary.V_PeriodDateStartWork Then
                    Rt = dr("AmountMoney")
                ElseIf dr("DateStart") <= C_Salary.V_PeriodDateEndWork Then
                    If C_Salary.V_Chk30 And C_Salary.V_ChkInReg = "N" Then
                    Else
                    End If
                    If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                        If DPM = 31 And MonthProcess = 30 Then MonthProcess = MonthProcess - 1
                        If MonthProcess = 31 Then MonthProcess = 30
                        If DPM = 28 And MonthProcess = 28 Or DPM = 29 And MonthProcess = 29 Then MonthProcess = 30
                        Rt = dr("AmountMoney")
                    Else
                        Rt = dr("AmountMoney")
                    End If
                Else
                    Rt = 0
                End If
            End If
            If Not IsDBNull(dr("DateStart")) And Not IsDBNull(dr("DateEnd")) Then
                If dr("DateStart") <= C_Salary.V_PeriodDateStartWork Then
                    If dr("DateEnd") < C_Salary.V_PeriodDateStartWork Then
                        ShowCheck = "A4.1"
                        Rt = 0
                    ElseIf dr("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                        ShowCheck = "A4.2"
                        MonthProcess = DateDiff(DateInterval.Day, C_Salary.V_PeriodDateStartWork, dr("DateEnd")) + 1
                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            Rt = dr("AmountMoney") / C_Salary.V_MonthProcess * MonthProcess
                        ElseIf C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "Y" Then
                            Rt = dr("AmountMoney") / C_Salary.V_MonthProcess * MonthProcess
                        Else
                            Rt = dr("AmountMoney") / C_Salary.V_RealWD * MonthProcess
                        End If
                    Else
                        Rt = dr("AmountMoney")
                        ShowCheck = "A4.3"
                    End If
                End If
                If dr("DateStart") > C_Salary.V_PeriodDateStartWork And dr("DateStart") < C_Salary.V_PeriodDateEndWork Then
                    If dr("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                        ShowCheck = "A4.4"
                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            Rt = dr("AmountMoney")
                        Else
                            Rt = dr("AmountMoney")
                        End If
                    Else
                        ShowCheck = "A4.5"
                        sql = " and PDate >= '" & ConvertDate(dr("DateStart")) & "' and Pdate <= '" & ConvertDate(C_Salary.V_PeriodDateEnd) & "'  "
                        If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                            Rt = dr("AmountMoney")
                        Else
                            Rt = dr("AmountMoney")
                        End If
                    End If
                End If
                If dr("DateStart") > C_Salary.V_PeriodDateEndWork Then
                    ShowCheck = "A4.6"
                    Rt = 0
                End If
            End If
            If IsDBNull(dr("DateEnd")) Then
                If CkEndDate Then
                    If IsDBNull(dr("DateStart")) Then
                        If CkStartDate Then
                        Else
                        End If
                    Else
                        If dr("DateStart") < C_Salary.V_PeriodDateStartWork Then
                        ElseIf dr("DateStart") < C_Salary.V_PeriodDateEndWork Then
                        Else
                            MonthProcess = 0
                        End If
                    End If

                    If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                        Rt = dr("AmountMoney")
                    Else
                        Rt = dr("AmountMoney")
                    End If
                End If
            Else
                If CkEndDate Then
                    If IsDBNull(dr("DateStart")) Then
                        If C_Salary.V_EmpEndDate > dr("DateEnd") Then
                        Else

                        End If
                    Else
                        If C_Salary.V_EmpEndDate < dr("DateEnd") Then
                            If dr("DateStart") < C_Salary.V_PeriodDateStartWork Then
                            Else
                            End If
                        Else
                            If dr("DateStart") < C_Salary.V_PeriodDateStartWork Then
                            Else
                            End If
                        End If
                    End If
                    If MonthProcess < 0 Then MonthProcess = 0
                    If C_Salary.V_ChkRealWD = "N" And C_Salary.V_ChkInReg = "N" Then
                        Rt = dr("AmountMoney")
                    Else
                        Rt = dr("AmountMoney")
                    End If
                End If
            End If
        Else
            If IsDBNull(dr("DateStart")) And IsDBNull(dr("DateEnd")) Then
                ShowCheck = "A1"
                Rt = dr("AmountMoney")
                If C_Salary.V_MonthAmountFix = "Y" Then
                    Rt = dr("AmountMoney")
                End If
            End If
            If IsDBNull(dr("DateStart")) And Not IsDBNull(dr("DateEnd")) Then
                ShowCheck = "A2"
                If dr("DateEnd") < C_Salary.V_PeriodDateStartWork Then
                    Rt = 0
                ElseIf dr("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                    Rt = dr("AmountMoney")
                Else
                    Rt = dr("AmountMoney")
                End If
            End If
            If Not IsDBNull(dr("DateStart")) And IsDBNull(dr("DateEnd")) Then
                ShowCheck = "A3"
                If dr("DateStart") < C_Salary.V_PeriodDateStartWork Then
                    Rt = dr("AmountMoney")
                ElseIf dr("DateStart") <= C_Salary.V_PeriodDateEndWork Then
                    Rt = dr("AmountMoney")
                Else
                    Rt = 0
                End If
            End If
            If Not IsDBNull(dr("DateStart")) And Not IsDBNull(dr("DateEnd")) Then
                If dr("DateStart") <= C_Salary.V_PeriodDateStartWork Then
                    If dr("DateEnd") < C_Salary.V_PeriodDateStartWork Then
                        ShowCheck = "A4.1"
                        Rt = 0
                    ElseIf dr("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                        ShowCheck = "A4.2"
                        Rt = dr("AmountMoney")
                    Else
                        Rt = dr("AmountMoney")
                        ShowCheck = "A4.3"
                    End If
                End If
                If dr("DateStart") > C_Salary.V_PeriodDateStartWork And dr("DateStart") < C_Salary.V_PeriodDateEndWork Then
                    If dr("DateEnd") < C_Salary.V_PeriodDateEndWork Then
                        ShowCheck = "A4.4"
                        Rt = dr("AmountMoney")
                    Else
                        ShowCheck = "A4.5"
                        Rt = dr("AmountMoney")
                    End If
                End If
                If dr("DateStart") > C_Salary.V_PeriodDateEndWork Then
                    ShowCheck = "A4.6"
                    Rt = 0
                End If
            End If

        End If
        GetAmountFixNoChangeNProrate = Rt
    End Function

    Function FuncGetAmountFixNProrate(ByVal TmpIncomeAuto As String) As Double
        '//----- เงินเพิ่ม ไม่ ติด สาย
        Dim Rt, TmpAllw, TmpChangeAllw As Double
        Dim P As Integer
        Try
            dsAmountFix.Tables("AmountFix").Clear()
        Catch er As Exception
        End Try
        If CkPeriodSP = 0 Then
            sqlStr = "select * from PRT_AmountFix  where  IncomeAuto='" & TmpIncomeAuto & "'  and PersonID='" & C_Salary.V_PersonID & "' "
        Else
            sqlStr = "select * from PRT_AmountFix  where  IncomeAuto='" & dr("IncomeAuto") & "'  and PersonID='" & C_Salary.V_PersonID & "' "
        End If
        daAmountFix.GetDataset(dsAmountFix, sqlStr, "AmountFix")
        If dsAmountFix.Tables("AmountFix").Rows.Count > 0 Then
            If Val(dsAmountFix.Tables("AmountFix").Rows(0)("AmountMoney") & "") = 0 And C_Salary.V_chkpercent = "Y" Then
                If Not Val(dsAmountFix.Tables("AmountFix").Rows(0)("PercentSalary") & "") = 0 Then
                    Try
                        dsAmountFix.Tables("AmountFix").Clear()
                    Catch er As Exception
                    End Try
                    If ChkChangeSalaryWork Then
                        If CkPeriodSP = 0 Then
                            sqlStr = "select PRT_AmountFix.PersonID,IncomeAuto,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal," & _
                                         "(PercentSalary * " & C_Salary.V_SalaryWorkP & ")/100 as AmountMoney " & _
                                         "  from PRT_AmountFix  LEFT OUTER JOIN  " & _
                                          "PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID " & _
                                         "  where  IncomeAuto='" & TmpIncomeAuto & "'  and PRT_AmountFix.PersonID='" & C_Salary.V_PersonID & "' "
                        Else
                            sqlStr = "select PRT_AmountFix.PersonID,IncomeAuto,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal," & _
                                         "(PercentSalary * " & C_Salary.V_SalaryWorkP & ")/100 as AmountMoney " & _
                                         "  from PRT_AmountFix  LEFT OUTER JOIN  " & _
                                          "PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID " & _
                                         " where  IncomeAuto='" & dr("IncomeAuto") & "'  and PRT_AmountFix.PersonID='" & C_Salary.V_PersonID & "' "
                        End If
                    Else
                        If CkPeriodSP = 0 Then
                            sqlStr = "select PRT_AmountFix.PersonID,IncomeAuto,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal," & _
                                        "(PercentSalary * Salary)/100 as AmountMoney " & _
                                          "  from PRT_AmountFix  LEFT OUTER JOIN  " & _
                                           "PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID " & _
                                         "  where  IncomeAuto='" & TmpIncomeAuto & "'  and PRT_AmountFix.PersonID='" & C_Salary.V_PersonID & "' "
                        Else
                            sqlStr = "select PRT_AmountFix.PersonID,IncomeAuto,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal," & _
                                       "(PercentSalary * Salary)/100 as AmountMoney " & _
                                       "  from PRT_AmountFix  LEFT OUTER JOIN  " & _
                                        "PNT_Person ON PRT_AmountFix.PersonID = PNT_Person.PersonID " & _
                                        " where  IncomeAuto='" & dr("IncomeAuto") & "'  and PRT_AmountFix.PersonID='" & C_Salary.V_PersonID & "' "
                        End If
                    End If
                    daAmountFix.GetDataset(dsAmountFix, sqlStr, "AmountFix")
                End If
            End If
        End If

        If Not CkPeriodSP = 0 Then
            If dsAmountFix.Tables("AmountFix").Rows.Count > 0 Then Rt = dsAmountFix.Tables("AmountFix").Rows(0)("AmountMoney")
        Else
            sqlStr = " SELECT * FROM PRT_HistoryAllwance Where IncomeAuto = '" & TmpIncomeAuto & "' and personid = " & C_Salary.V_PersonID & " and SDDate >= '" & ConvertDate(C_Salary.V_PeriodDateStartWork) & "' and SDDate <= '" & ConvertDate(C_Salary.V_PeriodDateEndWork) & "' "
            Try
                dsChangeAllw.Tables("ChangeAllw").Clear()
            Catch er As Exception
            End Try
            daChangeAllw.GetDataset(dsChangeAllw, sqlStr, "ChangeAllw")
            If dsChangeAllw.Tables("ChangeAllw").Rows.Count > 0 Then
                If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And Not CkEndDateNoPay Then
                    TmpAllw = GetAmountFixChange()
                End If
                With dsChangeAllw.Tables("ChangeAllw").Rows(0)
                    If IsDBNull(.Item("EDDate")) Then
                    Else
                    End If
                    TmpChangeAllw = 0
                    Rt = TmpAllw + TmpChangeAllw

                    If Rt > .Item("AmountAllw") Then
                        Rt = .Item("AmountAllw")
                    End If
                End With

            Else
                If dsAmountFix.Tables("AmountFix").Rows.Count > 0 And Not CkEndDateNoPay Then
                    TmpAllw = GetAmountFixNoChange()
                    Rt = TmpAllw
                End If
            End If
            If Rt < 0 Then Rt = 0
        End If
        FuncGetAmountFixNProrate = Rt
    End Function

End Class
