' Builds an unsaved Excel workbook of payroll sums for the selected pay period, with one row per
' person and one column per income type flagged for display. Three queries run first: a person
' list filtered and sorted by the form's options, summed amounts per person and income, and the
' income configuration that defines the columns. The header row is written from the configuration.
' Each person row then looks up its amounts through a filtered DataView. QuoteSqlText doubles
' single quotes in text pasted into the SQL.
Option Compare Text
Imports System
Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Reads form controls and the shared GroupOrderby, Wh, sqlStr, WhereUser, WhereCompany,
    ''' CompanyID and LabelT members, and overwrites GroupOrderby(1) and sqlStr.
    ''' </summary>
    Private Sub ExportExcel_PayrollReport2()

        Dim i, v As Integer
        Dim objDataP As New Mydata(adoConn)
        Dim objDataG As New Mydata(adoConn)
        Dim objDataM As New Mydata(adoConn)
        Dim ds_G As New DataSet
        Dim ds_M As New DataSet
        Dim ds_P As New DataSet

        Dim MyRow, Row_P As DataRow


        '----------- Data Variable -------------------------------------------------
        Dim ObjEx As Excel.Application = New Excel.ApplicationClass
        Dim RngCell As Excel.Range
        Dim WorkBk As Excel.Workbook
        Dim WorkSh As Excel.Worksheet
        Dim dtv As DataView
        Dim g As Integer
        Dim D(2) As Long
        Dim v1 As Double
        Dim GPBy0, SqlStr_Amt As String
        Dim Nzero, N_Zero As String
        Dim Mzero As String

        '------------------------------------

        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))
        GPBy0 = GroupOrderby(1)

        If GroupOrderby(2) <> "" Then
            GPBy0 = GPBy0 & "," & GroupOrderby(2) & ""
        End If
        If GroupOrderby(3) <> "" Then
            GPBy0 = GPBy0 & "," & GroupOrderby(3) & ""
        End If
        ' An empty first group leaves a leading comma. For example, Group1 empty and Group2 "X"
        ' gives ",X", which becomes "X".
        GPBy0 = GPBy0.TrimStart(","c)

        If GPBy0 <> "" Then
            ' GroupOrderby(1) is reused to hold the whole ORDER BY clause, with PersonCode as the
            ' final tiebreaker inside each group.
            GroupOrderby(1) = " Order by  " & GPBy0 & ", Pnt_Person.PersonCode"
        Else
            GroupOrderby(1) = " Order by   pnt_Person.PersonCode "
        End If

        ' Three period modes. If a second month is set, the filter is a month range within the
        ' year. If chkmonth is checked, it is one whole month. Otherwise it is one pay period of
        ' one month. Months are padded so that the year+month text compares in calendar order:
        ' month 3 becomes "03", which sorts before "12", whereas "3" would sort after it.
        If MccMonth2.Text <> "" Then
            SqlStr_Amt = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & QuoteSqlText(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "' " & _
                            " and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & QuoteSqlText(Trim(MccMonth2.Value).PadLeft(2, "0"c)) & "' "
        ElseIf chkmonth.Checked = True Then
            ' Covers every pay period of the chosen month and year.
            SqlStr_Amt = "  and PRT_Payment.PayMonth='" & QuoteSqlText(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "

        Else
            ' Narrows the month to the single pay period typed in ccmPeriod.
            SqlStr_Amt = " and PRT_Payment.PayPeriod='" & QuoteSqlText(Trim(ccmPeriod.Text).PadLeft(2, "0"c)) & "'  " & _
                            " and PRT_Payment.PayMonth='" & QuoteSqlText(Trim(mccMonth.Value).PadLeft(2, "0"c)) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If

        Wh = _Wh()

        ' These options are added only to the person query. They decide which people get a row,
        ' not which sums are looked up for them.
        If chkNoZero.Checked Then
            Nzero = " and amount <> 0 "
        Else
            Nzero = ""
        End If

        If chkN.Checked Then
            N_Zero = " and amount < 0 "
        Else
            N_Zero = ""
        End If
        If ChkMZero.Checked Then
            ' Keeps only persons who also have an IncomeAuto 'A0' payment row with a zero amount
            ' in the same period.
            Mzero = " and PRT_Payment.Personid in ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0 " & _
                       SqlStr_Amt & " ) "
        End If

        'หา  Person

        sqlStr = " select distinct PNT_Person.Personid, PersonCode  , FNAmet , LNAmeT , PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb1.Cmb1NAmeT , PNM_Cmb2.Cmb2NameT ,  PNM_Cmb3.Cmb3Code ,  PNM_Cmb4.Cmb4Code , PNM_Cmb5.Cmb5Code , PNM_Cmb6.Cmb6Code  " & _
                 "   FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                 " Where " & WhereUser & WhereCompany & SqlStr_Amt & Wh & Nzero & N_Zero & Mzero & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & _
                 " " & GroupOrderby(1)

        Try
            ' The DataSet is a fresh local, so the table is absent and the exception from Clear is
            ' swallowed.
            ds_P.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try
        objDataP.GetDataset(ds_P, sqlStr, "PersonCode")

        'หา  Amount 


        sqlStr = " SELECT     SUM(PRT_Payment.Amount) AS SumAmount, PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID" & _
                          " FROM         PRT_DataPay INNER JOIN " & _
                          "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                          "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                          "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
                          "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                          "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
                          "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                          "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                          "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                          "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
                          "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
                          "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                          "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                          "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                          "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                          "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                          "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  " & _
                          "     Where " & WhereUser & WhereCompany & SqlStr_Amt & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & _
                          "  GROUP BY PRT_DataPay.PersonID, PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeID ORDER BY PRT_DataPay.PersonID, PR_ConfigIncome.IncomeID"
        ' The amount query uses only the user, company and period filters. Amounts are summed per
        ' person and IncomeAuto across all matching payment rows.
        Try
            ds_M.Tables("Excel").Clear()
        Catch ex As Exception

        End Try

        objDataM.GetDataset(ds_M, sqlStr, "Excel")

        ' The view is filtered once per person and income cell below instead of querying the
        ' database per cell.
        dtv = New DataView(ds_M.Tables("Excel"))


        '----------------------  Locate IncomeAuto and Adding to sum of each period  ----------------------------

        sqlStr = " Select * from PR_ConfigIncome Where ID_Company  = " & CompanyID & " and IncomeShow =1 " & _
                 " Order by IncomeType , IncomeID  "
        ' Only income types with IncomeShow = 1 become columns, ordered by IncomeType and then
        ' IncomeID. The header loop and the data loop both walk this table, so their column orders
        ' match.
        Try
            ds_G.Tables("IncomeConfig").Clear()
        Catch ex As Exception
        End Try
        objDataG.GetDataset(ds_G, sqlStr, "IncomeConfig")

        '================================================================================================================================


        WorkBk = ObjEx.Workbooks.Add
        'ระบุ sheet ที่จะให้ทำงาน 
        WorkSh = WorkBk.Worksheets("sheet1")
        g = ds_P.Tables("PersonCode").Rows.Count

        ' With no persons, the new workbook is closed without saving and Excel is quit before
        ' returning.
        If g = 0 Then
            MsgBox("ไม่มีข้อมูลส่งออก")
            WorkBk.Close(False)
            ObjEx.Quit()
            Exit Sub
        End If

        ' Cells on a Range are indexed from its top-left cell and may reach past its bounds. Rows
        ' after g and columns after AZ still address real worksheet cells.
        RngCell = WorkSh.Range("A1", "AZ" & g)
        i = 1
        ' Columns 1 to 4 are fixed: code, name, and the two labelled group columns. Income titles
        ' start at column 5.
        v = 4 ' Columns "D"

        ' "ส่งออกข้อมูลไป  Excel
        RngCell.Cells(1, 1).value = "รหัสพนักงาน"
        RngCell.Cells(1, 2).value = "ชื่อ"
        ' Columns 3 and 4 hold the Cmb1 and Cmb2 code and name, so their headings come from
        ' LabelT.
        RngCell.Cells(1, 3).value = LabelT(0)
        RngCell.Cells(1, 4).value = LabelT(1)

        '------------  SETUP TITLE COLUMN 
        For Each MyRow In ds_G.Tables("IncomeConfig").Rows
            v = v + 1
            RngCell.Cells(i, v).value = MyRow!IncomeNameT
        Next MyRow

        ' Each person increments i first, so data starts on row 2 under the header.
        i = 1 'Start Row 1 
        v = 0 'Start Column 0

        '-----------  SETUP FIND DATA 
        D(0) = 0
        D(1) = 0
        D(2) = 0
        ' D(0) holds the total number of persons and D(1) counts the persons processed, for the
        ' progress percentage.
        D(0) = ds_P.Tables("PersonCode").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each Row_P In ds_P.Tables("PersonCode").Rows

            '-------- Show Progress ---------------------------------------------
            System.Windows.Forms.Application.DoEvents()

            D(1) = D(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' For example, the 10th of 50 persons gives Int(10 / 50 * 100) = 20.
                XtraProgressBar1.BarValue = Int(D(1) / D(0) * 100)
                XtraProgressBar1.TextBegin = Row_P!PersonCode & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If


            '---------------------------------------------------------------------
            i = i + 1
            v = v + 1
            ' The leading apostrophe makes Excel keep the code as text, so leading zeros are not
            ' lost.
            RngCell.Cells(i, v).value = "'" & Row_P!PersonCode
            v = v + 1
            RngCell.Cells(i, v).value = Row_P!FNAmeT & " " & Row_P!LNAmeT

            v = v + 1
            RngCell.Cells(i, v).value = Row_P!Cmb1Code & " " & Row_P!Cmb1NameT

            v = v + 1
            RngCell.Cells(i, v).value = Row_P!Cmb2Code & " " & Row_P!Cmb2NameT

            ' The column counter continues from 4, so each income lands under the title written
            ' for the same configuration row.
            For Each MyRow In ds_G.Tables("IncomeConfig").Rows

                v = v + 1
                ' IncomeAuto is quoted as text in the filter and PersonID is compared as a number.
                ' At most one row matches, because the amount query groups by both.
                dtv.RowFilter = "PersonID = " & Row_P!PersonID & " and IncomeAuto = '" & MyRow!IncomeAuto & "'  "

                v1 = 0
                If dtv.Count > 0 Then
                    ' Appending "" turns a DBNull sum into an empty string, which Val reads as 0.
                    v1 = Val(dtv.Item(0).Row("SumAmount") & "")
                    ' Only positive sums are written. Zero, negative and missing amounts leave the
                    ' cell blank.
                    If v1 > 0 Then
                        RngCell.Cells(i, v).value = v1
                    End If
                End If


            Next

            ' Resets the column so the next person starts again at column 1.
            v = 0
        Next Row_P

        XtraProgressBar1.Visible = False

        ' Hands the open, unsaved workbook to the user; nothing is saved or closed here.
        ObjEx.Visible = True

    End Sub

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal by doubling each quote, so "a'b" becomes
    ''' "a''b". Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function QuoteSqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function



End Class
