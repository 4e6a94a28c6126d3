' Works out the company provident-fund contribution for the person in C_Salary.V_PersonID and
' writes it back into C_Salary. A SQL column built from the date field chosen by V_PFDate yields a
' Yr value. Yr is parsed into a fractional count, Mon, and matched against the V_PFYr thresholds
' to pick a percentage from V_PFFr, or from V_PFFr_CG2 when the person's cost-centre row has
' chkstatus set. That percentage is applied to V_PFPaySum, and to A_SumPFCSp when CkPeriodSP is
' non-zero, split at the cap V_PFM2C(1) into two tiers. Results land in V_PFPayCom, V_PFPayComSp
' and RatePFCom, so the C_Salary inputs must be loaded before the call.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class C_ProcessSalary

#Region "LoadAgePovidentCom_Nine"
    ''' <summary>
    ''' Works only through shared state: ds, da, sqlStr, WhereUser, WhereCompany and CompanyID feed
    ''' the queries, while ProcessComplete and TmpError report a failed Yr read.
    ''' </summary>
    Public Sub LoadAgePovidentCom_Nine()

        ' StatusCom stays empty and Mon stays 0 when the person row is not found; the rate
        ' selection treats an empty StatusCom the same as "1".
        Dim StatusCom As String = ""
        Dim Row() As DataRow
        Dim Mon As Double
        Dim YrFund As String
        Dim RatePF As Double
        Dim PayFund1, PayFund2, PayFund2Sp As Double
        Dim sCol1 As String
        Dim temp1, temp2, temp3 As String
        Dim AgeFund As Double

        ' The end date passed to date1 depends on the run: V_PeriodDateEndWorkP when
        ' ChkChangeSalaryWork is set, today's date when CkPeriodSP is non-zero, otherwise
        ' V_PeriodDateEndWork. The start column comes from V_PFDate, and any other code leaves
        ' sCol1 unset.
        If ChkChangeSalaryWork = True Then
            Select Case C_Salary.V_PFDate
                Case "S" : sCol1 = " date1(PNT_Person.StartDate, '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "' ) AS Yr "
                Case "P" : sCol1 = " date1(PNT_Person.PAssDate, '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "') AS Yr "
                Case "I" : sCol1 = " date1(PRT_DataPay.PFDateStart, '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "') AS Yr "
                Case "A" : sCol1 = " date1(PNT_Person.BirthDate, '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "') AS Yr "
                Case "B" : sCol1 = " date1(PRT_DataPay.StarTagePF, '" & ConvertDate(C_Salary.V_PeriodDateEndWorkP) & "') AS Yr "
            End Select
        ElseIf CkPeriodSP <> 0 Then
            Select Case C_Salary.V_PFDate
                Case "S" : sCol1 = " date1(PNT_Person.StartDate, '" & ConvertDate(Now) & "' ) AS Yr "
                Case "P" : sCol1 = " date1(PNT_Person.PAssDate, '" & ConvertDate(Now) & "') AS Yr "
                Case "I" : sCol1 = " date1(PRT_DataPay.PFDateStart, '" & ConvertDate(Now) & "') AS Yr "
                Case "A" : sCol1 = " date1(PNT_Person.BirthDate, '" & ConvertDate(Now) & "') AS Yr "
                Case "B" : sCol1 = " date1(PRT_DataPay.StarTagePF, '" & ConvertDate(Now) & "') AS Yr "
            End Select
        Else
            Select Case C_Salary.V_PFDate
                Case "S" : sCol1 = " date1(PNT_Person.StartDate, '" & ConvertDate(C_Salary.V_PeriodDateEndWork) & "' ) AS Yr "
                Case "P" : sCol1 = " date1(PNT_Person.PAssDate, '" & ConvertDate(C_Salary.V_PeriodDateEndWork) & "') AS Yr "
                Case "I" : sCol1 = " date1(PRT_DataPay.PFDateStart, '" & ConvertDate(C_Salary.V_PeriodDateEndWork) & "') AS Yr "
                Case "A" : sCol1 = " date1(PNT_Person.BirthDate, '" & ConvertDate(C_Salary.V_PeriodDateEndWork) & "') AS Yr "
                Case "B" : sCol1 = " date1(PRT_DataPay.StarTagePF, '" & ConvertDate(C_Salary.V_PeriodDateEndWork) & "') AS Yr "
            End Select
        End If

        ' With adoConn equal to 1 the date1 call is qualified with the dbo schema.
        If adoConn = 1 Then sCol1 = "dbo." & sCol1

        'เช็คว่าอยู่กองทุนประกันไหม 
        sqlStr = "Select PNT_Person.PersonID,PNT_Person.Cmb2ID,PRT_DataPay.PFDateStart,PNT_Person.StartDate,PNT_Person.PassDate ," & sCol1 _
            & " FROM PRT_DataPay INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID " _
            & "Where " & WhereUser & WhereCompany
        Try
            ' Clear drops rows left from an earlier call; on the first call the table may not
            ' exist yet, and the resulting exception is ignored.
            ds.Tables("PersonYr").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "PersonYr")
        ' The query returns every person allowed by WhereUser and WhereCompany; the current person
        ' is picked out here in memory, and only the first match is used.
        Row = ds.Tables("PersonYr").Select(" PersonID = '" & C_Salary.V_PersonID & "' ")
        If Row.Length <> 0 Then
            ' Cmb2ID is inserted unquoted, so it is treated as a number; rows tied to the current
            ' CompanyID or to no company both qualify.
            sqlStr = "Select *  FROM PNM_Cmb2  LEFT OUTER JOIN     PRM_CostCenterCode ON PNM_Cmb2.Cmb2ID = PRM_CostCenterCode.Cmb2ID  where PRM_CostCenterCode.Cmb2ID = " & Row(0)("Cmb2ID") & " and ( ID_Company is null or ID_Company = " & CompanyID & ")"
            Try
                ds.Tables("CostCenterCode_Cmb2").Clear()
            Catch ex As Exception

            End Try

            da.GetDataset(ds, sqlStr, "CostCenterCode_Cmb2")

            ' Only a first row whose chkstatus reads True gives StatusCom "2"; no rows, a False
            ' value or any error reading the column gives "1".
            If ds.Tables("CostCenterCode_Cmb2").Rows.Count = 0 Then
                StatusCom = "1"
            Else
                Try

                    If ds.Tables("CostCenterCode_Cmb2").Rows(0).Item("chkstatus") = True Then
                        StatusCom = "2"
                    Else
                        StatusCom = "1"
                    End If
                Catch ex As Exception
                    StatusCom = "1"
                End Try
            End If

            ' If Yr cannot be read, the run is flagged as incomplete, a message listing the dates
            ' to check is appended to TmpError, and the sub returns before any pay value is set.
            Try
                temp2 = Row(0)("Yr") & ""
            Catch ex As Exception
                ProcessComplete = False
                TmpError = TmpError & vbCr & "++" & "วันที่นับอายุ ผิดพลาด !! ของบริษัท " & _
                       " ตรวจสอบ(วันเริ่มงาน/วันครบทดลองงาน/วันเกิด/วันเริ่มกองทุน/วันเริ่มนับอายุกองทุน)" & ex.Message
                Exit Sub
            End Try

            ' Yr is split on "/" into three parts; the parsing needs at least two separators,
            ' since InStr returning 0 would give Mid a negative length.
            temp1 = Mid(temp2, 1, InStr(temp2, "/") - 1) : temp3 = Mid(temp2, InStr(temp2, "/") + 1, Len(temp2))
            YrFund = Mid(temp3, 1, InStr(temp3, "/") - 1) : temp3 = Mid(temp3, InStr(temp3, "/") + 1, Len(temp3))

            ' Mon adds the first part, the second divided by 12 and the third divided by 365,
            ' rounded to three decimals; for "3/6/73" that is 3 + 0.5 + 0.2 = 3.700.
            AgeFund = Val(temp3) / 365
            Mon = Format(Val(temp1) + (Val(YrFund) / 12) + AgeFund, "0.000")

        Else
        End If

        ' StatusCom "2" takes rates from V_PFFr_CG2 and anything else from V_PFFr; both use the
        ' same V_PFYr thresholds, indices 1 to 9.
        If StatusCom = "2" Then
            ' Type "S" uses bands closed below and open above, starting at 0, so with V_PFYr(1) =
            ' 5 a Mon of 5 falls in band 2. A Mon at or beyond V_PFYr(9) matches nothing and
            ' RatePF stays 0.
            If C_Salary.V_PFType = "S" Then
                If Mon >= 0 And Mon < C_Salary.V_PFYr(1) Then
                    RatePF = C_Salary.V_PFFr_CG2(1)
                ElseIf Mon >= C_Salary.V_PFYr(1) And Mon < C_Salary.V_PFYr(2) Then
                    RatePF = C_Salary.V_PFFr_CG2(2)
                ElseIf Mon >= C_Salary.V_PFYr(2) And Mon < C_Salary.V_PFYr(3) Then
                    RatePF = C_Salary.V_PFFr_CG2(3)
                ElseIf Mon >= C_Salary.V_PFYr(3) And Mon < C_Salary.V_PFYr(4) Then
                    RatePF = C_Salary.V_PFFr_CG2(4)
                ElseIf Mon >= C_Salary.V_PFYr(4) And Mon < C_Salary.V_PFYr(5) Then
                    RatePF = C_Salary.V_PFFr_CG2(5)
                ElseIf Mon >= C_Salary.V_PFYr(5) And Mon < C_Salary.V_PFYr(6) Then
                    RatePF = C_Salary.V_PFFr_CG2(6)
                ElseIf Mon >= C_Salary.V_PFYr(6) And Mon < C_Salary.V_PFYr(7) Then
                    RatePF = C_Salary.V_PFFr_CG2(7)
                ElseIf Mon >= C_Salary.V_PFYr(7) And Mon < C_Salary.V_PFYr(8) Then
                    RatePF = C_Salary.V_PFFr_CG2(8)
                ElseIf Mon >= C_Salary.V_PFYr(8) And Mon < C_Salary.V_PFYr(9) Then
                    RatePF = C_Salary.V_PFFr_CG2(9)
                End If

            Else
                ' Other types use bands open below and closed above, so a Mon of 5 with V_PFYr(1)
                ' = 5 falls in band 1. A Mon of 0, including the person-not-found case, matches no
                ' band and leaves RatePF at 0.
                If Mon > 0 And Mon <= C_Salary.V_PFYr(1) Then
                    RatePF = C_Salary.V_PFFr_CG2(1)
                ElseIf Mon > C_Salary.V_PFYr(1) And Mon <= C_Salary.V_PFYr(2) Then
                    RatePF = C_Salary.V_PFFr_CG2(2)
                ElseIf Mon > C_Salary.V_PFYr(2) And Mon <= C_Salary.V_PFYr(3) Then
                    RatePF = C_Salary.V_PFFr_CG2(3)
                ElseIf Mon > C_Salary.V_PFYr(3) And Mon <= C_Salary.V_PFYr(4) Then
                    RatePF = C_Salary.V_PFFr_CG2(4)
                ElseIf Mon > C_Salary.V_PFYr(4) And Mon <= C_Salary.V_PFYr(5) Then
                    RatePF = C_Salary.V_PFFr_CG2(5)
                ElseIf Mon > C_Salary.V_PFYr(5) And Mon <= C_Salary.V_PFYr(6) Then
                    RatePF = C_Salary.V_PFFr_CG2(6)
                ElseIf Mon > C_Salary.V_PFYr(6) And Mon <= C_Salary.V_PFYr(7) Then
                    RatePF = C_Salary.V_PFFr_CG2(7)
                ElseIf Mon > C_Salary.V_PFYr(7) And Mon <= C_Salary.V_PFYr(8) Then
                    RatePF = C_Salary.V_PFFr_CG2(8)
                ElseIf Mon > C_Salary.V_PFYr(8) And Mon <= C_Salary.V_PFYr(9) Then
                    RatePF = C_Salary.V_PFFr_CG2(9)
                End If
            End If
        Else
            ' Same two band layouts as above, but reading the ordinary rate table V_PFFr.
            If C_Salary.V_PFType = "S" Then
                If Mon >= 0 And Mon < C_Salary.V_PFYr(1) Then
                    RatePF = C_Salary.V_PFFr(1)
                ElseIf Mon >= C_Salary.V_PFYr(1) And Mon < C_Salary.V_PFYr(2) Then
                    RatePF = C_Salary.V_PFFr(2)
                ElseIf Mon >= C_Salary.V_PFYr(2) And Mon < C_Salary.V_PFYr(3) Then
                    RatePF = C_Salary.V_PFFr(3)
                ElseIf Mon >= C_Salary.V_PFYr(3) And Mon < C_Salary.V_PFYr(4) Then
                    RatePF = C_Salary.V_PFFr(4)
                ElseIf Mon >= C_Salary.V_PFYr(4) And Mon < C_Salary.V_PFYr(5) Then
                    RatePF = C_Salary.V_PFFr(5)
                ElseIf Mon >= C_Salary.V_PFYr(5) And Mon < C_Salary.V_PFYr(6) Then
                    RatePF = C_Salary.V_PFFr(6)
                ElseIf Mon >= C_Salary.V_PFYr(6) And Mon < C_Salary.V_PFYr(7) Then
                    RatePF = C_Salary.V_PFFr(7)
                ElseIf Mon >= C_Salary.V_PFYr(7) And Mon < C_Salary.V_PFYr(8) Then
                    RatePF = C_Salary.V_PFFr(8)
                ElseIf Mon >= C_Salary.V_PFYr(8) And Mon < C_Salary.V_PFYr(9) Then
                    RatePF = C_Salary.V_PFFr(9)
                End If

            Else
                If Mon > 0 And Mon <= C_Salary.V_PFYr(1) Then
                    RatePF = C_Salary.V_PFFr(1)
                ElseIf Mon > C_Salary.V_PFYr(1) And Mon <= C_Salary.V_PFYr(2) Then
                    RatePF = C_Salary.V_PFFr(2)
                ElseIf Mon > C_Salary.V_PFYr(2) And Mon <= C_Salary.V_PFYr(3) Then
                    RatePF = C_Salary.V_PFFr(3)
                ElseIf Mon > C_Salary.V_PFYr(3) And Mon <= C_Salary.V_PFYr(4) Then
                    RatePF = C_Salary.V_PFFr(4)
                ElseIf Mon > C_Salary.V_PFYr(4) And Mon <= C_Salary.V_PFYr(5) Then
                    RatePF = C_Salary.V_PFFr(5)
                ElseIf Mon > C_Salary.V_PFYr(5) And Mon <= C_Salary.V_PFYr(6) Then
                    RatePF = C_Salary.V_PFFr(6)
                ElseIf Mon > C_Salary.V_PFYr(6) And Mon <= C_Salary.V_PFYr(7) Then
                    RatePF = C_Salary.V_PFFr(7)
                ElseIf Mon > C_Salary.V_PFYr(7) And Mon <= C_Salary.V_PFYr(8) Then
                    RatePF = C_Salary.V_PFFr(8)
                ElseIf Mon > C_Salary.V_PFYr(8) And Mon <= C_Salary.V_PFYr(9) Then
                    RatePF = C_Salary.V_PFFr(9)
                End If
            End If
        End If

        C_Salary.V_PFPayCom = C_Salary.V_PFPaySum * RatePF / 100
        If CkPeriodSP <> 0 Then
            C_Salary.V_PFPayComSp = C_Salary.A_SumPFCSp * RatePF / 100
        End If
        ' RatePFCom starts as the band rate and is replaced by V_PFCondC(1) or V_PFCondC(2)
        ' whenever a tier is not of type "P"; the last assignment wins.
        RatePFCom = RatePF

        ' A pay sum strictly above the cap V_PFM2C(1) is split into two tiers, while a sum equal
        ' to the cap takes the single-tier path. With both tiers "P", RatePF 5, V_PFPaySum 20000
        ' and cap 15000, the result is 750 on the capped part plus 250 on the 5000 excess, giving
        ' 1000.
        If C_Salary.V_PFPaySum > C_Salary.V_PFM2C(1) Then
            If C_Salary.V_PFBTypeC(1) = "P" Then
                PayFund1 = C_Salary.V_PFM2C(1) * RatePF / 100
                If CkPeriodSP <> 0 Then
                    If C_Salary.A_SumPFCSp > C_Salary.V_PFM2C(1) Then
                        ' PayFund2Sp first holds the tier-one amount for the special-period sum,
                        ' capped the same way as the main sum.
                        PayFund2Sp = C_Salary.V_PFM2C(1) * RatePF / 100
                    Else
                        PayFund2Sp = C_Salary.A_SumPFCSp * RatePF / 100
                    End If
                End If
            Else
                ' A non-P first tier applies V_PFCondC(1) to the part up to the cap; the second
                ' tier takes the excess.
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
            ' When CkPeriodSP is 0, PayFund2Sp is still 0 here, so V_PFPayComSp is set to 0 on
            ' this path.
            C_Salary.V_PFPayComSp = PayFund2Sp

            ' PayFund2Sp is reused for the tier-two excess; when A_SumPFCSp is below the cap this
            ' excess is negative and is dropped by the check further down.
            If C_Salary.V_PFBTypeC(2) = "P" Then
                PayFund2 = (C_Salary.V_PFPaySum - C_Salary.V_PFM2C(1)) * RatePF / 100
                If CkPeriodSP <> 0 Then
                    PayFund2Sp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2C(1)) * RatePF / 100
                End If
            Else
                ' With V_PFCondC(2) = 3 in the example above, tier two becomes 5000 * 3 / 100 =
                ' 150, the total becomes 900, and RatePFCom ends as 3.
                PayFund2 = (C_Salary.V_PFPaySum - C_Salary.V_PFM2C(1)) * C_Salary.V_PFCondC(2) / 100
                If CkPeriodSP <> 0 Then
                    PayFund2Sp = (C_Salary.A_SumPFCSp - C_Salary.V_PFM2C(1)) * C_Salary.V_PFCondC(2) / 100
                End If
                RatePFCom = C_Salary.V_PFCondC(2)
            End If

            ' Tier-two amounts are added only when positive, so a zero or negative excess leaves
            ' the tier-one amount unchanged.
            If PayFund2 > 0 Then
                C_Salary.V_PFPayCom = C_Salary.V_PFPayCom + PayFund2
            End If

            If PayFund2Sp > 0 Then
                C_Salary.V_PFPayComSp = C_Salary.V_PFPayComSp + PayFund2Sp
            End If
        Else
            ' At or below the cap the whole sum takes one rate: RatePF for a type "P" first tier,
            ' otherwise V_PFCondC(1).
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

        ' Only V_PFPayCom is floored at 0; V_PFPayComSp is left as computed.
        If C_Salary.V_PFPayCom < 0 Then C_Salary.V_PFPayCom = 0

    End Sub
#End Region

End Class
