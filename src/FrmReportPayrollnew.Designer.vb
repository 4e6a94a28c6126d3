Partial Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents ccbendPeriod As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccbstartPeriod As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ChkResing As System.Windows.Forms.CheckBox
    Friend WithEvents NoResing As System.Windows.Forms.CheckBox
    Friend WithEvents ChkNoEmp As System.Windows.Forms.CheckBox
End Class
