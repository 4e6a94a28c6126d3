Option Compare Text
Imports Janus.Windows.GridEX
Partial Public Class frmAllowExp
    Inherits System.Windows.Forms.Form

    Private Sub chkshowcontri1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkshowcontri1.CheckedChanged
        ' Reload only when a person is chosen; otherwise toggling the checkbox does nothing.
        If cmbPerson32.Text <> "" Then
            ShowInDenew()
        End If
    End Sub

    Private Sub chkshowcontri_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkshowcontri.CheckedChanged
        ComboDetailAllow()
        If cmbDetail.Text <> "" Then
            ShowData()
        End If
    End Sub

    Private Sub GridEX1_ColumnButtonClick(sender As Object, e As ColumnActionEventArgs) Handles GridEX1.ColumnButtonClick
        If e.Column.Index = 5 Then 'Call New rate screen
            Dim ObjRate As New FormRate
            ObjRate.ShowDialog()
            ' ShowDialog blocks, so currencies reload only after the rate screen closes.
            GetCurrency()
        End If
    End Sub

    ''' <summary>
    ''' Same handling as the GridEX1 rate button.
    ''' </summary>
    Private Sub GridEX2_ColumnButtonClick(sender As Object, e As ColumnActionEventArgs) Handles GridEX2.ColumnButtonClick
        If e.Column.Index = 5 Then 'Call New rate screen
            Dim ObjRate As New FormRate
            ObjRate.ShowDialog()
            GetCurrency()
        End If
    End Sub

    ' ShowInDenew's code is not in this source.
    Private Sub ShowInDenew()
    End Sub
End Class
