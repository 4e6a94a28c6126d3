' Computes year-to-date leave or time totals per person for the report and writes them into
' tmpSumYTD. sumL1_L20 queries the L1 to L20 values of every timesheet from the selected year up
' to the selected month and period, ordered by person. It walks the rows while keeping running
' day, hour and minute totals per column. The totals reset whenever the PersonID changes. After
' each row it formats the totals as "days-hours:minutes", using an 8-hour day, and updates that
' person's tmpSumYTD row.
Option Compare Text

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TmpWh is appended right after WhereUser and WhereCompany with only a space between, so the
    ''' three pieces together must form a valid SQL condition.
    ''' </summary>
    Sub sumL1_L20(ByVal TmpWh As String)
        Dim TmpOne As Integer
        Dim tmpL(0 To 20) As String
        Dim ii As Integer
        ' dd, hh and MM hold the running days, hours and minutes per column, with index 0 to 19
        ' matching L1 to L20.
        Dim dd(0 To 20) As Integer
        Dim OneD As Integer
        Dim hh(0 To 20) As Integer
        Dim OneH As Integer
        Dim MM(0 To 20) As Integer
        Dim OneM As Integer
        ' ALL(0) to ALL(19) hold the formatted total of each column, and ALL(20) holds the
        ' combined total of L4 to L20.
        Dim ALL(0 To 20) As String

        Dim Tmp1 As String


        ' Selects the chosen month's timesheets up to the chosen period. PadLeft makes month 3
        ' into "03", so that the string comparisons on TSMonth and TSPeriod sort correctly;
        ' unpadded, '3' would compare greater than '10'.
        Tmp1 = " (PRT_TimeSheet.TSYear = '" & ccmYear.Value.Year & "'  and  " & _
                   "PRT_TimeSheet.TSMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "' and  " & _
                   "PRT_TimeSheet.TSPeriod <= '" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "')"

        SqlStr = " Select L1,L2,L3,L4,L5,L6,L7,L8,L9,L10,L11,L12,L13,L14,L15,L16,L17,L18,L19,L20,PNT_Person.PersonID "

        ' The person table is the preserved side of the outer join, and the lookup tables are
        ' joined in only by their IDs, so the selected columns are unaffected by them.
        SqlStr = SqlStr & " FROM  PRT_TimeSheet RIGHT OUTER JOIN   PNT_Person ON PRT_TimeSheet.PersonID = PNT_Person.PersonID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "

        SqlStr = SqlStr & " Where " & WhereUser & WhereCompany & " " & TmpWh
        ' Year-to-date window: every earlier month of the chosen year, plus the chosen month up to
        ' the chosen period. ORDER BY PersonID is required, because the loop below detects a new
        ' person only by a change in PersonID between consecutive rows.
        SqlStr = SqlStr & " AND ((PRT_TimeSheet.TSYear = '" & ccmYear.Value.Year & "'  and  " & _
                   "PRT_TimeSheet.TSMonth < '" & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "') or " & _
                   Tmp1 & ") ORDER BY PNT_Person.PersonID "

        ' Empties results left by an earlier run before refilling. Any error here, such as the
        ' table not existing yet, is ignored.
        Try
            ds.Tables("FindP").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, SqlStr, "FindP")


        For Each row As DataRow In ds.Tables("FindP").Rows
            ' TmpOne of 0 means no person has been seen yet, so the first row is treated as the
            ' same person.
            If TmpOne = 0 Then TmpOne = row.Item("PersonID")
            ' A new person starts: all column totals are zeroed before this row is added.
            If TmpOne <> row.Item("PersonID") Then
                For i = 0 To 19
                    dd(i) = 0
                    hh(i) = 0
                    MM(i) = 0
                Next

                For i = 0 To 19
                    Try
                        ' A value that cannot be read as a string, such as a database null, is
                        ' treated as "0".
                        tmpL(i) = row.Item("L" & i + 1)
                    Catch ex As Exception
                        tmpL(i) = "0"
                    End Try

                    Try
                        ' Values have the form "d-h:m", so "1-3:45" adds 1 day, 3 hours and 45
                        ' minutes. If a later part is missing, the catch adds nothing, but any
                        ' earlier part already added stays added.
                        dd(i) += tmpL(i).Split("-")(0)
                        hh(i) += tmpL(i).Split("-")(1).Split(":")(0)
                        MM(i) += tmpL(i).Split("-")(1).Split(":")(1)
                    Catch ex As Exception
                        dd(i) += 0
                        hh(i) += 0
                        MM(i) += 0
                    End Try
                Next
                TmpOne = row.Item("PersonID")

            Else
                ' Same person as the previous row: the row is added onto the running totals.
                For i = 0 To 19
                    Try
                        tmpL(i) = row.Item("L" & i + 1)
                    Catch ex As Exception
                        tmpL(i) = "0"
                    End Try

                    Try
                        dd(i) += tmpL(i).Split("-")(0)
                        hh(i) += tmpL(i).Split("-")(1).Split(":")(0)
                        MM(i) += tmpL(i).Split("-")(1).Split(":")(1)
                    Catch ex As Exception
                        dd(i) += 0
                        hh(i) += 0
                        MM(i) += 0
                    End Try

                Next
                TmpOne = row.Item("PersonID")
            End If
            ' Moves whole hours out of the minutes. For example, 9 hours and 75 minutes become 10
            ' hours and 15 minutes. The normalised values remain the running totals for the next
            ' row.
            For i = 0 To 19
                hh(i) += MM(i) \ 60
                MM(i) = MM(i) Mod 60
            Next
            ' Each 8 hours count as one day. With dd=1, hh=10 and MM=15, the result is "2-2:15".
            ' MM is already below 60 here, so MM\60 adds nothing.
            ALL(0) = dd(0) + (hh(0) \ 8) & "-" & hh(0) Mod 8 + (MM(0) \ 60) & ":" & (MM(0) Mod 60)
            ALL(1) = dd(1) + (hh(1) \ 8) & "-" & hh(1) Mod 8 + (MM(1) \ 60) & ":" & (MM(1) Mod 60)
            ALL(2) = dd(2) + (hh(2) \ 8) & "-" & hh(2) Mod 8 + (MM(2) \ 60) & ":" & (MM(2) Mod 60)
            ALL(3) = dd(3) + (hh(3) \ 8) & "-" & hh(3) Mod 8 + (MM(3) \ 60) & ":" & (MM(3) Mod 60)
            ALL(4) = dd(4) + (hh(4) \ 8) & "-" & hh(4) Mod 8 + (MM(4) \ 60) & ":" & (MM(4) Mod 60)
            ALL(5) = dd(5) + (hh(5) \ 8) & "-" & hh(5) Mod 8 + (MM(5) \ 60) & ":" & (MM(5) Mod 60)
            ALL(6) = dd(6) + (hh(6) \ 8) & "-" & hh(6) Mod 8 + (MM(6) \ 60) & ":" & (MM(6) Mod 60)
            ALL(7) = dd(7) + (hh(7) \ 8) & "-" & hh(7) Mod 8 + (MM(7) \ 60) & ":" & (MM(7) Mod 60)
            ALL(8) = dd(8) + (hh(8) \ 8) & "-" & hh(8) Mod 8 + (MM(8) \ 60) & ":" & (MM(8) Mod 60)
            ALL(9) = dd(9) + (hh(9) \ 8) & "-" & hh(9) Mod 8 + (MM(9) \ 60) & ":" & (MM(9) Mod 60)
            ALL(10) = dd(10) + (hh(10) \ 8) & "-" & hh(10) Mod 8 + (MM(10) \ 60) & ":" & (MM(10) Mod 60)
            ALL(11) = dd(11) + (hh(11) \ 8) & "-" & hh(11) Mod 8 + (MM(11) \ 60) & ":" & (MM(11) Mod 60)
            ALL(12) = dd(12) + (hh(12) \ 8) & "-" & hh(12) Mod 8 + (MM(12) \ 60) & ":" & (MM(12) Mod 60)
            ALL(13) = dd(13) + (hh(13) \ 8) & "-" & hh(13) Mod 8 + (MM(13) \ 60) & ":" & (MM(13) Mod 60)
            ALL(14) = dd(14) + (hh(14) \ 8) & "-" & hh(14) Mod 8 + (MM(14) \ 60) & ":" & (MM(14) Mod 60)
            ALL(15) = dd(15) + (hh(15) \ 8) & "-" & hh(15) Mod 8 + (MM(15) \ 60) & ":" & (MM(15) Mod 60)
            ALL(16) = dd(16) + (hh(16) \ 8) & "-" & hh(16) Mod 8 + (MM(16) \ 60) & ":" & (MM(16) Mod 60)
            ALL(17) = dd(17) + (hh(17) \ 8) & "-" & hh(17) Mod 8 + (MM(17) \ 60) & ":" & (MM(17) Mod 60)
            ALL(18) = dd(18) + (hh(18) \ 8) & "-" & hh(18) Mod 8 + (MM(18) \ 60) & ":" & (MM(18) Mod 60)
            ALL(19) = dd(19) + (hh(19) \ 8) & "-" & hh(19) Mod 8 + (MM(19) \ 60) & ":" & (MM(19) Mod 60)

            ' L4 to L20 only. The summed hours give whole days in OneD and leftover hours in OneH.
            OneD = (hh(3) + hh(4) + hh(5) + hh(6) + hh(7) + hh(8) + hh(9) + hh(10) + hh(11) + hh(12) + _
                    hh(13) + hh(14) + hh(15) + hh(16) + hh(17) + hh(18) + hh(19)) \ 8

            OneH = (hh(3) + hh(4) + hh(5) + hh(6) + hh(7) + hh(8) + hh(9) + hh(10) + hh(11) + hh(12) + _
                    hh(13) + hh(14) + hh(15) + hh(16) + hh(17) + hh(18) + hh(19)) Mod 8

            ' Whole hours in the summed minutes go to ii, and the remaining minutes go to OneM.
            ii = (MM(3) + MM(4) + MM(5) + MM(6) + MM(7) + MM(8) + MM(9) + MM(10) + MM(11) + MM(12) + _
                    MM(13) + MM(14) + MM(15) + MM(16) + MM(17) + MM(18) + MM(19)) \ 60

            OneM = (MM(3) + MM(4) + MM(5) + MM(6) + MM(7) + MM(8) + MM(9) + MM(10) + MM(11) _
                    + MM(12) + MM(13) + MM(14) + MM(15) + MM(16) + MM(17) + MM(18) + MM(19)) Mod 60

            ' Whole days from the summed hours are added to the summed days. Whole hours from the
            ' summed minutes are added to the remaining hours, carrying any full day.
            ALL(20) = dd(3) + dd(4) + dd(5) + dd(6) + dd(7) + dd(8) + dd(9) + dd(10) + dd(11) + dd(12) + dd(13) + dd(14) + dd(15) + dd(16) + dd(17) + dd(18) + _
                        dd(19) + OneD + (OneH + ii) \ 8 & "-" & (OneH + ii) Mod 8 & ":" & OneM
            ' The update runs after every row, not once per person. A person with several
            ' timesheet rows is written once per row, and the last write holds their complete
            ' total. Failures are swallowed, and the loop carries on with the next row.
            Try
                cmdSqlStr = " Update tmpSumYTD set " & _
                             "L1_S='" & Trim(ALL(0) & "") & "' " & _
                             ",L2_S='" & Trim(ALL(1) & "") & "'" & _
                             ",L3_S='" & Trim(ALL(2) & "") & "'" & _
                             ",L4_S='" & Trim(ALL(3) & "") & "'" & _
                             ",L5_S='" & Trim(ALL(4) & "") & "'" & _
                             ",L6_S='" & Trim(ALL(5) & "") & "'" & _
                             ",L7_S='" & Trim(ALL(6) & "") & "'" & _
                             ",L8_S='" & Trim(ALL(7) & "") & "'" & _
                             ",L9_S='" & Trim(ALL(8) & "") & "'" & _
                             ",L10_S='" & Trim(ALL(9) & "") & "'" & _
                             ",L11_S='" & Trim(ALL(10) & "") & "'" & _
                             ",L12_S='" & Trim(ALL(11) & "") & "'" & _
                             ",L13_S='" & Trim(ALL(12) & "") & "'" & _
                             ",L14_S='" & Trim(ALL(13) & "") & "'" & _
                             ",L15_S='" & Trim(ALL(14) & "") & "'" & _
                             ",L16_S='" & Trim(ALL(15) & "") & "'" & _
                             ",L17_S='" & Trim(ALL(16) & "") & "'" & _
                             ",L18_S='" & Trim(ALL(17) & "") & "'" & _
                             ",L19_S='" & Trim(ALL(18) & "") & "'" & _
                             ",L20_S='" & Trim(ALL(19) & "") & "'" & _
                             ",L4_20_S='" & Trim(ALL(20) & "") & "'" & _
                             " where PersonID = " & TmpOne
                ' The statement is assigned before the connection and transaction calls, and
                ' Commit is called last, after ExecuteNonQuery.
                With cExecute
                    .sqlStr = cmdSqlStr
                    .cmdConnection()
                    .Transaction()
                    .ExecuteNonQuery("")
                    .Commit()
                End With
            Catch ex As Exception
            End Try

        Next

    End Sub
End Class
