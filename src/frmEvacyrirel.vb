''' <summary>
''' Chooses the evaluation year and month (EVM_Year.yea_nameT, EVM_Month.mon_nameT) for the
''' salary-adjustment evaluation export (customer cyrirel). EvaP_Excel is "Y" when the user asks
''' for the export, "N" when the dialog is closed without it.
''' </summary>
Public Class frmEvacyrirel
    Inherits System.Windows.Forms.Form

    Public EvaP_Excel As String = "N"
    Public EvaP_Year As String
    Public EvaP_Month As String

    Friend WithEvents cmbYear As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents cmbMonth As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents btnExcel As New Button
    Friend WithEvents btnClose As New Button

    Public Sub New()
        Text = "ประเมินผล"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 110)
        Controls.Add(New Label With {.Text = "ปี", .Bounds = New Rectangle(10, 14, 60, 20)})
        cmbYear.Bounds = New Rectangle(75, 12, 210, 22)
        Controls.Add(New Label With {.Text = "เดือน", .Bounds = New Rectangle(10, 44, 60, 20)})
        cmbMonth.Bounds = New Rectangle(75, 42, 210, 22)
        btnExcel.Text = "Excel"
        btnExcel.Bounds = New Rectangle(130, 75, 75, 26)
        btnClose.Text = "ปิด"
        btnClose.Bounds = New Rectangle(210, 75, 75, 26)
        btnClose.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {cmbYear, cmbMonth, btnExcel, btnClose})
        CancelButton = btnClose
    End Sub

    Private Sub frmEvacyrirel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill(cmbYear, QueryTable("SELECT yea_nameT FROM EVM_Year ORDER BY yea_id"))
        Fill(cmbMonth, QueryTable("SELECT mon_nameT FROM EVM_Month ORDER BY mon_id"))
    End Sub

    Private Sub Fill(ByVal cmb As ComboBox, ByVal t As DataTable)
        If t Is Nothing Then Exit Sub
        For Each r As DataRow In t.Rows
            cmb.Items.Add(r(0) & "")
        Next
        If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
    End Sub

    Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        EvaP_Year = cmbYear.Text
        EvaP_Month = cmbMonth.Text
        EvaP_Excel = "Y"
        DialogResult = DialogResult.OK
    End Sub
End Class
