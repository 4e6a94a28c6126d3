' Event handlers that decide which loading routines to run when the employee type, the work-age
' radio buttons, the limit or period fields change, plus digit-only filters for two text boxes and
' a button that opens the grade import dialog. Option Compare Text makes every string comparison
' in this file case-insensitive.
Option Compare Text

Partial Public Class FrmConfigperBonus
    Inherits System.Windows.Forms.Form

    Private Sub mccEmpType_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccEmpType.CloseUp
        ' Nothing reloads unless both limit boxes hold non-blank text; Trim makes a
        ' whitespace-only entry count as blank.
        If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
        Else
            If mccEmpType.Text <> "" Then

                ' With year, month and period all blank, the checked radio button picks the
                ' loader: RadioButton4 runs gettranperson and RadioButton1 runs
                ' getworkagepassdate. Any filled date field, or neither button checked, falls
                ' through to getgrid4 followed by getpersonstr.
                If Trim(cmbYear.Text) = "" And Trim(cmbMonth.Text) = "" _
                    And Trim(cmbPeriod.Text) = "" And RadioButton4.Checked = True Then
                    gettranperson()

                ElseIf Trim(cmbYear.Text) = "" And Trim(cmbMonth.Text) = "" _
                    And Trim(cmbPeriod.Text) = "" And RadioButton1.Checked = True Then
                    getworkagepassdate()
                Else
                    getgrid4()
                    getpersonstr()
                End If

            Else
                If Trim(cmbYear.Text) = "" And Trim(cmbMonth.Text) = "" _
                    And Trim(cmbPeriod.Text) = "" And RadioButton4.Checked = True Then
                    gettranperson()

                ElseIf Trim(cmbYear.Text) = "" And Trim(cmbMonth.Text) = "" _
                    And Trim(cmbPeriod.Text) = "" And RadioButton1.Checked = True Then
                    getworkagepassdate()
                Else
                    getgrid4()
                    getpersonstr()
                End If

            End If
        End If
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Keys that are neither numeric nor control characters such as Backspace are swallowed by
        ' setting Handled, so typed input stays digits only.
        If Not IsNumeric(e.KeyChar) Then
            If Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If Not IsNumeric(e.KeyChar) Then
            If Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' This runs when a button is checked or unchecked; each block tests Checked, so only the
    ''' currently checked button's block acts. These tests compare raw text without Trim, unlike the
    ''' employee-type handlers.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getpersonstr()
        ElseIf RadioButton1.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And cmbPeriod.Text <> "" Then
            getgrid4()
            getpersonstr()
        Else
            ' If exactly one text box is filled, no branch matches and nothing reloads. For
            ' example, TextBox1 "3" with TextBox2 blank does nothing.
            If RadioButton1.Checked = True And TextBox1.Text <> "" And TextBox2.Text <> "" And cmbPeriod.Text = "" Then
                getworkagepassdate()
            Else
                ' Whenever a period is selected, getgrid4 runs before the work-age loader.
                If RadioButton1.Checked = True And TextBox1.Text <> "" And TextBox2.Text <> "" And cmbPeriod.Text <> "" Then
                    getgrid4()
                    getworkagepassdate()
                End If
            End If
        End If

        If RadioButton4.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And cmbPeriod.Text = "" Then
            getpersonstr()
        ElseIf RadioButton4.Checked = True And TextBox1.Text = "" And TextBox2.Text = "" And cmbPeriod.Text <> "" Then
            getgrid4()
            getpersonstr()
        Else
            ' RadioButton4 uses getworkage where RadioButton1 uses getworkagepassdate. For
            ' example, TextBox1 "1", TextBox2 "5" and a blank period run getworkage alone.
            If RadioButton4.Checked = True And TextBox1.Text <> "" And TextBox2.Text <> "" And cmbPeriod.Text = "" Then
                getworkage()
            Else
                If RadioButton4.Checked = True And TextBox1.Text <> "" And TextBox2.Text <> "" And cmbPeriod.Text <> "" Then
                    getgrid4()
                    getworkage()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Applies the same limit check and selection rules as the CloseUp handler on every value
    ''' change.
    ''' </summary>
    Private Sub mccEmpType_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccEmpType.ValueChanged

        If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
        Else
            If mccEmpType.Text <> "" Then
                If Trim(cmbYear.Text) = "" And Trim(cmbMonth.Text) = "" _
                    And Trim(cmbPeriod.Text) = "" And RadioButton4.Checked = True Then
                    gettranperson()

                ElseIf Trim(cmbYear.Text) = "" And Trim(cmbMonth.Text) = "" _
                    And Trim(cmbPeriod.Text) = "" And RadioButton1.Checked = True Then
                    getworkagepassdate()

                Else
                    getgrid4()
                    getpersonstr()

                End If

            Else
                If Trim(cmbYear.Text) = "" And Trim(cmbMonth.Text) = "" _
                   And Trim(cmbPeriod.Text) = "" And RadioButton4.Checked = True Then
                    gettranperson()

                ElseIf Trim(cmbYear.Text) = "" And Trim(cmbMonth.Text) = "" _
                    And Trim(cmbPeriod.Text) = "" And RadioButton1.Checked = True Then
                    getworkagepassdate()

                Else
                    getgrid4()
                    getpersonstr()

                End If

            End If
        End If

    End Sub


    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Using disposes the import form once the modal dialog closes; the dialog result is not
        ' examined.
        Using fg As New frmImportGrade
            fg.ShowDialog()
        End Using
    End Sub
End Class
