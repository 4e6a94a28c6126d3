' Builds the inputs for a payroll report form: lookup lists for periods, loan types, evaluation
' years, months, rounds and numbers, plus a criteria grid that the user fills in and that becomes
' a SQL filter. NewTable creates the TmpSelect grid table and then, through col_Name, the Tcol
' list of twelve filterable fields, whose SQL pieces are stored in S_W by field number. When a
' value cell is dropped down, get_Col loads the distinct codes of the chosen field once and binds
' them to both value dropdowns. _Wh and Ckcol then turn the TmpSelect rows into an " and ( ... )"
' fragment. Option Compare Text makes string comparisons in this file, such as ChkCust = "tyt",
' case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO.File
Imports AxCrystal
Imports System.Drawing.Printing
Imports System.Threading


Partial Public Class FrmReportPayrollnew
    Inherits System.Windows.Forms.Form

    Friend WithEvents mcc_GroupReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents gexLoanDetail As Janus.Windows.GridEX.GridEX
    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents cmbPeriod2 As System.Windows.Forms.ComboBox
    Friend WithEvents GridEX3 As Janus.Windows.GridEX.GridEX
    Friend WithEvents mccLoanType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccYear As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccMountEvp As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccEvolution As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccMev_No As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox

    Dim daPP As Mydata
    Dim dsPP As DataSet
    Dim da As Mydata
    Dim ds As DataSet
    Dim LoadTableMaster As ConnLoadTableMaster
    Dim ds_Table As DataSet
    Dim da_Table As Mydata
    Dim dr As DataRow
    ''' <summary>
    ''' Holds the TmpSelect criteria table and the Tcol field list. It must be created before
    ''' NewTable runs, because NewTable and col_Name add tables to it.
    ''' </summary>
    Public ds_ As DataSet
    ''' <summary>
    ''' Indexed by field number. get_Col sets an entry to True once that field's distinct values
    ''' have been loaded into ds_Table, so it must be sized to hold index 12.
    ''' </summary>
    Public ck() As Boolean

    ''' <summary>
    ''' Row index is the field number from col_Name (1 to 12). Column 4 is the code expression used
    ''' in WHERE, SELECT and ORDER BY. Column 0 is the display expression. Column 2 is the quote
    ''' placed around literal values, which is "'" for every field. The array needs bounds of at
    ''' least (12, 4) before col_Name runs.
    ''' </summary>
    Dim S_W(,) As String
    ''' <summary>
    ''' Set by Ckcol to the Begin value of the last non-range criterion it handled.
    ''' </summary>
    Dim CkGroup As String

    Dim f As Func(Of String, Object)
    Public Function AddListBox(ByVal stateInfo As String)
        ' WinForms controls may only be changed on their owning thread, so a call from another
        ' thread goes through Invoke instead of touching ListBox1. The function always returns
        ' Nothing.
        If InvokeRequired Then
            Invoke(f, stateInfo)
        Else
            ListBox1.Items.Add("Thread : " & stateInfo & " time " & Now)

        End If
        Return Nothing
    End Function

    Private Sub ClearFormula()
        ' Only formula slots 22 through 191 inclusive are reset, 170 in all. Slots below 22 keep
        ' their values.
        For i As Integer = 22 To 191
            cry1.Formulas(i) = ""
        Next
    End Sub


    ''' <summary>
    ''' Adds the field to the Tcol dropdown list and stores its SQL pieces in row TOrd of S_W. Note
    ''' the argument shift: S1 to S4 go to S_W columns 0 to 3 and TmpFCode goes to column 4.
    ''' </summary>
    Sub Col_NameDetail(ByVal TmpFid As String, ByVal TmpFName As String, ByVal TmpFCode As String, ByVal S1 As String, ByVal S2 As String, ByVal S3 As String, ByVal S4 As String, ByVal TOrd As Integer)
        Dim dr As DataRow
        Dim dt As New DataTable
        dr = ds_.Tables("Tcol").NewRow

        dr("P_ID") = TmpFid
        dr("ColumnName") = TmpFName
        ds_.Tables("Tcol").Rows.Add(dr)

        S_W(TOrd, 0) = S1
        S_W(TOrd, 1) = S2
        S_W(TOrd, 2) = S3
        S_W(TOrd, 3) = S4
        S_W(TOrd, 4) = TmpFCode

    End Sub

    Sub col_Name()

        Dim dr As DataRow
        Dim dt As New DataTable

        dt.TableName = "Tcol"

        dt.Columns.Add(New DataColumn("P_ID", GetType(System.Int64)))
        dt.Columns.Add(New DataColumn("ColumnCode", GetType(System.String)))
        dt.Columns.Add(New DataColumn("ColumnName", GetType(System.String)))
        ds_.Tables.Add(dt)

        ' For field 1, both the code and display expressions are PersonCode. For fields 2 to 12,
        ' S_W(n,4) is the code column and S_W(n,0) is the name column, for example Cmb1Code and
        ' Cmb1NameT for field 2.
        Col_NameDetail(1, "รหัสพนักงาน", " PNT_Person.PersonCode ", " PNT_Person.PersonCode ", " PNT_Person ", "'", "", 1)
        Col_NameDetail(2, LabelT(0), " PNM_Cmb1.Cmb1Code ", " PNM_Cmb1.Cmb1NameT ", "", "'", "", 2)
        Col_NameDetail(3, LabelT(1), " PNM_Cmb2.Cmb2Code ", " PNM_Cmb2.Cmb2NameT ", "", "'", "", 3)
        Col_NameDetail(4, LabelT(2), " PNM_Cmb3.Cmb3Code ", " PNM_Cmb3.Cmb3NameT ", "", "'", "", 4)
        Col_NameDetail(5, LabelT(3), " PNM_Cmb4.Cmb4Code ", " PNM_Cmb4.Cmb4NameT ", "", "'", "", 5)
        Col_NameDetail(6, LabelT(4), " PNM_Cmb5.Cmb5Code ", " PNM_Cmb5.Cmb5NameT ", "", "'", "", 6)
        Col_NameDetail(7, LabelT(5), " PNM_Cmb6.Cmb6Code ", " PNM_Cmb6.Cmb6NameT ", "", "'", "", 7)
        Col_NameDetail(8, "ตำแหน่ง", " PNM_Position.PositionCode ", " PNM_Position.PositionNameT ", "", "'", "", 8)
        Col_NameDetail(9, "ชื่อธนาคาร", " PRM_BankName.BankNameCode ", " PRM_BankName.BankNameT ", "", "'", "", 9)
        Col_NameDetail(10, "ประเภทพนักงาน", " PNM_EmpType.EmpTypeCode ", " PNM_EmpType.EmpTypeNameT ", "", "'", "", 10)
        Col_NameDetail(11, "ประเภทการจ่ายเงิน", " PRM_PayType.PayTypeID ", " PRM_PayType.PayTypeNameT ", "", "'", "", 11)
        Col_NameDetail(12, "กลุ่มค่าใช้จ่าย", " PRM_CostCenter.CostcenterCode ", " PRM_CostCenter.CostCenterNameT ", "", "'", "", 12)

        gexLoanDetail.DropDowns(0).SetDataBinding(ds_, "Tcol")
    End Sub

    Sub NewTable()
        Dim dt As New DataTable
        dt.TableName = "TmpSelect"

        dt.Columns.Add(New DataColumn("P_ID", GetType(System.Int64)))
        ' P_ID numbers the rows from 1 upward. _Wh treats the row with P_ID 1 as the first
        ' condition, so it takes no connector.
        dt.Columns(0).AutoIncrement = True
        dt.Columns(0).AutoIncrementStep = 1
        dt.Columns(0).AutoIncrementSeed = 1
        dt.Columns.Add(New DataColumn("Col", GetType(System.Int64)))
        dt.Columns.Add(New DataColumn("Select1", GetType(System.String)))
        dt.Columns.Add(New DataColumn("Select2", GetType(System.String)))
        dt.Columns.Add(New DataColumn("Begin", GetType(System.String)))
        dt.Columns.Add(New DataColumn("End", GetType(System.String)))
        ds_.Tables.Add(dt)
        gexLoanDetail.SetDataBinding(ds_, "TmpSelect")
        col_Name()

    End Sub


    Private Sub gexLoanDetail_DropDown(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gexLoanDetail.DropDown
        ' Nothing is loaded until column 0 of the current row holds a field number. That value is
        ' then used as the index into S_W and ck.
        If Trim((gexLoanDetail.GetValue(0)) & "") = "" Then

        Else
            Select Case e.Column.Index
                Case 2, 3
                    get_Col(gexLoanDetail.GetValue(0))

            End Select
        End If
    End Sub

    Public Sub get_Col(ByVal i As Integer)

        Dim CMD As String
        Dim WhereSalary As String
        ' Only PRT_DataPay is joined with INNER JOIN, so only persons with a pay record are
        ' listed. The lookup tables are LEFT OUTER, so a person with a missing lookup value is
        ' still counted.
        CMD = "      PNT_Person INNER JOIN                              PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "
        WhereSalary = " Where  " & WhereUser & " and  pnt_person.CompanyID = " & CompanyID & " "
        ' The first drop for a field queries the database. Later drops reuse the cached table for
        ' as long as ck(i) stays True. For example, i = 9 loads table "DataLoad9" using SELECT
        ' Distinct PRM_BankName.BankNameCode as TCode, PRM_BankName.BankNameT as Tname, ordered by
        ' BankNameCode.
        If ck(i) = False Then
            sqlStr = "SELECT Distinct " & S_W(i, 4) & "  as TCode ,  " & S_W(i, 0) & " as Tname FROM  " & CMD & " " & WhereSalary & "   order by  " & S_W(i, 4)
            da_Table.GetDataset(ds_Table, sqlStr, "DataLoad" & i)
            ' Dropdowns 1 and 2 are rebound to the same table each time, so both value columns
            ' always offer the list for the current row's field.
            gexLoanDetail.DropDowns(1).DataBindings.Clear()
            gexLoanDetail.DropDowns(1).SetDataBinding(ds_Table, "DataLoad" & i)
            gexLoanDetail.DropDowns(2).DataBindings.Clear()
            gexLoanDetail.DropDowns(2).SetDataBinding(ds_Table, "DataLoad" & i)
            ck(i) = True
        Else

            gexLoanDetail.DropDowns(1).DataBindings.Clear()
            gexLoanDetail.DropDowns(1).SetDataBinding(ds_Table, "DataLoad" & i)
            gexLoanDetail.DropDowns(2).DataBindings.Clear()
            gexLoanDetail.DropDowns(2).SetDataBinding(ds_Table, "DataLoad" & i)
        End If

    End Sub

    ''' <summary>
    ''' Rows are joined in collection order. The row with P_ID 1 starts the expression. Any other
    ''' row is joined using its Select1 text, or "and" when Select1 is blank. Because str1 starts as
    ''' Nothing, VB treats it as equal to "", so if the P_ID 1 row was deleted, the first remaining
    ''' row also starts without a connector.
    ''' </summary>
    Function _Wh() As String
        Dim re As String = ""
        Dim str1 As String

        For Each dr As DataRow In ds_.Tables("TmpSelect").Rows
            If dr("P_ID") = 1 Then
                str1 = S_W(dr("col"), 4) & Ckcol(dr)
            Else
                If str1 = "" Then
                    str1 = S_W(dr("col"), 4) & Ckcol(dr)
                Else
                    If (dr("Select1") & "") = "" Then
                        str1 = str1 & "  and  " & S_W(dr("col"), 4) & Ckcol(dr)
                    Else
                        str1 = str1 & " " & dr("Select1") & " " & S_W(dr("col"), 4) & Ckcol(dr)
                    End If
                End If
            End If

        Next
        ' With no rows, str1 remains Nothing and the function returns "". Otherwise it returns,
        ' for example, " and (  PRM_BankName.BankNameCode  = '001' or  PNM_EmpType.EmpTypeCode
        ' Between 'A' And  'B' )".
        If str1 <> "" Then re = " and ( " & str1 & " )"
        Return re

    End Function

    ''' <summary>
    ''' The local ck hides the ck field. A range is used only when Begin and End are both filled.
    ''' Otherwise Select2 supplies the operator, such as "&gt;=", or "=" when Select2 is blank. With
    ''' End filled but Begin blank, the result is " = ''".
    ''' </summary>
    Function Ckcol(ByVal dr As DataRow) As String
        Dim ck As Boolean
        Dim re As String
        ck = (dr("Begin") & "" <> "") And (dr("End") & "" <> "")

        If ck Then
            re = " Between " & S_W(dr("col"), 2) & QuoteText(dr("Begin")) & S_W(dr("col"), 2) & " And  " & S_W(dr("col"), 2) & QuoteText(dr("End")) & S_W(dr("col"), 2)
        Else
            ck = (dr("Select2") & "") = ""

            If ck Then
                re = " = " & S_W(dr("col"), 2) & QuoteText(dr("Begin")) & S_W(dr("col"), 2)
                CkGroup = dr("Begin") & ""

            Else
                re = dr("Select2") & " " & S_W(dr("col"), 2) & QuoteText(dr("Begin")) & S_W(dr("col"), 2)

                CkGroup = dr("Begin") & ""

            End If

        End If


        Return re
    End Function

    Private Function QuoteText(ByVal value As Object) As String
        ' Doubles any single quote so the value stays inside the quotes added from S_W column 2.
        ' For example, O'Neil becomes O''Neil.
        Return (value & "").Replace("'", "''")
    End Function

    Sub Load_DataSelect()
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
        mcc_GroupReport.SetDataBinding(ds_Table, "PRM_GroupReport")
        ' If the group report table is empty, the row lookup throws. The exception is swallowed
        ' and no group is preselected.
        Try
            mcc_GroupReport.Value = ds_Table.Tables("PRM_GroupReport").Rows(0)("ID_GroupReport")
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Period()
        Dim i As Integer = 0
        Call ComboPayroll.GetPeriod(ds, da)

        ' Each period is added to both period combos in table order. Insert at i is equivalent to
        ' appending here, and calling Period twice would add duplicate items.
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ccmPeriod.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
            cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))

        Next

        ' Because of Option Compare Text this also matches "TYT". The periods are loaded again
        ' into the separate dsPP set so that GridEX3 has its own table.
        If ChkCust = "tyt" Then
            Call ComboPayroll.GetPeriod(dsPP, daPP)

            GridEX3.DataSource = dsPP.Tables("Period")

        End If


    End Sub


    Private Sub LoadLoanType()
        sqlStr = "Select * from WFM_Loan Order by Loan_Code"
        Try
            ' The table does not exist on the first call, so the exception is ignored. On later
            ' calls the old rows are cleared before the reload. The same pattern is used in the
            ' four evaluation loaders below.
            ds.Tables("LoanType").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "LoanType")
        mccLoanType.SetDataBinding(ds, "LoanType")
    End Sub
    '----- เรียกปีการประเมิน
    Public Sub Evm_Year()
        Try
            ds.Tables("Evm_Year").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select * from Evm_Year"
        da.GetDataset(ds, sqlStr, "Evm_Year")
        mccYear.SetDataBinding(ds, "Evm_Year")
    End Sub
    '-----เรียกเดือนการประเมิน 
    Public Sub Evm_Month()
        Try
            ds.Tables("Evm_Month").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select * from Evm_Month"
        da.GetDataset(ds, sqlStr, "Evm_Month")
        mccMountEvp.SetDataBinding(ds, "Evm_Month")
    End Sub
    '-----เรียกรอบการประเมิน
    Public Sub Evm_SetEvolution()
        Try
            ds.Tables("Evm_setevolution").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select set_id,set_name,DateF,DateE from Evm_setevolution"
        da.GetDataset(ds, sqlStr, "Evm_setevolution")
        mccEvolution.SetDataBinding(ds, "Evm_setevolution")
    End Sub
    '-----เรียกครั้งที่ประเมิน
    Public Sub Getmev_no()
        Try
            ds.Tables("Getmev_no").Clear()
        Catch ex As Exception

        End Try
        ' Only the distinct mev_no values are read, so each evaluation number appears once in
        ' mccMev_No.
        sql = " select distinct mev_no from EVP_MainEvolution "
        da.GetDataset(ds, sql, "Getmev_no")
        mccMev_No.SetDataBinding(ds, "Getmev_no")
    End Sub


End Class
