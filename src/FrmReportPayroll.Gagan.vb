Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

   Public Sub gagan()
        Dim objExcel As New Excel.Application
        Dim path As String = Trim(txtPosition.Text)
        Dim writer As New System.IO.StreamWriter(path, False, System.Text.Encoding.Default)
        Try
        Dim objBook As Excel.Workbook = objExcel.Workbooks.Add
        Dim objSheets As Excel.Worksheet = objBook.Worksheets("sheet1")
        Row = 1
        Col = 1
        Dim objRange As Excel.Range = objSheets.Range("A1", "E5")
        objRange.Cells(1, 1).value = "Department HR"
        objRange.Cells(1, 2).value = "JNT (5 CHAR)"
        objRange.Cells(1, 3).value = "JNS (5 CHAR)"
        objRange.Cells(1, 4).value = "AccCode (15 CHAR)"
        objRange.Cells(1, 5).value = "TransDate (8 Char.) DDMMYYYY"
        objRange.Cells(1, 6).value = "Period (7 Char.) MMMYYYY"
        objRange.Cells(1, 7).value = "TransRef (30 Char.)"
        objRange.Cells(1, 8).value = "TransDesc (50 Char.)"
        objRange.Cells(1, 9).value = "DueDate (8 Char.) DDMMYYYY"
        objRange.Cells(1, 10).value = "Curr (5 Char.)"
        objRange.Cells(1, 11).value = "TransAmt "
        objRange.Cells(1, 12).value = "BaseRate "
        objRange.Cells(1, 13).value = "BaseAmt "
        objRange.Cells(1, 14).value = "ReptRate "
        objRange.Cells(1, 15).value = "ReptAmt"
        objRange.Cells(1, 16).value = "DC (1 Char.)"
        objRange.Cells(1, 17).value = "DEPARTMENT (15 Char.)"
        objRange.Cells(1, 18).value = "T2 (15 Char.)"
        objRange.Cells(1, 19).value = "T3 (15 Char.)"
        objRange.Cells(1, 20).value = "T4 (15 Char.)"
        objRange.Cells(1, 21).value = "T5 (15 Char.)"
        objRange.Cells(1, 22).value = "T6 (15 Char.)"
        objRange.Cells(1, 23).value = "T7 (15 Char.)"
        objRange.Cells(1, 24).value = "T8 (15 Char.)"
        objRange.Cells(1, 25).value = "T9 (15 Char.)"
        objRange.Cells(1, 26).value = "T10 (15 Char.)"
        Dim write As String = "JNT|JNS|AccCode|TransDate|Period|TransRef|TransDesc|DueDate|Curr|TransAmt|BaseRate|BaseAmt|ReptRate|ReptAmt|DC|T1|T2|T3|T4|T5|T6|T7|T8|T9|T10"
        writer.WriteLine(write)
        '--------- กำหนดเงือนไข Where ปีและเดือน ในการประมวลผล--------------------------
        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & Me.ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & Me.ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        ElseIf chkmonth.Checked = True Then
            TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
        Else
            TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Me.ccmYear.Value.Year & "'  "
        End If
        '-------------------------------Condition Company  --------start---------
        Wh = _Wh()
        '---------------- COA -----------------
        sqlStr = "select * from PRM_CostCenterCode where ID_Company = " & CompanyID
        Try
            ds.Tables("PRM_CostCenterCode").Clear()
        Catch ex As Exception
        End Try
        Dim dac As New Mydata(adoConn)
        dac.GetDataset(ds, sqlStr, "PRM_CostCenterCode")
        sqlStr = "select * from PRM_DetailPaymentSeltalix  where ID_Company = " & CompanyID & ""
        Try
            ds.Tables("PRM_DetailPaymentSeltalix").Clear()
        Catch ex As Exception
        End Try
        Dim dat As New Mydata(adoConn)
        dat.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalix")
        Dim dv As New DataView(ds.Tables("PRM_DetailPaymentSeltalix"))
        Dim rowNo As Integer = 0 : Dim tmpyear As Integer
        If Me.ccmYear.Text > 2500 Then tmpyear = Me.ccmYear.Text - 543 Else tmpyear = Me.ccmYear.Text
        Dim payyear As String
        If Me.calenPayDate.Value.Year > 2500 Then payyear = Me.calenPayDate.Value.Year - 543 Else payyear = Me.calenPayDate.Value.Year
        Dim tran1 As String = "PAY"
        Dim tran2 As String = "HR"
        Dim tran8 As String = "Salary"
        Dim pd As String = Trim(Me.calenPayDate.Value.Day).PadLeft(2, "0")
        Dim pm As String = Trim(Me.calenPayDate.Value.Month).PadLeft(2, "0")
        Dim GetD As String = pd & pm & payyear
        Dim p As String = Trim(mccMonth.Value).PadLeft(2, "0")
        Dim TranRef As String = "0" & p & tmpyear
        Dim dateM As String
        Dim staname As String = "THB"
        chkMM(p, dateM)
        PgBar(0) = ds.Tables("PRM_CostCenterCode").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        Dim AddCr, AddDr, TotIncome, DupBase, CalTax, AddTotalDues, TotBudDr, TotbankCh, Max6000 As Double
        Dim Inseq As Integer
        AddTotalDues = 0
        TotBudDr = 0
        Dim dtm1, dtm2, dtm3, testDetail, BonusCr As String
        Dim Bonusv As Double
        testDetail = ""
        For Each rs0 As DataRow In ds.Tables("PRM_CostCenterCode").Rows
            Dim hasExport As Boolean = False
            AddDr = 0 : AddCr = 0 : CalTax = 0 : Inseq = 0 : TotbankCh = 0 : TotIncome = 0
            Bonusv = 0
            For I As Integer = 1 To IncomeList.Count
                DupBase = 0
                Dim strw As Object = incomenot(I)
                If strw = "" Then strw = "'A22'"
                sqlStr = "  select PRM_CostCenterCode.CostCenterCode, sum(amount) as amount, incometype, PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.Remark,PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status "
                sqlStr &= " FROM PRT_DataPay "
                sqlStr &= " INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  "
                sqlStr &= " INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                sqlStr &= " INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                sqlStr &= " INNER JOIN      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company   "
                sqlStr &= " LEFT OUTER JOIN PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID "
                sqlStr &= " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto  "
                sqlStr &= " LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                sqlStr &= " LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID  "
                sqlStr &= " LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                sqlStr &= " LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID   "
                sqlStr &= " LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  "
                sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  "
                sqlStr &= " LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
                sqlStr = sqlStr & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & strw & ") and  PRM_DetailPaymentSeltalix.Status = 'True' "
                sqlStr += " and (PRM_CostCenterCode.CostCenterCode ='" & rs0("CostCenterCode") & "' and PRM_CostCenterCode.ID_Company=" & CompanyID & ")"
                sqlStr = sqlStr & " and PRM_DetailPaymentSeltalix.ID_Company=" & CompanyID
                sqlStr += " group by PRM_CostCenterCode.CostCenterCode,incometype, PRM_DetailPaymentSeltalix.MatGroup , PRM_DetailPaymentSeltalix.Remark , PRM_DetailPaymentSeltalix.CodeFunds,   PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status "
                sqlStr += " order by PRM_CostCenterCode.CostCenterCode"

                Try
                    ds.Tables("Export").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "Export")
                Dim testcap As Object = captionListE(I) & "" & " - " & captionListT(I) & ""
                If ds.Tables("Export").Rows.Count = 0 Then GoTo Line1
                hasExport = True
                rowNo += 1
                dv.RowFilter = " incomeauto in (" & strw & ")"
                Dim TypeS As Object = ds.Tables("Export").Rows(0)("MatGroup")
                If TypeS = "7000120" Then ' ในชื่อของ Incom salary
                    DupBase = ds.Tables("Export").Rows(0)("amount")
                    dtm1 = "D"
                    AddDr += DupBase
                ElseIf TypeS = "2100030" Then
                    DupBase = ds.Tables("Export").Rows(0)("amount") * 2
                    dtm1 = "C"
                    AddCr += DupBase
                ElseIf TypeS = "7000185" Then
                    DupBase = ds.Tables("Export").Rows(0)("amount")
                    dtm1 = "D"
                    Bonusv = DupBase
                    AddDr += DupBase
                ElseIf TypeS = "2300046" Then
                    If captionListT(I) = "7000185-D" Then
                        DupBase = ds.Tables("Export").Rows(0)("amount")
                        dtm1 = "D"
                    Else
                        DupBase = ds.Tables("Export").Rows(0)("amount")
                        dtm1 = "C"
                        AddCr = AddCr + DupBase + Bonusv
                    End If
                ElseIf TypeS = "7000125" Then ' กำหนดตัวแปร เผื่อบวกลบ สร้าง key detail ใน หัก ขาด ลา มา สาย
                    DupBase = ds.Tables("Export").Rows(0)("amount")
                    dtm1 = "D"
                    CalTax = DupBase
                    AddDr += DupBase
                ElseIf TypeS = "2100025" Then  ' แถบภาษี เงินได้หัก ณ ที่จ่าย
                    DupBase = CalTax
                    dtm1 = "C"
                    AddDr += DupBase
                ElseIf TypeS = "2010007" OrElse TypeS = "2010006" Then   ' UNION DUES & OT COUNCIL DUES
                    DupBase = ds.Tables("Export").Rows(0)("amount")
                    dtm1 = "C"
                    AddTotalDues += DupBase
                    testDetail = ds.Tables("Export").Rows(0)("MatGroup")
                    BonusCr = ds.Tables("Export").Rows(0)("Remark")
                ElseIf TypeS = "7000105" Then
                    If ds.Tables("Export").Rows(0)("incometype") & "" = "A" Then ' ไม่มี รวมแถบหักปกติ
                        DupBase = ds.Tables("Export").Rows(0)("amount") + TotIncome
                        dtm1 = "D"
                        AddDr += DupBase
                    Else
                        DupBase = ds.Tables("Export").Rows(0)("amount") + TotIncome
                        dtm1 = "C"
                        AddCr += DupBase
                    End If
                Else ' INCOME OTHER
                    DupBase = ds.Tables("Export").Rows(0)("amount")
                    If ds.Tables("Export").Rows(0)("incometype") & "" = "A" Then ' ไม่มี รวมแถบหักปกติ
                        dtm1 = "D"
                        AddDr += DupBase
                    Else
                        dtm1 = "C"
                        AddCr += DupBase
                    End If
                End If
                If ds.Tables("Export").Rows(0)("MatGroup") = "2010007" Or ds.Tables("Export").Rows(0)("MatGroup") = "2010006" Then
                    dtm2 = Trim(txtDateApprove.Text)
                    dtm3 = "OF"  ' สหภาพ สก 10 สค
                    rowNo = rowNo - 1
                    GoTo Line1
                ElseIf Mid(ds.Tables("Export").Rows(0)("MatGroup"), 1, 1) = "2" And captionListT(I) <> "7000185-D" Then ' อบท.
                    dtm2 = Trim(txtDateApprove.Text)
                    dtm3 = "OF"
                ElseIf ds.Tables("Export").Rows(0)("MatGroup") = "7000170" Then ' ประกันสังคม
                    dtm2 = "UHRD"
                    dtm3 = "OF"
                Else
                    dtm2 = rs0("Description")
                    dtm3 = rs0("AccountCode")
                End If
                objRange.Cells(1 + rowNo, 1).value = rs0("CostCenterCode") & ""  ' DEPT code
                objRange.Cells(1 + rowNo, 2).value = tran1
                objRange.Cells(1 + rowNo, 3).value = tran2
                objRange.Cells(1 + rowNo, 4).value = ds.Tables("Export").Rows(0)("MatGroup") & ""  ' Accole
                objRange.Cells(1 + rowNo, 5).value = "'" & GetD     ' Trans Date
                objRange.Cells(1 + rowNo, 6).value = "'" & TranRef  ' Trans Ref
                objRange.Cells(1 + rowNo, 7).value = tran8  ' Trans Desc
                objRange.Cells(1 + rowNo, 8).value = ds.Tables("Export").Rows(0)("Remark") & " " & dateM & Mid(payyear, 3, 2) & ""
                objRange.Cells(1 + rowNo, 9).value = "" ' Due Date
                objRange.Cells(1 + rowNo, 10).value = staname   ' currency
                If dtm1 = "C" Then
                    objRange.Cells(1 + rowNo, 11).value = "-" & DupBase & "" ' TransAmt
                Else
                    objRange.Cells(1 + rowNo, 11).value = DupBase & "" ' TransAmt
                End If
                objRange.Cells(1 + rowNo, 12).value = ""  ' BaseRate
                If dtm1 = "C" Then
                    objRange.Cells(1 + rowNo, 13).value = "-" & DupBase & ""  ' BaseAmt
                Else
                    objRange.Cells(1 + rowNo, 13).value = DupBase & ""  ' BaseAmt
                End If
                objRange.Cells(1 + rowNo, 14).value = "" ' ReptRate
                objRange.Cells(1 + rowNo, 15).value = ""   ' ReptAmt 
                objRange.Cells(1 + rowNo, 16).value = dtm1  ' D,C
                objRange.Cells(1 + rowNo, 17).value = dtm2 & ""   'TransDESC
                objRange.Cells(1 + rowNo, 18).value = ""  ' ID
                objRange.Cells(1 + rowNo, 19).value = dtm3 & ""  ' TYEP NaMe
                objRange.Cells(1 + rowNo, 20).value = ""
                objRange.Cells(1 + rowNo, 21).value = ""
                objRange.Cells(1 + rowNo, 22).value = ""
                objRange.Cells(1 + rowNo, 23).value = ""
                objRange.Cells(1 + rowNo, 24).value = ""
                objRange.Cells(1 + rowNo, 25).value = ""
                If captionListT(I) = "7000185-D" Then
                    write = tran1 & "|" & tran2 & "|7000185|" & GetD & "|" & TranRef & "|" & tran8 & "|" & ds.Tables("Export").Rows(0)("Remark") & " " & dateM & Mid(payyear, 3, 2) & "||" & staname & "|" & DupBase & "||" & DupBase & "|||" & dtm1 & "|" & dtm2 & "||" & dtm3 & "|||||||"
                    writer.WriteLine(write)
                Else
                    write = tran1 & "|" & tran2 & "|" & ds.Tables("Export").Rows(0)("MatGroup") & "|" & GetD & "|" & TranRef & "|" & tran8 & "|" & ds.Tables("Export").Rows(0)("Remark") & " " & dateM & Mid(payyear, 3, 2) & "||" & staname & "|" & DupBase & "||" & DupBase & "|||" & dtm1 & "|" & dtm2 & "||" & dtm3 & "|||||||"
                    writer.WriteLine(write)
                End If
Line1:
            Next
            If Not hasExport Then GoTo ChkB
            rowNo = rowNo + 1
            sql = " SELECT     PRM_CostCenterCode.CostCenterCode, sum(PNT_Person.Salary) as BaseSalary ,count(PNT_Person.PersonID) as Personcount  "
            sql = sql & " From PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN         COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto AND     COM_Company.ID_Company = PR_ConfigIncome.ID_Company LEFT OUTER JOIN    PRM_CostCenterCode ON PNT_Person.Cmb2ID = PRM_CostCenterCode.Cmb2ID LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN          PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            sql = sql & " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
            sql += "  and amount <> 0   and PRT_Payment.IncomeAuto = 'A0'"
            sql += " and (PRM_CostCenterCode.CostCenterCode ='" & rs0("CostCenterCode") & "' and PRM_CostCenterCode.ID_Company=" & CompanyID & ")"
            sql += " GROUP BY PRM_CostCenterCode.CostCenterCode "
            Try
                ds.Tables("personG").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "personG")
            If ds.Tables("personG").Rows.Count = 0 Then rowNo = rowNo - 1 : GoTo ChkB
            Inseq = ds.Tables("personG").Rows(0)("Personcount")
            Max6000 = ds.Tables("personG").Rows(0)("BaseSalary")
            Max6000 = Format(Max6000 / Val(txtpath.Text), "00")
            objRange.Cells(1 + rowNo, 1).value = rs0("CostCenterCode") & ""  ' DEPT code
            objRange.Cells(1 + rowNo, 2).value = tran1
            objRange.Cells(1 + rowNo, 3).value = tran2
            objRange.Cells(1 + rowNo, 4).value = "7000125"  ' Accole
            objRange.Cells(1 + rowNo, 5).value = "'" & GetD     ' Trans Date
            objRange.Cells(1 + rowNo, 6).value = "'" & TranRef  ' Trans Ref
            objRange.Cells(1 + rowNo, 7).value = tran8  ' Trans Desc
            objRange.Cells(1 + rowNo, 8).value = "Bonus for the Period of " & dateM & Mid(payyear, 3, 2) & ""
            objRange.Cells(1 + rowNo, 9).value = "" ' Due Date
            objRange.Cells(1 + rowNo, 10).value = staname   ' currency
            objRange.Cells(1 + rowNo, 11).value = Max6000 ' TransAmt
            objRange.Cells(1 + rowNo, 12).value = ""  ' BaseRate
            objRange.Cells(1 + rowNo, 13).value = Max6000   ' BaseAmt
            objRange.Cells(1 + rowNo, 14).value = "" ' ReptRate
            objRange.Cells(1 + rowNo, 15).value = ""   ' ReptAmt 
            objRange.Cells(1 + rowNo, 16).value = "D"  ' D,C
            objRange.Cells(1 + rowNo, 17).value = rs0("Description") & ""   'TransDESC
            objRange.Cells(1 + rowNo, 18).value = ""  ' ID
            objRange.Cells(1 + rowNo, 19).value = rs0("AccountCode") & ""  ' TYEP NaMe
            objRange.Cells(1 + rowNo, 20).value = ""
            objRange.Cells(1 + rowNo, 21).value = ""
            objRange.Cells(1 + rowNo, 22).value = ""
            objRange.Cells(1 + rowNo, 23).value = ""
            objRange.Cells(1 + rowNo, 24).value = ""
            objRange.Cells(1 + rowNo, 25).value = ""
            write = tran1 & "|" & tran2 & "|" & "7000125" & "|" & GetD & "|" & TranRef & "|" & tran8 & "|" & "Bonus for the Period of " & dateM & Mid(payyear, 3, 2) & "||" & staname & "|" & Max6000 & "||" & Max6000 & "|||" & "D" & "|" & rs0("Description") & "||" & rs0("AccountCode") & "|||||||"
            writer.WriteLine(write)

            rowNo = rowNo + 1
            ' เก็บยอด Addtional
            objRange.Cells(1 + rowNo, 1).value = rs0("CostCenterCode") & ""  ' DEPT code
            objRange.Cells(1 + rowNo, 2).value = tran1
            objRange.Cells(1 + rowNo, 3).value = tran2
            objRange.Cells(1 + rowNo, 4).value = "2100025" & ""  ' Accole
            objRange.Cells(1 + rowNo, 5).value = "'" & GetD     ' Trans Date
            objRange.Cells(1 + rowNo, 6).value = "'" & TranRef  ' Trans Ref
            objRange.Cells(1 + rowNo, 7).value = tran8  ' Trans Desc
            objRange.Cells(1 + rowNo, 8).value = "Accrued Bonus for the Period of " & dateM & Mid(payyear, 3, 2) & ""
            objRange.Cells(1 + rowNo, 9).value = "" ' Due Date
            objRange.Cells(1 + rowNo, 10).value = staname   ' currency
            objRange.Cells(1 + rowNo, 11).value = "-" & Max6000 ' TransAmt
            objRange.Cells(1 + rowNo, 12).value = ""  ' BaseRate
            objRange.Cells(1 + rowNo, 13).value = "-" & Max6000  ' BaseAmt
            objRange.Cells(1 + rowNo, 14).value = "" ' ReptRate
            objRange.Cells(1 + rowNo, 15).value = ""   ' ReptAmt 
            objRange.Cells(1 + rowNo, 16).value = "C" ' D,C
            objRange.Cells(1 + rowNo, 17).value = "UFIN" & ""   'TransDESC
            objRange.Cells(1 + rowNo, 18).value = ""  ' ID
            objRange.Cells(1 + rowNo, 19).value = "OF" & ""  ' TYEP NaMe
            objRange.Cells(1 + rowNo, 20).value = ""
            objRange.Cells(1 + rowNo, 21).value = ""
            objRange.Cells(1 + rowNo, 22).value = ""
            objRange.Cells(1 + rowNo, 23).value = ""
            objRange.Cells(1 + rowNo, 24).value = ""
            objRange.Cells(1 + rowNo, 25).value = ""
            write = tran1 & "|" & tran2 & "|" & "2100025" & "|" & GetD & "|" & TranRef & "|" & tran8 & "|Accrued Bonus for the Period of " & dateM & Mid(payyear, 3, 2) & "||" & staname & "|" & Max6000 & "||" & Max6000 & "|||" & "C" & "|" & "UFIN" & "||" & "OF" & "|||||||"
            writer.WriteLine(write)

            ' Additional
            TotbankCh = Inseq * Val(txtPayer.Text)
            rowNo = rowNo + 1
            objRange.Cells(1 + rowNo, 1).value = rs0("CostCenterCode") & ""  ' DEPT code
            objRange.Cells(1 + rowNo, 2).value = tran1
            objRange.Cells(1 + rowNo, 3).value = tran2
            objRange.Cells(1 + rowNo, 4).value = "7200025" & ""  ' Accole
            objRange.Cells(1 + rowNo, 5).value = "'" & GetD     ' Trans Date
            objRange.Cells(1 + rowNo, 6).value = "'" & TranRef  ' Trans Ref
            objRange.Cells(1 + rowNo, 7).value = tran8  ' Trans Desc
            objRange.Cells(1 + rowNo, 8).value = "L/C Bank charge for the Period of " & dateM & Mid(payyear, 3, 2) & ""
            objRange.Cells(1 + rowNo, 9).value = "" ' Due Date
            objRange.Cells(1 + rowNo, 10).value = staname   ' currency
            objRange.Cells(1 + rowNo, 11).value = TotbankCh  ' TransAmt
            objRange.Cells(1 + rowNo, 12).value = ""  ' BaseRate
            objRange.Cells(1 + rowNo, 13).value = TotbankCh   ' BaseAmt
            objRange.Cells(1 + rowNo, 14).value = "" ' ReptRate
            objRange.Cells(1 + rowNo, 15).value = ""   ' ReptAmt 
            objRange.Cells(1 + rowNo, 16).value = "D" ' D,C
            objRange.Cells(1 + rowNo, 17).value = rs0("Description") & ""   'TransDESC
            objRange.Cells(1 + rowNo, 18).value = ""  ' ID
            objRange.Cells(1 + rowNo, 19).value = rs0("AccountCode") & ""  ' TYEP NaMe
            objRange.Cells(1 + rowNo, 20).value = ""
            objRange.Cells(1 + rowNo, 21).value = ""
            objRange.Cells(1 + rowNo, 22).value = ""
            objRange.Cells(1 + rowNo, 23).value = ""
            objRange.Cells(1 + rowNo, 24).value = ""
            objRange.Cells(1 + rowNo, 25).value = ""
            TotBudDr += TotbankCh
            write = tran1 & "|" & tran2 & "|" & "7200025" & "|" & GetD & "|" & TranRef & "|" & tran8 & "|L/C Bank charge for the Period of " & dateM & Mid(payyear, 3, 2) & "||" & staname & "|" & TotbankCh & "||" & TotbankCh & "|||" & "D" & "|" & rs0("Description") & "||" & rs0("AccountCode") & "|||||||"
            writer.WriteLine(write)
ChkB:
            System.Windows.Forms.Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(PgBar(1) / PgBar(0) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next
        'insert บัญชีเงิน บัญชีเงิน
        objRange.Cells(2 + rowNo, 1).value = ""  ' DEPT code
        objRange.Cells(2 + rowNo, 2).value = tran1
        objRange.Cells(2 + rowNo, 3).value = tran2
        objRange.Cells(2 + rowNo, 4).value = testDetail & ""  ' Accole
        objRange.Cells(2 + rowNo, 5).value = "'" & GetD     ' Trans Date
        objRange.Cells(2 + rowNo, 6).value = "'" & TranRef  ' Trans Ref
        objRange.Cells(2 + rowNo, 7).value = tran8  ' Trans Desc
        objRange.Cells(2 + rowNo, 8).value = BonusCr & " " & dateM & Mid(payyear, 3, 2) & ""
        objRange.Cells(2 + rowNo, 9).value = "" ' Due Date
        objRange.Cells(2 + rowNo, 10).value = staname   ' currency
        objRange.Cells(2 + rowNo, 11).value = AddTotalDues + TotBudDr   ' TransAmt
        objRange.Cells(2 + rowNo, 12).value = ""  ' BaseRate
        objRange.Cells(2 + rowNo, 13).value = AddTotalDues + TotBudDr   ' BaseAmt
        objRange.Cells(2 + rowNo, 14).value = "" ' ReptRate
        objRange.Cells(2 + rowNo, 15).value = ""   ' ReptAmt 
        objRange.Cells(2 + rowNo, 16).value = "C" ' D,C
        objRange.Cells(2 + rowNo, 17).value = Trim(txtDateApprove.Text) & ""   'TransDESC
        objRange.Cells(2 + rowNo, 18).value = ""  ' ID
        objRange.Cells(2 + rowNo, 19).value = "OF" & ""  ' TYEP NaMe
        objRange.Cells(2 + rowNo, 20).value = ""
        objRange.Cells(2 + rowNo, 21).value = ""
        objRange.Cells(2 + rowNo, 22).value = ""
        objRange.Cells(2 + rowNo, 23).value = ""
        objRange.Cells(2 + rowNo, 24).value = ""
        objRange.Cells(2 + rowNo, 25).value = ""
        write = tran1 & "|" & tran2 & "|" & testDetail & "|" & GetD & "|" & TranRef & "|" & tran8 & "|" & BonusCr & " " & dateM & Mid(payyear, 3, 2) & "||" & staname & "|" & AddTotalDues + TotBudDr & "||" & AddTotalDues + TotBudDr & "|||C|" & Trim(txtDateApprove.Text) & "||" & "OF" & "|||||||"
        writer.WriteLine(write)

        Finally
            writer.Close()
        End Try
        XtraProgressBar1.Visible = False
        objExcel.Columns.AutoFit()
        objExcel.Visible = True

    End Sub

End Class
