' Sets up a Crystal Reports payroll slip. It reads one saved configuration row, picks a slip
' layout file, loads it into rpt and writes eighty column captions into the layout's formula
' fields. The query fills dsConfigReportPR, and its first row becomes drConfigReportPR.
' GetConfigReport runs next, and only after that are PaperSize, NColumn, ChkCust and rpt_Name read
' to choose the file. The loaded rpt and the CkFormSlip code stay in form fields when the method
' ends. Option Compare Text makes the string tests here, the customer and report-name checks,
' ignore letter case.
Option Compare Text
Imports System.IO
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region " E-Mail ไม่ตัดข้อมูลวันทำงาน "

    ''' <summary>
    ''' Loads the saved column settings for the selected ReportID. It then picks a slip layout from
    ''' PaperSize, NColumn and the customer, and fills the 80 Thai and English caption formulas. Any
    ''' error after the settings load is shown in a message by the Catch at the end, which leaves the
    ''' report partly set up.
    ''' </summary>
    Private Sub GetCol1_0_Mail()
        ' Clearing the whole dataset first means the row-count test below only sees rows returned
        ' by this query, not rows left from an earlier report choice.
        dsConfigReportPR.Clear()
        sqlStr = "Select * " & _
                 "From PRT_ConfigPayrollReport " & _
                 "where ReportID = " & MccConfigReport.Value & "   "

        ' On the first call the ConfigReportPR table may not exist yet. The DataSet indexer then
        ' returns Nothing, Clear throws, and the empty Catch lets the load go on.
        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception
        End Try
        ' The table name passed here must match the name used by the count test and the row read
        ' below, or those lookups find no table.
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")


        ' If no configuration is saved for the chosen ReportID, the method warns and returns
        ' before touching rpt, so rpt keeps whatever layout it held before.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        ' Only the first matching row is used. drConfigReportPR is a form field, and every caption
        ' lookup below reads from it.
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)

        ' This runs after drConfigReportPR is set and before the layout choice that reads
        ' PaperSize, NColumn, ChkCust and rpt_Name.
        Call GetConfigReport()

        Dim ReportName As String
        ' FileRpt starts as Nothing and is assigned only inside the Case branches for the values 0
        ' to 3.
        Dim FileRpt As String = Nothing
        Try


            ' PaperSize is held as text here, and Select Case compares it with the numbers 0 to 3.
            ' For example, PaperSize 2 takes the third branch.
            ReportName = PaperSize

            Select Case ReportName

                ' In each branch, NColumn 0 selects the plain layout and any other NColumn value
                ' selects the file whose name ends in F. For example, PaperSize 0 with NColumn 1
                ' loads Slip1F.
                Case 0
                    ' CkFormSlip is set before the file is chosen, so it keeps this branch's code
                    ' even if the report load below fails.
                    CkFormSlip = "N1"
                    If NColumn = 0 Then
                        FileRpt = Application.StartupPath & "\ReportPayroll\Slip1.rpt"
                    Else
                        FileRpt = Application.StartupPath & "\ReportPayroll\Slip1F.rpt "
                    End If

                ' This case follows the same NColumn rule as case 0, using the Slip2 pair and code
                ' N2.
                Case 1
                    CkFormSlip = "N2"
                    If NColumn = 0 Then
                        FileRpt = Application.StartupPath & "\ReportPayroll\Slip2.rpt "
                    Else
                        FileRpt = Application.StartupPath & "\ReportPayroll\Slip2F.rpt "
                    End If

                Case 2
                    CkFormSlip = "N3"
                    ' A matching ChkCust swaps the Slip3 pair for the SlipSpecnew pair, while
                    ' CkFormSlip stays N3. Because of Option Compare Text, the match ignores case.
                    If ChkCust = "Pelteno" Then
                        If NColumn = 0 Then
                            FileRpt = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                        Else
                            FileRpt = Application.StartupPath & "\ReportPayroll\SlipSpecnewF.rpt "
                        End If
                    Else
                        If NColumn = 0 Then

                            FileRpt = Application.StartupPath & "\ReportPayroll\Slip3.rpt "

                        Else
                            FileRpt = Application.StartupPath & "\ReportPayroll\Slip3F.rpt "

                        End If
                    End If

                ' For the custom slip, rpt_Name alone decides between the SlipSpecnew family and
                ' the SlipSpec family.
                Case 3
                    CkFormSlip = "SP"
                    If rpt_Name = "รายงานใบแจ้งเงินเดือนสร้างเองแบบใหม่" Then
                        ' The NColumn choice applies only when the SlipSpecnewF layout file is
                        ' present. When it is absent, both NColumn branches load the plain
                        ' SlipSpecnew file.
                        If File.Exists(Application.StartupPath & "\ReportPayroll\SlipSpecnewF.rpt") = True Then
                            If NColumn = 0 Then
                                FileRpt = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                            Else
                                FileRpt = Application.StartupPath & "\ReportPayroll\SlipSpecnewF.rpt "
                            End If
                        Else
                            If NColumn = 0 Then
                                FileRpt = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                            Else
                                FileRpt = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                            End If
                        End If

                    Else

                        ' This uses the same pattern for SlipSpec. When SlipSpecF.rpt is absent,
                        ' NColumn no longer matters and SlipSpec.rpt is loaded.
                        If File.Exists(Application.StartupPath & "\ReportPayroll\SlipSpecF.rpt") = True Then
                            If NColumn = 0 Then
                                FileRpt = Application.StartupPath & "\ReportPayroll\SlipSpec.rpt "
                            Else
                                FileRpt = Application.StartupPath & "\ReportPayroll\SlipSpecF.rpt "
                            End If
                        Else
                            If NColumn = 0 Then
                                FileRpt = Application.StartupPath & "\ReportPayroll\SlipSpec.rpt "
                            Else
                                FileRpt = Application.StartupPath & "\ReportPayroll\SlipSpec.rpt "
                            End If
                        End If
                    End If

            End Select

            ' load the report file
            rpt.Load(FileRpt)
            ' set the column caption formulas
            rpt.DataDefinition.FormulaFields("FCol101").Text = """" & GetFCol1(drConfigReportPR("Column11field") & "") & """"
            ' Each caption is GetFCol1 of a stored column value, wrapped in double quotes so
            ' Crystal reads the formula as a string literal. Appending "" turns a DBNull column
            ' into an empty string before the call. This block maps Column1Nfield to FCol1NN:
            ' Column11field feeds FCol101, and Column110field feeds FCol110.
            rpt.DataDefinition.FormulaFields("FCol102").Text = """" & GetFCol1(drConfigReportPR("Column12field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol103").Text = """" & GetFCol1(drConfigReportPR("Column13field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol104").Text = """" & GetFCol1(drConfigReportPR("Column14field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol105").Text = """" & GetFCol1(drConfigReportPR("Column15field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol106").Text = """" & GetFCol1(drConfigReportPR("Column16field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol107").Text = """" & GetFCol1(drConfigReportPR("Column17field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol108").Text = """" & GetFCol1(drConfigReportPR("Column18field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol109").Text = """" & GetFCol1(drConfigReportPR("Column19field") & "") & """"
            rpt.DataDefinition.FormulaFields("FCol110").Text = """" & GetFCol1(drConfigReportPR("Column110field") & "") & """"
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

            ' The second column group maps Column2Nfield to FCol2NN. For example, Column25field
            ' lands in FCol205 and Column220field in FCol220.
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

            ' The E-suffixed formulas take the matching E-suffixed columns. If the layout lacks
            ' any named formula field, FormulaFields throws, and every caption after that point
            ' keeps the text stored in the layout file.
            rpt.DataDefinition.FormulaFields("FCol101E").Text = """" & GetFCol1(drConfigReportPR("Column11fieldE") & "") & """"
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

            ' This is the same mapping for the second group's E columns; for example,
            ' Column214fieldE feeds FCol214E. These are the last captions written, so a failure on
            ' any earlier line leaves all of them unset.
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
            ' Only the exception text is shown. rpt stays loaded with the captions written before
            ' the failure, CkFormSlip keeps its new code, and control returns to the caller the
            ' same way as after success.
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

End Class
