' Looks up the pay date for the chosen year, month and period and shows it in calenPayDate, and,
' for the "quavibex" setting only, keeps the period combo and the second month picker from both
' being in use. Because of Option Compare Text, the ChkCust checks match "quavibex" regardless of
' case. Two helpers pass a string to the UI thread through the delegates c and f2.
Option Compare Text

Imports System.Threading
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.GridEX.EditControls.GridEXItemComboDropDownEventArgs
Imports System.Data.SqlClient

Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    Friend WithEvents ccbYear As Janus.Windows.CalendarCombo.CalendarCombo

#Region "Class and Functio for access labels and listbox fromo other thread"
    Dim c As Func(Of String, Object)
    Public Class Amount
        Public cc As Integer
        Public incomeAuto As String
        Public amountcmb As Double
    End Class
    ''' <summary>
    ''' Runs delegate c on the UI thread only when called from another thread; on the UI thread it
    ''' does nothing, and it always returns Nothing.
    ''' </summary>
    Public Function AddLabel(st1 As String)
        If Me.InvokeRequired Then
            Me.Invoke(c, New Object() {st1})
        Else
        End If
        Return Nothing
    End Function

    Dim f2 As Func(Of String, Object)
    ''' <summary>
    ''' Same pattern as AddLabel, but through delegate f2.
    ''' </summary>
    Public Function AddListBox2(stateInfo2 As String)
        If Me.InvokeRequired Then
            Me.Invoke(f2, New Object() {stateInfo2})
        Else
        End If
        Return Nothing
    End Function
#End Region

    Private Sub Get_Period()
        ' The year goes through Module1.Convertyear and the month is left-padded, so "3" becomes
        ' "03". Single quotes are doubled before each value is placed in the SQL text.
        ModulClass.sqlStr = _
                   "SELECT  * FROM  PR_ConfigSetPeriod Where SetPeriodYear  = '" & Replace(Module1.Convertyear(ccmYear.Value), "'", "''") & "' and SetPeriodMonth ='" & Replace(Trim(mccMonth.Value).PadLeft(2, "0"), "'", "''") & _
                   "' and SetPeriodPeriod = '" & Replace(ccmPeriod.Text, "'", "''") & "'"
        Try
            ' Emptying the table first makes Rows(0) come from this query; the empty Catch covers
            ' the first call, before the table exists.
            ds.Tables("Period").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, ModulClass.sqlStr, "Period")
        ' With no matching row, or with a null pay date, the previous date stays shown.
        If ds.Tables("Period").Rows.Count > 0 AndAlso Not IsDBNull(ds.Tables("Period").Rows(0).Item("SetPeriodDatePay")) Then
            calenPayDate.Value = ds.Tables("Period").Rows(0).Item("SetPeriodDatePay")
        End If

    End Sub

    Private Sub ccmPeriod_SelectedValueChanged(sender As Object, e As EventArgs) Handles ccmPeriod.SelectedValueChanged
        If ChkCust = "quavibex" Then
            ' The lookup waits until year, month and period all have text.
            If ccmYear.Text <> "" And mccMonth.Text <> "" And ccmPeriod.Text <> "" Then
                Get_Period()
            End If
            If ccmPeriod.Text <> "" Then
                MccMonth2.Enabled = False
            Else
                MccMonth2.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Choosing a second month locks the period combo; clearing it unlocks the combo.
    ''' </summary>
    Private Sub MccMonth2_CloseUp(sender As Object, e As EventArgs) Handles MccMonth2.CloseUp
        If ChkCust = "quavibex" Then
            If MccMonth2.Text <> "" Then
                ccmPeriod.Enabled = False
            Else
                ccmPeriod.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' After the first month closes, MccMonth2 is locked again if a period is still chosen.
    ''' </summary>
    Private Sub mccMonth_CloseUp(sender As Object, e As EventArgs) Handles mccMonth.CloseUp
        If ChkCust = "quavibex" Then
            If ccmPeriod.Text <> "" Then
                MccMonth2.Enabled = False
            Else
                MccMonth2.Enabled = True
            End If

        End If

    End Sub


End Class
