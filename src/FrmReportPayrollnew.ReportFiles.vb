' Picks the Crystal Reports template file (.rpt, under the ReportPayroll folder beside the
' executable) for a payroll report, a year report or a pay slip, and loads the list of
' configurable reports into MccConfigReport. Each path method first reads the form's PaperSize
' code, then NColumn (zero versus any other value), then UI state such as rdbTaxX, rpt_Name,
' ChkCust or ChkModify, and returns an absolute path built on Application.StartupPath. The two
' slip methods also write CkFormSlip as a side effect, so a caller that needs that code must call
' one of them first. Only slip case "3" checks whether a file exists; a PaperSize matching no case
' yields Nothing. Option Compare Text makes the string comparisons in this file case-insensitive,
' including Select Case on PaperSize and the ChkCust test.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Data


Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When checked, the report-path methods switch to another template of the same family, in most
    ''' cases the F-prefixed or F-suffixed file; this file only reads it and never sets it.
    ''' </summary>
    Friend WithEvents rdbTaxX As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Read only by GetFileReportSlip for PaperSize "1", and only after ChkCust has matched the
    ''' literal there; both must hold to get the underscore-suffixed slip template.
    ''' </summary>
    Friend WithEvents ChkModify As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Kept as a string code because every Select Case here matches text literals: the report
    ''' methods handle "0" to "6", the slip methods only "0" to "3".
    ''' </summary>
    Dim PaperSize As String
    ''' <summary>
    ''' Only ever compared with zero: 0 picks the templates numbered 1, and any other value,
    ''' negative included, picks those numbered 2 (or the F slip variants).
    ''' </summary>
    Dim NColumn As Integer
    Dim ReportNameT, ReportType As String

    ''' <summary>
    ''' Lookup in three levels: PaperSize picks the template family, NColumn picks the 1 or 2
    ''' variant, and rdbTaxX picks the F-prefixed version. For example, PaperSize "2", NColumn 3 and
    ''' rdbTaxX checked give StartupPath\ReportPayroll\FPayrollReportA42LSite.rpt. The result is
    ''' Nothing when PaperSize matches no case.
    ''' </summary>
    Public Function GetFileReportProject() As String
        Select Case PaperSize
            Case "0"
                If NColumn = 0 Then
                    ' Case "0" assigns the default first and replaces it only when rdbTaxX is
                    ' checked; the outcome matches the If/Else form used by the other cases.
                    GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L.rpt "
                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L.rpt "
                    End If
                Else
                    GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportLE2LSite.rpt "
                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2LSite.rpt "
                    End If
                End If

            Case "1"
                If NColumn = 0 Then

                    ' With rdbTaxX checked, case "1" returns FPayrollReportLE2P.rpt in both
                    ' NColumn branches, so NColumn changes the result here only when rdbTaxX is
                    ' unchecked.
                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P.rpt "
                    Else
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportLE1P.rpt "
                    End If
                Else

                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P.rpt "

                    Else

                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportLE2P.rpt "
                    End If
                End If


            Case "2"
                ' Cases "2" to "6" all follow the same pattern: NColumn zero selects the ...1...
                ' file and otherwise the ...2... file, each with an F-prefixed alternative when
                ' rdbTaxX is checked.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L.rpt "
                    Else
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportA41L.rpt "
                    End If
                Else

                    If rdbTaxX.Checked = True Then

                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportA42LSite.rpt "
                    Else
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportA42LSite.rpt "
                    End If
                End If

            Case "3"
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportA41P.rpt"
                    Else

                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportA41P.rpt "
                    End If

                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportA42P.rpt "
                    Else
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportA42P.rpt "
                    End If
                End If
            Case "4"
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1L.rpt "
                    Else
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportLA1L.rpt"
                    End If
                Else

                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2L.rpt "
                    Else
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportLA2L.rpt "
                    End If

                End If
            Case "5"
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1P.rpt "
                    Else
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportLA1P.rpt"
                    End If
                Else

                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2P.rpt "
                    Else
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportLA2P.rpt "
                    End If

                End If
            Case "6"
                If NColumn = 0 Then

                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L.rpt "
                    Else
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportA31L.rpt"
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L.rpt "
                    Else
                        GetFileReportProject = Application.StartupPath & "\ReportPayroll\PayrollReportA32L.rpt "
                    End If
                End If
        End Select




    End Function

    ''' <summary>
    ''' Works like GetFileReportProject but over the year templates (...Yr...). It adds an override
    ''' to a ...YrCmp template when rpt_Name equals
    ''' Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ. That override is present only in some
    ''' PaperSize/NColumn branches, so for the same rpt_Name other combinations still return a Yr or
    ''' YrAll file. The result is Nothing when PaperSize matches no case.
    ''' </summary>
    Public Function GetFileReport2() As String

        Select Case PaperSize
            Case "0"
                If NColumn = 0 Then
                    ' With NColumn 0, the YrCmp override just below is always replaced, because
                    ' both arms of the rdbTaxX test reassign when that rpt_Name is set. Checked
                    ' gives FPayrollReportLE1LYrCmp.rpt and unchecked gives
                    ' PayrollReportLE1LYrCmp.rpt. Only without that rpt_Name and with rdbTaxX
                    ' unchecked does this YrAll default survive.
                    GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLE1LYrAll.rpt "
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1LYrCmp.rpt "
                    End If

                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLE1LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1LYrCmp.rpt "
                        End If


                    Else
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLE1LYrCmp.rpt "
                        End If
                    End If

                Else
                    ' The rdbTaxX test in this branch has no Else. So with the YrCmp rpt_Name and
                    ' rdbTaxX unchecked, the result stays FPayrollReportLE2LYrCmp.rpt from the
                    ' line below, which is the F-prefixed name, unlike the NColumn 0 branch.
                    GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLE2LYrAll.rpt "
                    If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2LYrCmp.rpt "
                    End If

                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLE2LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2LYrCmp.rpt "
                        End If

                    End If

                End If

            Case "1"
                If NColumn = 0 Then

                    ' When NColumn is 0, the YrCmp rpt_Name gives FPayrollReportLE1LYrCmp.rpt
                    ' whatever rdbTaxX is. When NColumn is non-zero, this case has no YrCmp
                    ' override.
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLE2PYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLE1PYr.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1LYrCmp.rpt "
                        End If
                    End If
                Else

                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLE2PYrAllF.rpt "

                    Else

                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLE2PYrAll.rpt "
                    End If
                End If


            Case "2"
                ' Here every NColumn/rdbTaxX combination has the YrCmp override: NColumn 0 ends on
                ' FPayrollReportA41LYrCmp.rpt and any other value on FPayrollReportA42LYrCmp.rpt,
                ' whichever radio state applies.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA41LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportA41LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA41LYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportA41LYrCmp.rpt "
                        End If
                    End If


                Else

                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA42LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportA42LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA42LYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportA42LYrCmp.rpt "
                        End If
                    End If

                End If

            ' Neither branch here checks the comparison name.
            Case "3"
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA41PYrAllF.rpt "
                    Else

                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA41PYr.rpt "
                    End If

                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA42PYrAllF.rpt "
                    Else
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA42PYrAll.rpt "
                    End If
                End If


            Case "4"
                ' Only the non-zero NColumn branch has the YrCmp override, and there it gives
                ' FPayrollReportLA2LYrCmp.rpt for both rdbTaxX states. With NColumn 0 and rdbTaxX
                ' checked the result is FPayrollReportLA1LAll.rpt, whose name has no Yr part.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1LAll.rpt "


                    Else
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLA1LYrAll.rpt"

                    End If
                Else

                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLA2LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLA2LYrAll.rpt "


                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2LYrCmp.rpt "
                        End If
                    End If
                End If

            Case "5"
                ' Case "5" has no YrCmp override in either branch, so rpt_Name has no effect on
                ' the file returned here.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1PYrAllF.rpt "


                    Else
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLA1PYrAll.rpt"

                    End If
                Else

                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLA2PYrAllF.rpt "

                    Else
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportLA2PYrAll.rpt "
                    End If

                End If
            Case "6"
                ' As in case "4", the YrCmp override exists only when NColumn is non-zero, giving
                ' FPayrollReportA32LYrCmp.rpt for both rdbTaxX states.
                If NColumn = 0 Then

                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportA31LYrAll.rpt "
                    Else
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA31LYrAll.rpt"
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA32LYrAllF.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportA32LYrCmp.rpt "
                        End If
                    Else
                        GetFileReport2 = Application.StartupPath & "\ReportPayroll\PayrollReportA32LYrAll.rpt "
                        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                            GetFileReport2 = Application.StartupPath & "\ReportPayroll\FPayrollReportA32LYrCmp.rpt "
                        End If
                    End If
                End If
        End Select

    End Function
    ''' <summary>
    ''' For PaperSize "0" to "3", CkFormSlip is set to N1, N2, N3 or SP before the path is chosen.
    ''' For any other value, neither CkFormSlip nor the result is assigned: the function returns
    ''' Nothing and CkFormSlip keeps whatever value it held before.
    ''' </summary>
    Public Function GetFileReportSlip() As String
        Select Case PaperSize
            Case "0"
                CkFormSlip = "N1"
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip1new.rpt "
                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip1Fnew.rpt "
                End If

            Case "1"
                CkFormSlip = "N2"
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2new.rpt "
                    ' Thanks to Option Compare Text, this ChkCust test ignores case. The
                    ' customer-specific template replaces Slip2new.rpt only when ChkModify is also
                    ' checked; otherwise the default assigned above is returned.
                    If ChkCust = "zendatro" Then
                        If ChkModify.Checked = True Then
                            GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2_zendatro.rpt"
                        End If
                    End If

                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2Fnew.rpt "
                    ' Same two-condition override as in the NColumn 0 branch, but applied to the F
                    ' variant: Slip2Fnew.rpt becomes Slip2F_zendatro.rpt.
                    If ChkCust = "zendatro" Then
                        If ChkModify.Checked = True Then
                            GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2F_zendatro.rpt"
                        End If
                    End If

                End If
            Case "2"
                CkFormSlip = "N3"
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip3new.rpt "
                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip3Fnew.rpt "
                End If
            Case "3"
                CkFormSlip = "SP"
                ' Whether SlipSpecnewF.rpt exists on disk decides if a non-zero NColumn can use
                ' it. When it is absent, both NColumn values fall back to SlipSpecnew.rpt, so a
                ' setup without the F file still gets a slip template.
                If System.IO.File.Exists(Application.StartupPath & "\ReportPayroll\SlipSpecnewF.rpt") Then
                    ' NColumn 0 returns SlipSpecnew.rpt whether or not the F file exists; only the
                    ' non-zero branch depends on the check above.
                    If NColumn = 0 Then
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                    Else
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnewF.rpt "
                    End If
                Else
                    If NColumn = 0 Then
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                    Else
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                    End If
                End If
        End Select
    End Function

    ''' <summary>
    ''' Same PaperSize to CkFormSlip mapping as GetFileReportSlip, but it points at the BRALEBEX
    ''' template set. It has no customer or file-existence checks, and for "3" it always returns
    ''' SlipSpecnew.rpt whatever NColumn is.
    ''' </summary>
    Public Function GetFileReportSlipBRALEBEX() As String
        ' As in GetFileReportSlip, a PaperSize outside "0" to "3" leaves CkFormSlip unchanged and
        ' makes the function return Nothing.
        Select Case PaperSize
            Case "0"
                CkFormSlip = "N1"
                If NColumn = 0 Then
                    GetFileReportSlipBRALEBEX = Application.StartupPath & "\ReportPayroll\Slip1newBRALEBEX.rpt "
                Else
                    GetFileReportSlipBRALEBEX = Application.StartupPath & "\ReportPayroll\Slip1FnewBRALEBEX.rpt "
                End If

            Case "1"
                CkFormSlip = "N2"
                If NColumn = 0 Then
                    GetFileReportSlipBRALEBEX = Application.StartupPath & "\ReportPayroll\Slip2newBRALEBEX.rpt "
                Else
                    GetFileReportSlipBRALEBEX = Application.StartupPath & "\ReportPayroll\Slip2FnewBRALEBEX.rpt "
                End If
            Case "2"
                CkFormSlip = "N3"
                If NColumn = 0 Then
                    GetFileReportSlipBRALEBEX = Application.StartupPath & "\ReportPayroll\Slip3newBRALEBEX.rpt "
                Else
                    GetFileReportSlipBRALEBEX = Application.StartupPath & "\ReportPayroll\Slip3FnewBRALEBEX.rpt "
                End If
            Case "3"
                CkFormSlip = "SP"
                If NColumn = 0 Then
                    GetFileReportSlipBRALEBEX = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                Else
                    GetFileReportSlipBRALEBEX = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                End If
        End Select
    End Function

    ''' <summary>
    ''' Loads ReportID, ReportCode and ReportNameT from PRT_ConfigPayrollReport into
    ''' MccConfigReport. It takes rows for the current CompanyID plus rows whose CompanyID is null,
    ''' so configurations without a company appear for every company. The current rpt_Name decides
    ''' whether ReportType 0 or ReportType 1 rows are listed.
    ''' </summary>
    Public Sub GetComboReport()
        Dim Mydata As New Mydata(adoConn)
        Dim ds As New DataSet
        ds.Clear()
        ' Any rpt_Name not listed in this chain, including report kinds added later, falls through
        ' to the ReportType 1 query. A new report that should offer the ReportType 0
        ' configurations has to be added here.
        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองแบบใหม่ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองสะสม _
            Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ _
            Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองพิเศษ Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite _
            Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_แสดงโครงสร้างตามการประมวล Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองคำนวณเงินตามSite_เงินคืน _
            Or rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลา Or rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงาน Or rpt_Name = Report_Name.บัญชีจ่ายค่าจ้างค่าล่วงเวลาพนักงานรายวัน Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองรวมบริษัท Then
            ' CompanyID is joined into the SQL text, so it must hold a value that reads as a valid
            ' SQL literal for the query to run.
            sqlStr = "Select ReportID , ReportCode , ReportNameT  From PRT_ConfigPayrollReport  where ReportType = 0 " & _
        " and (CompanyID = " & CompanyID & " or CompanyID is null )  "

        Else
            sqlStr = "Select ReportID , ReportCode , ReportNameT  From PRT_ConfigPayrollReport " & _
        " Where ReportType = 1  and (CompanyID = " & CompanyID & " or CompanyID is null )  "
        End If

        ' GetDataset stores the rows under the table name "MccReport", and SetDataBinding binds by
        ' that same name, so the two strings must stay identical or the combo binds to no rows.
        Mydata.GetDataset(ds, sqlStr, "MccReport")
        MccConfigReport.SetDataBinding(ds, "MccReport")
    End Sub

End Class
