' Collects criteria for a payroll report. A grid of filter rows lets the user pick one of eleven
' employee columns, an operator and values, and these become a SQL condition; date, month and year
' controls hold the period. Loading the form builds the column list through NewTable then
' col_Name, fills the report-group and month combos, and sets up the controls for the report named
' in rpt_Name. Opening a value dropdown in the grid queries the distinct values of that row's
' column once and caches them in ds_Table. _Wh and Ckcol later read the filter rows and S_W to
' produce an " and ( ... )" fragment.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Janus.Windows.GridEX.EditControls
Imports System.Data.SqlClient
Imports ClosedXML.Excel
Partial Public Class cFrmReportPayroll
    Inherits System.Windows.Forms.Form

    Dim LoadTableMaster As ConnLoadTableMaster
    Dim ds_Table As New DataSet
    Dim da_Table As New Mydata(adoConn)
    Dim dr As DataRow
    Public rpt_Name As String
    Public ds_ As New DataSet
    ''' <summary>
    ''' ck(i) becomes True once table DataLoad i is filled, so get_Col rebinds without querying
    ''' again; it has to be sized to cover ids up to 11 before get_Col runs.
    ''' </summary>
    Public ck() As Boolean
    ''' <summary>
    ''' S_W holds SQL pieces per column id. Slot 0 is the column expression, slot 1 a table name
    ''' (set only for id 1), slot 2 the quote put around values and slot 3 is empty. Row 0 is never
    ''' filled.
    ''' </summary>
    Dim S_W(11, 4) As String

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents mccMonth As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents mcc_GroupReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mccMonth1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ccmPeriod1 As System.Windows.Forms.ComboBox
    Friend WithEvents gexLoanDetail As Janus.Windows.GridEX.GridEX
    Friend WithEvents rdbTaxA As System.Windows.Forms.RadioButton
    Friend WithEvents rdbTaxX As System.Windows.Forms.RadioButton
    Friend WithEvents gbCaltax As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Adds one choice to Tcol and stores its SQL pieces in S_W row TOrd. Callers pass the same
    ''' number as id and TOrd, so the id picked in the grid indexes S_W directly.
    ''' </summary>
    Sub Col_NameDetail(ByVal TmpFid As String, ByVal TmpFName As String, ByVal S1 As String, ByVal S2 As String, ByVal S3 As String, ByVal S4 As String, ByVal TOrd As Integer)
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
    End Sub
    Sub col_Name()
        Dim dr As DataRow
        Dim dt As New DataTable
        dt.TableName = "Tcol"
        Dim DC As DataColumn = New DataColumn("P_ID", GetType(System.Int64))
        dt.Columns.Add(DC)
        DC = New DataColumn("ColumnName", GetType(System.String))
        dt.Columns.Add(DC)
        ds_.Tables.Add(dt)
        ' Ids 2 to 7 take their captions from LabelT entries 0 to 5.
        Col_NameDetail(1, "รหัสพนักงาน", " PNT_Person.PersonCode ", " PNT_Person ", "'", "", 1)
        Col_NameDetail(2, LabelT(0), " PNM_Cmb1.Cmb1NameT ", "", "'", "", 2)
        Col_NameDetail(3, LabelT(1), " PNM_Cmb2.Cmb2NameT ", "", "'", "", 3)
        Col_NameDetail(4, LabelT(2), " PNM_Cmb3.Cmb3NameT ", "", "'", "", 4)
        Col_NameDetail(5, LabelT(3), " PNM_Cmb4.Cmb4NameT ", "", "'", "", 5)
        Col_NameDetail(6, LabelT(4), " PNM_Cmb5.Cmb5NameT ", "", "'", "", 6)
        Col_NameDetail(7, LabelT(5), " PNM_Cmb6.Cmb6NameT ", "", "'", "", 7)
        Col_NameDetail(8, "ตำแหน่ง", " PNM_Position.PositionNameT ", "", "'", "", 8)
        Col_NameDetail(9, "ชื่อธนาคาร", " PRM_BankName.BankNameT ", "", "'", "", 9)
        Col_NameDetail(10, "ประเภทพนักงาน", " PNM_EmpType.EmpTypeNameT ", "", "'", "", 10)
        Col_NameDetail(11, "ประเภทการจ่ายเงิน", " PRM_PayType.PayTypeNameT ", "", "'", "", 11)

        ' Dropdown 0 offers these eleven choices for picking a filter row's column.
        gexLoanDetail.DropDowns(0).SetDataBinding(ds_, "Tcol")
    End Sub
    Sub NewTable()
        Dim dt As New DataTable
        dt.TableName = "TmpSelect"
        dt.Columns.Add(New DataColumn("P_ID", GetType(System.Int64)))
        ' Numbering from 1 lets _Wh recognise the first filter row by P_ID = 1.
        dt.Columns(0).AutoIncrement = True
        dt.Columns(0).AutoIncrementStep = 1
        dt.Columns(0).AutoIncrementSeed = 1
        dt.Columns.Add(New DataColumn("Col", GetType(System.Int64)))
        dt.Columns.Add(New DataColumn("Select1", GetType(System.String)))
        dt.Columns.Add(New DataColumn("Select2", GetType(System.String)))
        dt.Columns.Add(New DataColumn("Begin", GetType(System.String)))
        dt.Columns.Add(New DataColumn("End", GetType(System.String)))
        ds_.Tables.Add(dt)
        ' The grid is bound before col_Name runs, because col_Name binds dropdown 0 of this same
        ' grid.
        gexLoanDetail.SetDataBinding(ds_, "TmpSelect")
        col_Name()
    End Sub
    Private Sub gexLoanDetail_DropDown(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gexLoanDetail.DropDown
        Dim S, Sq As String
        Dim Dt As DataTable
        ' Values can't be loaded until the row has a column chosen.
        If Trim(gexLoanDetail.GetValue(0) & "") = "" Then Exit Sub
        ' Only the grid columns at index 2 and 3 load values, and both share one list built for
        ' the chosen id.
        Select Case e.Column.Index - 2
            Case 0, 1
                get_Col(gexLoanDetail.GetValue(0))
        End Select

    End Sub
    Sub get_Col(ByVal i As Integer)
        Dim TableFrom As String = " PNT_Person,PRT_DataPay , PNM_Cmb1,PNM_Cmb2,PNM_Cmb3,PNM_Cmb4,PNM_Cmb5,PNM_Cmb6,PNM_Position  " & _
        " , PRM_BankName ,PNM_EmpType , PRM_PayType "


        ' Joins each person to pay data and to every lookup table, so only people with matching
        ' rows in all of them give values.
        Dim SqlWhere As String = _
        " where PNT_Person.PersonID = PRT_DataPay.PersonID  and  PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
        "and PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
        " and  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID" & _
        " and PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  " & _
        "and PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
        "and  PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID  " & _
        "and PNT_Person.PositionID = PNM_Position.PositionID" & _
        " and PRT_DataPay.BankNameID = PRM_BankName.BankNameID " & _
        " and PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID" & _
        " and PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "


        If ck(i) Then
            ' Dropdowns 1 and 2 are cleared and rebound each time, because different rows can
            ' choose different columns.
            Me.gexLoanDetail.DropDowns(1).DataBindings.Clear()
            Me.gexLoanDetail.DropDowns(1).SetDataBinding(ds_Table, "DataLoad" & i)
            Me.gexLoanDetail.DropDowns(2).DataBindings.Clear()
            Me.gexLoanDetail.DropDowns(2).SetDataBinding(ds_Table, "DataLoad" & i)
        Else
            ' For example, with i = 8 this selects the distinct PNM_Position.PositionNameT values
            ' as Tname, sorted, into table DataLoad8.
            sqlStr = "SELECT Distinct " & S_W(i, 0) & " as Tname" & _
           " FROM  " & TableFrom & " " & SqlWhere & _
           "   order by  " & S_W(i, 0)
            da_Table.GetDataset(ds_Table, sqlStr, "DataLoad" & i)

            Me.gexLoanDetail.DropDowns(1).DataBindings.Clear()
            Me.gexLoanDetail.DropDowns(1).SetDataBinding(ds_Table, "DataLoad" & i)

            Me.gexLoanDetail.DropDowns(2).DataBindings.Clear()
            Me.gexLoanDetail.DropDowns(2).SetDataBinding(ds_Table, "DataLoad" & i)
            ck(i) = True
        End If

    End Sub
    ''' <summary>
    ''' Returns "" when there are no filter rows; otherwise it returns the rows joined in order and
    ''' wrapped for appending to an existing WHERE clause.
    ''' </summary>
    Function _Wh() As String
        Dim PolicyList As String
        _Wh = ""
        For Each drx As DataRow In ds_.Tables("TmpSelect").Rows
            ' The row with P_ID 1 restarts the list, dropping anything built before it.
            If drx("P_ID") = 1 Then
                PolicyList = S_W(drx("col"), 0) & Ckcol(drx)
            ElseIf PolicyList = "" Then
                PolicyList = S_W(drx("col"), 0) & Ckcol(drx)
            ElseIf drx("Select1") & "" = "" Then
                PolicyList = PolicyList & "  and  " & S_W(drx("col"), 0) & Ckcol(drx)
            Else
                ' Select1 supplies the joining word, for example "or", in place of the default
                ' "and".
                PolicyList = PolicyList & " " & drx("Select1") & " " & S_W(drx("col"), 0) & Ckcol(drx)
            End If
        Next
        ' For example, one row with col 8 and Begin "Manager" gives " and (
        ' PNM_Position.PositionNameT  = 'Manager' )".
        If PolicyList <> "" Then _Wh = " and ( " & PolicyList & " )"

    End Function

    ''' <summary>
    ''' Builds only the comparison part; _Wh puts the column expression in front of it.
    ''' </summary>
    Function Ckcol(ByVal dr As DataRow) As String
        ' Doubling single quotes keeps a value such as O'Neil inside its SQL literal.
        Dim BeginValue As String = Replace(dr("Begin") & "", "'", "''")
        Dim EndValue As String = Replace(dr("End") & "", "'", "''")

        ' A range wins whenever both Begin and End are filled, and Select2 is then ignored.
        If dr("Begin") & "" <> "" And dr("End") & "" <> "" Then
            Ckcol = " Between " & S_W(dr("col"), 2) & BeginValue & S_W(dr("col"), 2) & " And  " & S_W(dr("col"), 2) & EndValue & S_W(dr("col"), 2)
        ElseIf dr("Select2") & "" = "" Then
            Ckcol = " = " & S_W(dr("col"), 2) & BeginValue & S_W(dr("col"), 2)
        Else
            ' Select2 is used as the operator, so "<>" with Begin "A" gives "<> 'A'".
            Ckcol = dr("Select2") & " " & S_W(dr("col"), 2) & BeginValue & S_W(dr("col"), 2)
        End If
    End Function
    Sub Load_DataSelect()
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
        Me.mcc_GroupReport.SetDataBinding(ds_Table, "PRM_GroupReport")
    End Sub
    Private Sub cFrmReportPayroll_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Positions the form from half of FMain's height and width, minus half of its own size.
        Top = FMain.Height / 2 - Me.Height / 2
        Left = FMain.Width / 2 - Me.Width / 2
        Me.ccmYear.Value = Now
        NewTable()
        Load_DataSelect()
        Me.Text = rpt_Name
        ' rpt_Name must be set before the form loads; any other name leaves every group box in its
        ' designer state.
        Select Case rpt_Name
            Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง
                GetComboReport()
                Me.gbCaltax.Enabled = True
                Me.rdbTaxX.Text = "ใบสรุป"
                Me.rdbTaxA.Text = "รายละเอียด"
            Case Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง
                GetComboReport()
                Me.gbCaltax.Enabled = False
            Case Report_Name.รายงานใบแสดงวิธีคำนวณภาษี
                Me.gbCaltax.Enabled = True
                Me.GroupBox1.Enabled = False
        End Select
        ' Both month combos bind to the same PRM_Month table.
        LoadTableMaster.PRM_Month(ds_Table)
        Me.mccMonth.SetDataBinding(ds_Table, "PRM_Month")
        Me.mccMonth1.SetDataBinding(ds_Table, "PRM_Month")

    End Sub

    Sub GroupYearPeriod()
        ' Moves the month/year group to a fixed spot and resets it to January of the current year.
        Me.GroupBox4.Left = 240
        Me.GroupBox4.Top = 168
        Me.ccmYear.Value = Now
        Me.mccMonth.Value = 1
    End Sub

    Sub GroupYearPeriod2()
        Me.ccmYear1.Value = Now
        Me.mccMonth1.Value = 1
        ' The period is set through Text, so the combo shows "1" even when that value is not among
        ' its items.
        Me.ccmPeriod1.Text = 1
        Me.ccmYear1.Visible = True : Me.mccMonth1.Visible = True
        Me.ccmPeriod1.Visible = True
        Me.Label8.Visible = True
        Me.Label5.Visible = True
        Me.Label4.Visible = True

    End Sub
    Sub GroupDay()
        Me.GroupBox2.Left = 240
        Me.GroupBox2.Top = 168
        Me.ccb1.Value = Now
        Me.ccb2.Value = Now
    End Sub

    Sub GroupDay1ccb()
        Me.GroupBox2.Left = 240
        Me.GroupBox2.Top = 168
        Me.ccb1.Value = Now
        Me.ccb2.Value = Now
        ' A single-date variant: it shows the same group as GroupDay but hides the end date.
        ccb2.Visible = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
