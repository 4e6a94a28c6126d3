' Builds an income and deduction export workbook with ClosedXML and opens it. The sheet has one
' header row, then one row for each employee in the shared ds table "Write" who has amount rows
' for the period, month and year chosen on the form. WriteToExcel_NEW reads, but never sets, form
' state such as dsPersoncode, dsSPName, dsAllwName, LabelE/LabelT, the Where* filter fragments,
' Lang, CkVSalary and ChkCust. Lang picks English or Thai headings and name columns, and CkVSalary
' decides whether column 5 gets a salary value. Allowance columns start at 17 and follow the row
' order of dsAllwName, so headings and amounts line up only because both loops walk that table in
' the same order. Option Compare Text makes every string = here case-insensitive, which affects
' the ChkCust checks and the IncomeAuto matching.
Option Compare Text
Imports System.IO
Partial Public Class frmExportAllowExpEmp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Errors while filling the sheet are caught inside each language branch. The save and open
    ''' steps at the end still run, so a failure still produces a file holding whatever cells were
    ''' written before it.
    ''' </summary>
    Private Sub WriteToExcel_NEW()
        ' The workbook stays in memory until SaveAs near the end, and its single worksheet named
        ' sheet1 receives every row.
        Dim wb As New ClosedXML.Excel.XLWorkbook
        ' ws1 is typed As Object, so each Cell(...).SetValue call below is late-bound and resolved
        ' only at run time. Row and column numbers passed to Cell are 1-based.
        Dim ws1 As Object = wb.Worksheets.Add("sheet1")
        Dim dataHelper As New Mydata(adoConn)
        Dim dsPersonN As New DataSet
        Dim excelrowcount, excelrowcount2, sheetcount As Integer
        Dim dr As DataRow, dre As DataRow
        Dim filename As String
        Dim personcodelist As String

        Dim tmpStartRowExcel, index, tmpIndex, tmpRowSlip, CountFiles As Integer
        Dim tmpTotalIncome As String
        Dim itmp As Long()
        ' Slot 0 holds the number of rows in the Write table and slot 1 counts the rows processed
        ' so far; together they drive the progress percentage.
        itmp = New Long(2) {}


        ' "E" takes the English branch, which uses English headings, the *NameE columns and
        ' InitialE/FNameE/LNameE. Any other value, including an empty one, takes the Thai branch.
        ' Under Option Compare Text a lowercase "e" also matches.
        If Lang = "E" Then

            '--Column Header Eng------
            Try
                excelrowcount = dsPersoncode.Tables("PersonCode").Rows.Count

                ' Row 1 is the header row. excelrowcount grows by one only when an employee
                ' actually has data, so data rows stay contiguous from row 2 with no gaps for
                ' skipped employees.
                excelrowcount = 1
                sheetcount = 1

                'Label bar  
                ws1.Cell(excelrowcount, 1).SetValue("Emp.Code")
                ws1.Cell(excelrowcount, 2).SetValue("Name-SurName")
                ws1.Cell(excelrowcount, 3).SetValue("StartDate")
                ws1.Cell(excelrowcount, 4).SetValue("AppointingDate")
                ' The Salary heading is written even when CkVSalary is False; in that case column
                ' 5 stays empty in every data row.
                ws1.Cell(excelrowcount, 5).SetValue("Salary")
                ws1.Cell(excelrowcount, 6).SetValue("Cost Center")
                ws1.Cell(excelrowcount, 7).SetValue("Position")

                ' Columns 8 to 13 take their headings from LabelE indexes 0 to 5, matching the
                ' Cmb1NameE to Cmb6NameE values written in the same columns of each data row.
                ws1.Cell(excelrowcount, 8).SetValue(LabelE(0)) 'Sroup Cmb1 
                ws1.Cell(excelrowcount, 9).SetValue(LabelE(1)) 'Sroup Cmb2 
                ws1.Cell(excelrowcount, 10).SetValue(LabelE(2)) 'Sroup Cmb3 
                ws1.Cell(excelrowcount, 11).SetValue(LabelE(3)) 'Sroup Cmb4 
                ws1.Cell(excelrowcount, 12).SetValue(LabelE(4)) 'Sroup Cmb5 
                ws1.Cell(excelrowcount, 13).SetValue(LabelE(5)) 'Sroup Cmb6 
                ' Columns 14 to 16 are headed by the Name_Special fields from row 0 of the SPName
                ' table. If that table has no rows, Rows(0) throws, the Catch shows the message,
                ' and the workbook is saved with only the headings written so far.
                ws1.Cell(excelrowcount, 14).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special1") & "")

                ws1.Cell(excelrowcount, 15).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special2") & "")
                ws1.Cell(excelrowcount, 16).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special3") & "")


                ' index starts at 16 and is raised before each write, so AllwName row c2 lands in
                ' column 17 + c2. For example, three AllwName rows fill columns 17, 18 and 19, and
                ' an empty AllwName table leaves no allowance columns.
                index = 16

                For c2 As Integer = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                    index = index + 1
                    ' The heading order here must stay the same as the scan order in the amount
                    ' loops below, which place values by the same row position.
                    ws1.Cell(excelrowcount, index).SetValue(dsAllwName.Tables("AllwName").Rows(c2).Item("IncomeNameE"))
                Next


                ''''''''''''write rort'''''''''''

                itmp(0) = 0 ' number sheet
                itmp(1) = 0 ' Row
                itmp(2) = 0 ' Column
                ' This total is the divisor for the progress percentage. If Write has no rows, the
                ' loops never run, so the division by zero never happens.
                itmp(0) = ds.Tables("Write").Rows.Count


                XtraProgressBar1.Visible = True 'myProgressBar
                ' Progress restarts from zero for each export because the bar is shared with any
                ' earlier run.
                XtraProgressBar1.BarValue = 0

                ' False picks the loop that leaves column 5 empty. The other loop is the same
                ' except that it also writes Salary.
                If CkVSalary = False Then


                    For Each drg As DataRow In ds.Tables("Write").Rows
                        ' Lets the form handle pending messages so the progress bar repaints
                        ' between per-employee database round trips. It also means other UI events
                        ' can run while the export is still going.
                        Application.DoEvents()
                        itmp(1) = itmp(1) + 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            ' Floating division is followed by Int truncation: on the 3rd of 8
                            ' rows, 3 / 8 * 100 = 37.5, which gives 37. The surrounding guard
                            ' stops updates once BarValue has reached BarMax.
                            XtraProgressBar1.BarValue = Int((itmp(1) / itmp(0)) * 100)


                            ' Shows the person code currently being fetched next to the bar.
                            XtraProgressBar1.TextBegin = "Sheet1" & "  " & drg("PersonCode") & "  "

                            XtraProgressBar1.BarPerformStep()
                        End If

                        sqlStr = ""
                        ' Builds a query for one employee and one pay period. Single quotes in the
                        ' person code are doubled, and the period text is left-padded with '0' to
                        ' two characters, so "1" becomes "01". The month is the combo's zero-based
                        ' SelectedIndex plus one (index 0 gives "01", index 11 gives "12"), and
                        ' the year comes from CalendarCombo1. WhereUser, WherePersonStatus1 and
                        ' WhereCompany are pasted straight after "where", so together they must
                        ' form a condition that the following " and Personcode" can extend.
                        sqlStr = "SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                                               "PNM_Position.PositionNameT, " & _
                                               "PNM_Cmb3.Cmb3NameT, " & _
                                              " PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, " & _
                                               " PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " & _
                                             "      PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, " & _
                                           " PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, " & _
                                             " PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionNameE, " & _
                                            " TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, " & _
                                             " TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID, PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT, PNM_Initial.InitialE , PRM_CostCenter.CostCenterNameE, PNT_Person.FnameE, PNT_Person.LnameE " & _
                                               " FROM         PNT_Person INNER JOIN " & _
                                         "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID inner JOIN " & _
                                           "    TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN " & _
                                          " PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID LEFT OUTER " & _
                                           " JOIN          PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN  " & _
                                            " TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company INNER JOIN  " & _
                                             "           PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                                             " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  " & _
                                              "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   " & _
                                               " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                                               "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " & _
                                                "     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                                                "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                             "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                                              "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                                                 "       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WherePersonStatus1 & WhereCompany & _
                                                  " and Personcode  = '" & CStr(drg("PersonCode") & "").Replace("'", "''") & "' and AmountPeriod='" & cbbPeriod.Text.Replace("'", "''").PadLeft(2, "0") _
                                                      & "' and AmountMonth='" & CStr(cbbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear='" & CalendarCombo1.Value.Year & "' order by PersonCode "

                        ' DataSet.Clear removes the previous employee's rows, so the row count and
                        ' the Rows(0) reads below see only this employee's result.
                        dsAllwFix.Clear()
                        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                        ' An employee with no rows for the period gets no sheet row at all, and
                        ' the row counter is not advanced.
                        If dsAllwFix.Tables("AmountFix").Rows.Count > 0 Then
                            excelrowcount = excelrowcount + 1
                            ' Person-level fields are read from row 0 only, because the result can
                            ' hold several rows that each repeat them next to a different
                            ' IncomeAuto/AmountMoney pair. Appending "" turns DBNull into an empty
                            ' string for text cells.
                            ws1.Cell(excelrowcount, 1).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode") & "")

                            ' The name cell is the initial, two spaces, the first name, one space
                            ' and the last name. Item("FNameE") finds the selected FnameE column
                            ' because DataRow column lookup falls back to a case-insensitive
                            ' match.
                            ws1.Cell(excelrowcount, 2).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialE") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameE") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameE"))

                            ' Dates, specials and cost center are passed as raw field values,
                            ' without the "" append used for the text columns.
                            ws1.Cell(excelrowcount, 3).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate"))

                            ws1.Cell(excelrowcount, 4).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate"))
                            ' Column 5 is skipped in this loop, leaving the Salary heading with no
                            ' values under it.
                            ws1.Cell(excelrowcount, 6).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameE"))

                            ws1.Cell(excelrowcount, 7).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameE") & "")
                            ws1.Cell(excelrowcount, 8).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameE") & "")
                            ws1.Cell(excelrowcount, 9).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameE") & "")
                            ws1.Cell(excelrowcount, 10).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameE") & "")
                            ws1.Cell(excelrowcount, 11).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameE") & "")
                            ws1.Cell(excelrowcount, 12).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameE") & "")
                            ws1.Cell(excelrowcount, 13).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameE") & "")
                            ' Special1 to Special3 come from TAP_DataTime and sit under the
                            ' company headings written in columns 14 to 16.
                            ws1.Cell(excelrowcount, 14).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1"))
                            ws1.Cell(excelrowcount, 15).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2"))
                            ws1.Cell(excelrowcount, 16).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3"))

                            ' Each amount row is placed by scanning AllwName in heading order.
                            ' index restarts at 16 for every row, so a match at AllwName row c3
                            ' writes to column 17 + c3; for example, a match at row 2 puts
                            ' AmountMoney in column 19. Exit For stops at the first match. An
                            ' IncomeAuto missing from AllwName is dropped, and a repeated
                            ' IncomeAuto overwrites the earlier value in the same cell.
                            For Each drrr As DataRow In dsAllwFix.Tables("AmountFix").Rows
                                index = 16
                                For c3 As Integer = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                                    index = index + 1

                                    ' Both sides become strings before comparing, so a DBNull
                                    ' IncomeAuto compares as an empty string, and Option Compare
                                    ' Text makes the test case-insensitive.
                                    If drrr("IncomeAuto") & "" = dsAllwName.Tables("AllwName").Rows(c3).Item("IncomeAuto") & "" Then

                                        ws1.Cell(excelrowcount, index).SetValue(drrr("AmountMoney"))
                                        Exit For
                                    End If
                                Next
                            Next

                            ' In the English branch, a log entry is written only for these three
                            ' ChkCust values, matched case-insensitively. The Thai branch logs
                            ' every exported employee. The entry text combines the year, the month
                            ' combo's display text and the period text.
                            If ChkCust = "zenritra" Or ChkCust = "quavibex" Or ChkCust = "jalnoro" Then
                                SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหัก(Excel)", "-", "-", "Export รายได้/รายหัก(Excel)" & " ปี" & CalendarCombo1.Value.Year & " เดือน" & cbbMonth.Text & " งวด" & cbbPeriod.Text & "")
                            End If

                        End If

                    Next

                Else

                    ' Salary variant: the same progress handling, query and matching as the loop
                    ' above.
                    For Each drg As DataRow In ds.Tables("Write").Rows
                        Application.DoEvents()
                        itmp(1) = itmp(1) + 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = Int((itmp(1) / itmp(0)) * 100)

                            XtraProgressBar1.TextBegin = "Sheet1" & "  " & drg("PersonCode") & "  "
                            XtraProgressBar1.BarPerformStep()
                        End If

                        sqlStr = ""
                        ' Identical to the query in the loop above; only the cells written from
                        ' its result differ.
                        sqlStr = "SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                                               "PNM_Position.PositionNameT, " & _
                                               "PNM_Cmb3.Cmb3NameT, " & _
                                              " PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, " & _
                                               " PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " & _
                                             "      PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, " & _
                                           " PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, " & _
                                             " PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionNameE, " & _
                                            " TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, " & _
                                             " TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID, PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT, PNM_Initial.InitialE , PRM_CostCenter.CostCenterNameE, PNT_Person.FnameE, PNT_Person.LnameE " & _
                                               " FROM         PNT_Person INNER JOIN " & _
                                         "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID inner JOIN " & _
                                           "    TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN " & _
                                          " PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID LEFT OUTER " & _
                                           " JOIN          PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN  " & _
                                            " TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company INNER JOIN  " & _
                                             "           PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                                             " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  " & _
                                              "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   " & _
                                               " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                                               "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " & _
                                                "     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                                                "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                             "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                                              "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                                                 "       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WherePersonStatus1 & WhereCompany & _
                                                  " and Personcode  = '" & CStr(drg("PersonCode") & "").Replace("'", "''") & "' and AmountPeriod='" & cbbPeriod.Text.Replace("'", "''").PadLeft(2, "0") _
                                                      & "' and AmountMonth='" & CStr(cbbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear='" & CalendarCombo1.Value.Year & "' order by PersonCode "

                        dsAllwFix.Clear()
                        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                        If dsAllwFix.Tables("AmountFix").Rows.Count > 0 Then
                            excelrowcount = excelrowcount + 1
                            ws1.Cell(excelrowcount, 1).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode") & "")

                            ws1.Cell(excelrowcount, 2).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialE") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameE") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameE"))

                            ws1.Cell(excelrowcount, 3).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate"))

                            ws1.Cell(excelrowcount, 4).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate"))

                            ' This is the only difference from the loop above: Salary fills column
                            ' 5.
                            ws1.Cell(excelrowcount, 5).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Salary"))
                            ws1.Cell(excelrowcount, 6).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameE"))

                            ws1.Cell(excelrowcount, 7).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameE") & "")
                            ws1.Cell(excelrowcount, 8).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameE") & "")
                            ws1.Cell(excelrowcount, 9).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameE") & "")
                            ws1.Cell(excelrowcount, 10).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameE") & "")
                            ws1.Cell(excelrowcount, 11).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameE") & "")
                            ws1.Cell(excelrowcount, 12).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameE") & "")
                            ws1.Cell(excelrowcount, 13).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameE") & "")
                            ws1.Cell(excelrowcount, 14).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1"))
                            ws1.Cell(excelrowcount, 15).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2"))
                            ws1.Cell(excelrowcount, 16).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3"))

                            For Each drrr As DataRow In dsAllwFix.Tables("AmountFix").Rows
                                index = 16
                                For c3 As Integer = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                                    index = index + 1

                                    If drrr("IncomeAuto") & "" = dsAllwName.Tables("AllwName").Rows(c3).Item("IncomeAuto") & "" Then

                                        ws1.Cell(excelrowcount, index).SetValue(drrr("AmountMoney"))
                                        Exit For
                                    End If
                                Next
                            Next

                            If ChkCust = "zenritra" Or ChkCust = "quavibex" Or ChkCust = "jalnoro" Then
                                SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหัก(Excel)", "-", "-", "Export รายได้/รายหัก(Excel)" & " ปี" & CalendarCombo1.Value.Year & " เดือน" & cbbMonth.Text & " งวด" & cbbPeriod.Text & "")
                            End If

                        End If
                    Next

                End If
                ' Reached only when every employee was processed without an exception.
                XtraProgressBar1.Visible = False 'myProgressBar
            Catch ex As Exception
                XtraProgressBar1.Visible = False 'myProgressBar
                ' Err.Description reports the same failure as ex. Execution then falls through to
                ' the save code, so a partly filled sheet is still written and opened.
                MsgBox(Err.Description)
            End Try


        Else

            ' Thai branch: same layout and flow as the English one, but with Thai headings, LabelT
            ' for columns 8 to 13, IncomeNameT for the allowance headings, and the *NameT,
            ' InitialT, FnameT and LnameT columns for data.
            Try
                excelrowcount = dsPersoncode.Tables("PersonCode").Rows.Count

                excelrowcount = 1
                sheetcount = 1

                'Label bar  
                ws1.Cell(excelrowcount, 1).SetValue("รหัสพนักงาน.")
                ws1.Cell(excelrowcount, 2).SetValue("ชื่อ-นามสกุล")
                ws1.Cell(excelrowcount, 3).SetValue("วันที่เริ่มงาน")
                ws1.Cell(excelrowcount, 4).SetValue("วันที่บรรจุ")
                ws1.Cell(excelrowcount, 5).SetValue("เงินเดือน")
                ws1.Cell(excelrowcount, 6).SetValue("Cost Center")
                ws1.Cell(excelrowcount, 7).SetValue("ตำแหน่ง")
                ws1.Cell(excelrowcount, 8).SetValue(LabelT(0)) 'Sroup Cmb1 
                ws1.Cell(excelrowcount, 9).SetValue(LabelT(1)) 'Sroup Cmb2 
                ws1.Cell(excelrowcount, 10).SetValue(LabelT(2)) 'Sroup Cmb3 
                ws1.Cell(excelrowcount, 11).SetValue(LabelT(3)) 'Sroup Cmb4 
                ws1.Cell(excelrowcount, 12).SetValue(LabelT(4)) 'Sroup Cmb5 
                ws1.Cell(excelrowcount, 13).SetValue(LabelT(5)) 'Sroup Cmb6 

                ws1.Cell(excelrowcount, 14).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special1") & "")

                ws1.Cell(excelrowcount, 15).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special2") & "")
                ws1.Cell(excelrowcount, 16).SetValue(dsSPName.Tables("SPName").Rows(0).Item("Name_Special3") & "")


                index = 16

                For c2 As Integer = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                    index = index + 1
                    ' Same column rule as the English headings, so AllwName row c2 again heads
                    ' column 17 + c2.
                    ws1.Cell(excelrowcount, index).SetValue(dsAllwName.Tables("AllwName").Rows(c2).Item("IncomeNameT"))
                Next


                ' ''''''''''''''''write rort'''''''''''

                itmp(0) = 0 ' number sheet
                itmp(1) = 0 ' Row
                itmp(2) = 0 ' Column
                itmp(0) = ds.Tables("Write").Rows.Count

                XtraProgressBar1.Visible = True 'myProgressBar
                XtraProgressBar1.BarValue = 0

                ' As in the English branch, False leaves column 5 empty and True also writes
                ' Salary.
                If CkVSalary = False Then


                    For Each drg As DataRow In ds.Tables("Write").Rows
                        Application.DoEvents()
                        itmp(1) = itmp(1) + 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = Int((itmp(1) / itmp(0)) * 100)

                            XtraProgressBar1.TextBegin = "Sheet1" & "  " & drg("PersonCode") & "  "
                            XtraProgressBar1.BarPerformStep()
                        End If

                        sqlStr = ""
                        ' This Thai query omits several English columns that the English query
                        ' selects, so any new field read from AmountFix in this branch must also
                        ' be added to this SELECT.
                        sqlStr = "SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                                               "PNM_Position.PositionNameT, " & _
                                               "PNM_Cmb3.Cmb3NameT, " & _
                                              " PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, " & _
                                               " PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " & _
                                             "      PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, " & _
                                           " PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, " & _
                                             " PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, " & _
                                             " TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, " & _
                                             " TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID, PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT" & _
                                               " FROM         PNT_Person INNER JOIN " & _
                                         "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID inner JOIN " & _
                                           "    TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN " & _
                                          " PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID LEFT OUTER " & _
                                           " JOIN          PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN  " & _
                                            " TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company INNER JOIN  " & _
                                             "           PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                                             " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  " & _
                                              "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   " & _
                                               " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                                               "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " & _
                                                "     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                                                "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                             "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                                              "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                                                 "       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WherePersonStatus1 & WhereCompany & _
                                                  " and Personcode  = '" & CStr(drg("PersonCode") & "").Replace("'", "''") & "' and AmountPeriod='" & cbbPeriod.Text.Replace("'", "''").PadLeft(2, "0") _
                                                      & "' and AmountMonth='" & CStr(cbbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear='" & CalendarCombo1.Value.Year & "' order by PersonCode "

                        dsAllwFix.Clear()
                        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                        If dsAllwFix.Tables("AmountFix").Rows.Count > 0 Then
                            excelrowcount = excelrowcount + 1
                            ws1.Cell(excelrowcount, 1).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode") & "")

                            ' Builds the Thai name as the initial, two spaces, the first name, one
                            ' space and the last name, read through case-insensitive column
                            ' lookup.
                            ws1.Cell(excelrowcount, 2).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialT") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameT") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameT"))

                            ws1.Cell(excelrowcount, 3).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate"))

                            ws1.Cell(excelrowcount, 4).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate"))

                            ws1.Cell(excelrowcount, 6).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameT"))

                            ws1.Cell(excelrowcount, 7).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameT") & "")
                            ws1.Cell(excelrowcount, 8).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameT") & "")
                            ws1.Cell(excelrowcount, 9).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameT") & "")
                            ws1.Cell(excelrowcount, 10).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameT") & "")
                            ws1.Cell(excelrowcount, 11).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameT") & "")
                            ws1.Cell(excelrowcount, 12).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameT") & "")
                            ws1.Cell(excelrowcount, 13).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameT") & "")
                            ws1.Cell(excelrowcount, 14).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1"))
                            ws1.Cell(excelrowcount, 15).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2"))
                            ws1.Cell(excelrowcount, 16).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3"))

                            For Each drrr As DataRow In dsAllwFix.Tables("AmountFix").Rows
                                index = 16
                                For c3 As Integer = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                                    index = index + 1

                                    If drrr("IncomeAuto") & "" = dsAllwName.Tables("AllwName").Rows(c3).Item("IncomeAuto") & "" Then

                                        ws1.Cell(excelrowcount, index).SetValue(drrr("AmountMoney"))
                                        Exit For
                                    End If
                                Next
                            Next

                            ' Unlike the English branch, every exported employee is logged here
                            ' whatever ChkCust holds.
                            SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหัก(Excel)", "-", "-", "Export รายได้/รายหัก(Excel)" & " ปี" & CalendarCombo1.Value.Year & " เดือน" & cbbMonth.Text & " งวด" & cbbPeriod.Text & "")

                        End If
                    Next

                Else

                    For Each drg As DataRow In ds.Tables("Write").Rows
                        Application.DoEvents()
                        itmp(1) = itmp(1) + 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = Int((itmp(1) / itmp(0)) * 100)

                            XtraProgressBar1.TextBegin = "Sheet1" & "  " & drg("PersonCode") & "  "
                            XtraProgressBar1.BarPerformStep()
                        End If

                        sqlStr = ""
                        ' Same Thai query as in the loop above; only the Salary cell written from
                        ' it differs.
                        sqlStr = "SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                                               "PNM_Position.PositionNameT, " & _
                                               "PNM_Cmb3.Cmb3NameT, " & _
                                              " PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, " & _
                                               " PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " & _
                                             "      PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, " & _
                                           " PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, " & _
                                             " PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, " & _
                                             " TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, " & _
                                             " TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID, PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT" & _
                                               " FROM         PNT_Person INNER JOIN " & _
                                         "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID inner JOIN " & _
                                           "    TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN " & _
                                          " PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID LEFT OUTER " & _
                                           " JOIN          PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN  " & _
                                            " TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company INNER JOIN  " & _
                                             "           PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                                             " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  " & _
                                              "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   " & _
                                               " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                                               "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   " & _
                                                "     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                                                "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                             "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                                              "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                                                 "       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WherePersonStatus1 & WhereCompany & _
                                                  " and Personcode  = '" & CStr(drg("PersonCode") & "").Replace("'", "''") & "' and AmountPeriod='" & cbbPeriod.Text.Replace("'", "''").PadLeft(2, "0") _
                                                      & "' and AmountMonth='" & CStr(cbbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' and AmountYear='" & CalendarCombo1.Value.Year & "' order by PersonCode "

                        dsAllwFix.Clear()
                        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                        If dsAllwFix.Tables("AmountFix").Rows.Count > 0 Then
                            excelrowcount = excelrowcount + 1
                            ws1.Cell(excelrowcount, 1).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode") & "")

                            ws1.Cell(excelrowcount, 2).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialT") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameT") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameT"))

                            ws1.Cell(excelrowcount, 3).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate"))

                            ws1.Cell(excelrowcount, 4).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate"))

                            ' Salary is written only in this Thai loop, mirroring the English
                            ' salary loop.
                            ws1.Cell(excelrowcount, 5).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Salary"))
                            ws1.Cell(excelrowcount, 6).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameT"))

                            ws1.Cell(excelrowcount, 7).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameT") & "")
                            ws1.Cell(excelrowcount, 8).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameT") & "")
                            ws1.Cell(excelrowcount, 9).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameT") & "")
                            ws1.Cell(excelrowcount, 10).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameT") & "")
                            ws1.Cell(excelrowcount, 11).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameT") & "")
                            ws1.Cell(excelrowcount, 12).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameT") & "")
                            ws1.Cell(excelrowcount, 13).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameT") & "")
                            ws1.Cell(excelrowcount, 14).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1"))
                            ws1.Cell(excelrowcount, 15).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2"))
                            ws1.Cell(excelrowcount, 16).SetValue(dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3"))

                            For Each drrr As DataRow In dsAllwFix.Tables("AmountFix").Rows
                                index = 16
                                For c3 As Integer = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                                    index = index + 1

                                    If drrr("IncomeAuto") & "" = dsAllwName.Tables("AllwName").Rows(c3).Item("IncomeAuto") & "" Then

                                        ws1.Cell(excelrowcount, index).SetValue(drrr("AmountMoney"))
                                        Exit For
                                    End If
                                Next
                            Next

                            ' Logged for every exported employee, as in the other Thai loop.
                            SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหัก(Excel)", "-", "-", "Export รายได้/รายหัก(Excel)" & " ปี" & CalendarCombo1.Value.Year & " เดือน" & cbbMonth.Text & " งวด" & cbbPeriod.Text & "")

                        End If
                    Next

                End If
                XtraProgressBar1.Visible = False 'myProgressBar
            Catch ex As Exception
                XtraProgressBar1.Visible = False 'myProgressBar
                MsgBox(Err.Description)
            End Try

        End If


        ' The time-of-day stamp separates successive exports: at 14:05:09 the name is
        ' TmpData140509.xlsx. Two exports in the same second get the same name.
        filename = "TmpData" & DateTime.Now.ToString("HHmmss") & ".xlsx"

        Dim MyFolder As String
        MyFolder = ""
        ' Output goes to a tmpExcel folder under the directory the application started from.
        MyFolder = Application.StartupPath

        ' MkDir throws when the folder already exists, and the empty Catch lets that case carry on
        ' to the save.
        Try
            ' Create new directory. 
            MkDir(MyFolder & "\tmpExcel")

        Catch ex As Exception
        End Try

        Try
            ' Earlier .xlsx exports in tmpExcel are deleted first, so the folder normally holds
            ' only the newest file. Each delete has its own Try, so a file that cannot be removed,
            ' such as one still open, is skipped and the rest are still deleted.
            Dim FileInDir() As String = Directory.GetFiles(MyFolder & "\tmpExcel", "*.xlsx")
            Dim strFileName As String
            For Each strFileName In FileInDir
                Try
                    File.Delete(strFileName)

                Catch ex As Exception

                End Try
            Next strFileName


            ' A save failure is shown to the user, but the open step below is still attempted.
            wb.SaveAs(MyFolder & "\tmpExcel\" & filename)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try


        Try
            ' Opens the saved file with whatever program the system links to .xlsx. Any failure,
            ' including a file that was never saved, is ignored without a message.
            System.Diagnostics.Process.Start(MyFolder & "\tmpExcel\" & filename)
        Catch ex As Exception
        End Try

    End Sub

End Class
