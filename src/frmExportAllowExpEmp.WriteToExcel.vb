' Exports each employee's income and deduction amounts for one year, month and period to a new
' Excel workbook, using either English or Thai labels and names. Form state must be loaded before
' this runs: the employee list in ds table "Write", row 0 of dsSPName, the income list in
' dsAllwName, the LabelE/LabelT captions, the Where filter fragments and the period, month and
' year selections. The header row comes first, with one column per income item after column 16.
' Then one database query is run per employee, and the employee's details and amounts are written
' to the next sheet row. A failure anywhere sets ckExcel and shuts Excel down.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports System
Imports System.Runtime.InteropServices


Partial Public Class frmExportAllowExpEmp
    Inherits System.Windows.Forms.Form
#Region "Write Excel"
    ''' <summary>
    ''' Every branch writes the same sheet layout. Columns 1 to 16 hold employee details. Columns 17
    ''' onward hold one income item each, in dsAllwName row order, so a header and its amounts
    ''' always share a column.
    ''' </summary>
    Private Sub WriteToExcel()
        ' A new Excel instance is started by COM automation for each export. On success it is left
        ' running and visible for the user. On failure the Catch block quits it.
        Dim App As New Excel.Application
        Dim xlRange As Excel.Range
        Dim xlWorkBook As Excel.Workbook
        Dim xlWorkSheet As Excel.Worksheet
        Dim objMyData As New Mydata(adoConn)
        Dim dsTemp As New DataSet
        Dim strsql As String
        Dim i, iR, iColum As Integer
        Dim strrowdata, strcolumndata As String
        Dim nCol As Integer
        Dim row1 As DataRow
        Dim Tlong(2) As Long
        Dim value As Integer
        Dim row As DataRow
        Dim RowMax As Integer

        ' Because of Option Compare Text, "e" selects the English branch as well as "E". Any other
        ' value produces the Thai layout.
        If Lang = "E" Then

            Try

                ' Worksheets("sheet1") finds the default first sheet because Excel sheet names are
                ' not case sensitive. Both this lookup and the new workbook depend on Excel's
                ' default sheet naming.
                xlWorkBook = App.Workbooks.Add
                xlWorkSheet = xlWorkBook.Worksheets("sheet1")
                Dim RowCount As Integer = dsPersoncode.Tables("PersonCode").Rows.Count
                ' Cells on this range are indexed from A1, so Cells(i, nCol) maps directly to
                ' sheet row i and column nCol. Columns beyond Z are reached the same way.
                xlRange = xlWorkSheet.Range("A1", "Z" & RowCount)

                ' i is the last sheet row written, and row 1 is the header. It moves down only
                ' when an employee's query returns rows, so employees without data leave no blank
                ' lines.
                i = 1
                iR = 1

                ' The Salary header is always written, but column 5 is filled only when CkVSalary
                ' is True.
                xlRange.Cells(i, 1).value = "Emp.Code"
                xlRange.Cells(i, 2).value = "Name-SurName"
                xlRange.Cells(i, 3).value = "StartDate"
                xlRange.Cells(i, 4).value = "AppointingDate"
                xlRange.Cells(i, 5).value = "Salary"
                xlRange.Cells(i, 6).value = "Cost Center"
                xlRange.Cells(i, 7).value = "Position"
                ' Columns 8 to 13 take their captions from LabelE(0) to LabelE(5). The data rows
                ' fill the same columns from Cmb1NameE to Cmb6NameE, so label index k pairs with
                ' Cmb(k+1).
                xlRange.Cells(i, 8).value = LabelE(0)
                xlRange.Cells(i, 9).value = LabelE(1)
                xlRange.Cells(i, 10).value = LabelE(2)
                xlRange.Cells(i, 11).value = LabelE(3)
                xlRange.Cells(i, 12).value = LabelE(4)
                xlRange.Cells(i, 13).value = LabelE(5)


                ' Appending "" turns a DBNull caption into an empty string. Rows(0) needs at least
                ' one row in table SPName, otherwise the exception goes to the Catch block.
                xlRange.Cells(i, 14).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special1") & ""
                xlRange.Cells(i, 15).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special2") & ""
                xlRange.Cells(i, 16).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special3") & ""

                ' Income columns start right after the 16 fixed columns. For example, dsAllwName
                ' row 0 goes to column 17 (Q) and row 3 goes to column 20 (T).
                nCol = 16
                For iColum = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                    nCol = nCol + 1
                    xlRange.Cells(i, nCol).value = dsAllwName.Tables("AllwName").Rows(iColum).Item("IncomeNameE")
                Next

                Tlong(0) = 0 'จำนวนLoop'
                Tlong(1) = 0 'จำนวนLoop'
                Tlong(2) = 0 'ผล'

                ' Tlong(0) holds the total employee count and is the divisor for the percentage.
                ' When the table is empty the loop body never runs, so no division by zero
                ' happens.
                Tlong(0) = ds.Tables("Write").Rows.Count

                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                ' The two loops below differ only in whether the employee's Salary is written to
                ' column 5.
                If Not (CkVSalary) Then
                    For Each row1 In ds.Tables("Write").Rows
                        ' Processing pending window messages on each employee keeps the form and
                        ' progress bar repainting during a long export.
                        Application.DoEvents()
                        Tlong(1) = Tlong(1) + 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            ' The bar shows whole percent done. For example, employee 10 of 40
                            ' gives Int(0.25 * 100) = 25. Updates stop once BarValue reaches
                            ' BarMax.
                            XtraProgressBar1.BarValue = Int((Tlong(1) / Tlong(0)) * 100)
                            XtraProgressBar1.TextBegin = "Sheet1  " & row1.Item("PersonCode") & "  "
                            XtraProgressBar1.BarPerformStep(False)
                        End If

                        sqlStr = ""
                        ' Each query returns the employee's details repeated on one row per
                        ' PRT_Amount entry, filtered by period, month and year. Quotes in the code
                        ' and period are doubled. The period is left-padded, so "1" becomes "01".
                        ' The month is the 1-based list position, so SelectedIndex 2 becomes "03".
                        ' WhereUser, WherePersonStatus1 and WhereCompany are pasted in unchanged
                        ' straight after "where", so together they must form the start of the
                        ' condition.
                        sqlStr = "SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT, " & _
" PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " & _
"      PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, " & _
" PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionNameE, " & _
" TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, " & _
" TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID, PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT, PNM_Initial.InitialE ," & _
" PRM_CostCenter.CostCenterNameE, PNT_Person.FnameE, PNT_Person.LnameE  " & _
" FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID inner JOIN     " & _
" TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN  PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID LEFT OUTER  " & _
" JOIN          PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN   " & _
" TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company INNER JOIN             PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   " & _
" PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN        " & _
" PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      " & _
" PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WherePersonStatus1 & WhereCompany & " and " & _
" Personcode  = '" & CStr(row1.Item("PersonCode") & "").Replace("'", "''") & "' and AmountPeriod='" & cbbPeriod.Text.PadLeft(2, "0").Replace("'", "''") & "' and AmountMonth='" & (cbbMonth.SelectedIndex + 1).ToString.PadLeft(2, "0") & "' and AmountYear='" & CalendarCombo1.Value.Year & "' order by PersonCode "


                        ' DataSet.Clear removes the previous employee's rows. Without it, the rows
                        ' of earlier employees would pile up in AmountFix and be written again.
                        dsAllwFix.Clear()
                        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")

                        ' An employee with no matching rows for the chosen period writes no sheet
                        ' row and, below, no log entry.
                        If dsAllwFix.Tables("AmountFix").Rows.Count > 0 Then
                            i = i + 1
                            ' A leading apostrophe makes Excel store the cell as text, so codes
                            ' keep leading zeros and are not turned into numbers.
                            xlRange.Cells(i, 1).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode")
                            ' Employee details are taken from row 0 only, since every row of the
                            ' result repeats them. The name is the initial, two spaces, the first
                            ' name, one space and the last name.
                            xlRange.Cells(i, 2).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialE") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameE") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameE")
                            xlRange.Cells(i, 3).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate")
                            xlRange.Cells(i, 4).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate")
                            ' Column 5 is left empty in this loop, so the Salary header has no
                            ' values under it.
                            xlRange.Cells(i, 6).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameE")
                            xlRange.Cells(i, 7).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameE")
                            xlRange.Cells(i, 8).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameE")
                            xlRange.Cells(i, 9).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameE")
                            xlRange.Cells(i, 10).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameE")
                            xlRange.Cells(i, 11).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameE")
                            xlRange.Cells(i, 12).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameE")
                            xlRange.Cells(i, 13).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameE")

                            ' Columns 14 to 16 hold the per-employee Special values, under the
                            ' company captions written in the header row.
                            xlRange.Cells(i, 14).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1")
                            xlRange.Cells(i, 15).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2")
                            xlRange.Cells(i, 16).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3")

                            ' Each result row holds one income item. Its amount goes into the
                            ' column of the dsAllwName entry with the same IncomeAuto. An item
                            ' with no matching entry, or with a null IncomeAuto, writes nothing.
                            For Each row In dsAllwFix.Tables("AmountFix").Rows
                                nCol = 16
                                For iColum = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                                    nCol = nCol + 1
                                    ' Appending "" compares both IDs as text and turns DBNull into
                                    ' an empty string. For example, an IncomeAuto of 7 matched at
                                    ' dsAllwName row 2 lands in column 19.
                                    If row.Item("IncomeAuto") & "" = dsAllwName.Tables("AllwName").Rows(iColum).Item("IncomeAuto") & "" Then

                                        ' Exit For stops at the first matching column. If an
                                        ' IncomeAuto appears twice in dsAllwName, only the earlier
                                        ' column gets the amount.
                                        xlRange.Cells(i, nCol).value = row.Item("AmountMoney")
                                        Exit For
                                    End If
                                Next

                            Next
                        End If

                        ' In the English export, logging happens only for these three ChkCust
                        ' values, matched without regard to case because of Option Compare Text.
                        ' One log entry is written per employee whose query returned rows, with
                        ' the year, month text and period text.
                        If (ChkCust = "zenritra" Or ChkCust = "quavibex" Or ChkCust = "jalnoro") AndAlso dsAllwFix.Tables("AmountFix").Rows.Count > 0 Then
                            SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหัก(Excel)", "-", "-", "Export รายได้/รายหัก(Excel) ปี" & CalendarCombo1.Value.Year & " เดือน" & cbbMonth.Text & " งวด" & cbbPeriod.Text & "")
                        End If
                    Next
                Else
                    ' This loop is the same as the one above except for the Salary value in column
                    ' 5.
                    For Each row1 In ds.Tables("Write").Rows
                        Application.DoEvents()
                        Tlong(1) = Tlong(1) + 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = Int((Tlong(1) / Tlong(0)) * 100)
                            XtraProgressBar1.TextBegin = "Sheet1  " & row1.Item("PersonCode") & "  "
                            XtraProgressBar1.BarPerformStep(False)
                        End If

                        sqlStr = ""
                        sqlStr = "SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT, " & _
" PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " & _
"      PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, " & _
" PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionNameE, " & _
" TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, " & _
" TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID, PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT, PNM_Initial.InitialE ," & _
" PRM_CostCenter.CostCenterNameE, PNT_Person.FnameE, PNT_Person.LnameE  " & _
" FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID inner JOIN     " & _
" TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN  PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID LEFT OUTER  " & _
" JOIN          PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN   " & _
" TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company INNER JOIN             PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   " & _
" PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN        " & _
" PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      " & _
" PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WherePersonStatus1 & WhereCompany & " and " & _
" Personcode  = '" & CStr(row1.Item("PersonCode") & "").Replace("'", "''") & "' and AmountPeriod='" & cbbPeriod.Text.PadLeft(2, "0").Replace("'", "''") & "' and AmountMonth='" & (cbbMonth.SelectedIndex + 1).ToString.PadLeft(2, "0") & "' and AmountYear='" & CalendarCombo1.Value.Year & "' order by PersonCode "


                        dsAllwFix.Clear()
                        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")

                        If dsAllwFix.Tables("AmountFix").Rows.Count > 0 Then
                            i = i + 1
                            xlRange.Cells(i, 1).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode")
                            xlRange.Cells(i, 2).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialE") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameE") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameE")
                            xlRange.Cells(i, 3).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate")
                            xlRange.Cells(i, 4).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate")
                            ' Salary is written as it comes from PNT_Person, without a text
                            ' prefix, so Excel can treat it as a number.
                            xlRange.Cells(i, 5).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Salary")
                            xlRange.Cells(i, 6).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameE")
                            xlRange.Cells(i, 7).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameE")
                            xlRange.Cells(i, 8).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameE")
                            xlRange.Cells(i, 9).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameE")
                            xlRange.Cells(i, 10).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameE")
                            xlRange.Cells(i, 11).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameE")
                            xlRange.Cells(i, 12).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameE")
                            xlRange.Cells(i, 13).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameE")

                            xlRange.Cells(i, 14).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1")
                            xlRange.Cells(i, 15).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2")
                            xlRange.Cells(i, 16).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3")

                            For Each row In dsAllwFix.Tables("AmountFix").Rows
                                nCol = 16
                                For iColum = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                                    nCol = nCol + 1
                                    If row.Item("IncomeAuto") & "" = dsAllwName.Tables("AllwName").Rows(iColum).Item("IncomeAuto") & "" Then

                                        xlRange.Cells(i, nCol).value = row.Item("AmountMoney")
                                        Exit For
                                    End If
                                Next

                            Next
                        End If

                        ' This uses the same three-value customer check as the other loop. Logging
                        ' is per employee and only when the query returned rows.
                        If (ChkCust = "zenritra" Or ChkCust = "quavibex" Or ChkCust = "jalnoro") AndAlso dsAllwFix.Tables("AmountFix").Rows.Count > 0 Then
                            SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหัก(Excel)", "-", "-", "Export รายได้/รายหัก(Excel) ปี" & CalendarCombo1.Value.Year & " เดือน" & cbbMonth.Text & " งวด" & cbbPeriod.Text & "")
                        End If

                    Next
                End If
                ' The workbook is shown only after every employee is written, so the user sees the
                ' finished sheet. It is not saved, and Excel stays open for the user.
                App.Visible = True
                XtraProgressBar1.Visible = False
            Catch ex As Exception
                ' ckExcel is set only on failure, so form code can check it after the call.
                ckExcel = True
                ' Turning alerts off lets Quit close the unsaved workbook without a save prompt.
                App.DisplayAlerts = False
                App.Quit()
                ' Releasing the COM reference lets the Excel process end once it has quit.
                Marshal.ReleaseComObject(App)
            End Try

        Else

            Try

                ' The Thai branch builds the same layout. Only the header text, the caption
                ' source, the name columns and the logging rule differ.
                xlWorkBook = App.Workbooks.Add
                xlWorkSheet = xlWorkBook.Worksheets("sheet1")
                Dim RowCount As Integer = dsPersoncode.Tables("PersonCode").Rows.Count
                xlRange = xlWorkSheet.Range("A1", "Z" & RowCount)

                i = 1
                iR = 1

                ' These fixed headers are the Thai counterparts of the English ones. Column 6
                ' keeps the English "Cost Center" text.
                xlRange.Cells(i, 1).value = "รหัสพนักงาน."
                xlRange.Cells(i, 2).value = "ชื่อ-นามสกุล"
                xlRange.Cells(i, 3).value = "วันที่เริ่มงาน"
                xlRange.Cells(i, 4).value = "วันที่บรรจุ"
                xlRange.Cells(i, 5).value = "เงินเดือน"
                xlRange.Cells(i, 6).value = "Cost Center"
                xlRange.Cells(i, 7).value = "ตำแหน่ง"
                ' LabelT(0) to LabelT(5) head columns 8 to 13, which later hold Cmb1NameT to
                ' Cmb6NameT.
                xlRange.Cells(i, 8).value = LabelT(0)
                xlRange.Cells(i, 9).value = LabelT(1)
                xlRange.Cells(i, 10).value = LabelT(2)
                xlRange.Cells(i, 11).value = LabelT(3)
                xlRange.Cells(i, 12).value = LabelT(4)
                xlRange.Cells(i, 13).value = LabelT(5)


                xlRange.Cells(i, 14).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special1") & ""
                xlRange.Cells(i, 15).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special2") & ""
                xlRange.Cells(i, 16).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special3") & ""

                ' Income headers use IncomeNameT but keep the same column order as dsAllwName,
                ' which the amount matching below depends on.
                nCol = 16
                For iColum = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                    nCol = nCol + 1
                    xlRange.Cells(i, nCol).value = dsAllwName.Tables("AllwName").Rows(iColum).Item("IncomeNameT")
                Next

                Tlong(0) = 0 'จำนวนLoop'
                Tlong(1) = 0 'จำนวนLoop'
                Tlong(2) = 0 'ผล'

                Tlong(0) = ds.Tables("Write").Rows.Count

                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0
                ' As in the English branch, CkVSalary decides only whether column 5 receives the
                ' Salary value.
                If Not (CkVSalary) Then
                    For Each row1 In ds.Tables("Write").Rows
                        Application.DoEvents()
                        Tlong(1) = Tlong(1) + 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = Int((Tlong(1) / Tlong(0)) * 100)
                            XtraProgressBar1.TextBegin = "Sheet1  " & row1.Item("PersonCode") & "  "
                            XtraProgressBar1.BarPerformStep(False)
                        End If

                        sqlStr = ""
                        ' The Thai query selects the T-suffixed name columns used below. Its
                        ' filters and parameter padding are the same as the English query.
                        sqlStr = "SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT, " & _
" PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " & _
"      PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, " & _
" PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, " & _
" TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, " & _
" TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID, PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT" & _
" FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID inner JOIN     " & _
" TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN  PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID LEFT OUTER  " & _
" JOIN          PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN   " & _
" TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company INNER JOIN             PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   " & _
" PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN        " & _
" PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      " & _
" PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WherePersonStatus1 & WhereCompany & " and " & _
" Personcode  = '" & CStr(row1.Item("PersonCode") & "").Replace("'", "''") & "' and AmountPeriod='" & cbbPeriod.Text.PadLeft(2, "0").Replace("'", "''") & "' and AmountMonth='" & (cbbMonth.SelectedIndex + 1).ToString.PadLeft(2, "0") & "' and AmountYear='" & CalendarCombo1.Value.Year & "' order by PersonCode "


                        dsAllwFix.Clear()
                        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")

                        If dsAllwFix.Tables("AmountFix").Rows.Count > 0 Then
                            i = i + 1
                            xlRange.Cells(i, 1).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode")
                            ' The name is built from InitialT, FNameT and LNameT with the same
                            ' spacing as the English name.
                            xlRange.Cells(i, 2).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialT") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameT") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameT")
                            xlRange.Cells(i, 3).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate")
                            xlRange.Cells(i, 4).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate")
                            xlRange.Cells(i, 6).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameT")
                            xlRange.Cells(i, 7).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameT")
                            xlRange.Cells(i, 8).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameT")
                            xlRange.Cells(i, 9).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameT")
                            xlRange.Cells(i, 10).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameT")
                            xlRange.Cells(i, 11).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameT")
                            xlRange.Cells(i, 12).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameT")
                            xlRange.Cells(i, 13).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameT")

                            xlRange.Cells(i, 14).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1")
                            xlRange.Cells(i, 15).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2")
                            xlRange.Cells(i, 16).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3")
                            ' Amounts are placed by matching IncomeAuto text, exactly as in the
                            ' English branch.
                            For Each row In dsAllwFix.Tables("AmountFix").Rows
                                nCol = 16
                                For iColum = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                                    nCol = nCol + 1
                                    If row.Item("IncomeAuto") & "" = dsAllwName.Tables("AllwName").Rows(iColum).Item("IncomeAuto") & "" Then

                                        xlRange.Cells(i, nCol).value = row.Item("AmountMoney")
                                        Exit For
                                    End If
                                Next

                            Next

                            ' Unlike the English branch, the Thai export logs every employee whose
                            ' query returned rows, whatever the value of ChkCust.
                            SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหัก(Excel)", "-", "-", "Export รายได้/รายหัก(Excel) ปี" & CalendarCombo1.Value.Year & " เดือน" & cbbMonth.Text & " งวด" & cbbPeriod.Text & "")
                        End If
                    Next
                Else
                    ' This salary variant repeats the loop above and also writes Salary into
                    ' column 5.
                    For Each row1 In ds.Tables("Write").Rows
                        Application.DoEvents()
                        Tlong(1) = Tlong(1) + 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = Int((Tlong(1) / Tlong(0)) * 100)
                            XtraProgressBar1.TextBegin = "Sheet1  " & row1.Item("PersonCode") & "  "
                            XtraProgressBar1.BarPerformStep(False)
                        End If

                        sqlStr = ""
                        sqlStr = "SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT, " & _
" PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " & _
"      PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, " & _
" PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, " & _
" TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, " & _
" TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID, PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT" & _
" FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID inner JOIN     " & _
" TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN  PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID LEFT OUTER  " & _
" JOIN          PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN   " & _
" TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company INNER JOIN             PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   " & _
" PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      " & _
" PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN        " & _
" PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
" PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      " & _
" PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WherePersonStatus1 & WhereCompany & " and " & _
" Personcode  = '" & CStr(row1.Item("PersonCode") & "").Replace("'", "''") & "' and AmountPeriod='" & cbbPeriod.Text.PadLeft(2, "0").Replace("'", "''") & "' and AmountMonth='" & (cbbMonth.SelectedIndex + 1).ToString.PadLeft(2, "0") & "' and AmountYear='" & CalendarCombo1.Value.Year & "' order by PersonCode "


                        dsAllwFix.Clear()
                        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")

                        If dsAllwFix.Tables("AmountFix").Rows.Count > 0 Then
                            i = i + 1
                            xlRange.Cells(i, 1).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode")
                            xlRange.Cells(i, 2).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialT") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameT") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameT")
                            xlRange.Cells(i, 3).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate")
                            xlRange.Cells(i, 4).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate")
                            ' Column 5 gets the Salary as a raw value, while the name columns
                            ' around it carry the text prefix.
                            xlRange.Cells(i, 5).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Salary")
                            xlRange.Cells(i, 6).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameT")
                            xlRange.Cells(i, 7).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameT")
                            xlRange.Cells(i, 8).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameT")
                            xlRange.Cells(i, 9).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameT")
                            xlRange.Cells(i, 10).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameT")
                            xlRange.Cells(i, 11).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameT")
                            xlRange.Cells(i, 12).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameT")
                            xlRange.Cells(i, 13).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameT")

                            xlRange.Cells(i, 14).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1")
                            xlRange.Cells(i, 15).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2")
                            xlRange.Cells(i, 16).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3")
                            For Each row In dsAllwFix.Tables("AmountFix").Rows
                                nCol = 16
                                For iColum = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                                    nCol = nCol + 1
                                    If row.Item("IncomeAuto") & "" = dsAllwName.Tables("AllwName").Rows(iColum).Item("IncomeAuto") & "" Then

                                        xlRange.Cells(i, nCol).value = row.Item("AmountMoney")
                                        Exit For
                                    End If
                                Next

                            Next

                            ' The log entry is unconditional here as well: one entry per exported
                            ' employee.
                            SaveLogFile(dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode"), 0, "Export รายได้/รายหัก(Excel)", "-", "-", "Export รายได้/รายหัก(Excel) ปี" & CalendarCombo1.Value.Year & " เดือน" & cbbMonth.Text & " งวด" & cbbPeriod.Text & "")
                        End If

                    Next

                End If


                ' On success Excel is shown and the progress bar is hidden. The Catch path skips
                ' this step, so the bar stays visible after a failure.
                App.Visible = True
                XtraProgressBar1.Visible = False
            Catch ex As Exception
                ' The Thai branch handles failure the same way: it flags ckExcel, quits without
                ' prompts and releases the Excel COM object.
                ckExcel = True
                App.DisplayAlerts = False
                App.Quit()
                Marshal.ReleaseComObject(App)
            End Try

        End If

    End Sub
#End Region
End Class
