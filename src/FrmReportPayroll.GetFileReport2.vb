' Picks the full path of the Crystal Reports layout file that the payroll report form loads, under
' Application.StartupPath\ReportPayroll. GetFileReport2 reads form state at call time. PaperSize
' selects one of seven Case blocks, and NColumn being zero or not mostly picks between the "1" and
' "2" file families. The rdbTaxX option switches to the F files, and rpt_Name separates the
' comparison report from the year-end summary. ChkCust picks customer layouts, and the row count
' of ds's TmpTotalIncomeDeduct table picks the _new files. Option Compare Text makes the ChkCust
' tests ignore case, so "Dorrovik" matches "dorrovik".
Option Compare Text

Imports System.Data.SqlClient

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the result by assigning to the function name again and again with no early Return, so
    ''' the last assignment reached is the one returned. Each branch sets a base file, then later
    ''' Ifs overwrite it for the comparison report, the tax option, a customer or the totals rows.
    ''' The order of those Ifs inside a branch therefore decides the result. When PaperSize is
    ''' outside 0 to 6, no Case matches and the function returns Nothing, the default for a String.
    ''' </summary>
    Public Function GetFileReport2() As String
        ' Each Case is independent and sets its own base file before any override, so a change in
        ' one Case does not affect the others.
        Select Case PaperSize
            Case 0
                ' NColumn zero uses the LE1 files. Any other value, negatives included, goes to
                ' the LE2 branch below.
                If NColumn = 0 Then
                    ' Example: PaperSize 0, NColumn 0, tax unchecked and a report other than the
                    ' comparison one ends here, on PayrollReportLE1LYrAll.rpt, because no later If
                    ' in this branch fires.
                    GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE1LYrAll.rpt "
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE1LYrCmp.rpt "
                    End If
                    ' The tax option replaces the base file, and the comparison file chosen just
                    ' above is assigned again in one of the two branches below. For the comparison
                    ' report, the final file is FPayrollReportLE1LYrCmp.rpt with tax checked and
                    ' PayrollReportLE1LYrCmp.rpt without.
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE1LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE1LYrCmp.rpt "
                        End If
                    Else
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE1LYrCmp.rpt "
                        End If
                    End If

                Else
                    ' Base for NColumn non-zero. The dorrovik file replaces it, and the
                    ' comparison, tax and totals checks after that can replace either one.
                    GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAll.rpt "
                    ' Under Option Compare Text this match ignores case.
                    If ChkCust = "dorrovik" Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAll_dorrovik.rpt "
                    End If
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp.rpt "
                    End If
                    ' With tax checked, the generic F file replaces the dorrovik file set above.
                    ' In this branch only renviza has a customer _new file, and only for the
                    ' year-end summary.
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2LYrCmp.rpt "
                        End If

                        ' The year-end summary is tested first and the comparison report in the
                        ' ElseIf. In each, a Rows.Count of zero keeps the F file already chosen.
                        ' Rows.Count is read straight off the table lookup, so ds must already
                        ' hold TmpTotalIncomeDeduct when either report is requested here.
                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then

                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAllF_new" + ".rpt"
                                ' Sits after the generic _new assignment so that the renviza
                                ' layout wins for that customer.
                                If ChkCust = "renviza" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAllF_renviza_new.rpt"
                            End If

                        ElseIf Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2LYrCmp_new" + ".rpt"
                            End If
                        End If
                    Else
                        ' Without tax, the comparison report replaces the base or dorrovik file.
                        ' The next line then gives dorrovik its own comparison file.
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp.rpt "
                        End If
                        ' Must come after the generic เปรียบเทียบ assignment above so that the
                        ' dorrovik layout replaces it.
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ And ChkCust = "dorrovik" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp_dorrovik.rpt "
                        ' For the _สรุปสิ้นปี report with totals rows, the _new layout replaces
                        ' whatever dorrovik or generic layout was set earlier. The customer checks
                        ' after it then pick the customer's own _new file.
                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then
                            ' Example: PaperSize 0, NColumn 1, tax unchecked, year-end summary,
                            ' ChkCust "dorrovik" and 3 totals rows. The base LE2LYrAll becomes
                            ' LE2LYrAll_dorrovik, the comparison tests fail, then this block sets
                            ' LE2LYrAll_new and finally PayrollReportLE2LYrAll_dorrovik_new.rpt.
                            ' With zero rows the result stays PayrollReportLE2LYrAll_dorrovik.rpt.
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAll_new" + ".rpt"
                                If ChkCust = "renviza" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAll_renviza_new.rpt"
                                If ChkCust = "dorrovik" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrAll_dorrovik_new.rpt"
                            End If

                        ElseIf Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            ' When the comparison report has totals rows, the generic _new file
                            ' replaces the dorrovik comparison file set above. The renviza or
                            ' dorrovik check then picks that customer's _new file, and any other
                            ' customer keeps PayrollReportLE2LYrCmp_new.rpt.
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp_new" + ".rpt"
                                If ChkCust = "renviza" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp_renviza_new.rpt"
                                If ChkCust = "dorrovik" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2LYrCmp_dorrovik_new.rpt"
                            End If
                            
                        End If


                    End If

                End If
            ' PaperSize 1 has no customer or totals-table checks. The result depends only on
            ' NColumn, the tax option and whether rpt_Name is the comparison report.
            Case 1
                If NColumn = 0 Then
                    ' The tax base here is PayrollReportLE2PYrAllF.rpt, the same file the NColumn
                    ' non-zero tax branch uses. Only the comparison file,
                    ' FPayrollReportLE1PYrCmp.rpt, differs between the two.
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE1PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE1PYr.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE1PYrCmp.rpt "
                        End If
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLE2PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2PYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLE2PYrCmp.rpt "
                        End If
                    End If
                End If
            ' PaperSize 2 uses A41 files for NColumn zero and A42 otherwise. Only the year-end
            ' summary can switch to a _new file, and only the A42 branches know the gen customer.
            Case 2
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA41LYrCmp.rpt "
                        End If
                        ' The summary _new file is used when the totals table has any rows. The
                        ' comparison file set above is left alone because rpt_Name cannot be both
                        ' reports at once.
                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then

                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41LYrAllF_new" + ".rpt"

                            End If

                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41LYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41LYrCmp.rpt "
                        End If
                        ' Same rule without tax: a non-empty totals table turns the A41LYrAll base
                        ' into A41LYrAll_new for the year-end summary.
                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41LYrAll_new" + ".rpt"
                            End If
                        End If
                    End If
                Else
                    ' The A42 tax branch first sets the generic F file or the F comparison file.
                    ' The If below then applies either the summary _new file or gen's comparison
                    ' override.
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA42LYrCmp.rpt "
                        End If
                        ' For the year-end summary, the totals rows decide between the F file and
                        ' the F_new file, and gen gets no file of its own. For the comparison
                        ' report, the Else gives gen its own F comparison file in place of the
                        ' generic one.
                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then

                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAllF_new" + ".rpt"

                            End If
                        Else
                            If ChkCust = "gen" And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA42LYrCmp_gen.rpt "
                            If ChkCust = "gen" And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAllF_gen.rpt "
                        End If


                    Else
                        ' Without tax the A42 order is base, comparison, then summary _new or gen
                        ' override, each step able to replace the one before.
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrCmp.rpt "
                        End If
                        ' Summary report without tax: the _new file is chosen when rows exist, and
                        ' the gen check on the next line runs whether or not rows exist.
                        If Not IsDBNull(ds.Tables("TmpTotalIncomeDeduct")) And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAll_new" + ".rpt"
                            End If
                            ' Example: PaperSize 2, NColumn 1, tax unchecked, year-end summary,
                            ' ChkCust "gen" and 5 totals rows. The chain A42LYrAll then
                            ' A42LYrAll_new ends on PayrollReportA42LYrAll_gen.rpt, so for gen the
                            ' _gen file always wins here.
                            If ChkCust = "gen" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAll_gen.rpt "
                        Else
                            ' Reached for reports other than the year-end summary. For gen, the
                            ' comparison report swaps the generic A42LYrCmp file for the _gen one.
                            If ChkCust = "gen" And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrCmp_gen.rpt "
                            If ChkCust = "gen" And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42LYrAll_gen.rpt "

                        End If
                    End If
                End If
            ' PaperSize 3, like PaperSize 1, chooses only from NColumn, the tax option and the
            ' comparison report. It uses A41 files for NColumn zero and A42 otherwise.
            Case 3
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA41PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41PYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA41PYrCmp.rpt "
                        End If
                    End If
                Else

                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA42PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42PYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA42PYrCmp.rpt "
                        End If
                    End If

                End If
            ' PaperSize 4 follows the same three-way choice with the LA1 files for NColumn zero
            ' and LA2 otherwise. Its tax base for NColumn zero is FPayrollReportLA1LAll.rpt.
            Case 4
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1LAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA1LYrAll.rpt"
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA1LYrCmp.rpt "
                        End If
                    End If
                Else
                    ' The LA2 branch has no customer or totals checks, so its result is fixed by
                    ' the tax option and the comparison report alone.
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA2LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2LYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2LYrCmp.rpt "
                        End If
                    End If
                End If
            ' PaperSize 5 repeats the PaperSize 4 pattern with the P files: LA1 for NColumn zero,
            ' LA2 otherwise, and F files when tax is checked.
            Case 5
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA1PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA1PYrAll.rpt"
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA1PYrCmp.rpt "
                        End If
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportLA2PYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2PYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportLA2PYrCmp.rpt "
                        End If
                    End If
                End If
            ' PaperSize 6 uses A31 files for NColumn zero and A32 otherwise. The fenlador and
            ' brasafen overrides in the If sit only on the NColumn zero side, but the Try block
            ' after it runs for both sides.
            Case 6
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrAllF.rpt "
                        ' The fenlador layout is replaced for the เปรียบเทียบ report just below.
                        ' The Try block after this If can also replace it.
                        If ChkCust = "fenlador" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrAllF_fenlador.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA31LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrAll.rpt"
                        ' Same as the tax branch: the เปรียบเทียบ assignment below and the Try
                        ' block can both replace this fenlador layout.
                        If ChkCust = "fenlador" Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrAll_fenlador.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrCmp.rpt "
                        End If
                        ' Sits after the เปรียบเทียบ check and only applies to the _สรุปสิ้นปี
                        ' report with ChkModify checked. It is the last word for brasafen in this
                        ' branch unless the Try block below replaces it.
                        If ChkCust = "brasafen" And rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี And ChkModify.Checked = True Then GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA31LYrAll_brasafen.rpt "
                    End If
                Else
                    ' No customer files are chosen in this NColumn non-zero branch. The Try block
                    ' below does not test NColumn, so for fenlador it can still replace this A32
                    ' choice with an A31 _new file.
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA32LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\FPayrollReportA32LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA32LYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath + "\ReportPayroll\PayrollReportA32LYrCmp.rpt "
                        End If
                    End If
                End If

                ' Runs after every Case 6 choice, whatever the report, so it can replace customer
                ' layouts other than comparison ones. Any exception from a missing table, a missing
                ' row 0 or a failed comparison is swallowed, and the path chosen above is kept.
                Try
                    ' The totals test here ignores which report is requested; the rpt_Name check
                    ' comes two levels down and only excludes the comparison report.
                    If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                        ' Only the first row of ConfigReportPR is consulted, and its values come
                        ' from the config data, not from PaperSize or NColumn on the form. A
                        ' result of 6 and 0 is needed on top of being inside Case 6.
                        If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 6 And dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 0) Then
                            ' The comparison report is excluded, so fenlador's comparison file
                            ' from the If above is never replaced by this block.
                            If ChkCust = "fenlador" And rpt_Name <> Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                                If rdbTaxX.Checked = True Then
                                    ' Applies only to fenlador, only when totals rows exist and
                                    ' only when the config row gives 6 and 0. The tax option picks
                                    ' between the F and plain _new files.
                                    GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA31LYrAllF_fenlador_new.rpt"
                                Else
                                    ' Example: ChkCust "fenlador", year-end summary, NColumn 0,
                                    ' tax unchecked, 2 totals rows and a config row of 6 and 0.
                                    ' The path goes from A31LYrAll to A31LYrAll_fenlador and ends
                                    ' here on PayrollReportA31LYrAll_fenlador_new.rpt. With zero
                                    ' rows it stays PayrollReportA31LYrAll_fenlador.rpt.
                                    GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA31LYrAll_fenlador_new.rpt"
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
        End Select
    End Function


End Class
