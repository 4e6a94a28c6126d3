Option Compare Text

Imports System.Text
Imports ClosedXML.Excel
Imports Utility
Imports System.Data
Imports System.IO
Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

    Private Sub ExportCSV()
        Dim daEmp As New Mydata(adoConn)
        Dim Slip_drow As DataRow
        Dim dset As New DataSet()
        Dim daTmp As New Mydata(adoConn)
        Dim Tmp_drow As DataRow
        Dim dsTmp As New DataSet()
        Dim FName As String
        Dim sw As StreamWriter
        Dim i As Integer
        Dim s As String
        Dim c(2) As Int64
        FName = InputBox("FileName", "FileName")
        If Trim(FName) = "" Then Exit Sub
        sw = New StreamWriter(FName, False, System.Text.Encoding.Default)
        Try
        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TYY = ccmYear.Value.Year
        TPP = ccmPeriod.Text
        Wh = _Wh()
        sqlStr = " Select Distinct Pnt_Person.Personid , PersonCode  " & GetQuery(rpt_Name, Wh)
        Try
            dset.Tables("EmpSlip").Clear()
        Catch ex As Exception
        End Try
        daEmp.GetDataset(dset, sqlStr, "EmpSlip")

        If (dset.Tables("EmpSlip").Rows.Count > 0) Then
            c(0) = 0
            c(1) = 0
            c(2) = 0
            c(0) = dset.Tables("EmpSlip").Rows.Count
            Me.XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each drow As DataRow In dset.Tables("EmpSlip").Rows
                Application.DoEvents()
                c(1) += 1
                If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                    Me.XtraProgressBar1.BarValue = Int(c(1) / c(0) * 100)
                    Me.XtraProgressBar1.TextBegin = drow("PersonCode") & "  "
                    Me.XtraProgressBar1.BarPerformStep(False)
                End If
                sqlStr = " SELECT  PRT_Payment.IncomeAuto , PersonCode ,  " _
               & "  PRT_Payment.PersonID, PR_ConfigIncome.IncomeCode2, PRT_Payment.Amount, PR_ConfigIncome.IncomeType, " _
                   & "PR_ConfigIncome.IncomeID,     " _
                   & "            PR_ConfigIncome.ID_Company , " _
                   & "PRT_Payment.PayYear, PRT_Payment.PayMonth, PRT_Payment.PayPeriod, PRT_Payment.IncomeAuto " _
                   & "FROM   PRT_Payment INNER JOIN    PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                   & "INNER JOIN   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID WHERE     " _
                   & "(PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND (PRT_Payment.PayMonth = '" & TMM & "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & "' )  " _
                   & " AND (PRT_Payment.PersonID = " & drow("PersonID") & " ) " _
                   & " ORDER BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID "
                Try
                    ds.Tables("Slip").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "Slip")

                Dim SumA2 As Boolean = False, SumE5 As Boolean = False
                For Each rw As DataRow In ds.Tables("Slip").Rows
                    If ds.Tables("Slip").Rows.Count > 0 And Not (SumA2 And rw("IncomeAuto") Like "A[2-7]") And Not (SumE5 And rw("IncomeAuto") Like "E[56]") Then


                        If rw("IncomeAuto") Like "A[2-7]" Then
                            SumA2 = True
                            sqlStr = " SELECT  sum(amount) as Amount  " _
                  & "FROM         PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto WHERE " _
                  & "    " _
                  & "(PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND (PRT_Payment.PayMonth = '" & TMM & "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & "' )  " _
                  & " AND (PRT_Payment.PersonID = " & drow("PersonID") & " ) " _
                  & "and PRT_Payment.IncomeAuto in ('A2','A3','A4','A5','A6','A7') "
                            Try
                                dsTmp.Tables("Tmp").Clear()
                            Catch ex As Exception
                            End Try
                            daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
                            If dsTmp.Tables("Tmp").Rows.Count > 0 Then
                                s = rw("PersonCode") & "," & rw("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & dsTmp.Tables("Tmp").Rows(0).Item("Amount") & "," & dsTmp.Tables("Tmp").Rows(0).Item("Amount")
                                If dsTmp.Tables("Tmp").Rows(0).Item("Amount") > 0 Then sw.WriteLine(s)
                            End If
                        ElseIf rw("IncomeAuto") Like "E[56]" Then
                            SumE5 = True
                            sqlStr = " SELECT  sum(amount) as Amount  " _
                 & "FROM         PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto WHERE " _
                 & "    " _
                 & "(PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PayYear = '" & TYY & "') AND (PRT_Payment.PayMonth = '" & TMM & "' ) AND (PRT_Payment.PayPeriod = '" & Replace(TPP, "'", "''") & "' )  " _
               & " AND (PRT_Payment.PersonID = " & drow("PersonID") & " ) " _
               & "and PRT_Payment.IncomeAuto in ('E5','E6') "
                            Try
                                dsTmp.Tables("Tmp").Clear()
                            Catch ex As Exception
                            End Try
                            daTmp.GetDataset(dsTmp, sqlStr, "Tmp")
                            If dsTmp.Tables("Tmp").Rows.Count > 0 Then
                                s = rw("PersonCode") & "," & rw("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & dsTmp.Tables("Tmp").Rows(0).Item("Amount") * -1 & "," & dsTmp.Tables("Tmp").Rows(0).Item("Amount") * -1
                                If dsTmp.Tables("Tmp").Rows(0).Item("Amount") > 0 Then sw.WriteLine(s)
                            End If

                        Else
                            If rw("IncomeType") = "E" Then
                                s = rw("PersonCode") & "," & rw("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & rw("Amount") * -1 & "," & rw("Amount") * -1
                            Else
                                s = rw("PersonCode") & "," & rw("IncomeCode2") & "," & "THB" & "," & "0" & "," & "0" & "," & rw("Amount") & "," & rw("Amount")
                            End If
                            If rw("Amount") > 0 Then sw.WriteLine(s)
                        End If
                    End If
                Next

            Next
        End If
        Finally
            sw.Close()
        End Try
        Me.XtraProgressBar1.Visible = False
    End Sub

    ' The per-report query of this screen: its code is not in this source.
    Public Function GetQuery(ByVal TmpRptName As String, ByVal TmpWh As String) As String
    End Function
End Class
