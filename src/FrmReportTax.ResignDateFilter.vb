' Turns a resign-date filter on or off and builds the SQL fragments for it. When the check box is
' ticked, the date pickers and status radio buttons are enabled, and two fields are filled: a
' date-range clause and a status clause. When it is cleared, the controls are disabled and both
' fields are reset.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Starts with " and" so it can be appended after an existing WHERE condition.
    ''' </summary>
    Private sqlWhere As String
    Private ResignStatus As String

    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents CalendarCombo1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents CalendarCombo2 As Janus.Windows.CalendarCombo.CalendarCombo


    Private Sub ChkDateDetail()

        If CheckBox19.Checked = True Then
            RadioButton3.Enabled = 1
            RadioButton4.Enabled = 1
            RadioButton5.Enabled = 1
            CalendarCombo2.Enabled = 1
            CalendarCombo1.Enabled = 1
            Label9.Enabled = 1
            ' CalendarCombo2 gives the lower bound and CalendarCombo1 the upper bound, both
            ' inclusive, each quoted as text from ConvertDate.
            sqlWhere = " and (PNT_Resign.ResignDate >='" & ConvertDate(CalendarCombo2.Value) & "') and (PNT_Resign.ResignDate <= '" & ConvertDate(CalendarCombo1.Value) & "')"

            ' If no radio button is checked, ResignStatus keeps its previous value.
            If RadioButton3.Checked = True Then ResignStatus = " and (PNT_Resign.ResignStatus=1)"
            If RadioButton4.Checked = True Then ResignStatus = " and (PNT_Resign.ResignStatus=0)"
            If RadioButton5.Checked = True Then ResignStatus = ""
        Else
            RadioButton3.Enabled = 0
            RadioButton4.Enabled = 0
            RadioButton5.Enabled = 0
            CalendarCombo2.Enabled = 0
            CalendarCombo1.Enabled = 0
            Label9.Enabled = 0
            ' Reset to a single space, while ResignStatus is reset to empty.
            sqlWhere = " "
            ResignStatus = ""
        End If
    End Sub



    ''' <summary>
    ''' Rebuilds the filter fragments each time the check box toggles.
    ''' </summary>
    Private Sub CheckBox19_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox19.CheckedChanged
        Call ChkDateDetail()
    End Sub


End Class
