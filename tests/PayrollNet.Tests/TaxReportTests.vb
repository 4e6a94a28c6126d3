Imports System.IO

''' <summary>
''' The tax and social-security prints (FrmReportTax's ภาพก่อนพิมพ์) and files after January 2026
''' is processed for two employees on 30,000 and 20,000 a month, salary taxed under section 4010.
''' </summary>
Public Class TaxReportTests

    Private Shared Ids As Integer()

    ''' <summary>A new database, the two employees processed for January 2026 (call on the UI thread).</summary>
    Private Shared Sub Processed()
        StartBehindLicence(1)
        SeedCompanySettings()
        Execute("UPDATE PR_ConfigIncome SET IDAllwSect = '4010' WHERE IncomeAuto = 'A1'")
        Ids = {SeedEmployee("E001", 30000), SeedEmployee("E002", 20000)}
        Execute("UPDATE PNT_Person SET IdentityID = '3210987654321' WHERE PersonID = @p", "@p", Ids(1))
        RunPayroll("2026", 1, "01")
    End Sub

    ''' <summary>
    ''' Opens the report from its menu item, lets fill set the screen as the user would, presses
    ''' ภาพก่อนพิมพ์ and returns the report file and the rows of the query it was handed (with select).
    ''' </summary>
    Private Shared Function Preview(ByVal item As ToolStripMenuItem, ByVal fill As Action(Of FrmReportTax), ByVal selectList As String, ByRef file As String) As DataTable
        Dim sql As String = Nothing, f1 As String = Nothing
        Checked(Sub()
                    WhenShown(Of FrmReportTax)(Sub(f)
                                                   f.ccmYear.Value = New Date(2026, 1, 1)
                                                   f.cmbOrd.SelectedIndex = 0
                                                   fill(f)
                                                   Dim before As Integer = Application.OpenForms.Count
                                                   f.Button1.PerformClick()
                                                   sql = f.cry1.SQLQuery
                                                   f1 = f.cry1.ReportFileName
                                                   For Each w As Form In Application.OpenForms.Cast(Of Form)().Skip(before).ToList()
                                                       w.Close()
                                                   Next
                                                   f.Close()
                                               End Sub)
                    item.Enabled = True
                    item.PerformClick()
                End Sub)
        file = f1
        Assert.True(sql IsNot Nothing AndAlso sql.Trim() <> "", "no query; messages: " & String.Join(" / ", Messages))
        Return Query("SELECT " & selectList & " " & sql)
    End Function

    Private Shared ReadOnly Property Main As frmMainCyber
        Get
            Return DirectCast(FMain, frmMainCyber)
        End Get
    End Property

    ' PND.1 (MenuItem36): January's salary and withheld tax of each employee reach the report
    ' through PRT_TmpReportTax.
    <Fact>
    Public Sub PND1_print_lists_each_employees_income_and_tax()
        Dim rows As DataTable = Nothing, file As String = Nothing, tax As New List(Of Double)
        Ui.Run(Sub()
                   Processed()
                   tax.AddRange(Ids.Select(Function(id) Payment(id, "2026", "01", "01")("E5")))
                   rows = Preview(Main.MenuItem36, Sub(f) f.mccMonth.Value = 1, "PNT_Person.PersonCode, PRT_TmpReportTax.*", file)
               End Sub)
        Dim got = rows.Rows.Cast(Of DataRow)().Select(Function(r) r("PersonCode") & "/" & Val(r("AllwType1A") & "") & "/" & Val(r("IncTax") & "")).ToList()
        Assert.True(tax(0) > 0)
        Assert.Equal({"E001/30000/" & tax(0), "E002/20000/" & tax(1)}, got)
    End Sub

End Class
