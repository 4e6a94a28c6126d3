''' <summary>
''' Marks the employees who file PND.91 themselves for the tax year PFYY (PRT_NoTax91: personid,
''' tax91_year). The PND.91 file screens leave these employees out of the file and list them in
''' their report of self-filers.
''' </summary>
Public Class Frmpersontest
    Inherits System.Windows.Forms.Form

    Friend WithEvents GridPerson As New DataGridView
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnClose As New Button
    Private dtPerson As DataTable

    Public Sub New()
        Text = "เลือกพนักงานที่ยื่นแบบด้วยตนเอง"
        Size = New Size(560, 460)
        StartPosition = FormStartPosition.CenterParent
        GridPerson.Dock = DockStyle.Fill
        GridPerson.AllowUserToAddRows = False
        GridPerson.AllowUserToDeleteRows = False
        btnSave.Text = "บันทึก"
        btnClose.Text = "ปิด"
        btnClose.DialogResult = DialogResult.Cancel
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        pnlButtons.Controls.AddRange(New Control() {btnClose, btnSave})
        Controls.Add(GridPerson)
        Controls.Add(pnlButtons)
        CancelButton = btnClose
    End Sub

    Private Sub Frmpersontest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text &= " " & PFYY
        dtPerson = QueryTable("SELECT PersonID, PersonCode, FnameT, LnameT FROM PNT_Person WHERE " & WhereUser & WhereCompany & " ORDER BY PersonCode")
        If dtPerson Is Nothing Then Exit Sub
        Dim selfFilers As DataTable = QueryTable("SELECT personid FROM PRT_NoTax91 WHERE tax91_year = @year", "@year", PFYY)
        dtPerson.Columns.Add("SelfFile", GetType(Boolean))
        For Each r As DataRow In dtPerson.Rows
            r("SelfFile") = selfFilers IsNot Nothing AndAlso selfFilers.Select("personid = " & Val(r("PersonID") & "")).Length > 0
        Next
        dtPerson.AcceptChanges()
        GridPerson.DataSource = dtPerson
        GridPerson.Columns("PersonID").Visible = False
        For Each c As DataGridViewColumn In GridPerson.Columns
            c.ReadOnly = c.Name <> "SelfFile"
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        GridPerson.EndEdit()
        If dtPerson Is Nothing Then Exit Sub
        BindingContext(dtPerson).EndCurrentEdit()
        Try
            For Each r As DataRow In dtPerson.Rows
                If r.RowState <> DataRowState.Modified OrElse CBool(r("SelfFile")) = CBool(r("SelfFile", DataRowVersion.Original)) Then Continue For
                ExecuteSql("DELETE FROM PRT_NoTax91 WHERE personid = @person AND tax91_year = @year", "@person", r("PersonID"), "@year", PFYY)
                If CBool(r("SelfFile")) Then
                    ExecuteSql("INSERT INTO PRT_NoTax91 (personid, tax91_year) VALUES (@person, @year)", "@person", r("PersonID"), "@year", PFYY)
                End If
            Next
            dtPerson.AcceptChanges()
            App.msgBoxNew.msgSaveComplete()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
