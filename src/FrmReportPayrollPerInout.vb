' Builds a payroll report filter form: it fills the period, month, report-group and income pick
' lists from the database, and lets the user enter criteria rows in gexLoanDetail. col_Name
' registers twelve filterable person fields, storing each field's SQL code column, name column and
' quote character in S_W under its order number. When a criteria cell drops down, get_Col loads
' and caches the distinct values for that field, and _Wh later turns every criteria row into one "
' and ( ... )" SQL fragment through Ckcol. NewTable must run before any of this, because it
' creates the TmpSelect and Tcol tables in ds_ that the other methods read. Option Compare Text
' makes the string comparisons here, such as the ChkCust test and the empty-string checks,
' case-insensitive.
Option Compare Text
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX

Partial Public Class FrmReportPayrollPerInout
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents mccMonth As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents mcc_GroupReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mccMonth1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ccmPeriod1 As System.Windows.Forms.ComboBox
    Friend WithEvents gexLoanDetail As Janus.Windows.GridEX.GridEX
    Friend WithEvents calenPayDate As Janus.Windows.CalendarCombo.CalendarCombo
    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents MccMonth2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPeriod2 As System.Windows.Forms.ComboBox
    Friend WithEvents ccmYear2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GridEX3 As Janus.Windows.GridEX.GridEX
    Friend WithEvents MultiColumnCombo2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Separate adapter and DataSet used only for the period grid, so its "Period" table is kept
    ''' apart from the one in ds that feeds the two period combo boxes.
    ''' </summary>
    Dim daPP As New Mydata(adoConn)
    Dim dsPP As New DataSet

    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet

    Dim LoadTableMaster As ConnLoadTableMaster
    ''' <summary>
    ''' Holds the lookup tables: PRM_GroupReport, PRM_Month and one "DataLoad" &amp; i table for
    ''' each field whose values have been loaded.
    ''' </summary>
    Dim ds_Table As New DataSet
    Dim da_Table As New Mydata(adoConn)
    Dim dr As DataRow
    Public rpt_Name As String
    ''' <summary>
    ''' Holds the two criteria tables built by NewTable and col_Name: TmpSelect, the rows the user
    ''' edits, and Tcol, the list of selectable fields.
    ''' </summary>
    Public ds_ As New DataSet

    ''' <summary>
    ''' Indexed by field order number (1–12), so it must already be sized to cover those indexes
    ''' before get_Col reads it.
    ''' </summary>
    Public ck() As Boolean ' ว่า เคยอ่านแล้วหรือยัง
    ''' <summary>
    ''' Row index is the field order number from Col_NameDetail; column 0 is the display-name SQL
    ''' column, 2 is the literal quote character, and 4 is the code column used in WHERE and ORDER
    ''' BY.
    ''' </summary>
    Dim S_W(12, 4) As String
    ''' <summary>
    ''' Receives the last single value that Ckcol formatted; Between ranges leave it unchanged.
    ''' </summary>
    Dim CkGroup As String
    Public ckcombo As Boolean
#Region " Report "

    ''' <summary>
    ''' Blanks Crystal formula slots 22 through 190, which is 169 slots, and leaves slots 0–21 as
    ''' they are.
    ''' </summary>
    Private Sub ClearFormula()
        For i As Integer = 22 To 190
            cry1.Formulas(i) = ""
        Next
    End Sub

#End Region

#Region " GexLoanDetail "

    ''' <summary>
    ''' Adds one selectable field to Tcol and records its SQL pieces in row TOrd of S_W. For the
    ''' first call, S_W(1,4) and S_W(1,0) both become " PNT_Person.PersonCode " and S_W(1,2) becomes
    ''' "'". The ColumnCode column is left empty.
    ''' </summary>
    Public Sub Col_NameDetail(ByVal TmpFid As String, ByVal TmpFName As String, ByVal TmpFCode As String, ByVal S1 As String, ByVal S2 As String, ByVal S3 As String, ByVal S4 As String, ByVal TOrd As Integer)
        Dim dtCol As New DataTable
        Dim Tr As DataRow = ds_.Tables("Tcol").NewRow
        Tr("P_ID") = TmpFid
        Tr("ColumnName") = TmpFName
        ds_.Tables("Tcol").Rows.Add(Tr)
        S_W(TOrd, 0) = S1
        S_W(TOrd, 1) = S2
        S_W(TOrd, 2) = S3
        S_W(TOrd, 3) = S4
        S_W(TOrd, 4) = TmpFCode

    End Sub


    ''' <summary>
    ''' Creates Tcol and registers the twelve fields with order numbers 1–12; that is why S_W has
    ''' upper bound 12. Fields 2–7 take their captions from LabelT(0..5).
    ''' </summary>
    Public Sub col_Name()
        Dim dtCol As New DataTable
        dtCol.TableName = "Tcol"
        dtCol.Columns.Add(New DataColumn("P_ID", GetType(Long)))

        dtCol.Columns.Add(New DataColumn("ColumnCode", GetType(String)))
        dtCol.Columns.Add(New DataColumn("ColumnName", GetType(String)))
        ds_.Tables.Add(dtCol)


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


        ' Binds drop-down 0, the field chooser, only after every Tcol row exists.
        Me.gexLoanDetail.DropDowns(0).SetDataBinding(ds_, "Tcol")
    End Sub
    ''' <summary>
    ''' Because P_ID auto-increments from 1, the first criteria row the user adds gets P_ID 1, which
    ''' _Wh uses to start the expression. Adding a second table with the same name to ds_ throws, so
    ''' this runs once per form instance.
    ''' </summary>
    Public Sub NewTable()
        Dim dtCol As New DataTable

        dtCol.TableName = "TmpSelect"
        dtCol.Columns.Add(New DataColumn("P_ID", GetType(Long)))
        dtCol.Columns(0).AutoIncrement = True
        dtCol.Columns(0).AutoIncrementStep = 1
        dtCol.Columns(0).AutoIncrementSeed = 1
        dtCol.Columns.Add(New DataColumn("Col", GetType(Long)))

        dtCol.Columns.Add(New DataColumn("Select1", GetType(String)))
        dtCol.Columns.Add(New DataColumn("Select2", GetType(String)))
        dtCol.Columns.Add(New DataColumn("Begin", GetType(String)))
        dtCol.Columns.Add(New DataColumn("End", GetType(String)))
        ds_.Tables.Add(dtCol)

        Me.gexLoanDetail.SetDataBinding(ds_, "TmpSelect")
        col_Name()
    End Sub

    Private Sub gexLoanDetail_DropDown(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gexLoanDetail.DropDown
        ' When the current row has no field chosen yet, no lookup is possible.
        If Trim(gexLoanDetail.GetValue(0) & "") = "" Then Exit Sub
        Select Case e.Column.Index
            ' Only the cells at column index 2 and 3 load the value list for the field in the
            ' row's first column.
            Case 2, 3
                get_Col(gexLoanDetail.GetValue(0))
        End Select
    End Sub

    ''' <summary>
    ''' Loads the distinct code/name pairs for field i from the joined person and pay tables,
    ''' limited by WhereUser and the current CompanyID. It binds them to both value drop-downs (1
    ''' and 2). ck(i) makes each field query the database only once per form.
    ''' </summary>
    Public Sub get_Col(ByVal i As Integer)

        Dim From As String = "      PNT_Person INNER JOIN" & _
                                " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN " & _
                                " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                                " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                                " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                                " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " & _
                                " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                                " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                                " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                                " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                                " PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                                " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "

        ' WhereUser is inserted as raw SQL text, so it must be a complete condition; an empty
        ' value would leave "Where and".
        Dim Where As String = " Where  " + WhereUser + " and  pnt_person.CompanyID = " & CompanyID & " "


        If ck(i) = False Then

            ' Selects the code column (S_W(i,4)) as TCode and the name column (S_W(i,0)) as Tname,
            ' ordered by code, into table "DataLoad" & i.
            sqlStr = "SELECT Distinct " + S_W(i, 4) + "  as TCode ,  " + S_W(i, 0) + " as Tname FROM  " + From + " " + Where + "   order by  " + S_W(i, 4)
            da_Table.GetDataset(ds_Table, sqlStr, "DataLoad" & i)

            ' Clearing before rebinding keeps each drop-down attached only to the table for the
            ' field now chosen.
            Me.gexLoanDetail.DropDowns(1).DataBindings.Clear()
            Me.gexLoanDetail.DropDowns(1).SetDataBinding(ds_Table, "DataLoad" & i)


            Me.gexLoanDetail.DropDowns(2).DataBindings.Clear()
            Me.gexLoanDetail.DropDowns(2).SetDataBinding(ds_Table, "DataLoad" & i)

            ck(i) = True

        Else


            Me.gexLoanDetail.DropDowns(1).DataBindings.Clear()
            Me.gexLoanDetail.DropDowns(1).SetDataBinding(ds_Table, "DataLoad" & i)

            Me.gexLoanDetail.DropDowns(2).DataBindings.Clear()
            Me.gexLoanDetail.DropDowns(2).SetDataBinding(ds_Table, "DataLoad" & i)

        End If


    End Sub
    ''' <summary>
    ''' Joins all criteria rows into one condition. A row with P_ID 1, or the first row while the
    ''' text is still empty, starts it. Later rows are joined with "and" when Select1 is blank, and
    ''' with Select1's own text otherwise. For example, two rows on field 1, "A001" and "A005" with
    ''' Select1 "or", give " and (  PNT_Person.PersonCode  = 'A001' or  PNT_Person.PersonCode  =
    ''' 'A005' )". With no rows the result is "".
    ''' </summary>
    Public Function _Wh() As String

        Dim ff As String = ""
        Dim row11 As String = ""
        For Each dr As DataRow In ds_.Tables("TmpSelect").Rows
            ' A row whose P_ID is 1 replaces whatever has been built so far, wherever it appears
            ' in the table.
            If dr("P_ID") = 1 Then
                row11 = S_W(dr("col"), 4) + Ckcol(dr)
            Else
                If row11 = "" Then
                    row11 = S_W(dr("col"), 4) + Ckcol(dr)
                ElseIf dr("Select1") & "" = "" Then
                    row11 = row11 & "  and  " + S_W(dr("col"), 4) & Ckcol(dr)
                Else
                    row11 = row11 + " " & dr("Select1") & " " & S_W(dr("col"), 4) & Ckcol(dr)
                End If
            End If

        Next
        If row11 <> "" Then
            ff = " and ( " & row11 & " )"
        End If

        Return ff

    End Function
    ''' <summary>
    ''' Builds the comparison for one row, wrapping values in the field's quote character S_W(col,2)
    ''' and doubling any embedded single quotes. When both Begin and End are set it gives a Between
    ''' range, such as " Between 'A001' And  'A010'". Otherwise it uses whichever of the two is
    ''' filled, with "=" when Select2 is blank and with Select2's text as the operator when it is
    ''' not.
    ''' </summary>
    Public Function Ckcol(ByVal dr As DataRow) As String
        Dim ck As String
        If ((dr("Begin") & "") <> "" And (dr("End") & "") <> "") Then
            ck = " Between " & S_W(dr("col"), 2) & (dr("Begin") & "").Replace("'", "''") & S_W(dr("col"), 2) & " And  " & S_W(dr("col"), 2) & (dr("End") & "").Replace("'", "''") & S_W(dr("col"), 2)
        Else
            Dim v As String = dr("Begin") & ""
            ' Begin takes precedence; End is used only when Begin is empty, and if both are empty
            ' the comparison is against an empty quoted value.
            If v = "" Then v = dr("End") & ""
            If (dr("Select2") & "") = "" Then
                ck = " = " + S_W(dr("col"), 2) & v.Replace("'", "''") & S_W(dr("col"), 2)
                CkGroup = v
            Else
                ck = dr("Select2") & " " & S_W(dr("col"), 2) & v.Replace("'", "''") & S_W(dr("col"), 2)
                CkGroup = v
            End If
        End If
        Return ck
    End Function
   
#End Region

#Region " Loadper Report"
    ''' <summary>
    ''' Loads the report groups and selects the first one. The empty Catch covers an empty
    ''' PRM_GroupReport table, which leaves the combo with no value.
    ''' </summary>
    Public Sub Load_DataSelect()

        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
        Me.mcc_GroupReport.SetDataBinding(ds_Table, "PRM_GroupReport")

        Try
            Me.mcc_GroupReport.Value = ds_Table.Tables("PRM_GroupReport").Rows(0)("ID_GroupReport")
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Inserts every period from the "Period" table at the same index in both period combos, so
    ''' their item order matches the row order.
    ''' </summary>
    Private Sub Period()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1

            Me.ccmPeriod.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
            Me.cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
        Next
        ' For this ChkCust value only, the periods are loaded again into dsPP and shown in
        ' GridEX3.
        If ChkCust = "welvelia" Then
            ComboPayroll.GetPeriod(dsPP, daPP)
            GridEX3.DataSource = dsPP.Tables("Period")
        End If
    End Sub

    ''' <summary>
    ''' NewTable must come before anything that reads ds_, and the year and pay-date pickers start
    ''' at the current date.
    ''' </summary>
    Private Sub FrmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ccmYear.Value = Now
        ccmYear2.Value = Now
        calenPayDate.Value = Now
        NewTable() ' สร้าง table  รายงาน
        Load_DataSelect()
        Period()
        GetInout()
        Me.Text = rpt_Name
        ' Lang is saved before the month table loads and written back afterwards, so it keeps the
        ' value it had when the form opened.
        Dim NewLang As String = Lang

        LoadTableMaster.PRM_Month(ds_Table)
        mccMonth.SetDataBinding(ds_Table, "PRM_Month")
        mccMonth1.SetDataBinding(ds_Table, "PRM_Month")
        Me.MccMonth2.SetDataBinding(ds_Table, "PRM_Month")

        Lang = NewLang
    End Sub
    ''' <summary>
    ''' Loads the income and deduction setup rows whose incometype is A, E or Z for the current
    ''' company into table "C" of ds, ordered by type and then incomeAuto.
    ''' </summary>
    Public Sub GetInout()

        sqlStr = "  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  "
        sqlStr = sqlStr & " where incometype in('A','E','Z')  and Id_company = " & CompanyID & " "
        sqlStr = sqlStr & " order by incomeType , incomeAuto"
        ' Emptying "C" first keeps a repeat call from adding the same rows again. On the first
        ' call the table does not exist yet, and the empty Catch absorbs that.
        Try
            ds.Tables("C").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "C")
        Me.MultiColumnCombo2.SetDataBinding(ds, "C")

        AddConditionalFormatting()
    End Sub
    ''' <summary>
    ''' Colors the income drop-down rows by the value of their fourth drop-down column: "A" is
    ''' AliceBlue, "E" is LightGoldenrodYellow and "Z" is DarkSeaGreen. These are the same three
    ''' letters GetInout filters incometype on.
    ''' </summary>
    Private Sub AddConditionalFormatting()

        Dim fcAritmetic As New GridEXFormatCondition(MultiColumnCombo2.DropDownList.Columns(3), Janus.Windows.GridEX.ConditionOperator.Equal, "A")
        fcAritmetic.FormatStyle.BackColor = System.Drawing.Color.AliceBlue
        MultiColumnCombo2.DropDownList.FormatConditions.Add(fcAritmetic)
        fcAritmetic = New GridEXFormatCondition(MultiColumnCombo2.DropDownList.Columns(3), Janus.Windows.GridEX.ConditionOperator.Equal, "E")
        fcAritmetic.FormatStyle.BackColor = System.Drawing.Color.LightGoldenrodYellow
        MultiColumnCombo2.DropDownList.FormatConditions.Add(fcAritmetic)

        fcAritmetic = New GridEXFormatCondition(MultiColumnCombo2.DropDownList.Columns(3), Janus.Windows.GridEX.ConditionOperator.Equal, "Z")
        fcAritmetic.FormatStyle.BackColor = System.Drawing.Color.DarkSeaGreen
        MultiColumnCombo2.DropDownList.FormatConditions.Add(fcAritmetic)

    End Sub
#End Region
    ''' <summary>
    ''' Places GroupBox4 at 240,168 and resets the selection to month 1 of the current year.
    ''' </summary>
    Public Sub GroupYearPeriod()
        GroupBox4.Left = 240
        GroupBox4.Top = 168
        ccmYear.Value = Now
        mccMonth.Value = 1
    End Sub

    ''' <summary>
    ''' Resets the second year/month/period set to the current year, month 1 and period 1, and shows
    ''' those controls with their labels.
    ''' </summary>
    Public Sub GroupYearPeriod2()
        ccmYear1.Value = Now
        mccMonth1.Value = 1
        ccmPeriod1.Text = 1
        ccmYear1.Visible = True
        mccMonth1.Visible = True
        ccmPeriod1.Visible = True

        Label8.Visible = True

        Label5.Visible = True
        Label4.Visible = True
    End Sub

    ''' <summary>
    ''' Places GroupBox2 at 240,168 and sets a date range from today to today.
    ''' </summary>
    Public Sub GroupDay()

        GroupBox2.Left = 240
        GroupBox2.Top = 168
        ccb1.Value = Now
        ccb2.Value = Now

    End Sub
    ''' <summary>
    ''' Same as GroupDay, but hides the end date so only one date is picked.
    ''' </summary>
    Public Sub GroupDay1ccb()
        GroupBox2.Left = 240
        GroupBox2.Top = 168
        ccb1.Value = Now
        ccb2.Value = Now
        ccb2.Visible = False

    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub


    Public Function GetQuery(ByVal TmpRptName As String, ByVal TmpWh As String) As String
    End Function
    

End Class
