' Prepares the form's date and period inputs: three routines move a group box to one fixed spot,
' and each routine seeds its controls with the current date and, for month fields, the value 1.
' GroupDay1ccb hides the second date picker, and Button2 closes the form.
Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents mccMonth As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mccMonth1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ccmPeriod1 As System.Windows.Forms.ComboBox

    Sub GroupYearPeriod()
        ' Uses position 240,168, the same spot GroupDay gives GroupBox2.
        GroupBox4.Left = 240
        GroupBox4.Top = 168
        Me.ccmYear.Value = Now
        Me.mccMonth.Value = 1
    End Sub
    Sub GroupYearPeriod2()
       Me.ccmYear1.Value = Now
        Me.mccMonth1.Value = 1
        ' The integer 1 is converted implicitly to the text "1" for the combo box.
        Me.ccmPeriod1.Text = 1
        ' This routine also makes the second year, month and period controls and their labels
        ' visible.
        Me.ccmYear1.Visible = True
        Me.mccMonth1.Visible = True
        Me.ccmPeriod1.Visible = True
        Me.Label8.Visible = True
        Me.Label5.Visible = True
        Me.Label4.Visible = True
    End Sub
    Sub GroupDay()
        GroupBox2.Left = 240
        GroupBox2.Top = 168

        ccb1.Value = Now
        ccb2.Value = Now
    End Sub
    Sub GroupDay1ccb()
        GroupBox2.Left = 240
        GroupBox2.Top = 168
        ccb1.Value = Now
        ccb2.Value = Now
        ' Same as GroupDay, but ccb2 is hidden after being set to today's date.
        ccb2.Visible = False

    End Sub
   
    
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
