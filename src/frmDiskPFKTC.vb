' Turns the form's filter choices into a SQL condition fragment and starts processing from the OK
' button. GetWhGroup clears and rebuilds the shared WhGroup string from the group-range or
' person-range selection plus an optional bank filter. btnOK_Click sets ChkBtn and then calls
' GetBay. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop.Excel

Partial Public Class frmDiskPFKTC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' btnOK_Click sets this to "Normal" immediately before calling GetBay.
    ''' </summary>
    Private ChkBtn As String
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Builds a string of cnt zeros by appending one "0" per pass, so 3 gives "000". Zero or a
    ''' negative count skips the loop and returns "". With no declared return type, the result comes
    ''' back as Object.
    ''' </summary>
    Function WriteZero(ByVal cnt As Integer)
        Dim i As Integer, zeros As String
        zeros = ""
        For i = 1 To cnt
            zeros &= "0"
        Next i
        Return zeros
    End Function

    ''' <summary>
    ''' Appending "" turns Nothing into an empty string. Doubling each single quote, as in O'Neil to
    ''' O''Neil, keeps the value inside a quoted SQL literal.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(CStr(value & ""), "'", "''")
    End Function

    Private Sub GetWhGroup()
        ' Cleared first so repeated calls never stack old clauses onto new ones.
        WhGroup = ""
        If rdiGroup.Checked = True Then
            ' The group code picks which code column gets an inclusive range from cmbLimit1 to
            ' cmbLimit2. For example, "7" with limits A and C gives PositionCode >= 'A' and <=
            ' 'C'. Any other value adds nothing. The codes compare as text, so '10' sorts before
            ' '9'.
            Select Case cmbGroup.Value
                Case "1"
                    WhGroup &= " and PNM_Cmb1.cmb1Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb1.cmb1Code  <= '" & SqlText(cmbLimit2.Value) & "'  "
                Case "2"
                    WhGroup &= " and PNM_Cmb2.cmb2Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb2.cmb2Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "3"
                    WhGroup &= " and PNM_Cmb3.cmb3Code  >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb3.cmb3Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "4"
                    WhGroup &= " and PNM_Cmb4.cmb4Code  >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb4.cmb4Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "5"
                    WhGroup &= " and PNM_Cmb5.cmb5Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb5.cmb5Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "6"
                    WhGroup &= " and PNM_Cmb6.cmb6Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb6.cmb6Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "7"
                    WhGroup &= " and PNM_Position.PositionCode >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Position.PositionCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "8"
                    WhGroup &= " and PNM_Level.LevelCode >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Level.LevelCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "9"
                    WhGroup &= " and PNM_Contract.ContractT >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Contract.ContractT  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "10"
                    WhGroup &= " and PNM_EmpType.EmpTypeCode >= '" & SqlText(cmbLimit1.Value) & "' and PNM_EmpType.EmpTypeCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "11"
                    WhGroup &= " and PNM_TypeProcessSalary.TypeProcessSalaryCode >= '" & SqlText(cmbLimit1.Value) & "' and PNM_TypeProcessSalary.TypeProcessSalaryCode  <= '" & SqlText(cmbLimit2.Value) & "' "
            End Select
        End If

        ' This check is separate from the group check, so if both radios were checked, both ranges
        ' would be added.
        If rdiPersonCode.Checked = True Then
            WhGroup &= "and PNT_Person.PersonCode >= '" & SqlText(cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson2.Value) & "'  "
        End If
        ' The trimmed display text only decides whether to filter at all. The clause itself uses
        ' the combo's Value.
        If Trim(mccBankName.Text) <> "" Then
            WhGroup &= " and PRT_Datapay.branchPFid = '" & SqlText(mccBankName.Value) & "' "
        End If
    End Sub

    Private Sub GetSum()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ChkBtn = "Normal"
        GetBay()
    End Sub
End Class
