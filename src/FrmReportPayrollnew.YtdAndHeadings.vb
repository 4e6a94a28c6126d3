Option Compare Text
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.GridEX

Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    Private drConfigReportPR As DataRow
    Dim fr1 As FrmReportView

#Region "EditControls"

#End Region
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar

#Region "calYTD"
    Private Sub calYTD(ByVal TmpWh As String)
        cExecute = New connExecute

        Try
            cExecute.BeginTransaction()
            sql = "delete from tmpsumYTD where  ComName = ?"

            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.sqlParameter_Value("@p1", "NV", ComName)
            cExecute.ExecuteNonQuery()
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
            Exit Sub
        End Try




        If Me.NoResing.Checked = True Then

            TmpWh = TmpWh & " and resignstatus = 1 "
        End If


        sqlStr = " Select PNT_Person.PersonID "
        sqlStr &= " FROM  PRT_DataPay" & _
                  " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID" & _
                  " LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID" & _
                  " LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                  " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID" & _
                  " LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
                  " LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                  " LEFT OUTER JOIN      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID" & _
                  " LEFT OUTER JOIN      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID" & _
                  " LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                 " LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID" & _
                " LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
        sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & " " & TmpWh & " Order by PNT_Person.PersonID"

        Try
            ds.Tables("FindP").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "FindP")
        Dim cExecuteYTD As New connExecute
        With cExecuteYTD
            .sqlStr = " SELECT      personid, ? as ComName ,  sum((case incometax  when '0' then 0  when 1 then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as SumYTDInc, " & _
                      "sum((case PRT_Payment.IncomeAuto when 'E5' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 when 'E6' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End  ) )as SumYTDTax, " & _
                      "sum((case PRT_Payment.IncomeAuto when 'E7' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End  )) as SumYTDSSF, " & _
                      "sum((case PRT_Payment.IncomeAuto when 'E8' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End ) )as SumYTDPF " & _
                      "FROM    PRT_Payment INNER JOIN " & _
                            " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND ((PRT_Payment.PayYear = ? " & _
                            " and  Prt_payment.PayMonth < ?) or (PRT_Payment.PayYear = ? " & _
                            " and  Prt_payment.PayMonth = ? and  Prt_payment.PayPeriod <= ?)) AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND (PRT_Payment.PersonID = ? ) AND (PRT_Payment.Amount <> 0)  group by personid;"


            .cmdConnection()
            .sqlParameter_Value("@p1", "NV", ComName)
            .sqlParameter_Value("@p2", "NV", CStr(ccmYear.Value.Year))
            .sqlParameter_Value("@p3", "NV", Trim(mccMonth.Value).PadLeft(2, "0"))
            .sqlParameter_Value("@p4", "NV", CStr(ccmYear.Value.Year))
            .sqlParameter_Value("@p5", "NV", Trim(mccMonth.Value).PadLeft(2, "0"))
            .sqlParameter_Value("@p6", "NV", Trim(ccmPeriod.Text).PadLeft(2, "0"))
#Region " Insert value "
            cExecute = New connExecute
            cmdsqlStr = " INSERT INTO tmpSumYTD(Personid,ComName,SumYTDInc,SumYTDTax,SumYTDSSF,SumYTDPF) VALUES(?,?,?,?,?,?)"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
#End Region
            Dim ProgressMaxCount As Long = ds.Tables("FindP").Rows.Count, ProgressCount As Long = 0
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each drRow As DataRow In ds.Tables("FindP").Rows
                .sqlParameter_Value("@p7", "NM", drRow.Item("PersonID"))
                If .ExecuteScalar <> "" Then
                    Using drd As System.Data.Common.DbDataReader = .ExecuteReader(CommandBehavior.SingleRow)
                        If drd.Read Then
                            cExecute.sqlParameter_Value("@p1", "NM", Val(drd("PersonID") & ""))
                            cExecute.sqlParameter_Value("@p2", "NV", drd("ComName") & "")
                            cExecute.sqlParameter_Value("@p3", "DO", Val(drd("SumYTDInc") & ""))
                            cExecute.sqlParameter_Value("@p4", "DO", Val(drd("SumYTDTax") & ""))
                            cExecute.sqlParameter_Value("@p5", "DO", Val(drd("SumYTDSSF") & ""))
                            cExecute.sqlParameter_Value("@p6", "DO", Val(drd("SumYTDPF") & ""))
                            Try
                                cExecute.ExecuteNonQuery()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                        End If
                    End Using
                End If

                Application.DoEvents()

                ProgressCount += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(ProgressCount / ProgressMaxCount * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep()
                End If
            Next
        End With
        XtraProgressBar1.Visible = False
    End Sub

#End Region

#Region "GetHColumn"
    Private Sub GetHColumn()
        Try
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol101").Text = " '" & drConfigReportPR.Item("Column11NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol102").Text = " '" & drConfigReportPR.Item("Column12NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol103").Text = " '" & drConfigReportPR.Item("Column13NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol104").Text = " '" & drConfigReportPR.Item("Column14NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol105").Text = " '" & drConfigReportPR.Item("Column15NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol106").Text = " '" & drConfigReportPR.Item("Column16NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol107").Text = " '" & drConfigReportPR.Item("Column17NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol108").Text = " '" & drConfigReportPR.Item("Column18NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol109").Text = " '" & drConfigReportPR.Item("Column19NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol110").Text = " '" & drConfigReportPR.Item("Column110NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol111").Text = " '" & drConfigReportPR.Item("Column111NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol112").Text = " '" & drConfigReportPR.Item("Column112NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol113").Text = " '" & drConfigReportPR.Item("Column113NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol114").Text = " '" & drConfigReportPR.Item("Column114NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol115").Text = " '" & drConfigReportPR.Item("Column115NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol116").Text = " '" & drConfigReportPR.Item("Column116NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol117").Text = " '" & drConfigReportPR.Item("Column117NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol118").Text = " '" & drConfigReportPR.Item("Column118NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol119").Text = " '" & drConfigReportPR.Item("Column119NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol120").Text = " '" & drConfigReportPR.Item("Column120NameT") & "'"

            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol201").Text = " '" & drConfigReportPR.Item("Column21NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol202").Text = " '" & drConfigReportPR.Item("Column22NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol203").Text = " '" & drConfigReportPR.Item("Column23NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol204").Text = " '" & drConfigReportPR.Item("Column24NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol205").Text = " '" & drConfigReportPR.Item("Column25NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol206").Text = " '" & drConfigReportPR.Item("Column26NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol207").Text = " '" & drConfigReportPR.Item("Column27NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol208").Text = " '" & drConfigReportPR.Item("Column28NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol209").Text = " '" & drConfigReportPR.Item("Column29NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol210").Text = " '" & drConfigReportPR.Item("Column210NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol211").Text = " '" & drConfigReportPR.Item("Column211NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol212").Text = " '" & drConfigReportPR.Item("Column212NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol213").Text = " '" & drConfigReportPR.Item("Column213NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol214").Text = " '" & drConfigReportPR.Item("Column214NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol215").Text = " '" & drConfigReportPR.Item("Column215NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol216").Text = " '" & drConfigReportPR.Item("Column216NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol217").Text = " '" & drConfigReportPR.Item("Column217NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol218").Text = " '" & drConfigReportPR.Item("Column218NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol219").Text = " '" & drConfigReportPR.Item("Column219NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields.Item("Hcol220").Text = " '" & drConfigReportPR.Item("Column220NameT") & "'"

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

    Public Function GetFCol(ByVal TmpF As String, ByVal TmpFE As String) As String
        TmpF = Replace(TmpF, "'", " '") & ""
        TmpFE = Replace(TmpFE, "'", " '") & ""
        TmpF = TmpF
        TmpFE = TmpFE

        If Trim(TmpF) <> "" And Trim(TmpFE) <> "" Then
           GetFCol = TmpF & " , " & TmpFE
        ElseIf Trim(TmpF) <> "" Then
           GetFCol = TmpF
        Else
           GetFCol = TmpFE
        End If

    End Function
    Public Function GetFCol1(ByVal TmpF As String) As String
        TmpF = Replace(TmpF, "'", " '") & ""
        TmpF = TmpF

        If Trim(TmpF) <> "" Then
            GetFCol1 = TmpF
        End If

    End Function

End Class
