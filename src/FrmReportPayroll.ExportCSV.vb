' Exports one payroll period's payments to a CSV file whose path the user types in, with one line
' per person and income code whose amount is positive. Month, year and period come from the form's
' controls; the filter from _Wh and GetQuery yields the distinct persons, and each person's
' payments are then read separately. Codes A2 to A7 collapse into one summed line, and so do E5
' and E6. Type E amounts are written negated. The method reads and writes fields it shares with
' the rest of the class: TMM, TYY, TPP, Wh, sqlStr, ds and da.
Option Compare Text

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "Member"

#End Region


#Region "Export CSv"
    Private Sub ExportCSV()

        Dim adoCommand As New Mydata(ModulClass.adoConn)
        Dim drowmtp As DataRow
        Dim PTs As New DataSet
        Dim adoCommand1 As New Mydata(ModulClass.adoConn)
        Dim dtr As DataRow
        Dim ands As New DataSet
        Dim sb As String
        Dim file As System.IO.StreamWriter
        ' An empty or all-blank name returns before any file is created; otherwise the
        ' StreamWriter overwrites an existing file in the system's default ANSI encoding.
        sb = InputBox("FileName", "FileName")
        If Trim(sb) = "" Then Exit Sub
        file = New System.IO.StreamWriter(sb, False, System.Text.Encoding.Default)
        Try


        ' The month is padded to two digits, so 3 becomes "03", because PayMonth is compared as a
        ' quoted string.
        TMM = Trim(Me.mccMonth.Value).PadLeft(2, "0")
        TYY = Me.ccmYear.Value.Year
        TPP = Me.ccmPeriod.Text
        Wh = _Wh()

        ' GetQuery's text follows the select list directly, so it must begin with the FROM clause.
        sqlStr = " Select Distinct Pnt_Person.Personid , PersonCode  " & GetQuery(rpt_Name, Wh)

        ' PTs is new, so Tables("EmpSlip") is Nothing here and Clear throws; the empty Catch
        ' swallows that.
        Try
            PTs.Tables("EmpSlip").Clear()
        Catch ex As Exception
        End Try
        adoCommand.GetDataset(PTs, sqlStr, "EmpSlip")

        If PTs.Tables("EmpSlip").Rows.Count > 0 Then
            Dim Progress() As Long = New Long(2) {}
            Progress(0) = 0
            Progress(1) = 0
            Progress(2) = 0
            ' Progress(0) holds the person count and Progress(1) the number of persons reached so
            ' far.
            Progress(0) = PTs.Tables("EmpSlip").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each drowmtp In PTs.Tables("EmpSlip").Rows
                ' DoEvents lets the form repaint the bar during the long loop, but it also lets
                ' the form take user input meanwhile.
                Application.DoEvents()
                Progress(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' The percentage is truncated, so with 8 persons the third gives Int(37.5) =
                    ' 37. Updates stop once the bar reaches BarMax.
                    XtraProgressBar1.BarValue = Int(Progress(1) / Progress(0) * 100)
                    XtraProgressBar1.TextBegin = drowmtp("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                ' The ordering by IncomeType then IncomeID decides which of A2 to A7, and which of
                ' E5 and E6, comes first and lends its IncomeCode2 to the summed line.
                sqlStr = " SELECT  PRT_Payment.IncomeAuto , PersonCode ,    PRT_Payment.PersonID, PR_ConfigIncome.IncomeCode2, PRT_Payment.Amount, PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID, " _
                           & "                PR_ConfigIncome.ID_Company , PRT_Payment.PayYear, PRT_Payment.PayMonth, PRT_Payment.PayPeriod, PRT_Payment.IncomeAuto FROM   PRT_Payment INNER JOIN   " _
                           & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   " _
                           & "PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND (PRT_Payment.PayMonth = '" & Replace(TMM, "'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & "' )  " _
                           & " AND (PRT_Payment.PersonID = " & drowmtp("PersonID") & " )  ORDER BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID "

                Try
                    ' ds and da are shared class fields, so this clear drops the previous person's
                    ' rows before the table is refilled.
                    ds.Tables("Slip").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "Slip")

                ' Both flags are reset for each person, so every person can get their own summed
                ' lines.
                Dim SumA2 As Boolean = False, SumE5 As Boolean = False
                For Each dtr In ds.Tables("Slip").Rows

                    ' The rest of A2 to A7, and of E5 and E6, is skipped once the first of them
                    ' has written its group's total below. Option Compare Text makes these code
                    ' tests case-insensitive.
                    If ds.Tables("Slip").Rows.Count > 0 And Not (SumA2 And dtr("IncomeAuto") Like "A[2-7]") And Not (SumE5 And dtr("IncomeAuto") Like "E[56]") Then

                        ' One line under the IncomeCode2 of the first of A2 to A7 (A2's when the
                        ' person has it) carries the sum of A2 to A7.
                        If dtr("IncomeAuto") Like "A[2-7]" Then
                            ' The flag is set before the sum is known, so the group's later rows
                            ' are skipped even when the total is not positive and no line is
                            ' written.
                            SumA2 = True
                            sqlStr = " SELECT  sum(amount) as Amount  FROM         PRT_Payment INNER JOIN " _
                                        & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) " _
                                        & "AND (PRT_Payment.PayYear = '" & TYY & "') AND (PRT_Payment.PayMonth = '" & Replace(TMM, "'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & "' )  " _
                                        & " AND (PRT_Payment.PersonID = " & drowmtp("PersonID") & " ) and PRT_Payment.IncomeAuto in ('A2','A3','A4','A5','A6','A7') "
                            Try
                                ands.Tables("Tmp").Clear()
                            Catch ex As Exception
                            End Try
                            adoCommand1.GetDataset(ands, sqlStr, "Tmp")
                            If ands.Tables("Tmp").Rows.Count > 0 Then
                                ' Each line is person code, income code, THB, 0, 0, then the
                                ' amount twice. Appending "" before Val turns a DBNull sum into 0.
                                ' A2 = 1000 and A5 = 250 give "…,THB,0,0,1250,1250".
                                sb = "" & dtr("PersonCode") & "," & dtr("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & Val(ands.Tables("Tmp").Rows(0)("Amount") & "") & "," & Val(ands.Tables("Tmp").Rows(0)("Amount") & "") & ""
                                If Val(ands.Tables("Tmp").Rows(0)("Amount") & "") > 0 Then
                                    file.WriteLine(sb)
                                End If

                            End If
                        ElseIf dtr("IncomeAuto") Like "E[56]" Then
                            SumE5 = True
                            ' E5 and E6 are summed into one deduction under the first one's code.
                            sqlStr = " SELECT  sum(amount) as Amount  FROM         PRT_Payment INNER JOIN " _
                                & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) " _
                                & "AND (PRT_Payment.PayYear = '" & TYY & "') AND (PRT_Payment.PayMonth = '" & Replace(TMM, "'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & "' )  " _
                                & " AND (PRT_Payment.PersonID = " & drowmtp("PersonID") & " ) and PRT_Payment.IncomeAuto in ('E5','E6') "
                            Try
                                ands.Tables("Tmp").Clear()
                            Catch ex As Exception
                            End Try
                            adoCommand1.GetDataset(ands, sqlStr, "Tmp")
                            If ands.Tables("Tmp").Rows.Count > 0 Then
                                ' The total is negated for output, so E5 = 300 and E6 = 200 write
                                ' -500. The positivity test below still uses the unnegated sum.
                                sb = "" & dtr("PersonCode") & "," & dtr("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & Val(ands.Tables("Tmp").Rows(0)("Amount") & "") * -1 & "," & Val(ands.Tables("Tmp").Rows(0)("Amount") & "") * -1 & ""
                                If Val(ands.Tables("Tmp").Rows(0)("Amount") & "") > 0 Then
                                    file.WriteLine(sb)
                                End If
                            End If
                        ElseIf dtr("IncomeType") = "E" Then


                            sb = "" & dtr("PersonCode") & "," & dtr("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & Val(dtr("Amount") & "") * -1 & "," & Val(dtr("Amount") & "") * -1 & ""
                            ' The test uses the stored amount, so a type E row stored as zero or
                            ' negative writes nothing.
                            If Val(dtr("Amount") & "") > 0 Then
                                file.WriteLine(sb)
                            End If
                        Else
                            sb = "" & dtr("PersonCode") & "," & dtr("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & Val(dtr("Amount") & "") & "," & Val(dtr("Amount") & "") & ""
                            ' Rows of every other type are written as stored, and only when the
                            ' amount is positive.
                            If Val(dtr("Amount") & "") > 0 Then
                                file.WriteLine(sb)
                            End If
                        End If

                    End If

                Next
            Next

        End If

        Finally
            ' Finally closes the file, flushing the lines written so far, even when a query
            ' throws.
            file.Close()
        End Try

        ' The bar is hidden only on normal completion, because an exception leaves the method
        ' after Finally runs.
        XtraProgressBar1.Visible = False
    End Sub

#End Region


End Class
