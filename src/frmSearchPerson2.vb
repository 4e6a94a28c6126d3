''' <summary>
''' Employee search dialog. The caller sets ModulClass.SearchForm (and ChkForm) and reads the
''' choice after ShowDialog from ModulClass.PersonCode and PersonID; both are empty when nothing
''' was chosen. "Resign" and "Other" (the screens of resigned staff) list resigned employees,
''' every other value the active ones. The welfare-loan screens ("Car", "Other") find the chosen
''' person in their own list through ckID.
''' </summary>
Public Class frmSearchPerson2
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtFind As New TextBox
    Friend WithEvents GridPerson As New DataGridView
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button
    Private dtPerson As DataTable

    Public Sub New()
        Text = "ค้นหาพนักงาน"
        Size = New Size(520, 480)
        StartPosition = FormStartPosition.CenterParent
        txtFind.Dock = DockStyle.Top
        GridPerson.Dock = DockStyle.Fill
        GridPerson.ReadOnly = True
        GridPerson.AllowUserToAddRows = False
        GridPerson.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        GridPerson.MultiSelect = False
        btnOK.Text = "ตกลง"
        btnCancel.Text = "ยกเลิก"
        btnCancel.DialogResult = DialogResult.Cancel
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        pnlButtons.Controls.AddRange(New Control() {btnCancel, btnOK})
        Controls.Add(GridPerson)
        Controls.Add(txtFind)
        Controls.Add(pnlButtons)
        AcceptButton = btnOK
        CancelButton = btnCancel
    End Sub

    ''' <summary>The person-status condition (" and ...") of the employees to list.</summary>
    Protected Overridable Function PersonStatus() As String
        If SearchForm = "Resign" Or SearchForm = "Other" Then Return WherePersonStatus0
        Return WherePersonStatus1
    End Function

    ''' <summary>Hands the chosen employee back to the caller.</summary>
    Protected Overridable Sub Choose(ByVal Code As String, ByVal ID As String)
        PersonCode = Code
        PersonID = ID
        If ChkForm = "Car" Or ChkForm = "Other" Then ckID = ID
    End Sub

    Private Sub frmSearchPerson2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PersonCode = ""
        PersonID = ""
        If ChkForm = "Car" Or ChkForm = "Other" Then ckID = ""
        Dim names As String = If(Lang = "E", "FnameE, LnameE", "FnameT, LnameT")
        dtPerson = QueryTable("SELECT PersonID, PersonCode, " & names & " FROM PNT_Person WHERE " &
                              WhereUser & WhereCompany & WhereChkDelete1 & PersonStatus() & " ORDER BY PersonCode")
        If dtPerson Is Nothing Then dtPerson = New DataTable
        GridPerson.DataSource = dtPerson
        If dtPerson.Columns.Contains("PersonID") Then GridPerson.Columns("PersonID").Visible = False
    End Sub

    ' Code or name containing the typed text.
    Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        Dim t As String = txtFind.Text.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
        Dim filter As String = ""
        If t <> "" Then
            For Each c As DataColumn In dtPerson.Columns
                If c.ColumnName <> "PersonID" Then
                    filter &= If(filter = "", "", " OR ") & "CONVERT([" & c.ColumnName & "], 'System.String') LIKE '*" & t & "*'"
                End If
            Next
        End If
        dtPerson.DefaultView.RowFilter = filter
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If GridPerson.CurrentRow Is Nothing Then Exit Sub
        Dim row As DataRowView = CType(GridPerson.CurrentRow.DataBoundItem, DataRowView)
        Choose(row("PersonCode") & "", row("PersonID") & "")
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub GridPerson_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GridPerson.CellDoubleClick
        If e.RowIndex >= 0 Then btnOK.PerformClick()
    End Sub
End Class
