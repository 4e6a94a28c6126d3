' Loads the payroll report layout picked in MccConfigReport, chooses a Crystal Reports slip
' template by PaperSize and NColumn, and writes the layout's column captions into the template's
' formula fields. GetCol1_0_Mail first fills drConfigReportPR with the first matching
' PRT_ConfigPayrollReport row. It then calls GetConfigReport, and only after that does it read
' PaperSize and NColumn to pick the template file. The template goes into rpt, and every caption
' passes through GetFCol1 before being set as a quoted formula string. The routine only prepares
' rpt and sets CkFormSlip; it does not show, print or export the report.
Option Compare Text
Imports Janus.Windows.GridEX
Imports Excel = Microsoft.Office.Interop.Excel
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' There are two ways out before the work is done. If no layout row matches, a message box
    ''' appears and the routine returns before any template is loaded. If loading the template or
    ''' setting a formula throws, the error text is shown and rpt keeps whatever formulas were set
    ''' up to that point.
    ''' </summary>
    Private Sub GetCol1_0_Mail()

        ' The whole dataset is cleared so that rows from an earlier layout cannot stay behind and
        ' be read as the current one.
        dsConfigReportPR.Clear()
        ' ReportID is matched against the combo's Value as a number, so an empty selection (Val
        ' gives 0) finds no saved layout.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Val(MccConfigReport.Value & "") & "   "


        Try
            ' On the first call the ConfigReportPR table may not exist yet, and the Tables indexer
            ' then returns Nothing. The empty Catch swallows that failure so the fill below can
            ' still create the table.
            dsConfigReportPR.Tables("ConfigReportPR").Clear()

        Catch ex As Exception
        End Try

        ' The query result goes into a table named ConfigReportPR, and the lines below look the
        ' table up by that exact name.
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        ' With zero rows, the Thai message asks the user to set up the report first. If more than
        ' one row matches, only the first is used.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        ' This call comes after drConfigReportPR is assigned and before PaperSize and NColumn are
        ' tested, so the template choice uses the values current after it runs.
        GetConfigReport()

        ' If PaperSize is not 0 to 3, no Case matches and rptname is still Nothing. rpt.Load then
        ' fails and the Catch at the end reports it.
        Dim rptname As String
        Try


            ' Paper size 0, 1 and 2 select Slip1, Slip2 and Slip3. Size 3 selects SlipSpecnew.
            ' NColumn 0 takes the base file, and any other NColumn takes the file with the F
            ' suffix. For example, PaperSize 1 with NColumn 2 loads Slip2F.rpt.
            Select Case PaperSize
                Case 0
                    ' CkFormSlip keeps a short code for the chosen slip kind: N1, N2 or N3 for the
                    ' numbered sizes and SP for size 3.
                    CkFormSlip = "N1"
                    If NColumn = 0 Then
                        rptname = Application.StartupPath & "\ReportPayroll\Slip1.rpt"
                    Else
                        rptname = Application.StartupPath & "\ReportPayroll\Slip1F.rpt "
                    End If

                Case 1
                    CkFormSlip = "N2"
                    If NColumn = 0 Then
                        rptname = Application.StartupPath & "\ReportPayroll\Slip2.rpt "
                    Else
                        rptname = Application.StartupPath & "\ReportPayroll\Slip2F.rpt "
                    End If


                Case 2
                    CkFormSlip = "N3"
                    If NColumn = 0 Then
                        rptname = Application.StartupPath & "\ReportPayroll\Slip3.rpt "
                    Else
                        rptname = Application.StartupPath & "\ReportPayroll\Slip3F.rpt "
                    End If
                Case 3
                    CkFormSlip = "SP"

                    ' For size 3, the F variant is used only when SlipSpecnewF.rpt is found in the
                    ' ReportPayroll folder. Otherwise both branches load SlipSpecnew.rpt whatever
                    ' NColumn is, so NColumn 1 with the F file missing still gives
                    ' SlipSpecnew.rpt.
                    If IO.File.Exists(Application.StartupPath & "\ReportPayroll\SlipSpecnewF.rpt") = True Then
                        If NColumn = 0 Then
                            rptname = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                        Else
                            rptname = Application.StartupPath & "\ReportPayroll\SlipSpecnewF.rpt "
                        End If

                    Else : If NColumn = 0 Then
                            rptname = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                        Else
                            rptname = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                        End If

                    End If


            End Select


            ' The template has to be loaded first, because the formula fields named below are
            ' looked up in it. Any name the template lacks throws and ends the assignments.
            rpt.Load(rptname)
            ' Appending an empty string turns a DBNull column into an empty string before GetFCol1
            ' sees it. The result is wrapped in double quotes so Crystal reads it as a string
            ' literal. If GetFCol1 returns Basic Salary, the formula text is "Basic Salary".
            rpt.DataDefinition.FormulaFields("FCol101").Text = """" & GetFCol1(drConfigReportPR("Column11field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol102").Text = """" & GetFCol1(drConfigReportPR("Column12field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol103").Text = """" & GetFCol1(drConfigReportPR("Column13field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol104").Text = """" & GetFCol1(drConfigReportPR("Column14field") & "") & """"
            ' In the first group, formula FCol1NN takes column Column1 followed by NN without its
            ' leading zero. So FCol105 reads Column15field and FCol110 reads Column110field.
            rpt.DataDefinition.FormulaFields("FCol105").Text = """" & GetFCol1(drConfigReportPR("Column15field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol106").Text = """" & GetFCol1(drConfigReportPR("Column16field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol107").Text = """" & GetFCol1(drConfigReportPR("Column17field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol108").Text = """" & GetFCol1(drConfigReportPR("Column18field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol109").Text = """" & GetFCol1(drConfigReportPR("Column19field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol110").Text = """" & GetFCol1(drConfigReportPR("Column110field") & "") & """"

            ' Captions 11 to 20 of the first group keep the same pattern, so FCol111 to FCol120
            ' read Column111field to Column120field.
            rpt.DataDefinition.FormulaFields("FCol111").Text = """" & GetFCol1(drConfigReportPR("Column111field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol112").Text = """" & GetFCol1(drConfigReportPR("Column112field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol113").Text = """" & GetFCol1(drConfigReportPR("Column113field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol114").Text = """" & GetFCol1(drConfigReportPR("Column114field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol115").Text = """" & GetFCol1(drConfigReportPR("Column115field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol116").Text = """" & GetFCol1(drConfigReportPR("Column116field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol117").Text = """" & GetFCol1(drConfigReportPR("Column117field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol118").Text = """" & GetFCol1(drConfigReportPR("Column118field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol119").Text = """" & GetFCol1(drConfigReportPR("Column119field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol120").Text = """" & GetFCol1(drConfigReportPR("Column120field") & "") & """"

            ' The second group repeats the scheme with prefix 2. FCol201 reads Column21field and
            ' FCol220 reads Column220field, giving twenty captions here as well.
            rpt.DataDefinition.FormulaFields("FCol201").Text = """" & GetFCol1(drConfigReportPR("Column21field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol202").Text = """" & GetFCol1(drConfigReportPR("Column22field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol203").Text = """" & GetFCol1(drConfigReportPR("Column23field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol204").Text = """" & GetFCol1(drConfigReportPR("Column24field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol205").Text = """" & GetFCol1(drConfigReportPR("Column25field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol206").Text = """" & GetFCol1(drConfigReportPR("Column26field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol207").Text = """" & GetFCol1(drConfigReportPR("Column27field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol208").Text = """" & GetFCol1(drConfigReportPR("Column28field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol209").Text = """" & GetFCol1(drConfigReportPR("Column29field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol210").Text = """" & GetFCol1(drConfigReportPR("Column210field") & "") & """"

            ' Captions 11 to 20 of the second group fill FCol211 to FCol220 from Column211field to
            ' Column220field.
            rpt.DataDefinition.FormulaFields("FCol211").Text = """" & GetFCol1(drConfigReportPR("Column211field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol212").Text = """" & GetFCol1(drConfigReportPR("Column212field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol213").Text = """" & GetFCol1(drConfigReportPR("Column213field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol214").Text = """" & GetFCol1(drConfigReportPR("Column214field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol215").Text = """" & GetFCol1(drConfigReportPR("Column215field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol216").Text = """" & GetFCol1(drConfigReportPR("Column216field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol217").Text = """" & GetFCol1(drConfigReportPR("Column217field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol218").Text = """" & GetFCol1(drConfigReportPR("Column218field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol219").Text = """" & GetFCol1(drConfigReportPR("Column219field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol220").Text = """" & GetFCol1(drConfigReportPR("Column220field") & "") & """"

            'eng
            rpt.DataDefinition.FormulaFields("FCol101E").Text = """" & GetFCol1(drConfigReportPR("Column11fieldE") & "") & """"
            ' The English captions copy all forty mappings above. Each formula name and each
            ' column name gains an E suffix, such as FCol102E from Column12fieldE, and each value
            ' is quoted the same way.
            rpt.DataDefinition.FormulaFields("FCol102E").Text = """" & GetFCol1(drConfigReportPR("Column12fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol103E").Text = """" & GetFCol1(drConfigReportPR("Column13fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol104E").Text = """" & GetFCol1(drConfigReportPR("Column14fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol105E").Text = """" & GetFCol1(drConfigReportPR("Column15fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol106E").Text = """" & GetFCol1(drConfigReportPR("Column16fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol107E").Text = """" & GetFCol1(drConfigReportPR("Column17fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol108E").Text = """" & GetFCol1(drConfigReportPR("Column18fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol109E").Text = """" & GetFCol1(drConfigReportPR("Column19fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol110E").Text = """" & GetFCol1(drConfigReportPR("Column110fieldE") & "") & """"

            rpt.DataDefinition.FormulaFields("FCol111E").Text = """" & GetFCol1(drConfigReportPR("Column111fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol112E").Text = """" & GetFCol1(drConfigReportPR("Column112fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol113E").Text = """" & GetFCol1(drConfigReportPR("Column113fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol114E").Text = """" & GetFCol1(drConfigReportPR("Column114fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol115E").Text = """" & GetFCol1(drConfigReportPR("Column115fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol116E").Text = """" & GetFCol1(drConfigReportPR("Column116fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol117E").Text = """" & GetFCol1(drConfigReportPR("Column117fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol118E").Text = """" & GetFCol1(drConfigReportPR("Column118fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol119E").Text = """" & GetFCol1(drConfigReportPR("Column119fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol120E").Text = """" & GetFCol1(drConfigReportPR("Column120fieldE") & "") & """"

            ' The English second group runs from FCol201E to FCol220E, fed by Column21fieldE to
            ' Column220fieldE.
            rpt.DataDefinition.FormulaFields("FCol201E").Text = """" & GetFCol1(drConfigReportPR("Column21fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol202E").Text = """" & GetFCol1(drConfigReportPR("Column22fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol203E").Text = """" & GetFCol1(drConfigReportPR("Column23fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol204E").Text = """" & GetFCol1(drConfigReportPR("Column24fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol205E").Text = """" & GetFCol1(drConfigReportPR("Column25fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol206E").Text = """" & GetFCol1(drConfigReportPR("Column26fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol207E").Text = """" & GetFCol1(drConfigReportPR("Column27fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol208E").Text = """" & GetFCol1(drConfigReportPR("Column28fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol209E").Text = """" & GetFCol1(drConfigReportPR("Column29fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol210E").Text = """" & GetFCol1(drConfigReportPR("Column210fieldE") & "") & """"

            ' This block fills the last ten English captions of the second group. Once it
            ' finishes, all eighty formula fields in the template hold the layout's text.
            rpt.DataDefinition.FormulaFields("FCol211E").Text = """" & GetFCol1(drConfigReportPR("Column211fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol212E").Text = """" & GetFCol1(drConfigReportPR("Column212fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol213E").Text = """" & GetFCol1(drConfigReportPR("Column213fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol214E").Text = """" & GetFCol1(drConfigReportPR("Column214fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol215E").Text = """" & GetFCol1(drConfigReportPR("Column215fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol216E").Text = """" & GetFCol1(drConfigReportPR("Column216fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol217E").Text = """" & GetFCol1(drConfigReportPR("Column217fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol218E").Text = """" & GetFCol1(drConfigReportPR("Column218fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol219E").Text = """" & GetFCol1(drConfigReportPR("Column219fieldE") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol220E").Text = """" & GetFCol1(drConfigReportPR("Column220fieldE") & "") & """"

        Catch ex As Exception
            ' This reports a failed template load, a formula field the template lacks, or a column
            ' missing from the layout row. Any assignments after the failing one are skipped and
            ' the routine still returns normally.
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
