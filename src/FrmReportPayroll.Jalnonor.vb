Option Compare Text
Imports System.IO
Imports System.Text
Imports excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Sub jalnonor()

        Dim objExcel As New excel.Application
        Dim CheckData As Boolean
        Dim PeriodTXT, TMon, TmpMonth, TmpPer, TypValue, DimValue As String
        Dim Currency As Integer
        CheckData = False
        Wh = _Wh()
        If _Wh() = ("") Then
            If MessageBox.Show("ต้องการ Export ข้อมูลจำนวนพนักงานใช่หรือไม่", "ยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                MsgBox("กรุณาเลือกเงื่อนไขระดับพนักงาน")
                CheckData = False
                objExcel.Quit()
                Exit Sub
            Else
                CheckData = True
            End If
        End If

        PeriodTXT = Mid(_Wh(), 31, 2)
        If CheckData = True Then
            Dim iRow As Integer = 0
            Dim objWorkBook As excel.Workbook = objExcel.Workbooks.Add
            Dim objWorkSheet As excel.Worksheet = objWorkBook.Worksheets("sheet1")
            iRow = 1
            Col = 1
            Call MMonth(TmpMonth)

            Dim objRange As excel.Range = objWorkSheet.Range("A1", "E5")
            objRange.Cells(1, 1).value = "Plant"
            objRange.Cells(1, 2).value = "Cost Center"
            objRange.Cells(1, 3).value = "Cost Center Name"
            objRange.Cells(1, 4).value = "Line"
            objRange.Cells(1, 5).value = "Budget " & ccmYear.Value.Year
            objRange.Cells(1, 6).value = TmpMonth & "'" & ccmYear.Value.Year

            If Not String.Equals(MccMonth2.Text, "") Then
                TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'" & "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
            Else
                If chkmonth.Checked = True Then
                    TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'" & "  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
                Else
                    TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(Replace(ccmPeriod.Text, "'", "''")).PadLeft(2, "0") & "'" & "   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'" & "  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
                End If
            End If
            '----- คำนวณ Plant & Line----
            sqlStr = "select * from PRM_CostCenterCode where ID_Company = " & CompanyID
            Try
                ds.Tables("PRM_CostCenterCode").Clear()
            Catch ex As Exception
            End Try
            Dim da2 As New Mydata(adoConn)
            da2.GetDataset(ds, sqlStr, "PRM_CostCenterCode")
            PgBar(0) = ds.Tables("PRM_CostCenterCode").Rows.Count
            PgBar(1) = 0
            XtraProgressBar1.Visible = True : XtraProgressBar1.BarValue = 0
            Dim dRowC As DataRow
            For Each dRowC In ds.Tables("PRM_CostCenterCode").Rows
                iRow = iRow + 1
                sqlStr = " select  PNT_Person.Personcode , sum(amount*IncomeTypeNum) as amount , PRM_CostCenter.CostCenterNameT, PRM_CostCenter.CostCenterNameE , PNM_Cmb1.Cmb1NameT,     PNM_Cmb6.Cmb6NameT"
                sqlStr = sqlStr & " FROM PRM_CostCenterCode RIGHT OUTER JOIN "
                sqlStr = sqlStr & "  PRM_CostCenter ON PRM_CostCenterCode.Cmb2ID = PRM_CostCenter.CostCenterID RIGHT OUTER JOIN"
                sqlStr = sqlStr & "  PRT_DataPay INNER JOIN"
                sqlStr = sqlStr & " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN"
                sqlStr = sqlStr & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN"
                sqlStr = sqlStr & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN"
                sqlStr = sqlStr & "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN"
                sqlStr = sqlStr & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID ON PRM_CostCenter.CostCenterID = PRT_DataPay.CostCenterID"
                sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                sqlStr = sqlStr & " and incometype in('A','E','Z') and amount <> 0  and  PRM_DetailPaymentSeltalix.Status = 'True' "
                sqlStr += " and (PRM_CostCenterCode.CostCenterCode ='" & Replace(dRowC("CostCenterCode") & "", "'", "''") & "' and PRM_CostCenterCode.ID_Company=" & CompanyID & ")"
                sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID
                sqlStr = sqlStr & " group by PNT_Person.Personcode , PRM_CostCenter.CostCenterNameT, PRM_CostCenter.CostCenterNameE , PNM_Cmb1.Cmb1NameT,  PNM_Cmb6.Cmb6NameT "
                sqlStr = sqlStr & " order by PNT_Person.Personcode "

                Try
                    ds.Tables("CountPersonCost").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "CountPersonCost")
                If Not ds.Tables("CountPersonCost").Rows.Count = 0 Then
                    objRange.Cells(iRow, 1).value = "" & ds.Tables("CountPersonCost").Rows(0).Item("Cmb1NameT") : objRange.Cells(iRow, 2).value = "" & ds.Tables("CountPersonCost").Rows(0).Item("CostCenterNameT") : objRange.Cells(iRow, 3).value = "" & ds.Tables("CountPersonCost").Rows(0).Item("CostCenterNameE")
                    objRange.Cells(iRow, 4).value = "" & ds.Tables("CountPersonCost").Rows(0).Item("Cmb6NameT")
                    objRange.Cells(iRow, 5).value = ""
                    objRange.Cells(iRow, 6).value = "" & ds.Tables("CountPersonCost").Rows.Count
                End If
                Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100) : XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next

            XtraProgressBar1.Visible = False
            objExcel.Columns.AutoFit()
            objExcel.Visible = True

        Else

            Dim iRow As Integer
            Dim objWorkBook As excel.Workbook = objExcel.Workbooks.Add
            Dim objWorkSheet As excel.Worksheet = objWorkBook.Worksheets("sheet1")
            Row = 1
            Col = 1
            Dim objRange As excel.Range = objWorkSheet.Range("A1", "E5")
            objRange.Cells(1, 5).value = "1 = Value" : objRange.Cells(1, 7).value = "1 = Value" : objRange.Cells(1, 9).value = "1 = Value" : objRange.Cells(1, 11).value = "1 = Value" : objRange.Cells(1, 13).value = "1 = Value" : objRange.Cells(1, 15).value = "D = 1"

            objRange.Cells(2, 5).value = "0 = Value" : objRange.Cells(2, 7).value = "0 = Value" : objRange.Cells(2, 9).value = "0 = Value" : objRange.Cells(2, 11).value = "0 = Value" : objRange.Cells(2, 13).value = "0 = Value" : objRange.Cells(2, 15).value = "C = 2"
            objRange.Cells(3, 1).value = "Trasection" : objRange.Cells(3, 2).value = "Line Number" : objRange.Cells(3, 3).value = "Company Code" : objRange.Cells(3, 4).value = "Ledger Account" : objRange.Cells(3, 5).value = "Dimention" : objRange.Cells(3, 6).value = "XXX" : objRange.Cells(3, 7).value = "Dimention" : objRange.Cells(3, 8).value = "XXX" _
                : objRange.Cells(3, 9).value = "Dimention" : objRange.Cells(3, 10).value = "XXX" : objRange.Cells(3, 11).value = "Dimention" : objRange.Cells(3, 12).value = "XXX" : objRange.Cells(3, 13).value = "Dimention" : objRange.Cells(3, 14).value = "XXX" : objRange.Cells(3, 15).value = "D/C" : objRange.Cells(3, 16).value = "Amount" : objRange.Cells(3, 17).value = "Reference"
            objRange.Cells(4, 1).value = "trsc" : objRange.Cells(4, 2).value = "line" : objRange.Cells(4, 3).value = "tcom" : objRange.Cells(4, 4).value = "leac" : objRange.Cells(4, 5).value = "typ1" : objRange.Cells(4, 6).value = "dim1" : objRange.Cells(4, 7).value = "typ2" : objRange.Cells(4, 8).value = "dim2" _
                : objRange.Cells(4, 9).value = "typ3" : objRange.Cells(4, 10).value = "dim3" : objRange.Cells(4, 11).value = "typ4" : objRange.Cells(4, 12).value = "dim4" : objRange.Cells(4, 13).value = "typ5" : objRange.Cells(4, 14).value = "dim5" : objRange.Cells(4, 15).value = "dbcr" : objRange.Cells(4, 16).value = "amnt" : objRange.Cells(4, 17).value = "refr"
            objRange.Cells(4, 21).value = "Costcenter" : objRange.Cells(4, 22).value = "Person of Costcenter"
            If Not String.Equals(MccMonth2.Text, "") Then
                TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'" & "  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
            Else
                If chkmonth.Checked = True Then
                    TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'" & "  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
                Else
                    TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(Replace(ccmPeriod.Text, "'", "''")).PadLeft(2, "0") & "'" & "   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'" & "  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
                End If
            End If

            '------- คำนวณรหัสแผนก-------
            sqlStr = "select * from PRM_CostCenterCode where ID_Company = " & CompanyID
            Try
                ds.Tables("PRM_CostCenterCode").Clear()
            Catch ex As Exception
            End Try
            Dim da4 As New Mydata(adoConn)
            da4.GetDataset(ds, sqlStr, "PRM_CostCenterCode")

            sqlStr = "select * from PRM_DetailPaymentSeltalix  where ID_Company = " & CompanyID & ""
            Try
                ds.Tables("PRM_DetailPaymentSeltalix").Clear()
            Catch ex As Exception
            End Try
            Dim da5 As New Mydata(adoConn)
            da5.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalix")

            Dim dvPRM_DetailPaymentSeltalix As New DataView(ds.Tables("PRM_DetailPaymentSeltalix"))
            Dim iRow2 As Integer = 0
            Dim iRow1 As Integer = 0
            Dim iRow3 As Integer = 0
            Dim iRow4 As Integer = 0
            Dim UtacAuto, SusRemark As String
            Dim Personcode6, Personcodeline, DC, TxtLine As String
            Dim incomelst As Object
            Dim AmountOne As Double
            UtacAuto = "N"
            TMon = Trim(txtPayer.Text) & "\Baan.csv"
            Dim OBJStreamWriter As New System.IO.StreamWriter(TMon, False, System.Text.Encoding.Default)
            Try
            PgBar(0) = ds.Tables("PRM_CostCenterCode").Rows.Count
            PgBar(1) = 0
            XtraProgressBar1.Visible = True : XtraProgressBar1.BarValue = 0
            For Each dRowC As DataRow In ds.Tables("PRM_CostCenterCode").Rows
                sqlStr = " select  PNT_Person.Personcode , sum(amount*IncomeTypeNum) as amount "
                sqlStr = sqlStr & " FROM PRM_CostCenterCode RIGHT OUTER JOIN "
                sqlStr = sqlStr & "  PRM_CostCenter ON PRM_CostCenterCode.Cmb2ID = PRM_CostCenter.CostCenterID RIGHT OUTER JOIN"
                sqlStr = sqlStr & "  PRT_DataPay INNER JOIN"
                sqlStr = sqlStr & " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN"
                sqlStr = sqlStr & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN"
                sqlStr = sqlStr & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN"
                sqlStr = sqlStr & "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN"
                sqlStr = sqlStr & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN"
                sqlStr = sqlStr & "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID ON PRM_CostCenter.CostCenterID = PRT_DataPay.CostCenterID"
                sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                sqlStr = sqlStr & " and incometype in('A','E','Z') and amount <> 0  and  PRM_DetailPaymentSeltalix.Status = 'True' "
                sqlStr += " and (PRM_CostCenterCode.CostCenterCode ='" & Replace(dRowC("CostCenterCode") & "", "'", "''") & "' and PRM_CostCenterCode.ID_Company=" & CompanyID & ")"
                sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID
                sqlStr = sqlStr & " group by PNT_Person.Personcode "
                sqlStr = sqlStr & " order by PNT_Person.Personcode "

                Try
                    ds.Tables("CountPersonCost").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "CountPersonCost")
                If Not ds.Tables("CountPersonCost").Rows.Count = 0 Then
                    objRange.Cells(5 + iRow2, 21).value = "" & dRowC("CostCenterCode")
                    objRange.Cells(5 + iRow2, 22).value = "" & ds.Tables("CountPersonCost").Rows.Count
                End If

                For iRow = 1 To IncomeList.Count
                    incomelst = incomenot(iRow)

                    sqlStr = "  select PRM_CostCenterCode.CostCenterCode,PNM_Cmb1.Cmb1Code, sum(amount*IncomeTypeNum) as amount,  PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr & " FROM PRT_DataPay INNER JOIN "
                    sqlStr = sqlStr & " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  "
                    sqlStr = sqlStr & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                    sqlStr = sqlStr & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                    sqlStr = sqlStr & " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & incomelst & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                    sqlStr += " and (PRM_CostCenterCode.CostCenterCode ='" & Replace(dRowC("CostCenterCode") & "", "'", "''") & "' and PRM_CostCenterCode.ID_Company=" & CompanyID & ")"
                    sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID
                    sqlStr = sqlStr & " group by PRM_CostCenterCode.CostCenterCode,PNM_Cmb1.Cmb1Code , PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.Remark ,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr & " order by PRM_CostCenterCode.CostCenterCode"

                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "Export")
                    Call MMonth(TmpMonth)
                    If ccmYear.Text > 2500 Then Currency = ccmYear.Text - 543 Else Currency = ccmYear.Text

                    If ds.Tables("Export").Rows.Count = 0 Then Continue For
                    Dim Person121Done As Boolean = False
                    For Each dr In ds.Tables("Export").Rows
                        If dr("Cmb1Code") = "SGA" Then
                            SusRemark = Trim(dr("Remark") & "")
                        Else
                            SusRemark = Trim(dr("MatGroup") & "")
                        End If
                        If Mid(SusRemark, 1, 1) = "5" Or Mid(SusRemark, 1, 1) = "6" Then
                            iRow3 = iRow3 + 1 : iRow2 = iRow2 + 1 : dvPRM_DetailPaymentSeltalix.RowFilter = " incomeauto in (" & incomelst & ")"
                            objRange.Cells(4 + iRow2, 1).value = "FI1" : objRange.Cells(4 + iRow2, 2).value = iRow2 : objRange.Cells(4 + iRow2, 3).value = "710"
                            If dr("Cmb1Code") = "SGA" Then
                                objRange.Cells(4 + iRow2, 4).value = Trim(dr("Remark") & "")
                            Else
                                objRange.Cells(4 + iRow2, 4).value = Trim(dr("MatGroup") & "")
                            End If
                            objRange.Cells(4 + iRow2, 5).value = "1"
                            objRange.Cells(4 + iRow2, 6).value = dr("CostCenterCode")
                            TypValue = "1"
                            DimValue = Trim(dr("CostCenterCode") & "")
                            objRange.Cells(4 + iRow2, 7).value = "'0" : objRange.Cells(4 + iRow2, 8).value = "" : objRange.Cells(4 + iRow2, 9).value = "'0" : objRange.Cells(4 + iRow2, 10).value = "" : objRange.Cells(4 + iRow2, 11).value = "'0" : objRange.Cells(4 + iRow2, 12).value = "" : objRange.Cells(4 + iRow2, 13).value = "'0" : objRange.Cells(4 + iRow2, 14).value = ""
                            Personcode6 = "0"
                            Personcodeline = ""
                            objRange.Cells(4 + iRow2, 15).value = "1"
                            DC = "1"
                            If Val(dr("amount") & "") < 0 Then
                                objRange.Cells(4 + iRow2, 16).value = Val(dr("amount") * -1 & "")
                                AmountOne = Val(dr("amount") * -1 & "")
                            Else
                                objRange.Cells(4 + iRow2, 16).value = Val(dr("amount") & "") : AmountOne = Val(dr("amount") & "")
                            End If
                            Select Case PeriodTXT
                                Case "01" : TmpPer = "OTH_"
                                Case "02" : TmpPer = "OPR_"
                                Case "03" : TmpPer = "LDR_"
                                Case "04" : TmpPer = "EXE_"
                            End Select
                            objRange.Cells(4 + iRow2, 17).value = TmpPer & TmpMonth & "_" & Currency
                            TxtLine = "FI1," & iRow2 & ",710," & SusRemark & "," & TypValue & "," & DimValue & ",0,,0,,0,," & Personcode6 & "," & Personcodeline & "," & DC & "," & AmountOne & "," & TmpPer & TmpMonth & "_" & Currency
                            OBJStreamWriter.WriteLine(TxtLine)

                        ElseIf Mid(SusRemark, 1, 1) = "2" Then
                            iRow3 = iRow3 + 1 : iRow2 = iRow2 + 1 : dvPRM_DetailPaymentSeltalix.RowFilter = " incomeauto in (" & incomelst & ")"
                            objRange.Cells(4 + iRow2, 1).value = "FI1" : objRange.Cells(4 + iRow2, 2).value = iRow2 : objRange.Cells(4 + iRow2, 3).value = "710"
                            If dr("Cmb1Code") = "SGA" Then
                                objRange.Cells(4 + iRow2, 4).value = Trim(dr("Remark") & "")
                            Else
                                objRange.Cells(4 + iRow2, 4).value = Trim(dr("MatGroup") & "")
                            End If
                            If SusRemark = "216205" Then
                                objRange.Cells(4 + iRow2, 5).value = "1"
                                objRange.Cells(4 + iRow2, 6).value = dr("CostCenterCode")
                                TypValue = "1"
                                DimValue = Trim(dr("CostCenterCode") & "")
                            ElseIf SusRemark = "216206" Then
                                objRange.Cells(4 + iRow2, 5).value = "1"
                                objRange.Cells(4 + iRow2, 6).value = dr("CostCenterCode")
                                TypValue = "1"
                                DimValue = Trim(dr("CostCenterCode") & "")
                            Else
                                objRange.Cells(4 + iRow2, 5).value = "0"
                                objRange.Cells(4 + iRow2, 6).value = ""
                                TypValue = "0"
                                DimValue = ""
                            End If
                            objRange.Cells(4 + iRow2, 7).value = "'0" : objRange.Cells(4 + iRow2, 8).value = "" : objRange.Cells(4 + iRow2, 9).value = "'0" : objRange.Cells(4 + iRow2, 10).value = "" : objRange.Cells(4 + iRow2, 11).value = "'0" : objRange.Cells(4 + iRow2, 12).value = "" : objRange.Cells(4 + iRow2, 13).value = "'0" : objRange.Cells(4 + iRow2, 14).value = ""
                            Personcode6 = "0"
                            Personcodeline = ""
                            If SusRemark = "216205" Then
                                objRange.Cells(4 + iRow2, 15).value = "1"
                                DC = "1"
                            Else
                                objRange.Cells(4 + iRow2, 15).value = "2"
                                DC = "2"
                            End If
                            If Val(dr("amount") & "") < 0 Then
                                objRange.Cells(4 + iRow2, 16).value = Val(dr("amount") * -1 & "")
                                AmountOne = Val(dr("amount") * -1 & "")
                            Else
                                objRange.Cells(4 + iRow2, 16).value = Val(dr("amount") & "") : AmountOne = Val(dr("amount") & "")
                            End If
                            Select Case PeriodTXT
                                Case "01" : TmpPer = "OTH_"
                                Case "02" : TmpPer = "OPR_"
                                Case "03" : TmpPer = "LDR_"
                                Case "04" : TmpPer = "EXE_"
                            End Select
                            objRange.Cells(4 + iRow2, 17).value = TmpPer & TmpMonth & "_" & Currency
                            TxtLine = "FI1," & iRow2 & ",710," & SusRemark & "," & TypValue & "," & DimValue & ",0,,0,,0,," & Personcode6 & "," & Personcodeline & "," & DC & "," & AmountOne & "," & TmpPer & TmpMonth & "_" & Currency
                            OBJStreamWriter.WriteLine(TxtLine)
                        ElseIf Mid(SusRemark, 1, 3) = "121" AndAlso Not Person121Done Then
                            Person121Done = True
                            sqlStr = " select  PNT_Person.Personcode , sum(amount*IncomeTypeNum) as amount "
                            sqlStr = sqlStr & " FROM PRM_CostCenterCode RIGHT OUTER JOIN "
                            sqlStr = sqlStr & "  PRM_CostCenter ON PRM_CostCenterCode.Cmb2ID = PRM_CostCenter.CostCenterID RIGHT OUTER JOIN"
                            sqlStr = sqlStr & "  PRT_DataPay INNER JOIN"
                            sqlStr = sqlStr & " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN"
                            sqlStr = sqlStr & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN"
                            sqlStr = sqlStr & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN"
                            sqlStr = sqlStr & "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN"
                            sqlStr = sqlStr & "  PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto LEFT OUTER JOIN"
                            sqlStr = sqlStr & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN"
                            sqlStr = sqlStr & "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN"
                            sqlStr = sqlStr & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN"
                            sqlStr = sqlStr & "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN"
                            sqlStr = sqlStr & "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN"
                            sqlStr = sqlStr & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN"
                            sqlStr = sqlStr & "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID ON PRM_CostCenter.CostCenterID = PRT_DataPay.CostCenterID"
                            sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                            sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & incomelst & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                            sqlStr += " and (PRM_CostCenterCode.CostCenterCode ='" & Replace(dRowC("CostCenterCode") & "", "'", "''") & "' and PRM_CostCenterCode.ID_Company=" & CompanyID & ")"
                            sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID
                            sqlStr = sqlStr & " group by PNT_Person.Personcode "
                            sqlStr = sqlStr & " order by PNT_Person.Personcode "
                            Try
                                ds.Tables("getcode").Clear()
                            Catch ex As Exception
                            End Try
                            da.GetDataset(ds, sqlStr, "getcode")

                            For Each dr1 In ds.Tables("getcode").Rows
                                iRow3 = iRow3 + 1 : iRow2 = iRow2 + 1 : dvPRM_DetailPaymentSeltalix.RowFilter = " incomeauto in (" & incomelst & ")"
                                objRange.Cells(4 + iRow2, 1).value = "FI1" : objRange.Cells(4 + iRow2, 2).value = iRow2 : objRange.Cells(4 + iRow2, 3).value = "710"
                                If dr("Cmb1Code") = "SGA" Then
                                    objRange.Cells(4 + iRow2, 4).value = Trim(dr("Remark") & "")
                                Else
                                    objRange.Cells(4 + iRow2, 4).value = Trim(dr("MatGroup") & "")
                                End If
                                objRange.Cells(4 + iRow2, 5).value = "0"
                                objRange.Cells(4 + iRow2, 6).value = ""
                                TypValue = "0"
                                DimValue = ""
                                objRange.Cells(4 + iRow2, 7).value = "'0" : objRange.Cells(4 + iRow2, 8).value = "" : objRange.Cells(4 + iRow2, 9).value = "'0" : objRange.Cells(4 + iRow2, 10).value = "" : objRange.Cells(4 + iRow2, 11).value = "'0" : objRange.Cells(4 + iRow2, 12).value = "" : objRange.Cells(4 + iRow2, 13).value = "1"
                                objRange.Cells(4 + iRow2, 14).value = "'70" & dr1("Personcode")
                                Personcode6 = "1"
                                Personcodeline = "'70" & dr1("Personcode")
                                objRange.Cells(4 + iRow2, 15).value = "2"
                                DC = "2"
                                If Val(dr1("amount") & "") < 0 Then
                                    objRange.Cells(4 + iRow2, 16).value = Val(dr1("amount") * -1 & "")
                                    AmountOne = Val(dr1("amount") * -1 & "")
                                Else
                                    objRange.Cells(4 + iRow2, 16).value = Val(dr1("amount") & "") : AmountOne = Val(dr1("amount") & "")
                                End If
                                Select Case PeriodTXT
                                    Case "01" : TmpPer = "OTH_"
                                    Case "02" : TmpPer = "OPR_"
                                    Case "03" : TmpPer = "LDR_"
                                    Case "04" : TmpPer = "EXE_"
                                End Select
                                objRange.Cells(4 + iRow2, 17).value = TmpPer & TmpMonth & "_" & Currency
                                TxtLine = "FI1," & iRow2 & ",710," & SusRemark & "," & TypValue & "," & DimValue & ",0,,0,,0,," & Personcode6 & "," & Personcodeline & "," & DC & "," & AmountOne & "," & TmpPer & TmpMonth & "_" & Currency
                                OBJStreamWriter.WriteLine(TxtLine)
                            Next
                        End If
                    Next
                Next iRow

                incomelst = "'E7'"
                For i = 1 To 5
                    sqlStr = "  select PRM_CostCenterCode.CostCenterCode,PNM_Cmb1.Cmb1Code, sum(amount*IncomeTypeNum) as amount,  PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr & " FROM PRT_DataPay INNER JOIN "
                    sqlStr = sqlStr & " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  "
                    sqlStr = sqlStr & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                    sqlStr = sqlStr & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                    sqlStr = sqlStr & " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & incomelst & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                    sqlStr += " and (PRM_CostCenterCode.CostCenterCode ='" & Replace(dRowC("CostCenterCode") & "", "'", "''") & "' and PRM_CostCenterCode.ID_Company=" & CompanyID & ")"
                    sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID
                    sqlStr = sqlStr & " group by PRM_CostCenterCode.CostCenterCode,PNM_Cmb1.Cmb1Code , PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.Remark ,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr & " order by PRM_CostCenterCode.CostCenterCode"

                    Try
                        ds.Tables("ExportN").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "ExportN")
                    Call MMonth(TmpMonth)
                    If ccmYear.Text > 2500 Then Currency = ccmYear.Text - 543 Else Currency = ccmYear.Text

                    If Not ds.Tables("ExportN").Rows.Count = 0 Then
                        For Each drN In ds.Tables("ExportN").Rows
                            iRow3 = iRow3 + 1 : iRow2 = iRow2 + 1 : dvPRM_DetailPaymentSeltalix.RowFilter = " incomeauto in (" & incomelst & ")"
                            objRange.Cells(4 + iRow2, 1).value = "FI1" : objRange.Cells(4 + iRow2, 2).value = iRow2 : objRange.Cells(4 + iRow2, 3).value = "710"
                            If drN("Cmb1Code") = "SGA" Then
                                objRange.Cells(4 + iRow2, 4).value = Trim(drN("Remark") & "")
                                SusRemark = Trim(drN("Remark") & "")
                            Else
                                objRange.Cells(4 + iRow2, 4).value = Trim(drN("MatGroup") & "")
                                SusRemark = Trim(drN("MatGroup") & "")
                            End If
                            If Mid(SusRemark, 1, 1) = "5" Or Mid(SusRemark, 1, 1) = "6" Then
                                objRange.Cells(4 + iRow2, 5).value = "1"
                                objRange.Cells(4 + iRow2, 6).value = drN("CostCenterCode")
                                TypValue = "1"
                                DimValue = Trim(drN("CostCenterCode") & "")
                            Else
                                objRange.Cells(4 + iRow2, 5).value = "0"
                                objRange.Cells(4 + iRow2, 6).value = ""
                                TypValue = "0"
                                DimValue = ""
                            End If
                            objRange.Cells(4 + iRow2, 7).value = "'0" : objRange.Cells(4 + iRow2, 8).value = "" : objRange.Cells(4 + iRow2, 9).value = "'0" : objRange.Cells(4 + iRow2, 10).value = "" : objRange.Cells(4 + iRow2, 11).value = "'0" : objRange.Cells(4 + iRow2, 12).value = "" : objRange.Cells(4 + iRow2, 13).value = "'0" : objRange.Cells(4 + iRow2, 14).value = ""
                            Personcode6 = "0"
                            Personcodeline = ""
                            If Mid(SusRemark, 1, 1) = "5" Or Mid(SusRemark, 1, 1) = "6" Then
                                objRange.Cells(4 + iRow2, 15).value = "1"
                                DC = "1"
                            Else
                                objRange.Cells(4 + iRow2, 15).value = "2"
                                DC = "2"
                            End If
                            If Val(drN("amount") & "") < 0 Then
                                objRange.Cells(4 + iRow2, 16).value = Val(drN("amount") * -1 & "")
                                AmountOne = Val(drN("amount") * -1 & "")
                            Else
                                objRange.Cells(4 + iRow2, 16).value = Val(drN("amount") & "") : AmountOne = Val(drN("amount") & "")
                            End If
                            Select Case PeriodTXT
                                Case "01" : TmpPer = "OTH_"
                                Case "02" : TmpPer = "OPR_"
                                Case "03" : TmpPer = "LDR_"
                                Case "04" : TmpPer = "EXE_"
                            End Select
                            objRange.Cells(4 + iRow2, 17).value = TmpPer & TmpMonth & "_" & Currency
                            TxtLine = "FI1," & iRow2 & ",710," & SusRemark & "," & TypValue & "," & DimValue & ",0,,0,,0,," & Personcode6 & "," & Personcodeline & "," & DC & "," & AmountOne & "," & TmpPer & TmpMonth & "_" & Currency
                            OBJStreamWriter.WriteLine(TxtLine)

                            If incomelst = "'A21'" Then
                                iRow3 = iRow3 + 1 : iRow2 = iRow2 + 1 : dvPRM_DetailPaymentSeltalix.RowFilter = " incomeauto in (" & incomelst & ")"
                                objRange.Cells(4 + iRow2, 1).value = "FI1" : objRange.Cells(4 + iRow2, 2).value = iRow2 : objRange.Cells(4 + iRow2, 3).value = "710"
                                objRange.Cells(4 + iRow2, 4).value = "216201"
                                SusRemark = "216201"
                                objRange.Cells(4 + iRow2, 5).value = "0"
                                objRange.Cells(4 + iRow2, 6).value = ""
                                TypValue = "0"
                                DimValue = ""
                                objRange.Cells(4 + iRow2, 7).value = "'0" : objRange.Cells(4 + iRow2, 8).value = "" : objRange.Cells(4 + iRow2, 9).value = "'0" : objRange.Cells(4 + iRow2, 10).value = "" : objRange.Cells(4 + iRow2, 11).value = "'0" : objRange.Cells(4 + iRow2, 12).value = "" : objRange.Cells(4 + iRow2, 13).value = "'0" : objRange.Cells(4 + iRow2, 14).value = ""
                                Personcode6 = "0"
                                Personcodeline = ""
                                objRange.Cells(4 + iRow2, 15).value = "2"
                                DC = "2"
                                If Val(drN("amount") & "") < 0 Then
                                    objRange.Cells(4 + iRow2, 16).value = Val(drN("amount") * -1 & "")
                                    AmountOne = Val(drN("amount") * -1 & "")
                                Else
                                    objRange.Cells(4 + iRow2, 16).value = Val(drN("amount") & "") : AmountOne = Val(drN("amount") & "")
                                End If
                                Select Case PeriodTXT
                                    Case "01" : TmpPer = "OTH_"
                                    Case "02" : TmpPer = "OPR_"
                                    Case "03" : TmpPer = "LDR_"
                                    Case "04" : TmpPer = "EXE_"
                                End Select
                                objRange.Cells(4 + iRow2, 17).value = TmpPer & TmpMonth & "_" & Currency
                                TxtLine = "FI1," & iRow2 & ",710," & SusRemark & "," & TypValue & "," & DimValue & ",0,,0,,0,," & Personcode6 & "," & Personcodeline & "," & DC & "," & AmountOne & "," & TmpPer & TmpMonth & "_" & Currency
                                OBJStreamWriter.WriteLine(TxtLine)
                            ElseIf incomelst = "'A22'" Then
                                iRow3 = iRow3 + 1 : iRow2 = iRow2 + 1 : dvPRM_DetailPaymentSeltalix.RowFilter = " incomeauto in (" & incomelst & ")"
                                objRange.Cells(4 + iRow2, 1).value = "FI1" : objRange.Cells(4 + iRow2, 2).value = iRow2 : objRange.Cells(4 + iRow2, 3).value = "710"
                                objRange.Cells(4 + iRow2, 4).value = "216203"
                                SusRemark = "216203"
                                objRange.Cells(4 + iRow2, 5).value = "0"
                                objRange.Cells(4 + iRow2, 6).value = ""
                                TypValue = "0"
                                DimValue = ""
                                objRange.Cells(4 + iRow2, 7).value = "'0" : objRange.Cells(4 + iRow2, 8).value = "" : objRange.Cells(4 + iRow2, 9).value = "'0" : objRange.Cells(4 + iRow2, 10).value = "" : objRange.Cells(4 + iRow2, 11).value = "'0" : objRange.Cells(4 + iRow2, 12).value = "" : objRange.Cells(4 + iRow2, 13).value = "'0" : objRange.Cells(4 + iRow2, 14).value = ""
                                Personcode6 = "0"
                                Personcodeline = ""
                                objRange.Cells(4 + iRow2, 15).value = "2"
                                DC = "2"
                                If Val(drN("amount") & "") < 0 Then
                                    objRange.Cells(4 + iRow2, 16).value = Val(drN("amount") * -1 & "")
                                    AmountOne = Val(drN("amount") * -1 & "")
                                Else
                                    objRange.Cells(4 + iRow2, 16).value = Val(drN("amount") & "") : AmountOne = Val(drN("amount") & "")
                                End If
                                Select Case PeriodTXT
                                    Case "01" : TmpPer = "OTH_"
                                    Case "02" : TmpPer = "OPR_"
                                    Case "03" : TmpPer = "LDR_"
                                    Case "04" : TmpPer = "EXE_"
                                End Select
                                objRange.Cells(4 + iRow2, 17).value = TmpPer & TmpMonth & "_" & Currency
                                TxtLine = "FI1," & iRow2 & ",710," & SusRemark & "," & TypValue & "," & DimValue & ",0,,0,,0,," & Personcode6 & "," & Personcodeline & "," & DC & "," & AmountOne & "," & TmpPer & TmpMonth & "_" & Currency
                                OBJStreamWriter.WriteLine(TxtLine)
                            End If
                        Next
                    End If
                    Select Case incomelst
                        Case "'E7'" : incomelst = "'E8'"
                        Case "'E8'" : incomelst = "'A21'"
                        Case "'A21'" : incomelst = "'A22'"
                        Case "'A22'" : incomelst = "'A20'"
                    End Select
                Next

                incomelst = "'63'"
                For i = 1 To 2
                    sqlStr = "  select PRM_CostCenterCode.CostCenterCode,PNM_Cmb1.Cmb1Code, sum(amount*IncomeTypeNum) as amount,  PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr & " FROM PRT_DataPay INNER JOIN "
                    sqlStr = sqlStr & " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  "
                    sqlStr = sqlStr & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN "
                    sqlStr = sqlStr & " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  "
                    sqlStr = sqlStr & " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PRM_CostCenterCode ON PRT_DataPay.CostCenterID = PRM_CostCenterCode.Cmb2ID LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN "
                    sqlStr = sqlStr & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   "
                    sqlStr = sqlStr & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  "
                    sqlStr = sqlStr & " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                    sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & incomelst & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                    sqlStr += " and (PRM_CostCenterCode.CostCenterCode ='" & Replace(dRowC("CostCenterCode") & "", "'", "''") & "' and PRM_CostCenterCode.ID_Company=" & CompanyID & ")"
                    sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID
                    sqlStr = sqlStr & " group by PRM_CostCenterCode.CostCenterCode,PNM_Cmb1.Cmb1Code , PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.Remark ,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr & " order by PRM_CostCenterCode.CostCenterCode"

                    Try
                        ds.Tables("ExportIn").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "ExportIn")
                    Call MMonth(TmpMonth)
                    If ccmYear.Text > 2500 Then Currency = ccmYear.Text - 543 Else Currency = ccmYear.Text

                    If Not ds.Tables("ExportIn").Rows.Count = 0 Then
                        For Each drI In ds.Tables("ExportIn").Rows
                            iRow3 = iRow3 + 1 : iRow2 = iRow2 + 1 : dvPRM_DetailPaymentSeltalix.RowFilter = " incomeauto in (" & incomelst & ")"
                            objRange.Cells(4 + iRow2, 1).value = "FI1" : objRange.Cells(4 + iRow2, 2).value = iRow2 : objRange.Cells(4 + iRow2, 3).value = "710"
                            If drI("Cmb1Code") = "SGA" Then
                                objRange.Cells(4 + iRow2, 4).value = Trim(drI("Remark") & "")
                                SusRemark = Trim(drI("Remark") & "")
                            Else
                                objRange.Cells(4 + iRow2, 4).value = Trim(drI("MatGroup") & "")
                                SusRemark = Trim(drI("MatGroup") & "")
                            End If
                            If Mid(SusRemark, 1, 1) = "5" Or Mid(SusRemark, 1, 1) = "6" Then
                                objRange.Cells(4 + iRow2, 5).value = "1"
                                objRange.Cells(4 + iRow2, 6).value = drI("CostCenterCode")
                                TypValue = "1"
                                DimValue = Trim(drI("CostCenterCode") & "")
                            Else
                                objRange.Cells(4 + iRow2, 5).value = "0"
                                objRange.Cells(4 + iRow2, 6).value = ""
                                TypValue = "0"
                                DimValue = ""
                            End If
                            objRange.Cells(4 + iRow2, 7).value = "'0" : objRange.Cells(4 + iRow2, 8).value = "" : objRange.Cells(4 + iRow2, 9).value = "'0" : objRange.Cells(4 + iRow2, 10).value = "" : objRange.Cells(4 + iRow2, 11).value = "'0" : objRange.Cells(4 + iRow2, 12).value = "" : objRange.Cells(4 + iRow2, 13).value = "'0" : objRange.Cells(4 + iRow2, 14).value = ""
                            Personcode6 = "0"
                            Personcodeline = ""
                            If Mid(SusRemark, 1, 1) = "5" Or Mid(SusRemark, 1, 1) = "6" Then
                                objRange.Cells(4 + iRow2, 15).value = "1"
                                DC = "1"
                            Else
                                objRange.Cells(4 + iRow2, 15).value = "2"
                                DC = "2"
                            End If
                            If Val(drI("amount") & "") < 0 Then
                                objRange.Cells(4 + iRow2, 16).value = Val(drI("amount") * -1 & "")
                                AmountOne = Val(drI("amount") * -1 & "")
                            Else
                                objRange.Cells(4 + iRow2, 16).value = Val(drI("amount") & "") : AmountOne = Val(drI("amount") & "")
                            End If
                            Select Case PeriodTXT
                                Case "01" : TmpPer = "OTH_"
                                Case "02" : TmpPer = "OPR_"
                                Case "03" : TmpPer = "LDR_"
                                Case "04" : TmpPer = "EXE_"
                            End Select
                            objRange.Cells(4 + iRow2, 17).value = TmpPer & TmpMonth & "_" & Currency
                            TxtLine = "FI1," & iRow2 & ",710," & SusRemark & "," & TypValue & "," & DimValue & ",0,,0,,0,," & Personcode6 & "," & Personcodeline & "," & DC & "," & AmountOne & "," & TmpPer & TmpMonth & "_" & Currency
                            OBJStreamWriter.WriteLine(TxtLine)
                        Next
                    End If
                    Select Case incomelst
                        Case "'63'" : incomelst = "'109'"
                    End Select
                Next

                Application.DoEvents()
                PgBar(1) = PgBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100) : XtraProgressBar1.TextBegin = ""
                    XtraProgressBar1.BarPerformStep(False)
                End If
            Next
            Finally
            OBJStreamWriter.Close()
            End Try
            XtraProgressBar1.Visible = False
            objExcel.Columns.AutoFit()
            objExcel.Visible = True

        End If
    End Sub
End Class
