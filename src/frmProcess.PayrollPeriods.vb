Option Compare Text
Imports System.Data.SqlClient
Partial Public Class frmProcess
    Inherits System.Windows.Forms.Form

    Private daPeriodDate As New Mydata(adoConn)
    Private dsPeriodDate As New DataSet
    Private Process_PersonID As New C_ProcessSalary
    Private Sub GetPeriodPayroll_SP()
        ChkPeriodWork_SetSP = False
        sqlStr = LoadSQLPayroll.sqlPeriodDatePayroll & "where SetPeriodPeriod='" & KePeriod & "' and SetPeriodMonth='" _
        & KeMonth & "' and SetPeriodYear='" & KeYear & "' and SetPeriodspecial=1  and id_company = " & CompanyID & " "
        Try
            dsPeriodDate.Tables("PeriodDate_SP").Clear()
        Catch ex As Exception
        End Try
        daPeriodDate.GetDataset(dsPeriodDate, sqlStr, "PeriodDate_SP")
        If dsPeriodDate.Tables("PeriodDate_SP").Rows.Count <> 0 Then
            ChkPeriodWork_SetSP = True

        Else
            ChkPeriodWork_SetSP = False

        End If
    End Sub
    Private Sub GetPeriodPayroll()
        sqlStr = LoadSQLPayroll.sqlPeriodDatePayroll & "where SetPeriodPeriod='" & KePeriod & "' and SetPeriodMonth='" _
        & KeMonth & "' and SetPeriodYear='" & KeYear & "' and id_company = " & CompanyID & " "

        Try
            dsPeriodDate.Tables("PeriodDate").Clear()
        Catch ex As Exception

        End Try
        daPeriodDate.GetDataset(dsPeriodDate, sqlStr, "PeriodDate")
        If dsPeriodDate.Tables("PeriodDate").Rows.Count <> 0 Then
            If dsPeriodDate.Tables("PeriodDate").Rows.Count <> 0 Then
                If IsDBNull(dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateStart")) Then
                    ChkPeriodWork = False
                Else
                    ChkPeriodWork = True

                    Process_PersonID.TmpPeriodDateStart = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateStart")
                    Process_PersonID.TmpPeriodDateEnd = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateEnd")

                    Process_PersonID.TmpRealWD = DateDiff(DateInterval.Day, Process_PersonID.TmpPeriodDateStart, Process_PersonID.TmpPeriodDateEnd) + 1

                    If Process_PersonID.TmpRealWD = 0 Then
                        MsgBox("ตั้งงวดระบบเงินเดือนไม่ถูกต้อง", MsgBoxStyle.Information, "ERROR")
                    End If
                    Process_PersonID.TmpRealALLED = DateDiff(DateInterval.Day, Process_PersonID.TmpPeriodDateStart, Process_PersonID.TmpPeriodDateEnd) + 1

                    Process_PersonID.TmpPeriodDateStartP = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateStart")
                    Process_PersonID.TmpPeriodDateEndP = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateEnd")

                    Process_PersonID.TmpPeriodDateStartWork = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateStart")
                    Process_PersonID.TmpPeriodDateEndWork = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateEnd")
                    Process_PersonID.TmpPeriodDateStartWorkP = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateStart")
                    Process_PersonID.TmpPeriodDateEndWorkP = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateEnd")

                    Process_PersonID.TmpPeriodDateStartOT = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateStart")
                    Process_PersonID.TmpPeriodDateEndOT = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateEnd")
                    Process_PersonID.TmpPeriodDateStartOTP = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateStart")
                    Process_PersonID.TmpPeriodDateEndOTP = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateEnd")

                    Process_PersonID.TmpPeriodDateStartWorkLoan = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateStart")
                    Process_PersonID.TmpPeriodDateEndWorkLoan = dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateEnd")
                    Process_PersonID.TmpPeriodDateEndWork_TaxResign = DateAdd("d", 1, dsPeriodDate.Tables("PeriodDate").Rows(0)("SetPeriodDateEnd"))

                End If
            End If

        End If
    End Sub
    Private Sub GetPeriodTime()
        Dim Check_OT As String = "N"
        sqlStr = LoadSQLPayroll.sqlPeriodDateTime & "where TSPeriod='" & KePeriod & "' and TSMonth='" & KeMonth & "' and TSYear='" & KeYear & "' and PRT_TimeSheet.personId = " & Process_PersonID.TmpPersonID & "  order by statustype  "
        Try
            dsPeriodDate.Tables("PeriodDate").Clear()
        Catch ex As Exception

        End Try

        daPeriodDate.GetDataset(dsPeriodDate, sqlStr, "PeriodDate")

        If dsPeriodDate.Tables("PeriodDate").Rows.Count = 0 Then
            If ChkCust = "ixvibex" Then
                stdate = True
            Else
                stdate = False


                ChkPeriodWork = False
                Exit Sub
            End If
        End If
        If stdate = True Then
            ChkPeriodWork = True
        Else
            If dsPeriodDate.Tables("PeriodDate").Rows.Count <= 0 Or ((dsPeriodDate.Tables("PeriodDate").Rows(0)("SDate") & "") = "") Then
                ChkPeriodWork = False
            Else
                ChkPeriodWork = True
                For i As Integer = 1 To dsPeriodDate.Tables("PeriodDate").Rows.Count
                    If dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("StatusType") = "N" Then

                        Process_PersonID.TmpPeriodDateStartOT = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("SDateOT")
                        Process_PersonID.TmpPeriodDateEndOT = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("TDateOT")
                        Process_PersonID.TmpPeriodDateStart = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("SDate")
                        Process_PersonID.TmpPeriodDateEnd = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("TDate")
                        If Process_PersonID.TmpCWorkPeriod = "T" Then
                            Process_PersonID.TmpPeriodDateStartWork = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("SDate")
                            Process_PersonID.TmpPeriodDateEndWork = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("TDate")
                        End If
                        If Process_PersonID.TmpTypeProcessSalary = "D" Then
                            Process_PersonID.TmpPeriodDateStartWork = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("SDate")
                            Process_PersonID.TmpPeriodDateEndWork = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("TDate")
                        End If

                        Process_PersonID.TmpRealALLED = DateDiff(DateInterval.Day, Process_PersonID.TmpPeriodDateStart, Process_PersonID.TmpPeriodDateEnd) + 1
                        If ChkCust = "agility" Then
                            With dsPeriodDate.Tables("PeriodDate").Rows(i - 1)
                                If (.Item("OT1N_H") + .Item("OT1N_M") + .Item("OT2N_H") + .Item("OT2N_M") + .Item("OT3N_H") + .Item("OT3N_M") + .Item("OT4N_H") + .Item("OT4N_M") + .Item("OT5N_H") + .Item("OT5N_M") + .Item("OT1WH_H") + .Item("OT1WH_M") + .Item("OT2WH_H") + .Item("OT2WH_M") + .Item("OT3WH_H") + .Item("OT3WH_M") + .Item("OT4WH_H") + .Item("OT4WH_M") + .Item("OT5WH_H") + .Item("OT5WH_M") + .Item("OT1H_H") + .Item("OT1H_M") + .Item("OT2H_H") + .Item("OT2H_M") + .Item("OT3H_H") + .Item("OT3H_M") + .Item("OT4H_H") + .Item("OT4H_M") + .Item("OT5H_H") + .Item("OT5H_M") + .Item("OT6N_H") + .Item("OT6N_M") + .Item("OT6WH_H") + .Item("OT6WH_M") + .Item("OT6H_H") + .Item("OT6H_M")) <= 0 Then
                                    Check_OT = "N"
                                Else
                                    Check_OT = "Y"
                                End If
                            End With
                        End If
                    End If
                    If dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("StatusType") = "P" Then

                        If Not IsDBNull(dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("SDate")) Then
                            Process_PersonID.TmpPeriodDateStartP = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("SDate")
                            Process_PersonID.TmpPeriodDateEndP = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("TDate")
                        Else
                            Process_PersonID.TmpPeriodDateStartP = Process_PersonID.TmpPeriodDateStart
                            Process_PersonID.TmpPeriodDateEndP = Process_PersonID.TmpPeriodDateEnd
                        End If
                        If Not IsDBNull(dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("SDateOT")) Then
                            Process_PersonID.TmpPeriodDateStartOTP = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("SDateOT")
                            Process_PersonID.TmpPeriodDateEndOTP = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("TDateOT")
                        End If
                        Try
                            With dsPeriodDate.Tables("PeriodDate").Rows(i - 1)
                                If ChkCust = "agility" Then
                                    If Check_OT = "N" And (.Item("OT1N_H") + .Item("OT1N_M") + .Item("OT2N_H") + .Item("OT2N_M") + .Item("OT3N_H") + .Item("OT3N_M") + .Item("OT4N_H") + .Item("OT4N_M") + .Item("OT5N_H") + .Item("OT5N_M") + .Item("OT1WH_H") + .Item("OT1WH_M") + .Item("OT2WH_H") + .Item("OT2WH_M") + .Item("OT3WH_H") + .Item("OT3WH_M") + .Item("OT4WH_H") + .Item("OT4WH_M") + .Item("OT5WH_H") + .Item("OT5WH_M") + .Item("OT1H_H") + .Item("OT1H_M") + .Item("OT2H_H") + .Item("OT2H_M") + .Item("OT3H_H") + .Item("OT3H_M") + .Item("OT4H_H") + .Item("OT4H_M") + .Item("OT5H_H") + .Item("OT5H_M") + .Item("OT6N_H") + .Item("OT6N_M") + .Item("OT6WH_H") + .Item("OT6WH_M") + .Item("OT6H_H") + .Item("OT6H_M")) <= 0 Then
                                        Process_PersonID.TmpPeriodDateStartOTP = Process_PersonID.TmpPeriodDateStartOT
                                        Process_PersonID.TmpPeriodDateEndOTP = Process_PersonID.TmpPeriodDateEndOT
                                    End If
                                Else
                                    If (.Item("OT1N_H") + .Item("OT1N_M") + .Item("OT2N_H") + .Item("OT2N_M") + .Item("OT3N_H") + .Item("OT3N_M") + .Item("OT4N_H") + .Item("OT4N_M") + .Item("OT5N_H") + .Item("OT5N_M") + .Item("OT1WH_H") + .Item("OT1WH_M") + .Item("OT2WH_H") + .Item("OT2WH_M") + .Item("OT3WH_H") + .Item("OT3WH_M") + .Item("OT4WH_H") + .Item("OT4WH_M") + .Item("OT5WH_H") + .Item("OT5WH_M") + .Item("OT1H_H") + .Item("OT1H_M") + .Item("OT2H_H") + .Item("OT2H_M") + .Item("OT3H_H") + .Item("OT3H_M") + .Item("OT4H_H") + .Item("OT4H_M") + .Item("OT5H_H") + .Item("OT5H_M") + .Item("OT6N_H") + .Item("OT6N_M") + .Item("OT6WH_H") + .Item("OT6WH_M") + .Item("OT6H_H") + .Item("OT6H_M")) <= 0 Then
                                        Process_PersonID.TmpPeriodDateStartOTP = Process_PersonID.TmpPeriodDateStartOT
                                        Process_PersonID.TmpPeriodDateEndOTP = Process_PersonID.TmpPeriodDateEndOT
                                    End If

                                End If
                            End With
                        Catch ex As Exception

                        End Try

                        If IsDBNull(dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("SDate")) Then
                            If Process_PersonID.TmpCWorkPeriod = "T" Then
                                Process_PersonID.TmpPeriodDateStartWorkP = Process_PersonID.TmpPeriodDateStartWork
                                Process_PersonID.TmpPeriodDateEndWorkP = Process_PersonID.TmpPeriodDateEndWork
                            End If
                            If Process_PersonID.TmpTypeProcessSalary = "D" Then
                                Process_PersonID.TmpPeriodDateStartWorkP = Process_PersonID.TmpPeriodDateStartWork
                                Process_PersonID.TmpPeriodDateEndWorkP = Process_PersonID.TmpPeriodDateEndWork
                            End If
                        Else
                            If Process_PersonID.TmpCWorkPeriod = "T" Then
                                Process_PersonID.TmpPeriodDateStartWorkP = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("SDate")
                                Process_PersonID.TmpPeriodDateEndWorkP = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("TDate")
                            End If
                            If Process_PersonID.TmpTypeProcessSalary = "D" Then
                                Process_PersonID.TmpPeriodDateStartWorkP = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("SDate")
                                Process_PersonID.TmpPeriodDateEndWorkP = dsPeriodDate.Tables("PeriodDate").Rows(i - 1)("TDate")
                            End If
                        End If

                        Process_PersonID.TmpRealALLED = DateDiff(DateInterval.Day, Process_PersonID.TmpPeriodDateStart, Process_PersonID.TmpPeriodDateEndP) + 1

                    End If
                Next
            End If
        End If


    End Sub
End Class
