Option Compare Text

Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form

    Friend WithEvents rbJob As System.Windows.Forms.RadioButton
    Friend WithEvents ChkNoEmp As System.Windows.Forms.CheckBox

    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value & "", "'", "''")
    End Function

    Private Sub InsertLoss()
        Dim comNameText As String = SqlText(ComName)
        sqlStr = "Delete from PRT_TmpLossReport where Comname = '" & comNameText & "' "
        cmdExecute(sqlStr)

        sqlStr = "    INSERT INTO PRT_TmpLossReport " & _
                    "           (PersonID, Col, Amount, Inv, LDate , ComName ) " & _
                    "   SELECT     personid, col, PayAmountDetail AS amount, inv , PayDate as LDate , '" & comNameText & "' as ComName " & _
                    "    FROM vWLoss1 Where PersonID in (select Personid from PNT_Person Where  " & WhereUser & _
                    WhereCompany & WhereChkDelete1 & WherePersonStatus1 & "  ) and PayStatus = 'N' and ( RecDate < '" & ConvertDate(clcSLDate.Value) & "' Or RecDate IS null  ) " & _
                    " UNION " & _
                    "SELECT     personid, col, LossAmount AS amount, inv , RecDate as LDate , '" & comNameText & "' as ComName   FROM vwloss2   Where PersonID in (select Personid from PNT_Person Where  " & WhereUser & _
                    WhereCompany & WhereChkDelete1 & WherePersonStatus1 & "   ) " & _
                    " and RecDate >= '" & ConvertDate(clcSLDate.Value) & "'  and Recdate <= '" & ConvertDate(clcELDate.Value) & _
                    "'        " & _
                     " UNION " & _
                     " SELECT     personid, col, PayAmountDetail AS amount, inv , PayDate as LDate , '" & comNameText & "' as ComName     FROM vWLoss3 Where PersonID in (select Personid from PNT_Person Where  " & WhereUser & _
                     WhereCompany & WhereChkDelete1 & WherePersonStatus1 & "  ) and PayDate >= '" & ConvertDate(clcSLDate.Value) & "'  and PayDate <= '" & ConvertDate(clcELDate.Value) & "'   "


        cmdExecute(sqlStr)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim CG As New frmProcessWelfare
        CG.ShowDialog()
    End Sub


    Private Sub MccInDe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MccInDe_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MccInDe_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button1_ContextMenuChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.ContextMenuChanged

    End Sub

    Private Sub GroupBox7_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub XpGradientPanel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles XpGradientPanel1.Paint

    End Sub

    Private Sub gbLoanType_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rbJob_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbJob.CheckedChanged
        If rbJob.Checked = True Then
            ChkNoEmp.Visible = True
        Else
            ChkNoEmp.Visible = False
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Call GetConfigReportExcel()

    End Sub

    Public Function GetIncPerson(ByVal TmpPersonID As Long, ByVal TmpField As String, ByVal TmpFieldE As String) As Double
        Dim hasil As Double
        Dim s_IncomeAuto As String
        Dim mmonth As String = Trim(mccMonth.Value).PadLeft(2, "0"c)
        Dim myear As String
        Dim mperiod As String
        myear = ccmYear.Value.Year
        mperiod = SqlText(ccmPeriod.Text)
        If TmpField = "" Then
            If TmpFieldE = "" Then
                hasil = 0
                Return hasil
            Else
                s_IncomeAuto = TmpFieldE
            End If
        Else
            If TmpFieldE = "" Then
                s_IncomeAuto = TmpField
            Else
                s_IncomeAuto = TmpField & "," & TmpFieldE
            End If
        End If
        sqlStr = " select sum(  PRT_Payment.Amount *  PR_ConfigIncome.IncomeTypeNum) as Inc " & _
        "From  PRT_Payment INNER JOIN                       PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
        "Where ID_Company = " & CompanyID & " and paymonth = '" & SqlText(mmonth) & "' " & _
        " and PayPEriod = '" & mperiod & "' and PayYear = '" & myear & "' and Personid = " & TmpPersonID & " and (PRT_Payment.IncomeAuto in ( " & s_IncomeAuto & " ) " & _
            " ) "

        Try
            ds.Tables("AmountInc").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "AmountInc")
        hasil = 0
        If ds.Tables("AmountInc").Rows.Count > 0 Then
            hasil = Val(ds.Tables("AmountInc").Rows(0)("Inc") & "")
        End If

        Return hasil
    End Function

    Private Sub ChkModify_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkModify.CheckedChanged
    End Sub

End Class
