''' <summary>
''' Editor of one master-data table, the base of the master-data dialogs that the screens open
''' beside a list (employee record: frmCmb1 ... frmCmb6, frmPosition, frmInitial, frmEmpType,
''' frmCostCenter, frmBranchBank, frmBranchPF, frmSSF, frmTax, frmTaxadd; car loans: frmCarType,
''' frmCarColor, frmCarInsure; salary allocation: frmProJectCode, frmCostCentre). The caller
''' reloads its list after the dialog closes. A table keyed by a code that the user types
''' (branches, car masters) takes the key from the grid; the others get it from the database.
''' Tables kept per company show and add the rows of the current company.
''' </summary>
Public Class MasterTableForm
    Inherits System.Windows.Forms.Form

    Private ReadOnly tableName As String
    Private ReadOnly keyColumn As String
    Private ReadOnly keyIsCode As Boolean
    Private ReadOnly byCompany As Boolean
    Private ReadOnly columns() As String
    Private dtMaster As DataTable

    Friend WithEvents GridMaster As New DataGridView
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnClose As New Button

    Protected Sub New(ByVal caption As String, ByVal tableName As String, ByVal keyColumn As String, ByVal keyIsCode As Boolean,
                      ByVal byCompany As Boolean, ByVal ParamArray columns() As String)
        Me.tableName = tableName
        Me.keyColumn = keyColumn
        Me.keyIsCode = keyIsCode
        Me.byCompany = byCompany
        Me.columns = columns
        Text = caption
        Size = New Size(640, 420)
        StartPosition = FormStartPosition.CenterParent
        GridMaster.Dock = DockStyle.Fill
        btnSave.Text = "บันทึก"
        btnClose.Text = "ปิด"
        btnClose.DialogResult = DialogResult.Cancel
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        pnlButtons.Controls.AddRange(New Control() {btnClose, btnSave})
        Controls.Add(GridMaster)
        Controls.Add(pnlButtons)
        CancelButton = btnClose
    End Sub

    Private Sub MasterTableForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtMaster = QueryTable("SELECT " & keyColumn & ", " & String.Join(", ", columns) & " FROM " & tableName &
                              If(byCompany, " WHERE CompanyID = @company", "") & " ORDER BY " & keyColumn, "@company", CompanyID)
        GridMaster.DataSource = dtMaster
        If dtMaster IsNot Nothing AndAlso Not keyIsCode Then GridMaster.Columns(keyColumn).Visible = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        GridMaster.EndEdit()
        If dtMaster Is Nothing Then Exit Sub
        Dim where As String = " WHERE " & keyColumn & " = @key" & If(byCompany, " AND CompanyID = @company", "")
        Try
            For Each r As DataRow In dtMaster.Rows
                If r.RowState = DataRowState.Deleted Then
                    ExecuteSql("DELETE FROM " & tableName & where, "@key", r(keyColumn, DataRowVersion.Original), "@company", CompanyID)
                    Continue For
                End If
                If r.RowState <> DataRowState.Added And r.RowState <> DataRowState.Modified Then Continue For
                Dim p As New List(Of Object) From {"@company", CompanyID, "@newkey", r(keyColumn)}
                For i As Integer = 0 To columns.Length - 1
                    p.Add("@c" & i)
                    p.Add(r(columns(i)))
                Next
                If r.RowState = DataRowState.Added Then
                    Dim names As New List(Of String)(columns)
                    Dim values As New List(Of String)
                    For i As Integer = 0 To columns.Length - 1
                        values.Add("@c" & i)
                    Next
                    If keyIsCode Then names.Insert(0, keyColumn) : values.Insert(0, "@newkey")
                    If byCompany Then names.Add("CompanyID") : values.Add("@company")
                    ExecuteSql("INSERT INTO " & tableName & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", values) & ")", p.ToArray)
                Else
                    Dim sets As New List(Of String)
                    For i As Integer = 0 To columns.Length - 1
                        sets.Add(columns(i) & " = @c" & i)
                    Next
                    If keyIsCode Then sets.Add(keyColumn & " = @newkey")
                    p.Add("@key")
                    p.Add(r(keyColumn, DataRowVersion.Original))
                    ExecuteSql("UPDATE " & tableName & " SET " & String.Join(", ", sets) & where, p.ToArray)
                End If
            Next
            dtMaster.AcceptChanges()
            App.msgBoxNew.msgSaveComplete()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
