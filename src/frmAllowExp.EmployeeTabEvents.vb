Option Compare Text
Imports Janus.Windows.GridEX
Partial Public Class frmAllowExp
    Inherits System.Windows.Forms.Form

    Private Sub chkshowcontri1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkshowcontri1.CheckedChanged
        ' Reload only when a person is chosen; otherwise toggling the checkbox does nothing.
        If cmbPerson32.Text <> "" Then
            Showdata2new()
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
            ObjRate.Dispose()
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

    ''' <summary>
    ''' "!" beside the period of tab 2: the employees paid in that period fill the employee list,
    ''' and the employee box opens.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If cmbPeriod2.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        GetPersonAll()
        cmbPerson32.SetDataBinding(ds, "PersonPeriod")
        GroupBox3.Enabled = True
    End Sub

    ''' <summary>
    ''' The employee chosen in the list: his PersonID goes to the hidden cmbPerson31 that the show and
    ''' the save of tab 2 read, his name to txtPersonName.
    ''' </summary>
    Private Sub cmbPerson32_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPerson32.ValueChanged
        cmbPerson31.Text = cmbPerson32.Value & ""
        txtPersonName.Text = ""
        If cmbPerson31.Text = "" Then Exit Sub
        Dim r() As DataRow = ds.Tables("PersonPeriod").Select("PersonID = " & Val(cmbPerson31.Text))
        If r.Length = 0 Then Exit Sub
        If Lang = "E" Then
            txtPersonName.Text = r(0)("FNameE") & "   " & r(0)("LNameE")
        Else
            txtPersonName.Text = r(0)("FNameT") & "   " & r(0)("LNameT")
        End If
    End Sub

    ''' <summary>
    ''' A code typed in the code box and Enter choose that employee of the list.
    ''' </summary>
    Private Sub txtPersonCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPersonCode.KeyUp
        If e.KeyCode <> Keys.Enter OrElse ds.Tables("PersonPeriod") Is Nothing Then Exit Sub
        Dim r() As DataRow = ds.Tables("PersonPeriod").Select("PersonCode = '" & Trim(txtPersonCode.Text).Replace("'", "''") & "'")
        If r.Length > 0 Then cmbPerson32.Value = r(0)("PersonID")
    End Sub

    ''' <summary>
    ''' แสดง of tab 2: the items of the chosen employee in the year, month and period of tab 2.
    ''' </summary>
    Private Sub btnShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow2.Click
        If df.Text = "" Or cmbPeriod2.Text = "" Or cmbYear2.Text = "" Or cmbPerson31.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Showdata2new()
    End Sub
End Class
