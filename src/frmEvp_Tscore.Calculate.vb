' Works out one person's evaluation score adjustment for a date window from leave totals and
' behaviour records. Calculate runs a series of queries through da into the shared dataset ds,
' each into its own named table that is cleared before it is refilled. It then turns each result
' into a signed number of points and adds them up. The shared sqlStr and sqlwhere fields are
' overwritten as it goes, so each query's text is rebuilt before it is fetched.
Option Compare Text
Imports PayrollNet.Utility

Partial Public Class frmEvp_Tscore
    Inherits Form

#Region "Partial"

    ''' <summary>
    ''' DateStart and DateEnd bound every leave and behaviour query, both ends inclusive; Year_,
    ''' Month_, SetEvaluation and No_ only pick the EVP_MainEvolution row that is read first.
    ''' </summary>
    Public Function Calculate(ByVal PersonID As Integer, ByVal DateStart As Date, ByVal DateEnd As Date, ByVal Year_ As Integer, ByVal Month_ As Integer, ByVal SetEvaluation As Integer, ByVal No_ As String) As Double
        Dim point_old As Double
        Dim late3 As Double
        Dim leave2 As Double = 0
        Dim leave4 As Double = 0
        Dim leave7 As Double = 0
        Dim leave5 As Double = 0
        Dim absent As Double = 0
        Dim late1 As Double = 0
        Dim late2 As Double = 0
        late3 = 0
        ' Every TAM_TimeDay leave query below appends this inclusive WorkDay range.
        sqlwhere = " where (TAM_TimeDay.WorkDay >= '" & Module1.ConvertDate(DateStart) & "' and TAM_TimeDay.WorkDay <= '" & Module1.ConvertDate(DateEnd) & "') "
        sqlStr = "select EVP_MainEvolution.Finalpoint from EVP_mainevolution where PersonID ={0} and yea_id={1} and mon_id={2} and set_id={3} and mev_no={4} "
        ' No_ must be numeric text, or a FormatException is thrown here before any query runs; the
        ' invariant culture keeps the decimal point a dot, so " 12 " goes into the query as 12.
        Dim mevNo As String = Decimal.Parse(No_, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
        sqlStr = String.Format(sqlStr, PersonID, Year_, Month_, SetEvaluation, mevNo)
        Try
            ' The table does not exist on the first call, so the error from clearing it is
            ' swallowed.
            ds.Tables("point_old").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "point_old")
        ' Appending "" turns DBNull into an empty string, and CDbl of that throws; Rows(0) also
        ' throws when no EVP_MainEvolution row matches.
        point_old = CDbl(ds.Tables("point_old").Rows(0)("Finalpoint") & "")
        ' Groups by workday so each row is one day's non-sick type-2 leave total.
        sqlStr = String.Format("select sum((leavei2 + leaveD2)) as leave2, TAM_TimeDay.workday,TAM_TimeDay_tmp.Doc_Sick  from TAM_TimeDay inner join TAM_TimeDay_tmp ON TAM_TimeDay.PersonID = TAM_TimeDay_tmp.PersonID AND TAM_TimeDay.WorkDay = TAM_TimeDay_tmp.WorkDay " + sqlwhere + " and (TAM_TimeDay.LeaveI2 + TAM_TimeDay.LeaveD2 <> 0)  and TAM_TimeDay.personID ={0} and  (TAM_TimeDay_tmp.Doc_Sick = 0) group by TAM_TimeDay.workday,TAM_TimeDay_tmp.Doc_Sick ", PersonID)
        Try
            ds.Tables("leave2").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "leave2")
        If ds.Tables("leave2").Rows.Count > 0 Then
            For j As Integer = 0 To ds.Tables("leave2").Rows.Count - 1
                ' Only days totalling exactly 480 count, at 0.5 points each: three such days give
                ' -1.5, and a 240 day gives nothing.
                If ds.Tables("leave2").Rows(j)("leave2") = 480 Then
                    leave2 += -(ds.Tables("leave2").Rows(j)("leave2") / 480 * 0.5)
                End If

            Next
        End If
        sqlStr = " select sum((leavei4 + leaveD4)/ 480) as leave4 from TAM_TimeDay"
        sqlStr = sqlStr & sqlwhere & " and PersonID = " & PersonID & " "
        Try
            ds.Tables("leave4").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "leave4")
        For Each r As DataRow In ds.Tables("leave4").Rows
            ' A NULL sum means there were no rows and leaves leave4 at 0; otherwise each unit
            ' above 45 costs 0.25, so 49 gives -(49-45)*0.25 = -1.
            If Not IsDBNull(r("leave4")) AndAlso r("leave4") > 45 Then
                leave4 = -(r("leave4") - 45) * 0.25
            End If

        Next
        sqlStr = " select sum((leavei7 + leaveD7)/480) as leave7 from TAM_TimeDay"
        sqlStr = sqlStr & sqlwhere & " and PersonID = " & PersonID & "  "
        Try
            ds.Tables("leave7").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "leave7")
        For Each r As DataRow In ds.Tables("leave7").Rows
            ' Same rule with a threshold of 30: 32 gives -0.5.
            If Not IsDBNull(r("leave7")) AndAlso r("leave7") > 30 Then
                leave7 = -(r("leave7") - 30) * 0.25
            End If

        Next

        sqlStr = " select sum((leavei5 + leaveD5)/480) as leave5 from TAM_TimeDay"
        sqlStr = sqlStr & sqlwhere & " and PersonID = " & PersonID & "  "
        Try
            ds.Tables("leave5").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "leave5")
        For Each r As DataRow In ds.Tables("leave5").Rows
            ' Same rule with a threshold of 5: 7 gives -0.5.
            If Not IsDBNull(r("leave5")) AndAlso r("leave5") > 5 Then
                leave5 = -(r("leave5") - 5) * 0.25
            End If
        Next
        ' Each behaviour record of type 2 dated in the window counts as one row.
        sqlStr = String.Format("select PNT_Person.PersonID,FnameT,LnameT,PNM_BehaveType.behaveNameT from PNT_Person inner join PNT_Behave on PNT_Person.PersonID = PNT_Behave.PersonID inner join PNM_BehaveType on PNT_Behave.BehaveTypeID = PNM_BehaveType.BehaveTypeID where PNT_Person.PersonID ={0} AND PNM_BehaveType.BehaveTypeID = 2 AND (PNT_Behave.BehaveDate >= '{1}' AND PNT_Behave.BehaveDate <='{2}')", PersonID, Module1.ConvertDate(DateStart), Module1.ConvertDate(DateEnd))
        Try
            ds.Tables("behave1").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "behave1")
        If ds.Tables("behave1").Rows.Count > 0 Then
            ' Each type-2 record costs 1 point.
            absent = -ds.Tables("behave1").Rows.Count
        End If
        sqlStr = String.Format("select PNT_Person.PersonID,FnameT,LnameT,PNM_BehaveType.behaveNameT from PNT_Person inner join PNT_Behave on PNT_Person.PersonID = PNT_Behave.PersonID inner join PNM_BehaveType on PNT_Behave.BehaveTypeID = PNM_BehaveType.BehaveTypeID where PNT_Person.PersonID ={0} AND PNM_BehaveType.BehaveTypeID = 3 AND (PNT_Behave.BehaveDate >= '{1}' AND PNT_Behave.BehaveDate <='{2}')", PersonID, Module1.ConvertDate(DateStart), Module1.ConvertDate(DateEnd))
        Try
            ds.Tables("behave2").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "behave2")
        If ds.Tables("behave2").Rows.Count > 0 Then
            ' Each type-3 record costs 3 points.
            late1 = (-ds.Tables("behave2").Rows.Count) * 3
        End If
        sqlStr = String.Format("select PNT_Person.PersonID,FnameT,LnameT,PNM_BehaveType.behaveNameT from PNT_Person inner join PNT_Behave on PNT_Person.PersonID = PNT_Behave.PersonID inner join PNM_BehaveType on PNT_Behave.BehaveTypeID = PNM_BehaveType.BehaveTypeID where PNT_Person.PersonID ={0} AND PNM_BehaveType.BehaveTypeID = 4 AND (PNT_Behave.BehaveDate >= '{1}' AND PNT_Behave.BehaveDate <='{2}')", PersonID, Module1.ConvertDate(DateStart), Module1.ConvertDate(DateEnd))
        Try
            ds.Tables("behave3").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "behave3")
        If ds.Tables("behave3").Rows.Count > 0 Then
            ' Each type-4 record costs 5 points.
            late2 = (-ds.Tables("behave3").Rows.Count) * 5
        End If
        sqlStr = String.Format("select PNT_Person.PersonID,FnameT,LnameT,PNM_BehaveType.behaveNameT from PNT_Person inner join PNT_Behave on PNT_Person.PersonID = PNT_Behave.PersonID inner join PNM_BehaveType on PNT_Behave.BehaveTypeID = PNM_BehaveType.BehaveTypeID where PNT_Person.PersonID ={0} AND PNM_BehaveType.BehaveTypeID = 6 AND (PNT_Behave.BehaveDate >= '{1}' AND PNT_Behave.BehaveDate <='{2}')", PersonID, Module1.ConvertDate(DateStart), Module1.ConvertDate(DateEnd))
        Try
            ds.Tables("behave4").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "behave4")
        If ds.Tables("behave4").Rows.Count > 0 Then
            ' Type-6 records add points rather than subtract them: two records give +1.
            late3 = (ds.Tables("behave4").Rows.Count) * 0.5
        End If
        ' For example, two full-day leave2 days (-1), leave4 of 49 (-1), one type-3 record (-3)
        ' and two type-6 records (+1) return -4.
        Return leave2 + leave4 + leave7 + leave5 + absent + late1 + late2 + late3
    End Function
#End Region
End Class
