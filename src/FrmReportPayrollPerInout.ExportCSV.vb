' Writes one pay period's payroll amounts to a CSV file whose name the user types. For each
' distinct person returned by the report query, it loads that person's payments for the chosen
' year, month and period, then writes one line for each payment with a positive amount. Codes A2
' to A7 are merged into one summed line, and E5 and E6 into one negated summed line. The method
' shares the fields TMM, TYY, TPP, Wh, sqlStr, ds and da with the rest of the partial class.
' Option Compare Text makes the Like patterns below case-insensitive.
Option Compare Text

Imports Janus.Windows.GridEX
Imports System.IO
Imports System.Data.Odbc
Imports System.Text

Imports System.Net.Mail
Imports Microsoft.Office.Interop ' Reference->add ->Microsoft Excel 14.0 Object Library ----.NET Tab
Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    Private Sub ExportCSV()

        ' mySpouse loads the person list, and myData loads the group sums into ds7. The
        ' per-payment query uses the class-level da and ds.
        Dim mySpouse As New Mydata(adoConn)
        Dim dsSpouse As New DataSet


        Dim myData As New Mydata(adoConn)

        Dim ds7 As New DataSet

        Dim myOutPut As String
        ' Cancelling the InputBox or leaving it blank returns an empty string, so the method exits
        ' before any file is created.
        myOutPut = InputBox("FileName", "FileName")
        If myOutPut = "" Then
            Exit Sub
        End If

        ' Encoding.Default writes in the system's ANSI code page. The file is created before any
        ' query runs, and the Finally block below closes it even if a query throws.
        Dim mysw As New StreamWriter(myOutPut, False, System.Text.Encoding.Default) ' True to append data to the file; false to overwrite the file
        Try
        Dim strLine As String


        ' Total(0) holds the number of people and Total(1) counts the people processed so far;
        ' together they drive the progress bar.
        Dim Total(2) As Long


        '/*Set sqlStr*/'
        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TYY = "" & ccmYear.Value.Year
        TPP = ccmPeriod.Text

        Wh = _Wh()

        ' Distinct keeps each person to one pass. GetQuery supplies the rest of the statement from
        ' rpt_Name and the filter built by _Wh.
        sqlStr = " Select Distinct Pnt_Person.Personid , PersonCode  " & GetQuery(rpt_Name, Wh)
        Try
            ' If the table does not exist yet, the exception from Clear is ignored.
            dsSpouse.Tables("EmpSlip").Clear()
        Catch ex As Exception

        End Try
        mySpouse.GetDataset(dsSpouse, sqlStr, "EmpSlip")
        If dsSpouse.Tables("EmpSlip").Rows.Count > 0 Then


            Total(0) = 0
            Total(1) = 0
            Total(2) = 0


            Total(0) = dsSpouse.Tables("EmpSlip").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each dr2 As DataRow In dsSpouse.Tables("EmpSlip").Rows
                ' DoEvents lets the form repaint and handle input while this long loop runs.
                System.Windows.Forms.Application.DoEvents()
                Total(1) = Total(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' With 40 people, the 10th person sets the bar to Int(10 / 40 * 100) = 25.
                    XtraProgressBar1.BarValue = Int(Total(1) / Total(0) * 100)
                    XtraProgressBar1.TextBegin = dr2("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)

                End If
                ' Rows are ordered by IncomeType and IncomeID, so the first row of the A2 to A7 or
                ' E5 to E6 group decides which IncomeCode2 labels the summed line. The month and
                ' period have their quotes doubled; the year does not.
                sqlStr = " SELECT  PRT_Payment.IncomeAuto , PersonCode ,    PRT_Payment.PersonID, PR_ConfigIncome.IncomeCode2, PRT_Payment.Amount, PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID, " & _
                         "                PR_ConfigIncome.ID_Company , PRT_Payment.PayYear, PRT_Payment.PayMonth, PRT_Payment.PayPeriod, PRT_Payment.IncomeAuto " & _
                         "FROM   PRT_Payment INNER JOIN " & _
                         "   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID " & _
                         "WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & _
                         " ) AND (PRT_Payment.PayYear = '" & TYY & _
                         "') AND (PRT_Payment.PayMonth = '" & Replace(TMM, "'", "''") & _
                         "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & _
                         "' )   AND (PRT_Payment.PersonID = " & dr2("PersonID") & " )  ORDER BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID "
                Try
                    ds.Tables("Slip").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "Slip")
                ' Both flags start over for each person, so the group merging applies to each
                ' person separately.
                Dim SumA2 As Boolean = False, SumE5 As Boolean = False
                For Each dr3 As DataRow In ds.Tables("Slip").Rows()
                    ' The rest of A2 to A7, and of E5 and E6, is skipped once the first of them has
                    ' written its group's total below. Writing them again would count them twice.
                    If ds.Tables("Slip").Rows.Count > 0 And Not (SumA2 And dr3("IncomeAuto") Like "A[2-7]") And Not (SumE5 And dr3("IncomeAuto") Like "E[56]") Then
                        ' The first of A2 to A7 gets one line holding the sum of A2 to A7, under
                        ' its IncomeCode2 (A2's when the person has it).
                        If dr3("IncomeAuto") Like "A[2-7]" Then
                            SumA2 = True
                            ' The sum covers all six codes, not only the current row. With A2 =
                            ' 1000 and A5 = 500, one line carrying 1500 is written under the first
                            ' matching row's IncomeCode2.
                            sqlStr = " SELECT  sum(amount) as Amount " & _
                                     " FROM         PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                                     "WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & _
                                                " ) AND (PRT_Payment.PayYear = '" & TYY & _
                                     "') AND (PRT_Payment.PayMonth = '" & Replace(TMM, "'", "''") & _
                                     "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & _
                                     "' )   AND (PRT_Payment.PersonID = " & dr2("PersonID") & " ) and PRT_Payment.IncomeAuto in ('A2','A3','A4','A5','A6','A7') "
                            Try
                                ds7.Tables("Tmp").Clear()
                            Catch ex As Exception

                            End Try
                            myData.GetDataset(ds7, sqlStr, "Tmp")
                            If ds7.Tables("Tmp").Rows.Count > 0 Then
                                ' Every line has the form PersonCode, IncomeCode2, THB, 0, 0,
                                ' amount, amount.
                                strLine = "" & dr3("PersonCode") & "," & dr3("IncomeCode2") & "," & _
                               "THB" & "," & "0" & "," & "0" & "," & ds7.Tables("Tmp").Rows(0)("Amount") & "," & ds7.Tables("Tmp").Rows(0)("Amount")
                                ' A group total of zero or less writes nothing.
                                If ds7.Tables("Tmp").Rows(0)("Amount") > 0 Then
                                    mysw.WriteLine(strLine)
                                End If
                            End If
                        ElseIf dr3("IncomeAuto") Like "E[56]" Then
                            SumE5 = True
                            ' The first of E5 and E6 gets one deduction line holding their sum, written as
                            ' a negative number.
                            sqlStr = " SELECT  sum(amount) as Amount " & _
                                     " FROM         PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                                     "WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & _
                                                " ) AND (PRT_Payment.PayYear = '" & TYY & _
                                     "') AND (PRT_Payment.PayMonth = '" & Replace(TMM, "'", "''") & _
                                     "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & _
                                     "' )   AND (PRT_Payment.PersonID = " & dr2("PersonID") & " ) and PRT_Payment.IncomeAuto in ('E5','E6') "
                            Try
                                ds7.Tables("Tmp").Clear()
                            Catch ex As Exception

                            End Try
                            myData.GetDataset(ds7, sqlStr, "Tmp")
                            If ds7.Tables("Tmp").Rows.Count > 0 Then
                                ' With E5 = 300 and E6 = 200, the line carries -500 twice. The
                                ' check below tests the positive sum before negation.
                                strLine = "" & dr3("PersonCode") & "," & dr3("IncomeCode2") & "," & _
                               "THB" & "," & "0" & "," & "0" & "," & ds7.Tables("Tmp").Rows(0)("Amount") * -1 & "," & ds7.Tables("Tmp").Rows(0)("Amount") * -1
                                If ds7.Tables("Tmp").Rows(0)("Amount") > 0 Then
                                    mysw.WriteLine(strLine)
                                End If
                            End If
                        Else
                            ' Deductions of type E are written negated, and every other type is
                            ' written as stored.
                            If dr3("IncomeType") = "E" Then
                                strLine = "" & dr3("PersonCode") & "," & dr3("IncomeCode2") & "," & _
                                  "THB" & "," & "0" & "," & "0" & "," & dr3("Amount") * -1 & "," & dr3("Amount") * -1

                            Else
                                strLine = "" & dr3("PersonCode") & "," & dr3("IncomeCode2") & "," & _
                                   "THB" & "," & "0" & "," & "0" & "," & dr3("Amount") & "," & dr3("Amount")

                            End If
                            ' Rows with a zero or negative amount are left out of the file.
                            If dr3("Amount") > 0 Then
                                mysw.WriteLine(strLine)
                            End If
                        End If
                    End If
                Next
            Next


        End If
        Finally
            ' Closing here flushes the buffered lines and releases the file.
            mysw.Close()
        End Try
        ' The progress bar is hidden once the export has finished.
        XtraProgressBar1.Visible = False
    End Sub
End Class
