' Exports a payroll report to a new Excel workbook using a saved column layout, where the chosen
' configuration row gives one or two lines of 19 columns, each with a heading and field keys.
' GetConfigReportExcel loads that row, builds a person query filtered by the selected pay period
' and form options and sorted by up to three groups, then writes a block of rows for each person.
' Each amount comes from GetIncPerson. The form-level fields drConfigReportPR and GroupOrderby are
' set here before GetConfigReport and GetName are called. Option Compare Text makes this file's VB
' string comparisons ignore case.
Option Compare Text

#Region "Import"
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
#End Region

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "ConfiReport"
#Region "Statement"
#End Region
    ''' <summary>
    ''' Builds the export in a fixed order: config row, sort clause, period filter, option filters,
    ''' person query, workbook, headings, then data rows. The Excel instance is created with the
    ''' locals, so every early exit quits it. On success the workbook is shown to the user rather
    ''' than saved or closed.
    ''' </summary>
    Private Sub GetConfigReportExcel()
        Dim Str, Eng As String
        Dim TotalRows As Integer

        Dim dsPersonCode As New DataSet
        Dim daPersonCode As New Mydata(ModulClass.adoConn)
        Dim dsExcel As New DataSet
        Dim daExcel As New Mydata(ModulClass.adoConn)
        Dim dsIncomeConfig As New DataSet
        Dim daIncomeConfig As New Mydata(ModulClass.adoConn)
        Dim dr, drEX, drPerson, drResign, drTTR, drPnt_Cmb1, drPnt_Position, drPnt_CostCenter As DataRow
        Dim rw, rw1, rw2 As DataView


        Dim r, r1, c, c1 As Integer
        Dim row1 As Date

        Dim rng As Excel.Range
        Dim EX As New Excel.Application
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        Dim FileCreate() As Long = New Long(2) {}
        Dim I, J As Integer
        Dim Amount, AmountT, AmountP, AmountTTR As Double

        Dim ms As MemoryStream
        Dim str1 As String

        Dim PYear, PyearToDate As String
        Dim ST, Wh, Wh1, EN, sqlDatePayment, IsAcitve, WhMZero As String
        Dim STMax_Day1 As Double
        Dim YMD As String

        dsConfigReportPR.Clear()
        ' Val turns an empty or non-numeric selection into 0, so the query still runs and then
        ' falls into the "no config" branch below.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Val(MccConfigReport.Value & "") & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' With no configuration row there are no headings or field keys, so the method shows a
        ' message, quits the Excel instance it already started, and stops.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            EX.Quit()
            Exit Sub
        Else
            drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)

            Call GetConfigReport()

            GroupOrderby(1) = _getGroupOrderby(MccConfigReport.DropDownList.GetValue("Group1"))
            GroupOrderby(2) = _getGroupOrderby(MccConfigReport.DropDownList.GetValue("Group2"))
            GroupOrderby(3) = _getGroupOrderby(MccConfigReport.DropDownList.GetValue("Group3"))

            ' Joins the three group clauses and skips empty ones. If Group1 is empty and Group2
            ' gives X, Str becomes ",X", and TrimStart turns it into "X".
            Str = GroupOrderby(1)
            If GroupOrderby(2) <> "" Then
                Str &= "," & GroupOrderby(2) & ""
            End If
            If GroupOrderby(3) <> "" Then
                Str &= "," & GroupOrderby(3) & ""
            End If
            Str = Str.TrimStart(","c)

            ' PersonCode is always the last sort key, so people inside the same group come out in
            ' a stable order.
            If Str <> "" Then
                GroupOrderby(1) = " Order by  " & Str & ", Pnt_Person.PersonCode"
            Else
                GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
            End If

            Call GetName()

            ' A second month gives a range. PayYear and PayMonth are joined and compared as
            ' strings against the year plus the month padded to two digits. For months 3 and 6 the
            ' bounds are the year followed by "03" and by "06". Padding makes "03" sort before
            ' "10" in the string comparison.
            If MccMonth2.Text <> "" Then
                PYear = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).Replace("'", "''").PadLeft(2, "0") & "' "
            Else
                ' With no range, the filter is one month. If chkmonth is cleared it also needs the
                ' pay period, which is padded to two digits in the same way.
                If chkmonth.Checked Then
                    PYear = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
                Else
                    PYear = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
                End If
            End If

            Wh = _Wh()

            ' EN and ST filter payment rows on amount, so together they keep only negative
            ' amounts. WhMZero keeps people who have an A0 payment of zero in the same period.
            ' When unchecked it stays Nothing, which VB concatenates as an empty string.
            If chkNoZero.Checked Then EN = " and amount <> 0 " Else EN = ""
            If chkN.Checked Then ST = " and amount < 0 " Else ST = ""
            If ChkMZero.Checked Then WhMZero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & PYear & " ) "
            ' An unchecked rdoTorE picks the English query, headings and names.
            If rdoTorE.Checked Then Eng = "T" Else Eng = "E"

            ' The two queries differ only in the T or E suffix of the name columns. The same
            ' suffix is used later to read Fname and Lname from each row. DISTINCT folds the many
            ' payment rows of one person into one row, as long as the selected columns match.
            If Eng = "E" Then
                sqlStr = " SELECT DISTINCT   PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                   "                    PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                   "                    PNT_Person.Salary, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameE,  " & _
                   "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameE ,PNM_Position.PositionCode, PNM_Position.PositionNameE" & _
                   " FROM         PRT_DataPay INNER JOIN  " & _
                   "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                   "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
                   "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  " & _
                   "                     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                   "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
                   "                     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  " & _
                   "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                   "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
                   "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                   "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
                   "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                   "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                   "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                   "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                   "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                   "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
                   "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & _
                   "" & WhereUser & "" & WhereCompany & "" & PYear & "" & Wh & "" & EN & "" & ST & "" & WhMZero & "" & _
                   "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & _
                   "" & GroupOrderby(1) & ""
            Else
                sqlStr = " SELECT DISTINCT   " & _
                    "                     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                    " PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, " & _
                    "                     PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, " & _
                    "                     PNT_Person.Salary, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT,  " & _
                   "        PRM_CostCenter.CostCenterCode , PRM_CostCenter.CostCenterNameT ,PNM_Position.PositionCode, PNM_Position.PositionNameT" & _
                    " FROM         PRT_DataPay INNER JOIN  " & _
                    "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                    "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
                    "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  " & _
                    "                     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                    "                     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN  " & _
                    "                     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN  " & _
                    "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  " & _
                    "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
                    "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                    "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  " & _
                    "                     PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                    "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                    "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                    "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                    "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                    "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
                    "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & _
                    "" & WhereUser & "" & WhereCompany & "" & PYear & "" & Wh & "" & EN & "" & ST & "" & WhMZero & "" & _
                    "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & _
                    "" & GroupOrderby(1) & ""
            End If

            ' A new DataSet has no "PersonCode" table, so Tables returns Nothing and Clear throws.
            ' The empty Catch lets the first load go ahead.
            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch exc As Exception
            End Try

            ' Each row of PersonCode becomes one person block in the sheet, in the order set by
            ' GroupOrderby(1).
            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
            sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "

            Try
                dsIncomeConfig.Tables("IncomeConfig").Clear()
            Catch exc As Exception
            End Try
            daIncomeConfig.GetDataset(dsIncomeConfig, sqlStr, "IncomeConfig")

            ' The data is written to the sheet looked up by the name "sheet1", not to the sheet
            ' added just before.
            oBook = EX.Workbooks.Add
            oSheet = oBook.Worksheets.Add(After:=oBook.Worksheets(oBook.Worksheets.Count))
            oSheet = oBook.Worksheets("sheet1")

            TotalRows = dsPersonCode.Tables("PersonCode").Rows.Count
            ' When no person matches, the empty workbook is closed without saving and Excel is
            ' quit before leaving.
            If TotalRows = 0 Then MsgBox("ไม่มีข้อมูลส่งออก") : oBook.Close(False) : EX.Quit() : Exit Sub

            ' Cells on this range are counted from A1, so rng.Cells(r, c) is row r, column c of
            ' the sheet. It can also reach rows below TotalRows, which the header rows need.
            rng = oSheet.Range("A1", "AZ" & TotalRows)

            c1 = 1

            If Eng = "E" Then
                rng.Cells(1, 1).value = "Employee Code"
                rng.Cells(1, 2).value = "Name-SurName"
            Else
                rng.Cells(1, 1).value = "รหัสพนักงาน"
                rng.Cells(1, 2).value = "ชื่อ"
            End If

            '================================หัวกระดาษ ชื่อคอลัม

            r1 = 1
            c = 0
            c1 = 2

            r = 1

            '================================หัวกระดาษ ชื่อคอลัม
            For I = 1 To 19
                c = c + 1
                c1 = c1 + 1

                If rdoTorE.Checked Then
                    rng.Cells(r, c1).value = drConfigReportPR("Column" & r1 & c & "NameT")
                Else
                    rng.Cells(r, c1).value = Trim(drConfigReportPR("Column" & r1 & c & "NameE") & "")
                End If
            Next

            ' NLine = 1 means the layout has a second line. Its headings go on sheet row 2 from
            ' the Column2… fields, and every person then takes two sheet rows.
            If drConfigReportPR("NLine") = 1 Then
                r1 = 2
                c = 0
                r = r + 1
                c1 = 2

                For I = 1 To 19
                    c = c + 1
                    c1 = c1 + 1

                    If rdoTorE.Checked Then
                        rng.Cells(r, c1).value = drConfigReportPR("Column" & r1 & c & "NameT")
                    Else
                        rng.Cells(r, c1).value = drConfigReportPR("Column" & r1 & c & "NameE")
                    End If
                Next
            End If
            '================================หัวกระดาษ ชื่อคอลัม

            r1 = 1
            c = 0
            c1 = 2
            '================================แถวอื่นๆ
            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                c = 0
                r = r + 1
                rng.Cells(r, 1).value = dr("PersonCode")

                rng.Cells(r, 2).value = dr("Fname" & Eng) & " " & dr("Lname" & Eng)

                For I = 1 To 19
                    c = c + 1
                    c1 = c1 + 1

                    ' Each cell asks GetIncPerson for the person's amount, using the column's
                    ' Field and FieldE keys. A zero amount leaves the cell blank instead of
                    ' writing 0. A non-zero amount is written from a second call with the same
                    ' arguments.
                    Amount = GetIncPerson(dr("PersonID"), Trim(drConfigReportPR("Column" & r1 & c & "Field") & ""), Trim(drConfigReportPR("Column" & r1 & c & "FieldE") & ""))

                    If Amount = 0 Then
                        rng.Cells(r, c1).value = ""
                    Else
                        rng.Cells(r, c1).value = GetIncPerson(dr("PersonID"), Trim(drConfigReportPR("Column" & r1 & c & "Field") & ""), Trim(drConfigReportPR("Column" & r1 & c & "FieldE") & ""))
                    End If
                Next

                ' The second line of a person goes on the next sheet row. With NLine = 1, the
                ' headings fill rows 1 and 2, the first person fills rows 3 and 4, and the second
                ' person fills rows 5 and 6.
                If drConfigReportPR("NLine") = 1 Then
                    r = r + 1
                    r1 = 2
                    c1 = 2
                    c = 0

                    For I = 1 To 19
                        c = c + 1
                        c1 = c1 + 1

                        Amount = GetIncPerson(dr("PersonID"), Trim(drConfigReportPR("Column" & r1 & c & "Field") & ""), Trim(drConfigReportPR("Column" & r1 & c & "FieldE") & ""))

                        If Amount = 0 Then
                            rng.Cells(r, c1).value = ""
                        Else
                            rng.Cells(r, c1).value = GetIncPerson(dr("PersonID"), Trim(drConfigReportPR("Column" & r1 & c & "Field") & ""), Trim(drConfigReportPR("Column" & r1 & c & "FieldE") & ""))
                        End If
                    Next
                End If

                ' Resetting here puts the next person's first-line values back in column 3 and on
                ' the Column1… fields.
                c1 = 2
                c = 0
                r1 = 1
            Next
            Me.XtraProgressBar1.Visible = False
            ' Showing the instance hands the unsaved workbook to the user. The Excel process stays
            ' open after the method returns.
            EX.Visible = True


        End If
    End Sub


#End Region

    ' The code of this member is not in this source.
    Private Sub GetName()
    End Sub
End Class
