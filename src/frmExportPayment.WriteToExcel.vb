' Exports one Excel row per employee in the form's ds "Write" table, using Excel automation to
' build a new, unsaved workbook that is shown to the user at the end. Row 1 holds sixteen fixed
' headers, then one header per income configured with IncomeShow = 1 for CompanyID, then seventeen
' tax-deduction and bank headers. Each employee row writes its values in that same column order.
' For each employee, one query gathers person, pay and fixed-allowance data, and a second sums
' PRT_Payment amounts per configured income within the period filter held in tmpYMP. The form must
' already have filled ds "Write", dsAllwName "AllwName", the Where* filter strings and CompanyID.
' Option Compare Text makes the string comparisons below ignore case, including the Select Case
' code checks.
Option Compare Text

Imports Microsoft.Office.Interop

Imports System.Windows.Forms.DialogResult


Partial Public Class frmExportPayment
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reused for every employee: the per-income payment sums are loaded through this adapter into
    ''' dsExcel table "Excel", which is cleared before each load.
    ''' </summary>
    Dim daExcel As New Mydata(ModulClass.adoConn)
    Dim dsExcel As New DataSet
    ''' <summary>
    ''' Period filter fragment, built once before the employee loop and appended to each employee's
    ''' payment-sum query.
    ''' </summary>
    Dim tmpYMP As String


    Private Sub WriteToExcel()
        ' A new Excel instance that stays hidden until every row is written; on failure it is quit
        ' without save prompts.
        Dim AppExcel As New Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim i As Integer
        Dim mydataField As New Mydata(adoConn)
        Dim Dr, dr1, drWrite As DataRow
        Dim myds As DataSet
        Dim xTmpBirth As String
        Dim k, intRow As Integer
        Dim RangeCompany As String
        Dim oRange As Excel.Range
        Dim ProcessID As Long
        ' Progress counters: index 0 holds the number of employees to process, and index 1 the
        ' number handled so far.
        Dim i0(2) As Long
        myds = New DataSet
        Try
            oBook = AppExcel.Workbooks.Add 'สร้างไฟล์ใหม่ใน Excel application
            oSheet = oBook.Worksheets.Item("sheet1") 'เลือก Sheetที่ต้อง ข้อมูลอย่างใดอย่างหนึ่ง
            'Range มีขนาดเท่าไร
            ''Add Header 
            i = dsPersoncode.Tables("PersonCode").Rows.Count
            oRange = oSheet.Range("A1", "Z" & Trim(i))
            intRow = 1
            ''สร้างชื่อหัวข้อ
            i = 1

            ' Header row. Columns 7 to 12 take their captions from LabelT(0) to LabelT(5), and
            ' they line up with the Cmb1 to Cmb6 code-name pairs written for each employee.
            oSheet.Cells(intRow, 1).value = "รหัสพนักงาน."
            oSheet.Cells(intRow, 2).value = "ชื่อภาษาอังกฤษ"
            oSheet.Cells(intRow, 3).value = "นามสกุลภาษาอังกฤษ"
            oSheet.Cells(intRow, 4).value = "ชื่อ-นามสกุล"
            oSheet.Cells(intRow, 5).value = "วันที่เริ่มงาน"
            oSheet.Cells(intRow, 6).value = "ตำแหน่ง"
            oSheet.Cells(intRow, 7).value = LabelT(0)
            oSheet.Cells(intRow, 8).value = LabelT(1)
            oSheet.Cells(intRow, 9).value = LabelT(2)
            oSheet.Cells(intRow, 10).value = LabelT(3)
            oSheet.Cells(intRow, 11).value = LabelT(4)
            oSheet.Cells(intRow, 12).value = LabelT(5)
            oSheet.Cells(intRow, 13).value = "เงินเดือน"
            i = 13
            oSheet.Cells(intRow, 14).value = "เงินเดือนรวม"
            oSheet.Cells(intRow, 15).value = "จำนวนเงินต่อชั่วโมง OT_A"
            oSheet.Cells(intRow, 16).value = "จำนวนเงินต่อชั่วโมง OT_C"
            ' Income headers start at column 17. The per-employee sums must later restart from
            ' this same value so that each sum lands under its own heading.
            i = 16
            ' This uses the same company filter, IncomeShow = 1 and IncomeType, IncomeID order as
            ' the per-employee payment query. Changing one without the other shifts every income
            ' value under the wrong header.
            sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & _
                    " and IncomeShow =1 " & _
                     " Order by IncomeType , IncomeID  "
            Try
                ' The table may not exist yet on the first export; Tables then returns Nothing and
                ' Clear throws, which the empty Catch ignores.
                dsIncomeConfig.Tables("IncomeConfig").Clear()
            Catch ex As Exception
            End Try
            daIncomeConfig.GetDataset(dsIncomeConfig, sqlStr, "IncomeConfig")
            For Each dr In dsIncomeConfig.Tables("IncomeConfig").Rows
                i = i + 1
                oSheet.Cells(intRow, i).value = dr("IncomeNameT")
            Next
            ' Seventeen fixed headers follow the incomes. The per-employee block after the income
            ' sums writes seventeen values in the same order, so any column must be added or moved
            ' in both places.
            i = i + 1
            oSheet.Cells(intRow, i).value = "สถานะครอบครัว"
            i = i + 1
            oSheet.Cells(intRow, i).value = "การทำงานคู่สมรส"
            i = i + 1
            oSheet.Cells(intRow, i).value = "การคำนวณภาษีคู่สมรส"
            i = i + 1
            oSheet.Cells(intRow, i).value = "บุตรศึกษา"
            i = i + 1
            oSheet.Cells(intRow, i).value = "บุตรไม่ศึกษา"
            i = i + 1
            oSheet.Cells(intRow, i).value = "ประกันชีวิต"

            i = i + 1
            oSheet.Cells(intRow, i).value = "อุปการะบิดา"
            i = i + 1
            oSheet.Cells(intRow, i).value = "อุปการะมารดา"

            i = i + 1
            oSheet.Cells(intRow, i).value = "ประกันชีวิตบิดา"
            i = i + 1
            oSheet.Cells(intRow, i).value = "ประกันชีวิตมารดา"
            i = i + 1
            oSheet.Cells(intRow, i).value = "ดอกเบี้ยกู้ยืมเพื่อที่อยู่อาศัย"
            i = i + 1
            oSheet.Cells(intRow, i).value = "RMF"
            i = i + 1
            oSheet.Cells(intRow, i).value = "LTF"
            i = i + 1
            oSheet.Cells(intRow, i).value = "เงินสนับสนุนเพื่อการศึกษา"
            i = i + 1
            oSheet.Cells(intRow, i).value = "เงินบริจาค"

            i = i + 1
            oSheet.Cells(intRow, i).value = "เลขที่บัญชี"
            i = i + 1
            oSheet.Cells(intRow, i).value = "ชื่อธนาคาร"


            i0(0) = 0
            i0(1) = 0
            i0(2) = 0
            ' Total used for the percentage. If the table is empty the loop never runs, so no
            ' division by zero happens.
            i0(0) = ds.Tables("Write").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0
            ' Chooses the period filter: a month range when the second month box has text, a
            ' single month and year when chkmonth is checked, and otherwise a pay period plus
            ' month and year. Each branch also lets rows with null period columns through.
            If MccMonth2.Text <> "" Then
                ' PayYear and PayMonth are concatenated and compared as text, so the bounds are
                ' padded to two-digit months. With year Y and months 3 to 6, the bounds are 'Y03'
                ' and 'Y06'; an unpadded 'Y3' would sort after 'Y10'.
                tmpYMP = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & _
                    "'   and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "
            Else
                If chkmonth.Checked = True Then
                    tmpYMP = "  and ( PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                    "' or PRT_Payment.Paymonth is null )  and ( PRT_Payment.PayYear='" & ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "
                Else
                    ' Only the period text comes from free input, so its quotes are doubled before
                    ' padding; month and year come from the pickers' values.
                    tmpYMP = " and (PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' or Prt_Payment.PayPeriod is Null  ) " & _
                    " and ( PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & _
                    "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "
                End If
            End If


            ''ดึงข้อมูลรายได้ รายจ่าย
            For Each drWrite In ds.Tables("Write").Rows
                ' Lets the form repaint the progress bar and stay responsive during the long
                ' per-employee loop.
                Application.DoEvents()
                i0(1) = i0(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percentage done, truncated: 3 of 8 employees gives Int(37.5) = 37.
                    XtraProgressBar1.BarValue = CInt(Int(i0(1) / i0(0) * 100))
                    XtraProgressBar1.TextBegin = "Sheet1  " & drWrite("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                sqlStr = ""
                ' The LEFT OUTER JOIN to PRT_AmountFix returns one row per fixed amount of the
                ' employee. Person fields are therefore read from Rows(0), while the allowance
                ' total loops over all rows. The person code has its quotes doubled before being
                ' embedded.
                sqlStr = " SELECT     PNT_Person.PersonCode, FNameE, LNameE , PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT," & _
                                   "                       PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT," & _
                                   "                       PNM_Position.PositionCode, PNM_Cmb3.Cmb3Code, PNM_Cmb2.Cmb2Code, PNM_Cmb1.Cmb1Code, PNM_Cmb6.Cmb6Code, PNM_Cmb5.Cmb5Code," & _
                                   "                       PNM_Cmb4.Cmb4Code, PRT_AmountFix.IncomeAuto, PRT_AmountFix.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate," & _
                                   "                       PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE," & _
                                   "                       PNM_Cmb5.Cmb5NameE, TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, TAM_SETUPCompany.Name_Special1," & _
                                   "                       TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, PNM_Cmb4.Cmb4ID," & _
                                   "                       PRM_CostCenter.CostCenterNameT, PNM_Initial.InitialT, PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy, PRT_DataPay.InsurePerson," & _
                                   "                       PRT_DataPay.Interest, PRT_DataPay.Donate, PRT_DataPay.RMF, PRT_DataPay.LTF, PRT_DataPay.Study, PRT_DataPay.ChkFather," & _
                                   "                       PRT_DataPay.ChkMather, PNT_PersonDetail.MaritalID, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, PR_ConfigReduce.Family, " & _
                                   "                PR_ConfigIncome.ID_Company, PRT_DataPay.InsF, PRT_DataPay.InsM, PRT_DataPay.AccountNO, PRM_BankName.BankNameT , PRT_DataPay.InsAmtF, PRT_DataPay.InsAmtM FROM         PNT_Person INNER JOIN" & _
                                   "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                                   "                      TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID LEFT OUTER JOIN" & _
                                   "                      PRT_AmountFix ON PNT_Person.PersonID = PRT_AmountFix.PersonID INNER JOIN" & _
                                   "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" & _
                                   "                      PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN" & _
                                   "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                                   "                      TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company LEFT OUTER JOIN" & _
                                   "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                                   "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                                   "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                                   "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                                   "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                   "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                                   "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                                   "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                                   "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                                   "                      PR_ConfigReduce INNER JOIN" & _
                                   "                      PR_ConfigIncome ON PR_ConfigReduce.ID_Company = PR_ConfigIncome.ID_Company ON" & _
                                   " PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
                                   " where " & WhereUser & WherePersonStatus1 & WhereCompany & " and Personcode  = '" & Replace(drWrite("PersonCode") & "", "'", "''") & "'  "
                ' Clears the previous employee's rows so that Rows(0) below belongs to the current
                ' employee.
                dsAllwFix.Clear()
                daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")
                If dsAllwFix.Tables("AmountFix").Rows.Count = 0 Then
                    Continue For
                End If
                intRow = intRow + 1
                ' An employee whose query returns no row is skipped and gets no sheet row. The leading
                ' apostrophe makes Excel keep the value as text, so leading zeros stay.
                oSheet.Cells(intRow, 1).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0)("PersonCode")
                oSheet.Cells(intRow, 2).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0)("FNameE")
                oSheet.Cells(intRow, 3).value = "'" & dsAllwFix.Tables("AmountFix").Rows(0)("LNameE")
                ' Initial, two spaces, first name, one space, then last name in Thai.
                oSheet.Cells(intRow, 4).value = dsAllwFix.Tables("AmountFix").Rows(0)("InitialT") & "  " & dsAllwFix.Tables("AmountFix").Rows(0)("FNameT") & _
                                                        " " & dsAllwFix.Tables("AmountFix").Rows(0)("LNameT")
                oSheet.Cells(intRow, 5).value = dsAllwFix.Tables("AmountFix").Rows(0)("StartDate")
                oSheet.Cells(intRow, 6).value = dsAllwFix.Tables("AmountFix").Rows(0)("PositionCode") & " - " & dsAllwFix.Tables("AmountFix").Rows(0)("PositionNameT")
                oSheet.Cells(intRow, 7).value = dsAllwFix.Tables("AmountFix").Rows(0)("Cmb1Code") & " - " & dsAllwFix.Tables("AmountFix").Rows(0)("Cmb1NameT")
                oSheet.Cells(intRow, 8).value = dsAllwFix.Tables("AmountFix").Rows(0)("Cmb2Code") & " - " & dsAllwFix.Tables("AmountFix").Rows(0)("Cmb2NameT")
                oSheet.Cells(intRow, 9).value = dsAllwFix.Tables("AmountFix").Rows(0)("Cmb3Code") & " - " & dsAllwFix.Tables("AmountFix").Rows(0)("Cmb3NameT")
                oSheet.Cells(intRow, 10).value = dsAllwFix.Tables("AmountFix").Rows(0)("Cmb4Code") & " - " & dsAllwFix.Tables("AmountFix").Rows(0)("Cmb4NameT")
                oSheet.Cells(intRow, 11).value = dsAllwFix.Tables("AmountFix").Rows(0)("Cmb5Code") & " - " & dsAllwFix.Tables("AmountFix").Rows(0)("Cmb5NameT")
                oSheet.Cells(intRow, 12).value = dsAllwFix.Tables("AmountFix").Rows(0)("Cmb6Code") & " - " & dsAllwFix.Tables("AmountFix").Rows(0)("Cmb6NameT")
                oSheet.Cells(intRow, 13).value = dsAllwFix.Tables("AmountFix").Rows(0)("Salary")
                ' Per-employee total of the fixed amounts whose IncomeAuto appears in dsAllwName
                ' "AllwName"; amounts for other incomes are ignored.
                Dim ixIncome, AmountByMonth As Double
                AmountByMonth = 0
                For Each Dr1 In dsAllwFix.Tables("AmountFix").Rows
                    For kk As Integer = 0 To dsAllwName.Tables("AllwName").Rows.Count - 1
                        ' IncomeAuto values are compared as strings. Exit For stops at the first
                        ' match, so an income listed twice in AllwName is not added twice.
                        If Dr1("IncomeAuto") & "" = dsAllwName.Tables("AllwName").Rows(kk)("IncomeAuto") & "" Then
                            AmountByMonth = AmountByMonth + Dr1("AmountMoney")
                            Exit For
                        End If
                    Next
                Next
                ' Total pay is salary plus the matched fixed amounts, and columns 15 and 16 derive
                ' from it. With salary 15000 and allowances of 1800, 16800 / 168 = 100, giving 150
                ' for OT_A and 300 for OT_C.
                oSheet.Cells(intRow, 14).value = dsAllwFix.Tables("AmountFix").Rows(0)("Salary") + AmountByMonth  'รวมเงินได้ทั้งหมด
                oSheet.Cells(intRow, 15).value = ((dsAllwFix.Tables("AmountFix").Rows(0)("Salary") + AmountByMonth) / 168) * 1.5
                oSheet.Cells(intRow, 16).value = ((dsAllwFix.Tables("AmountFix").Rows(0)("Salary") + AmountByMonth) / 168) * 3
                ' Restarts at the column just before the first income header, matching the header
                ' loop.
                i = 16
                ' The payment-side conditions sit in the ON clause of a LEFT OUTER JOIN, so every
                ' configured income still yields a row even without payments. This keeps one row
                ' per income header, in header order. PersonID is embedded directly, and the
                ' tmpYMP period fragment is added to the same ON clause.
                sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID, " & _
                          "  PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount " & _
                          " FROM  PR_ConfigIncome LEFT OUTER JOIN " & _
                          " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto " & _
                          " and ((PRT_Payment.PersonID =  " & drWrite("PersonID") & "  " & _
                          " OR   PRT_Payment.PersonID IS NULL)   " & tmpYMP & _
                          "     )          WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)  " & _
                          " GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,  " & _
                          " PR_ConfigIncome.IncomeAuto   order by   PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID,  " & _
                          " PR_ConfigIncome.IncomeAuto "

                Try
                    dsExcel.Tables("Excel").Clear()
                Catch ex As Exception
                End Try
                daExcel.GetDataset(dsExcel, sqlStr, "Excel")
                ' The column advances for every row, written or not, so a blank cell still
                ' occupies its income column.
                For Each Dr In dsExcel.Tables("Excel").Rows
                    i = i + 1
                    Dim tmpSumAmount As Double = 0
                    ' Val turns null sums into 0, so zero, null and negative totals leave the cell
                    ' empty.
                    If Val(Dr("SumAmount") & "") > 0 Then
                        tmpSumAmount = Val(Dr("SumAmount") & "")
                        oSheet.Cells(intRow, i).value = tmpSumAmount
                    End If
                Next
                i = i + 1
                ' Marital codes 1 to 4 map to Thai labels. Any other value, or null (Val of an
                ' empty string is 0), leaves the cell empty while the column still advances.
                Select Case Val(dsAllwFix.Tables("AmountFix").Rows(0)("MaritalID") & "")
                    Case Is = 1
                        oSheet.Cells(intRow, i).value = "โสด"
                    Case Is = 2
                        oSheet.Cells(intRow, i).value = "สมรส"
                    Case Is = 3
                        oSheet.Cells(intRow, i).value = "หย่า"
                    Case Is = 4
                        oSheet.Cells(intRow, i).value = "หม้าย"
                End Select

                i = i + 1
                ' The spouse work and tax-method flags are single letters. Under Option Compare
                ' Text a lowercase 'y' or 'c' matches too, and any other value leaves the cell
                ' blank.
                Select Case dsAllwFix.Tables("AmountFix").Rows(0)("WorkSpouseID") & ""
                    Case Is = "Y"
                        oSheet.Cells(intRow, i).value = "คู่สมรสทำงาน"
                    Case Is = "N"
                        oSheet.Cells(intRow, i).value = "คู่สมรสไม่ทำงาน"
                End Select

                i = i + 1
                Select Case dsAllwFix.Tables("AmountFix").Rows(0)("SpouseTaxTypeID") & ""
                    Case Is = "C"
                        oSheet.Cells(intRow, i).value = "คำนวณรวม"
                    Case Is = "S"
                        oSheet.Cells(intRow, i).value = "คำนวณแยก"
                End Select
                i = i + 1
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("ChildStudy") & ""
                i = i + 1
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("ChildNoStudy") & ""
                i = i + 1
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("InsurePerson") & ""
                i = i + 1
                ' The IsDBNull test comes first with AndAlso, so a null flag never reaches the
                ' string-to-Boolean comparison. A set flag writes the company's Family amount from
                ' PR_ConfigReduce; otherwise 0 is written.
                If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0)("ChkFather")) AndAlso dsAllwFix.Tables("AmountFix").Rows(0)("ChkFather") & "" = True Then
                    oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("Family") & ""
                Else
                    oSheet.Cells(intRow, i).value = 0
                End If
                i = i + 1
                If Not IsDBNull(dsAllwFix.Tables("AmountFix").Rows(0)("ChkMather")) AndAlso dsAllwFix.Tables("AmountFix").Rows(0)("ChkMather") & "" = True Then
                    oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("Family") & ""
                Else
                    oSheet.Cells(intRow, i).value = 0
                End If
                i = i + 1
                ' These fill the father and mother insurance headers; a null value becomes an
                ' empty string rather than 0.
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("InsAmtF") & ""
                i = i + 1
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("InsAmtM") & ""
                i = i + 1
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("Interest") & ""
                i = i + 1
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("RMF") & ""
                i = i + 1
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("LTF") & ""
                i = i + 1
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("Study") & ""
                i = i + 1
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("Donate") & ""

                i = i + 1
                ' Account number and bank name fill the last two headers. Because the bank join is
                ' a LEFT OUTER JOIN, a missing bank gives an empty cell.
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("AccountNo") & ""
                i = i + 1
                oSheet.Cells(intRow, i).value = dsAllwFix.Tables("AmountFix").Rows(0)("BankNameT") & ""
            Next
            ' Excel is shown only after all rows are written; the workbook stays open and unsaved
            ' for the user to handle.
            AppExcel.Visible = True  'เพื่อให้ Excel แสดงออกมา
            XtraProgressBar1.Visible = False
        Catch ex As Exception
            ' On any error the progress bar is hidden and the message shown. DisplayAlerts is
            ' turned off so that Quit closes the partly filled workbook without asking to save it.
            XtraProgressBar1.Visible = False
            MsgBox(Err.Description)
            AppExcel.DisplayAlerts = False
            AppExcel.Quit()
        End Try


    End Sub

End Class
