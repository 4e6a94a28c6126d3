' Builds the SQL filter text that this form keeps in WhGroup, reading its filter controls in a
' fixed order: the ticked grid rows, then a group-code or person-code range, then a bank branch,
' and finally TmpNation. Each condition starts with "and", so the caller must put the text after
' an existing WHERE condition. Option Compare Text makes the Select Case and "<>" string tests
' below ignore case.
Option Compare Text

Partial Public Class frmDiskTax1_TELRELOR
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil; a Nothing value becomes an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub GetWhGroup()
        WhGroup = ""
        Dim Person As String = ""
        Dim Person1 As String = ""
        ' The grid is read through its current row, so the walk must start at the first row and
        ' advance once per pass.
        GridEX1.MoveFirst()
        For i As Integer = 0 To GridEX1.RowCount() - 1
            ' Column 0 holds the tick; column 2 supplies the quoted code used in the IN list.
            If GridEX1.GetValue(0) = True Then
                Person = Person & ",'" & SqlText(GridEX1.GetValue(2)) & "'"
                Person1 = Person1 & "," & GridEX1.GetValue(1)
            End If
            GridEX1.MoveNext()
        Next
        ' Drops the leading comma, e.g. ",'A','B'" becomes "'A','B'"; with no ticked rows, no
        ' employee-type condition is added.
        If Person <> "" Then Person = Person.Substring(1)
        If Person <> "" Then WhGroup = WhGroup & " and PNT_Person.EmpTypeID IN(" & Person & ") "
        If rdiGroup.Checked = True Then
            ' Each case compares one column as text, inclusive at both ends; a value with no case,
            ' such as "12", adds nothing.
            Select Case cmbGroup.Value
                Case "1" : WhGroup = WhGroup & " and cmb1Code >= '" & SqlText(cmbLimit1.Value) & "' and cmb1code <= '" & SqlText(cmbLimit2.Value) & "'  "
                Case "2" : WhGroup = WhGroup & " and cmb2code >= '" & SqlText(cmbLimit1.Value) & "' and cmb2code <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "3" : WhGroup = WhGroup & " and cmb3code >= '" & SqlText(cmbLimit1.Value) & "' and cmb3code <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "4" : WhGroup = WhGroup & " and cmb4code >= '" & SqlText(cmbLimit1.Value) & "' and cmb4code <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "5" : WhGroup = WhGroup & " and cmb5code >= '" & SqlText(cmbLimit1.Value) & "' and cmb5code <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "6" : WhGroup = WhGroup & " and cmb6code >= '" & SqlText(cmbLimit1.Value) & "' and cmb6code <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "7" : WhGroup = WhGroup & " and Positioncode >= '" & SqlText(cmbLimit1.Value) & "' and Positioncode <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "8" : WhGroup = WhGroup & " and Levelcode >= '" & SqlText(cmbLimit1.Value) & "' and Levelcode <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "9" : WhGroup = WhGroup & " and ContractID >= '" & SqlText(cmbLimit1.Value) & "' and ContractID <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "10" : WhGroup = WhGroup & " and Emptypecode >= '" & SqlText(cmbLimit1.Value) & "' and Emptypecode <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "11" : WhGroup = WhGroup & " and TypeProcessSalaryCode >= '" & SqlText(cmbLimit1.Value) & "' and TypeProcessSalaryCode <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "13" : WhGroup = WhGroup & " and PayTypeID >= '" & SqlText(cmbLimit1.Value) & "' and PayTypeID <= '" & SqlText(cmbLimit2.Value) & "' "
            End Select
        End If
        If rdiPersonCode.Checked = True Then
            WhGroup = WhGroup & "and PNT_Person.PersonCode>= '" & SqlText(cmbPerson1.Value) & "' and PNT_Person.PersonCode <='" & SqlText(cmbPerson2.Value) & "'  "
        End If
        ' The bank condition is added only when the combo's text is not blank, and it matches that
        ' text exactly.
        If Trim(mccBankName.Text) <> "" Then WhGroup = WhGroup & " and branchPFid = '" & SqlText(mccBankName.Text) & "' "
        ' TmpNation is appended on every call, whatever the other controls hold.
        WhGroup = WhGroup & TmpNation

    End Sub
End Class
