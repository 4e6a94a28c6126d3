' Recalculates each listed person's evaluation score over a chosen date range and records how the
' score was adjusted. Button13_Click walks the Navigation rows of ds_Navigation. For each person
' it starts Finalpoint at the average of that person's EVP_mainevolution final points, then
' applies leave deductions from TAM_TimeDay, deductions for behaviour records and a bonus for
' commendations from PNT_Behave. Each adjustment is added to Memo_Grade as one entry in a
' comma-separated list. The shared filter sqlwhere and the dropdown's DateF/DateE values bound
' every query to the same inclusive range, and the progress panels stay visible only while the
' loop runs.
Option Compare Text

Partial Public Class frmEvp_Tscore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the Navigation table that the click handler walks and writes into, changing Finalpoint
    ''' and Memo_Grade on each row.
    ''' </summary>
    Private ds_Navigation As DataSet
    ''' <summary>
    ''' Kept at form level and used as the loop variable, so after a run it still points at the last
    ''' processed row.
    ''' </summary>
    Private dr As DataRow
    Friend WithEvents xgp1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents xgp2 As mdobler.XPCommonControls.XPGradientPanel

    ''' <summary>
    ''' Leaves every row unchanged when the detail grid is empty; otherwise it rewrites Finalpoint
    ''' and Memo_Grade on every Navigation row.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If grd_Detail.RowCount = 0 Then Exit Sub
        Dim Leave_rate As Double
        'เรียก progessbar 
        Dim Progress(2) As Long
        ' Progress(0) holds the total row count and Progress(1) holds the number of people
        ' processed so far.
        Progress(0) = 0 : Progress(1) = 0 : Progress(2) = 0
        XtraProgressBar1.BarValue = 0
        ' Both bounds are inclusive, and this clause is reused by the leave queries, so they all
        ' cover the same WorkDay range.
        sqlwhere = " where (TAM_TimeDay.WorkDay >= '" & ConvertDate(mccEvolution.DropDownList.GetValue("DateF")) & "' and TAM_TimeDay.WorkDay <= '" & ConvertDate(mccEvolution.DropDownList.GetValue("DateE")) & "') "
        '--------------------------------------------------------
        Progress(0) = ds_Navigation.Tables("Navigation").Rows.Count
        xgp1.Visible = True
        xgp2.Visible = True
        ' Marks the current rows as unchanged, so the edits made in the loop are the only pending
        ' changes.
        ds_Navigation.AcceptChanges()
        For Each dr In ds_Navigation.Tables("Navigation").Rows
            sqlStr = String.Format("select cast(avg(EVP_MainEvolution.Finalpoint) as decimal(12,2)) as Finalpoint from EVP_mainevolution where PersonID ={0}", dr("personID"))
            Try
                ' On the first pass the named table may not exist yet and Clear throws; the empty
                ' Catch swallows that so the fill below can go ahead.
                ds.Tables("point_old").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "point_old")
            ' AVG returns a single row even when the person has no evaluations. Its NULL
            ' concatenated with "" gives "", and Val turns that into 0.
            Dim Finalpoint_Old As Double = Val(ds.Tables("point_old").Rows(0).Item("Finalpoint") & "")
            dr("Finalpoint") = Finalpoint_Old
            ' Memo_Grade is reset here so each later step can test for "" and decide whether to
            ' add a leading comma.
            dr("Memo_Grade") = ""
            Leave_rate = 0
            '-------------------------------------------------------------
            'ลาป่วย
            sqlStr = String.Format("select sum((leavei2 + leaveD2)) as leave2, TAM_TimeDay.workday,TAM_TimeDay_tmp.Doc_Sick  from TAM_TimeDay inner join TAM_TimeDay_tmp ON TAM_TimeDay.PersonID = TAM_TimeDay_tmp.PersonID AND TAM_TimeDay.WorkDay = TAM_TimeDay_tmp.WorkDay " & sqlwhere & " and (TAM_TimeDay.LeaveI2 + TAM_TimeDay.LeaveD2 <> 0) " & _
                                   " and TAM_TimeDay.personID ={0} and  (TAM_TimeDay_tmp.Doc_Sick = 0) group by TAM_TimeDay.workday,TAM_TimeDay_tmp.Doc_Sick ", dr("personID"))
            ' The query keeps only days with nonzero leave whose Doc_Sick flag is 0, and it
            ' returns one row per workday.
            Try
                ds.Tables("leave2").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "leave2")
            If ds.Tables("leave2").Rows.Count > 0 Then
                For i As Integer = 0 To ds.Tables("leave2").Rows.Count - 1
                    ' Only a workday whose summed leave equals exactly 480 counts; any other total
                    ' is ignored. Each counted day costs 480/480*0.5 = 0.5 points.
                    If ds.Tables("leave2").Rows(i).Item("leave2") = 480 Then
                        dr("Finalpoint") = dr("Finalpoint") - ((ds.Tables("leave2").Rows(i).Item("leave2") / 480) * 0.5)
                        Leave_rate = Leave_rate + ((ds.Tables("leave2").Rows(i).Item("leave2") / 480) * 0.5)
                        ' The memo is overwritten with the running total, so three counted days
                        ' produce one entry showing 1.5 and a score 1.5 lower.
                        dr("Memo_Grade") = "2.ลาป่วยไม่มีใบรับรองแพทย์" & "=" & "-" & CDbl(Format(Leave_rate, "#.00"))
                    End If
                Next
            End If
            '------------------------------------------------------------------------------------------
            'ลาคลอด
            sqlStr = " select sum((leavei4 + leaveD4)/ 480) as leave4 from TAM_TimeDay"
            sqlStr = sqlStr & "" & sqlwhere & " and PersonID = " & dr("PersonID") & " "
            Try
                ds.Tables("leave4").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "leave4")
            For Each myrow As DataRow In ds.Tables("leave4").Rows
                ' SUM over no matching rows yields NULL, which the IsDBNull test skips. Only the
                ' part above 45 is charged, at 0.25 per unit: 49 gives (49-45)*0.25 = 1.
                If Not IsDBNull(myrow("leave4")) AndAlso myrow("leave4") > 45 Then
                    Dim rate As Double = 0
                    rate = (myrow("leave4") - 45) * 0.25
                    ' Format rounds the new score to two decimals before it is stored back into
                    ' the row.
                    dr("Finalpoint") = Format((dr("Finalpoint") - rate), "#.00")
                    If dr("Memo_Grade") = "" Then
                        dr("Memo_Grade") = "3.ลาคลอด" & "=" & "-" & CDbl(Format(rate, "#.00")) & ""
                    Else
                        dr("Memo_Grade") = dr("Memo_Grade") & ",3.ลาคลอด" & "=" & "-" & CDbl(Format(rate, "#.00")) & ""
                    End If
                End If
            Next
            '----------------------------------------------------------------------
            'ลาบวช
            sqlStr = " select sum((leavei7 + leaveD7)/480) as leave7 from TAM_TimeDay"
            sqlStr = sqlStr & "" & sqlwhere & " and PersonID = " & dr("PersonID") & "  "

            Try
                ds.Tables("leave7").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "leave7")
            For Each myrow As DataRow In ds.Tables("leave7").Rows
                ' Same rule as the previous block, with a threshold of 30: 34 gives (34-30)*0.25 =
                ' 1 point off, prefixed "4.".
                If Not IsDBNull(myrow("leave7")) AndAlso myrow("leave7") > 30 Then
                    Dim rate As Double = 0
                    rate = (myrow("leave7") - 30) * 0.25
                    dr("Finalpoint") = Format((dr("Finalpoint") - rate), "#.00")
                    If dr("Memo_Grade") = "" Then
                        dr("Memo_Grade") = "4.ลาบวช" & "=" & "-" & CDbl(Format(rate, "#.00")) & ""
                    Else
                        dr("Memo_Grade") = dr("Memo_Grade") & ",4.ลาบวช" & "=" & "-" & CDbl(Format(rate, "#.00")) & ""
                    End If
                End If
            Next
            '----------------------------------------------------------------------
            sqlStr = " select sum((leavei5 + leaveD5)/480) as leave5 from TAM_TimeDay"
            sqlStr = sqlStr & "" & sqlwhere & " and PersonID = " & dr("PersonID") & "  "
            Try
                ds.Tables("leave5").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "leave5")
            For Each myrow As DataRow In ds.Tables("leave5").Rows
                ' Threshold of 5 with the same 0.25 per unit over it: 7 gives 0.5 off, recorded
                ' under the "6." prefix.
                If Not IsDBNull(myrow("leave5")) AndAlso myrow("leave5") > 5 Then
                    Dim rate As Double = 0
                    rate = (myrow("leave5") - 5) * 0.25
                    dr("Finalpoint") = Format((dr("Finalpoint") - rate), "#.00")
                    If dr("Memo_Grade") = "" Then
                        dr("Memo_Grade") = "6.ลาฌาปนกิจ" & "=" & "-" & CDbl(Format(rate, "#.00")) & ""
                    Else
                        dr("Memo_Grade") = dr("Memo_Grade") & ",6.ลาฌาปนกิจ" & "=" & "-" & CDbl(Format(rate, "#.00")) & ""
                    End If
                End If
            Next
            '-----------------------------------------------------------------------
            sqlStr = String.Format("select PNT_Person.PersonID,FnameT,LnameT,PNM_BehaveType.behaveNameT from PNT_Person inner join PNT_Behave on PNT_Person.PersonID = PNT_Behave.PersonID inner join PNM_BehaveType on PNT_Behave.BehaveTypeID = PNM_BehaveType.BehaveTypeID where PNT_Person.PersonID ={0} AND PNM_BehaveType.BehaveTypeID = 2 AND (PNT_Behave.BehaveDate >= '{1}' AND PNT_Behave.BehaveDate <='{2}')", dr("PersonID"), ConvertDate(mccEvolution.DropDownList.GetValue("DateF")), ConvertDate(mccEvolution.DropDownList.GetValue("DateE")))
            Try
                ds.Tables("behave1").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "behave1")
            If ds.Tables("behave1").Rows.Count > 0 Then
                ' Each BehaveTypeID 2 record dated within the range costs 1 point, and the memo
                ' shows the record count as the deduction.
                dr("Finalpoint") = dr("Finalpoint") - ds.Tables("behave1").Rows.Count
                If dr("Memo_Grade") = "" Then
                    dr("Memo_Grade") = "7.ใบเตือนด้วยวาจา" & "=" & "-" & ds.Tables("behave1").Rows.Count & ""
                Else
                    dr("Memo_Grade") = dr("Memo_Grade") & ",7.ใบเตือนด้วยวาจา" & "=" & "-" & ds.Tables("behave1").Rows.Count & ""
                End If
            End If
            '-----------------------------------------------------------------------
            sqlStr = String.Format("select PNT_Person.PersonID,FnameT,LnameT,PNM_BehaveType.behaveNameT from PNT_Person inner join PNT_Behave on PNT_Person.PersonID = PNT_Behave.PersonID inner join PNM_BehaveType on PNT_Behave.BehaveTypeID = PNM_BehaveType.BehaveTypeID where PNT_Person.PersonID ={0} AND PNM_BehaveType.BehaveTypeID = 3 AND (PNT_Behave.BehaveDate >= '{1}' AND PNT_Behave.BehaveDate <='{2}')", dr("PersonID"), ConvertDate(mccEvolution.DropDownList.GetValue("DateF")), ConvertDate(mccEvolution.DropDownList.GetValue("DateE")))
            Try
                ds.Tables("behave2").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "behave2")
            If ds.Tables("behave2").Rows.Count > 0 Then
                ' Each BehaveTypeID 3 record costs 3 points, so two records subtract 6.
                dr("Finalpoint") = dr("Finalpoint") - ds.Tables("behave2").Rows.Count * 3
                If dr("Memo_Grade") = "" Then
                    dr("Memo_Grade") = "8.ใบเตือนลายลักษณ์อักษร" & "=" & "-" & (ds.Tables("behave2").Rows.Count * 3) & ""
                Else
                    dr("Memo_Grade") = dr("Memo_Grade") & ",8.ใบเตือนลายลักษณ์อักษร" & "=" & "-" & (ds.Tables("behave2").Rows.Count * 3) & ""
                End If
            End If
            '-----------------------------------------------------------------------
            'พักงาน
            sqlStr = String.Format("select PNT_Person.PersonID,FnameT,LnameT,PNM_BehaveType.behaveNameT from PNT_Person inner join PNT_Behave on PNT_Person.PersonID = PNT_Behave.PersonID inner join PNM_BehaveType on PNT_Behave.BehaveTypeID = PNM_BehaveType.BehaveTypeID where PNT_Person.PersonID ={0} AND PNM_BehaveType.BehaveTypeID = 4 AND (PNT_Behave.BehaveDate >= '{1}' AND PNT_Behave.BehaveDate <='{2}')", dr("PersonID"), ConvertDate(mccEvolution.DropDownList.GetValue("DateF")), ConvertDate(mccEvolution.DropDownList.GetValue("DateE")))
            Try
                ds.Tables("behave3").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "behave3")
            If ds.Tables("behave3").Rows.Count > 0 Then
                ' Each BehaveTypeID 4 record costs 5 points.
                dr("Finalpoint") = dr("Finalpoint") - ds.Tables("behave3").Rows.Count * 5
                If dr("Memo_Grade") = "" Then
                    dr("Memo_Grade") = "9.พักงาน" & "=" & "-" & (ds.Tables("behave3").Rows.Count * 5) & ""
                Else
                    dr("Memo_Grade") = dr("Memo_Grade") & ",9.พักงาน" & "=" & "-" & (ds.Tables("behave3").Rows.Count * 5) & ""
                End If
            End If
            '-----------------------------------------------------------------------

            sqlStr = String.Format("select PNT_Person.PersonID,FnameT,LnameT,PNM_BehaveType.behaveNameT from PNT_Person inner join PNT_Behave on PNT_Person.PersonID = PNT_Behave.PersonID inner join PNM_BehaveType on PNT_Behave.BehaveTypeID = PNM_BehaveType.BehaveTypeID where PNT_Person.PersonID ={0} AND PNM_BehaveType.BehaveTypeID = 6 AND (PNT_Behave.BehaveDate >= '{1}' AND PNT_Behave.BehaveDate <='{2}')", dr("PersonID"), ConvertDate(mccEvolution.DropDownList.GetValue("DateF")), ConvertDate(mccEvolution.DropDownList.GetValue("DateE")))
            Try
                ds.Tables("behave4").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "behave4")
            If ds.Tables("behave4").Rows.Count > 0 Then
                ' BehaveTypeID 6 is the only step that raises the score, by 0.5 per record: three
                ' records add 1.5. The result is rounded to two decimals.
                dr("Finalpoint") = Format((dr("Finalpoint") + (ds.Tables("behave4").Rows.Count * 0.5)), "#.00")
                If dr("Memo_Grade") = "" Then
                    dr("Memo_Grade") = "10.ใบชมเชย" & "=" & "+" & CDbl(Format((ds.Tables("behave4").Rows.Count * 0.5), "#.00")) & ""
                Else
                    dr("Memo_Grade") = dr("Memo_Grade") & ",10.ใบชมเชย" & "=" & "+" & CDbl(Format((ds.Tables("behave4").Rows.Count * 0.5), "#.00")) & ""
                End If
            End If
            Progress(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Shows the share of people done as a whole percentage; 3 of 8 gives Int(37.5) =
                ' 37. The loop body runs only when Progress(0) is at least 1, so the division is
                ' never by zero.
                XtraProgressBar1.BarValue = Int(Progress(1) / Progress(0) * 100)
                XtraProgressBar1.TextBegin = dr("PersonCode") & " " & dr("FnameT") & "    " & dr("LnameT") & "...."
                XtraProgressBar1.BarPerformStep(False)
            End If
            ' Lets the form repaint and handle input between people, because the whole loop runs
            ' on the UI thread.
            Application.DoEvents()
        Next
        ' The panels are hidden only after the loop ends normally; an exception raised inside the
        ' loop leaves them visible.
        xgp1.Visible = False
        xgp2.Visible = False
        grd_Detail.RootTable.Columns(4).ColumnType = 5
    End Sub
End Class
