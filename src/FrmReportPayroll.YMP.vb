Option Compare Text

#Region " Imports "
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
#End Region

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form



    Public Sub YMP()
        Dim exapp As Excel.Application = New Excel.ApplicationClass
        Dim exWb As Excel.Workbook
        Dim exST As Excel.Worksheet
        Dim exRange As Excel.Range
        Dim dc As Mydata
        Dim dt As DataView
        Dim db As Mydata

        exWb = exapp.Workbooks.Add
        exST = exWb.Worksheets("sheet1")
        Row = 1
        Col = 1
        exRange = exST.Range("A1", "E5")

        exRange.Cells(1, 4).value = CompanyCode
        exRange.Cells(1, 5).value = CompanyNameT
        exRange.Cells(2, 1).value = "Division"
        exRange.Cells(2, 2).value = "Account"
        exRange.Cells(2, 3).value = "Amount Debit"
        exRange.Cells(2, 4).value = "Amount Credit"
        exRange.Cells(2, 5).value = "Description"

        If MccMonth2.Text <> "" Then
            TmpYMP = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & CStr(ccmYear.value.Year) & Trim(CStr(mccMonth.value)).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & CStr(ccmYear.value.Year) & Trim(CStr(MccMonth2.value)).PadLeft(2, "0") & "' "
        Else
            If chkmonth.Checked = True Then
                TmpYMP = "  and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.value)).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & CStr(CDate(ccmYear.value).Year) & "'  "
            Else
                TmpYMP = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(CStr(mccMonth.value)).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & CStr(CDate(ccmYear.value).Year) & "'  "
            End If
        End If

        Wh = _Wh()
        '--------------------------
        '   Get data
        '--------------------------
        sqlStr = "select * from PRM_DivisionCode where ID_Company = " & CompanyID & " and devisionCode <> '000'"
        Try
            ds.Tables("PRM_DivisionCode").Clear()
        Catch se As Exception
        End Try
        dc = New Mydata(adoConn)
        dc.GetDataset(ds, sqlStr, "PRM_DivisionCode")

        sqlStr = "select * from PRM_DetailPayment where ID_Company = " & CompanyID & ""
        Try
            ds.Tables("PRM_DetailPayment").Clear()
        Catch se As Exception
        End Try
        db = New Mydata(adoConn)
        db.GetDataset(ds, sqlStr, "PRM_DetailPayment")

        dt = New DataView(ds.Tables("PRM_DetailPayment"))
        Dim Items As Integer = 0
        Dim Totalincome1 As Double
        PgBar(0) = ds.Tables("PRM_DivisionCode").Rows.Count
        PgBar(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each dr As DataRow In ds.Tables("PRM_DivisionCode").Rows
            Dim vv As String
            vv = dr("AccountCode") & ""
            Dim other_account
            vv = Mid(vv, Math.Max(1, vv.Length - 2))
            other_account = vv
            For i As Integer = 1 To IncomeList.Count
                Dim incometmp
                incometmp = incomenot(i)
                If incometmp = "'A1'" Then
                    '-----------------------
                    'general employee
                    '-----------------------
                    sqlStr = "  select PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,sum(amount) as amount,incometype,accountcode"
                    sqlStr &= " FROM PRT_DataPay "
                    sqlStr &= " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr &= " INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                    sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                    sqlStr &= " INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr &= " LEFT OUTER JOIN PRM_DivisionCode ON PNT_Person.Cmb2ID = PRM_DivisionCode.Cmb2ID "

                    sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & incometmp & ") and PNM_Cmb2.cmb2id = " & dr("Cmb2ID") & " and PRM_DivisionCode.ID_Company =" & CompanyID & " and PNT_Person.ChkNation = 0"

                    sqlStr += " group by PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,incometype,accountcode"
                    sqlStr += " order by PNM_Cmb2.Cmb2ID"

                    Try
                        ds.Tables("Export").Clear()
                    Catch se As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "Export")
                    Dim Income As Object
                    Income = CaptionListE(i) & "" & " - " & CaptionListT(i) & ""
                    If ds.Tables("Export").Rows.Count = 0 Then
                    Else
                        Items = Items + 1
                        dt.RowFilter = " incomeauto in (" & incometmp & ")"
                        If dt.Count = 0 Then
                            other_account = vv
                        ElseIf ds.Tables("Export").Rows(0)("accountcode") = "403" Then
                            other_account = dt(0)("AccountCost") & ""
                        Else
                            other_account = dt(0)("AccountAdm") & ""
                        End If
                        exRange.Cells(2 + Items, 1).value = dr("devisionCode") & ""
                        exRange.Cells(2 + Items, 2).value = other_account
                        If (ds.Tables("Export").Rows(0)("incometype") & "") = "A" Then
                            exRange.Cells(2 + Items, 3).value = Val(ds.Tables("Export").Rows(0)("amount") & "")
                        Else
                            exRange.Cells(2 + Items, 4).value = Val(ds.Tables("Export").Rows(0)("amount") & "")
                        End If
                        exRange.Cells(2 + Items, 5).value = Income & " - " & ds.Tables("Export").Rows(0)("Cmb2NameT") & ""
                    End If

                    '-----------------------
                    'Japaness employee
                    '-----------------------
                    sqlStr = "  select PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,sum(amount) as amount,incometype,accountcode"
                    sqlStr &= " FROM PRT_DataPay "
                    sqlStr &= " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr &= " INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                    sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                    sqlStr &= " INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr &= " LEFT OUTER JOIN PRM_DivisionCode ON PNT_Person.Cmb2ID = PRM_DivisionCode.Cmb2ID "

                    sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & incometmp & ") and PNM_Cmb2.cmb2id = " & dr("Cmb2ID") & " and PRM_DivisionCode.ID_Company =" & CompanyID & " and PNT_Person.ChkNation = 1"

                    sqlStr += " group by PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,incometype,accountcode"
                    sqlStr += " order by PNM_Cmb2.Cmb2ID"

                    Try
                        ds.Tables("ExportJP").Clear()
                    Catch se As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "ExportJP")
                    Income = "Salary Japaness Staffs - เงินเดือนคนญี่ปุ่น"
                    If ds.Tables("ExportJP").Rows.Count = 0 Then
                    Else
                        Items = Items + 1
                        dt.RowFilter = " incomeauto in (" & incometmp & ")"
                        If ds.Tables("ExportJP").Rows(0)("accountcode") = "403" Then
                            other_account = "403-000-020"
                        Else
                            other_account = "405-002-020"
                        End If
                        exRange.Cells(2 + Items, 1).value = dr("devisionCode") & ""
                        exRange.Cells(2 + Items, 2).value = other_account
                        If (ds.Tables("ExportJP").Rows(0)("incometype") & "") = "A" Then
                            exRange.Cells(2 + Items, 3).value = Val(ds.Tables("ExportJP").Rows(0)("amount") & "")
                        Else
                            exRange.Cells(2 + Items, 4).value = Val(ds.Tables("ExportJP").Rows(0)("amount") & "")
                        End If
                        exRange.Cells(2 + Items, 5).value = Income & " - " & ds.Tables("ExportJP").Rows(0)("Cmb2NameT") & ""
                    End If

                Else
                    sqlStr = "  select PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,sum(amount) as amount,incometype,accountcode "
                    sqlStr &= " FROM PRT_DataPay "
                    sqlStr &= " INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID "
                    sqlStr &= " INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID "
                    sqlStr &= " INNER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID "
                    sqlStr &= " INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto "
                    sqlStr &= " INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID  "
                    sqlStr &= " LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  "
                    sqlStr &= " LEFT OUTER JOIN    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
                    sqlStr &= " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "
                    sqlStr &= " LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID "
                    sqlStr &= " LEFT OUTER JOIN PRM_DivisionCode ON PNT_Person.Cmb2ID = PRM_DivisionCode.Cmb2ID "

                    sqlStr &= " Where " & WhereUser & WhereCompany & TmpYMP & Wh & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)
                    sqlStr += " and incometype in('A','E','Z') and amount <> 0 and PR_ConfigIncome.incomeauto in (" & incometmp & ") and PNM_Cmb2.cmb2id = " & dr("Cmb2ID") & " and PRM_DivisionCode.ID_Company =" & CompanyID & ""

                    sqlStr += " group by PNM_Cmb2.Cmb2ID,PNM_Cmb2.Cmb2NameT,incometype,accountcode "
                    sqlStr += " order by PNM_Cmb2.Cmb2ID"

                    Try
                        ds.Tables("Export").Clear()
                    Catch se As Exception
                    End Try
                    da.GetDataset(ds, sqlStr, "Export")
                    Dim Income As Object
                    Income = CaptionListE(i) & "" & " - " & CaptionListT(i) & ""
                    If ds.Tables("Export").Rows.Count = 0 Then
                    Else
                        'total income
                        If CaptionListT(i) = "รายได้สุทธิ" Then
                            Totalincome1 = Totalincome1 + Val(ds.Tables("Export").Rows(0)("amount") & "")
                        End If
                        Items = Items + 1
                        dt.RowFilter = " incomeauto in (" & incometmp & ")"
                        If dt.Count = 0 Then
                            other_account = vv
                        ElseIf ds.Tables("Export").Rows(0)("accountcode") = "403" Then
                            other_account = dt(0)("AccountCost") & ""
                        Else
                            other_account = dt(0)("AccountAdm") & ""
                        End If
                        exRange.Cells(2 + Items, 1).value = dr("devisionCode") & ""
                        exRange.Cells(2 + Items, 2).value = other_account
                        If (ds.Tables("Export").Rows(0)("incometype") & "") = "A" Then
                            exRange.Cells(2 + Items, 3).value = Val(ds.Tables("Export").Rows(0)("amount") & "")
                        Else
                            exRange.Cells(2 + Items, 4).value = Val(ds.Tables("Export").Rows(0)("amount") & "")
                        End If
                        exRange.Cells(2 + Items, 5).value = Income & " - " & ds.Tables("Export").Rows(0)("Cmb2NameT") & ""

                    End If

                End If

            Next i

            Application.DoEvents()
            PgBar(1) = PgBar(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int((PgBar(1) / PgBar(0)) * 100)
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If

        Next dr
        exRange.Cells(5 + Items, 2).value = " สรุป : โอนเงินเดือนเข้าธนาคาร "
        exRange.Cells(5 + Items, 3).value = Totalincome1
        XtraProgressBar1.Visible = False
        exapp.Columns.AutoFit()
        exapp.Visible = True
    End Sub

End Class
