Option Compare Text

Imports System.Globalization
Imports Tiger
Imports Mydata = PayrollNet.DataClass.Mydata
Imports System.IO

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public Sub elvivik()

        Dim workbook = New ClosedXML.Excel.XLWorkbook
        Dim ws = workbook.Worksheets.Add("sheet1")
        Row = 1
        Col = 1
        ws.Cell(1, 1).SetValue(Of String)("Record Type")
        ws.Cell(1, 2).SetValue(Of String)("Pattern")
        ws.Cell(1, 3).SetValue(Of String)("Document Type")
        ws.Cell(1, 4).SetValue(Of String)("Document Date")
        ws.Cell(1, 5).SetValue(Of String)("Posting Date")
        ws.Cell(1, 6).SetValue(Of String)("Document Header Text")
        ws.Cell(1, 7).SetValue(Of String)("Reference")
        ws.Cell(1, 8).SetValue(Of String)("Company Code")
        ws.Cell(1, 9).SetValue(Of String)("Business Place")
        ws.Cell(1, 10).SetValue(Of String)("ผลรวมจากยอด Dr.")
        ws.Cell(1, 11).SetValue(Of String)("ผลรวมจากยอด Cr.")

        ws.Cell(2, 1).SetValue(Of String)("Record Type")
        ws.Cell(2, 2).SetValue(Of String)("Posting Key")
        ws.Cell(2, 3).SetValue(Of String)("Account (Customer)")
        ws.Cell(2, 4).SetValue(Of String)("Special GL")
        ws.Cell(2, 5).SetValue(Of String)("Amount")
        ws.Cell(2, 6).SetValue(Of String)("Base Amount")
        ws.Cell(2, 7).SetValue(Of String)("Tax code")
        ws.Cell(2, 8).SetValue(Of String)("BaseLine Date")
        ws.Cell(2, 9).SetValue(Of String)("Assignment")
        ws.Cell(2, 10).SetValue(Of String)("Text")
        ws.Cell(2, 11).SetValue(Of String)("Cost Center")


        Dim Mydata1 As Mydata
        Dim Mydata2 As Mydata
        Dim Mydata3 As Mydata
        Dim Thdate As Date
        Dim TmpPath As String
        Dim TmpFilename As String
        Dim TmpFilename2 As String
        Dim sr As StreamWriter
        Dim Tmpheader As Integer
        Dim Tmpheader2 As Integer
        Dim TmpDetail As Integer
        Dim Msg As Object
        Dim MsgCnt As Integer
        Dim TmpCaption As Object
        Dim TmpPostKey As String
        Dim Tmpaccount2 As String
        Dim TmpCmb3Code As String
        Dim TmpDescription As String
        Dim TmpData As DataRow()
        Dim TmpData2 As DataRow()
        Dim TmpData3 As DataRow()
        Dim TmpArray() As String
        Dim TmpCostOfSale As Double
        Dim TmpCostOfSale2 As Double
        Dim TmpCostOfSaleZ As Double
        Dim TmpDeductAmount As Double

        Dim TmpPattern3DrAmount As Double


        If Me.MccMonth2.Text <> "" Then

            Me.TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & Me.ccmYear.Value.Year & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & Me.ccmYear.Value.Year & Trim(Me.MccMonth2.Value).PadLeft(2, "0") & "' "

        Else
            If Me.chkmonth.Checked = True Then 'เลือกเลือกเดือน

                Me.TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "

            Else
                Me.TmpYMP = " and PRT_Payment.PayPeriod='" & Replace(Trim(Me.ccmPeriod.Text), "'", "''").PadLeft(2, "0") & "'" & _
                "   and PRT_Payment.PayMonth='" & Trim(Me.mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
            End If
        End If

        Me.Wh = _Wh()
        Tmpheader = 0
        TmpDetail = 0
        MsgCnt = 0
        TmpFilename = Trim(txtPayer.Text & "")
        sr = New System.IO.StreamWriter(TmpFilename, False, System.Text.Encoding.UTF8)
        Try

        Dim buddhistCalendar As New CultureInfo("th-TH")
        Thdate = Convert.ToDateTime(Me.calenPayDate.Value, buddhistCalendar)

        sqlStr = "select * from PRM_CostCenterCode where CostCenterCode <> '-' and ID_Company = " & CompanyID
        Try
            ds.Tables("CostCenterCode").Clear()
        Catch ex As Exception

        End Try
        Mydata2 = New Mydata(adoConn)
        Mydata2.GetDataset(ds, sqlStr, "CostCenterCode")

        ' PRM_DetailPaymentSeltalix
        sqlStr = "select * from PRM_DetailPaymentSeltalix where Status = 'True' and ID_Company = " & CompanyID
        Try
            ds.Tables("Acc_Code").Clear()
        Catch ex As Exception

        End Try
        Mydata1 = New Mydata(adoConn)
        Mydata1.GetDataset(ds, sqlStr, "Acc_Code")

        sqlStr = "select * from PNM_CMB3 where CMB3Code <> '-' "
        Try
            ds.Tables("PNM_CMB3").Clear()
        Catch ex As Exception

        End Try
        Mydata3 = New Mydata(adoConn)
        Mydata3.GetDataset(ds, sqlStr, "PNM_CMB3")
        'แสดงProgressBar
        PgBar(0) = ds.Tables("PNM_CMB3").Rows.Count * ds.Tables("CostCenterCode").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        '---------------------
        Tmpheader = 3
        TmpPath = ""
        TmpPostKey = ""
        Tmpaccount2 = ""
        TmpCostOfSale = 0.0
        TmpCostOfSale2 = 0.0
        TmpCostOfSaleZ = 0.0
        Dim TmpTotalCredit As Integer
        Dim TmpTotalDebit As Integer
        Dim TmpTotalAmount As Double
        TmpTotalDebit = 0
        TmpTotalCredit = 0
        TmpTotalAmount = 0.0
        '----------- LOOP CMB3
        For Each dr2 As DataRow In ds.Tables("PNM_CMB3").Rows
            TmpCmb3Code = Replace(dr2("Cmb3Code") & "", "'", "''")

            ' ----------- LOOP ตาม หน่วยงานต้นทุน
            For Each dr3 As DataRow In ds.Tables("CostCenterCode").Rows
                TmpCostOfSale = 0.0
                TmpCostOfSale2 = 0.0
                TmpCostOfSaleZ = 0.0
                TmpDeductAmount = 0.0
                TmpDescription = Replace(dr3("Description") & "", "'", "''")

                sqlStr = "  SELECT  PRM_CostCenterCode.CostCenterCode,SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount "
                sqlStr &= " FROM PRT_DataPay "
                sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                sqlStr &= " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
                sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
                sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
                sqlStr &= " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
                sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID  = PRM_CostCenterCode.Cmb2ID  "
                sqlStr &= " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & Me.GroupOrderby(1)


                sqlStr &= " and incometype in('A','Z')  and amount <> 0 and PRT_Payment.incomeauto <> 'A0' and PR_ConfigIncome.IncomeCode <> '9L'"

                sqlStr &= " and PNM_CMB3.Cmb3Code ='" & TmpCmb3Code & "' " & " and PRM_CostCenterCode.Description ='" & TmpDescription & "'  and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentSeltalix.Status = 'True' "

                sqlStr &= " group by PRM_CostCenterCode.CostCenterCode "
                sqlStr &= " order by PRM_CostCenterCode.CostCenterCode "


                Try
                    ds.Tables("ExportNet").Clear()
                Catch ex As Exception

                End Try
                da.GetDataset(ds, sqlStr, "ExportNet")

                If ds.Tables("ExportNet").Rows.Count = 0 Then
                    GoTo nextcostcenter
                End If
                '------------ Check เงินได้หัก
                For i = 1 To IncomeList.Count
                    If captionListT(i).ToString.IndexOf("D") > -1 Then
                        Msg = incomenot(i)

                        sqlStr = "  SELECT  PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount, PRM_DetailPaymentSeltalix.Account_2,PR_ConfigIncome.incometype "
                        sqlStr &= " FROM PRT_DataPay "
                        sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                        sqlStr &= " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
                        sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
                        sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
                        sqlStr &= " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
                        sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID  "
                        sqlStr &= " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "

                        sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                        sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                        sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                        sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                        sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                        sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & Me.GroupOrderby(1)

                        sqlStr &= " and incometype in('A','E','Z')  and amount <> 0 and PR_ConfigIncome.incomeauto in (" & Msg & ") "
                        sqlStr += " and PNM_CMB3.Cmb3Code ='" & TmpCmb3Code & "' and PRT_Payment.incomeauto <> 'E7'  and PRT_Payment.incomeauto <> 'E8'" &
                            " and PRM_DetailPaymentSeltalix.Account_2 <> 'Other' and PR_ConfigIncome.IncomeCode <> '9L' " &
                            " and PRM_CostCenterCode.Description ='" & TmpDescription & "'  and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentSeltalix.Status = 'True'  and (PRM_DetailPaymentSeltalix.pattern = 'False' or PRM_DetailPaymentSeltalix.pattern is null) "
                        sqlStr &= " group by PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description , PRM_DetailPaymentSeltalix.Account_2,PR_ConfigIncome.incometype "
                        sqlStr &= " order by PRM_CostCenterCode.CostCenterCode "


                        Try
                            ds.Tables("Export_D").Clear()
                        Catch ex As Exception

                        End Try
                        da.GetDataset(ds, sqlStr, "Export_D")

                        If ds.Tables("Export_D").Rows.Count = 0 Then
                            GoTo nextlist1
                        End If

                        For Each dr5 In ds.Tables("Export_D").Rows
                            If dr5("incometype") = "E" Then
                                TmpDeductAmount = TmpDeductAmount + (Val(dr5("amount") & "") * -1)
                            End If


                        Next

                    End If
nextlist1:
                Next
                lblThai.Text = Format(Me.calenPayDate.Value, "MMyyyy") & "-" & Mid(ModulClass.CompanyCode, 1, 2) & "-" & dr2("Cmb3Code")
                TmpFilename = "H|P1|XA|" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Me.lblThai.Text & "|" & dr3("Description") & "|" & ModulClass.CompanyCode & "|" & "0001" & "|" & ds.Tables("ExportNet").Rows(0).Item("amount") + TmpDeductAmount & "|" & ds.Tables("ExportNet").Rows(0).Item("amount") + TmpDeductAmount
                sr.WriteLine(TmpFilename)

                ws.Cell(Tmpheader, 1).SetValue(Of String)("H")
                ws.Cell(Tmpheader, 2).SetValue(Of String)("P1")
                ws.Cell(Tmpheader, 3).SetValue(Of String)("XA")
                ws.Cell(Tmpheader, 4).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
                ws.Cell(Tmpheader, 5).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
                ws.Cell(Tmpheader, 6).SetValue(Of String)(Me.lblThai.Text)
                ws.Cell(Tmpheader, 7).SetValue(Of Object)(dr3("Description"))
                ws.Cell(Tmpheader, 8).SetValue(Of String)(ModulClass.CompanyCode)
                ws.Cell(Tmpheader, 9).SetValue(Of String)("0001")
                ws.Cell(Tmpheader, 10).SetValue(Of Object)(ds.Tables("ExportNet").Rows(0).Item("amount") + TmpDeductAmount)
                ws.Cell(Tmpheader, 11).SetValue(Of Object)(ds.Tables("ExportNet").Rows(0).Item("amount") + TmpDeductAmount)
                Tmpheader = Tmpheader + 1
                TmpTotalDebit = TmpTotalDebit + 1
                TmpTotalAmount = TmpTotalAmount + (ds.Tables("ExportNet").Rows(0).Item("amount") + TmpDeductAmount)

                '------------ Check เงินได้หัก
                For i = 1 To IncomeList.Count
                    Msg = incomenot(i)

                    sqlStr = "  SELECT  PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description,SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount, PRM_DetailPaymentSeltalix.Account_2,PR_ConfigIncome.incometype "
                    sqlStr &= " FROM PRT_DataPay "
                    sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr &= " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
                    sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
                    sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
                    sqlStr &= " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
                    sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID  "
                    sqlStr &= " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "

                    sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                    sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & Me.GroupOrderby(1)

                    sqlStr &= " and incometype in('A','E','Z')  and amount <> 0 and PR_ConfigIncome.incomeauto in (" & Msg & ") "
                    sqlStr += " and PNM_CMB3.Cmb3Code ='" & TmpCmb3Code & "' and PRT_Payment.incomeauto <> 'E7'  and PRT_Payment.incomeauto <> 'E8'" &
                        " and PRM_DetailPaymentSeltalix.Account_2 <> 'Other' and PR_ConfigIncome.IncomeCode <> '9L' " &
                        " and PRM_CostCenterCode.Description ='" & TmpDescription & "'  and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentSeltalix.Status = 'True'  and (PRM_DetailPaymentSeltalix.pattern = 'False' or PRM_DetailPaymentSeltalix.pattern is null) "
                    sqlStr &= " group by PRM_CostCenterCode.CostCenterCode,PRM_CostCenterCode.Description , PRM_DetailPaymentSeltalix.Account_2,PR_ConfigIncome.incometype "
                    sqlStr &= " order by PRM_CostCenterCode.CostCenterCode "


                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception

                    End Try
                    da.GetDataset(ds, sqlStr, "Export")

                    TmpCaption = captionListT(i) & ""

                    If ds.Tables("Export").Rows.Count = 0 Then
                        GoTo nextlist
                    End If

                    For Each dr5 In ds.Tables("Export").Rows
                        If dr5("incometype") = "E" Then

                            ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
                            TmpPostKey = "40"
                            TmpCostOfSale = (Val(dr5("amount") & "") * -1)

                            ws.Cell(Tmpheader, 2).SetValue(Of String)(TmpPostKey)
                            TmpData = ds.Tables("Acc_Code").Select(" Account_2= '" & dr5("Account_2") & "'")
                            Select Case dr5("CostCenterCode")
                                Case "OFF"
                                    If Trim(TmpData(0)("MatGroup")).IndexOf("/") > 0 Then
                                        TmpArray = Trim(TmpData(0)("MatGroup")).Split("/")
                                        If dr2("Cmb3Code") = "PY01" Then
                                            Tmpaccount2 = TmpArray(0)
                                        Else
                                            Tmpaccount2 = TmpArray(1)
                                        End If
                                    Else
                                        Tmpaccount2 = TmpData(0)("MatGroup")
                                    End If

                                Case "Direct"
                                    If Trim(TmpData(0)("CC_SeparationCode")).IndexOf("/") > 0 Then
                                        TmpArray = Trim(TmpData(0)("CC_SeparationCode")).Split("/")
                                        If dr2("Cmb3Code") = "PY01" Then
                                            Tmpaccount2 = TmpArray(0)
                                        Else
                                            Tmpaccount2 = TmpArray(1)
                                        End If
                                    Else

                                        Tmpaccount2 = TmpData(0)("CC_SeparationCode")
                                    End If

                                Case "Indirect"
                                    If Trim(TmpData(0)("NameFunds")).IndexOf("/") > 0 Then
                                        TmpArray = Trim(TmpData(0)("NameFunds")).Split("/")
                                        If dr2("Cmb3Code") = "PY01" Then
                                            Tmpaccount2 = TmpArray(0)
                                        Else
                                            Tmpaccount2 = TmpArray(1)
                                        End If
                                    Else
                                        Tmpaccount2 = TmpData(0)("NameFunds")
                                    End If
                            End Select

                            ws.Cell(Tmpheader, 3).SetValue(Of String)(Tmpaccount2)
                            ws.Cell(Tmpheader, 4).SetValue(Of String)("")
                            ws.Cell(Tmpheader, 5).SetValue(Of Double)(TmpCostOfSale)
                            ws.Cell(Tmpheader, 6).SetValue(Of String)("")
                            ws.Cell(Tmpheader, 7).SetValue(Of String)("NV")
                            ws.Cell(Tmpheader, 8).SetValue(Of String)("")
                            If Tmpaccount2 = "220099" Then
                                ws.Cell(Tmpheader, 9).SetValue(Of String)(Me.lblThai.Text)
                                ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                                ws.Cell(Tmpheader, 11).SetValue(Of String)("")
                            Else
                                ws.Cell(Tmpheader, 9).SetValue(Of Object)(dr3("Description"))
                                ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                                ws.Cell(Tmpheader, 11).SetValue(Of Object)(dr3("Description"))
                            End If
                            Tmpheader = Tmpheader + 1
                            TmpTotalCredit = TmpTotalCredit + 1
                            If Tmpaccount2 = "220099" Then
                                TmpFilename = "D|" & TmpPostKey & "|" & Tmpaccount2 & "||" & TmpCostOfSale & "||NV||" & Me.lblThai.Text & "|||"
                            Else
                                TmpFilename = "D|" & TmpPostKey & "|" & Tmpaccount2 & "||" & TmpCostOfSale & "||NV||" & dr3("Description") & "||" & dr3("Description") & "|"
                            End If

                            sr.WriteLine(TmpFilename)

                            ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
                            TmpPostKey = "50"
                            TmpCostOfSale = (Val(dr5("amount") & "") * -1)


                            ws.Cell(Tmpheader, 2).SetValue(Of String)(TmpPostKey)

                            TmpData = ds.Tables("Acc_Code").Select(" Account_2= '" & dr5("Account_2") & "'")
                            Select Case dr5("CostCenterCode")
                                Case "OFF"
                                    If Trim(TmpData(0)("Remark")).IndexOf("/") > 0 Then
                                        TmpArray = Trim(TmpData(0)("Remark")).Split("/")
                                        If dr2("Cmb3Code") = "PY01" Then
                                            Tmpaccount2 = TmpArray(0)
                                        Else
                                            Tmpaccount2 = TmpArray(1)
                                        End If
                                    Else
                                        Tmpaccount2 = TmpData(0)("Remark")
                                    End If
                                Case "Direct"
                                    If Trim(TmpData(0)("CodeFunds")).IndexOf("/") > 0 Then
                                        TmpArray = Trim(TmpData(0)("CodeFunds")).Split("/")

                                        If dr2("Cmb3Code") = "PY01" Then
                                            Tmpaccount2 = TmpArray(0)
                                        Else
                                            Tmpaccount2 = TmpArray(1)
                                        End If
                                    Else
                                        Tmpaccount2 = TmpData(0)("CodeFunds")
                                    End If
                                Case "Indirect"
                                    If Trim(TmpData(0)("Account_1")).IndexOf("/") > 0 Then
                                        TmpArray = Trim(TmpData(0)("Account_1")).Split("/")
                                        If dr2("Cmb3Code") = "PY01" Then
                                            Tmpaccount2 = TmpArray(0)
                                        Else
                                            Tmpaccount2 = TmpArray(1)
                                        End If
                                    Else
                                        Tmpaccount2 = TmpData(0)("Account_1")
                                    End If
                            End Select

                            ws.Cell(Tmpheader, 3).SetValue(Of String)(Tmpaccount2)
                            ws.Cell(Tmpheader, 4).SetValue(Of String)("")
                            ws.Cell(Tmpheader, 5).SetValue(Of Double)(TmpCostOfSale)
                            ws.Cell(Tmpheader, 6).SetValue(Of String)("")
                            ws.Cell(Tmpheader, 7).SetValue(Of String)("NV")
                            ws.Cell(Tmpheader, 8).SetValue(Of String)("")

                            ws.Cell(Tmpheader, 9).SetValue(Of Object)(dr3("Description"))
                            ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                            ws.Cell(Tmpheader, 11).SetValue(Of Object)(dr3("Description"))

                            Tmpheader = Tmpheader + 1
                            TmpTotalCredit = TmpTotalCredit + 1
                            TmpFilename = "D|" & TmpPostKey & "|" & Tmpaccount2 & "||" & TmpCostOfSale & "||NV||" & dr3("Description") & "||" & dr3("Description") & "|"
                            sr.WriteLine(TmpFilename)
                        Else
                            ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
                            TmpPostKey = "40"
                            TmpCostOfSale = (Val(dr5("amount") & ""))
                            ws.Cell(Tmpheader, 2).SetValue(Of String)(TmpPostKey)
                            If dr5("incometype") = "Z" Then
                                TmpCostOfSaleZ = TmpCostOfSaleZ + TmpCostOfSale
                            Else
                                TmpCostOfSale2 = TmpCostOfSale2 + TmpCostOfSale
                            End If

                            TmpData = ds.Tables("Acc_Code").Select(" Account_2= '" & dr5("Account_2") & "'")
                            Select Case dr5("CostCenterCode")
                                Case "OFF"
                                    If Trim(TmpData(0)("MatGroup")).IndexOf("/") > 0 Then
                                        TmpArray = Trim(TmpData(0)("MatGroup")).Split("/")
                                        If dr2("Cmb3Code") = "PY01" Then
                                            Tmpaccount2 = TmpArray(0)
                                        Else
                                            Tmpaccount2 = TmpArray(1)
                                        End If
                                    Else
                                        Tmpaccount2 = TmpData(0)("MatGroup")
                                    End If

                                Case "Direct"
                                    If Trim(TmpData(0)("CC_SeparationCode")).IndexOf("/") > 0 Then
                                        TmpArray = Trim(TmpData(0)("CC_SeparationCode")).Split("/")
                                        If dr2("Cmb3Code") = "PY01" Then
                                            Tmpaccount2 = TmpArray(0)
                                        Else
                                            Tmpaccount2 = TmpArray(1)
                                        End If
                                    Else

                                        Tmpaccount2 = TmpData(0)("CC_SeparationCode")
                                    End If

                                Case "Indirect"
                                    If Trim(TmpData(0)("NameFunds")).IndexOf("/") > 0 Then
                                        TmpArray = Trim(TmpData(0)("NameFunds")).Split("/")
                                        If dr2("Cmb3Code") = "PY01" Then
                                            Tmpaccount2 = TmpArray(0)
                                        Else
                                            Tmpaccount2 = TmpArray(1)
                                        End If
                                    Else
                                        Tmpaccount2 = TmpData(0)("NameFunds")
                                    End If
                            End Select

                            ws.Cell(Tmpheader, 3).SetValue(Of String)(Tmpaccount2)
                            ws.Cell(Tmpheader, 4).SetValue(Of String)("")
                            ws.Cell(Tmpheader, 5).SetValue(Of Double)(TmpCostOfSale)
                            ws.Cell(Tmpheader, 6).SetValue(Of String)("")
                            ws.Cell(Tmpheader, 7).SetValue(Of String)("NV")
                            ws.Cell(Tmpheader, 8).SetValue(Of String)("")
                            If Tmpaccount2 = "220099" Then
                                ws.Cell(Tmpheader, 9).SetValue(Of String)(Me.lblThai.Text)
                                ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                                ws.Cell(Tmpheader, 11).SetValue(Of String)("")
                            Else
                                ws.Cell(Tmpheader, 9).SetValue(Of Object)(dr3("Description"))
                                ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                                ws.Cell(Tmpheader, 11).SetValue(Of Object)(dr3("Description"))
                            End If
                            Tmpheader = Tmpheader + 1
                            TmpTotalCredit = TmpTotalCredit + 1

                            If Tmpaccount2 = "220099" Then

                                TmpFilename = "D|" & TmpPostKey & "|" & Tmpaccount2 & "||" & TmpCostOfSale & "||NV||" & Me.lblThai.Text & "|||"
                            Else
                                TmpFilename = "D|" & TmpPostKey & "|" & Tmpaccount2 & "||" & TmpCostOfSale & "||NV||" & dr3("Description") & "||" & dr3("Description") & "|"
                            End If
                            sr.WriteLine(TmpFilename)
                        End If
                    Next
nextlist:
                Next
                ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
                TmpPostKey = "50"
                Tmpaccount2 = "220099"
                TmpCostOfSale = TmpCostOfSaleZ

                ws.Cell(Tmpheader, 2).SetValue(Of String)(TmpPostKey)

                ws.Cell(Tmpheader, 3).SetValue(Of String)(Tmpaccount2)
                ws.Cell(Tmpheader, 4).SetValue(Of String)("")
                ws.Cell(Tmpheader, 5).SetValue(Of Double)(TmpCostOfSale)
                ws.Cell(Tmpheader, 6).SetValue(Of String)("")
                ws.Cell(Tmpheader, 7).SetValue(Of String)("NV")
                ws.Cell(Tmpheader, 8).SetValue(Of String)("")
                ws.Cell(Tmpheader, 9).SetValue(Of String)(Me.lblThai.Text)
                ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                ws.Cell(Tmpheader, 11).SetValue(Of String)("")

                Tmpheader = Tmpheader + 1
                TmpTotalCredit = TmpTotalCredit + 1
                TmpFilename = "D|" & TmpPostKey & "|" & Tmpaccount2 & "||" & TmpCostOfSale & "||NV||" & Me.lblThai.Text & "|||"
                sr.WriteLine(TmpFilename)

                ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
                TmpPostKey = "50"
                Tmpaccount2 = "220099"
                TmpCostOfSale = TmpCostOfSale2

                ws.Cell(Tmpheader, 2).SetValue(Of String)(TmpPostKey)

                ws.Cell(Tmpheader, 3).SetValue(Of String)(Tmpaccount2)
                ws.Cell(Tmpheader, 4).SetValue(Of String)("")
                ws.Cell(Tmpheader, 5).SetValue(Of Double)(TmpCostOfSale)
                ws.Cell(Tmpheader, 6).SetValue(Of String)("")
                ws.Cell(Tmpheader, 7).SetValue(Of String)("NV")
                ws.Cell(Tmpheader, 8).SetValue(Of String)("")
                ws.Cell(Tmpheader, 9).SetValue(Of String)(Me.lblThai.Text)
                ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                ws.Cell(Tmpheader, 11).SetValue(Of String)("")
                Tmpheader = Tmpheader + 1
                TmpTotalCredit = TmpTotalCredit + 1
                TmpFilename = "D|" & TmpPostKey & "|" & Tmpaccount2 & "||" & TmpCostOfSale & "||NV||" & Me.lblThai.Text & "|||"
                sr.WriteLine(TmpFilename)

nextcostcenter:
                System.Windows.Forms.Application.DoEvents()

                PgBar(1) = PgBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                    XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next
        Next
        '-----------------------------------------
        For Each dr2 As DataRow In ds.Tables("PNM_CMB3").Rows
            TmpCmb3Code = Replace(dr2("Cmb3Code") & "", "'", "''")

            sqlStr = "  SELECT  PNM_CMB3.Cmb3Code,SUM(PRT_Payment.Amount) AS amount "
            sqlStr &= " FROM PRT_DataPay "
            sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr &= " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
            sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
            sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
            sqlStr &= " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID  = PRM_CostCenterCode.Cmb2ID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & Me.GroupOrderby(1)

            sqlStr &= " and PNM_CMB3.Cmb3Code ='" & TmpCmb3Code & "' and incometype in('E')  and amount <> 0  and PR_ConfigIncome.IncomeCode = '9L' "

            sqlStr += " and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentSeltalix.Status = 'True'  and (PRM_DetailPaymentSeltalix.pattern = 'False' or PRM_DetailPaymentSeltalix.pattern is null) "
            sqlStr &= " group by PNM_CMB3.Cmb3Code "
            sqlStr &= " order by PNM_CMB3.Cmb3Code "

            Try
                ds.Tables("Pattern2_NET").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "Pattern2_NET")

            If ds.Tables("Pattern2_NET").Rows.Count = 0 Then
                Continue For
            End If
            lblThai.Text = Format(Me.calenPayDate.Value, "MMyyyy") & "-" & Mid(ModulClass.CompanyCode, 1, 2) & "-" & dr2("Cmb3Code")
            TmpFilename = "H|P2|XA|" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Me.lblThai.Text & "||" & ModulClass.CompanyCode & "|" & "0001" & "|" & ds.Tables("Pattern2_NET").Rows(0).Item("amount") & "|" & ds.Tables("Pattern2_NET").Rows(0).Item("amount")

            sr.WriteLine(TmpFilename)
            TmpFilename = "D|40|220099||" & ds.Tables("Pattern2_NET").Rows(0).Item("amount") & "|||" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Me.lblThai.Text & "|||"
            sr.WriteLine(TmpFilename)

            ws.Cell(Tmpheader, 1).SetValue(Of String)("H")
            ws.Cell(Tmpheader, 2).SetValue(Of String)("P2")
            ws.Cell(Tmpheader, 3).SetValue(Of String)("XA")
            ws.Cell(Tmpheader, 4).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
            ws.Cell(Tmpheader, 5).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
            ws.Cell(Tmpheader, 6).SetValue(Of String)(Me.lblThai.Text)
            ws.Cell(Tmpheader, 7).SetValue(Of String)("")
            ws.Cell(Tmpheader, 8).SetValue(Of String)(ModulClass.CompanyCode)
            ws.Cell(Tmpheader, 9).SetValue(Of String)("0001")
            ws.Cell(Tmpheader, 10).SetValue(Of Object)(ds.Tables("Pattern2_NET").Rows(0).Item("amount"))
            ws.Cell(Tmpheader, 11).SetValue(Of Object)(ds.Tables("Pattern2_NET").Rows(0).Item("amount"))
            Tmpheader = Tmpheader + 1
            TmpTotalDebit = TmpTotalDebit + 1
            TmpTotalAmount = TmpTotalAmount + ds.Tables("Pattern2_NET").Rows(0).Item("amount")

            ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
            ws.Cell(Tmpheader, 2).SetValue(Of String)("40")
            ws.Cell(Tmpheader, 3).SetValue(Of String)("220099")
            ws.Cell(Tmpheader, 4).SetValue(Of String)("")
            ws.Cell(Tmpheader, 5).SetValue(Of Object)(ds.Tables("Pattern2_NET").Rows(0).Item("amount"))
            ws.Cell(Tmpheader, 6).SetValue(Of String)("")
            ws.Cell(Tmpheader, 7).SetValue(Of String)("")
            ws.Cell(Tmpheader, 8).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
            ws.Cell(Tmpheader, 9).SetValue(Of String)(Me.lblThai.Text)
            ws.Cell(Tmpheader, 10).SetValue(Of String)("")
            ws.Cell(Tmpheader, 11).SetValue(Of String)("")
            Tmpheader = Tmpheader + 1
            TmpTotalCredit = TmpTotalCredit + 1

            sqlStr = "  SELECT  PNT_Person.PersonCode, SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount , PRM_DetailPaymentSeltalix.Account_2 "
            sqlStr &= " FROM PRT_DataPay "
            sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr &= " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
            sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
            sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
            sqlStr &= " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID  = PRM_CostCenterCode.Cmb2ID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & Me.GroupOrderby(1)

            sqlStr &= " and PNM_CMB3.Cmb3Code ='" & TmpCmb3Code & "' and incometype in('E')  and amount <> 0 and PR_ConfigIncome.IncomeCode = '9L' "

            sqlStr += " and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentSeltalix.Status = 'True'  and (PRM_DetailPaymentSeltalix.pattern = 'False' or PRM_DetailPaymentSeltalix.pattern is null) "
            sqlStr &= " group by PNT_Person.PersonCode, PRM_DetailPaymentSeltalix.Account_2 "
            sqlStr &= " order by PNT_Person.PersonCode "

            Try
                ds.Tables("Export_Pattern2").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "Export_Pattern2")

            If ds.Tables("Export_Pattern2").Rows.Count = 0 Then
                Continue For
            End If
            For Each dr5 In ds.Tables("Export_Pattern2").Rows
                ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
                TmpPostKey = "15"


                TmpCostOfSale = (Val(dr5("amount") & "") * -1)


                ws.Cell(Tmpheader, 2).SetValue(Of String)(TmpPostKey)

                Tmpaccount2 = Trim(dr5("PersonCode") & "")

                ws.Cell(Tmpheader, 3).SetValue(Of String)(Tmpaccount2)
                ws.Cell(Tmpheader, 4).SetValue(Of String)("")
                ws.Cell(Tmpheader, 5).SetValue(Of Double)(TmpCostOfSale)
                ws.Cell(Tmpheader, 6).SetValue(Of Double)(TmpCostOfSale)
                ws.Cell(Tmpheader, 7).SetValue(Of String)("")
                ws.Cell(Tmpheader, 8).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
                ws.Cell(Tmpheader, 9).SetValue(Of String)(Trim(dr5("Account_2") & ""))

                ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                ws.Cell(Tmpheader, 11).SetValue(Of String)("")
                Tmpheader = Tmpheader + 1
                TmpTotalCredit = TmpTotalCredit + 1
                TmpFilename = "D|" & TmpPostKey & "|" & Tmpaccount2 & "||" & TmpCostOfSale & "|" & TmpCostOfSale & "||" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Trim(dr5("Account_2") & "") & "|||"
                sr.WriteLine(TmpFilename)
            Next

        Next

        For Each dr2 As DataRow In ds.Tables("PNM_CMB3").Rows
            TmpCmb3Code = Replace(dr2("Cmb3Code") & "", "'", "''")
            sqlStr = "  SELECT  PNM_CMB3.Cmb3Code,SUM(PRT_Payment.Amount) AS amount "
            sqlStr &= " FROM PRT_DataPay "
            sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr &= " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
            sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
            sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
            sqlStr &= " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID  = PRM_CostCenterCode.Cmb2ID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & Me.GroupOrderby(1)

            sqlStr &= " and PNM_CMB3.Cmb3Code ='" & TmpCmb3Code & "' and incometype in('E')  and amount <> 0  and PR_ConfigIncome.IncomeCode <> '9L' "

            sqlStr += " and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentSeltalix.Status = 'True'  and PRM_DetailPaymentSeltalix.pattern = 'True' "
            sqlStr &= " group by PNM_CMB3.Cmb3Code "
            sqlStr &= " order by PNM_CMB3.Cmb3Code "

            Try
                ds.Tables("Pattern3_NET").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "Pattern3_NET")

            If ds.Tables("Pattern3_NET").Rows.Count = 0 Then
                Continue For
            End If
            lblThai.Text = Format(Me.calenPayDate.Value, "MMyyyy") & "-" & Mid(ModulClass.CompanyCode, 1, 2) & "-" & dr2("Cmb3Code")
            TmpFilename = "H|P3|XA|" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Me.lblThai.Text & "||" & ModulClass.CompanyCode & "|" & "0001" & "|" & ds.Tables("Pattern3_NET").Rows(0).Item("amount") & "|" & ds.Tables("Pattern3_NET").Rows(0).Item("amount")

            sr.WriteLine(TmpFilename)
            TmpFilename = "D|40|220099||" & ds.Tables("Pattern3_NET").Rows(0).Item("amount") & "|||" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Me.lblThai.Text & "|||"
            sr.WriteLine(TmpFilename)

            ws.Cell(Tmpheader, 1).SetValue(Of String)("H")
            ws.Cell(Tmpheader, 2).SetValue(Of String)("P3")
            ws.Cell(Tmpheader, 3).SetValue(Of String)("XA")
            ws.Cell(Tmpheader, 4).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
            ws.Cell(Tmpheader, 5).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
            ws.Cell(Tmpheader, 6).SetValue(Of String)(Me.lblThai.Text)
            ws.Cell(Tmpheader, 7).SetValue(Of String)("")
            ws.Cell(Tmpheader, 8).SetValue(Of String)(ModulClass.CompanyCode)
            ws.Cell(Tmpheader, 9).SetValue(Of String)("0001")
            ws.Cell(Tmpheader, 10).SetValue(Of Object)(ds.Tables("Pattern3_NET").Rows(0).Item("amount"))
            ws.Cell(Tmpheader, 11).SetValue(Of Object)(ds.Tables("Pattern3_NET").Rows(0).Item("amount"))
            Tmpheader = Tmpheader + 1
            TmpTotalDebit = TmpTotalDebit + 1
            TmpTotalAmount = TmpTotalAmount + ds.Tables("Pattern3_NET").Rows(0).Item("amount")
            ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
            ws.Cell(Tmpheader, 2).SetValue(Of String)("40")
            ws.Cell(Tmpheader, 3).SetValue(Of String)("220099")
            ws.Cell(Tmpheader, 4).SetValue(Of String)("")
            ws.Cell(Tmpheader, 5).SetValue(Of Object)(ds.Tables("Pattern3_NET").Rows(0).Item("amount"))
            ws.Cell(Tmpheader, 6).SetValue(Of String)("")
            ws.Cell(Tmpheader, 7).SetValue(Of String)("")
            ws.Cell(Tmpheader, 8).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
            ws.Cell(Tmpheader, 9).SetValue(Of String)(Me.lblThai.Text)
            ws.Cell(Tmpheader, 10).SetValue(Of String)("")
            ws.Cell(Tmpheader, 11).SetValue(Of String)("")
            Tmpheader = Tmpheader + 1
            TmpTotalCredit = TmpTotalCredit + 1

            sqlStr = "  SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount , PRM_DetailPaymentSeltalix.Account_2 "
            sqlStr &= " FROM PRT_DataPay "
            sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr &= " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
            sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
            sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
            sqlStr &= " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID  = PRM_CostCenterCode.Cmb2ID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & Me.GroupOrderby(1)

            sqlStr &= " and PNM_CMB3.Cmb3Code ='" & TmpCmb3Code & "' and incometype in('E')  and amount <> 0 and PR_ConfigIncome.IncomeCode <> '9L' "

            sqlStr += " and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentSeltalix.Status = 'True'  and PRM_DetailPaymentSeltalix.pattern = 'True' "
            sqlStr &= " group by PRM_DetailPaymentSeltalix.Account_2 "
            sqlStr &= " order by PRM_DetailPaymentSeltalix.Account_2"

            Try
                ds.Tables("Export_Pattern3").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "Export_Pattern3")

            If ds.Tables("Export_Pattern3").Rows.Count = 0 Then
                Continue For
            End If


            For Each dr5 In ds.Tables("Export_Pattern3").Rows
                ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
                TmpPostKey = "31"
                TmpCostOfSale = (Val(dr5("amount") & "") * -1)

                'อ่านบัญชี Cash
                ws.Cell(Tmpheader, 2).SetValue(Of String)(TmpPostKey)
                TmpData = ds.Tables("Acc_Code").Select(" Account_2= '" & dr5("Account_2") & "'")
                Tmpaccount2 = TmpData(0)("Account_1")
                ws.Cell(Tmpheader, 3).SetValue(Of String)(Tmpaccount2)
                ws.Cell(Tmpheader, 4).SetValue(Of String)("")
                ws.Cell(Tmpheader, 5).SetValue(Of Double)(TmpCostOfSale)
                ws.Cell(Tmpheader, 6).SetValue(Of Double)(TmpCostOfSale)
                ws.Cell(Tmpheader, 7).SetValue(Of String)("")
                ws.Cell(Tmpheader, 8).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
                ws.Cell(Tmpheader, 9).SetValue(Of String)("")
                ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                ws.Cell(Tmpheader, 11).SetValue(Of String)("")
                Tmpheader = Tmpheader + 1
                TmpTotalCredit = TmpTotalCredit + 1
                TmpFilename = "D|" & TmpPostKey & "|" & Tmpaccount2 & "||" & TmpCostOfSale & "|" & TmpCostOfSale & "||" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "||||"
                sr.WriteLine(TmpFilename)
            Next

        Next

        '----Pattern 4 ----
        For Each dr2 As DataRow In ds.Tables("PNM_CMB3").Rows

            TmpPattern3DrAmount = 0.0
            TmpCmb3Code = Replace(dr2("Cmb3Code") & "", "'", "''")

            sqlStr = "  SELECT  PNM_CMB3.Cmb3Code,SUM(PRT_Payment.Amount) AS amount "
            sqlStr &= " FROM PRT_DataPay "
            sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr &= " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
            sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
            sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
            sqlStr &= " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID  = PRM_CostCenterCode.Cmb2ID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & Me.GroupOrderby(1)
            sqlStr &= " and PRT_Payment.incomeauto in('A21','A22','A0','E7','E8')  and amount <> 0 and PR_ConfigIncome.IncomeCode <> '9L' "

            sqlStr += " and PNM_CMB3.Cmb3Code ='" & TmpCmb3Code & "' and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentSeltalix.Status = 'True'  and (PRM_DetailPaymentSeltalix.pattern = 'False' or PRM_DetailPaymentSeltalix.pattern is null) "
            sqlStr &= " group by PNM_CMB3.Cmb3Code "
            sqlStr &= " order by PNM_CMB3.Cmb3Code "

            Try
                ds.Tables("Pattern4_NET").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "Pattern4_NET")

            If ds.Tables("Pattern4_NET").Rows.Count = 0 Then
                Continue For
            End If

            sqlStr = "  SELECT  PNM_CMB3.Cmb3Code , PRM_DetailPaymentSeltalix.Account_1,SUM(PRT_Payment.Amount) AS amount "
            sqlStr &= " FROM PRT_DataPay "
            sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr &= " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
            sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
            sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
            sqlStr &= " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID  = PRM_CostCenterCode.Cmb2ID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & Me.GroupOrderby(1)
            sqlStr &= " and PRM_DetailPaymentSeltalix.Account_2 = 'Other' and PR_ConfigIncome.incometype = 'E' and amount <> 0  and PR_ConfigIncome.IncomeCode <> '9L' "

            sqlStr += " and PNM_CMB3.Cmb3Code ='" & TmpCmb3Code & "' and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentSeltalix.Status = 'True'  and (PRM_DetailPaymentSeltalix.pattern = 'False' or PRM_DetailPaymentSeltalix.pattern is null) "
            sqlStr &= " group by PNM_CMB3.Cmb3Code , PRM_DetailPaymentSeltalix.Account_1 "
            sqlStr &= " order by PNM_CMB3.Cmb3Code "

            Try
                ds.Tables("Pattern4_Other").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "Pattern4_Other")


            If ds.Tables("Pattern4_Other").Rows.Count <> 0 Then
                TmpPattern3DrAmount = ds.Tables("Pattern4_NET").Rows(0).Item("amount")
                For Each drOther As DataRow In ds.Tables("Pattern4_Other").Rows
                    TmpPattern3DrAmount = TmpPattern3DrAmount + drOther.Item("amount")
                Next
            Else
                TmpPattern3DrAmount = ds.Tables("Pattern4_NET").Rows(0).Item("amount")
            End If


            lblThai.Text = Format(Me.calenPayDate.Value, "MMyyyy") & "-" & Mid(ModulClass.CompanyCode, 1, 2) & "-" & dr2("Cmb3Code")
            TmpFilename = "H|P4|XA|" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Me.lblThai.Text & "||" & ModulClass.CompanyCode & "|" & "0001" & "|" & TmpPattern3DrAmount & "|" & TmpPattern3DrAmount

            sr.WriteLine(TmpFilename)

            ws.Cell(Tmpheader, 1).SetValue(Of String)("H")
            ws.Cell(Tmpheader, 2).SetValue(Of String)("P4")
            ws.Cell(Tmpheader, 3).SetValue(Of String)("XA")
            ws.Cell(Tmpheader, 4).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
            ws.Cell(Tmpheader, 5).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
            ws.Cell(Tmpheader, 6).SetValue(Of String)(Me.lblThai.Text)
            ws.Cell(Tmpheader, 7).SetValue(Of String)("")
            ws.Cell(Tmpheader, 8).SetValue(Of String)(ModulClass.CompanyCode)
            ws.Cell(Tmpheader, 9).SetValue(Of String)("0001")
            ws.Cell(Tmpheader, 10).SetValue(Of Double)(TmpPattern3DrAmount)
            ws.Cell(Tmpheader, 11).SetValue(Of Double)(TmpPattern3DrAmount)
            Tmpheader = Tmpheader + 1
            TmpTotalDebit = TmpTotalDebit + 1
            TmpTotalAmount = TmpTotalAmount + TmpPattern3DrAmount

            For Each drOther As DataRow In ds.Tables("Pattern4_Other").Rows
                TmpFilename = "D|50|" & Trim(drOther.Item("Account_1") & "") & "||" & Val(drOther.Item("amount") & "") & "|||" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Me.lblThai.Text & "|||"
                sr.WriteLine(TmpFilename)

                ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
                ws.Cell(Tmpheader, 2).SetValue(Of String)("50")
                ws.Cell(Tmpheader, 3).SetValue(Of String)(Trim(drOther.Item("Account_1") & ""))
                ws.Cell(Tmpheader, 4).SetValue(Of String)("")
                ws.Cell(Tmpheader, 5).SetValue(Of Double)(Val(drOther.Item("amount") & ""))
                ws.Cell(Tmpheader, 6).SetValue(Of String)("")
                ws.Cell(Tmpheader, 7).SetValue(Of String)("")
                ws.Cell(Tmpheader, 8).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
                ws.Cell(Tmpheader, 9).SetValue(Of String)(Me.lblThai.Text)
                ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                ws.Cell(Tmpheader, 11).SetValue(Of String)("")
                Tmpheader = Tmpheader + 1
                TmpTotalCredit = TmpTotalCredit + 1
            Next

            TmpFilename = "D|40|220099||" & TmpPattern3DrAmount & "|||" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Me.lblThai.Text & "|||"
            sr.WriteLine(TmpFilename)

            ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
            ws.Cell(Tmpheader, 2).SetValue(Of String)("40")
            ws.Cell(Tmpheader, 3).SetValue(Of String)("220099")
            ws.Cell(Tmpheader, 4).SetValue(Of String)("")
            ws.Cell(Tmpheader, 5).SetValue(Of Double)(TmpPattern3DrAmount)
            ws.Cell(Tmpheader, 6).SetValue(Of String)("")
            ws.Cell(Tmpheader, 7).SetValue(Of String)("")
            ws.Cell(Tmpheader, 8).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
            ws.Cell(Tmpheader, 9).SetValue(Of String)(Me.lblThai.Text)
            ws.Cell(Tmpheader, 10).SetValue(Of String)("")
            ws.Cell(Tmpheader, 11).SetValue(Of String)("")
            Tmpheader = Tmpheader + 1
            TmpTotalCredit = TmpTotalCredit + 1


            sqlStr = "  SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount , PRM_DetailPaymentSeltalix.Account_1 "
            sqlStr &= " FROM PRT_DataPay "
            sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr &= " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
            sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
            sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
            sqlStr &= " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID  = PRM_CostCenterCode.Cmb2ID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & Me.GroupOrderby(1)
            sqlStr += " and PRT_Payment.incomeauto in('A21','A22','E7','E8')  and amount <> 0  "

            sqlStr += " and PNM_CMB3.Cmb3Code ='" & TmpCmb3Code & "' and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentSeltalix.Status = 'True'  and (PRM_DetailPaymentSeltalix.pattern = 'False' or PRM_DetailPaymentSeltalix.pattern is null) "
            sqlStr &= " group by  PRM_DetailPaymentSeltalix.Account_1 "

            Try
                ds.Tables("Export_Pattern4").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "Export_Pattern4")

            If ds.Tables("Export_Pattern4").Rows.Count = 0 Then
                GoTo nextpattern4a0
            End If


            For Each dr5 In ds.Tables("Export_Pattern4").Rows
                ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
                TmpPostKey = "50"

                If (Val(dr5("amount") & "")) < 0 Then
                    TmpCostOfSale = (Val(dr5("amount") & "") * -1)
                    ws.Cell(Tmpheader, 2).SetValue(Of String)(TmpPostKey)
                Else
                    TmpCostOfSale = (Val(dr5("amount") & ""))
                    ws.Cell(Tmpheader, 2).SetValue(Of String)(TmpPostKey)
                End If


                Tmpaccount2 = dr5("Account_1")
                ws.Cell(Tmpheader, 3).SetValue(Of String)(Tmpaccount2)
                ws.Cell(Tmpheader, 4).SetValue(Of String)("")
                ws.Cell(Tmpheader, 5).SetValue(Of Double)(TmpCostOfSale)
                ws.Cell(Tmpheader, 6).SetValue(Of Double)(TmpCostOfSale)
                ws.Cell(Tmpheader, 7).SetValue(Of String)("")
                ws.Cell(Tmpheader, 8).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
                ws.Cell(Tmpheader, 9).SetValue(Of String)(Me.lblThai.Text)
                ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                ws.Cell(Tmpheader, 11).SetValue(Of String)("")
                Tmpheader = Tmpheader + 1
                TmpTotalCredit = TmpTotalCredit + 1
                TmpFilename = "D|" & TmpPostKey & "|" & Tmpaccount2 & "||" & TmpCostOfSale & "|" & TmpCostOfSale & "||" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Me.lblThai.Text & "|||"
                sr.WriteLine(TmpFilename)
            Next

nextpattern4a0:
            'a0
            sqlStr = "  SELECT  SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) AS amount , PRM_DetailPaymentSeltalix.Account_1 "
            sqlStr &= " FROM PRT_DataPay "
            sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr &= " INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   "
            sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "
            sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto   "
            sqlStr &= " LEFT OUTER JOIN   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_CostCenterCode ON PRT_DataPay.CostCenterID  = PRM_CostCenterCode.Cmb2ID  "
            sqlStr &= " LEFT OUTER JOIN  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr &= " LEFT OUTER JOIN    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " and  PRM_DetailPaymentSeltalix.ID_Company = " & CompanyID & Me.GroupOrderby(1)
            sqlStr += " and PRT_Payment.incomeauto in('A0')  and amount <> 0  "

            sqlStr += " and PNM_CMB3.Cmb3Code ='" & TmpCmb3Code & "' and PRM_CostCenterCode.ID_Company = " & CompanyID & " and PRM_DetailPaymentSeltalix.Status = 'True'  and (PRM_DetailPaymentSeltalix.pattern = 'False' or PRM_DetailPaymentSeltalix.pattern is null) "
            sqlStr &= " group by  PRM_DetailPaymentSeltalix.Account_1 "

            Try
                ds.Tables("Export_Pattern4_A0").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "Export_Pattern4_A0")

            If ds.Tables("Export_Pattern4_A0").Rows.Count = 0 Then
                Continue For
            End If


            For Each dr5 In ds.Tables("Export_Pattern4_A0").Rows
                ws.Cell(Tmpheader, 1).SetValue(Of String)("D")
                TmpPostKey = "50"

                If (Val(dr5("amount") & "")) < 0 Then
                    TmpCostOfSale = (Val(dr5("amount") & "") * -1)
                    ws.Cell(Tmpheader, 2).SetValue(Of String)(TmpPostKey)
                Else
                    TmpCostOfSale = (Val(dr5("amount") & ""))
                    ws.Cell(Tmpheader, 2).SetValue(Of String)(TmpPostKey)
                End If


                Tmpaccount2 = dr5("Account_1")
                ws.Cell(Tmpheader, 3).SetValue(Of String)(Tmpaccount2)
                ws.Cell(Tmpheader, 4).SetValue(Of String)("")
                ws.Cell(Tmpheader, 5).SetValue(Of Double)(TmpCostOfSale)
                ws.Cell(Tmpheader, 6).SetValue(Of Double)(TmpCostOfSale)
                ws.Cell(Tmpheader, 7).SetValue(Of String)("")
                ws.Cell(Tmpheader, 8).SetValue(Of String)(Format(Me.calenPayDate.Value, "ddMMyyyy"))
                ws.Cell(Tmpheader, 9).SetValue(Of String)(Me.lblThai.Text)
                ws.Cell(Tmpheader, 10).SetValue(Of String)("")
                ws.Cell(Tmpheader, 11).SetValue(Of String)("")
                Tmpheader = Tmpheader + 1
                TmpTotalCredit = TmpTotalCredit + 1
                TmpFilename = "D|" & TmpPostKey & "|" & Tmpaccount2 & "||" & TmpCostOfSale & "|" & TmpCostOfSale & "||" & Format(Me.calenPayDate.Value, "ddMMyyyy") & "|" & Me.lblThai.Text & "|||"
                sr.WriteLine(TmpFilename)
            Next

        Next
        ws.Cell(Tmpheader, 1).SetValue(Of String)("E")
        ws.Cell(Tmpheader, 2).SetValue(Of Integer)(TmpTotalDebit)
        ws.Cell(Tmpheader, 3).SetValue(Of Integer)(TmpTotalCredit)
        ws.Cell(Tmpheader, 4).SetValue(Of Double)(TmpTotalAmount)
        ws.Cell(Tmpheader, 5).SetValue(Of Double)(TmpTotalAmount)
        TmpFilename = "E|" & TmpTotalDebit & "|" & TmpTotalCredit & "|" & TmpTotalAmount & "|" & TmpTotalAmount
        sr.WriteLine(TmpFilename)
        Finally
            sr.Close()
        End Try
        XtraProgressBar1.Visible = False

        ' Export Excel
        TmpFilename2 = "TmpData" & System.DateTime.Now.ToString("HHmmss") & ".xlsx"
        Dim arrfilesOld() As String
        Dim patchOut As String = ""
        patchOut = Application.StartupPath


        Try
            MkDir(patchOut & "\tmpExcel")
        Catch ex As Exception

        End Try
        Try
            arrfilesOld = Directory.GetFiles(patchOut & "\tmpExcel", "*.xlsx")

            For Each filedel As String In arrfilesOld

                Try
                    System.IO.File.Delete(filedel)
                Catch ex As Exception

                End Try
            Next
            workbook.SaveAs(patchOut & "\tmpExcel\" + TmpFilename2)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
        Try
            Process.Start(patchOut & "\tmpExcel\" + TmpFilename2)
        Catch ex As Exception

        End Try

    End Sub

End Class
