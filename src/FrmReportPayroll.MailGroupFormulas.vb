' Fills the Crystal report's grouping and language formula fields from the form's group arrays
' (indexes 1 to 3) and _TorE, so rpt must be loaded before this runs.
Option Compare Text

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

Imports Janus.Windows.GridEX

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "Report Group Mail"
    Private Sub _GGroup_Mail()
        ' Prefixing with '' & makes the formula yield a string, so a value X becomes the formula
        ' text '' & X.
        rpt.DataDefinition.FormulaFields.Item("_Group1").Text = "'' & " & _Group(1)
        ' An empty level 2 makes levels 2 and 3 repeat level 1, collapsing all three groups onto
        ' one key.
        If _Group(2) = "" Then
            rpt.DataDefinition.FormulaFields.Item("_Group2").Text = "'' & " & _Group(1)
            rpt.DataDefinition.FormulaFields.Item("_Group3").Text = "'' & " & _Group(1)
        Else
            rpt.DataDefinition.FormulaFields.Item("_Group2").Text = "'' & " & _Group(2)

            ' An empty level 3 falls back to level 2.
            If _Group(3) = "" Then
                rpt.DataDefinition.FormulaFields.Item("_Group3").Text = "'' & " & _Group(2)
            Else
                rpt.DataDefinition.FormulaFields.Item("_Group3").Text = "'' & " & _Group(3)
            End If
        End If
        ' These values are passed without quoting, so they must already be valid formula text.
        rpt.DataDefinition.FormulaFields.Item("_SGroup2").Text = _SGroup(2)
        rpt.DataDefinition.FormulaFields.Item("_SGroup3").Text = _SGroup(3)

        rpt.DataDefinition.FormulaFields.Item("_NGroup1").Text = _NGroup(1)
        rpt.DataDefinition.FormulaFields.Item("_NGroup2").Text = _NGroup(2)
        rpt.DataDefinition.FormulaFields.Item("_NGroup3").Text = _NGroup(3)

        ' _TorE is wrapped in single quotes to form a string literal.
        rpt.DataDefinition.FormulaFields.Item("Lang").Text = "'" & _TorE & "'"

    End Sub

#End Region

End Class
