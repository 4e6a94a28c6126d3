''' <summary>
''' The report groupings of the current company (PRM_GroupReport). Each of Group1 to Group3 holds
''' comma-separated grouping codes (1 to 6 the organisation levels of tbllabel, 7 employee code,
''' 8 company, 9 cost centre, 10 position; names from getStr), e.g. "1,2" groups by level 1, then
''' level 2. The report screens reload their grouping list after the dialog closes.
''' </summary>
Public Class FrmGroupReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents GridGroup As New DataGridView
    Friend WithEvents lblCodes As New Label
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnClose As New Button
    Private dtGroup As DataTable
    Private bsGroup As New BindingSource

    Public Sub New()
        Text = "กลุ่มรายงาน"
        Size = New Size(620, 420)
        StartPosition = FormStartPosition.CenterParent
        GridGroup.Dock = DockStyle.Fill
        GridGroup.AllowUserToAddRows = False
        lblCodes.Dock = DockStyle.Top
        lblCodes.Height = 40
        btnSave.Text = "บันทึก"
        btnClose.Text = "ปิด"
        btnClose.DialogResult = DialogResult.Cancel
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        pnlButtons.Controls.AddRange(New Control() {btnClose, btnSave})
        Controls.Add(GridGroup)
        Controls.Add(lblCodes)
        Controls.Add(pnlButtons)
        CancelButton = btnClose
    End Sub

    Private Sub FrmGroupReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim codes As String = ""
        For i As Integer = 1 To 10
            codes &= If(i = 1, "", ",  ") & i & " = " & getStr(CStr(i))
        Next
        lblCodes.Text = codes
        dtGroup = QueryTable("SELECT ID_GroupReport, Group1, Group2, Group3 FROM PRM_GroupReport WHERE ID_Company = @company ORDER BY ID_GroupReport", "@company", CompanyID)
        bsGroup.DataSource = dtGroup
        GridGroup.DataSource = bsGroup
        If dtGroup IsNot Nothing Then
            GridGroup.Columns("ID_GroupReport").Visible = False
            dtGroup.Rows.Add()
        End If
    End Sub

    ' While the grid writes a typed value, the list's events are held: in a list sorted by a header click the row moves, and Mono's
    ' grid, told of the move before its edit has ended, wrote the value again into each row sliding under the line.
    Private Sub GridGroup_CellValidated(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GridGroup.CellValidated
        bsGroup.RaiseListChangedEvents = False
    End Sub

    Private Sub GridGroup_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GridGroup.CellEndEdit
        bsGroup.RaiseListChangedEvents = True
        If dtGroup.Select("Group1 IS NULL AND Group2 IS NULL AND Group3 IS NULL").Length = 0 Then dtGroup.Rows.Add()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        GridGroup.EndEdit()
        If dtGroup Is Nothing Then Exit Sub
        bsGroup.EndEdit()
        Try
            For Each r As DataRow In dtGroup.Rows
                If r.RowState <> DataRowState.Deleted AndAlso r("Group1") & r("Group2") & r("Group3") & "" = "" Then Continue For
                Select Case r.RowState
                    Case DataRowState.Added
                        ExecuteSql("INSERT INTO PRM_GroupReport (ID_Company, Group1, Group2, Group3) VALUES (@company, @g1, @g2, @g3)",
                                   "@company", CompanyID, "@g1", r("Group1") & "", "@g2", r("Group2") & "", "@g3", r("Group3") & "")
                    Case DataRowState.Modified
                        ExecuteSql("UPDATE PRM_GroupReport SET Group1 = @g1, Group2 = @g2, Group3 = @g3 WHERE ID_GroupReport = @id",
                                   "@g1", r("Group1") & "", "@g2", r("Group2") & "", "@g3", r("Group3") & "", "@id", r("ID_GroupReport"))
                    Case DataRowState.Deleted
                        ExecuteSql("DELETE FROM PRM_GroupReport WHERE ID_GroupReport = @id", "@id", r("ID_GroupReport", DataRowVersion.Original))
                End Select
            Next
            FrmGroupReport_Load(Nothing, Nothing)
            App.msgBoxNew.msgSaveComplete()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
