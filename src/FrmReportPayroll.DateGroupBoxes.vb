' Prepares the form's date-selection panels: each helper resets its pickers to today, month 1 or
' period 1, some first moving a group box to position 240, 168, and a button click closes the
' form.
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Public Sub GroupYearPeriod()
        GroupBox4.Left = 240
        GroupBox4.Top = 168
        ccmYear.Value = Now
        mccMonth.Value = 1
    End Sub

    Public Sub GroupYearPeriod2()
        ccmYear1.Value = Now
        mccMonth1.Value = 1
        ' The integer 1 is implicitly converted to the text "1".
        ccmPeriod1.Text = (1)
        ccmYear1.Visible = True
        mccMonth1.Visible = True
        ccmPeriod1.Visible = True
        Label8.Visible = True
        Label5.Visible = True
        Label4.Visible = True
    End Sub

    Public Sub GroupDay()
        GroupBox2.Left = 240
        GroupBox2.Top = 168
        ccb1.Value = Now
        ccb2.Value = Now
    End Sub
    Public Sub GroupDay1ccb()
        GroupBox2.Left = 240
        GroupBox2.Top = 168
        ccb1.Value = Now
        ccb2.Value = Now
        ' Hides the second date picker so only one day is chosen.
        ccb2.Visible = False
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()
    End Sub

End Class
