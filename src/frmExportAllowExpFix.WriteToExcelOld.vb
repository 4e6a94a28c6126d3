' Exports one spreadsheet row per employee to a new Excel workbook through COM interop, listing
' personal data, the tax-deduction fields and fixed allowance amounts. The method first writes a
' header row from fixed text, the form's LabelT array, the company's special-item names and one
' column per allowance type in dsAllwName. It then walks ds.Tables("Write") and runs one query per
' person into dsAllwFix, reusing that dataset and the form-level sqlStr for every person.
' Allowance amounts are placed by matching each fetched IncomeAuto against dsAllwName in the same
' order used for the header. Text comparison mode makes every string comparison below
' case-insensitive, including the Select Case codes and the IncomeAuto match.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmExportAllowExpFix
    Inherits Form

    ''' <summary>
    ''' Expects dsPersoncode, dsSPName (with at least one row), dsAllwName and ds.Tables("Write") to
    ''' be filled before it is called, along with the WhereUser, WherePersonStatus1 and WhereCompany
    ''' filter fragments.
    ''' </summary>
    Private Sub WriteToExcelOld()
        Dim oExcel As New Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim objData As New Mydata(adoConn)
        Dim oRange As Excel.Range
        Dim myRow As DataRow
        Dim myRowAmountFix As DataRow
        Dim dsTemp As New DataSet
        Dim I As Integer
        Dim counter(2) As Long
        Dim J As Integer
        Dim Ncol As Integer
        Dim k As Integer
        Dim rowMax As Integer
        Dim rowCounter As Integer

        Dim strSpouseWorkID, strSpouseTaxType As String
        Try

            oBook = oExcel.Workbooks.Add
            oSheet = oBook.Worksheets("sheet1")

            rowMax = dsPersoncode.Tables("PersonCode").Rows.Count
            ' The range is sized from the PersonCode row count, but Cells(row, col) is an offset
            ' from A1 and may go past the range's bounds, so columns beyond Z and rows beyond
            ' rowMax still reach the sheet.
            oRange = oSheet.Range("A1", "Z" & CStr(rowMax))
            rowCounter = 1
            I = 1
            oRange.Cells(rowCounter, 1).value = "รหัสพนักงาน."
            oRange.Cells(rowCounter, 2).value = "ชื่อ-นามสกุล"
            oRange.Cells(rowCounter, 3).value = "วันที่เริ่มงาน"
            oRange.Cells(rowCounter, 4).value = "วันที่บรรจุ"
            oRange.Cells(rowCounter, 5).value = "เงินเดือน"
            oRange.Cells(rowCounter, 6).value = "Cost Center"
            oRange.Cells(rowCounter, 7).value = "ตำแหน่ง"
            ' Columns 8 to 13 take their captions from LabelT(0) to LabelT(5), matching the Cmb1
            ' to Cmb6 values written per person.
            oRange.Cells(rowCounter, 8).value = LabelT(0)
            oRange.Cells(rowCounter, 9).value = LabelT(1)
            oRange.Cells(rowCounter, 10).value = LabelT(2)
            oRange.Cells(rowCounter, 11).value = LabelT(3)
            oRange.Cells(rowCounter, 12).value = LabelT(4)
            oRange.Cells(rowCounter, 13).value = LabelT(5)
            ' Appending "" turns a DBNull name into an empty caption instead of failing the
            ' assignment.
            oRange.Cells(rowCounter, 14).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special1") & ""
            oRange.Cells(rowCounter, 15).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special2") & ""
            oRange.Cells(rowCounter, 16).value = dsSPName.Tables("SPName").Rows(0).Item("Name_Special3") & ""
            oRange.Cells(rowCounter, 17).value = "สถานะครอบครัว"
            oRange.Cells(rowCounter, 18).value = "การทำงานคู่สมรส"
            oRange.Cells(rowCounter, 19).value = "การคำนวณภาษีคู่สมรส"
            oRange.Cells(rowCounter, 20).value = "บุตรศึกษา"
            oRange.Cells(rowCounter, 21).value = "บุตรไม่ศึกษา"
            oRange.Cells(rowCounter, 22).value = "ประกันชีวิต"
            oRange.Cells(rowCounter, 23).value = "ดอกเบี้ยกู้ยืมเพื่อที่อยู่อาศัย"
            oRange.Cells(rowCounter, 24).value = "เงินบริจาค"
            oRange.Cells(rowCounter, 25).value = "LTF"
            oRange.Cells(rowCounter, 26).value = "RMF"
            oRange.Cells(rowCounter, 27).value = "เงินสนับสนุนเพื่อการศึกษา"
            oRange.Cells(rowCounter, 28).value = "อุปการะบิดา"
            oRange.Cells(rowCounter, 29).value = "อุปการะมารดา"

            ' Allowance columns start at 30, one per dsAllwName row in table order; the per-person
            ' fill later rebuilds the same numbering to find its column.
            Ncol = 29
            For j = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                Ncol = Ncol + 1
                oRange.Cells(rowCounter, Ncol).value = dsAllwName.Tables("AllwName").Rows(j).Item("IncomeNameT")
            Next

            counter(0) = 0 : counter(1) = 0 : counter(2) = 0
            ' counter(0) holds the total and counter(1) the number processed; with an empty table
            ' the loop never runs, so the division below cannot hit zero.
            counter(0) = ds.Tables("Write").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            For Each myRow In ds.Tables("Write").Rows
                ' Lets the form repaint and the progress bar redraw during the long COM-bound
                ' loop.
                Application.DoEvents()
                counter(1) = counter(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percentage of rows done, truncated; e.g. the 10th of 40 rows gives Int(10 /
                    ' 40 * 100) = 25.
                    XtraProgressBar1.BarValue = Int(counter(1) / counter(0) * 100)
                    XtraProgressBar1.TextBegin = "Sheet1  " & myRow("PersonCode") & "  "
                    Me.XtraProgressBar1.BarPerformStep(False)
                End If
                sqlStr = ""

                ' Returns one row per fixed-amount record of the person (left joins), so person
                ' fields repeat on every row and are read from Rows(0). The person code has single
                ' quotes doubled before it is embedded. If no row comes back, Rows(0) below throws
                ' and the Catch path closes Excel.
                sqlStr = " SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT, " & _
                        "                      PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1Code, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " & _
                        "                      PRT_AmountFix.IncomeAuto, PRT_AmountFix.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate, PNM_Cmb2.Cmb2NameE, " & _
                        "                      PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, " & _
                        "                      TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1, " & _
                        "                      TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID, " & _
                        "                      PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT, PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy, PRT_DataPay.InsurePerson, " & _
                        "                      PRT_DataPay.Interest, PRT_DataPay.Donate, PRT_DataPay.RMF, PRT_DataPay.LTF, PRT_DataPay.Study, PRT_DataPay.ChkFather, " & _
                        "                      PRT_DataPay.ChkMather, PNT_PersonDetail.MaritalID, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, " & _
                        "                PR_ConfigReduce.Family " & _
                        " FROM         PNT_Person INNER JOIN " & _
                        "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                        "                      TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN " & _
                        "                      PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID LEFT OUTER JOIN " & _
                        "                      PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN " & _
                        "                      TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company INNER JOIN " & _
                        "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                        "                      PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN " & _
                        "                      PR_ConfigReduce ON PR_ConfigIncome.ID_Company = PR_ConfigReduce.ID_Company LEFT OUTER JOIN " & _
                        "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                        "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                        "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                        "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                        "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                        "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                        "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                        "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                         "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where " & WhereUser & WherePersonStatus1 & WhereCompany & " and Personcode  = '" & Replace(myRow("PersonCode") & "", "'", "''") & "'  "
                ' Cleared first so rows from the previous person do not stay in the table and get
                ' written again.
                dsAllwFix.Clear()
                daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")

                I = I + 1
                ' The leading apostrophe makes Excel store the code as text, keeping leading
                ' zeros; the same is done for the Cmb columns.
                oRange.Cells(I, 1).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("PersonCode")
                oRange.Cells(I, 2).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("InitialT") & "  " & dsAllwFix.Tables("AmountFix").Rows(0).Item("FNameT") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("LNameT")
                oRange.Cells(I, 3).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("StartDate")
                oRange.Cells(I, 4).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("PassDate")

                ' When salary display is off, the cell gets 0 instead of the salary.
                If CkVSalary = True Then
                    oRange.Cells(I, 5).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Salary")
                Else
                    oRange.Cells(I, 5).value = 0
                End If

                oRange.Cells(I, 6).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("CostCenterNameT")
                oRange.Cells(I, 7).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("PositionNameT")
                oRange.Cells(I, 8).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1Code") & " " & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb1NameT")
                oRange.Cells(I, 9).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb2NameT")
                oRange.Cells(I, 10).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb3NameT")
                oRange.Cells(I, 11).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb4NameT")
                oRange.Cells(I, 12).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb5NameT")
                oRange.Cells(I, 13).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0).Item("Cmb6NameT")
                oRange.Cells(I, 14).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special1")
                oRange.Cells(I, 15).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special2")
                oRange.Cells(I, 16).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Special3")

                ' Val of a null MaritalID (made "" by the concatenation) is 0, which matches no
                ' case and leaves the cell blank; only codes 1 to 4 get a label.
                Select Case Val(dsAllwFix.Tables("AmountFix").Rows(0).Item("MaritalID") & "")
                    Case 1
                        oRange.Cells(I, 17).value = "โสด"
                    Case 2
                        oRange.Cells(I, 17).value = "สมรส"
                    Case 3
                        oRange.Cells(I, 17).value = "หย่า"
                    Case 4
                        oRange.Cells(I, 17).value = "หม้าย"
                End Select

                ' Only Y and N (either case) are labelled; any other value, including null, leaves
                ' column 18 empty. Column 19 below follows the same rule with C and S.
                Select Case dsAllwFix.Tables("AmountFix").Rows(0).Item("WorkSpouseID") & ""
                    Case "Y"
                        oRange.Cells(I, 18).value = "คู่สมรสทำงาน"
                    Case "N"
                        oRange.Cells(I, 18).value = "คู่สมรสไม่ทำงาน"
                End Select

                Select Case dsAllwFix.Tables("AmountFix").Rows(0).Item("SpouseTaxTypeID") & ""
                    Case "C"
                        oRange.Cells(I, 19).value = "คำนวณรวม"
                    Case "S"
                        oRange.Cells(I, 19).value = "คำนวณแยก"
                End Select
                oRange.Cells(I, 20).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("ChildStudy") & ""
                oRange.Cells(I, 21).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("ChildNoStudy") & ""
                oRange.Cells(I, 22).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("InsurePerson") & ""
                oRange.Cells(I, 23).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Interest") & ""
                oRange.Cells(I, 24).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Donate") & ""
                oRange.Cells(I, 25).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("RMF") & ""
                oRange.Cells(I, 26).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("LTF") & ""

                oRange.Cells(I, 27).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Study") & ""

                ' The flag is concatenated to a string and then compared with True, so the string
                ' "True" or "False" is converted for the comparison. Only a checked flag copies
                ' the Family deduction amount; unchecked or null writes 0. Column 29 applies the
                ' same rule to the mother flag.
                If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkFather")) AndAlso dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkFather") & "" = True Then
                    oRange.Cells(I, 28).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Family") & ""
                Else
                    oRange.Cells(I, 28).value = 0
                End If

                If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkMather")) AndAlso dsAllwFix.Tables("AmountFix").Rows(0).Item("ChkMather") & "" = True Then
                    oRange.Cells(I, 29).value = dsAllwFix.Tables("AmountFix").Rows(0).Item("Family") & ""
                Else
                    oRange.Cells(I, 29).value = 0
                End If

                ' Each fetched row carries at most one IncomeAuto; Ncol is reset to 29 so the scan
                ' counts columns exactly as the header loop did.
                For Each myRowAmountFix In dsAllwFix.Tables("AmountFix").Rows
                    Ncol = 29
                    For j = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                        Ncol = Ncol + 1
                        ' Ncol is incremented before the test, so a match on the third allowance
                        ' (j = 2) writes to column 32, column AF. A null IncomeAuto from the left
                        ' join matches nothing, and a repeated IncomeAuto overwrites the earlier
                        ' amount in the same cell.
                        If myRowAmountFix("IncomeAuto") & "" = dsAllwName.Tables("AllwName").Rows(j).Item("IncomeAuto") & "" Then
                            oRange.Cells(I, Ncol).value = myRowAmountFix("AmountMoney")
                            Exit For
                        End If
                    Next
                Next

            Next

            ' Excel is shown only after every row is written, leaving the unsaved workbook open
            ' for the user.
            oExcel.Visible = True
            XtraProgressBar1.Visible = False
        Catch ex As Exception
            ' Err.Description carries the message of the exception just caught.
            MsgBox(Err.Description)
            ' Alerts are turned off so Quit does not stop to ask about saving the half-filled
            ' workbook, then the COM reference to the application is released.
            oExcel.DisplayAlerts = False
            oExcel.Quit()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oExcel)

        End Try


    End Sub
End Class
