' Picks the Crystal Reports template file for the payroll report from the form's current settings
' and returns its full path under the application's ReportPayroll folder. PaperSize chooses the
' main branch. NColumn chooses between a one-column and a two-column layout, and rdbTaxX swaps in
' the F-prefixed variant of the same template. In some branches rpt_Name picks a company-wide or a
' site file. Option Compare Text makes string comparisons in this file, including the
' customer-code checks, ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.Shared

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads only form state, so PaperSize, NColumn, rpt_Name, ChkCust and the option controls must
    ''' be set before it is called. The path is built from Application.StartupPath, so the templates
    ''' are looked for beside the executable.
    ''' </summary>
    Public Function GetFileReportProject() As String
        Dim tmpFile As String
        ' Only values 0 to 6 get a layout family of their own; any other PaperSize falls through
        ' to the customer-specific templates.
        Select Case PaperSize
            Case 0
                ' Zero selects the one-column template; every nonzero NColumn takes the two-column
                ' branch.
                If NColumn = 0 Then
                    tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLE1L.rpt "
                    ' When checked, this overwrites the plain path assigned just above, so the F
                    ' variant wins.
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLE1L.rpt "
                    End If
                Else
                    ' Only paper sizes 0 and 2 split two-column output into a company-wide file
                    ' and a site file.
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LCom.rpt "
                        If rdbTaxX.Checked Then
                            tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2LCom.rpt "
                        End If
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LSite.rpt "
                        If rdbTaxX.Checked Then
                            tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2LSite.rpt "
                        End If
                    End If
                End If
            ' With rdbTaxX checked, both NColumn branches here return the same file,
            ' FPayrollReportLE2P.rpt.
            Case 1
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2P.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLE1P.rpt "
                    End If
                Else
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2P.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLE2P.rpt "
                    End If
                End If

            ' Example: PaperSize 2, NColumn 3, rpt_Name not the company report and rdbTaxX checked
            ' gives StartupPath plus \ReportPayroll\FPayrollReportA42LSite.rpt.
            Case 2
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA41L.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA41L.rpt "
                    End If
                Else
                    ' Any rpt_Name other than this one member, including every other report kind,
                    ' gets the Site template.
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Then
                        If rdbTaxX.Checked Then
                            tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA42LCom.rpt "
                        Else
                            tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA42LCom.rpt "
                        End If
                    Else
                        If rdbTaxX.Checked Then
                            tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA42LSite.rpt "
                        Else
                            tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA42LSite.rpt "
                        End If
                    End If
                End If
            ' Sizes 3 to 6 follow one pattern. NColumn zero picks the family's file 1 and nonzero
            ' picks file 2, and rdbTaxX adds the F prefix.
            Case 3
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA41P.rpt"
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA41P.rpt "
                    End If
                Else
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA42P.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA42P.rpt "
                    End If
                End If
            Case 4
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1L.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLA1L.rpt"
                    End If
                Else
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLA2L.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLA2L.rpt "
                    End If
                End If
            Case 5
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1P.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLA1P.rpt"
                    End If
                Else
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportLA2P.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportLA2P.rpt "
                    End If
                End If

            Case 6
                If NColumn = 0 Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA31L.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA31L.rpt"
                    End If
                Else
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportA32L.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportA32L.rpt "
                    End If
                End If
            ' Each customer test below is a separate If rather than ElseIf; because the codes
            ' differ, at most one of them matches and assigns the path.
            Case Else
                ' For this customer, ChkMZero rather than rdbTaxX chooses between the two
                ' templates, and NColumn is not consulted.
                If ChkCust = "tellefen" Then
                    If ChkMZero.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportCompareCompanyKV.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportAllComLE1L_KV.rpt "
                    End If
                End If
                ' This customer and the next get one fixed template whatever NColumn and rdbTaxX
                ' are set to.
                If ChkCust = "mac" Then
                    tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportAllIncome_MC.rpt "
                End If
                If ChkCust = "zalvotra" Then
                    tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportAllComLE1L_zalvotra.rpt "
                End If
                ' Only this customer code has an F variant in the fallback branch.
                If ChkCust = "foodproject" Then
                    If rdbTaxX.Checked Then
                        tmpFile = Application.StartupPath + "\ReportPayroll\FPayrollReportAllComA41L_foodproject.rpt "
                    Else
                        tmpFile = Application.StartupPath + "\ReportPayroll\PayrollReportAllComA41L_foodproject.rpt "
                    End If

                End If

        End Select
        ' If PaperSize is outside 0 to 6 and ChkCust matches none of the four codes, tmpFile is
        ' never assigned, so the caller receives Nothing instead of a path.
        Return tmpFile
    End Function
 
End Class
