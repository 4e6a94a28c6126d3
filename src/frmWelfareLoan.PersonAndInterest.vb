' Looks up an employee by code, computes a loan's interest into the InterestDay field, and removes
' unpaid rows from the loan grid. FindPerson and clsGrid share the ds dataset filled through da.
Option Compare Text
Imports System.Data.SqlClient

Partial Class frmWelfareLoan
    Inherits System.Windows.Forms.Form

    Friend WithEvents Charge_Period As System.Windows.Forms.NumericUpDown
    Friend WithEvents StatusBar1 As NETXP.Controls.Bars.StatusBar
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPersonID As System.Windows.Forms.TextBox
    Friend WithEvents chkOld As System.Windows.Forms.CheckBox
    Friend WithEvents chkInFix As System.Windows.Forms.CheckBox

    Dim InterestDay As Double
    Dim SelectQuery_Cls As New Cls_SelectQuery
    Dim LoanID As String
    Private Sub FindPerson()
        Try
            ' Clearing is wrapped in Try so the first lookup, before the FindPerson table exists,
            ' does not fail.
            ds.Tables("FindPerson").Clear()
        Catch ex As Exception
        End Try

        ' Single quotes are doubled so the typed code stays inside the SQL string literal.
        da.GetDataset(ds, "FindPerson", SelectQuery_Cls.Load_Person("  and PersonCode='" & txtPersonCode.Text.Replace("'", "''") & "' "))
        Try

            ' Only the first match is used; with none, the code box is refocused and selected for
            ' retyping.
            If ds.Tables("FindPerson").Rows.Count > 0 Then
                Label7.Text = ds.Tables("FindPerson").Rows(0).Item("PersonDesc1")
                PersonID = ds.Tables("FindPerson").Rows(0).Item("PersonID")
                txtPersonID.Text = PersonID
            Else
                StatusBar1.Panels(0).Text = "ไม่พบรหัสพนักงานนี้"
                MsgBox("ไม่พบรหัสพนักงานนี้ กรุณาตรวจสอบอีกครั้ง", MsgBoxStyle.Critical, "เตือน")
                txtPersonCode.Focus()
                txtPersonCode.SelectAll()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The result goes to InterestDay, not the return value. Fixed-rate example: request 12000,
    ''' charge 12, period 12 gives Ceiling(12000*12/100/12) = 120.
    ''' </summary>
    Function calInterestDay(ByVal Loan As Double)
        If ChkCust = "puma" Then
            ' Format "#.00" rounds to two decimals before the text is stored back as a Double.
            InterestDay = Format((NudLoanRequest.Text * (NudCharge.Text / 100)) / 12, "#.00")
        ElseIf ChkCust = "prilato" Then
            InterestDay = Format((Loan * (NudCharge.Text / 100)) / 365, "#.00")
        Else
            If chkOld.Checked = True Then
                InterestDay = Format((Loan * (NudCharge.Text / 100)) / 12, "#.00")
            Else
                If chkInFix.Checked = True Then
                    If ChkCust = "ralvitix" Then
                        ' A nonzero Charge_Period replaces the loan period as divisor.
                        If Charge_Period.Text <> 0 Then
                            InterestDay = Math.Ceiling(Convert.ToDouble(NudLoanRequest.Value) * NudCharge.Text / 100 / Charge_Period.Text)
                        Else
                            InterestDay = Math.Ceiling(Convert.ToDouble(NudLoanRequest.Value) * NudCharge.Text / 100 / Convert.ToDouble(NudLoanPeriod.Value))
                        End If
                    Else
                        InterestDay = Math.Ceiling(Convert.ToDouble(NudLoanRequest.Value) * NudCharge.Text / 100 / Convert.ToDouble(NudLoanPeriod.Value))
                    End If
                Else
                    ' Ceiling runs before dividing by 365, so loan 10000 at 5 gives 500/365, about
                    ' 1.37.
                    InterestDay = Math.Ceiling(Loan * (NudCharge.Text / 100)) / 365
                End If
            End If
        End If
        Return Nothing
    End Function
    Private Sub clsGrid()
        GridEX_Laon.MoveFirst()
        If ds.Tables("LoanDetail").Rows.Count <> 0 Then
            Try
                LoanID = ds.Tables("LoanDetail").Rows(0).Item("PersonLoan_ID")
            Catch ex As Exception
            End Try
        End If
        ' The loop runs the starting RowCount times; rows with StatusPayComplete False go to
        ' DeleteRow, paid rows are stepped past.
        For row As Integer = 0 To GridEX_Laon.RowCount - 1
            If GridEX_Laon.GetValue("StatusPayComplete") = False Then
                Call DeleteRow(GridEX_Laon)
                GridEX_Laon.UpdateData()
            Else
                GridEX_Laon.MoveNext()
            End If
        Next row
        GridEX_Laon.UpdateData()

    End Sub
End Class
