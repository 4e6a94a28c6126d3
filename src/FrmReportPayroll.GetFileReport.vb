' Builds the path of the Crystal Reports .rpt layout for the payroll report from the options set
' on the form. It reads PaperSize, NColumn, the rdbTaxX and rdbSumP radio buttons, the ChkModify
' and chkWork check boxes, the customer code and the first ConfigReportPR row. From these it
' returns a path under the ReportPayroll folder of the startup directory. For some customers it
' also sets the shared showdate and chkNameRPT fields as a side effect. The ds and
' dsConfigReportPR datasets must be filled before the call, or the configuration-based layouts are
' silently skipped. Option Compare Text makes every string = and Select Case here ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the full path of the .rpt layout to load: the startup folder, then
    ''' "\ReportPayroll\", then a file name. The result is assigned in steps and each later
    ''' assignment wins, so block order sets precedence. A base layout is chosen first, then the
    ''' customer layout, then the layout from the report configuration. Where the tax block comes
    ''' after the plain one, it replaces the plain choice. The Galdevex cost-center override runs
    ''' last. If PaperSize matches no case and that override does not apply, the result is Nothing.
    ''' Under Option Compare Text every customer name test here ignores case.
    ''' </summary>
    Function GetFileReport() As String
        ' The function name acts as the return variable and no Return statement is used, so
        ' whatever was assigned last before End Function is returned. Seven PaperSize members are
        ' handled. Any other value leaves the result unassigned until the override after End
        ' Select.
        Select Case PaperSize
            ' Example: Legal with NColumn 0, rdbTaxX unchecked, ChkModify checked and code agc
            ' gives StartupPath & "\ReportPayroll\PayrollReportLE1L_agc.rpt ". The path keeps the
            ' trailing space after .rpt.
            Case reportpublic.PaperSize.Legal
                ' NColumn 0 selects the one-line (1L or 1P) family of files. Any other value,
                ' including a negative one, goes to the two-line family in the Else branch. Every
                ' paper size splits on NColumn the same way.
                If NColumn = 0 Then
                    ' Base legal one-line file, used when no later block matches. Many paths in
                    ' this function end with a space after .rpt and others do not, so the exact
                    ' text returned depends on the branch taken.
                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L.rpt "
                    ' Each case replaces the base only when ChkModify is checked. A listed
                    ' customer with the box unchecked gets the same base file as an unlisted
                    ' customer.
                    Select Case ChkCust
                        Case "norvivio"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_norvivio.rpt "
                            End If
                        Case "agc"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_agc.rpt "
                            End If
                        Case "briberia"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_briberia.rpt "
                            End If
                        Case "elnevio"
                            If ChkModify.Checked Then
                                ' The file suffix differs from the case label here, so searching
                                ' for the label will not find the file it loads.
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_Dalveza.rpt "
                            End If
                        Case "torronex"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L_torronex.rpt "
                            End If
                    End Select
                    ' With rdbTaxX checked, the plain customer layouts chosen just above are
                    ' discarded. Only norvivio and torronex have tax versions in this branch.
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L.rpt "
                        ' Example: code agc with rdbTaxX and ChkModify checked first gets
                        ' PayrollReportLE1L_agc.rpt above. This block then sets
                        ' FPayrollReportLE1L.rpt, and no case below matches agc, so the base tax
                        ' file is returned.
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_norvivio.rpt "
                                End If
                            Case "torronex"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L_torronex.rpt "
                                End If
                        End Select
                    End If
                Else
                    ' Base legal two-line file. After the customer cases it can still be replaced
                    ' by the configuration check, the program-type check and the tax block, in
                    ' that order, with the last match winning.
                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L.rpt "
                    'Modify
                    Select Case ChkCust
                        Case "norvivio"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_norvivio.rpt "
                            End If
                        Case "agc"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_agc.rpt "
                            End If
                        Case "snc"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_snc.rpt "
                            End If
                        ' The label "sync" loads a file with a different suffix, so label and file
                        ' name must be kept in step by hand.
                        Case "sync"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_torrerio.rpt "
                            End If
                        Case "alnonix"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_ALNONIX.rpt "
                            End If
                        Case "quavibex"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_Quavibex.rpt "
                            End If
                            ' showdate is set for quavibex even when ChkModify is unchecked, and
                            ' this function never sets it back to False.
                            showdate = True
                        Case "jallalin"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_jallalin.rpt "
                            End If
                        Case "quaranex"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_quaranex.rpt "
                            End If
                        Case "cyrenor"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_cyrenor.rpt "
                            End If
                        Case "obnedor"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_obnedor.rpt "
                            End If
                        Case "msr"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_msr.rpt "
                            End If
                        Case "kc"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_kc.rpt "
                            End If
                        Case "valvario"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_valvario.rpt "
                            End If
                        Case "rubber"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_Rubber.rpt "
                            End If
                        Case "sg_miralia"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_sg_miralia.rpt "
                            End If
                        Case "torlelin"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_torlelin.rpt "
                            End If
                        Case "garbeno"
                            If ChkModify.Checked Then
                                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_garbeno.rpt "
                            End If
                    End Select
                    ' The configuration layouts apply only when rdbSumP is unchecked. With it
                    ' checked, the customer or base choice passes straight on to the program-type
                    ' check.
                    If rdbSumP.Checked = False Then
                        ' If ds has no table by this name, the collection gives Nothing and
                        ' reading Rows throws. If ConfigReportPR has no rows, Rows(0) throws. The
                        ' empty Catch then keeps the layout chosen before the Try. An empty
                        ' TmpTotalIncomeDeduct table skips the check with no exception.
                        Try
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                ' Only row 0 of ConfigReportPR is read. VB's And evaluates both
                                ' operands, so nLine is read even when PeperType does not match.
                                ' The legal two-line family needs PeperType 0 together with nLine
                                ' 1.
                                If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 0 And _
                               dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 1) Then


                                    ' This replaces any customer layout picked above. Only
                                    ' renviza and msr keep a file of their own.
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_new.rpt"

                                    ' This test reads Module1.ChkCust by its qualified name, while
                                    ' the Select blocks above read ChkCust unqualified. Unlike
                                    ' those blocks, it does not look at ChkModify.
                                    If Module1.ChkCust = "renviza" Then
                                        ' This code has no case in the customer list above, so
                                        ' this configuration file is its only own layout in this
                                        ' branch. It is picked without ChkModify being checked.
                                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_renviza_new.rpt"
                                    ElseIf Module1.ChkCust = "msr" Then
                                        ' Example: msr with ChkModify checked first gets
                                        ' PayrollReportLE2L_msr.rpt, then this file on a
                                        ' configuration match. With ChkModify unchecked it still
                                        ' ends here, because this test ignores the box.
                                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_msr_new.rpt"
                                    End If

                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                    '================ popup d=1 ปริ้นท์แบบนี้====================
                    If (Ck_TypeProgram_Eco = 2) And (CkCountUser_.E_Tiger.E_TigerTypeCase_ForDatabase = 5) Then
                        ' Both program-type values must match for this block to run, and it does
                        ' not read the customer code. Because it comes after the configuration
                        ' check, with ChkModify checked it replaces even the _new layout. The tax
                        ' block below can still overwrite it.
                        If ChkModify.Checked Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L_Obrenia.rpt "
                        End If
                    End If
                    '=====================================================================
                    If rdbTaxX.Checked = True Then
                        ' The tax variant overwrites everything chosen so far in this branch,
                        ' including customer, new and Obrenia layouts. It then applies its own
                        ' customer and configuration rules.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L.rpt "
                        ' The tax customer list is shorter than the plain one. For example, kc has
                        ' a plain layout here but falls back to FPayrollReportLE2L.rpt when
                        ' rdbTaxX is checked.
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_norvivio.rpt "
                                End If
                            Case "snc"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_snc.rpt "
                                End If
                            Case "sync"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_torrerio.rpt "
                                End If
                            Case "quavibex"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_Quavibex.rpt "
                                End If
                            Case "obnedor"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_obnedor.rpt "
                                End If
                            Case "valvario"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_valvario.rpt "
                                End If
                            Case "sg_miralia"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_sg_miralia.rpt "
                                End If
                            Case "garbeno"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_garbeno.rpt "
                                End If
                        End Select
                        ' Unlike the plain configuration check, this one does not test rdbSumP, so
                        ' it runs whether or not the summary button is set. The same empty Catch
                        ' keeps the tax customer layout if a table or row is missing.
                        Try
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 0 And _
                               dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 1) Then

                                    ' A match under PeperType 0 and nLine 1 replaces whichever tax
                                    ' customer or base file was chosen just above.
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_new.rpt"
                                    ' Only renviza keeps a customer file here. msr has one in the
                                    ' plain branch but gets FPayrollReportLE2L_new.rpt under the
                                    ' tax variant.
                                    If Module1.ChkCust = "renviza" Then
                                        ' As on the plain side, this customer layout needs no
                                        ' ChkModify and has no earlier case of its own.
                                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L_renviza_new.rpt"
                                    End If
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                End If
            ' In legal portrait only norvivio has customer layouts, and no configuration check
            ' applies.
            Case reportpublic.PaperSize.LegalPortrait
                ' In legal portrait the tax button is tested before the customer code. The tax
                ' choice is therefore made directly rather than by overwriting a plain choice, and
                ' nothing from the plain side is computed.
                If NColumn = 0 Then

                    If rdbTaxX.Checked = True Then
                        ' With NColumn 0 the tax result is the same FPayrollReportLE2P file that
                        ' the two-line tax branch below returns. Only the plain side switches
                        ' between LE1P and LE2P.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P.rpt "
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P_norvivio.rpt "
                                End If
                        End Select
                    Else
                        ' Plain one-line legal portrait base, returned for every code except a
                        ' ChkModify-enabled match in the case below.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1P.rpt "
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE1P_norvivio.rpt "
                                End If
                        End Select
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        ' Same tax file and customer rule as the one-column tax branch above, so
                        ' in legal portrait the tax result does not depend on NColumn.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P.rpt "
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P_norvivio.rpt "
                                End If
                        End Select
                    Else
                        ' Plain two-line legal portrait base. There is no configuration or
                        ' program-type check in this paper size.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2P.rpt "
                        Select Case ChkCust
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLE2P_norvivio.rpt "
                                End If
                        End Select
                    End If

                End If
            Case reportpublic.PaperSize.A4
                ' In A4 the tax test also comes first. Each side has its own customer list and its
                ' own configuration check, so the two sides never overwrite each other.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        ' Base A4 one-line tax file, kept when ChkModify is unchecked or the code
                        ' has no case below.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L.rpt "
                        Select Case ChkCust
                            Case "gen"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_gen.rpt "
                                End If
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_norvivio.rpt "
                                End If
                            Case "rb"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_rb.rpt "
                                End If
                            Case "zalbelix"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_zalbelix.rpt "
                                End If
                            Case "zalnora"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_zalnora.rpt "
                                End If
                            Case "jalsania"
                                If ChkModify.Checked Then
                                    ' This case loads a file from the OT family rather than the
                                    ' A41L family. The plain block maps the same code to
                                    ' PayrollReportOT_talnotor.rpt.
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportOT_talnotor.rpt "
                                End If
                            Case "lin"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_lin.rpt "
                                End If
                            Case "zenvaria"
                                If ChkModify.Checked Then
                                    ' This path and the next two end without the trailing space
                                    ' that the earlier paths in this Select carry.
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_zenvaria.rpt"
                                End If
                            Case "evlerix"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_evlerix.rpt"
                                End If
                            Case "telretec"
                                If ChkModify.Checked Then
                                    ' This code shares the tax file of the zenvaria case. On the
                                    ' plain side it has its own PayrollReportA41L_telretec.rpt.
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_zenvaria.rpt"
                                End If
                        End Select
                        ' For the A4 one-line family the configuration must hold PeperType 2 with
                        ' nLine 0. A match replaces every tax customer layout chosen above, with
                        ' no customer exceptions.
                        If rdbSumP.Checked = False Then
                            Try
                                If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                    If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 2 And _
                                     dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 0) Then
                                        ' Example: code rb with ChkModify checked gets
                                        ' FPayrollReportA41L_rb.rpt. If rdbSumP is unchecked,
                                        ' income rows exist and row 0 holds PeperType 2 and nLine
                                        ' 0, the result becomes this file instead.
                                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_new.rpt"
                                    End If

                                End If
                            Catch ex As Exception

                            End Try

                        End If
                    Else
                        ' Plain A4 one-line base, used when ChkModify is unchecked or the code is
                        ' not in the list below.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L.rpt "
                        ' This list differs from the tax list above: some codes appear only here
                        ' and others only in the tax list, so a customer can have a plain layout
                        ' but no tax layout, or the other way round.
                        Select Case ChkCust
                            Case "tana"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_tana.rpt"
                                End If
                            Case "gen"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_gen.rpt"
                                End If
                            Case "norvivio"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_norvivio.rpt"
                                End If
                            Case "kpi"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_kpi.rpt"
                                End If
                            Case "rb"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_rb.rpt "
                                End If
                            Case "quavibex"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_Quavibex.rpt "
                                End If
                                ' As in the legal branch, showdate is set for quavibex whether or
                                ' not ChkModify is checked.
                                showdate = True
                            Case "zalnora"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_zalnora.rpt "
                                End If
                            Case "sus"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_sus.rpt "
                                End If
                            Case "jalsania"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportOT_talnotor.rpt "
                                End If
                            Case "zenvaria"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_zenvaria.rpt"
                                End If
                            Case "selrivik"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_selrivik.rpt"
                                End If
                            Case "evlerix"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_evlerix.rpt"
                                End If
                            Case "telretec"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_telretec.rpt"
                                End If
                        End Select

                        ' The plain A4 one-line check uses the same conditions as the tax one:
                        ' rdbSumP unchecked, at least one TmpTotalIncomeDeduct row, and PeperType
                        ' 2 with nLine 0 in row 0.
                        If rdbSumP.Checked = False Then
                            Try
                                If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                    If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 2 And _
                                     dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 0) Then
                                        ' This replaces every A4 one-line plain customer layout
                                        ' chosen above, including quavibex's. showdate stays as
                                        ' set.
                                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_new.rpt"
                                    End If

                                End If
                            Catch ex As Exception

                            End Try

                        End If

                    End If
                Else
                    ' In A4 two-line both sides test ChkModify once around the whole Select, so no
                    ' case needs its own check. With the box unchecked, every code gets the base
                    ' file.
                    If rdbTaxX.Checked = True Then
                        ' Base A4 two-line tax file, the result when ChkModify is unchecked or the
                        ' code matches no case.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L.rpt "
                        If ChkModify.Checked Then
                            Select Case ChkCust
                                Case "puma"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_puma.rpt "
                                Case "gen"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_gen.rpt "
                                Case "melbevan"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_melbevan.rpt "
                                Case "norvivio"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_norvivio.rpt "
                                Case "snc"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_snc.rpt "
                                Case "quatedex"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_quatedex.rpt "
                                Case "st"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_st.rpt "
                                Case "quavibex"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_Quavibex.rpt "
                                Case "zalnora"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_zalnora.rpt "
                                Case "dallaren"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_dallaren.rpt "
                                Case "lorbevel"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_lorbevel.rpt "
                                Case "syraren"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_syraren.rpt "
                                Case "appa"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_appa.rpt "

                            End Select

                        End If
                        ' The two-line A4 family needs PeperType 2 with nLine 1. A single
                        ' configuration row therefore selects the _new file for only one of the A4
                        ' one-line and two-line families.
                        If rdbSumP.Checked = False Then
                            Try
                                If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                    If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 2 And _
                                    dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 1) Then

                                        ' No customer keeps its own file under this tax match. The
                                        ' plain side below keeps one for dalnevo.
                                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L_new.rpt"
                                    End If

                                End If
                            Catch ex As Exception

                            End Try

                        End If
                    Else
                        ' Plain A4 two-line base. It carries the longest customer list in the
                        ' function, each entry applied only inside the ChkModify test.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L.rpt "
                        If ChkModify.Checked Then
                            Select Case ChkCust
                                Case "ars"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_ars.rpt "
                                Case "puma"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_puma.rpt "
                                Case "gen"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_gen.rpt "
                                Case "melbevan"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_melbevan.rpt "
                                Case "norvivio"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_norvivio.rpt "
                                Case "quavibex"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_Quavibex.rpt "
                                    ' Unlike the legal and A4 one-line branches, showdate is set
                                    ' here only when ChkModify is checked, because this whole
                                    ' Select sits inside that If.
                                    showdate = True
                                Case "agc"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_agc.rpt "
                                Case "snc"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_snc.rpt "
                                Case "evrevel"
                                    ' The label and the file suffix differ here, as they do for
                                    ' galvevex, which loads PayrollReportA42L_com.rpt.
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_Zenteno.rpt "
                                Case "solrario"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_Solrario.rpt "
                                Case "zalnora"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_zalnora.rpt "
                                Case "sus"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_sus.rpt "
                                Case "gartenix"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_Gartenix.rpt "
                                Case "dallaren"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_dallaren.rpt "
                                Case "galvevex"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_com.rpt "
                                Case "lorbevel"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_lorbevel.rpt "
                                Case "syraren"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_syraren.rpt "
                                Case "brasafen"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_brasafen.rpt "

                                Case "kc"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_kc.rpt "
                                Case "ant"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_ANT.rpt "
                                Case "melrorel"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_melrorel.rpt "
                                Case "appa"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_appa.rpt "
                                Case "rubber"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_Rubber.rpt "
                                Case "elriza"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_elriza.rpt "
                                Case "cymemex"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_cymemex.rpt "
                                Case "dalnevo"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_dalnevo.rpt "
                                Case "brameto"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_brameto.rpt "

                            End Select

                        End If
                        ' Same guard as the tax side: rdbSumP unchecked, the table present with
                        ' rows, and PeperType 2 with nLine 1 in the first configuration row.
                        If rdbSumP.Checked = False Then
                            Try
                                If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                    ' Worked example: take kc with ChkModify checked on the plain
                                    ' A4 two-line report. It first gets PayrollReportA42L_kc.rpt.
                                    ' If income rows exist and row 0 has PeperType 2 and nLine 1,
                                    ' it ends with PayrollReportA42L_new.rpt. Only dalnevo keeps
                                    ' a file of its own.
                                    If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 2 And _
                                     dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 1) Then
                                        'A42L_new 20 rows
                                        If (ChkCust = "dalnevo") Then
                                            ' Like the other configuration customer tests, this
                                            ' one does not read ChkModify, so dalnevo gets this
                                            ' file even with the box unchecked. This path ends
                                            ' with a space, while the generic _new path below does
                                            ' not.
                                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_new_dalnevo.rpt "
                                        Else
                                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42L_new.rpt"
                                        End If
                                    End If

                                End If
                            Catch ex As Exception

                            End Try

                        End If

                    End If
                End If
            Case reportpublic.PaperSize.A4Portrait
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        ' A4 portrait tax with NColumn 0 has no customer or configuration
                        ' variants, so this file is fixed.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41P.rpt"

                    Else
                        ' Plain A4 portrait base. Only two codes have variants, and neither leads
                        ' to a configuration check.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41P.rpt "
                        Select Case ChkCust
                            Case "kpi"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41P_kpi.rpt"
                                End If
                            ' Text comparison lets this capitalized label match a code stored in
                            ' lower case. Most other labels in this function are lower case.
                            Case "Transition"
                                If ChkModify.Checked Then
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41P_Transition.rpt"
                                End If
                                ' chkNameRPT is set whenever the code matches, whether or not
                                ' ChkModify is checked. With the box unchecked, the returned path
                                ' is still PayrollReportA41P.rpt. No other branch in this function
                                ' assigns chkNameRPT.
                                chkNameRPT = "PayrollReportA41P_Transition.rpt"
                        End Select
                    End If

                Else
                    ' Two-column A4 portrait has only the two base files, chosen by the tax
                    ' button.
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA42P.rpt "
                    Else
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA42P.rpt "
                    End If
                End If
            ' This case and A4LANDSCAPE_1P build their file names from the LA family, such as LA1L
            ' and LA2L, rather than the A4 names.
            Case reportpublic.PaperSize.A4LANSCAPE_1L
                ' In A4 landscape only the two-line layouts have customer versions, for puma and
                ' norvivio.
                If NColumn = 0 Then
                    ' The one-line landscape files depend only on the tax button. The customer
                    ' code and ChkModify are not read here.
                    If rdbTaxX.Checked = True Then
                        'A4LA1
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1L.rpt "
                    Else
                        'A4LA1
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA1L.rpt"
                    End If
                Else
                    'A4LA2
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2L.rpt "
                        ' ChkModify wraps the Select here too, so puma or norvivio with the box
                        ' unchecked get FPayrollReportLA2L.rpt.
                        If ChkModify.Checked Then
                            Select Case ChkCust
                                Case "puma"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2L_puma.rpt "
                                Case "norvivio"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2L_norvivio.rpt "
                            End Select
                        End If
                    Else
                        ' Plain two-line landscape base. Its customer list matches the tax list
                        ' above, and neither side has a configuration check.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA2L.rpt "
                        If ChkModify.Checked Then
                            Select Case ChkCust
                                Case "puma"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA2L_puma.rpt "
                                Case "norvivio"
                                    GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA2L_norvivio.rpt "

                            End Select
                        End If
                    End If


                End If
            Case reportpublic.PaperSize.A4LANDSCAPE_1P

                ' In this paper size neither the customer code nor ChkModify is read. NColumn and
                ' rdbTaxX alone choose among four files.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        'A4LA1
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1P.rpt "
                    Else
                        'A4LA1
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA1P.rpt"
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        'A4LA2
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2P.rpt "
                    Else
                        ' Plain two-line file for this landscape size, returned for every
                        ' customer.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportLA2P.rpt "
                    End If
                End If

            ' Every A3 customer layout but fenlador's configuration layout requires ChkModify.
            Case reportpublic.PaperSize.A3
                ' A3 uses a chain of separate If tests instead of Select Case. Every test runs,
                ' but ChkCust holds one value and the labels differ even ignoring case, so at most
                ' one passes and their order does not change the result.
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L.rpt "
                        ' VB's And does not short-circuit, so ChkModify is read even when the
                        ' customer test fails. Only the combined result decides.
                        If ChkCust = "pririnex" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L_PririNex.rpt"
                        End If
                        If ChkCust = "fenlador" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L_fenlador.rpt"
                        End If
                        If ChkCust = "velroren" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L_velroren.rpt "
                        End If

                    Else
                        ' Plain A3 one-line base, replaced only by a ChkModify-enabled customer
                        ' match or by the configuration check below.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L.rpt"
                        If ChkCust = "dorbenor" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_dorbenor.rpt"
                        End If
                        If ChkCust = "norvivio" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_norvivio.rpt"
                        End If
                        If ChkCust = "pririnex" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_PririNex.rpt"
                        End If
                        If ChkCust = "fenlador" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_fenlador.rpt"
                        End If

                        If ChkCust = "velroren" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_velroren.rpt "
                        End If
                    End If
                    ' This check sits in the one-line A3 branch and runs after both the tax and
                    ' the plain choice. It needs PeperType 6 with nLine 0.
                    If rdbSumP.Checked = False Then
                        Try
                            If ds.Tables("TmpTotalIncomeDeduct").Rows.Count <> 0 Then
                                ' This check reads the same table and row as the other paper
                                ' sizes, but A3 one-line needs PeperType 6 with nLine 0.
                                If (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 6 And _
                                dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("nLine") = 0) Then
                                    ' Only fenlador is redirected here. Other customers keep the
                                    ' layout chosen above even when the configuration matches.
                                    If Module1.ChkCust = "fenlador" Then
                                        ' The tax button is tested again because this check
                                        ' follows both the tax and the plain choice. fenlador gets
                                        ' the F-prefixed _new file only when rdbTaxX is checked.
                                        If rdbTaxX.Checked = True Then
                                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA31L_fenlador_new.rpt"

                                        Else
                                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA31L_fenlador_new.rpt"
                                        End If
                                    End If

                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Else
                    ' Two-line A3 has no configuration check. Its result depends only on the tax
                    ' button, the customer code, ChkModify and, for one customer, chkWork.
                    If rdbTaxX.Checked = True Then
                        GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L.rpt "
                        If ChkCust = "snc" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L_snc.rpt "
                        End If
                        If ChkCust = "gen" And ChkModify.Checked = True Then
                            ' This file name drops the 32L part used by the other two-line A3
                            ' files, so it cannot be found by searching for that family name.
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA3_gen.rpt "
                        End If
                        If ChkCust = "ixmedor9" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L_BPK9.rpt "
                        End If
                        If ChkCust = "cyretix" And ChkModify.Checked = True Then
                            ' Both the tax and plain sides map this code to a file from the A43L
                            ' family rather than A32L.
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA43L_Daldazo.rpt "
                        End If
                        If ChkCust = "meltelor" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L_meltelor.rpt "
                        End If
                        If ChkCust = "velroren" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L_velroren.rpt "
                        End If

                    Else
                        ' Plain A3 two-line base. The gen code has a tax layout above but no plain
                        ' one here, so it keeps this file.
                        GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA32L.rpt "
                        If ChkCust = "snc" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA32L_snc.rpt "
                        End If

                        If ChkCust = "ixmedor9" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA32L_BPK9.rpt "
                        End If
                        If ChkCust = "cyretix" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA43L_Daldazo.rpt "
                        End If
                        ' meltelor gets this layout only when chkWork is also checked. Otherwise
                        ' it keeps PayrollReportA32L.rpt.
                        If ChkCust = "meltelor" And ChkModify.Checked = True And chkWork.Checked = True Then
                            ' The plain side loads an F-prefixed file with an _OT suffix, a prefix
                            ' the other plain paths do not use.
                            GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA32L_meltelor_OT.rpt "
                        End If
                        If ChkCust = "velroren" And ChkModify.Checked = True Then
                            GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA32L_velroren.rpt "
                        End If
                    End If

                End If
        End Select
        '======================================================
        If (Module1.ChkCust = "Galdevex" And rpt_Name = Report_Name.รายงานCostCenter) Then
            ' This runs after the paper-size selection. For Galdevex on the cost-center report it
            ' replaces every layout chosen above, whatever the paper size, line count, tax choice
            ' or ChkModify.
            If rdbTaxX.Checked = True Then
                ' A41L Galdevex files are returned even for legal, A3 or portrait sizes, and even
                ' when PaperSize matched no case above. This is the only place a value is set when
                ' PaperSize is unknown.
                GetFileReport = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L_Galdevex.rpt "
            Else
                ' Plain Galdevex layout, chosen whenever rdbTaxX is unchecked. ChkModify is not
                ' read here.
                GetFileReport = Application.StartupPath & "\ReportPayroll\PayrollReportA41L_Galdevex.rpt "
            End If

        End If
        '=====================================================================


    End Function
End Class
