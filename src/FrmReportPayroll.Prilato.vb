Option Compare Text
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Text
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Drawing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Excel = Microsoft.Office.Interop.Excel

#End Region
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form
    Public Sub PRILATO()
        Dim ii As Integer
        Dim My As Mydata
        Dim Mydata9 As Mydata
        Dim MyCost As Mydata
        Dim CostCenterCode As Object
        Dim myView As DataView
        Dim TmpRow1, TmpRow2 As Integer
        Dim account, pr, KEY, NameFund As String
        Dim Item As Object
        Dim tdr As DataRow
        Dim Sumpay As Integer
        Dim Search As Object
        Dim filename, filename1 As String
        Dim TmpDir As String

        Dim app As Excel.Application = New Excel.ApplicationClass
        Dim buf As New System.Text.StringBuilder
        Dim book As Excel.Workbook
        Dim Baht As Double
        Dim sheet As Excel.Worksheet
        Dim CellCurrent As Excel.Range


        book = app.Workbooks.Add()
        sheet = book.Worksheets("sheet1")

        Row = 1
        Col = 1
        CellCurrent = sheet.Range("A1", "E5")

        CellCurrent.Cells(1, 1).value = "ITEM"
        CellCurrent.Cells(1, 2).value = "VENDOR_CODE"
        CellCurrent.Cells(1, 3).value = "VENDOR_NAME"
        CellCurrent.Cells(1, 4).value = "COSTCENTER"
        CellCurrent.Cells(1, 5).value = "COSTCENTER_NAME"
        CellCurrent.Cells(1, 6).value = "FUNDSCENTER"
        CellCurrent.Cells(1, 7).value = "FUNDSCENTER_NAME"
        CellCurrent.Cells(1, 8).value = "MAT_GROUP"
        CellCurrent.Cells(1, 9).value = "DESCRIPTION"
        CellCurrent.Cells(1, 10).value = "TYPE"
        CellCurrent.Cells(1, 11).value = "PR_NO"
        CellCurrent.Cells(1, 12).value = "LINE_ITEM"
        CellCurrent.Cells(1, 13).value = "AMOUNT"

        buf.AppendLine("ITEM" + Chr(9) + "VENDOR_CODE" + Chr(9) + "VENDOR_NAME" + Chr(9) + "COSTCENTER" + Chr(9) + "COSTCENTER_NAME" + Chr(9) + "FUNDSCENTER" + Chr(9) + "FUNDSCENTER_NAME" + Chr(9) + "MAT_GROUP" + Chr(9) + "DESCRIPTION" + Chr(9) + "TYPE" + Chr(9) + "PR_NO" + Chr(9) + "LINE_ITEM" + Chr(9) + "AMOUNT")

        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" + CStr(ccmYear.Value.Year) + Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") + "' " + " and " + "PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" + CStr(ccmYear.Value.Year) + Trim(MccMonth2.Value).Replace("'", "''").PadLeft(2, "0") + "' "
        Else
            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" + Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") + "'  and PRT_Payment.PayYear='" + CStr(ccmYear.Value.Year) + "'  "
            Else
                TmpYMP = " and PRT_Payment.PayPeriod='" + Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") + "'   and PRT_Payment.PayMonth='" + Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") + "'  and PRT_Payment.PayYear='" + CStr(ccmYear.Value.Year) + "'  "
            End If
        End If

        Wh = _Wh()

        sqlStr = "select * from PRM_CostCenterCode where ID_Company = " & CompanyID & " and CostCenterCode <> '000'"
        Try
            ds.Tables("PRM_CostCenterCode").Clear()
        Catch ex As Exception
        End Try
        MyCost = New Mydata(adoConn)
        MyCost.GetDataset(ds, sqlStr, "PRM_CostCenterCode")

        sqlStr = "select * from PRM_DetailPaymentSeltalix where ID_Company = " & CompanyID & " and Status = 1"
        Try
            ds.Tables("PRM_DetailPaymentSeltalix").Clear()
        Catch ex As Exception
        End Try
        Mydata9 = New Mydata(adoConn)
        Mydata9.GetDataset(ds, sqlStr, "PRM_DetailPaymentSeltalix")

        sqlStr = "SELECT DISTINCT PRT_DataPay.BankNameID AS Expr1"
        sqlStr = sqlStr + " FROM         PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID RIGHT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID"
        sqlStr = sqlStr & " WHERE   " + WhereUser + WhereCompany + " AND (PRT_DataPay.PayTypeID = 'B') AND (PRM_BankName.BankNameID <> 1)"
        Try
            ds.Tables("PRM_BankName").Clear()
        Catch ex As Exception
        End Try
        My = New Mydata(adoConn)
        My.GetDataset(ds, sqlStr, "PRM_BankName")

        myView = New DataView(ds.Tables("PRM_DetailPaymentSeltalix"))
        TmpRow1 = 0
        Sumpay = 0
        TmpRow2 = 0
        PgBar(0) = ds.Tables("PRM_CostCenterCode").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each tdr In ds.Tables("PRM_CostCenterCode").Rows
            CostCenterCode = tdr.Item("CostCenterCode") & ""
            CostCenterCode = Mid(CostCenterCode, Math.Max(1, CostCenterCode.Length - 2))
            Dim costcode As Object = CostCenterCode
            For ii = 1 To IncomeList.Count
                Search = incomenot.Item(ii)
                If Search = "'A1'" Then
                    sqlStr = "  select PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,sum(amount) as amount,PR_ConfigIncome.incometype,PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode, PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, " + _
                    "   PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr + " FROM PRT_DataPay "
                    sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                    sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                    sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRT_Amount ON PRT_DataPay.PersonID = PRT_Amount.PersonID AND PRT_Payment.IncomeAuto = PRT_Amount.IncomeAuto AND   PRT_Payment.PayPeriod = PRT_Amount.AmountPeriod AND PRT_Payment.PayMonth = PRT_Amount.AmountMonth AND   PRT_Payment.PayYear = PRT_Amount.AmountYear  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr & " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " + GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & Search & ") and PNM_Cmb2.cmb2id = " & tdr("Cmb2ID") & " and PNT_Person.cmb5id = 3  and PNT_Person.cmb2id <> 117  and PRM_DetailPaymentSeltalix.Status = 'True' and PRT_DataPay.PayTypeID = 'B' "
                    sqlStr = sqlStr + " group by PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,  PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode,   PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds,   PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status"
                    sqlStr = sqlStr + " order by PNM_Cmb2.Cmb2ID"

                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "Export")
                    Item = captionListT(ii)
                    If ds.Tables("Export").Rows.Count = 0 Then
                        GoTo A1
                    End If
                    For Each tdr1 In ds.Tables("Export").Rows

                        TmpRow2 = TmpRow2 + 1
                        TmpRow1 = TmpRow1 + 1
                        myView.RowFilter = " incomeauto in (" & Search & ")"

                        CellCurrent.Cells(1 + TmpRow1, 1).value = TmpRow2
                        CellCurrent.Cells(1 + TmpRow1, 2).value = "'" & tdr1("VenderCode") & ""
                        CellCurrent.Cells(1 + TmpRow1, 3).value = tdr1("BankNameT")
                        Dim costcode1 As String = rr.Replace(tdr("CostCenterCode") & "", "")
                        CellCurrent.Cells(1 + TmpRow1, 4).value = "'" & costcode1
                        If tdr("Description") & "" <> "" Then
                            account = tdr("Description") & ""
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        Else
                            account = tdr1("Cmb2NameT")
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        End If
                        CellCurrent.Cells(1 + TmpRow1, 8).value = "'" & myView(0)("MatGroup") & ""
                        CellCurrent.Cells(1 + TmpRow1, 9).value = Item & ""
                        If tdr1("incometype") & "" = "A" Then
                            pr = "P"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        Else
                            pr = "D"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        End If
                        KEY = tdr1("CodeFunds") & ""
                        NameFund = tdr1("NameFunds") & ""
                        filename = ""
                        filename1 = ""
                        CellCurrent.Cells(1 + TmpRow1, 6).value = "'" & KEY
                        CellCurrent.Cells(1 + TmpRow1, 7).value = "'" & NameFund
                        CellCurrent.Cells(1 + TmpRow1, 11).value = filename
                        CellCurrent.Cells(1 + TmpRow1, 12).value = filename1

                        CellCurrent.Cells(1 + TmpRow1, 13).value = Val(tdr1("amount") & "")

                    Next
A1:                 sqlStr = "  select PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,sum(amount) as amount,PR_ConfigIncome.incometype,PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode, PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, " + _
                    "   PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr + " FROM PRT_DataPay "
                    sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                    sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                    sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRT_Amount ON PRT_DataPay.PersonID = PRT_Amount.PersonID AND PRT_Payment.IncomeAuto = PRT_Amount.IncomeAuto AND   PRT_Payment.PayPeriod = PRT_Amount.AmountPeriod AND PRT_Payment.PayMonth = PRT_Amount.AmountMonth AND   PRT_Payment.PayYear = PRT_Amount.AmountYear  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr & " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & "  " + GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & Search & ") and PNM_Cmb2.cmb2id = " & tdr("Cmb2ID") & " and PNT_Person.cmb5id = 2 and PNT_Person.cmb2id <> 117  and PRM_DetailPaymentSeltalix.Status = 'True' and PRT_DataPay.PayTypeID = 'B'"
                    sqlStr = sqlStr + " group by PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,  PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode,   PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds,   PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr + " order by PNM_Cmb2.Cmb2ID"

                    Try
                        ds.Tables("ExportTC").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "ExportTC")
                    Item = "เงินเดือน ค่าจ้าง อาจารย์ประจำ S002"
                    If ds.Tables("ExportTC").Rows.Count = 0 Then
                        GoTo A2
                    End If
                    For Each tdr1 In ds.Tables("ExportTC").Rows

                        TmpRow2 = TmpRow2 + 1
                        TmpRow1 = TmpRow1 + 1
                        myView.RowFilter = " incomeauto in (" & Search & ")"

                        CellCurrent.Cells(1 + TmpRow1, 1).value = TmpRow2
                        CellCurrent.Cells(1 + TmpRow1, 2).value = "'" & tdr1("VenderCode") & ""
                        CellCurrent.Cells(1 + TmpRow1, 3).value = tdr1("BankNameT")
                        Dim costcode1 As String = rr.Replace(tdr("CostCenterCode") & "", "")
                        CellCurrent.Cells(1 + TmpRow1, 4).value = "'" & costcode1
                        If tdr("Description") & "" <> "" Then
                            account = tdr("Description") & ""
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        Else
                            account = tdr1("Cmb2NameT")
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        End If
                        CellCurrent.Cells(1 + TmpRow1, 8).value = "'S002"
                        CellCurrent.Cells(1 + TmpRow1, 9).value = Item & ""
                        If tdr1("incometype") = "A" Then
                            pr = "P"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        Else
                            pr = "P"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        End If
                        KEY = tdr1("CodeFunds") & ""
                        NameFund = tdr1("NameFunds") & ""
                        filename = ""
                        filename1 = ""
                        CellCurrent.Cells(1 + TmpRow1, 6).value = "'" & KEY
                        CellCurrent.Cells(1 + TmpRow1, 7).value = "'" & NameFund
                        CellCurrent.Cells(1 + TmpRow1, 11).value = filename
                        CellCurrent.Cells(1 + TmpRow1, 12).value = filename1

                        CellCurrent.Cells(1 + TmpRow1, 13).value = Val(tdr1("amount") & "")

                    Next

A2:                 sqlStr = "  select PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,sum(amount) as amount,PR_ConfigIncome.incometype,PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode, PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, " + _
                    "   PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status  "
                    sqlStr = sqlStr + " FROM PRT_DataPay "
                    sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                    sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                    sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRT_Amount ON PRT_DataPay.PersonID = PRT_Amount.PersonID AND PRT_Payment.IncomeAuto = PRT_Amount.IncomeAuto AND   PRT_Payment.PayPeriod = PRT_Amount.AmountPeriod AND PRT_Payment.PayMonth = PRT_Amount.AmountMonth AND   PRT_Payment.PayYear = PRT_Amount.AmountYear  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr & " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " + GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & Search & ") and PNM_Cmb2.cmb2id = " & tdr("Cmb2ID") & " and PNT_Person.cmb2id = 117 and PRM_DetailPaymentSeltalix.Status = 'True'  and PRT_DataPay.PayTypeID = 'B'"
                    sqlStr = sqlStr + " group by PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,  PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode,   PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds,   PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr + " order by PNM_Cmb2.Cmb2ID"

                    Try
                        ds.Tables("ExportTC").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "ExportTC")

                    Item = "ลูกหนี้-ทุนเพื่อการจัดตั้งวิทยาเขต(New Campus) S005"
                    If ds.Tables("ExportTC").Rows.Count = 0 Then
                        GoTo A3
                    End If
                    For Each tdr1 In ds.Tables("ExportTC").Rows

                        TmpRow2 = TmpRow2 + 1
                        TmpRow1 = TmpRow1 + 1
                        myView.RowFilter = " incomeauto in (" & Search & ")"

                        CellCurrent.Cells(1 + TmpRow1, 1).value = TmpRow2
                        CellCurrent.Cells(1 + TmpRow1, 2).value = "'" & tdr1("VenderCode") & ""
                        CellCurrent.Cells(1 + TmpRow1, 3).value = tdr1("BankNameT")
                        Dim costcode1 As String = rr.Replace(tdr("CostCenterCode") & "", "")
                        CellCurrent.Cells(1 + TmpRow1, 4).value = "'" & costcode1
                        If tdr("Description") & "" <> "" Then
                            account = tdr("Description") & ""
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        Else
                            account = tdr1("Cmb2NameT")
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        End If
                        CellCurrent.Cells(1 + TmpRow1, 8).value = "'S005"
                        CellCurrent.Cells(1 + TmpRow1, 9).value = Item & ""
                        If tdr1("incometype") = "A" Then
                            pr = "P"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        Else
                            pr = "P"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        End If
                        KEY = tdr1("CodeFunds") & ""
                        NameFund = tdr1("NameFunds") & ""
                        filename = ""
                        filename1 = ""
                        CellCurrent.Cells(1 + TmpRow1, 6).value = "'" & KEY
                        CellCurrent.Cells(1 + TmpRow1, 7).value = "'" & NameFund
                        CellCurrent.Cells(1 + TmpRow1, 11).value = filename
                        CellCurrent.Cells(1 + TmpRow1, 12).value = filename1

                        CellCurrent.Cells(1 + TmpRow1, 13).value = Val(tdr1("amount") & "")

                    Next

A3:
                ElseIf Search = "'A20'" Then
                    sqlStr = "  select PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,sum(amount) as amount,PR_ConfigIncome.incometype,PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode, PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, " + _
                    "   PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.NameFunds, PRM_DetailPaymentSeltalix.Status  "
                    sqlStr = sqlStr + " FROM PRT_DataPay "
                    sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                    sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                    sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRT_Amount ON PRT_DataPay.PersonID = PRT_Amount.PersonID AND PRT_Payment.IncomeAuto = PRT_Amount.IncomeAuto AND   PRT_Payment.PayPeriod = PRT_Amount.AmountPeriod AND PRT_Payment.PayMonth = PRT_Amount.AmountMonth AND   PRT_Payment.PayYear = PRT_Amount.AmountYear  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr & " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " + GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & Search & ") and PNM_Cmb2.cmb2id = " & tdr("Cmb2ID") & " and PNT_Person.cmb5id = 3 and PNT_Person.cmb2id <> 117 and PRM_DetailPaymentSeltalix.Status = 'True'  and PRT_DataPay.PayTypeID = 'B'"
                    sqlStr = sqlStr + " group by PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,  PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode,   PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds,   PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr + " order by PNM_Cmb2.Cmb2ID"

                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "Export")
                    Item = captionListT(ii)
                    If ds.Tables("Export").Rows.Count = 0 Then
                        GoTo A4
                    End If
                    For Each tdr1 In ds.Tables("Export").Rows

                        TmpRow2 = TmpRow2 + 1
                        TmpRow1 = TmpRow1 + 1
                        myView.RowFilter = " incomeauto in (" & Search & ")"

                        CellCurrent.Cells(1 + TmpRow1, 1).value = TmpRow2
                        CellCurrent.Cells(1 + TmpRow1, 2).value = "'" & tdr1("VenderCode") & ""
                        CellCurrent.Cells(1 + TmpRow1, 3).value = tdr1("BankNameT")
                        Dim costcode1 As String = rr.Replace(tdr("CostCenterCode") & "", "")
                        CellCurrent.Cells(1 + TmpRow1, 4).value = "'" & costcode1
                        If tdr("Description") & "" <> "" Then
                            account = tdr("Description") & ""
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        Else
                            account = tdr1("Cmb2NameT")
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        End If
                        CellCurrent.Cells(1 + TmpRow1, 8).value = "'" & myView(0)("MatGroup") & ""
                        CellCurrent.Cells(1 + TmpRow1, 9).value = Item & ""
                        If tdr1("incometype") & "" = "A" Then
                            pr = "P"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        Else
                            pr = "D"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        End If
                        KEY = tdr1("CodeFunds") & ""
                        NameFund = tdr1("NameFunds") & ""
                        filename = ""
                        filename1 = ""
                        CellCurrent.Cells(1 + TmpRow1, 6).value = "'" & KEY
                        CellCurrent.Cells(1 + TmpRow1, 7).value = "'" & NameFund
                        CellCurrent.Cells(1 + TmpRow1, 11).value = filename
                        CellCurrent.Cells(1 + TmpRow1, 12).value = filename1

                        CellCurrent.Cells(1 + TmpRow1, 13).value = Val(tdr1("amount") & "")

                    Next

A4:                 sqlStr = "  select PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,sum(amount) as amount,PR_ConfigIncome.incometype,PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode, PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, " + _
                    "   PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status  "
                    sqlStr = sqlStr + " FROM PRT_DataPay "
                    sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                    sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                    sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRT_Amount ON PRT_DataPay.PersonID = PRT_Amount.PersonID AND PRT_Payment.IncomeAuto = PRT_Amount.IncomeAuto AND   PRT_Payment.PayPeriod = PRT_Amount.AmountPeriod AND PRT_Payment.PayMonth = PRT_Amount.AmountMonth AND   PRT_Payment.PayYear = PRT_Amount.AmountYear  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr & " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " + GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & Search & ") and PNM_Cmb2.cmb2id = " & tdr("Cmb2ID") & " and PNT_Person.cmb5id = 2 and PNT_Person.cmb2id <> 117  and PRM_DetailPaymentSeltalix.Status = 'True' and PRT_DataPay.PayTypeID = 'B'"
                    sqlStr = sqlStr + " group by PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,  PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode,   PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds,   PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr + " order by PNM_Cmb2.Cmb2ID"

                    Try
                        ds.Tables("ExportTC").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "ExportTC")
                    Item = "เงินเดือน ค่าจ้าง อาจารย์ประจำ S002"
                    If ds.Tables("ExportTC").Rows.Count = 0 Then
                        GoTo A5
                    End If
                    For Each tdr1 In ds.Tables("ExportTC").Rows

                        TmpRow2 = TmpRow2 + 1
                        TmpRow1 = TmpRow1 + 1
                        myView.RowFilter = " incomeauto in (" & Search & ")"

                        CellCurrent.Cells(1 + TmpRow1, 1).value = TmpRow2
                        CellCurrent.Cells(1 + TmpRow1, 2).value = "'" & tdr1("VenderCode") & ""
                        CellCurrent.Cells(1 + TmpRow1, 3).value = tdr1("BankNameT")
                        Dim costcode1 As String = rr.Replace(tdr("CostCenterCode") & "", "")
                        CellCurrent.Cells(1 + TmpRow1, 4).value = "'" & costcode1
                        If tdr("Description") & "" <> "" Then
                            account = tdr("Description") & ""
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        Else
                            account = tdr1("Cmb2NameT")
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        End If
                        CellCurrent.Cells(1 + TmpRow1, 8).value = "'S002"
                        CellCurrent.Cells(1 + TmpRow1, 9).value = Item & ""
                        If tdr1("incometype") = "A" Then
                            pr = "P"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        Else
                            pr = "P"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        End If
                        KEY = tdr1("CodeFunds") & ""
                        NameFund = tdr1("NameFunds") & ""
                        filename = ""
                        filename1 = ""
                        CellCurrent.Cells(1 + TmpRow1, 6).value = "'" & KEY
                        CellCurrent.Cells(1 + TmpRow1, 7).value = "'" & NameFund
                        CellCurrent.Cells(1 + TmpRow1, 11).value = filename
                        CellCurrent.Cells(1 + TmpRow1, 12).value = filename1

                        CellCurrent.Cells(1 + TmpRow1, 13).value = Val(tdr1("amount") & "")

                    Next

A5:                 sqlStr = "  select PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,sum(amount) as amount,PR_ConfigIncome.incometype,PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode, PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, " + _
                    "   PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status  "
                    sqlStr = sqlStr + " FROM PRT_DataPay "
                    sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                    sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                    sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRT_Amount ON PRT_DataPay.PersonID = PRT_Amount.PersonID AND PRT_Payment.IncomeAuto = PRT_Amount.IncomeAuto AND   PRT_Payment.PayPeriod = PRT_Amount.AmountPeriod AND PRT_Payment.PayMonth = PRT_Amount.AmountMonth AND   PRT_Payment.PayYear = PRT_Amount.AmountYear  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr & " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " + GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & Search & ") and PNM_Cmb2.cmb2id = " & tdr("Cmb2ID") & " and PNT_Person.cmb2id = 117 and PRM_DetailPaymentSeltalix.Status = 'True' and PRT_DataPay.PayTypeID = 'B'"
                    sqlStr = sqlStr + " group by PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,  PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode,   PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds,   PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status "
                    sqlStr = sqlStr + " order by PNM_Cmb2.Cmb2ID"

                    Try
                        ds.Tables("ExportTC").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "ExportTC")

                    Item = "ลูกหนี้-ทุนเพื่อการจัดตั้งวิทยาเขต(New Campus) S005"
                    If ds.Tables("ExportTC").Rows.Count = 0 Then
                        GoTo A6
                    End If
                    For Each tdr1 In ds.Tables("ExportTC").Rows

                        TmpRow2 = TmpRow2 + 1
                        TmpRow1 = TmpRow1 + 1
                        myView.RowFilter = " incomeauto in (" & Search & ")"

                        CellCurrent.Cells(1 + TmpRow1, 1).value = TmpRow2
                        CellCurrent.Cells(1 + TmpRow1, 2).value = "'" & tdr1("VenderCode") & ""
                        CellCurrent.Cells(1 + TmpRow1, 3).value = tdr1("BankNameT")
                        Dim costcode1 As String = rr.Replace(tdr("CostCenterCode") & "", "")
                        CellCurrent.Cells(1 + TmpRow1, 4).value = "'" & costcode1
                        If tdr("Description") & "" <> "" Then
                            account = tdr("Description") & ""
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        Else
                            account = tdr1("Cmb2NameT")
                            account = rr.Replace(account, "")
                            CellCurrent.Cells(1 + TmpRow1, 5).value = account
                        End If
                        CellCurrent.Cells(1 + TmpRow1, 8).value = "'S005"
                        CellCurrent.Cells(1 + TmpRow1, 9).value = Item & ""
                        If tdr1("incometype") = "A" Then
                            pr = "P"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        Else
                            pr = "P"
                            CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                        End If
                        KEY = tdr1("CodeFunds") & ""
                        NameFund = tdr1("NameFunds") & ""
                        filename = ""
                        filename1 = ""
                        CellCurrent.Cells(1 + TmpRow1, 6).value = "'" & KEY
                        CellCurrent.Cells(1 + TmpRow1, 7).value = "'" & NameFund
                        CellCurrent.Cells(1 + TmpRow1, 11).value = filename
                        CellCurrent.Cells(1 + TmpRow1, 12).value = filename1

                        CellCurrent.Cells(1 + TmpRow1, 13).value = Val(tdr1("amount") & "")

                    Next

A6:
                Else
                    sql = "select * from PRT_AmountTmpPrilato where PRT_AmountTmpPrilato.incomeauto in (" & Search & ")" & TmpYmpN
                    Try
                        ds.Tables("TmpPrilato").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sql, "TmpPrilato")
                    sqlStr = "  select PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,sum(amount) as amount,PR_ConfigIncome.incometype,PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode, PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, " + _
                "   PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status,PR_ConfigIncome.IncomeAuto  "
                    sqlStr = sqlStr + " FROM PRT_DataPay "
                    sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
                    sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
                    sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRT_Amount ON PRT_DataPay.PersonID = PRT_Amount.PersonID AND PRT_Payment.IncomeAuto = PRT_Amount.IncomeAuto AND   PRT_Payment.PayPeriod = PRT_Amount.AmountPeriod AND PRT_Payment.PayMonth = PRT_Amount.AmountMonth AND   PRT_Payment.PayYear = PRT_Amount.AmountYear  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
                    sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr = sqlStr & " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " + GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & Search & ") and PNM_Cmb2.cmb2id = " & tdr("Cmb2ID") & " and PRM_DetailPaymentSeltalix.Status = 'True' and PRT_DataPay.PayTypeID = 'B'"
                    sqlStr = sqlStr + " group by PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,  PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode,   PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds,   PRM_DetailPaymentSeltalix.NameFunds,  PRM_DetailPaymentSeltalix.Status , PR_ConfigIncome.IncomeAuto "
                    sqlStr = sqlStr + " order by PNM_Cmb2.Cmb2ID"

                    Try
                        ds.Tables("Export").Clear()
                    Catch ex As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "Export")
                    Item = captionListT(ii) & ""

                    If ds.Tables("TmpPrilato").Rows.Count = 0 Then

                        If ds.Tables("Export").Rows.Count = 0 Then
                            GoTo A
                        End If
                        For Each tdr1 In ds.Tables("Export").Rows

                            TmpRow2 = TmpRow2 + 1
                            TmpRow1 = TmpRow1 + 1
                            myView.RowFilter = " incomeauto in (" & Search & ")"

                            CellCurrent.Cells(1 + TmpRow1, 1).value = TmpRow2
                            CellCurrent.Cells(1 + TmpRow1, 2).value = "'" & tdr1("VenderCode") & ""
                            CellCurrent.Cells(1 + TmpRow1, 3).value = "'" & tdr1("BankNameT")
                            Dim costcode1 As String = rr.Replace(tdr("CostCenterCode") & "", "")
                            CellCurrent.Cells(1 + TmpRow1, 4).value = "'" & costcode1
                            If tdr("Description") & "" <> "" Then
                                account = tdr("Description") & ""
                                account = rr.Replace(account, "")
                                CellCurrent.Cells(1 + TmpRow1, 5).value = account
                            Else
                                account = tdr1("Cmb2NameT")
                                account = rr.Replace(account, "")
                                CellCurrent.Cells(1 + TmpRow1, 5).value = account
                            End If
                            CellCurrent.Cells(1 + TmpRow1, 8).value = "'" & myView(0)("MatGroup") & ""
                            CellCurrent.Cells(1 + TmpRow1, 9).value = Item & ""
                            If tdr1("incometype") & "" = "A" Then
                                pr = "P"
                                CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                            Else
                                pr = "D"
                                CellCurrent.Cells(1 + TmpRow1, 10).value = pr
                            End If
                            KEY = tdr1("CodeFunds") & ""
                            NameFund = tdr1("NameFunds") & ""
                            filename = ""
                            filename1 = ""
                            CellCurrent.Cells(1 + TmpRow1, 6).value = "'" & KEY
                            CellCurrent.Cells(1 + TmpRow1, 7).value = "'" & NameFund
                            CellCurrent.Cells(1 + TmpRow1, 11).value = filename
                            CellCurrent.Cells(1 + TmpRow1, 12).value = filename1

                            CellCurrent.Cells(1 + TmpRow1, 13).value = Val(tdr1("amount") & "")

                        Next
                    End If
                End If

A:
            Next

            ''''''''''''''''''''start ค่าธรรมเนียม''''''''''''''''''''''''''''''''''
            sql = "  select SUM(PRT_AmountTmpPrilato.AmountMoney) as AmountMoney ,PR_ConfigIncome.incometype,PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode, PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, " + _
               "   PRM_DetailPaymentSeltalix.CodeFunds, PRM_DetailPaymentSeltalix.NameFunds, PRT_AmountTmpPrilato.PRno, PRT_AmountTmpPrilato.LineItem, PRM_DetailPaymentSeltalix.Status, PR_ConfigIncome.IncomeAuto,PRM_DetailPaymentSeltalix.Remark "
            sql = sql + " FROM PRT_DataPay "
            sql = sql + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sql = sql + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sql = sql + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sql = sql + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sql = sql + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sql = sql + " LEFT OUTER JOIN   PRT_AmountTmpPrilato ON PRT_DataPay.PersonID = PRT_AmountTmpPrilato.PersonID AND PRT_Payment.IncomeAuto = PRT_AmountTmpPrilato.IncomeAuto AND   PRT_Payment.PayPeriod = PRT_AmountTmpPrilato.AmountPeriod AND PRT_Payment.PayMonth = PRT_AmountTmpPrilato.AmountMonth AND   PRT_Payment.PayYear = PRT_AmountTmpPrilato.AmountYear  "
            sql = sql + " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
            sql = sql + " LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID  "
            sql = sql + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sql = sql + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sql = sql + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sql = sql + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sql = sql + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sql = sql + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sql = sql + " LEFT OUTER JOIN   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
            sql = sql + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sql = sql & " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " + GroupOrderby(1)
            sql = sql + " and incometype in('A','E','Z') and amount <> 0   and PRM_DetailPaymentSeltalix.Status = 'True' and PRT_DataPay.PayTypeID = 'B' and AmountMoney <> 0"
            sql = sql + " group by   PR_ConfigIncome.IncomeType, PRM_BankName.VenderCode,   PRM_BankName.BankNameT, PRM_DetailPaymentSeltalix.MatGroup, PRM_DetailPaymentSeltalix.CodeFunds,   PRM_DetailPaymentSeltalix.NameFunds, PRT_AmountTmpPrilato.PRno, PRT_AmountTmpPrilato.LineItem, PRM_DetailPaymentSeltalix.Status, PR_ConfigIncome.IncomeAuto,PRM_DetailPaymentSeltalix.Remark "
            Try
                ds.Tables("ExportTmpPrilato").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sql, "ExportTmpPrilato")

            sqlStr = "  select SUM(PRM_BankName.Fee) AS Fee,PRM_BankName.VenderCode,PRM_BankName.BankNameT "
            sqlStr = sqlStr + " FROM PRT_DataPay "
            sqlStr = sqlStr + " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
            sqlStr = sqlStr + " INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  "
            sqlStr = sqlStr + " INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
            sqlStr = sqlStr + " INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  "
            sqlStr = sqlStr + " INNER JOIN    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRT_Amount ON PRT_DataPay.PersonID = PRT_Amount.PersonID AND PRT_Payment.IncomeAuto = PRT_Amount.IncomeAuto AND   PRT_Payment.PayPeriod = PRT_Amount.AmountPeriod AND PRT_Payment.PayMonth = PRT_Amount.AmountMonth AND   PRT_Payment.PayYear = PRT_Amount.AmountYear  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_DetailPaymentSeltalix ON PR_ConfigIncome.IncomeAuto = PRM_DetailPaymentSeltalix.IncomeAuto "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
            sqlStr = sqlStr + " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
            sqlStr = sqlStr + " LEFT OUTER JOIN   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
            sqlStr = sqlStr + " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
            sqlStr = sqlStr + " Where " + WhereUser + WhereCompany + TmpYMP + Wh + "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " + GroupOrderby(1)
            sqlStr = sqlStr + " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in ('A0')  and PRT_DataPay.PayTypeID = 'B'"
            sqlStr = sqlStr + " group by  PRM_BankName.VenderCode,PRM_BankName.BankNameT "

            Try
                ds.Tables("ExportFee").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "ExportFee")

            ''''''''''''''''''end ค่าธรรมเนียม '''''''''''''''''''''''''''''''''''

            Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = CInt(Int(PgBar(1) / PgBar(0) * 100))
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next


        For Each tdr1 In ds.Tables("ExportTmpPrilato").Rows
            TmpRow2 = TmpRow2 + 1
            TmpRow1 = TmpRow1 + 1
            myView.RowFilter = " incomeauto in (" & Search & ")"
            CellCurrent.Cells(1 + TmpRow1, 1).value = TmpRow2
            CellCurrent.Cells(1 + TmpRow1, 2).value = "'" & tdr1("VenderCode") & ""
            CellCurrent.Cells(1 + TmpRow1, 3).value = "'" & tdr1("BankNameT")

            CellCurrent.Cells(1 + TmpRow1, 8).value = "'" & tdr1("MatGroup") & ""
            CellCurrent.Cells(1 + TmpRow1, 9).value = "'" & tdr1("Remark") & " "
            If tdr1("incometype") & "" = "A" Then
                pr = "P"
                CellCurrent.Cells(1 + TmpRow1, 10).value = pr
            Else
                pr = "D"
                CellCurrent.Cells(1 + TmpRow1, 10).value = pr
            End If

            If Not IsDBNull(tdr1("PRno")) Then
                KEY = ""
                NameFund = ""
                filename = tdr1("PRno") & ""
                filename1 = tdr1("LineItem") & ""

                CellCurrent.Cells(1 + TmpRow1, 6).value = KEY
                CellCurrent.Cells(1 + TmpRow1, 7).value = NameFund

                CellCurrent.Cells(1 + TmpRow1, 11).value = "'" & filename
                CellCurrent.Cells(1 + TmpRow1, 12).value = "'" & filename1

            End If

            CellCurrent.Cells(1 + TmpRow1, 13).value = Val(tdr1("AmountMoney") & "")
        Next

        If ds.Tables("ExportFee").Rows.Count = 0 Then
        Else
            For Each tdr1 In ds.Tables("ExportFee").Rows
                TmpRow2 = TmpRow2 + 1
                TmpRow1 = TmpRow1 + 1
                myView.RowFilter = " incomeauto in (" & Search & ")"
                CellCurrent.Cells(1 + TmpRow1, 1).value = TmpRow2
                CellCurrent.Cells(1 + TmpRow1, 2).value = "'" & tdr1("VenderCode") & ""
                CellCurrent.Cells(1 + TmpRow1, 3).value = "'" & tdr1("BankNameT")
                CellCurrent.Cells(1 + TmpRow1, 4).value = "20104"
                CellCurrent.Cells(1 + TmpRow1, 5).value = "กองการเงิน"
                CellCurrent.Cells(1 + TmpRow1, 8).value = "'S024"
                CellCurrent.Cells(1 + TmpRow1, 9).value = "ค่าธรรมเนียมธนาคาร"
                CellCurrent.Cells(1 + TmpRow1, 10).value = "P"
                KEY = "20104"

                NameFund = "กองการเงิน"
                CellCurrent.Cells(1 + TmpRow1, 6).value = "'" & KEY
                CellCurrent.Cells(1 + TmpRow1, 7).value = "'" & NameFund

                CellCurrent.Cells(1 + TmpRow1, 13).value = Val(tdr1("Fee") & "")
            Next
        End If
        XtraProgressBar1.Visible = False
        app.Columns.AutoFit()
        app.Visible = True

    End Sub

End Class
