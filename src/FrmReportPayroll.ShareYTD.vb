Option Compare Text
Imports System.Data.SqlClient
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "sumshare"
    Public Sub sumshare(ByVal TmpWh As String)
        Dim drpy As DataRow
        sqlStr = " Select PNT_Person.PersonID , PRT_SharePay.Payyear, PRT_SharePay.Paymonth , PRT_SharePay.PayPeriod  "
        sqlStr += " From   PRT_DataPay INNER JOIN       PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                    "    PRT_SharePay ON PRT_DataPay.PersonID = PRT_SharePay.Personid LEFT OUTER JOIN " & _
                    "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                    "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                    "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                    "          PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                    "       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                    "     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                    "   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                    "        PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                    "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
                    "     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "

        sqlStr += " Where " & WhereUser & WhereCompany & " " & TmpWh & " Order by PNT_Person.PersonID"

        Try : ds.Tables("FindP").Clear() : Catch ex As Exception : End Try
        da.GetDataset(ds, sqlStr, "FindP")
        Try : ds.Tables("FindP").Clear() : Catch ex As Exception : End Try
        da.GetDataset(ds, sqlStr, "FindP")

        Dim SqlRead As New connExecute("")
        SqlRead.cmdConnection()
        cExecute = New connExecute("")
        cmdsqlStr = " Update tmpSumYTD set Sumshare=? where PersonID = ?"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()

        For Each drpy In ds.Tables("FindP").Rows
            If Trim(drpy("Payyear") & "") = "" And Trim(drpy("Paymonth") & "") = "" Then
                With SqlRead
                    .sqlStr = " SELECT      personid,'" & SqlText(ComName) & "' as ComName , " _
                            & "  sum((case PRT_Payment.IncomeAuto when '112' then PRT_Payment.Amount when '111' then PRT_Payment.Amount End  ) )as SumShare " _
                            & " FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  " _
                            & " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND ((PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth < '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "') or (PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and  Prt_payment.PayPeriod <= '" & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "'))  AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND " _
                            & "(PRT_Payment.PersonID = " & drpy("PersonID") & " ) AND (PRT_Payment.Amount <> 0)  group by  personid;"


                    .cmdTxt()
                End With

            ElseIf Trim(mccMonth.Value).PadLeft(2, "0"c) <= drpy("Paymonth") & "" Then
                With SqlRead
                    .sqlStr = " SELECT      personid,'" & SqlText(ComName) & "' as ComName , " _
                        & "  sum((case PRT_Payment.IncomeAuto when '112' then PRT_Payment.Amount when '111' then PRT_Payment.Amount End  ) )as SumShare " _
                        & " FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  " _
                        & " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL)  AND ((PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth < '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "') or (PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and  Prt_payment.PayPeriod <= '" & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "')) AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND " _
                        & "(PRT_Payment.PersonID = " & drpy("PersonID") & " ) AND (PRT_Payment.Amount <> 0)  group by  personid;"
                    .cmdTxt()
                End With
            Else
                With SqlRead
                    .sqlStr = " SELECT      personid,'" & SqlText(ComName) & "' as ComName , " _
                            & "  sum((case PRT_Payment.IncomeAuto when '112' then PRT_Payment.Amount when '111' then PRT_Payment.Amount End  ) )as SumShare " _
                            & " FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  " _
                            & " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND ((PRT_Payment.PayYear ='" & drpy("Payyear") & "'  and  Prt_payment.PayMonth > '" & drpy("Paymonth") & "' ) " _
                            & " " & IIf(Trim(drpy("Payyear") & "") = CStr(ccmYear.Value.Year), "and", "or") & " (PRT_Payment.PayYear ='" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth <= '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' ) ) AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND " _
                            & "(PRT_Payment.PersonID = " & drpy("PersonID") & " ) AND (PRT_Payment.Amount <> 0)  group by  personid;"
                    .cmdTxt()
                End With
            End If

            Dim drpy1 As Common.DbDataReader = SqlRead.ExecuteReader(CommandBehavior.SingleRow)
            Try
                If drpy1.Read Then
                    cExecute.sqlParameter_Value("@p1", "DO", Val(drpy1("SumShare") & ""))
                    cExecute.sqlParameter_Value("@p2", "NM", drpy("PersonID"))

                    Try
                        cExecute.ExecuteNonQuery("")
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If
            Finally
                If drpy1 IsNot Nothing Then
                    drpy1.Dispose()
                End If
            End Try
        Next
    End Sub
#End Region


#Region "calYTDSP"
    Private Sub calYTDSP(ByVal TmpWh As String)
        Dim drpy As DataRow
        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            sql = "delete from tmpsumYTD where  ComName = ?"
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.sqlParameter_Value("@p1", "NV", ComName)
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try
        '*** end delete old data ***

        sqlStr = " Select PNT_Person.PersonID "

        sqlStr += " FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                     "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                     "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
                     "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                     "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "

        sqlStr += " Where " & WhereUser & WhereCompany & " " & TmpWh & " Order by PNT_Person.PersonID"

        Try : ds.Tables("FindP").Clear() : Catch ex As Exception : End Try
        da.GetDataset(ds, sqlStr, "FindP")

        Dim SqlRead As New connExecute("")
        With SqlRead
            .sqlStr = " SELECT      personid,'" & SqlText(ComName) & "' as ComName , " _
                        & " sum((case incometax  when '0' then 0  when 1 then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as SumYTDInc, " _
                        & " sum((case PRT_Payment.IncomeAuto when 'E5' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 when 'E6' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End  ) )as SumYTDTax, " _
                        & " sum((case PRT_Payment.IncomeAuto when 'E7' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End  )) as SumYTDSSF, " _
                        & " sum((case PRT_Payment.IncomeAuto when 'E8' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End ) )as SumYTDPF, " _
                        & " sum((case PRT_Payment.IncomeAuto when 'A22' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDPFCom , " _
                        & " sum((case PRT_Payment.IncomeAuto when 'A1' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDA1 , " _
                        & " sum((case PRT_Payment.IncomeAuto when 'A21' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDSSFCom, " _
                        & " sum((case PRT_Payment.IncomeAuto when 'A20'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as SumYTDTaxCom " _
                        & "  FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                        & "WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND ((PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth < '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "') or (PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and  (Prt_payment.PayPeriod <= '" & Trim(ccmPeriod.Text).PadLeft(2, "0"c) & "' or Prt_payment.PayPeriod = '11'))) AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND (PRT_Payment.PersonID = ? ) AND (PRT_Payment.Amount <> 0)  group by personid;"
            .cmdConnection()
        End With
        cExecute = New connExecute("")
        cmdsqlStr = " INSERT INTO tmpSumYTD(Personid,ComName,SumYTDInc,SumYTDTax," & _
                        "SumYTDSSF,SumYTDPF,SumYTDPFcom,SumYTDSSFcom,SumYTDA1,SumYTDTaxCom) VALUES(?,?,?,?,?,?,?,?,?,?)"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        Dim Recno(2) As Long
        Recno(0) = ds.Tables("FindP").Rows.Count
        Recno(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each drpy In ds.Tables("FindP").Rows
            SqlRead.sqlParameter_Value("@p1", "NM", drpy("PersonID"))
            If SqlRead.ExecuteScalar() <> "" Then
                Dim drpy1 As Common.DbDataReader = SqlRead.ExecuteReader(CommandBehavior.SingleRow)
                Try
                    If drpy1.Read Then
                        cExecute.sqlParameter_Value("@p1", "NM", Val(drpy1("PersonID") & ""))
                        cExecute.sqlParameter_Value("@p2", "NV", drpy1("ComName") & "")
                        cExecute.sqlParameter_Value("@p3", "DO", Val(drpy1("SumYTDInc") & ""))
                        cExecute.sqlParameter_Value("@p4", "DO", Val(drpy1("SumYTDTax") & ""))
                        cExecute.sqlParameter_Value("@p5", "DO", Val(drpy1("SumYTDSSF") & ""))
                        cExecute.sqlParameter_Value("@p6", "DO", Val(drpy1("SumYTDPF") & ""))
                        cExecute.sqlParameter_Value("@p7", "DO", Val(drpy1("SumYTDPFCom") & ""))
                        cExecute.sqlParameter_Value("@p8", "DO", Val(drpy1("SumYTDSSFCom") & ""))
                        cExecute.sqlParameter_Value("@p9", "DO", Val(drpy1("SumYTDA1") & ""))
                        cExecute.sqlParameter_Value("@p10", "DO", Val(drpy1("SumYTDTaxCom") & ""))


                        Try
                            cExecute.ExecuteNonQuery("")
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try

                    End If
                Finally
                    If drpy1 IsNot Nothing Then
                        drpy1.Dispose()
                    End If
                End Try
            End If
            Application.DoEvents()

            Recno(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int((Recno(1) / Recno(0)) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next
        XtraProgressBar1.Visible = False

        If ChkCust = "transition" Then
            sumshare(TmpWh)
        End If


    End Sub
#End Region

End Class
