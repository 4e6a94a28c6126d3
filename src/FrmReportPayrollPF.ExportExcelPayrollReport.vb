' Builds an Excel payroll sheet with one row per employee and one column per displayed income
' item. ExportExcel_PayrollReport builds SQL filter fragments from the form's controls and loads
' the matching employees once. It then loads the income configuration, which supplies the header
' columns. For each employee it runs a second query that sums payment amounts per income item. The
' values are written across the row in the same order as the header columns. SqlLiteral doubles
' apostrophes in text spliced into that SQL. Excel is quit when nothing matches or an exception
' occurs, and is left open and visible on success.
Option Compare Text

Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filter values come from the form's controls and from class members such as WhereUser,
    ''' WhereCompany, CompanyID, LabelT and GroupOrderby.
    ''' </summary>
    Private Sub ExportExcel_PayrollReport()

        Dim r1 As DataRow
        Dim dsExcel As New DataSet
        ' Each query has its own Mydata instance, and all of them use the same adoConn.
        Dim dtpay As Mydata = New Mydata(adoConn)
        Dim DSIncome As New DataSet
        Dim dataIncome As Mydata = New Mydata(adoConn)


        Dim dsName As New DataSet
        Dim dataName As Mydata = New Mydata(adoConn)
        Dim rPerson As DataRow

        Dim oExcel As Microsoft.Office.Interop.Excel.Application
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
        ' Excel is started before the Try block, so the Catch can always call Quit on it.
        oExcel = New Microsoft.Office.Interop.Excel.Application
        Try

        Dim X1 As Integer
        ' Index 0 holds the total number of employees and index 1 the number processed so far;
        ' together they drive the progress bar.
        Dim _Count(2) As Long
        Dim intCol As Integer
        Dim intRow As Integer
        Dim dblAmount As Double
        Dim SSFF As String
        Dim WHPeriod As String
        Dim chkNMatch As String  '-- check ค่าติดลบ 
        Dim chkMMatch As String '-- check รายการที่ไม่ได้ขึ้น 
        Dim WhMonth As String
        Dim ChkNZero As String '-- check ค่าจะไม่แสดง 0 

        ' Slots 1 to 3 hold the column chosen in each group dropdown. Slot 1 is later overwritten
        ' with the whole ORDER BY clause.
        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))

        SSFF = GroupOrderby(1)
        If GroupOrderby(2) <> "" Then
            SSFF = SSFF & "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            SSFF = SSFF & "," & GroupOrderby(3) & ""
        End If
        ' Empty groups are skipped, so the joined list can start with a comma that is trimmed
        ' here. For example, groups "", "B", "" give ",B", which becomes "B".
        SSFF = SSFF.TrimStart(","c)
        If SSFF <> "" Then
            ' PersonCode is always the last sort key, so employees within a group come out in code
            ' order.
            GroupOrderby(1) = " Order by  " & SSFF & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        ' check การเลือกเดือน , ปี 

        If MccMonth2.Text <> "" Then

            ' There are three period modes. A month range applies when the second month is filled,
            ' a whole month when chkmonth is checked, and otherwise a single pay period. The range
            ' compares year and month as one string, and the two-digit padding keeps that order
            ' correct. For example, months "3" and "11" become Y+"03" and Y+"11".
            WHPeriod = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0"c)) _
                     & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlLiteral(Trim(MccMonth2.Value).PadLeft(2, "0"c)) & "' "

        ElseIf chkmonth.Checked = True Then
            WHPeriod = "  and PRT_Payment.PayMonth='" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            WHPeriod = " and PRT_Payment.PayPeriod='" & SqlLiteral(Trim(ccmPeriod.Text).PadLeft(2, "0"c)) & "'   and PRT_Payment.PayMonth='" _
            & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If

        Wh = _Wh()

        If chkNoZero.Checked Then
            ChkNZero = " and amount <> 0 "
        Else
            ChkNZero = ""
        End If


        If chkN.Checked Then
            chkNMatch = " and amount < 0 "
        Else
            chkNMatch = ""
        End If


        If ChkMZero.Checked Then

            ' Keeps only employees who have an A0 payment of zero in the chosen period. When the
            ' box is unchecked this variable stays Nothing, and & treats Nothing as an empty
            ' string, so the query is unchanged.
            chkMMatch = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & WHPeriod & " ) "

        End If
        ' search where  Company

        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , " _
        & "PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code    ," _
        & "Pnt_Person.Salary  , PNM_Cmb3.Cmb3NAmeT , PNM_Cmb4.Cmb4NAmeT , PNM_Cmb5.Cmb5NAmeT, PNM_Cmb6.Cmb6NAmeT " _
        & "  FROM         PRT_DataPay INNER JOIN" _
        & "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
        & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
        & "     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
        & "     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" _
        & "   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" _
        & "   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" _
        & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
        & "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
        & "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" _
        & "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
        & "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
        & "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
        & "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
        & "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
        & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " _
                & "Where " & WhereUser & WhereCompany & WHPeriod & Wh & ChkNZero & chkNMatch _
                & chkMMatch _
                & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & GroupOrderby(1)

        ' The DataSet is new, so this table does not exist yet and Clear fails on Nothing. The
        ' empty Catch ignores that, and GetDataset then creates the table by name.
        Try
            dsName.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try

        dataName.GetDataset(dsName, sqlStr, "PersonCode")

        ' These rows fix the income columns and their order: IncomeType, then IncomeID. The
        ' per-person query further down must return the same items in the same order.
        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1  Order by IncomeType , IncomeID  "

        Try
            DSIncome.Tables("IncomeConfig").Clear()
        Catch ex As Exception

        End Try

        dataIncome.GetDataset(DSIncome, sqlStr, "IncomeConfig")


        oBook = oExcel.Workbooks.Add()
        oSheet = oBook.Worksheets("sheet1")


        X1 = dsName.Tables("PersonCode").Rows.Count()  'เก็บค่าจำนวน Rows

        ' If X1 = 0, ไม่มีข้อมูลข้าม
        If X1 = 0 Then
            ' With no employees, the workbook is closed unsaved and Excel is quit; nothing else
            ' runs.
            MsgBox("ไม่มีข้อมูลส่งออก")
            oBook.Close(False)
            oExcel.Quit()

        Else

            Dim c As Microsoft.Office.Interop.Excel.Range

            ' Cells is indexed from A1, the top-left cell of this range, so row and column numbers
            ' work as sheet coordinates even beyond AZ or row X1.
            c = oSheet.Range("A1", "AZ" & X1)


            intRow = 1
            ' Columns 1 to 9 are fixed headers, so the income names start at column 10.
            intCol = 9


            'Load At Excel


            'Load At Excel


            c.Cells(1, 1).value = "รหัสพนักงาน"
            c.Cells(1, 2).value = "ชื่อ"

            c.Cells(1, 3).value = LabelT(0)
            c.Cells(1, 4).value = LabelT(1)
            c.Cells(1, 5).value = LabelT(2)
            c.Cells(1, 6).value = LabelT(3)
            c.Cells(1, 7).value = LabelT(4)
            c.Cells(1, 8).value = LabelT(5)

            c.Cells(1, 9).value = "อัตราเงินเดือน"

            For Each r1 In DSIncome.Tables("IncomeConfig").Rows
                intCol = intCol + 1
                c.Cells(intRow, intCol).value = r1("IncomeNameT")
            Next

            intRow = 1
            ' Each data row increments the column before writing, so starting from 0 puts the
            ' first value in column 1.
            intCol = 0


            ' กำหนดค่าเบื้องต้น  ตัวแปรใน _Count(0)  จำนวนเรคคอดทั้งหมด _Count(1)  
            '--กำหนดให้=0 ทั้งหมด

            _Count(0) = 0
            _Count(1) = 0
            _Count(2) = 0
            _Count(0) = dsName.Tables("PersonCode").Rows.Count()

            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            '  check เดือน
            'Check เดือน 
            If MccMonth2.Text <> "" Then

                ' This repeats the WHPeriod period test, but each condition also accepts NULL. It
                ' is placed in the ON clause of the per-person LEFT JOIN, so it limits which
                ' payments are summed without dropping income items.
                WhMonth = " and (( PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0"c)) & _
                          "'   and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & SqlLiteral(Trim(MccMonth2.Value).PadLeft(2, "0"c)) & _
                          "'  ) or PRT_Payment.PayYear + PRT_Payment.PayMonth  is null  )   "

            ElseIf chkmonth.Checked = True Then
                WhMonth = "  and ( PRT_Payment.PayMonth='" & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "' or PRT_Payment.Paymonth is null )  and ( PRT_Payment.PayYear='" & _
                ccmYear.Value.Year & "' or Prt_Payment.Payyear is null  )  "

            Else
                WhMonth = " and (PRT_Payment.PayPeriod='" & SqlLiteral(Trim(ccmPeriod.Text).PadLeft(2, "0"c)) & "' or Prt_Payment.PayPeriod is Null  )  and ( PRT_Payment.PayMonth='" _
                 & SqlLiteral(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "' or Prt_Payment.PAymonth is null  )  and (PRT_Payment.PayYear='" _
                & ccmYear.Value.Year & "'  or Prt_Payment.PayYear is null  ) "

            End If


            For Each rPerson In dsName.Tables("PersonCode").Rows

                ' Lets the form repaint and respond while the long loop runs.
                Application.DoEvents()

                _Count(1) = _Count(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    'Increase the Bar value according to range, then set the text.
                    XtraProgressBar1.BarValue = Int(_Count(1) / _Count(0) * 100)
                    XtraProgressBar1.TextBegin = rPerson("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)

                End If

                'Load At Excel

                intRow = intRow + 1
                intCol = intCol + 1
                ' The leading apostrophe makes Excel store the code as text, so a code such as
                ' "00123" keeps its zeros.
                c.Cells(intRow, intCol).value = "'" & rPerson("PersonCode")
                intCol = intCol + 1
                c.Cells(intRow, intCol).value = rPerson("FNAmeT") & " " & rPerson("LNAmeT")

                intCol = intCol + 1
                ' A missing lookup gives DBNull, and & turns it into an empty string, so that cell
                ' holds just a space.
                c.Cells(intRow, intCol).value = rPerson("Cmb1Code") & " " & rPerson("Cmb1NameT")
                intCol = intCol + 1
                c.Cells(intRow, intCol).value = rPerson("Cmb2Code") & " " & rPerson("Cmb2NameT")
                intCol = intCol + 1
                c.Cells(intRow, intCol).value = rPerson("Cmb3Code") & " " & rPerson("Cmb3NameT")
                intCol = intCol + 1
                c.Cells(intRow, intCol).value = rPerson("Cmb4Code") & " " & rPerson("Cmb4NameT")
                intCol = intCol + 1
                c.Cells(intRow, intCol).value = rPerson("Cmb5Code") & " " & rPerson("Cmb5NameT")
                intCol = intCol + 1
                c.Cells(intRow, intCol).value = rPerson("Cmb6Code") & " " & rPerson("Cmb6NameT")

                intCol = intCol + 1
                c.Cells(intRow, intCol).value = rPerson("Salary")

                Try
                    ' The same table is reused for every employee and cleared before each reload.
                    ' For the first employee the table does not exist yet, and the Catch ignores
                    ' the failure.
                    dsExcel.Tables("Excel").Clear()
                Catch ex As Exception

                End Try


                ' The query runs from the income configuration with a LEFT JOIN. That yields one
                ' row per displayed income item, even when the employee has no payment for it;
                ' SumAmount is then NULL. The person and period filters sit in the ON clause for
                ' this reason.
                sqlStr = " SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID, " _
                        & "  PR_ConfigIncome.IncomeAuto,  SUM(PRT_Payment.Amount) AS SumAmount  " _
                        & "FROM   PR_ConfigIncome LEFT OUTER JOIN " _
                        & " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto  and (" _
                        & "(PRT_Payment.PersonID =  " & rPerson("PersonID") _
                        & "   OR   PRT_Payment.PersonID IS NULL)   " _
                        & WhMonth _
                        & "     )" _
                        & "          WHERE     (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PR_ConfigIncome.IncomeShow = 1)  " _
                        & " GROUP BY PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID, " _
                        & "  PR_ConfigIncome.IncomeAuto   order by   PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeID, " _
                        & "  PR_ConfigIncome.IncomeAuto "


                dtpay.GetDataset(dsExcel, sqlStr, "Excel")
                ' Values continue after the salary column, starting at column 10. They line up
                ' with the headers only because both queries return the same items in the same
                ' order.
                For Each r1 In dsExcel.Tables("Excel").Rows
                    intCol = intCol + 1

                    dblAmount = 0

                    ' A cell is written only when the sum is not zero. A null sum becomes "" and
                    ' Val gives 0, so zero and null sums leave the cell blank.
                    If Val(r1("SumAmount") & "") <> 0 Then
                        dblAmount = Val(r1("SumAmount") & "")
                        c.Cells(intRow, intCol).value = dblAmount

                    End If

                Next

                ' The column resets to 0 so the next employee's row starts again at column 1.
                intCol = 0

            Next

            XtraProgressBar1.Visible = False
            ' On success the unsaved workbook is handed to the user by making Excel visible.
            oExcel.Visible = True

        End If
        Catch exExport As Exception
            ' On failure the workbook is closed unsaved and Excel is quit, so no hidden Excel
            ' process is left. Throw then rethrows the original exception.
            If oBook IsNot Nothing Then oBook.Close(False)
            oExcel.Quit()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Doubles each apostrophe so the value stays inside a quoted SQL literal. For example, a'b
    ''' becomes a''b.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function
End Class
