Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop


Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

#Region "declare"

    Dim TYY As String
    Dim TPP As String
    Dim TMM As String

    Private dtPayment As DataTable
    Dim WhYMPPayment As String
    Dim Wh As String

#End Region

    Public Sub InsertPayrollReport1()
        Dim daCaculPerson As Mydata
        Dim dsCaculPerson As DataSet
        Dim drCaculPerson As DataRow
        daCaculPerson = New Mydata(adoConn)
        dsCaculPerson = New DataSet
        dsConfigReportPR.Clear()
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Me.MccConfigReport.Value & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If

        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)

        GetConfigReport()

        Try
            CreateDataTable()
        Catch ex As Exception
        End Try


        sqlStr = "SELECT DISTINCT PRT_Payment.PersonID  FROM         PRT_DataPay INNER JOIN " _
                  & "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " _
                  & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " _
                  & "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " _
                  & "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " _
                  & "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " _
                  & "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " _
                  & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " _
                  & "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN " _
                  & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " _
                  & "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN " _
                  & "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " _
                  & "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID INNER JOIN " _
                  & "  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  where  " _
                  & ModulClass.WhereUser & ModulClass.WhereCompany & WhYMPPayment & Wh & " Order By PRT_Payment.PersonID "
        daCaculPerson.GetDataset(dsCaculPerson, sqlStr, "PersonID")

        Dim Count(2) As Long
        Count(0) = 0 : Count(1) = 0 : Count(2) = 0
        Count(0) = dsCaculPerson.Tables("PersonID").Rows.Count
        Me.XtraProgressBar1.Visible = True
        Me.XtraProgressBar1.BarValue = 0

        For Each drCaculPerson In dsCaculPerson.Tables("PersonID").Rows

            System.Windows.Forms.Application.DoEvents()
            Count(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Count(1) / Count(0) * 100)
                XtraProgressBar1.BarPerformStep(False)
            End If
            dr = dtPayment.NewRow
            dr("PersonID") = drCaculPerson("PersonID")
            dr("PRYear") = TYY
            dr("PRMonth") = TMM
            dr("PRPeriod") = TPP

            dr("Col101") = GetAmount(drConfigReportPR.Item("Column11field") & "", drConfigReportPR.Item("Column11fieldE") & "", drCaculPerson("PersonID"))
            dr("Col102") = GetAmount(drConfigReportPR.Item("Column12field") & "", drConfigReportPR.Item("Column12fieldE") & "", drCaculPerson("PersonID"))
            dr("Col103") = GetAmount(drConfigReportPR.Item("Column13field") & "", drConfigReportPR.Item("Column13fieldE") & "", drCaculPerson("PersonID"))
            dr("Col104") = GetAmount(drConfigReportPR.Item("Column14field") & "", drConfigReportPR.Item("Column14fieldE") & "", drCaculPerson("PersonID"))
            dr("Col105") = GetAmount(drConfigReportPR.Item("Column15field") & "", drConfigReportPR.Item("Column15fieldE") & "", drCaculPerson("PersonID"))
            dr("Col106") = GetAmount(drConfigReportPR.Item("Column16field") & "", drConfigReportPR.Item("Column16fieldE") & "", drCaculPerson("PersonID"))
            dr("Col107") = GetAmount(drConfigReportPR.Item("Column17field") & "", drConfigReportPR.Item("Column17fieldE") & "", drCaculPerson("PersonID"))
            dr("Col108") = GetAmount(drConfigReportPR.Item("Column18field") & "", drConfigReportPR.Item("Column18fieldE") & "", drCaculPerson("PersonID"))
            dr("Col109") = GetAmount(drConfigReportPR.Item("Column19field") & "", drConfigReportPR.Item("Column19fieldE") & "", drCaculPerson("PersonID"))
            dr("Col110") = GetAmount(drConfigReportPR.Item("Column110field") & "", drConfigReportPR.Item("Column110fieldE") & "", drCaculPerson("PersonID"))
            dr("Col111") = GetAmount(drConfigReportPR.Item("Column111field") & "", drConfigReportPR.Item("Column111fieldE") & "", drCaculPerson("PersonID"))
            dr("Col112") = GetAmount(drConfigReportPR.Item("Column112field") & "", drConfigReportPR.Item("Column112fieldE") & "", drCaculPerson("PersonID"))
            dr("Col113") = GetAmount(drConfigReportPR.Item("Column113field") & "", drConfigReportPR.Item("Column113fieldE") & "", drCaculPerson("PersonID"))
            dr("Col114") = GetAmount(drConfigReportPR.Item("Column114field") & "", drConfigReportPR.Item("Column114fieldE") & "", drCaculPerson("PersonID"))
            dr("Col115") = GetAmount(drConfigReportPR.Item("Column115field") & "", drConfigReportPR.Item("Column115fieldE") & "", drCaculPerson("PersonID"))
            dr("Col116") = GetAmount(drConfigReportPR.Item("Column116field") & "", drConfigReportPR.Item("Column116fieldE") & "", drCaculPerson("PersonID"))
            dr("Col117") = GetAmount(drConfigReportPR.Item("Column117field") & "", drConfigReportPR.Item("Column117fieldE") & "", drCaculPerson("PersonID"))
            dr("Col118") = GetAmount(drConfigReportPR.Item("Column118field") & "", drConfigReportPR.Item("Column118fieldE") & "", drCaculPerson("PersonID"))
            dr("Col119") = GetAmount(drConfigReportPR.Item("Column119field") & "", drConfigReportPR.Item("Column119fieldE") & "", drCaculPerson("PersonID"))
            dr("Col120") = GetAmount(drConfigReportPR.Item("Column120field") & "", drConfigReportPR.Item("Column120fieldE") & "", drCaculPerson("PersonID"))

            dr("Col201") = GetAmount(drConfigReportPR.Item("Column21field") & "", drConfigReportPR.Item("Column21fieldE") & "", drCaculPerson("PersonID"))
            dr("Col202") = GetAmount(drConfigReportPR.Item("Column22field") & "", drConfigReportPR.Item("Column22fieldE") & "", drCaculPerson("PersonID"))
            dr("Col203") = GetAmount(drConfigReportPR.Item("Column23field") & "", drConfigReportPR.Item("Column23fieldE") & "", drCaculPerson("PersonID"))
            dr("Col204") = GetAmount(drConfigReportPR.Item("Column24field") & "", drConfigReportPR.Item("Column24fieldE") & "", drCaculPerson("PersonID"))
            dr("Col205") = GetAmount(drConfigReportPR.Item("Column25field") & "", drConfigReportPR.Item("Column25fieldE") & "", drCaculPerson("PersonID"))
            dr("Col206") = GetAmount(drConfigReportPR.Item("Column26field") & "", drConfigReportPR.Item("Column26fieldE") & "", drCaculPerson("PersonID"))
            dr("Col207") = GetAmount(drConfigReportPR.Item("Column27field") & "", drConfigReportPR.Item("Column27fieldE") & "", drCaculPerson("PersonID"))
            dr("Col208") = GetAmount(drConfigReportPR.Item("Column28field") & "", drConfigReportPR.Item("Column28fieldE") & "", drCaculPerson("PersonID"))
            dr("Col209") = GetAmount(drConfigReportPR.Item("Column29field") & "", drConfigReportPR.Item("Column29fieldE") & "", drCaculPerson("PersonID"))
            dr("Col210") = GetAmount(drConfigReportPR.Item("Column210field") & "", drConfigReportPR.Item("Column210fieldE") & "", drCaculPerson("PersonID"))
            dr("Col211") = GetAmount(drConfigReportPR.Item("Column211field") & "", drConfigReportPR.Item("Column211fieldE") & "", drCaculPerson("PersonID"))
            dr("Col212") = GetAmount(drConfigReportPR.Item("Column212field") & "", drConfigReportPR.Item("Column212fieldE") & "", drCaculPerson("PersonID"))
            dr("Col213") = GetAmount(drConfigReportPR.Item("Column213field") & "", drConfigReportPR.Item("Column213fieldE") & "", drCaculPerson("PersonID"))
            dr("Col214") = GetAmount(drConfigReportPR.Item("Column214field") & "", drConfigReportPR.Item("Column214fieldE") & "", drCaculPerson("PersonID"))
            dr("Col215") = GetAmount(drConfigReportPR.Item("Column215field") & "", drConfigReportPR.Item("Column215fieldE") & "", drCaculPerson("PersonID"))
            dr("Col216") = GetAmount(drConfigReportPR.Item("Column216field") & "", drConfigReportPR.Item("Column216fieldE") & "", drCaculPerson("PersonID"))
            dr("Col217") = GetAmount(drConfigReportPR.Item("Column217field") & "", drConfigReportPR.Item("Column217fieldE") & "", drCaculPerson("PersonID"))
            dr("Col218") = GetAmount(drConfigReportPR.Item("Column218field") & "", drConfigReportPR.Item("Column218fieldE") & "", drCaculPerson("PersonID"))
            dr("Col219") = GetAmount(drConfigReportPR.Item("Column219field") & "", drConfigReportPR.Item("Column219fieldE") & "", drCaculPerson("PersonID"))
            dr("Col220") = GetAmount(drConfigReportPR.Item("Column220field") & "", drConfigReportPR.Item("Column220fieldE") & "", drCaculPerson("PersonID"))


            dr("YTDTax") = GetAmount2("E5", "E5", drCaculPerson("PersonID"))
            dr("YTDSSF") = GetAmount2("E7", "E7", drCaculPerson("PersonID"))
            dr("YTDPF") = GetAmount2("E8", "E8", drCaculPerson("PersonID"))
            dr("YTDPFC") = GetAmount2("A22", "A22", drCaculPerson("PersonID"))
            dr("YTDIncTax") = GetAmount3("", "", drCaculPerson("PersonID"))

            dr("WorkD") = GetTimeSheet("", "", drCaculPerson("PersonID"), "WorkD")
            dr("WorkD") += GetTimeSheet("", "", drCaculPerson("PersonID"), "HolidayPay")
            dr("WorkH") = GetTimeSheet("", "", drCaculPerson("PersonID"), "WorkH")
            dr("WorkM") = GetTimeSheet("", "", drCaculPerson("PersonID"), "WorkM")

            dr("OT1H") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT1H")
            dr("OT1M") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT1M")
            dr("OT2H") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT2H")
            dr("OT2M") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT2M")
            dr("OT3H") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT3H")
            dr("OT3M") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT3M")
            dr("OT4H") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT4H")
            dr("OT4M") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT4M")
            dr("OT5H") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT5H")
            dr("OT5M") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT5M")
            dr("OT6H") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT6H")
            dr("OT6M") = GetTimeSheet("", "", drCaculPerson("PersonID"), "OT6M")

            dr("ABD") = GetTimeSheet("", "", drCaculPerson("PersonID"), "AbsentD")
            dr("ABH") = GetTimeSheet("", "", drCaculPerson("PersonID"), "AbsentH")
            dr("ABM") = GetTimeSheet("", "", drCaculPerson("PersonID"), "AbsentM")

            dr("LED") = GetTimeSheet("", "", drCaculPerson("PersonID"), "LeaveDD")
            dr("LEH") = GetTimeSheet("", "", drCaculPerson("PersonID"), "LeaveDH")
            dr("LEM") = GetTimeSheet("", "", drCaculPerson("PersonID"), "LeaveDM")
            dr("LAH") = GetTimeSheet("", "", drCaculPerson("PersonID"), "LateH")
            dr("LAM") = GetTimeSheet("", "", drCaculPerson("PersonID"), "LateM")
            dr("ERH") = GetTimeSheet("", "", drCaculPerson("PersonID"), "EarlyH")
            dr("ERM") = GetTimeSheet("", "", drCaculPerson("PersonID"), "EarlyM")

            dtPayment.Rows.Add(dr)

        Next
        Me.XtraProgressBar1.Visible = False
    End Sub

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
