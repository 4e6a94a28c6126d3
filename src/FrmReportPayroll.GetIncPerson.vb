' Sums one person's payroll income for the month, period and year chosen on the form, multiplying
' each payment amount by its income type's IncomeTypeNum. The sum covers only the income item IDs
' in two comma-separated lists. GetIncPerson merges the lists and ToIdList validates them before
' they go into the SQL. The result is read back from the shared dataset table "AmountInc".
Option Compare Text
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public Function GetIncPerson(ByVal TmpPersonID As Long, ByVal TmpField As String, ByVal TmpFieldE As String) As Double
        Dim TmpF As String
        Dim TmpPeriod As String
        Dim TmpMonth As String
        Dim TmpYear As String

        ' Zero-pads the month to two digits, e.g. 3 becomes "03".
        TmpMonth = Trim(mccMonth.Value).PadLeft(2, "0"c)
        TmpYear = ccmYear.Value.Year
        TmpPeriod = ccmPeriod.Text


        ' If both lists are empty, returns 0 without querying; if one is empty, the other is used
        ' alone, so no stray comma reaches ToIdList.
        If TmpField = "" Then
            If TmpFieldE = "" Then
                GetIncPerson = 0
                Exit Function
            Else
                TmpF = TmpFieldE
            End If
        Else
            If TmpFieldE = "" Then
                TmpF = TmpField
            Else
                TmpF = TmpField & "," & TmpFieldE
            End If

        End If

        ' Throws ArgumentException on any non-integer entry, so only numbers are concatenated into
        ' the IN clause.
        TmpF = ToIdList(TmpF)

        sqlStr = " select sum(  PRT_Payment.Amount *  PR_ConfigIncome.IncomeTypeNum) as Inc From  PRT_Payment INNER JOIN                       PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Where ID_Company = " & _
                              CompanyID & " and paymonth = '" & TmpMonth.Replace("'", "''") & "'  and PayPEriod = '" & TmpPeriod.Replace("'", "''") & "' and PayYear = '" & TmpYear.Replace("'", "''") & "' and Personid = " & _
                              TmpPersonID & " and (PRT_Payment.IncomeAuto in ( " & TmpF & " )  ) "

        ' On the first call "AmountInc" may not exist yet, so Clear fails; that exception is
        ' ignored.
        Try
            ds.Tables("AmountInc").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "AmountInc")
        Dim TmpRes As Double
        TmpRes = 0

        If ds.Tables("AmountInc").Rows.Count > 0 Then
            ' SUM over no matching rows gives one null row; appending "" turns DBNull into an
            ' empty string, which Val reads as 0.
            TmpRes = Val(ds.Tables("AmountInc").Rows(0).Item("Inc") & "")
        End If
        Return TmpRes

    End Function

    Private Shared Function ToIdList(ByVal TmpList As String) As String
        Dim TmpIds As New System.Collections.Generic.List(Of String)
        ' For example, " 12, 7" becomes "12,7", while "5,," throws on its empty entries.
        For Each TmpItem As String In TmpList.Split(","c)
            Dim TmpId As Long
            If Not Long.TryParse(Trim(TmpItem), TmpId) Then
                Throw New ArgumentException("Invalid income item list.")
            End If
            TmpIds.Add(TmpId.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", TmpIds)
    End Function

    Private Sub btnEmailConfig_Click(sender As Object, e As EventArgs) Handles btnEmailConfig.Click
        If ChkCust = "custa" Then
            Dim FrmCEF As New frmConfigEmail
            FrmCEF.ShowDialog()
        Else
            Dim FrmMail As New frmConfigEmail
            FrmMail.ShowDialog()
            ' Only this branch refreshes btnSendMail from ckEnable after the dialog closes.
            btnSendMail.Enabled = ckEnable
        End If



    End Sub
End Class
