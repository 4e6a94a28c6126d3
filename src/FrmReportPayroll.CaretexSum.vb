Option Compare Text

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public Sub CaretexSum()

        Dim ap As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim wb As Microsoft.Office.Interop.Excel.Workbook
        Dim sh As Microsoft.Office.Interop.Excel.Worksheet

        Dim Str_Wh As String = ""

        If chkAmountZero.Checked = True Then
            Str_Wh = " and amount <> 0 "
        End If

        If Me.MccMonth2.Text <> "" Then
            Me.TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & _
                                            Me.ccmYear.Value.Year & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  " & _
                       "and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & Me.ccmYear.Value.Year & Trim(Me.MccMonth2.Value).PadLeft(2, "0") & "' "

        ElseIf chkmonth.Checked = True Then
            Me.TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  " & _
                         "and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
        Else
            Me.TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(Me.ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' " & _
                         "  and PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  " & _
                         "and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
        End If


        Wh = _Wh()
        Dim colTitle As Integer = 0
        Dim ColP As Integer = 0
        Dim ColA As Integer = 0
        Dim TmpValue As Double
        Dim i As Integer
        Dim j As Integer
        Dim iCol As Integer = 3

        PgBar(0) = IncomeList.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        sqlStr = "select * from PNM_Cmb1 "

        Try
            ds.Tables("PNM_Cmb1").Clear()
        Catch ex As Exception
        End Try

        Dim Da1 As Mydata
        Da1 = New Mydata(adoConn)
        Da1.GetDataset(ds, sqlStr, "PNM_Cmb1")
        PgBar(0) = ds.Tables("PNM_Cmb1").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            sql = "delete from PRT_TmpReport_Caretex where Company_ID =" & CompanyID & " and PRT_TmpReport_Caretex.PayPeriod=? " & _
                "  and PRT_TmpReport_Caretex.PayMonth=?  " & _
                  "and PRT_TmpReport_Caretex.PayYear=?  "
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.sqlParameter_Value("@p1", "C", Trim(Me.ccmPeriod.Text).PadLeft(2, "0"))
            cExecute.sqlParameter_Value("@p2", "C", Trim(Me.mccMonth.Value).PadLeft(2, "0"))
            cExecute.sqlParameter_Value("@p3", "C", Me.ccmYear.Value.Year)
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
        End Try


        Dim cExecute1 As New connExecute("")
        cExecute1.cmdConnection()

        cExecute = New connExecute("")
        cmdsqlStr = " INSERT INTO PRT_TmpReport_Caretex(cmb1ID,cmb1Code,Cmb1NameT,cmb2ID,cmb2Code,Cmb2NameT,cmb3ID,cmb3Code,Cmb3NameT,TypeProcess,NPerson,IncomeAuto,Amount,Company_ID,PayPeriod,PayMonth,PayYear) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

        cExecute.sqlStr = cmdsqlStr
        Dim n As Integer
        Dim l As Integer
        Dim m As Integer
        Dim p As Integer

        cExecute.BeginTransaction()
        cExecute.cmdConnection()
        cExecute.Transaction()

        Try
            For Each EV_ROW As DataRow In ds.Tables("PNM_Cmb1").Rows
                For i = 1 To IncomeList.Count
                    Str_Wh = If(chkAmountZero.Checked, " and amount <> 0 ", "")
                    Dim ValIncome = incomenot(i)

                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception
                    End Try
                    sqlStr = "  SELECT      pnm_cmb2.cmb2id,pnm_cmb2.cmb2code,pnm_cmb2.cmb2namet , pnm_cmb3.cmb3id , pnm_cmb3.cmb3code, pnm_cmb3.cmb3namet ,  PNT_Person.TypeProcessSalary ,"
                    sqlStr += " SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount , Count(distinct (PRT_Payment.PersonID)) AS NPerson  "
                    sqlStr += " FROM  PRT_DataPay "
                    sqlStr += " INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr += " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                    sqlStr += " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN   "
                    sqlStr += " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                    sqlStr += " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN    "
                    sqlStr += " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  "
                    sqlStr += "  PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   "
                    sqlStr += "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  "
                    sqlStr += "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   "
                    sqlStr += "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   "
                    sqlStr += " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN   "
                    sqlStr += "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   "
                    sqlStr += "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN        "
                    sqlStr += "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "

                    sqlStr += " Where " + WhereUser + WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z')  " & Str_Wh & " and PR_ConfigIncome.incomeauto in (" & ValIncome _
                    & ") and PNM_Cmb1.Cmb1ID  = " & EV_ROW("Cmb1ID")
                    sqlStr += " group by pnm_cmb2.cmb2id,pnm_cmb2.cmb2code,pnm_cmb2.cmb2namet , pnm_cmb3.cmb3id , pnm_cmb3.cmb3code,pnm_cmb3.cmb3namet ,  PNT_Person.TypeProcessSalary  "
                    sqlStr += "  order by pnm_cmb2.cmb2id,pnm_cmb2.cmb2code,pnm_cmb2.cmb2namet , pnm_cmb3.cmb3id , pnm_cmb3.cmb3code,pnm_cmb3.cmb3namet , PNT_Person.TypeProcessSalary "

                    da.GetDataset(ds, sqlStr, "Export")
                    Dim strTP = captionListT(i) & ""

                    If ds.Tables("Export").Rows.Count = 0 Then
                        Continue For

                    Else

                        Dim ET As Object

                        For Each ET In ds.Tables("Export").Rows

                            cExecute.sqlParameter_Value("@p1", "NM", EV_ROW("Cmb1ID"))
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(EV_ROW("Cmb1Code") & ""))
                            cExecute.sqlParameter_Value("@p3", "NV", Trim(EV_ROW("Cmb1NameT") & ""))
                            cExecute.sqlParameter_Value("@p4", "NM", ET("Cmb2ID"))
                            cExecute.sqlParameter_Value("@p5", "NV", Trim(ET("Cmb2Code") & ""))
                            cExecute.sqlParameter_Value("@p6", "NV", Trim(ET("Cmb2NameT") & ""))
                            cExecute.sqlParameter_Value("@p7", "NM", ET("Cmb3ID"))
                            cExecute.sqlParameter_Value("@p8", "NV", Trim(ET("Cmb3Code") & ""))
                            cExecute.sqlParameter_Value("@p9", "NV", Trim(ET("Cmb3NameT") & ""))
                            cExecute.sqlParameter_Value("@p10", "C", Trim(ET("TypeProcessSalary") & ""))
                            cExecute.sqlParameter_Value("@p11", "I", Val(ET("NPerson")))
                            cExecute.sqlParameter_Value("@p12", "C", ValIncome)
                            cExecute.sqlParameter_Value("@p13", "DO", Format(Val(ET("amount") & ""), "0.00"))
                            cExecute.sqlParameter_Value("@p14", "NM", CompanyID)
                            cExecute.sqlParameter_Value("@p15", "C", Trim(Me.ccmPeriod.Text).PadLeft(2, "0"))

                            cExecute.sqlParameter_Value("@p16", "C", Trim(Me.mccMonth.Value).PadLeft(2, "0"))
                            cExecute.sqlParameter_Value("@p17", "C", Me.ccmYear.Value.Year)
                            cExecute.ExecuteNonQuery("")

                        Next
                    End If


                Next

                System.Windows.Forms.Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                If XtraProgressBar1.BarValue < (XtraProgressBar1.BarMax) Then
                    XtraProgressBar1.BarValue = (Int(PgBar(1) / PgBar(0) * 100))
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next

            cExecute.Commit()
            XtraProgressBar1.Visible = False
            MsgBox("ส่งออกข้อมูลสำเร็จ")

        Catch ex As Exception
            cExecute.Rollback()
            MsgBox("11")
        End Try


    End Sub

End Class
