Option Compare Text
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Partial Public Class FrmReportPayroll1
    Dim TYY, TPP, TMM As String
    Dim dtPayment As DataTable

    Dim WhYMPPayment, Wh As String

#Region "Insert Data Report PayrollReport1"
    Sub InsertPayrollReport1()
        Dim daTmp As New Mydata(adoConn)
        Dim drTmp As DataRow
        Dim dsTmp As New DataSet

        dsConfigReportPR.Clear()
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        Else
            drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
            GetConfigReport()
            Try
                CreateDataTable()
            Catch ex As Exception
            End Try
            sqlStr = "SELECT DISTINCT PRT_Payment.PersonID " & _
            " FROM         PRT_DataPay INNER JOIN" & _
            "      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
            "   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
            "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN" & _
            "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN" & _
            "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN" & _
            "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN" & _
            "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN" & _
            "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN" & _
            "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN" & _
            "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN" & _
            "   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" & _
            "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID INNER JOIN" & _
            "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID " & _
            " where  " & WhereUser & WhereCompany & _
            WhYMPPayment & Wh & " Order By PRT_Payment.PersonID "

            daTmp.GetDataset(dsTmp, sqlStr, "PersonID")
            Dim SumCount(2) As Long
            SumCount(0) = 0
            SumCount(1) = 0
            SumCount(2) = 0
            SumCount(0) = dsTmp.Tables("PersonID").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            For Each drTmp In dsTmp.Tables("PersonID").Rows
                Application.DoEvents()
                SumCount(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(SumCount(1) / SumCount(0) * 100)
                    XtraProgressBar1.BarPerformStep(False)
                End If
                dr = dtPayment.NewRow
                dr("PersonID") = drTmp("PersonID")
                dr("PRYear") = TYY
                dr("PRMonth") = TMM
                dr("PRPeriod") = TPP

                dr("Col101") = GetAmount(drConfigReportPR("Column11field") & "", drConfigReportPR("Column11fieldE") & "", drTmp("PersonID"))
                dr("Col102") = GetAmount(drConfigReportPR("Column12field") & "", drConfigReportPR("Column12fieldE") & "", drTmp("PersonID"))
                dr("Col103") = GetAmount(drConfigReportPR("Column13field") & "", drConfigReportPR("Column13fieldE") & "", drTmp("PersonID"))
                dr("Col104") = GetAmount(drConfigReportPR("Column14field") & "", drConfigReportPR("Column14fieldE") & "", drTmp("PersonID"))
                dr("Col105") = GetAmount(drConfigReportPR("Column15field") & "", drConfigReportPR("Column15fieldE") & "", drTmp("PersonID"))
                dr("Col106") = GetAmount(drConfigReportPR("Column16field") & "", drConfigReportPR("Column16fieldE") & "", drTmp("PersonID"))
                dr("Col107") = GetAmount(drConfigReportPR("Column17field") & "", drConfigReportPR("Column17fieldE") & "", drTmp("PersonID"))
                dr("Col108") = GetAmount(drConfigReportPR("Column18field") & "", drConfigReportPR("Column18fieldE") & "", drTmp("PersonID"))
                dr("Col109") = GetAmount(drConfigReportPR("Column19field") & "", drConfigReportPR("Column19fieldE") & "", drTmp("PersonID"))
                dr("Col110") = GetAmount(drConfigReportPR("Column110field") & "", drConfigReportPR("Column110fieldE") & "", drTmp("PersonID"))

                dr("Col111") = GetAmount(drConfigReportPR("Column111field") & "", drConfigReportPR("Column111fieldE") & "", drTmp("PersonID"))
                dr("Col112") = GetAmount(drConfigReportPR("Column112field") & "", drConfigReportPR("Column112fieldE") & "", drTmp("PersonID"))
                dr("Col113") = GetAmount(drConfigReportPR("Column113field") & "", drConfigReportPR("Column113fieldE") & "", drTmp("PersonID"))
                dr("Col114") = GetAmount(drConfigReportPR("Column114field") & "", drConfigReportPR("Column114fieldE") & "", drTmp("PersonID"))
                dr("Col115") = GetAmount(drConfigReportPR("Column115field") & "", drConfigReportPR("Column115fieldE") & "", drTmp("PersonID"))
                dr("Col116") = GetAmount(drConfigReportPR("Column116field") & "", drConfigReportPR("Column116fieldE") & "", drTmp("PersonID"))
                dr("Col117") = GetAmount(drConfigReportPR("Column117field") & "", drConfigReportPR("Column117fieldE") & "", drTmp("PersonID"))
                dr("Col118") = GetAmount(drConfigReportPR("Column118field") & "", drConfigReportPR("Column118fieldE") & "", drTmp("PersonID"))
                dr("Col119") = GetAmount(drConfigReportPR("Column119field") & "", drConfigReportPR("Column119fieldE") & "", drTmp("PersonID"))
                dr("Col120") = GetAmount(drConfigReportPR("Column120field") & "", drConfigReportPR("Column120fieldE") & "", drTmp("PersonID"))


                dr("Col201") = GetAmount(drConfigReportPR("Column21field") & "", drConfigReportPR("Column21fieldE") & "", drTmp("PersonID"))
                dr("Col202") = GetAmount(drConfigReportPR("Column22field") & "", drConfigReportPR("Column22fieldE") & "", drTmp("PersonID"))
                dr("Col203") = GetAmount(drConfigReportPR("Column23field") & "", drConfigReportPR("Column23fieldE") & "", drTmp("PersonID"))
                dr("Col204") = GetAmount(drConfigReportPR("Column24field") & "", drConfigReportPR("Column24fieldE") & "", drTmp("PersonID"))
                dr("Col205") = GetAmount(drConfigReportPR("Column25field") & "", drConfigReportPR("Column25fieldE") & "", drTmp("PersonID"))
                dr("Col206") = GetAmount(drConfigReportPR("Column26field") & "", drConfigReportPR("Column26fieldE") & "", drTmp("PersonID"))
                dr("Col207") = GetAmount(drConfigReportPR("Column27field") & "", drConfigReportPR("Column27fieldE") & "", drTmp("PersonID"))
                dr("Col208") = GetAmount(drConfigReportPR("Column28field") & "", drConfigReportPR("Column28fieldE") & "", drTmp("PersonID"))
                dr("Col209") = GetAmount(drConfigReportPR("Column29field") & "", drConfigReportPR("Column29fieldE") & "", drTmp("PersonID"))
                dr("Col210") = GetAmount(drConfigReportPR("Column210field") & "", drConfigReportPR("Column210fieldE") & "", drTmp("PersonID"))
                dr("Col211") = GetAmount(drConfigReportPR("Column211field") & "", drConfigReportPR("Column211fieldE") & "", drTmp("PersonID"))
                dr("Col212") = GetAmount(drConfigReportPR("Column212field") & "", drConfigReportPR("Column212fieldE") & "", drTmp("PersonID"))
                dr("Col213") = GetAmount(drConfigReportPR("Column213field") & "", drConfigReportPR("Column213fieldE") & "", drTmp("PersonID"))
                dr("Col214") = GetAmount(drConfigReportPR("Column214field") & "", drConfigReportPR("Column214fieldE") & "", drTmp("PersonID"))
                dr("Col215") = GetAmount(drConfigReportPR("Column215field") & "", drConfigReportPR("Column215fieldE") & "", drTmp("PersonID"))
                dr("Col216") = GetAmount(drConfigReportPR("Column216field") & "", drConfigReportPR("Column216fieldE") & "", drTmp("PersonID"))
                dr("Col217") = GetAmount(drConfigReportPR("Column217field") & "", drConfigReportPR("Column217fieldE") & "", drTmp("PersonID"))
                dr("Col218") = GetAmount(drConfigReportPR("Column218field") & "", drConfigReportPR("Column218fieldE") & "", drTmp("PersonID"))
                dr("Col219") = GetAmount(drConfigReportPR("Column219field") & "", drConfigReportPR("Column219fieldE") & "", drTmp("PersonID"))
                dr("Col220") = GetAmount(drConfigReportPR("Column220field") & "", drConfigReportPR("Column220fieldE") & "", drTmp("PersonID"))
                'YTD
                dr("YTDTax") = GetAmount2("E5", "E5", drTmp("PersonID"))
                dr("YTDSSF") = GetAmount2("E7", "E7", drTmp("PersonID"))
                dr("YTDPF") = GetAmount2("E8", "E8", drTmp("PersonID"))
                dr("YTDPFC") = GetAmount2("A22", "A22", drTmp("PersonID"))
                dr("YTDIncTax") = GetAmount3("", "", drTmp("PersonID"))
                'TimeSheet ลาและขาด
                dr("WorkD") = GetTimeSheet("", "", drTmp("PersonID"), "WorkD")
                dr("WorkD") = dr("WorkD") + GetTimeSheet("", "", drTmp("PersonID"), "HolidayPay")
                dr("WorkH") = GetTimeSheet("", "", drTmp("PersonID"), "WorkH")
                dr("WorkM") = GetTimeSheet("", "", drTmp("PersonID"), "WorkM")

                dr("OT1H") = GetTimeSheet("", "", drTmp("PersonID"), "OT1H")
                dr("OT1M") = GetTimeSheet("", "", drTmp("PersonID"), "OT1M")
                dr("OT2H") = GetTimeSheet("", "", drTmp("PersonID"), "OT2H")
                dr("OT2M") = GetTimeSheet("", "", drTmp("PersonID"), "OT2M")
                dr("OT3H") = GetTimeSheet("", "", drTmp("PersonID"), "OT3H")
                dr("OT3M") = GetTimeSheet("", "", drTmp("PersonID"), "OT3M")
                dr("OT4H") = GetTimeSheet("", "", drTmp("PersonID"), "OT4H")
                dr("OT4M") = GetTimeSheet("", "", drTmp("PersonID"), "OT4M")
                dr("OT5H") = GetTimeSheet("", "", drTmp("PersonID"), "OT5H")
                dr("OT5M") = GetTimeSheet("", "", drTmp("PersonID"), "OT5M")
                dr("OT6H") = GetTimeSheet("", "", drTmp("PersonID"), "OT6H")
                dr("OT6M") = GetTimeSheet("", "", drTmp("PersonID"), "OT6M")

                dr("ABD") = GetTimeSheet("", "", drTmp("PersonID"), "AbsentD")
                dr("ABH") = GetTimeSheet("", "", drTmp("PersonID"), "AbsentH")
                dr("ABM") = GetTimeSheet("", "", drTmp("PersonID"), "AbsentM")
                dr("LED") = GetTimeSheet("", "", drTmp("PersonID"), "LeaveDD")
                dr("LEH") = GetTimeSheet("", "", drTmp("PersonID"), "LeaveDH")
                dr("LEM") = GetTimeSheet("", "", drTmp("PersonID"), "LeaveDM")
                dr("LAH") = GetTimeSheet("", "", drTmp("PersonID"), "LateH")
                dr("LAM") = GetTimeSheet("", "", drTmp("PersonID"), "LateM")
                dr("ERH") = GetTimeSheet("", "", drTmp("PersonID"), "EarlyH")
                dr("ERM") = GetTimeSheet("", "", drTmp("PersonID"), "EarlyM")
                dtPayment.Rows.Add(dr)
            Next
            XtraProgressBar1.Visible = False
        End If
    End Sub
#End Region

    ' Members this part uses whose own copy is not in the source, taken from cFrmReportPayroll.
    Sub CreateDataTable()
        ' Clear removes rows only. Columns are added rather than replaced, so dtPayment must not
        ' already hold these columns or belong to a DataSet before this runs.
        dtPayment.Clear()
        ' The table is registered in dsPayment under this name.
        dtPayment.TableName = "PRT_TmpReportPayroll"
        dtPayment.Columns.Add(New DataColumn("PRYear", GetType(String)))
        dtPayment.Columns.Add(New DataColumn("PRMonth", GetType(String)))
        dtPayment.Columns.Add(New DataColumn("PRPeriod", GetType(String)))
        dtPayment.Columns.Add(New DataColumn("PersonID", GetType(Long)))
        ' Col101 to Col120 and Col201 to Col220 hold the values whose headings GetConfigReport
        ' sends as Hcol101 to Hcol220.
        dtPayment.Columns.Add(New DataColumn("Col101", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col102", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col103", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col104", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col105", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col106", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col107", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col108", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col109", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col110", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col111", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col112", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col113", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col114", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col115", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col116", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col117", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col118", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col119", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col120", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col201", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col202", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col203", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col204", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col205", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col206", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col207", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col208", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col209", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col210", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col211", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col212", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col213", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col214", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col215", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col216", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col217", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col218", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col219", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col220", GetType(Double)))
        ' The year-to-date totals follow the forty item columns.
        dtPayment.Columns.Add(New DataColumn("YTDIncTax", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDTax", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDSSF", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDPF", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDPFC", GetType(Double)))
        dsPayment.Tables.Add(dtPayment)
    End Sub
    Function GetAmount(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long) As Double
        Dim Mydata As New Mydata(adoConn)
        Dim mDs As New DataSet
        Try
            ' When both lists are blank, the function exits before any query runs and returns 0.
            If Trim(TmpIncome & "") = "" And Trim(TmpIncomeE & "") = "" Then
                Exit Function
            Else
                ' Joins the two lists with a comma when both are filled; for example, "3,5" and
                ' "7" become "3,5,7". When only one list is filled, that list is used alone.
                If TmpIncome = "" Then
                    TmpIncome = TmpIncomeE
                Else
                    If TmpIncomeE = "" Then
                    Else
                        TmpIncome = TmpIncome & "," & TmpIncomeE
                    End If
                End If
            End If
            ' The merged list goes unchanged inside IN(...), so it must be comma-separated
            ' IncomeAuto values. WhYMPPayment is appended after it and must be empty or extend the
            ' WHERE clause.
            sqlStr = "select Sum(Amount * IncomeTypeNum )  as Amount from PRT_Payment " & _
                  "INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                  "where PersonID = " & TmpPersonID & " and  PR_ConfigIncome.ID_Company = " & CompanyID & "  and PRT_Payment.IncomeAuto  IN(" & TmpIncome & ")  " & WhYMPPayment
            Mydata.GetDataset(mDs, sqlStr, "TAmount")
            If mDs.Tables("TAmount").Rows.Count > 0 Then
                GetAmount = mDs.Tables("TAmount").Rows(0)!Amount
            Else
                GetAmount = 0
            End If
        Catch ex As Exception
            ' After the message is shown, the function returns its default of 0.
            MsgBox(ex.Message)
        End Try
    End Function
    Function GetAmount2(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long) As Double
        Dim da As New Mydata(adoConn)

        Dim ds As New DataSet
        Dim Damount As Double
        Try
            If Trim(TmpIncome & "") = "" And Trim(TmpIncomeE & "") = "" Then Exit Function

            sqlStr = "select Sum(Amount  )  as Amount from PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                & "where PersonID = " & TmpPersonID & " and PRT_Payment.IncomeAuto  IN('" & TmpIncome & "') " _
                & "and PAyYear + PayMonth + PayPeriod <= " & TYY & TMM & TPP & "   and PR_ConfigIncome.ID_Company = " & CompanyID & "  "

            da.GetDataset(ds, sqlStr, "TAmount")
            If ds.Tables("TAmount").Rows.Count > 0 AndAlso Not IsDBNull(ds.Tables("TAmount").Rows(0).Item("Amount")) Then
                Damount = ds.Tables("TAmount").Rows(0).Item("Amount")
            Else
                Damount = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return Damount
    End Function
    Function GetAmount3(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long) As Double
        Dim da As New Mydata(adoConn)

        Dim ds As New DataSet
        Dim Damount As Double
        Try
            sqlStr = "select Sum(Amount  )  as Amount from PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                & "where PersonID = " & TmpPersonID & " and  PRT_Payment.ChkTax = 1   and PR_ConfigIncome.ID_Company = " & CompanyID & " "

            da.GetDataset(ds, sqlStr, "TAmount")
            If ds.Tables("TAmount").Rows.Count > 0 AndAlso Not IsDBNull(ds.Tables("TAmount").Rows(0).Item("Amount")) Then
                Damount = ds.Tables("TAmount").Rows(0).Item("Amount")
            Else
                Damount = 0
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return Damount
    End Function

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Dim dsPayment As DataSet

    ' Sum of one PRT_TimeSheet column for the person in the report period (TYY, TMM, TPP).
    Function GetTimeSheet(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long, ByVal TmpField As String) As Double
        Dim t As DataTable = QueryTable("select Sum(" & TmpField & ") as Amount from PRT_TimeSheet where PersonID = @PersonID and TSYear = @TSYear and TSMonth = @TSMonth and TSPeriod = @TSPeriod", _
            "@PersonID", TmpPersonID, "@TSYear", TYY, "@TSMonth", TMM, "@TSPeriod", TPP)
        If t Is Nothing OrElse t.Rows.Count = 0 Then Return 0
        Return Val(t.Rows(0)!Amount & "")
    End Function
End Class
