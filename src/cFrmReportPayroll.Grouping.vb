' Copies the report grouping choices held in _Group, _SGroup and _NGroup into Crystal Reports
' formulas, either on a passed report, on the cry1 control's Formulas list, or on rptDocument.
' When a lower group level is blank, it reuses the nearest filled level above, so every group
' formula gets an expression. Two buttons open modal dialogs and then reload grouping data or the
' report combo.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.Reflection.Assembly
Partial Public Class cFrmReportPayroll
    Inherits System.Windows.Forms.Form

    Private rptDocument As rptDocument

    ''' <summary>
    ''' fr is untyped and late-bound, so any object whose _ReportFile has a DataDefinition works;
    ''' _SGroup(1) is not copied.
    ''' </summary>
    Sub Group_(ByVal fr)

        fr._ReportFile.DataDefinition.FormulaFields("_Group1").Text = _Group(1)
        fr._ReportFile.DataDefinition.FormulaFields("_Group2").Text = _Group(2)
        fr._ReportFile.DataDefinition.FormulaFields("_Group3").Text = _Group(3)

        fr._ReportFile.DataDefinition.FormulaFields("_SGroup2").Text = _SGroup(2)
        fr._ReportFile.DataDefinition.FormulaFields("_SGroup3").Text = _SGroup(3)

        fr._ReportFile.DataDefinition.FormulaFields("_NGroup1").Text = _NGroup(1)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup2").Text = _NGroup(2)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup3").Text = _NGroup(3)


    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frmg As New FrmGroupReport
        frmg.ShowDialog()
        ' Runs only after the modal dialog has closed.
        LoadTableMaster.PRM_GroupReport(ds_Table, _
        da_Table)
    End Sub

    Sub _GGroup()
        ' Each entry is a "name = expression" string; the '' & prefix makes Crystal treat the
        ' field as text, e.g. "{T.F}" gives "_Group1 ='' & {T.F}".
        cry1.Formulas(3) = "_Group1 ='' & " + _Group(1)


            ' Blank level 2 makes levels 2 and 3 use _Group(1); otherwise a blank level 3 repeats
            ' _Group(2).
            If _Group(2) = "" Then
                    cry1.Formulas(4) = "_Group2 ='' & " + _Group(1)
                    cry1.Formulas(5) = "_Group3 ='' & " + _Group(1)

            Else
                    cry1.Formulas(4) = "_Group2 ='' & " + _Group(2)

                    If _Group(3) = "" Then
                        cry1.Formulas(5) = "_Group3 ='' & " + _Group(2)

                    Else
                        cry1.Formulas(5) = "_Group3 ='' & " + _Group(3)
                    End If
            End If



            cry1.Formulas(6) = "_SGroup2=" + CStr(_SGroup(2))
            cry1.Formulas(7) = "_SGroup3 =" + CStr(_SGroup(3))

            cry1.Formulas(8) = "_NGroup1 =" + CStr(_NGroup(1))
            cry1.Formulas(9) = "_NGroup2 =" + CStr(_NGroup(2))
            cry1.Formulas(10) = "_NGroup3 =" + CStr(_NGroup(3))

        ' Single quotes make _TorE a Crystal string literal.
        cry1.Formulas(11) = "Lang= '" + _TorE + "'"



    End Sub

    Sub _GGroup2()

        ' Level 1 is always forced to this field, and the shared _Group(1) keeps the change.
        _Group(1) = " {PNM_Cmb1.Cmb1NameT} "

        ' rptDocument must already hold a loaded report.
        rptDocument.DataDefinition.FormulaFields("_Group1").Text = _Group(1)


        If _Group(2) = "" Then
                rptDocument.DataDefinition.FormulaFields("_Group2").Text = _Group(1)
                rptDocument.DataDefinition.FormulaFields("_Group3").Text = _Group(1)

            Else
                rptDocument.DataDefinition.FormulaFields("_Group2").Text = _Group(2)

                If _Group(3) = "" Then
                    rptDocument.DataDefinition.FormulaFields("_Group3").Text = _Group(2)

                Else
                    rptDocument.DataDefinition.FormulaFields("_Group3").Text = _Group(3)
                End If
            End If


    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim frmc As New frmConfigPayrollReport
        frmc.ShowDialog()
        ' Runs after the configuration dialog closes.
        GetComboReport()
    End Sub


End Class
