' Writes a payroll CSV for the month, year and period picked on the form. It asks for a file name,
' lists the distinct employees that GetQuery returns for the filter from _Wh, and then loads each
' employee's payment rows in turn. Each row becomes one line of the form
' PersonCode,IncomeCode2,THB,0,0,amount,amount, with deduction amounts negated. The A2 to A7 rows
' are summed into one line, and so are the E5 and E6 rows. Every query is built in the shared
' ModulClass.sqlStr from TMM, TYY and TPP, so those three are set before any SQL is built.
Option Compare Text

Imports System.IO
Imports System.Text

Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    Private Sub ExportCSV()
        Dim dr As DataRow, dr2 As DataRow
        Dim da2 As New Mydata(ModulClass.adoConn)
        Dim da3 As Mydata
        Dim ds2 As New DataSet
        da3 = New Mydata(ModulClass.adoConn)
        Dim ds3 As New DataSet
        Dim L2 As String
        Dim CSVFile As String
        ' InputBox returns an empty string when cancelled, so the method leaves before any file is
        ' created.
        CSVFile = InputBox("FileName", "FileName")
        If CSVFile = "" Then Exit Sub
        ' Passing False overwrites an existing file of that name, and Encoding.Default writes in
        ' the system's ANSI code page.
        Dim SW As New StreamWriter(CSVFile, False, Encoding.Default)
        Dim NoTotal(2) As Long
        ' The month is padded to two digits, so month 3 is compared with PayMonth as "03".
        TMM = Trim(mccMonth.Value).PadLeft(2, "0"c)
        TYY = ccmYear.Value.Year
        TPP = ccmPeriod.Text

        Wh = _Wh()

        ModulClass.sqlStr = " Select Distinct Pnt_Person.Personid , PersonCode  " & GetQuery(rpt_Name, Wh)

        ' ds2 is new here, so the EmpSlip table does not exist yet and Clear throws; the empty
        ' Catch absorbs that.
        Try
            ds2.Tables("EmpSlip").Clear()
        Catch ex As Exception
        End Try

        da2.GetDataset(ds2, ModulClass.sqlStr, "EmpSlip")
        If ds2.Tables("EmpSlip").Rows.Count > 0 Then

            NoTotal(0) = 0
            NoTotal(1) = 0
            NoTotal(2) = 0

            ' NoTotal(0) holds the employee count and NoTotal(1) counts the employees processed so
            ' far; together they give the progress percentage.
            NoTotal(0) = CLng(ds2.Tables("EmpSlip").Rows.Count)
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            For Each dr In ds2.Tables("EmpSlip").Rows
                ' DoEvents lets the form repaint the progress bar while this long loop runs on the
                ' UI thread.
                Application.DoEvents()
                NoTotal(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' The value is a whole percentage: for the 3rd of 8 employees, 3 / 8 * 100 =
                    ' 37.5, and Int gives 37.
                    XtraProgressBar1.BarValue = CInt(Int(NoTotal(1) / NoTotal(0) * 100))
                    XtraProgressBar1.TextBegin = dr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If

                ' One employee's payments for the company and pay period, sorted by IncomeType and
                ' then IncomeID; this order decides which A or E row is reached first.
                ModulClass.sqlStr = " SELECT  PRT_Payment.IncomeAuto , PersonCode ,  " & _
                  "  PRT_Payment.PersonID, PR_ConfigIncome.IncomeCode2, PRT_Payment.Amount, PR_ConfigIncome.IncomeType, " & _
                  "PR_ConfigIncome.IncomeID,  " & _
                  "               PR_ConfigIncome.ID_Company , PRT_Payment.PayYear, PRT_Payment.PayMonth, " & _
                  "PRT_Payment.PayPeriod, PRT_Payment.IncomeAuto " & _
                  "FROM   PRT_Payment INNER JOIN  " & _
                  "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                  " PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID " & _
                  "WHERE     (PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND " & _
                  "(PRT_Payment.PayMonth = '" & TMM.Replace("'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & TPP.Replace("'", "''") & "' ) " & _
                  "  AND (PRT_Payment.PersonID = " & dr("PersonID") & " )  ORDER BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID "

                Try
                    ' The Slip table is emptied so the previous employee's rows do not carry over.
                    ' On the first pass the table may not exist yet, and the resulting exception
                    ' is ignored.
                    ds.Tables("Slip").Clear()
                Catch ex As Exception

                End Try

                da.GetDataset(ds, ModulClass.sqlStr, "Slip")

                ' The flags start at False for each employee, so each employee gets at most one A2
                ' to A7 line and one E5/E6 line.
                Dim SumA2 As Boolean = False, SumE5 As Boolean = False
                For Each dr2 In ds.Tables("Slip").Rows
                    ' The rest of A2 to A7, and of E5 and E6, is left out once the first of them
                    ' has written its group's total below; letting them through would count them
                    ' twice. Under Option Compare Text these code matches ignore case.
                    If ds.Tables("Slip").Rows.Count > 0 And Not (SumA2 And dr2("IncomeAuto") Like "A[2-7]") And Not (SumE5 And dr2("IncomeAuto") Like "E[56]") Then
                        If dr2("IncomeAuto") Like "A[2-7]" Then
                            SumA2 = True
                            ' One line per employee carries the sum of A2 to A7, under the
                            ' IncomeCode2 of the first of them (A2's when the employee has it).
                            ModulClass.sqlStr = " SELECT  sum(amount) as Amount  " & _
                            "FROM         PRT_Payment INNER JOIN  " & _
                            "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                            "WHERE     (PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND " & _
                            "(PRT_Payment.PayMonth = '" & TMM.Replace("'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & TPP.Replace("'", "''") & "' ) " & _
                            "  AND (PRT_Payment.PersonID = " & dr("PersonID") & " ) and PRT_Payment.IncomeAuto in ('A2','A3','A4','A5','A6','A7') "
                            Try
                                ds3.Tables("Tmp").Clear()
                            Catch ex As Exception

                            End Try
                            da3.GetDataset(ds3, ModulClass.sqlStr, "Tmp")

                            ' The CSV fields are the person code, the income code, the currency
                            ' THB, two zero fields, and then the amount twice.
                            If ds3.Tables("Tmp").Rows.Count > 0 Then
                                L2 = dr2("PersonCode") & "," & dr2("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & ds3.Tables("Tmp").Rows(0)("Amount") & "," & ds3.Tables("Tmp").Rows(0)("Amount")
                                ' Only a positive total is written; for example, A2 = 500 and A3 =
                                ' -500 sum to 0, and no line is written.
                                If ds3.Tables("Tmp").Rows(0)("Amount") > 0 Then
                                    SW.WriteLine(L2)
                                End If
                            End If
                        ElseIf dr2("IncomeAuto") Like "E[56]" Then
                            SumE5 = True
                            ' E5 and E6 are merged into one deduction line under the first one's
                            ' IncomeCode2.
                            ModulClass.sqlStr = " SELECT  sum(amount) as Amount  " & _
                              "FROM         PRT_Payment INNER JOIN  " & _
                              "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                              "WHERE     (PR_ConfigIncome.ID_Company = " & ModulClass.CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND " & _
                              "(PRT_Payment.PayMonth = '" & TMM.Replace("'", "''") & "' ) AND (PRT_Payment.PayPeriod = '" & TPP.Replace("'", "''") & "' ) " & _
                              "  AND (PRT_Payment.PersonID = " & dr("PersonID") & " ) and PRT_Payment.IncomeAuto in ('E5','E6') "
                            Try
                                ds3.Tables("Tmp").Clear()
                            Catch ex As Exception

                            End Try

                            da3.GetDataset(ds3, ModulClass.sqlStr, "Tmp")
                            If ds3.Tables("Tmp").Rows.Count > 0 Then
                                ' The summed deduction is written negated, so a total of 250 gives
                                ' "-250,-250".
                                L2 = dr2("PersonCode") & "," & dr2("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & ds3.Tables("Tmp").Rows(0)("Amount") * -1 & "," & ds3.Tables("Tmp").Rows(0)("Amount") * -1
                                ' The test uses the sum before it is negated, so only a positive
                                ' deduction total produces a line.
                                If ds3.Tables("Tmp").Rows(0)("Amount") > 0 Then
                                    SW.WriteLine(L2)
                                End If
                            End If
                        Else
                            ' Rows of IncomeType "E" are written with their sign flipped; under
                            ' Option Compare Text, "e" also matches.
                            If dr2("IncomeType") = "E" Then
                                L2 = dr2("PersonCode") & "," & dr2("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & dr2("Amount") * -1 & "," & dr2("Amount") * -1
                            Else
                                L2 = dr2("PersonCode") & "," & dr2("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & dr2("Amount") & "," & dr2("Amount")
                            End If

                            ' The test uses the stored amount, so a deduction of 100 is written as
                            ' -100, while zero or negative amounts are dropped.
                            If dr2("Amount") > 0 Then
                                SW.WriteLine(L2)
                            End If
                        End If

                    End If
                Next
            Next
        End If
        ' Closing flushes the buffered lines to disk. This line is also reached when no employee
        ' matched, which leaves an empty file.
        SW.Close()
        XtraProgressBar1.Visible = False

    End Sub

    ' The per-report query of this screen: its code is not in this source.
    Public Function GetQuery(ByVal TmpRptName As String, ByVal TmpWh As String) As String
    End Function
End Class
