Option Compare Text
Imports Janus.Windows.GridEX
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Linq

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "Function"
    Private Sub calYTD(ByVal TmpWh As String)
        Dim TmpPeriod As String
        If ChkCust = "syterel" Or ChkCust = "zalsavex" Then
            TmpPeriod = " (PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & "' )"
        Else
            TmpPeriod = " (PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and  Prt_payment.PayPeriod <= '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "')"
        End If
        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            sql = "delete from tmpsumYTD where  ComName = '" & SqlText(ComName) & "'"
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try


        sqlStr = " Select PNT_Person.PersonID "

        sqlStr = sqlStr & " FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID  LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & " " & TmpWh & " Order by PNT_Person.PersonID"
        Try
            ds.Tables("FindP").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "FindP")

        Dim cn As New connExecute("")
        With cn
            .sqlStr = " SELECT      personid,'" & SqlText(ComName) & "' as ComName , " & _
                " sum((case incometax  when '0' then 0  when 1 then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as" & _
                " SumYTDInc, sum((case PRT_Payment.IncomeAuto when 'E5' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1" & _
                " when 'E6' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1" & _
                " End  ) )as SumYTDTax, sum((case PRT_Payment.IncomeAuto when 'E7' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1" & _
                " End  )) as SumYTDSSF," & _
                " sum((case PRT_Payment.IncomeAuto when 'E8' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1" & _
                " End ) )as SumYTDPF," & _
                " sum((case PRT_Payment.IncomeAuto when 'A22' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1" & _
                " End ) )as SumYTDPFCom , sum((case PRT_Payment.IncomeAuto when 'A1' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1" & _
                " End ) )as SumYTDA1 ," & _
                " sum((case PRT_Payment.IncomeAuto" & _
                " when 'A21' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDSSFCom," & _
                " sum((case PRT_Payment.IncomeAuto when 'A0' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDIncAcc," & _
                " sum((case PRT_Payment.IncomeAuto when 'A20'" & _
                "   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as SumYTDTaxCom" & _
                "   FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                " WHERE   (PRT_Payment.NoTawi50 = 0 OR " & _
                " PRT_Payment.NoTawi50 IS NULL) AND ((PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth < '" & Trim(mccMonth.Value).PadLeft(2, "0") + "') or " & TmpPeriod & _
                ") AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND (PRT_Payment.PersonID = ? ) AND (PRT_Payment.Amount <> 0)  group by personid;"

            .cmdConnection()
        End With

        cExecute = New connExecute("")
        cmdsqlStr = " INSERT INTO tmpSumYTD(Personid,ComName,SumYTDInc,SumYTDTax,SumYTDSSF,SumYTDPF,SumYTDPFcom,SumYTDSSFcom,SumYTDA1,SumYTDTaxCom)" & _
            " VALUES(?,?,?,?,?,?,?,?,?,?)"

        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()


        Dim R(2) As Long
        R(0) = ds.Tables("FindP").Rows.Count
        R(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each rowA As DataRow In ds.Tables("FindP").Rows
            cn.sqlParameter_Value("@p1", "NM", rowA("PersonID"))
            If cn.ExecuteScalar <> "" Then
                Using rdr = cn.ExecuteReader(CommandBehavior.SingleRow)
                    With rdr
                        If .Read Then
                            cExecute.sqlParameter_Value("@p1", "NM", Val(.Item("PersonID") & ""))
                            cExecute.sqlParameter_Value("@p2", "NV", .Item("ComName") & "")
                            cExecute.sqlParameter_Value("@p3", "DO", Val(.Item("SumYTDInc") & ""))
                            cExecute.sqlParameter_Value("@p4", "DO", Val(.Item("SumYTDTax") & ""))
                            cExecute.sqlParameter_Value("@p5", "DO", Val(.Item("SumYTDSSF") & ""))
                            cExecute.sqlParameter_Value("@p6", "DO", Val(.Item("SumYTDPF") & ""))
                            cExecute.sqlParameter_Value("@p7", "DO", Val(.Item("SumYTDPFCom") & ""))
                            cExecute.sqlParameter_Value("@p8", "DO", Val(.Item("SumYTDSSFCom") & ""))
                            cExecute.sqlParameter_Value("@p9", "DO", Val(.Item("SumYTDA1") & ""))
                            cExecute.sqlParameter_Value("@p10", "DO", Val(.Item("SumYTDTaxCom") & ""))
                            Try
                                cExecute.ExecuteNonQuery("")
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)

                            End Try

                        End If
                    End With
                End Using

            End If
            Application.DoEvents()
            R(1) = R(1) + 1

            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = CInt(Int((R(1) / R(0)) * 100))
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next

        XtraProgressBar1.Visible = False

        If ChkCust = "transition" Then
            sumshare(TmpWh)
        End If

        If ChkCust = "venus" Then
            sumL1_L20(TmpWh)
        End If

    End Sub

    Private Sub calYTD_dallerix(ByVal TmpWh As String)
        Dim TmpAmountFix() As DataRow
        Dim AmountFix As Double
        Dim i As Integer
        Dim TmpPeriod As String
        TmpPeriod = " (PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") + "' and  Prt_payment.PayPeriod <= '" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "')"
        sqlStr = " Select  PRT_AmountFix.*, PNT_Person.PersonCode, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, " & _
                  "    PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.PositionID, PNT_Person.EmpTypeID, PNT_Person.ContractID," & _
                  " PNT_Person.LevelID, PNT_Person.CompanyID, PNT_Person.TypeProcessSalary, PRT_DataPay.AccountNO," & _
                  " PRT_DataPay.BankNameID, PRT_DataPay.BranchBankID "
        sqlStr = sqlStr & " FROM     PRM_PayType RIGHT OUTER JOIN" & _
                        "   PRT_DataPay ON PRM_PayType.PayTypeID = PRT_DataPay.PayTypeID LEFT OUTER JOIN" & _
                       "    PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                      "      PNM_EmpType RIGHT OUTER JOIN" & _
                      "    PNT_Person ON PNM_EmpType.EmpTypeID = PNT_Person.EmpTypeID LEFT OUTER JOIN" & _
                       "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                       "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                      "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                      "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                     "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                     "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                       "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN" & _
                       "    PRT_AmountFix ON PRT_DataPay.PersonID = PRT_AmountFix.PersonID "

        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & " " & TmpWh & " Order by PNT_Person.PersonID "
        Try
            ds.Tables("AmountFix").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "AmountFix")

        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            sql = "delete from tmpsumYTD where  ComName = '" & SqlText(ComName) & "'"
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try


        sqlStr = " Select PNT_Person.PersonID "

        sqlStr = sqlStr & " FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & " " & TmpWh & " Order by PNT_Person.PersonID"
        Try
            ds.Tables("FindP").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "FindP")

        Dim cn As New connExecute("")
        With cn
            .sqlStr = " SELECT      personid,'" & SqlText(ComName) & "' as ComName , " & _
                " sum((case incometax  when '0' then 0  when 1 then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as" & _
                " SumYTDInc, sum((case PRT_Payment.IncomeAuto when 'E5' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1" & _
                " when 'E6' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1" & _
                " End  ) )as SumYTDTax, sum((case PRT_Payment.IncomeAuto when 'E7' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1" & _
                " End  )) as SumYTDSSF," & _
                " sum((case PRT_Payment.IncomeAuto when 'E8' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1" & _
                " End ) )as SumYTDPF," & _
                " sum((case PRT_Payment.IncomeAuto when 'A22' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1" & _
                " End ) )as SumYTDPFCom , sum((case PRT_Payment.IncomeAuto when 'A1' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1" & _
                " End ) )as SumYTDA1 ," & _
                " sum((case PRT_Payment.IncomeAuto" & _
                " when 'A21' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDSSFCom," & _
                " sum((case PRT_Payment.IncomeAuto when 'A0' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDIncAcc," & _
                " sum((case PRT_Payment.IncomeAuto when 'A20'" & _
                "   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as SumYTDTaxCom" & _
                "   FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                " WHERE   (PRT_Payment.NoTawi50 = 0 OR " & _
                " PRT_Payment.NoTawi50 IS NULL) AND ((PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth < '" & Trim(mccMonth.Value).PadLeft(2, "0") + "') or " & TmpPeriod & _
                ") AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND (PRT_Payment.PersonID = ? ) AND (PRT_Payment.Amount <> 0)  group by personid;"

            .cmdConnection()
        End With

        cExecute = New connExecute("")
        cmdsqlStr = " INSERT INTO tmpSumYTD(Personid,ComName,SumYTDInc,SumYTDTax,SumYTDSSF,SumYTDPF,SumYTDPFcom,SumYTDSSFcom,SumYTDA1,SumYTDTaxCom,SumAmountFix)" & _
            " VALUES(?,?,?,?,?,?,?,?,?,?,?)"

        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()


        Dim R(2) As Long
        R(0) = ds.Tables("FindP").Rows.Count
        R(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each rowA As DataRow In ds.Tables("FindP").Rows
            AmountFix = 0
            TmpAmountFix = ds.Tables("AmountFix").Select(" PersonID= " & rowA("PersonID") & " ")
            If TmpAmountFix.Length <> 0 Then
                'Add Amount Fix and Extra Period to SumPayment
                For i = 0 To TmpAmountFix.Length - 1
                    AmountFix = AmountFix + (TmpAmountFix(i).Item("AmountMoney") * TmpAmountFix(i).Item("Periodtotal"))
                Next
            End If

            cn.sqlParameter_Value("@p1", "NM", rowA("PersonID"))
            If cn.ExecuteScalar <> "" Then
                Using rdr = cn.ExecuteReader(CommandBehavior.SingleRow)
                    With rdr
                        If .Read Then
                            cExecute.sqlParameter_Value("@p1", "NM", Val(.Item("PersonID") & ""))
                            cExecute.sqlParameter_Value("@p2", "NV", .Item("ComName") & "")
                            cExecute.sqlParameter_Value("@p3", "DO", Val(.Item("SumYTDInc") & ""))
                            cExecute.sqlParameter_Value("@p4", "DO", Val(.Item("SumYTDTax") & ""))
                            cExecute.sqlParameter_Value("@p5", "DO", Val(.Item("SumYTDSSF") & ""))
                            cExecute.sqlParameter_Value("@p6", "DO", Val(.Item("SumYTDPF") & ""))
                            cExecute.sqlParameter_Value("@p7", "DO", Val(.Item("SumYTDPFCom") & ""))
                            cExecute.sqlParameter_Value("@p8", "DO", Val(.Item("SumYTDSSFCom") & ""))
                            cExecute.sqlParameter_Value("@p9", "DO", Val(.Item("SumYTDA1") & ""))
                            cExecute.sqlParameter_Value("@p10", "DO", Val(.Item("SumYTDTaxCom") & ""))
                            cExecute.sqlParameter_Value("@p11", "DO", Val(AmountFix) & "")
                            Try
                                cExecute.ExecuteNonQuery("")
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)

                            End Try

                        End If
                    End With
                End Using

            End If
            Application.DoEvents()
            R(1) = R(1) + 1

            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = CInt(Int((R(1) / R(0)) * 100))
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next

        XtraProgressBar1.Visible = False

    End Sub
#End Region
End Class
