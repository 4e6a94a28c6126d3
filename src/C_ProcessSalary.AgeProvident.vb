Option Compare Text

Partial Public Class C_ProcessSalary

#Region "LoadAgePovident"
    ''' <summary>
    ''' Provident fund by years of service or age, for an employee whose PFEmpCal is neither E nor M
    ''' ("Y", calculated by work age, on the employee screen). The time from the date V_PFDate names
    ''' to the period's end picks a band of the fund settings (frmConfigProvidentF: PAge1..9, the
    ''' employee rates PFT1..9 in V_PFTo), and that rate stands where the E branch uses V_PFPerEmp.
    ''' Sets V_PFPayEmp, V_PFPayEmpSp and RatePFEmp; appends problems to TmpError.
    ''' </summary>
    Public Sub LoadAgePovident()
        Dim Mon As Double
        Dim RatePF As Double
        Dim PayFund1, PayFund2, PayFund2Sp As Double

        If Not LoadAgePF(Mon) Then Exit Sub
        RatePF = AgePFRate(Mon, C_Salary.V_PFTo)

        C_Salary.V_PFPayEmp = C_Salary.V_PFPaySum * RatePF / 100
        If CkPeriodSP <> 0 Then
            C_Salary.V_PFPayEmpSp = C_Salary.A_SumPFCSp * RatePF / 100
        End If
        RatePFEmp = RatePF

        ' Pay above the ceiling V_PFM2(1) is split into two tiers, each at the band's rate (P) or
        ' at its condition rate V_PFCond(n).
        If C_Salary.V_PFPaySum > C_Salary.V_PFM2(1) Then
            If C_Salary.V_PFBType(1) = "P" Then
                PayFund1 = C_Salary.V_PFM2(1) * RatePF / 100
                If CkPeriodSP <> 0 Then
                    If C_Salary.A_SumPFCSp > C_Salary.V_PFM2(1) Then
                        PayFund2Sp = C_Salary.V_PFM2(1) * RatePF / 100
                    Else
                        PayFund2Sp = C_Salary.A_SumPFCSp * RatePF / 100
                    End If
                End If
            Else
                PayFund1 = C_Salary.V_PFM2(1) * C_Salary.V_PFCond(1) / 100
                If CkPeriodSP <> 0 Then
                    If C_Salary.A_SumPFCSp > C_Salary.V_PFM2(1) Then
                        PayFund2Sp = C_Salary.V_PFM2(1) * C_Salary.V_PFCond(1) / 100
                    Else
                        PayFund2Sp = C_Salary.A_SumPFCSp * C_Salary.V_PFCond(1) / 100
                    End If
                End If
                RatePFEmp = C_Salary.V_PFCond(1)
            End If
            C_Salary.V_PFPayEmp = PayFund1
            C_Salary.V_PFPayEmpSp = PayFund2Sp

            If C_Salary.V_PFBType(2) = "P" Then
                PayFund2 = (C_Salary.V_PFPaySum - C_Salary.V_PFM2(1)) * RatePF / 100
                If CkPeriodSP <> 0 Then
                    PayFund2Sp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2(1)) * RatePF / 100
                End If
            Else
                PayFund2 = (C_Salary.V_PFPaySum - C_Salary.V_PFM2(1)) * C_Salary.V_PFCond(2) / 100
                If CkPeriodSP <> 0 Then
                    PayFund2Sp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2(1)) * C_Salary.V_PFCond(2) / 100
                End If
                RatePFEmp = C_Salary.V_PFCond(2)
            End If

            If PayFund2 > 0 Then
                C_Salary.V_PFPayEmp = C_Salary.V_PFPayEmp + PayFund2
            End If
            If PayFund2Sp > 0 Then
                C_Salary.V_PFPayEmpSp = C_Salary.V_PFPayEmpSp + PayFund2Sp
            End If
        Else
            If C_Salary.V_PFBType(1) = "P" Then
                C_Salary.V_PFPayEmp = C_Salary.V_PFPaySum * RatePF / 100
                If CkPeriodSP <> 0 Then
                    C_Salary.V_PFPayEmpSp = C_Salary.A_SumPFCSp * RatePF / 100
                End If
            Else
                C_Salary.V_PFPayEmp = C_Salary.V_PFPaySum * C_Salary.V_PFCond(1) / 100
                If CkPeriodSP <> 0 Then
                    C_Salary.V_PFPayEmpSp = C_Salary.A_SumPFCSp * C_Salary.V_PFCond(1) / 100
                End If
                RatePFEmp = C_Salary.V_PFCond(1)
            End If
        End If

        If C_Salary.V_PFPayEmp < 0 Then C_Salary.V_PFPayEmp = 0
    End Sub
#End Region

#Region "LoadAgePovidentCom"
    ''' <summary>
    ''' The company side of LoadAgePovident (PFComCal neither E nor M): the band's company rate
    ''' (PFF1..9 in V_PFFr) with the company ceiling and conditions, as LoadAgePovidentCom_Nine does
    ''' for its cost-centre group 1. Sets V_PFPayCom, V_PFPayComSp and RatePFCom.
    ''' </summary>
    Public Sub LoadAgePovidentCom()
        Dim Mon As Double
        Dim RatePF As Double
        Dim PayFund1, PayFund2, PayFund2Sp As Double

        If Not LoadAgePF(Mon) Then Exit Sub
        RatePF = AgePFRate(Mon, C_Salary.V_PFFr)

        C_Salary.V_PFPayCom = C_Salary.V_PFPaySum * RatePF / 100
        If CkPeriodSP <> 0 Then
            C_Salary.V_PFPayComSp = C_Salary.A_SumPFCSp * RatePF / 100
        End If
        RatePFCom = RatePF

        If C_Salary.V_PFPaySum > C_Salary.V_PFM2C(1) Then
            If C_Salary.V_PFBTypeC(1) = "P" Then
                PayFund1 = C_Salary.V_PFM2C(1) * RatePF / 100
                If CkPeriodSP <> 0 Then
                    If C_Salary.A_SumPFCSp > C_Salary.V_PFM2C(1) Then
                        PayFund2Sp = C_Salary.V_PFM2C(1) * RatePF / 100
                    Else
                        PayFund2Sp = C_Salary.A_SumPFCSp * RatePF / 100
                    End If
                End If
            Else
                PayFund1 = C_Salary.V_PFM2C(1) * C_Salary.V_PFCondC(1) / 100
                If CkPeriodSP <> 0 Then
                    If C_Salary.A_SumPFCSp > C_Salary.V_PFM2C(1) Then
                        PayFund2Sp = C_Salary.V_PFM2C(1) * C_Salary.V_PFCondC(1) / 100
                    Else
                        PayFund2Sp = C_Salary.A_SumPFCSp * C_Salary.V_PFCondC(1) / 100
                    End If
                End If
                RatePFCom = C_Salary.V_PFCondC(1)
            End If
            C_Salary.V_PFPayCom = PayFund1
            C_Salary.V_PFPayComSp = PayFund2Sp

            If C_Salary.V_PFBTypeC(2) = "P" Then
                PayFund2 = (C_Salary.V_PFPaySum - C_Salary.V_PFM2C(1)) * RatePF / 100
                If CkPeriodSP <> 0 Then
                    PayFund2Sp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2C(1)) * RatePF / 100
                End If
            Else
                PayFund2 = (C_Salary.V_PFPaySum - C_Salary.V_PFM2C(1)) * C_Salary.V_PFCondC(2) / 100
                If CkPeriodSP <> 0 Then
                    PayFund2Sp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2C(1)) * C_Salary.V_PFCondC(2) / 100
                End If
                RatePFCom = C_Salary.V_PFCondC(2)
            End If

            If PayFund2 > 0 Then
                C_Salary.V_PFPayCom = C_Salary.V_PFPayCom + PayFund2
            End If
            If PayFund2Sp > 0 Then
                C_Salary.V_PFPayComSp = C_Salary.V_PFPayComSp + PayFund2Sp
            End If
        Else
            If C_Salary.V_PFBTypeC(1) = "P" Then
                C_Salary.V_PFPayCom = C_Salary.V_PFPaySum * RatePF / 100
                If CkPeriodSP <> 0 Then
                    C_Salary.V_PFPayComSp = C_Salary.A_SumPFCSp * RatePF / 100
                End If
            Else
                C_Salary.V_PFPayCom = C_Salary.V_PFPaySum * C_Salary.V_PFCondC(1) / 100
                If CkPeriodSP <> 0 Then
                    C_Salary.V_PFPayComSp = C_Salary.A_SumPFCSp * C_Salary.V_PFCondC(1) / 100
                End If
                RatePFCom = C_Salary.V_PFCondC(1)
            End If
        End If

        If C_Salary.V_PFPayCom < 0 Then C_Salary.V_PFPayCom = 0
    End Sub
#End Region

    ''' <summary>
    ''' The employee's work age (or age) in years, e.g. 5 years 6 months 73 days is 5.700: from the
    ''' date V_PFDate names (S start, P pass, I fund start, A birth, B fund age start) to the end of
    ''' the salary-change run, today for a special period, else the period's end. False, with
    ''' ProcessComplete False and a line in TmpError, when the date can't be measured.
    ''' </summary>
    Private Function LoadAgePF(ByRef Mon As Double) As Boolean
        Dim Row() As DataRow
        Dim DateEnd As Date
        Dim sCol1 As String = ""
        Dim temp1, temp2, temp3, YrFund As String

        If ChkChangeSalaryWork = True Then
            DateEnd = C_Salary.V_PeriodDateEndWorkP
        ElseIf CkPeriodSP <> 0 Then
            DateEnd = Now
        Else
            DateEnd = C_Salary.V_PeriodDateEndWork
        End If
        Select Case C_Salary.V_PFDate
            Case "S" : sCol1 = "PNT_Person.StartDate"
            Case "P" : sCol1 = "PNT_Person.PAssDate"
            Case "I" : sCol1 = "PRT_DataPay.PFDateStart"
            Case "A" : sCol1 = "PNT_Person.BirthDate"
            Case "B" : sCol1 = "PRT_DataPay.StarTagePF"
        End Select
        sCol1 = " date1(" & sCol1 & ", '" & ConvertDate(DateEnd) & "') AS Yr "
        If adoConn = 1 Then sCol1 = "dbo." & sCol1

        sqlStr = "Select PNT_Person.PersonID," & sCol1 _
            & " FROM PRT_DataPay INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID " _
            & "Where " & WhereUser & WhereCompany
        Try
            ds.Tables("PersonYrPF").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "PersonYrPF")

        ' A person the query does not hold counts as 0 years, as in LoadAgePovidentCom_Nine.
        Mon = 0
        Row = ds.Tables("PersonYrPF").Select(" PersonID = '" & C_Salary.V_PersonID & "' ")
        If Row.Length = 0 Then Return True
        ' Yr is "years/months/days"; an empty date gives no Yr.
        Try
            temp2 = Row(0)("Yr") & ""
            temp1 = Mid(temp2, 1, InStr(temp2, "/") - 1) : temp3 = Mid(temp2, InStr(temp2, "/") + 1, Len(temp2))
            YrFund = Mid(temp3, 1, InStr(temp3, "/") - 1) : temp3 = Mid(temp3, InStr(temp3, "/") + 1, Len(temp3))
        Catch ex As Exception
            ProcessComplete = False
            TmpError = TmpError & vbCr & "++" & "วันที่นับอายุ ผิดพลาด !! " & _
                   " ตรวจสอบ(วันเริ่มงาน/วันครบทดลองงาน/วันเกิด/วันเริ่มกองทุน/วันเริ่มนับอายุกองทุน)" & ex.Message
            Return False
        End Try
        Mon = Format(Val(temp1) + (Val(YrFund) / 12) + Val(temp3) / 365, "0.000")
        Return True
    End Function

    ''' <summary>
    ''' The rate of the band Mon falls in: V_PFType "S" (less than) bands are [V_PFYr(k-1), V_PFYr(k)),
    ''' the other type (less than or equal) (V_PFYr(k-1), V_PFYr(k)], from 0; 0 past the last band.
    ''' </summary>
    Private Function AgePFRate(ByVal Mon As Double, ByVal Rate() As Double) As Double
        Dim Low As Double = 0
        For k As Integer = 1 To 9
            If C_Salary.V_PFType = "S" Then
                If Mon >= Low And Mon < C_Salary.V_PFYr(k) Then Return Rate(k)
            Else
                If Mon > Low And Mon <= C_Salary.V_PFYr(k) Then Return Rate(k)
            End If
            Low = C_Salary.V_PFYr(k)
        Next
        Return 0
    End Function

End Class
