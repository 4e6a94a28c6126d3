' Builds a SQL filter fragment in ModulClass.WhGroup from the form's group-range and
' person-code-range selections. The caller appends it to an existing WHERE clause, since every
' piece starts with "and". When Module1.ChkCust is "quavibex", group cases 1 to 10 go through
' ChkCMB, which queries the lookup table for the code range and returns a list of IDs to test on
' PNT_Person. Every other branch compares code columns directly. Option Compare Text makes the
' ChkCust comparison case-insensitive.
Option Compare Text
Imports System.Data
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Partial Public Class frmSettingPeriodRenvenex
    Inherits System.Windows.Forms.Form

    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Concatenating with "" turns Nothing into an empty string. Doubling single quotes lets the
    ''' value sit inside a '...' literal, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Dim valueText As String = "" & value
        Return valueText.Replace("'", "''")
    End Function

    Private Sub GetWhGroup()
        ' WhGroup is reset on each call so fragments from an earlier call don't pile up. _CMB
        ' receives ChkCMB's ID list by reference.
        ModulClass.WhGroup = "" : Dim _CMB As String = ""
        ' In this branch, cases 1 to 10 filter PNT_Person by ID lists, so the outer query needs no
        ' join to the lookup tables.
        If Module1.ChkCust = "quavibex" Then
            If rdiGroup.Checked = True Then
                ' Values are matched as strings "1" to "11". Any other value, or an unchecked
                ' rdiGroup, adds no group condition.
                Select Case cmbGroup.Value
                    Case "1"
                        ChkCMB("PNM_CMB1", "cmb1Code", "cmb1ID", _CMB)
                        ' If no lookup row falls in the range, _CMB is "NULL". That gives "in
                        ' (NULL)", which matches no person.
                        ModulClass.WhGroup = ModulClass.WhGroup + " and PNT_Person.CMB1ID in (" + _CMB + ")"
                    Case "2"
                        ChkCMB("PNM_CMB2", "cmb2Code", "cmb2ID", _CMB)
                        ModulClass.WhGroup = ModulClass.WhGroup + " and PNT_Person.CMB2ID in (" + _CMB + ")"
                    Case "3"
                        ChkCMB("PNM_CMB3", "cmb3Code", "cmb3ID", _CMB)
                        ModulClass.WhGroup = ModulClass.WhGroup + " and PNT_Person.CMB3ID in (" + _CMB + ")"
                    Case "4"
                        ChkCMB("PNM_CMB4", "cmb4Code", "cmb4ID", _CMB)
                        ModulClass.WhGroup = ModulClass.WhGroup + " and PNT_Person.CMB4ID in (" + _CMB + ")"
                    Case "5"
                        ChkCMB("PNM_CMB5", "cmb5Code", "cmb5ID", _CMB)
                        ModulClass.WhGroup = ModulClass.WhGroup + " and PNT_Person.CMB5ID in (" + _CMB + ")"
                    Case "6"
                        ChkCMB("PNM_CMB6", "cmb6Code", "cmb6ID", _CMB)
                        ModulClass.WhGroup = ModulClass.WhGroup + " and PNT_Person.CMB6ID in (" + _CMB + ")"
                    Case "7"
                        ChkCMB("PNM_Position", "PositionCode", "PositionID", _CMB)
                        ModulClass.WhGroup = ModulClass.WhGroup + " and PNT_Person.PositionID in (" + _CMB + ")"
                    Case "8"
                        ChkCMB("PNM_Level", "LevelCode", "LevelID", _CMB)
                        ModulClass.WhGroup = ModulClass.WhGroup + " and PNT_Person.LevelID in (" + _CMB + ")"
                    Case "9"
                        ChkCMB("PNM_Contract", "ContractT", "ContractID", _CMB)
                        ModulClass.WhGroup = ModulClass.WhGroup + " and PNT_Person.ContractID in (" + _CMB + ")"
                    Case "10"
                        ChkCMB("PNM_EmpType", "EmpTypeCode", "EmpTypeID", _CMB)
                        ModulClass.WhGroup = ModulClass.WhGroup + " and PNT_Person.EmpTypeID in (" + _CMB + ")"
                    Case "11"
                        ' Case 11 has no lookup step and compares PNT_Person's own column against
                        ' the range.
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNT_Person.TypeProcessSalaryName >= '" & SqlText(cmbLimit1.Value) & "' and PNT_Person.TypeProcessSalaryName  <= '" & SqlText(cmbLimit2.Value) & "' "
                End Select
            End If
        Else
            ' Here the range is tested on the lookup tables' columns, so the query that receives
            ' WhGroup must join the matching PNM_ table.
            If rdiGroup.Checked = True Then
                Select Case cmbGroup.Value
                    Case "1"
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_CMB1.cmb1Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_CMB1.cmb1Code  <= '" & SqlText(cmbLimit2.Value) & "'  "
                    Case "2"
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_CMB2.cmb2Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_CMB2.cmb2Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                    Case "3"
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_CMB3.cmb3Code  >= '" & SqlText(cmbLimit1.Value) & "' and PNM_CMB3.cmb3Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                    Case "4"
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_CMB4.cmb4Code  >= '" & SqlText(cmbLimit1.Value) & "' and PNM_CMB4.cmb4Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                    Case "5"
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_CMB5.cmb5Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_CMB5.cmb5Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                    Case "6"
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_CMB6.cmb6Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_CMB6.cmb6Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                    Case "7"
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Position.PositionCode >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Position.PositionCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                    Case "8"
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Level.LevelCode >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Level.LevelCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                    Case "9"
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Contract.ContractT >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Contract.ContractT  <= '" & SqlText(cmbLimit2.Value) & "' "
                    Case "10"
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_EmpType.EmpTypeCode >= '" & SqlText(cmbLimit1.Value) & "' and PNM_EmpType.EmpTypeCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                    Case "11"
                        ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_TypeProcessSalary.TypeProcessSalaryName >= '" & SqlText(cmbLimit1.Value) & "' and PNM_TypeProcessSalary.TypeProcessSalaryName  <= '" & SqlText(cmbLimit2.Value) & "' "
                End Select
            End If
        End If
        ' The person-code range is added whichever branch ran, and is combined with any group
        ' condition by AND. Both bounds are inclusive.
        If rdiPersonCode.Checked = True Then
            ModulClass.WhGroup = ModulClass.WhGroup & "and PNT_Person.PersonCode >= '" & SqlText(cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson2.Value) & "'  "
        End If
    End Sub

    ''' <summary>
    ''' Selects the rows of table CMB_ whose CMBCode_ lies between cmbLimit1 and cmbLimit2,
    ''' inclusive. It returns their CMBID_ values as a comma-separated list in CMB, e.g. IDs 3 and 7
    ''' give "3,7". It overwrites ModulClass.sqlStr as a side effect.
    ''' </summary>
    Sub ChkCMB(ByVal CMB_ As String, ByVal CMBCode_ As String, ByVal CMBID_ As String, ByRef CMB As String)
        Dim I As Integer : CMB = ""
        ModulClass.sqlStr = "  SELECT * From " & CMB_ & " where " + CMB_ + "." + CMBCode_ + " >= '" & SqlText(cmbLimit1.Value) & "' and " & CMB_ & "." & CMBCode_ & "  <= '" & SqlText(cmbLimit2.Value) & "'  "

        Try
            ' Clears rows left in ds from an earlier call. On the first call the table may not
            ' exist yet, and the resulting exception is ignored so the fill can go ahead.
            ds.Tables("PNM_CMB").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, ModulClass.sqlStr, "PNM_CMB")

        I = 0
        For Each rds As DataRow In ds.Tables("PNM_CMB").Rows
            If I = 0 Then
                CMB = CMB & rds.Item(CMBID_)
            Else
                CMB = CMB & ("," & rds.Item(CMBID_))
            End If
            I = I + 1
        Next
        ' An empty result becomes "NULL", which keeps the caller's IN (...) list valid SQL.
        If I = 0 Then CMB = "NULL"
    End Sub

End Class
