' Supports a payroll report form by handling the choices that shape a report and by totalling one
' person's payments for the selected pay period. Option Compare Text makes string comparisons here
' case-insensitive, including the empty-string checks and the rpt_Name test. GetIncPerson reads
' the month, year and period controls, builds SQL in the shared sqlStr and fills the shared ds
' through da. ChkProvidentFDate uses the same members in the same way. Other handlers open dialogs
' or toggle controls.
Option Compare Text

Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    Friend WithEvents mccMonth As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents MccInDe As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rbJob As System.Windows.Forms.RadioButton
    Friend WithEvents btnSendMail As System.Windows.Forms.Button

    ''' <summary>
    ''' Set only when a drop-down closes. It stays empty unless the current report is the one tested
    ''' in MccInDe_CloseUp.
    ''' </summary>
    Dim TmpIncomeEng As String

    Public rpt_Name As String

    ''' <summary>
    ''' Loads this company's provident fund configuration into the "ProvidentFDate" table and passes
    ''' the first row's value back through the ByRef argument.
    ''' </summary>
    Private Sub ChkProvidentFDate(ByRef ProvidentFDate)
        sqlStr = " select * from PR_ConfigProvidentFund where ID_Company =" & CompanyID

        ' Clearing fails when the table does not exist yet, as on the first call. The empty Catch
        ' lets GetDataset then create it.
        Try
            ds.Tables("ProvidentFDate").Clear()

        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "ProvidentFDate")
        ProvidentFDate = ds.Tables("ProvidentFDate").Rows(0).Item("ProvidentFDate")
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim obj As New frmProcessWelfare
        obj.ShowDialog()
    End Sub

    Private Sub MccInDe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MccInDe.Click

    End Sub

    Private Sub MccInDe_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MccInDe.ValueChanged

    End Sub

    Private Sub MccInDe_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles MccInDe.CloseUp
        ' Resetting first keeps a value from an earlier selection from surviving into a different
        ' report.
        TmpIncomeEng = ""
        If rpt_Name = Report_Name.รายงานรายได้รายหักแต่ละรายการ Then
            TmpIncomeEng = CType(MccInDe.DropDownList, Janus.Windows.GridEX.GridEX).GetValue("IncomeNameE") & ""
        End If
    End Sub

    Private Sub Button1_ContextMenuChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.ContextMenuChanged

    End Sub

    Private Sub GroupBox7_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox7.Enter

    End Sub

    ''' <summary>
    ''' The ChkNoEmp option is visible only while the job grouping is selected.
    ''' </summary>
    Private Sub rbJob_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbJob.CheckedChanged
        If rbJob.Checked Then
            ChkNoEmp.Visible = True
        Else
            ChkNoEmp.Visible = False
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        GetConfigReportExcel()
    End Sub

    Public Function GetIncPerson(ByVal TmpPersonID As Long, ByVal TmpField As String, ByVal TmpFieldE As String) As Double
        Dim TmpMonth As String = Trim(mccMonth.Value).PadLeft(2, "0")
        Dim TmpPayYear As Date = Me.ccmYear.Value
        Dim TmpPayYearChr As String = TmpPayYear.Year
        Dim TmpPayPEriod As String = ccmPeriod.Text
        Dim tmpField2 As String
        ' Builds the IN list from both id strings. For example, "3,5" and "7" give "3,5,7". When
        ' both are empty, the function returns 0 without querying.
        If TmpField = "" Then
            If TmpFieldE = "" Then
                GetIncPerson = 0
                Exit Function
            Else
                tmpField2 = TmpFieldE
            End If
        Else
            If TmpFieldE = "" Then
                tmpField2 = TmpField
            Else
                tmpField2 = TmpField + "," + TmpFieldE
            End If
        End If

        ' Each amount is multiplied by its income type's IncomeTypeNum before summing. Quotes in
        ' the month and period are doubled for the SQL literal.
        sqlStr = " select sum(  PRT_Payment.Amount *  PR_ConfigIncome.IncomeTypeNum) as Inc From  PRT_Payment INNER JOIN                       PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Where ID_Company = " & CompanyID _
            & " and paymonth = '" & Replace(TmpMonth, "'", "''") & "'  " _
            & "and PayPEriod = '" & Replace(TmpPayPEriod, "'", "''") & "' " _
            & "and PayYear = '" & TmpPayYearChr & "' " _
            & "and Personid = " & TmpPersonID _
            & " and (PRT_Payment.IncomeAuto in ( " & tmpField2 & " )  ) "

        Try
            ds.Tables("AmountInc").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "AmountInc")
        GetIncPerson = 0

        If ds.Tables("AmountInc").Rows.Count > 0 Then
            ' SUM over no matching rows yields NULL. Appending "" turns it into an empty string,
            ' and Val maps that to 0.
            GetIncPerson = Val(ds.Tables("AmountInc").Rows(0)("Inc") & "")
        End If

        Return GetIncPerson
    End Function

    Private Sub btnEmailConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailConfig.Click
        Dim obj As New frmConfigEmail
        obj.ShowDialog()
        ' After the email settings dialog closes, the send button follows the ckEnable flag.
        btnSendMail.Enabled = ckEnable
    End Sub

End Class
