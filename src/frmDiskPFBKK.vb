' A Windows form that turns the user's filter choices into a SQL condition fragment stored in the
' shared ModulClass.WhGroup. GetWhGroup adds a group-code range, a person-code range and a bank
' branch match, and SqlText quotes each value it inserts. The OK button sets ChkBtn to "Normal"
' and then calls GetBay. Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class frmDiskPFBKK
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the mode of the last button action; btnOK sets it to "Normal" before calling GetBay.
    ''' </summary>
    Dim ChkBtn As String

    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
   
#Region "Function 2"
    

    ''' <summary>
    ''' Builds a string of cnt zeros by repeated concatenation, so cnt = 3 gives "000" and a cnt of
    ''' 0 or less gives "". With no As clause the result is returned as Object.
    ''' </summary>
    Public Function WriteZero(ByVal cnt As Integer)
        Dim i As Integer
         Dim F As String
         F = ""
         For i = 1 To cnt
            F = F & "0"
         Next
         WriteZero = F
   End Function

    ''' <summary>
    ''' Nothing or DBNull becomes "". Any other value is converted with CStr and each single quote
    ''' is doubled so it stays inside a quoted SQL literal, e.g. O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Replace(CStr(value), "'", "''")
    End Function

#End Region

 
#Region "Procedure 1"
    ''' <summary>
    ''' Clears WhGroup and then appends conditions that each begin with "and", so the caller must
    ''' place the result after an existing WHERE condition. Both limits are inclusive and compared
    ''' as text.
    ''' </summary>
    Private Sub GetWhGroup()
        ModulClass.WhGroup = ""
        If rdiGroup.Checked = True Then
            ' The selected group type picks which code column the limits apply to, e.g. "7" with
            ' limits A and C keeps PositionCode from 'A' to 'C'. Any value other than "1" to "11"
            ' adds no group condition.
            Select Case cmbGroup.Value
                Case "1"
                    ModulClass.WhGroup = ModulClass.WhGroup + " and PNM_Cmb1.cmb1Code >= '" & SqlText(cmbLimit1.Value) & "' and  PNM_Cmb1.cmb1Code  <= '" & SqlText(cmbLimit2.Value) & "'  "

                Case "2"
                    ModulClass.WhGroup = ModulClass.WhGroup + " and  PNM_Cmb2.cmb2Code >= '" & SqlText(cmbLimit1.Value) & "' and  PNM_Cmb2.cmb2Code  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "3"
                    ModulClass.WhGroup = ModulClass.WhGroup + " and  PNM_Cmb3.cmb3Code  >= '" & SqlText(cmbLimit1.Value) & "' and  PNM_Cmb3.cmb3Code  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "4"
                    ModulClass.WhGroup = ModulClass.WhGroup + " and  PNM_Cmb4.cmb4Code  >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb4.cmb4Code  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "5"
                    ModulClass.WhGroup = ModulClass.WhGroup + " and  PNM_Cmb5.cmb5Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb5.cmb5Code  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "6"
                    ModulClass.WhGroup = ModulClass.WhGroup + " and  PNM_Cmb6.cmb6Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb6.cmb6Code  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "7"
                    ModulClass.WhGroup = ModulClass.WhGroup + " and  PNM_Position.PositionCode >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Position.PositionCode  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "8"
                    ModulClass.WhGroup = ModulClass.WhGroup + " and PNM_Level.LevelCode >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Level.LevelCode  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "9"
                    ModulClass.WhGroup = ModulClass.WhGroup + " and ContractCode >= '" & SqlText(cmbLimit1.Value) & "' and ContractCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "10"
                    ModulClass.WhGroup = ModulClass.WhGroup + " and PNM_EmpType.EmpTypeCode >= '" & SqlText(cmbLimit1.Value) & "' and PNM_EmpType.EmpTypeCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "11"
                    ModulClass.WhGroup = ModulClass.WhGroup + " and TypeProcessSalaryCode >= '" & SqlText(cmbLimit1.Value) & "' and TypeProcessSalaryCode  <= '" & SqlText(cmbLimit2.Value) & "' "
            End Select
        End If

        ' The person-code range is appended after any group condition, using the same inclusive
        ' text comparison.
        If rdiPersonCode.Checked = True Then
            ModulClass.WhGroup = ModulClass.WhGroup + "and PNT_Person.PersonCode >= '" & SqlText(cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson2.Value) & "'  "
        End If

        ' Emptiness is checked on the displayed Text, but the condition compares branchPFid with
        ' the combo's Value.
        If Trim(mccBankName.Text) <> "" Then
            ModulClass.WhGroup = ModulClass.WhGroup + " and PRT_Datapay.branchPFid = '" & SqlText(mccBankName.Value) & "' "
        End If
    End Sub
#End Region

#Region "Procedure 2"
    Private Sub GetSum()

    End Sub
#End Region

    ''' <summary>
    ''' Marks the run as "Normal" so GetBay can tell which button started it.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ChkBtn = "Normal"
        GetBay()
    End Sub
End Class
