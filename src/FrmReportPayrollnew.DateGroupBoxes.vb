' Sets up the date inputs of a payroll report form: each routine either moves a group box to
' position 240, 168 or makes its controls visible, then seeds the pickers with today's date or
' with month and period 1; a button closes the form.
Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents mccMonth1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label8 As Label
    Friend WithEvents ccmPeriod1 As ComboBox

#Region "Method"
#Region "GroupBox"

    Sub GroupYearPeriod()
        Me.GroupBox4.Left = 240
        Me.GroupBox4.Top = 168
        ccmYear.Value = Now
        mccMonth.Value = 1
    End Sub

    ''' <summary>
    ''' Unlike GroupYearPeriod, this leaves the group box where it is and instead shows the year,
    ''' month and period inputs with their labels.
    ''' </summary>
    Sub GroupYearPeriod2()
        ccmYear1.Value = Now
        mccMonth1.Value = 1
        ccmPeriod1.Text = 1
        ccmYear1.Visible = True
        mccMonth1.Visible = True
        ccmPeriod1.Visible = True
        Label8.Visible = True
        Label5.Visible = True
        Label4.Visible = True
    End Sub

    Sub GroupDay()
        Me.GroupBox2.Left = 240
        Me.GroupBox2.Top = 168
        ccb1.Value = Now
        ccb2.Value = Now
    End Sub

    ''' <summary>
    ''' Same as GroupDay, but hides ccb2, so only ccb1 remains for picking a single day.
    ''' </summary>
    Sub GroupDay1ccb()
        Me.GroupBox2.Left = 240
        Me.GroupBox2.Top = 168
        ccb1.Value = Now
        ccb2.Value = Now
        ccb2.Visible = False
    End Sub
#End Region
#End Region

#Region "Button"

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
#End Region

End Class
