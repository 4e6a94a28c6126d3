Option Compare Text

Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    Friend WithEvents MccConfigReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents chkobvetia As New System.Windows.Forms.CheckBox

#Region "  Declare Variable  "

    Private PeriodStr As String

    Dim daConfigReportPR As New Mydata(adoConn)
    Dim dsConfigReportPR As New DataSet

    Private TM As String
    Private TP As String
    Private TY As String
    Private TM2 As String
    Private TP2 As String
    Private TY2 As String
    Private TmpCol As String

#End Region

    Public Function GetFCol(ByVal TmpF As String, ByVal TmpFE As String) As String
        TmpF = TmpF
        TmpFE = TmpFE
        If Trim(TmpF) <> "" And Trim(TmpFE) <> "" Then
            Return TmpF & " , " & TmpFE
        ElseIf Trim(TmpF) <> "" Then
            Return TmpF
        Else
            Return TmpFE
        End If
    End Function

    Public Function getColOth() As String
        Dim othCol As String
        Dim coun As Integer = 0
        Try
            ds.Tables("configOth").Clear()
        Catch ex As Exception
        End Try

        sqlStr = "select * from PR_Configincome where IncomeCode ='oth' "
        da.GetDataset(ds, sqlStr, "configOth")
        If ds.Tables("configOth").Rows.Count <> 0 Then
            For Each dr In ds.Tables("configOth").Rows
                If coun <> 0 Then
                    othCol = othCol & ",'" & dr("IncomeAuto") & "'"
                Else
                    othCol = "'" & dr("IncomeAuto") & "'"
                End If
                coun += 1
            Next dr
        End If
        Return othCol
    End Function

    Public Function GetCol() As String
        dsConfigReportPR.Clear()
        Dim drPR As DataRow
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Me.MccConfigReport.Value & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        Dim TmpCol As String
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
        Else
            drPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
            TmpCol = GetFCol(drPR("Column11field") & "", drPR("Column11fieldE") & "")
        End If
        Return TmpCol
    End Function

    Public Function GetNetSalary() As Double
        Dim da1 As New Mydata(adoConn)
        Dim ds1 As New DataSet
        Dim da2 As New Mydata(adoConn)
        Dim ds2 As New DataSet
        Dim NetSalary As Double
        If (ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "elvonix" Or ChkCust = "Symemex" Or ChkCust = "ixvibex" Or ChkCust = "oblaren" Or ChkCust = "rex" Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik") Then
            sqlStr = "select Sum(Amount * IncomeTypeNum) as SumAmount From  PR_ConfigIncome INNER JOIN " & _
                      " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto " & _
                      " Where Personid = " & PersonID & " and PRT_Payment.IncomeAuto  in  ( " & TmpCol & " ) and " & _
                      " PayPeriod in (" & PeriodStr & " ) and Paymonth = '" & TM & "' " & _
                      " and PayYear = '" & TY & "' and ID_Company = " & CompanyID & " "
        ElseIf (ChkCust = "elnevio" Or ChkCust = "telleFen") Then
            sqlStr = "select Sum(Amount) as SumAmount From  PR_ConfigIncome INNER JOIN " & _
                     " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto " & _
                     " Where Personid = " & PersonID & " and PRT_Payment.IncomeAuto  in  ( " & TmpCol & " ) and " & _
                     " PayPeriod = '" & TP & "' and Paymonth = '" & TM & "' " & _
                     " and PayYear = '" & TY & "' and ID_Company = " & CompanyID & " "
        ElseIf (ChkCust = "quaranex") Then
            sqlStr = "select Sum(Amount * IncomeTypeNum) as SumAmount From  PR_ConfigIncome INNER JOIN " & _
                     " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto " & _
                     " Where Personid = " & PersonID & " and PRT_Payment.IncomeAuto  in  ( " & TmpCol & " ) and " & _
                     "((PayPeriod =  '" & TP & "'  and Paymonth = '" & TM & "' " & _
                     " and PayYear = '" & TY & "') or " & _
                     "(PayPeriod =  '" & TP2 & "'  and Paymonth = '" & TM2 & "' " & _
                     " and PayYear = '" & TY2 & "')) and " & _
                     "ID_Company = " & CompanyID & " "
        ElseIf ChkCust = "obvetia" And Me.chkobvetia.Checked = True Then
            sqlStr = "select Sum(Amount * IncomeTypeNum) as SumAmount From  PR_ConfigIncome INNER JOIN " & _
         " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto " & _
         " Where Personid = " & PersonID & " and PRT_Payment.IncomeAuto  in  ( " & IncomeAuto & " ) and " & _
         " PayPeriod = '" & TP & "' and Paymonth = '" & TM & "' " & _
         " and PayYear = '" & TY & "' and ID_Company = " & CompanyID & " "

        ElseIf ChkCust = "galvevex" And Me.chkobvetia.Checked = True Then
            sqlStr = "select Sum(Amount * IncomeTypeNum) as SumAmount From  PR_ConfigIncome INNER JOIN " & _
                    " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto " & _
                    " Where Personid = " & PersonID & " and PRT_Payment.IncomeAuto  in  ( " & IncomeAuto & " ) and " & _
                    " PayPeriod = '" & TP & "' and Paymonth = '" & TM & "' " & _
                    " and PayYear = '" & TY & "' and ID_Company = " & CompanyID & " "
        Else
            sqlStr = "select Sum(Amount * IncomeTypeNum) as SumAmount From  PR_ConfigIncome INNER JOIN " & _
                     " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto " & _
                     " Where Personid = " & PersonID & " and PRT_Payment.IncomeAuto  in  ( " & TmpCol & " ) and " & _
                     " PayPeriod = '" & TP & "' and Paymonth = '" & TM & "' " & _
                     " and PayYear = '" & TY & "' and ID_Company = " & CompanyID & " "
        End If


        ds1.Clear()
        da1.GetDataset(ds1, sqlStr, "NetSalary")
        If (ChkCust = "obvetia" And Me.chkobvetia.Checked = True) Or (ChkCust = "galvevex" And Me.chkobvetia.Checked = True) Then
            sqlStr = "select Sum(Amount * IncomeTypeNum) as SumAmount From  PR_ConfigIncome INNER JOIN " & _
                           " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto " & _
                           " Where Personid = " & PersonID & " and PRT_Payment.IncomeAuto  in  ('A0')" & _
                           " and  PayPeriod = '" & TP & "' and Paymonth = '" & TM & "' " & _
                           " and PayYear = '" & TY & "' and ID_Company = " & CompanyID & " "
            ds2.Clear()
            da2.GetDataset(ds2, sqlStr, "NetSalaryNum")

            NetSalary = Val(da1.DS_GetColum(Me, ds1, "SumAmount", "NetSalary") & "")
            NetSalary = Val(da2.DS_GetColum(Me, ds2, "SumAmount", "NetSalaryNum") & "") - NetSalary
        Else
            NetSalary = Val(da1.DS_GetColum(Me, ds1, "SumAmount", "NetSalary") & "")
        End If

        Return NetSalary

    End Function

End Class
