Option Compare Text

Imports excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient

Partial Public Class cFrmReportPayroll
    Inherits System.Windows.Forms.Form

    Dim daConfigReportPR As Mydata

    Dim dsConfigReportPR As DataSet

    Function GetAmount2(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long) As Double
        Dim da As New Mydata(adoConn)

        Dim ds As New DataSet
        Dim Damount As Double
        Try
            If Trim(TmpIncome & "") = "" And Trim(TmpIncomeE & "") = "" Then Exit Function

            sqlStr = "select Sum(Amount  )  as Amount from PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " _
                & "where PersonID = " & TmpPersonID & " and PRT_Payment.IncomeAuto  IN('" & TmpIncome & "') " _
                & "and PAyYear = '" & TYY & "' and PAyYear + PayMonth + PayPeriod <= " & TYY & TMM & TPP & "   and PR_ConfigIncome.ID_Company = " & CompanyID & "  "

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
                & "where PersonID = " & TmpPersonID & " and  PRT_Payment.ChkTax = 1   and PR_ConfigIncome.ID_Company = " & CompanyID & " " _
                & "and PAyYear = '" & TYY & "' and PAyYear + PayMonth + PayPeriod <= " & TYY & TMM & TPP & " "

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

    Sub InsertPayrollReport1()
        Dim da As New Mydata(adoConn)
        Dim drP As DataRow
        Dim ds As New DataSet
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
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

        sqlStr = " select Distinct PRT_Payment.PersonID  from PNT_Person INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " _
            & " where  " & WhereUser & WhereCompany & WhYMPPayment & " Order By PRT_Payment.PersonID "
        da.GetDataset(ds, sqlStr, "PersonID")
        For Each drP In ds.Tables("PersonID").Rows
            Me.dr = dtPayment.NewRow

            Me.dr("PersonID") = drP("PersonID")

            Me.dr("Col101") = GetAmount(drConfigReportPR("Column11field") & "", drConfigReportPR("Column11fieldE") & "", drP("PersonID"))
            Me.dr("Col102") = GetAmount(drConfigReportPR("Column12field") & "", drConfigReportPR("Column12fieldE") & "", drP("PersonID"))
            Me.dr("Col103") = GetAmount(drConfigReportPR("Column13field") & "", drConfigReportPR("Column13fieldE") & "", drP("PersonID"))
            Me.dr("Col104") = GetAmount(drConfigReportPR("Column14field") & "", drConfigReportPR("Column14fieldE") & "", drP("PersonID"))
            Me.dr("Col105") = GetAmount(drConfigReportPR("Column15field") & "", drConfigReportPR("Column15fieldE") & "", drP("PersonID"))
            Me.dr("Col106") = GetAmount(drConfigReportPR("Column16field") & "", drConfigReportPR("Column16fieldE") & "", drP("PersonID"))
            Me.dr("Col107") = GetAmount(drConfigReportPR("Column17field") & "", drConfigReportPR("Column17fieldE") & "", drP("PersonID"))
            Me.dr("Col108") = GetAmount(drConfigReportPR("Column18field") & "", drConfigReportPR("Column18fieldE") & "", drP("PersonID"))
            Me.dr("Col109") = GetAmount(drConfigReportPR("Column19field") & "", drConfigReportPR("Column19fieldE") & "", drP("PersonID"))
            Me.dr("Col110") = GetAmount(drConfigReportPR("Column110field") & "", drConfigReportPR("Column110fieldE") & "", drP("PersonID"))

            Me.dr("Col201") = GetAmount(drConfigReportPR("Column21field") & "", drConfigReportPR("Column21fieldE") & "", drP("PersonID"))
            Me.dr("Col202") = GetAmount(drConfigReportPR("Column22field") & "", drConfigReportPR("Column22fieldE") & "", drP("PersonID"))
            Me.dr("Col203") = GetAmount(drConfigReportPR("Column23field") & "", drConfigReportPR("Column23fieldE") & "", drP("PersonID"))
            Me.dr("Col204") = GetAmount(drConfigReportPR("Column24field") & "", drConfigReportPR("Column24fieldE") & "", drP("PersonID"))
            Me.dr("Col205") = GetAmount(drConfigReportPR("Column25field") & "", drConfigReportPR("Column25fieldE") & "", drP("PersonID"))
            Me.dr("Col206") = GetAmount(drConfigReportPR("Column26field") & "", drConfigReportPR("Column26fieldE") & "", drP("PersonID"))
            Me.dr("Col207") = GetAmount(drConfigReportPR("Column27field") & "", drConfigReportPR("Column27fieldE") & "", drP("PersonID"))
            Me.dr("Col208") = GetAmount(drConfigReportPR("Column28field") & "", drConfigReportPR("Column28fieldE") & "", drP("PersonID"))
            Me.dr("Col209") = GetAmount(drConfigReportPR("Column29field") & "", drConfigReportPR("Column29fieldE") & "", drP("PersonID"))
            Me.dr("Col210") = GetAmount(drConfigReportPR("Column210field") & "", drConfigReportPR("Column210fieldE") & "", drP("PersonID"))
            Me.dr("Col211") = GetAmount(drConfigReportPR("Column211field") & "", drConfigReportPR("Column211fieldE") & "", drP("PersonID"))
            Me.dr("Col212") = GetAmount(drConfigReportPR("Column212field") & "", drConfigReportPR("Column212fieldE") & "", drP("PersonID"))
            Me.dr("Col213") = GetAmount(drConfigReportPR("Column213field") & "", drConfigReportPR("Column213fieldE") & "", drP("PersonID"))
            Me.dr("Col214") = GetAmount(drConfigReportPR("Column214field") & "", drConfigReportPR("Column214fieldE") & "", drP("PersonID"))
            Me.dr("Col215") = GetAmount(drConfigReportPR("Column215field") & "", drConfigReportPR("Column215fieldE") & "", drP("PersonID"))
            Me.dr("Col216") = GetAmount(drConfigReportPR("Column216field") & "", drConfigReportPR("Column216fieldE") & "", drP("PersonID"))
            Me.dr("Col217") = GetAmount(drConfigReportPR("Column217field") & "", drConfigReportPR("Column217fieldE") & "", drP("PersonID"))
            Me.dr("Col218") = GetAmount(drConfigReportPR("Column218field") & "", drConfigReportPR("Column218fieldE") & "", drP("PersonID"))
            Me.dr("Col219") = GetAmount(drConfigReportPR("Column219field") & "", drConfigReportPR("Column219fieldE") & "", drP("PersonID"))
            Me.dr("Col220") = GetAmount(drConfigReportPR("Column220field") & "", drConfigReportPR("Column220fieldE") & "", drP("PersonID"))


            Me.dr("YTDTax") = GetAmount2("E5", "E5", drP("PersonID"))
            Me.dr("YTDSSF") = GetAmount2("E7", "E7", drP("PersonID"))
            Me.dr("YTDPF") = GetAmount2("E8", "E8", drP("PersonID"))
            Me.dr("YTDIncTax") = GetAmount3("", "", drP("PersonID"))

            dtPayment.Rows.Add(Me.dr)
        Next

    End Sub

End Class
