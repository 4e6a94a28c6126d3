Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Math

Imports Microsoft
Imports Microsoft.Office.Interop
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Environment

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Private Sub calYTDPayrollcom(ByVal TmpWh As String)
        Dim I As Integer = 0
        cExecute = New connExecute("")

        Try
            cExecute.BeginTransaction()
            sql = "delete from " & _
                  "PRT_TmpPayrollReportAllCom " & _
                  "where  ComputerName = '" & ComName & "' " & _
                  "and ( " & _
                  "PRT_TmpPayrollReportAllCom.CompanyYear = '" & ccmYear.Value.Year & "' " & _
                  " and  " & _
                  "PRT_TmpPayrollReportAllCom.CompanyMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & "' ) "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")

            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try
        Try
            ds.Tables("company").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " Select ID_company from COM_Company "
        da.GetDataset(ds, sqlStr, "company")
        If ChkCust = "zalvotra" Then
            If TmpWh <> "" Then
                sqlStr = " Select Distinct PNT_Person.PersonID,PayYear,PayMonth, " & _
                         "PNT_Person.companyID "
                sqlStr &= " From PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PRT_Payment ON PRT_DataPay.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN       PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "

                sqlStr &= " Where " & WhereUser & _
                         " and PNT_Person.ChkDeletePerson = 1  " & WherePersonStatus1 & TmpWh & _
                          " and PayYear = '" & ccmYear.Value.Year & "'" & _
                          " and PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                         "' and PayPeriod <> '11' and PayPeriod in ('01','03') Order by PNT_Person.PersonID"
                Try
                    ds.Tables("FindP").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "FindP")
                If ds.Tables("FindP").Rows.Count = 0 Then
                    Exit Sub
                End If

                Dim cmd As New connExecute("")

                cmd.sqlStr = " SELECT       PRT_Payment.personid,'" & ComName & "' as ComName ,ID_company,PayYear,PayMonth , " & _
                             " sum((case incometax  when '0' then 0  when 1 " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax," & _
                             " sum((case PRT_Payment.IncomeAuto when 'E5'  " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  when 'E6'  " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as YTDTax, " & _
                             " sum((case PRT_Payment.IncomeAuto when 'A0' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome, " & _
                             " sum((case PRT_Payment.IncomeAuto when 'E7' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDSSF, " & _
                             " sum((case PRT_Payment.IncomeAuto when 'E8'  " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPF,  " & _
                             " sum((case PRT_Payment.IncomeAuto when 'A20'  " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDTaxC,  " & _
                             " sum((case PRT_Payment.IncomeAuto when 'A21'   " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDSSFC , " & _
                             " sum((case PRT_Payment.IncomeAuto when 'A22'  " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPFC, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column1' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Salary  End ) )as Column1, " & _
                             " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom = 'Column2' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal) End ) ) as Column2, " & _
                             " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column3' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal) End ) ) as Column3,  " & _
                             " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column4' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal) End ) ) as Column4, " & _
                             " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column5' " & _
                             "  then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal) End ) ) as Column5, " & _
                             "  sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column6'  " & _
                             "   then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal)  End ) ) as Column6, " & _
                             " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column7' " & _
                             "  then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal)  End ) ) as Column7, " & _
                             " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column8' " & _
                             "  then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal) End ) ) as Column8,   " & _
                             " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom = 'Column9' " & _
                             "  then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal)  End ) ) as Column9,  " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column10' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column10,  " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column11' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column11,  " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column12' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column12,  " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column13' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column13, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column14' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column14,  " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column15' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column15, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column16' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column16, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column17' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column17, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column18' " & _
                             "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column18, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column19' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column19, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column20' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column20,  " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column21' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column21, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column22' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column22, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column23' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column23,  " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column24' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column24, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column25' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column25, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column26' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column26, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column27' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column27, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column28' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column28, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column29' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column29, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column30' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column30, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column31' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column31, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column32' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column32,  " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column33' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column33, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column34' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column34, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column35' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column35, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column36' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column36,  " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column37' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column37, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column38' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column38,  " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column39' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column39, " & _
                             " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column40' " & _
                             " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column40  " & _
                             " FROM   PRT_Payment INNER JOIN      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN      PRT_AmountFix ON PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto AND PRT_Payment.PersonID = PRT_AmountFix.PersonID LEFT OUTER JOIN  PRM_PayrollReportCodeCom ON PR_ConfigIncome.ReportCodeCom = PRM_PayrollReportCodeCom.ReportCodeCom " & _
                             " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = '" & ccmYear.Value.Year & _
                             "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                             "'  and  Prt_payment.PayPeriod <> '11' and  Prt_payment.PayPeriod in ('01','03') )    AND  PR_ConfigIncome.ID_Company = (SELECT PNT_Person.companyID FROM PNT_Person WHERE PNT_Person.PersonID = PRT_Payment.PersonID) And (PRT_Payment.PersonID = ? ) AND (PRT_Payment.Amount <> 0)  group by  PRT_Payment.personid ,ID_company,PayYear,PayMonth ;"
                cmd.cmdConnection()

                cExecute = New connExecute("")

                cmdsqlStr = " INSERT INTO PRT_TmpPayrollReportAllCom(" & _
                            "Personid,ID_company,CompanyYear,CompanyMonth,CompanyPeriod," & _
                            "Column1,Column2,Column3,Column4,Column5," & _
                            "Column6,Column7,Column8,Column9,Column10," & _
                            "Column11,Column12,Column13,Column14,Column15," & _
                            "Column16,Column17,Column18,Column19,Column20," & _
                            "Column21,Column22,Column23,Column24,Column25," & _
                            "Column26,Column27,Column28,Column29,Column30," & _
                            "Column31,Column32,Column33,Column34,Column35," & _
                            "Column36,Column37,Column38,Column39,Column40,YTDNetIncome,YTDIncTax,YTDTax,YTDTaxC,YTDSSF,YTDSSFC,YTDPF,YTDPFC,ComputerName) " & _
                            "VALUES(?,?,?,?,?," & _
                            "?,?,?,?,?," & _
                            "?,?,?,?,?," & _
                            "?,?,?,?,?," & _
                            "?,?,?,?,?," & _
                            "?,?,?,?,?," & _
                            "?,?,?,?,?," & _
                            "?,?,?,?,?," & _
                            "?,?,?,?,?," & _
                            "?,?,?,?,?," & _
                            "?,?,?,?)"

                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                Dim MyVal(2) As Long
                MyVal(0) = ds.Tables("FindP").Rows.Count
                MyVal(1) = 0
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                For Each dr As DataRow In ds.Tables("FindP").Rows
                    cmd.sqlParameter_Value("@p1", "NM", dr("PersonID"))
                    If cmd.ExecuteScalar <> "" Then
                        Using rd As DbDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                            With rd
                                If .Read Then
                                    cExecute.sqlParameter_Value("@p1", "NM", Val(.Item("PersonID") & ""))
                                    cExecute.sqlParameter_Value("@p2", "NM", Val(dr("companyID") & ""))
                                    cExecute.sqlParameter_Value("@p3", "C", .Item("PayYear"))
                                    cExecute.sqlParameter_Value("@p4", "C", .Item("PayMonth"))
                                    cExecute.sqlParameter_Value("@p5", "C", "00")
                                    cExecute.sqlParameter_Value("@p6", "DO", Val(.Item("Column1") & ""))
                                    cExecute.sqlParameter_Value("@p7", "DO", Val(.Item("Column2") & ""))
                                    cExecute.sqlParameter_Value("@p8", "DO", Val(.Item("Column3") & ""))
                                    cExecute.sqlParameter_Value("@p9", "DO", Val(.Item("Column4") & ""))
                                    cExecute.sqlParameter_Value("@p10", "DO", Val(.Item("Column5") & ""))
                                    cExecute.sqlParameter_Value("@p11", "DO", Val(.Item("Column6") & ""))
                                    cExecute.sqlParameter_Value("@p12", "DO", Val(.Item("Column7") & ""))
                                    cExecute.sqlParameter_Value("@p13", "DO", Val(.Item("Column8") & ""))
                                    cExecute.sqlParameter_Value("@p14", "DO", Val(.Item("Column9") & ""))
                                    cExecute.sqlParameter_Value("@p15", "DO", Val(.Item("Column10") & ""))
                                    cExecute.sqlParameter_Value("@p16", "DO", Val(.Item("Column11") & ""))
                                    cExecute.sqlParameter_Value("@p17", "DO", Val(.Item("Column12") & ""))
                                    cExecute.sqlParameter_Value("@p18", "DO", Val(.Item("Column13") & ""))
                                    cExecute.sqlParameter_Value("@p19", "DO", Val(.Item("Column14") & ""))
                                    cExecute.sqlParameter_Value("@p20", "DO", Val(.Item("Column15") & ""))
                                    cExecute.sqlParameter_Value("@p21", "DO", Val(.Item("Column16") & ""))
                                    cExecute.sqlParameter_Value("@p22", "DO", Val(.Item("Column17") & ""))
                                    cExecute.sqlParameter_Value("@p23", "DO", Val(.Item("Column18") & ""))
                                    cExecute.sqlParameter_Value("@p24", "DO", Val(.Item("Column19") & ""))
                                    cExecute.sqlParameter_Value("@p25", "DO", Val(.Item("Column20") & ""))
                                    cExecute.sqlParameter_Value("@p26", "DO", Val(.Item("Column21") & ""))
                                    cExecute.sqlParameter_Value("@p27", "DO", Val(.Item("Column22") & ""))
                                    cExecute.sqlParameter_Value("@p28", "DO", Val(.Item("Column23") & ""))
                                    cExecute.sqlParameter_Value("@p29", "DO", Val(.Item("Column24") & ""))
                                    cExecute.sqlParameter_Value("@p30", "DO", Val(.Item("Column25") & ""))
                                    cExecute.sqlParameter_Value("@p31", "DO", Val(.Item("Column26") & ""))
                                    cExecute.sqlParameter_Value("@p32", "DO", Val(.Item("Column27") & ""))
                                    cExecute.sqlParameter_Value("@p33", "DO", Val(.Item("Column28") & ""))
                                    cExecute.sqlParameter_Value("@p34", "DO", Val(.Item("Column29") & ""))
                                    cExecute.sqlParameter_Value("@p35", "DO", Val(.Item("Column30") & ""))
                                    cExecute.sqlParameter_Value("@p36", "DO", Val(.Item("Column31") & ""))
                                    cExecute.sqlParameter_Value("@p37", "DO", Val(.Item("Column32") & ""))
                                    cExecute.sqlParameter_Value("@p38", "DO", Val(.Item("Column33") & ""))
                                    cExecute.sqlParameter_Value("@p39", "DO", Val(.Item("Column34") & ""))
                                    cExecute.sqlParameter_Value("@p40", "DO", Val(.Item("Column35") & ""))
                                    cExecute.sqlParameter_Value("@p41", "DO", Val(.Item("Column36") & ""))
                                    cExecute.sqlParameter_Value("@p42", "DO", Val(.Item("Column37") & ""))
                                    cExecute.sqlParameter_Value("@p43", "DO", Val(.Item("Column38") & ""))
                                    cExecute.sqlParameter_Value("@p44", "DO", Val(.Item("Column39") & ""))
                                    cExecute.sqlParameter_Value("@p45", "DO", Val(.Item("Column40") & ""))
                                    cExecute.sqlParameter_Value("@p46", "DO", Val(.Item("YTDNetIncome") & ""))
                                    cExecute.sqlParameter_Value("@p47", "DO", Val(.Item("YTDIncTax") & ""))
                                    cExecute.sqlParameter_Value("@p48", "DO", Val(.Item("YTDTax") & ""))
                                    cExecute.sqlParameter_Value("@p49", "DO", Val(.Item("YTDTaxC") & ""))
                                    cExecute.sqlParameter_Value("@p50", "DO", Val(.Item("YTDSSF") & ""))
                                    cExecute.sqlParameter_Value("@p51", "DO", Val(.Item("YTDSSFC") & ""))
                                    cExecute.sqlParameter_Value("@p52", "DO", Val(.Item("YTDPF") & ""))
                                    cExecute.sqlParameter_Value("@p53", "DO", Val(.Item("YTDPFC") & ""))
                                    cExecute.sqlParameter_Value("@p54", "NV", .Item("ComName") & "")
                                    Try
                                        cExecute.ExecuteNonQuery("")
                                    Catch ex As Exception

                                    End Try
                                End If
                            End With
                        End Using
                    End If

                    Application.DoEvents()
                    MyVal(1) += 1
                    If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                        XtraProgressBar1.BarValue = Int(MyVal(1) / MyVal(0) * 100)
                        XtraProgressBar1.TextBegin = ""
                        Me.XtraProgressBar1.BarPerformStep(False)
                    End If
                Next

                XtraProgressBar1.Visible = False

            Else
                For Each dr In ds.Tables("company").Rows
                    sqlStr = " Select Distinct PNT_Person.PersonID,PayYear,PayMonth "
                    sqlStr &= " From PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PRT_Payment ON PRT_DataPay.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN       PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "

                    sqlStr &= " Where " & WhereUser & " " & _
                             " and PNT_Person.CompanyID = " & dr("ID_Company") & _
                             " and PNT_Person.ChkDeletePerson = 1  " & WherePersonStatus1 & TmpWh & _
                              " and PayYear = '" & ccmYear.Value.Year & "'" & _
                              " and PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                             "' and PayPeriod <> '11' and PayPeriod in ('01','03') Order by PNT_Person.PersonID"
                    Try
                        ds.Tables("FindP").Clear()
                    Catch ex As Exception

                    End Try
                    da.GetDataset(ds, sqlStr, "FindP")

                    Dim cmd As New connExecute("")

                    cmd.sqlStr = " SELECT       PRT_Payment.personid,'" & ComName & "' as ComName ,ID_company,PayYear,PayMonth , " & _
                                 " sum((case incometax  when '0' then 0  when 1 " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax," & _
                                 " sum((case PRT_Payment.IncomeAuto when 'E5'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  when 'E6'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as YTDTax, " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A0' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome, " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'E7' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDSSF, " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'E8'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPF,  " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A20'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDTaxC,  " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A21'   " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDSSFC , " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A22'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPFC, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column1' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Salary  End ) )as Column1, " & _
                                 " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom = 'Column2' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal) End ) ) as Column2, " & _
                                 " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column3' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal) End ) ) as Column3,  " & _
                                 " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column4' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal) End ) ) as Column4, " & _
                                 " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column5' " & _
                                 "  then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal) End ) ) as Column5, " & _
                                 "  sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column6'  " & _
                                 "   then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal)  End ) ) as Column6, " & _
                                 " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column7' " & _
                                 "  then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal)  End ) ) as Column7, " & _
                                 " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom =  'Column8' " & _
                                 "  then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal) End ) ) as Column8,   " & _
                                 " sum((case when PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto and  PRM_PayrollReportCodeCom.ReportCodeCom = 'Column9' " & _
                                 "  then PR_ConfigIncome.IncomeTypeNum * (PRT_AmountFix.AmountMoney * PRT_AmountFix.PeriodTotal)  End ) ) as Column9,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column10' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column10,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column11' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column11,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column12' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column12,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column13' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column13, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column14' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column14,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column15' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column15, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column16' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column16, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column17' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column17, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column18' " & _
                                 "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column18, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column19' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column19, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column20' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column20,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column21' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column21, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column22' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column22, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column23' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column23,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column24' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column24, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column25' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column25, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column26' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column26, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column27' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column27, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column28' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column28, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column29' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column29, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column30' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column30, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column31' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column31, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column32' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column32,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column33' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column33, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column34' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column34, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column35' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column35, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column36' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column36,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column37' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column37, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column38' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column38,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column39' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column39, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column40' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column40  " & _
                                 " FROM   PRT_Payment INNER JOIN      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN      PRT_AmountFix ON PRT_Payment.IncomeAuto = PRT_AmountFix.IncomeAuto AND PRT_Payment.PersonID = PRT_AmountFix.PersonID LEFT OUTER JOIN  PRM_PayrollReportCodeCom ON PR_ConfigIncome.ReportCodeCom = PRM_PayrollReportCodeCom.ReportCodeCom " & _
                                 " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = '" & ccmYear.Value.Year & _
                                 "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                                 "'  and  Prt_payment.PayPeriod <> '11' and PayPeriod in ('01','03') )  and  PR_ConfigIncome.ID_Company = " & dr("ID_Company") & _
                                 " AND " & "(PRT_Payment.PersonID = ? ) AND (PRT_Payment.Amount <> 0)  group by  PRT_Payment.personid ,ID_company,PayYear,PayMonth ;"
                    cmd.cmdConnection()

                    cExecute = New connExecute("")

                    cmdsqlStr = " INSERT INTO PRT_TmpPayrollReportAllCom(" & _
                                "Personid,ID_company,CompanyYear,CompanyMonth,CompanyPeriod," & _
                                "Column1,Column2,Column3,Column4,Column5," & _
                                "Column6,Column7,Column8,Column9,Column10," & _
                                "Column11,Column12,Column13,Column14,Column15," & _
                                "Column16,Column17,Column18,Column19,Column20," & _
                                "Column21,Column22,Column23,Column24,Column25," & _
                                "Column26,Column27,Column28,Column29,Column30," & _
                                "Column31,Column32,Column33,Column34,Column35," & _
                                "Column36,Column37,Column38,Column39,Column40,YTDNetIncome,YTDIncTax,YTDTax,YTDTaxC,YTDSSF,YTDSSFC,YTDPF,YTDPFC,ComputerName) " & _
                                "VALUES(?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?)"

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    Dim MyVal(2) As Long
                    MyVal(0) = ds.Tables("FindP").Rows.Count
                    MyVal(1) = 0
                    XtraProgressBar1.Visible = True
                    XtraProgressBar1.BarValue = 0
                    For Each drPerson As DataRow In ds.Tables("FindP").Rows
                        cmd.sqlParameter_Value("@p1", "NM", drPerson("PersonID"))
                        If cmd.ExecuteScalar <> "" Then
                            Using rd As DbDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                                With rd
                                    If .Read Then
                                        cExecute.sqlParameter_Value("@p1", "NM", Val(.Item("PersonID") & ""))
                                        cExecute.sqlParameter_Value("@p2", "NM", Val(.Item("ID_company") & ""))
                                        cExecute.sqlParameter_Value("@p3", "C", .Item("PayYear"))
                                        cExecute.sqlParameter_Value("@p4", "C", .Item("PayMonth"))
                                        cExecute.sqlParameter_Value("@p5", "C", "00")
                                        cExecute.sqlParameter_Value("@p6", "DO", Val(.Item("Column1") & ""))
                                        cExecute.sqlParameter_Value("@p7", "DO", Val(.Item("Column2") & ""))
                                        cExecute.sqlParameter_Value("@p8", "DO", Val(.Item("Column3") & ""))
                                        cExecute.sqlParameter_Value("@p9", "DO", Val(.Item("Column4") & ""))
                                        cExecute.sqlParameter_Value("@p10", "DO", Val(.Item("Column5") & ""))
                                        cExecute.sqlParameter_Value("@p11", "DO", Val(.Item("Column6") & ""))
                                        cExecute.sqlParameter_Value("@p12", "DO", Val(.Item("Column7") & ""))
                                        cExecute.sqlParameter_Value("@p13", "DO", Val(.Item("Column8") & ""))
                                        cExecute.sqlParameter_Value("@p14", "DO", Val(.Item("Column9") & ""))
                                        cExecute.sqlParameter_Value("@p15", "DO", Val(.Item("Column10") & ""))
                                        cExecute.sqlParameter_Value("@p16", "DO", Val(.Item("Column11") & ""))
                                        cExecute.sqlParameter_Value("@p17", "DO", Val(.Item("Column12") & ""))
                                        cExecute.sqlParameter_Value("@p18", "DO", Val(.Item("Column13") & ""))
                                        cExecute.sqlParameter_Value("@p19", "DO", Val(.Item("Column14") & ""))
                                        cExecute.sqlParameter_Value("@p20", "DO", Val(.Item("Column15") & ""))
                                        cExecute.sqlParameter_Value("@p21", "DO", Val(.Item("Column16") & ""))
                                        cExecute.sqlParameter_Value("@p22", "DO", Val(.Item("Column17") & ""))
                                        cExecute.sqlParameter_Value("@p23", "DO", Val(.Item("Column18") & ""))
                                        cExecute.sqlParameter_Value("@p24", "DO", Val(.Item("Column19") & ""))
                                        cExecute.sqlParameter_Value("@p25", "DO", Val(.Item("Column20") & ""))
                                        cExecute.sqlParameter_Value("@p26", "DO", Val(.Item("Column21") & ""))
                                        cExecute.sqlParameter_Value("@p27", "DO", Val(.Item("Column22") & ""))
                                        cExecute.sqlParameter_Value("@p28", "DO", Val(.Item("Column23") & ""))
                                        cExecute.sqlParameter_Value("@p29", "DO", Val(.Item("Column24") & ""))
                                        cExecute.sqlParameter_Value("@p30", "DO", Val(.Item("Column25") & ""))
                                        cExecute.sqlParameter_Value("@p31", "DO", Val(.Item("Column26") & ""))
                                        cExecute.sqlParameter_Value("@p32", "DO", Val(.Item("Column27") & ""))
                                        cExecute.sqlParameter_Value("@p33", "DO", Val(.Item("Column28") & ""))
                                        cExecute.sqlParameter_Value("@p34", "DO", Val(.Item("Column29") & ""))
                                        cExecute.sqlParameter_Value("@p35", "DO", Val(.Item("Column30") & ""))
                                        cExecute.sqlParameter_Value("@p36", "DO", Val(.Item("Column31") & ""))
                                        cExecute.sqlParameter_Value("@p37", "DO", Val(.Item("Column32") & ""))
                                        cExecute.sqlParameter_Value("@p38", "DO", Val(.Item("Column33") & ""))
                                        cExecute.sqlParameter_Value("@p39", "DO", Val(.Item("Column34") & ""))
                                        cExecute.sqlParameter_Value("@p40", "DO", Val(.Item("Column35") & ""))
                                        cExecute.sqlParameter_Value("@p41", "DO", Val(.Item("Column36") & ""))
                                        cExecute.sqlParameter_Value("@p42", "DO", Val(.Item("Column37") & ""))
                                        cExecute.sqlParameter_Value("@p43", "DO", Val(.Item("Column38") & ""))
                                        cExecute.sqlParameter_Value("@p44", "DO", Val(.Item("Column39") & ""))
                                        cExecute.sqlParameter_Value("@p45", "DO", Val(.Item("Column40") & ""))
                                        cExecute.sqlParameter_Value("@p46", "DO", Val(.Item("YTDNetIncome") & ""))
                                        cExecute.sqlParameter_Value("@p47", "DO", Val(.Item("YTDIncTax") & ""))
                                        cExecute.sqlParameter_Value("@p48", "DO", Val(.Item("YTDTax") & ""))
                                        cExecute.sqlParameter_Value("@p49", "DO", Val(.Item("YTDTaxC") & ""))
                                        cExecute.sqlParameter_Value("@p50", "DO", Val(.Item("YTDSSF") & ""))
                                        cExecute.sqlParameter_Value("@p51", "DO", Val(.Item("YTDSSFC") & ""))
                                        cExecute.sqlParameter_Value("@p52", "DO", Val(.Item("YTDPF") & ""))
                                        cExecute.sqlParameter_Value("@p53", "DO", Val(.Item("YTDPFC") & ""))
                                        cExecute.sqlParameter_Value("@p54", "NV", .Item("ComName") & "")
                                        Try
                                            cExecute.ExecuteNonQuery("")
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End With
                            End Using
                        End If

                        Application.DoEvents()
                        MyVal(1) += 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = Int(MyVal(1) / MyVal(0) * 100)
                            XtraProgressBar1.TextBegin = ""
                            Me.XtraProgressBar1.BarPerformStep(False)
                        End If
                    Next

                    XtraProgressBar1.Visible = False
                Next
            End If
        Else
            If ChkCust = "solvivik" Then

                For Each dr In ds.Tables("company").Rows
                    sqlStr = " Select Distinct PNT_Person.PersonID,PayYear,PayMonth "
                    sqlStr &= " From PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PRT_Payment ON PRT_DataPay.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN       PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "

                    sqlStr &= " Where " & WhereUser & " " & _
                             " and PNT_Person.CompanyID = " & dr("ID_Company") & _
                             " and PNT_Person.ChkDeletePerson = 1  " & TmpWh & _
                              " and PayYear = '" & ccmYear.Value.Year & "'" & _
                              " and PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                              "'  Order by PNT_Person.PersonID"

                    Try
                        ds.Tables("FindP").Clear()
                    Catch ex As Exception

                    End Try
                    da.GetDataset(ds, sqlStr, "FindP")

                    Dim cmd As New connExecute("")

                    cmd.sqlStr = " SELECT      personid,'" & ComName & "' as ComName ,ID_company,PayYear,PayMonth , " & _
                                 " sum((case incometax  when '0' then 0  when 1 " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax," & _
                                 " sum((case PRT_Payment.IncomeAuto when 'E5'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  when 'E6'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as YTDTax, " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A0' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome, " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'E7' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDSSF, " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'E8'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPF,  " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A20'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDTaxC,  " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A21'   " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDSSFC , " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A22'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPFC, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column1' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column1, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column2' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column2, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column3' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column3,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column4' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column4, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column5'" & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column5, " & _
                                 "  sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column6'  " & _
                                 "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column6, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column7' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column7, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column8' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column8,   " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column9' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column9,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column10' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column10,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column11' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column11,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column12' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column12,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column13' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column13, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column14' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column14,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column15' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column15, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column16' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column16, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column17' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column17, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column18' " & _
                                 "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column18, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column19' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column19, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column20' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column20,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column21' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column21, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column22' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column22, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column23' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column23,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column24' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column24, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column25' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column25, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column26' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column26, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column27' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column27, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column28' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column28, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column29' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column29, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column30' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column30, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column31' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column31, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column32' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column32,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column33' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column33, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column34' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column34, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column35' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column35, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column36' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column36,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column37' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column37, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column38' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column38,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column39' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column39, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column40' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column40  " & _
                                 " FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN     PRM_PayrollReportCodeCom ON PR_ConfigIncome.ReportCodeCom = PRM_PayrollReportCodeCom.ReportCodeCom " & _
                                 " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = '" & ccmYear.Value.Year & _
                                 "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                                 "'  )   AND (PR_ConfigIncome.ID_Company = " & dr("ID_Company") & ") AND " & "(PRT_Payment.PersonID = ? ) AND (PRT_Payment.Amount <> 0)  group by personid ,ID_company,PayYear,PayMonth ;"
                    cmd.cmdConnection()

                    cExecute = New connExecute("")

                    cmdsqlStr = " INSERT INTO PRT_TmpPayrollReportAllCom(" & _
                                "Personid,ID_company,CompanyYear,CompanyMonth,CompanyPeriod," & _
                                "Column1,Column2,Column3,Column4,Column5," & _
                                "Column6,Column7,Column8,Column9,Column10," & _
                                "Column11,Column12,Column13,Column14,Column15," & _
                                "Column16,Column17,Column18,Column19,Column20," & _
                                "Column21,Column22,Column23,Column24,Column25," & _
                                "Column26,Column27,Column28,Column29,Column30," & _
                                "Column31,Column32,Column33,Column34,Column35," & _
                                "Column36,Column37,Column38,Column39,Column40,YTDNetIncome,YTDIncTax,YTDTax,YTDTaxC,YTDSSF,YTDSSFC,YTDPF,YTDPFC,ComputerName) " & _
                                "VALUES(?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?)"

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    Dim MyVal(2) As Long
                    MyVal(0) = ds.Tables("FindP").Rows.Count
                    MyVal(1) = 0
                    XtraProgressBar1.Visible = True
                    XtraProgressBar1.BarValue = 0
                    For Each drPerson As DataRow In ds.Tables("FindP").Rows
                        cmd.sqlParameter_Value("@p1", "NM", drPerson("PersonID"))
                        If cmd.ExecuteScalar <> "" Then
                            Using rd As DbDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                                With rd
                                    If .Read Then
                                        cExecute.sqlParameter_Value("@p1", "NM", Val(.Item("PersonID") & ""))
                                        cExecute.sqlParameter_Value("@p2", "NM", Val(.Item("ID_company") & ""))
                                        cExecute.sqlParameter_Value("@p3", "C", .Item("PayYear"))
                                        cExecute.sqlParameter_Value("@p4", "C", .Item("PayMonth"))
                                        cExecute.sqlParameter_Value("@p5", "C", "00")
                                        cExecute.sqlParameter_Value("@p6", "DO", Val(.Item("Column1") & ""))
                                        cExecute.sqlParameter_Value("@p7", "DO", Val(.Item("Column2") & ""))
                                        cExecute.sqlParameter_Value("@p8", "DO", Val(.Item("Column3") & ""))
                                        cExecute.sqlParameter_Value("@p9", "DO", Val(.Item("Column2") & "") * -1 + Val(.Item("YTDSSFC") & ""))
                                        cExecute.sqlParameter_Value("@p10", "DO", Val(.Item("Column5") & ""))
                                        cExecute.sqlParameter_Value("@p11", "DO", Val(.Item("Column6") & ""))
                                        cExecute.sqlParameter_Value("@p12", "DO", Val(.Item("Column5") & "") * -1 + Val(.Item("YTDPFC") & ""))
                                        cExecute.sqlParameter_Value("@p13", "DO", Val(.Item("Column8") & ""))
                                        cExecute.sqlParameter_Value("@p14", "DO", Val(.Item("Column9") & ""))
                                        cExecute.sqlParameter_Value("@p15", "DO", Val(.Item("Column10") & ""))
                                        cExecute.sqlParameter_Value("@p16", "DO", Val(.Item("Column11") & ""))
                                        cExecute.sqlParameter_Value("@p17", "DO", Val(.Item("Column12") & ""))
                                        cExecute.sqlParameter_Value("@p18", "DO", Val(.Item("Column13") & ""))
                                        cExecute.sqlParameter_Value("@p19", "DO", Val(.Item("Column14") & ""))
                                        cExecute.sqlParameter_Value("@p20", "DO", Val(.Item("Column15") & ""))
                                        cExecute.sqlParameter_Value("@p21", "DO", Val(.Item("Column16") & ""))
                                        cExecute.sqlParameter_Value("@p22", "DO", Val(.Item("Column17") & ""))
                                        cExecute.sqlParameter_Value("@p23", "DO", Val(.Item("Column18") & ""))
                                        cExecute.sqlParameter_Value("@p24", "DO", Val(.Item("Column19") & ""))
                                        cExecute.sqlParameter_Value("@p25", "DO", Val(.Item("Column20") & ""))
                                        cExecute.sqlParameter_Value("@p26", "DO", Val(.Item("Column21") & ""))
                                        cExecute.sqlParameter_Value("@p27", "DO", Val(.Item("Column22") & ""))
                                        cExecute.sqlParameter_Value("@p28", "DO", Val(.Item("Column23") & ""))
                                        cExecute.sqlParameter_Value("@p29", "DO", Val(.Item("Column24") & ""))
                                        cExecute.sqlParameter_Value("@p30", "DO", Val(.Item("Column25") & ""))
                                        cExecute.sqlParameter_Value("@p31", "DO", Val(.Item("Column26") & ""))
                                        cExecute.sqlParameter_Value("@p32", "DO", Val(.Item("Column27") & ""))
                                        cExecute.sqlParameter_Value("@p33", "DO", Val(.Item("Column28") & ""))
                                        cExecute.sqlParameter_Value("@p34", "DO", Val(.Item("Column29") & ""))
                                        cExecute.sqlParameter_Value("@p35", "DO", Val(.Item("Column30") & ""))
                                        cExecute.sqlParameter_Value("@p36", "DO", Val(.Item("Column31") & ""))
                                        cExecute.sqlParameter_Value("@p37", "DO", Val(.Item("Column32") & ""))
                                        cExecute.sqlParameter_Value("@p38", "DO", Val(.Item("Column33") & ""))
                                        cExecute.sqlParameter_Value("@p39", "DO", Val(.Item("Column34") & ""))
                                        cExecute.sqlParameter_Value("@p40", "DO", Val(.Item("Column35") & ""))
                                        cExecute.sqlParameter_Value("@p41", "DO", Val(.Item("Column36") & ""))
                                        cExecute.sqlParameter_Value("@p42", "DO", Val(.Item("Column37") & ""))
                                        cExecute.sqlParameter_Value("@p43", "DO", Val(.Item("Column38") & ""))
                                        cExecute.sqlParameter_Value("@p44", "DO", Val(.Item("Column39") & ""))
                                        cExecute.sqlParameter_Value("@p45", "DO", Val(.Item("Column40") & ""))
                                        cExecute.sqlParameter_Value("@p46", "DO", Val(.Item("YTDNetIncome") & ""))
                                        cExecute.sqlParameter_Value("@p47", "DO", Val(.Item("YTDIncTax") & ""))
                                        cExecute.sqlParameter_Value("@p48", "DO", Val(.Item("YTDTax") & ""))
                                        cExecute.sqlParameter_Value("@p49", "DO", Val(.Item("YTDTaxC") & ""))
                                        cExecute.sqlParameter_Value("@p50", "DO", Val(.Item("YTDSSF") & ""))
                                        cExecute.sqlParameter_Value("@p51", "DO", Val(.Item("YTDSSFC") & ""))
                                        cExecute.sqlParameter_Value("@p52", "DO", Val(.Item("YTDPF") & ""))
                                        cExecute.sqlParameter_Value("@p53", "DO", Val(.Item("YTDPFC") & ""))
                                        cExecute.sqlParameter_Value("@p54", "NV", .Item("ComName") & "")
                                        Try
                                            cExecute.ExecuteNonQuery("")
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End With
                            End Using
                        End If

                        Application.DoEvents()
                        MyVal(1) += 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = Int(MyVal(1) / MyVal(0) * 100)
                            XtraProgressBar1.TextBegin = ""
                            Me.XtraProgressBar1.BarPerformStep(False)
                        End If
                    Next

                    XtraProgressBar1.Visible = False
                Next
            Else
                For Each dr In ds.Tables("company").Rows
                    sqlStr = " Select Distinct PNT_Person.PersonID,PayYear,PayMonth "
                    sqlStr &= " From PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PRT_Payment ON PRT_DataPay.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN       PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "

                    sqlStr &= " Where " & WhereUser & " " & _
                             " and PNT_Person.CompanyID = " & dr("ID_Company") & _
                             " and PNT_Person.ChkDeletePerson = 1  " & WherePersonStatus1 & TmpWh & _
                              " and PayYear = '" & ccmYear.Value.Year & "'" & _
                              " and PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                              "' and PayPeriod <> '11' Order by PNT_Person.PersonID"
                    Try
                        ds.Tables("FindP").Clear()
                    Catch ex As Exception

                    End Try
                    da.GetDataset(ds, sqlStr, "FindP")

                    Dim cmd As New connExecute("")

                    cmd.sqlStr = " SELECT      personid,'" & ComName & "' as ComName ,ID_company,PayYear,PayMonth , " & _
                                 " sum((case incometax  when '0' then 0  when 1 " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax," & _
                                 " sum((case PRT_Payment.IncomeAuto when 'E5'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  when 'E6'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as YTDTax, " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A0' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome, " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'E7' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDSSF, " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'E8'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPF,  " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A20'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDTaxC,  " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A21'   " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDSSFC , " & _
                                 " sum((case PRT_Payment.IncomeAuto when 'A22'  " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPFC, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column1' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column1, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column2' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column2, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column3' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column3,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column4' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column4, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column5'" & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column5, " & _
                                 "  sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column6'  " & _
                                 "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column6, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column7' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column7, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column8' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column8,   " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column9' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column9,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column10' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column10,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column11' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column11,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column12' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column12,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column13' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column13, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column14' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column14,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column15' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column15, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column16' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column16, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column17' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column17, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column18' " & _
                                 "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column18, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column19' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column19, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column20' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column20,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column21' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column21, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column22' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column22, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column23' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column23,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column24' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column24, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column25' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column25, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column26' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column26, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column27' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column27, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column28' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column28, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column29' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column29, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column30' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column30, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column31' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount End ) )as Column31, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column32' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column32,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column33' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column33, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column34' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column34, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column35' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column35, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column36' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column36,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column37' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column37, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column38' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column38,  " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column39' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column39, " & _
                                 " sum((case .PRM_PayrollReportCodeCom.ReportCodeCom when 'Column40' " & _
                                 " then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as Column40  " & _
                                 " FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN     PRM_PayrollReportCodeCom ON PR_ConfigIncome.ReportCodeCom = PRM_PayrollReportCodeCom.ReportCodeCom " & _
                                 " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = '" & ccmYear.Value.Year & _
                                 "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                                 "'  and  Prt_payment.PayPeriod <> '11'  )   AND (PR_ConfigIncome.ID_Company = " & dr("ID_Company") & ") AND " & "(PRT_Payment.PersonID = ? ) AND (PRT_Payment.Amount <> 0)  group by personid ,ID_company,PayYear,PayMonth ;"
                    cmd.cmdConnection()

                    cExecute = New connExecute("")

                    cmdsqlStr = " INSERT INTO PRT_TmpPayrollReportAllCom(" & _
                                "Personid,ID_company,CompanyYear,CompanyMonth,CompanyPeriod," & _
                                "Column1,Column2,Column3,Column4,Column5," & _
                                "Column6,Column7,Column8,Column9,Column10," & _
                                "Column11,Column12,Column13,Column14,Column15," & _
                                "Column16,Column17,Column18,Column19,Column20," & _
                                "Column21,Column22,Column23,Column24,Column25," & _
                                "Column26,Column27,Column28,Column29,Column30," & _
                                "Column31,Column32,Column33,Column34,Column35," & _
                                "Column36,Column37,Column38,Column39,Column40,YTDNetIncome,YTDIncTax,YTDTax,YTDTaxC,YTDSSF,YTDSSFC,YTDPF,YTDPFC,ComputerName) " & _
                                "VALUES(?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?,?," & _
                                "?,?,?,?)"

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    Dim MyVal(2) As Long
                    MyVal(0) = ds.Tables("FindP").Rows.Count
                    MyVal(1) = 0
                    XtraProgressBar1.Visible = True
                    XtraProgressBar1.BarValue = 0
                    For Each drPerson As DataRow In ds.Tables("FindP").Rows
                        cmd.sqlParameter_Value("@p1", "NM", drPerson("PersonID"))
                        If cmd.ExecuteScalar <> "" Then
                            Using rd As DbDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                                With rd
                                    If .Read Then
                                        cExecute.sqlParameter_Value("@p1", "NM", Val(.Item("PersonID") & ""))
                                        cExecute.sqlParameter_Value("@p2", "NM", Val(.Item("ID_company") & ""))
                                        cExecute.sqlParameter_Value("@p3", "C", .Item("PayYear"))
                                        cExecute.sqlParameter_Value("@p4", "C", .Item("PayMonth"))
                                        cExecute.sqlParameter_Value("@p5", "C", "00")
                                        cExecute.sqlParameter_Value("@p6", "DO", Val(.Item("Column1") & ""))
                                        cExecute.sqlParameter_Value("@p7", "DO", Val(.Item("Column2") & ""))
                                        cExecute.sqlParameter_Value("@p8", "DO", Val(.Item("Column3") & ""))
                                        cExecute.sqlParameter_Value("@p9", "DO", Val(.Item("Column4") & ""))
                                        cExecute.sqlParameter_Value("@p10", "DO", Val(.Item("Column5") & ""))
                                        cExecute.sqlParameter_Value("@p11", "DO", Val(.Item("Column6") & ""))
                                        cExecute.sqlParameter_Value("@p12", "DO", Val(.Item("Column7") & ""))
                                        cExecute.sqlParameter_Value("@p13", "DO", Val(.Item("Column8") & ""))
                                        cExecute.sqlParameter_Value("@p14", "DO", Val(.Item("Column9") & ""))
                                        cExecute.sqlParameter_Value("@p15", "DO", Val(.Item("Column10") & ""))
                                        cExecute.sqlParameter_Value("@p16", "DO", Val(.Item("Column11") & ""))
                                        cExecute.sqlParameter_Value("@p17", "DO", Val(.Item("Column12") & ""))
                                        cExecute.sqlParameter_Value("@p18", "DO", Val(.Item("Column13") & ""))
                                        cExecute.sqlParameter_Value("@p19", "DO", Val(.Item("Column14") & ""))
                                        cExecute.sqlParameter_Value("@p20", "DO", Val(.Item("Column15") & ""))
                                        cExecute.sqlParameter_Value("@p21", "DO", Val(.Item("Column16") & ""))
                                        cExecute.sqlParameter_Value("@p22", "DO", Val(.Item("Column17") & ""))
                                        cExecute.sqlParameter_Value("@p23", "DO", Val(.Item("Column18") & ""))
                                        cExecute.sqlParameter_Value("@p24", "DO", Val(.Item("Column19") & ""))
                                        cExecute.sqlParameter_Value("@p25", "DO", Val(.Item("Column20") & ""))
                                        cExecute.sqlParameter_Value("@p26", "DO", Val(.Item("Column21") & ""))
                                        cExecute.sqlParameter_Value("@p27", "DO", Val(.Item("Column22") & ""))
                                        cExecute.sqlParameter_Value("@p28", "DO", Val(.Item("Column23") & ""))
                                        cExecute.sqlParameter_Value("@p29", "DO", Val(.Item("Column24") & ""))
                                        cExecute.sqlParameter_Value("@p30", "DO", Val(.Item("Column25") & ""))
                                        cExecute.sqlParameter_Value("@p31", "DO", Val(.Item("Column26") & ""))
                                        cExecute.sqlParameter_Value("@p32", "DO", Val(.Item("Column27") & ""))
                                        cExecute.sqlParameter_Value("@p33", "DO", Val(.Item("Column28") & ""))
                                        cExecute.sqlParameter_Value("@p34", "DO", Val(.Item("Column29") & ""))
                                        cExecute.sqlParameter_Value("@p35", "DO", Val(.Item("Column30") & ""))
                                        cExecute.sqlParameter_Value("@p36", "DO", Val(.Item("Column31") & ""))
                                        cExecute.sqlParameter_Value("@p37", "DO", Val(.Item("Column32") & ""))
                                        cExecute.sqlParameter_Value("@p38", "DO", Val(.Item("Column33") & ""))
                                        cExecute.sqlParameter_Value("@p39", "DO", Val(.Item("Column34") & ""))
                                        cExecute.sqlParameter_Value("@p40", "DO", Val(.Item("Column35") & ""))
                                        cExecute.sqlParameter_Value("@p41", "DO", Val(.Item("Column36") & ""))
                                        cExecute.sqlParameter_Value("@p42", "DO", Val(.Item("Column37") & ""))
                                        cExecute.sqlParameter_Value("@p43", "DO", Val(.Item("Column38") & ""))
                                        cExecute.sqlParameter_Value("@p44", "DO", Val(.Item("Column39") & ""))
                                        cExecute.sqlParameter_Value("@p45", "DO", Val(.Item("Column40") & ""))
                                        cExecute.sqlParameter_Value("@p46", "DO", Val(.Item("YTDNetIncome") & ""))
                                        cExecute.sqlParameter_Value("@p47", "DO", Val(.Item("YTDIncTax") & ""))
                                        cExecute.sqlParameter_Value("@p48", "DO", Val(.Item("YTDTax") & ""))
                                        cExecute.sqlParameter_Value("@p49", "DO", Val(.Item("YTDTaxC") & ""))
                                        cExecute.sqlParameter_Value("@p50", "DO", Val(.Item("YTDSSF") & ""))
                                        cExecute.sqlParameter_Value("@p51", "DO", Val(.Item("YTDSSFC") & ""))
                                        cExecute.sqlParameter_Value("@p52", "DO", Val(.Item("YTDPF") & ""))
                                        cExecute.sqlParameter_Value("@p53", "DO", Val(.Item("YTDPFC") & ""))
                                        cExecute.sqlParameter_Value("@p54", "NV", .Item("ComName") & "")
                                        Try
                                            cExecute.ExecuteNonQuery("")
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End With
                            End Using
                        End If

                        Application.DoEvents()
                        MyVal(1) += 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = Int(MyVal(1) / MyVal(0) * 100)
                            XtraProgressBar1.TextBegin = ""
                            Me.XtraProgressBar1.BarPerformStep(False)
                        End If
                    Next

                    XtraProgressBar1.Visible = False
                Next
            End If
        End If

    End Sub


End Class
