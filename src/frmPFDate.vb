''' <summary>
''' The provident-fund membership history of the employee in ModulClass.PersonID / PersonCode
''' (PRT_PFHistory: fund branch, start, end, counting date), which the employee record screen
''' writes when the fund dates change.
''' </summary>
Public Class frmPFDate
    Inherits System.Windows.Forms.Form

    Friend WithEvents GridHistory As New DataGridView

    Public Sub New()
        Size = New Size(560, 320)
        StartPosition = FormStartPosition.CenterParent
        GridHistory.Dock = DockStyle.Fill
        GridHistory.ReadOnly = True
        GridHistory.AllowUserToAddRows = False
        Controls.Add(GridHistory)
    End Sub

    Private Sub frmPFDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "ประวัติกองทุนสำรองเลี้ยงชีพ " & PersonCode
        GridHistory.DataSource = QueryTable("SELECT BranchPFID, StartDatePF, EndDatePF, CountDatePF FROM PRT_PFHistory WHERE PersonID = @person ORDER BY StartDatePF",
                                            "@person", Val(PersonID & ""))
    End Sub
End Class
