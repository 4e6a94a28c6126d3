''' <summary>
''' The employee record (frmPersonDetail): the standard save (UpdateDataPay) writes the pay data
''' the user edits on the screen.
''' </summary>
Public Class EmployeePayTests

    ' The salary (PNT_Person) and the bank and account (PRT_DataPay) changed after Edit, then Save.
    <Fact>
    Public Sub Salary_and_bank_account_changed_on_the_employee_record_are_saved()
        Dim id, bank As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = EmployeeTests.AddEmployee("E001", "สมชาย")
                   bank = CInt(EmployeeTests.Sql("INSERT INTO PRM_BankName (BankNameT, BankNameCode) VALUES (@p0, '004'); SELECT @@IDENTITY", "กสิกรไทย"))
                   m.MenuItem2.PerformClick()
                   Application.DoEvents()
                   Dim f As frmPersonDetail = m.MdiChildren.OfType(Of frmPersonDetail)().Single()
                   EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                   f.txtSalary.Text = "18500"
                   f.cmbBankName.Value = bank
                   f.txtAccountNO.Text = "5550001"
                   EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                   f.Close()
               End Sub)
        Assert.Equal({CStr(Tmsg.บันทึกข้อมูลเรียบร้อย)}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal(18500.0, CDbl(EmployeeTests.Sql("SELECT Salary FROM PNT_Person WHERE PersonID = @p0", id)))
        Assert.Equal(bank & ",5550001", EmployeeTests.Values("SELECT BankNameID FROM PRT_DataPay WHERE PersonID = @p0 UNION ALL SELECT AccountNO FROM PRT_DataPay WHERE PersonID = @p0", id))
    End Sub

End Class
