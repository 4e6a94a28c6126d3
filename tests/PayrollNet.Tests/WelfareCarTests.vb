''' <summary>
''' The car-purchase loan screen (frmWelfareCar). No menu opens it (frmMainCyber.MenuItem216 has no
''' handler), so it is opened as the other welfare screens are: an MDI child of the main window.
''' </summary>
Public Class WelfareCarTests

    ' Its Load lists the employees with a car loan (Loan002/Loan003) under the login's person filter,
    ' and shows the first one's loan (approved and received on a date, as the screen saves it).
    <Fact>
    Public Sub Car_loan_screen_opens_on_the_employees_with_a_car_loan()
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   EmployeeTests.AddEmployee("E000", "สมศรี")
                   Dim id As Integer = EmployeeTests.AddEmployee("E001", "สมชาย")
                   EmployeeTests.Sql("INSERT INTO WFM_Loan (Loan_Code, Loan_Description, Loan_Status) VALUES ('Loan002', N'ซื้อรถ', 1)")
                   EmployeeTests.Sql("INSERT INTO WFP_PersonLoan (Person_ID, Loan_Code, DocumentNo, LoanPay_Period, LoanPay_Money, Loan_Request, CompanyID, LoanApprove_Date, LoanReceive_Date) VALUES (@p0, 'Loan002', 'CAR-1', 12, 1000, 12000, 1, '2026-01-01', '2026-01-01')", id)
                   Dim f As New frmWelfareCar With {.MdiParent = FMain}
                   f.Show()
                   Application.DoEvents()
                   Assert.Equal("E001", f.txtPersonCode.Text)
                   Assert.Equal("E001  สมชาย  ใจดี", f.Label7.Text)
                   Assert.Equal("CAR-1", f.txtDocumentNo.Text)
                   f.Close()
               End Sub)
    End Sub

End Class
