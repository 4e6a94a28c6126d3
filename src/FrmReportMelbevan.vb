' Parameter form for a family of payroll reports. On load it builds in-memory selection tables and
' fills combos with periods, months, bank names, shops and report groups. It then shows, hides or
' moves filter groups according to the report named in rpt_Name. The user builds filter rows in
' gexLoanDetail, each naming one of twelve person or pay fields; get_Col loads the distinct values
' of that field into the row's drop-downs, and _Wh with Ckcol turns the rows into an SQL condition
' from the fragments kept in S_W. Under Option Compare Text, string comparisons here, including
' the Select Case on rpt_Name and ChkCust, ignore case.
Option Compare Text

Partial Public Class FrmReportMelbevan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Second adapter and dataset pair, used only by Period for the GridEX3 period list, so that
    ''' grid gets its own Period table instead of the one feeding the period combos.
    ''' </summary>
    Private daPP As New Mydata(adoConn)
    Private dsPP As New DataSet

    ''' <summary>
    ''' Shared by Period, LoadLoanType, GetComboShop and the load handler, which keep the tables
    ''' Period, LoanType, Shop and BankN in ds.
    ''' </summary>
    Private da As New Mydata(adoConn)
    Private ds As New DataSet
    Private LoadTableMaster As ConnLoadTableMaster
    ''' <summary>
    ''' Holds PRM_GroupReport, PRM_Month and one DataLoadN table per field number that get_Col has
    ''' queried.
    ''' </summary>
    Private ds_Table As New DataSet
    Private da_Table As New Mydata(adoConn)
    Private dr As DataRow
    ''' <summary>
    ''' Set by the caller before the form loads; it becomes the window title and picks which filter
    ''' groups the load handler shows.
    ''' </summary>
    Public rpt_Name As String
    ''' <summary>
    ''' Holds the two in-memory tables TmpSelect (the user's filter rows) and Tcol (the list of
    ''' selectable fields).
    ''' </summary>
    Public ds_ As New DataSet


    ''' <summary>
    ''' Per field number, True once get_Col has queried that field's values, so later drop-downs
    ''' rebind the cached DataLoadN table instead of querying again.
    ''' </summary>
    Public ck() As Boolean
    ''' <summary>
    ''' One row per field number 1 to 12. Column 0 holds the name column shown in drop-downs and
    ''' column 4 the code column used in WHERE and ORDER BY. Column 2 holds the quote put around
    ''' typed values, which is a single quote for all twelve fields.
    ''' </summary>
    Dim S_W(12, 4) As Global.System.String
    ''' <summary>
    ''' Receives the Begin value of the last non-range condition built by Ckcol.
    ''' </summary>
    Dim CkGroup As String

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents mccMonth As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents mcc_GroupReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mccMonth1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ccmPeriod1 As System.Windows.Forms.ComboBox
    Friend WithEvents gexLoanDetail As Janus.Windows.GridEX.GridEX
    Friend WithEvents calenPayDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents gbSSFYear As System.Windows.Forms.GroupBox
    Friend WithEvents MccMonth2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents chkNoZero As System.Windows.Forms.CheckBox
    Friend WithEvents gbBank As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPeriod2 As System.Windows.Forms.ComboBox
    Friend WithEvents ccmYear2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents clcEDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents clcSDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents chkPersonOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkSection As System.Windows.Forms.CheckBox
    Friend WithEvents GridEX3 As Janus.Windows.GridEX.GridEX
    Friend WithEvents gbOT As System.Windows.Forms.GroupBox
    Friend WithEvents chkMoney As System.Windows.Forms.CheckBox
    Friend WithEvents clcEnd As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents clcStart As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents gbLoanDate As System.Windows.Forms.GroupBox
    Friend WithEvents clcELDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents clcSLDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ChkModify As System.Windows.Forms.CheckBox
    Friend WithEvents gbShop As System.Windows.Forms.GroupBox
    Friend WithEvents mccShop As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents rbInv As System.Windows.Forms.RadioButton
    Friend WithEvents rbShop As System.Windows.Forms.RadioButton
    Friend WithEvents rbPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rbNoAcc As System.Windows.Forms.RadioButton
    Friend WithEvents rbAcc As System.Windows.Forms.RadioButton
    Friend WithEvents mccBankBame As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Blanks the Crystal formula slots 22 through 191 of cry1 (170 entries) and leaves slots 0 to
    ''' 21 as they are.
    ''' </summary>
    Private Sub ClearFormula()
        Dim i As Integer
        For i = 22 To 191
            cry1.Formulas(i) = ""
        Next
    End Sub

    ''' <summary>
    ''' Registers one selectable field: it adds a Tcol row (P_ID and caption only, ColumnCode stays
    ''' empty) and stores the SQL fragments in S_W row TOrd. For example, the call for field 2 gives
    ''' S_W(2,4) = " PNM_Cmb1.Cmb1Code ", S_W(2,0) = " PNM_Cmb1.Cmb1NameT " and S_W(2,2) = "'".
    ''' </summary>
    Sub Col_NameDetail(ByVal TmpFid As String, ByVal TmpFName As String, _
                           ByVal TmpFCode As String, ByVal S1 As String, ByVal S2 As String, ByVal S3 As String, ByVal S4 As String, ByVal TOrd As Integer)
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

    ''' <summary>
    ''' Builds Tcol and the twelve field definitions, then binds Tcol to drop-down 0 so a filter row
    ''' can pick a field by number. It must run once per form, because DataSet refuses a second
    ''' table named Tcol.
    ''' </summary>
    Sub col_Name()
        Dim dr As DataRow
        Dim dt As New DataTable
        dt.TableName = "Tcol"
        dt.Columns.Add(New DataColumn("P_ID", GetType(Long)))
        dt.Columns.Add(New DataColumn("ColumnCode", GetType(String)))
        dt.Columns.Add(New DataColumn("ColumnName", GetType(String)))
        ds_.Tables.Add(dt)
        ' Field 1 uses PersonCode as both its code and name column, so its drop-down shows the
        ' code twice.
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
    ''' <summary>
    ''' Creates the TmpSelect table behind gexLoanDetail and then the field list. P_ID numbers rows
    ''' 1, 2, 3… in insertion order, which _Wh relies on to find the first row.
    ''' </summary>
    Public Sub NewTable()
        Dim dt As New DataTable
        dt.TableName = "TmpSelect"
        dt.Columns.Add(New DataColumn("P_ID", GetType(Long)))
        dt.Columns(0).AutoIncrement = True
        dt.Columns(0).AutoIncrementStep = 1
        dt.Columns(0).AutoIncrementSeed = 1
        dt.Columns.Add(New DataColumn("Col", GetType(Long)))
        dt.Columns.Add(New DataColumn("Select1", GetType(String)))
        dt.Columns.Add(New DataColumn("Select2", GetType(String)))
        dt.Columns.Add(New DataColumn("Begin", GetType(String)))
        dt.Columns.Add(New DataColumn("End", GetType(String)))
        ds_.Tables.Add(dt)
        gexLoanDetail.SetDataBinding(ds_, "TmpSelect")
        col_Name()


    End Sub

    ''' <summary>
    ''' Fills the value drop-downs only for the grid columns at index 2 and 3. The field number is
    ''' read from the row's first column, and a row with no field chosen gets no lookup.
    ''' </summary>
    Private Sub gexLoanDetail_DropDown(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gexLoanDetail.DropDown
        If Trim(gexLoanDetail.GetValue(0) & "") = "" Then
            Exit Sub
        End If

        Select Case e.Column.Index - 2
            Case 0, 1
                get_Col(gexLoanDetail.GetValue(0))

        End Select
    End Sub
    ''' <summary>
    ''' Loads the distinct code/name pairs of field i for the current company and user scope, and
    ''' binds them to drop-downs 1 and 2. The INNER JOIN to PRT_DataPay keeps only persons with pay
    ''' data, while the LEFT joins keep persons lacking a lookup row.
    ''' </summary>
    Sub get_Col(ByVal i As Integer)
        Dim sqlFrom As String = "      PNT_Person INNER JOIN " _
                               & "                             PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN " _
                               & "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                               & "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
                               & "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " _
                               & "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                               & "                     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN " _
                               & "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                               & "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                               & "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                               & "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                               & "                     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " _
                               & "                     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "

        Dim Cond As String = " Where  " & WhereUser & " and  pnt_person.CompanyID = " & CompanyID & " "
        If Not ck(i) Then
            ' For i = 2 this reads "SELECT Distinct PNM_Cmb1.Cmb1Code as TCode, PNM_Cmb1.Cmb1NameT
            ' as Tname … order by PNM_Cmb1.Cmb1Code" into table DataLoad2.
            sqlStr = "SELECT Distinct " & S_W(i, 4) & "  as TCode ,  " + S_W(i, 0) + " as Tname FROM  " + sqlFrom + " " + Cond + "   order by  " + S_W(i, 4)
            da_Table.GetDataset(ds_Table, sqlStr, "DataLoad" & i)
            ' Clearing the old bindings first lets the same drop-downs switch between fields as
            ' the user moves between rows.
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
    ''' Joins all filter rows into one clause " and ( … )", or returns "" when there are none. Rows
    ''' are linked by their Select1 text, or by "and" when Select1 is blank. Example: row 1 (field
    ''' 2, Begin A, End C) and row 2 (field 8, Select1 "or", Begin P01) give " and (
    ''' PNM_Cmb1.Cmb1Code Between 'A' And 'C' or PNM_Position.PositionCode = 'P01' )".
    ''' </summary>
    Function _Wh() As String
        Dim _WhAll As String = ""
        Dim _WhDT As String
        Dim _R As DataRow
        For Each _R In ds_.Tables("TmpSelect").Rows
            ' The row with P_ID 1 always starts the clause afresh. If that row was deleted, the
            ' empty check below lets whichever row comes first start it.
            If _R("P_ID") = 1 Then
                _WhDT = S_W(_R("col"), 4) + Ckcol(_R)
            Else
                ' _WhDT starts as Nothing, which VB treats as equal to "" here and in the final
                ' check, so an empty table yields "".
                If _WhDT = "" Then
                    _WhDT = S_W(_R("col"), 4) + Ckcol(_R)
                Else
                    If _R("Select1") & "" = "" Then
                        _WhDT = _WhDT + "  and  " + S_W(_R("col"), 4) + Ckcol(_R)
                    Else
                        _WhDT = _WhDT + " " & _R("Select1") & " " + S_W(_R("col"), 4) + Ckcol(_R)

                    End If
                End If
            End If
        Next

        If _WhDT <> "" Then
            _WhAll = " and ( " & _WhDT & " )"
        End If
        Return _WhAll

    End Function

    ''' <summary>
    ''' Builds the comparison that follows a field's code column, wrapping values in the field's
    ''' quote from S_W(col,2) and doubling any single quote inside them (O'Neil becomes 'O''Neil').
    ''' </summary>
    Function Ckcol(ByVal dr As DataRow) As String
        ' A range is used only when both Begin and End are filled; End alone is ignored and the
        ' test becomes an equality on an empty Begin.
        If dr("Begin") & "" <> "" And dr("End") & "" <> "" Then
            Ckcol = " Between " & S_W(dr("col"), 2) & Replace(dr("Begin") & "", "'", "''") & S_W(dr("col"), 2) & " And  " & S_W(dr("col"), 2) & Replace(dr("End") & "", "'", "''") & S_W(dr("col"), 2)
        Else

            ' Without a range, Select2 supplies the operator text placed before the quoted Begin
            ' value, defaulting to " = ".
            If dr("Select2") & "" = "" Then
                Ckcol = " = " & S_W(dr("col"), 2) & Replace(dr("Begin") & "", "'", "''") & S_W(dr("col"), 2)
                CkGroup = dr("Begin") & ""
            Else
                Ckcol = dr("Select2") & " " & S_W(dr("col"), 2) & Replace(dr("Begin") & "", "'", "''") & S_W(dr("col"), 2)
                CkGroup = dr("Begin") & ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Fills and binds the report-group list. It shares ds_Table with the month and field-value
    ''' tables.
    ''' </summary>
    Public Sub Load_DataSelect()
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
        mcc_GroupReport.SetDataBinding(ds_Table, "PRM_GroupReport")

    End Sub
    ''' <summary>
    ''' Adds each period to both period combos at the same index, so both list periods in the order
    ''' GetPeriod returns them.
    ''' </summary>
    Private Sub Period()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ccmPeriod.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
            cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
        Next
        ' Only for the "tyt" customer (any case) is a second copy of the periods loaded into
        ' GridEX3.
        If ChkCust = "tyt" Then
            ComboPayroll.GetPeriod(dsPP, daPP)
            GridEX3.DataSource = dsPP.Tables("Period")
        End If

    End Sub
    Private Sub LoadLoanType()

        sqlStr = "Select * from WFM_Loan Order by Loan_Code"
        ' On the first call the LoanType table does not exist yet; the empty Catch lets that case
        ' pass and the table is created by GetDataset below.
        Try
            ds.Tables("LoanType").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "LoanType")
        ' Binds mccShop, the same control GetComboShop binds, so whichever runs last decides what
        ' mccShop lists.
        mccShop.SetDataBinding(ds, "LoanType")

    End Sub

    Sub Evm_Year()

    End Sub

    Sub Evm_Month()

    End Sub

    Sub Evm_SetEvolution()

    End Sub

    Sub Getmev_no()

    End Sub

    ''' <summary>
    ''' Order matters: NewTable must build ds_'s tables before anything else uses the grid, and the
    ''' report-specific block runs after the default dates and lists are set so it can override
    ''' them.
    ''' </summary>
    Private Sub FrmReportMelbevan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ccmYear.Value = Now
        ccmYear2.Value = Now
        calenPayDate.Value = Now
        ' The two date pickers accept an empty date but start at today.
        clcSDate.IsNullDate = True
        clcEDate.IsNullDate = True
        clcSDate.Value = Now
        clcEDate.Value = Now
        NewTable()
        Load_DataSelect()

        Period()
        Dim MSG As String

        Select Case ChkCust
            Case "fj"
                Button6.Visible = True
                Button6.Enabled = True
            Case "zapper"
                chkSection.Visible = True
            Case "payrolltoyou"
                chkSection.Visible = True
            Case Else

        End Select

        Text = rpt_Name
        ' Bank names come from the guarantee table, one entry per distinct name.
        sqlStr = "select distinct BankName from WFP_GuaranteeEmp  Order by BankName "
        Try
            ds.Tables("BankN").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "BankN")
        mccBankBame.SetDataBinding(ds, "BankN")
        Select Case rpt_Name
            ' The four guarantee-money reports filter by a date range and bank account choice.
            ' Month/year, ordering options and the shop list are turned off for them.
            Case Report_Name.รายงานแสดงการหักเงินค้ำประกัน, Report_Name.รายงานแสดงรายละเอียดการหักเงินค้ำประกัน, Report_Name.รายงานคืนเงินค้ำประกัน, Report_Name.รายงานแสดงเงินค้ำประกันพนักงานลาออก
                If rpt_Name = Report_Name.รายงานแสดงเงินค้ำประกันพนักงานลาออก Then
                    gbLoanDate.Text = " วันที่ลาออก "
                End If
                rbAcc.Visible = True
                rbNoAcc.Visible = True
                clcSLDate.Value = Now
                clcELDate.Value = Now
                'Set Các điều kiện 
                gbSSFYear.Enabled = False
                gbLoanDate.Visible = True
                gbLoanDate.Enabled = True
                GroupBox4.Enabled = False
                rbPersonCode.Enabled = False
                rbShop.Enabled = False
                mccShop.Enabled = False
                ' Only the two deduction reports show the period box, moved to (10, 422) so it
                ' sits in view.
                If rpt_Name = Report_Name.รายงานแสดงการหักเงินค้ำประกัน Or rpt_Name = Report_Name.รายงานแสดงรายละเอียดการหักเงินค้ำประกัน Then
                    GroupBox5.Visible = True
                    GroupBox5.Location = New System.Drawing.Size(10, 422)
                End If
                If rpt_Name = Report_Name.รายงานแสดงรายละเอียดการหักเงินค้ำประกัน Then
                    ChkModify.Visible = True
                    ChkModify.Text = "แสดงรายละเอียด"
                Else
                    ChkModify.Visible = False
                End If
                If rpt_Name = Report_Name.รายงานแสดงการหักเงินค้ำประกัน Then
                    Button5.Enabled = True
                End If

            ' The lost-goods summary reports filter by shop and resignation date range. The
            ' person-code ordering is checked before the ordering buttons are hidden, so reports
            ' still order by person code.
            Case Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงานลาออก, Report_Name.รายงานสรุปยอดสินค้าสูญหายของพนักงาน, Report_Name.รายงานสรุปยอดสูญหายและรายได้ของพนักงานลาออก
                GetComboShop()
                gbShop.Enabled = True
                clcSLDate.Value = Now
                clcELDate.Value = Now
                'Set Các điều kiện 
                gbSSFYear.Enabled = False
                gbLoanDate.Visible = True
                gbLoanDate.Enabled = True
                gbLoanDate.Text = "ช่วงวันที่ลาออก"
                GroupBox4.Enabled = False
                rbPersonCode.Checked = True
                rbPersonCode.Visible = False
                rbInv.Visible = False
                rbShop.Visible = False

            Case Report_Name.รายงานสินค้าสูญหายในแต่ละเดือน, Report_Name.รายงานแสดงรายละเอียดสินค้าสูญหาย


                GetComboShop()
                gbShop.Enabled = True
                clcSLDate.Value = Now
                clcELDate.Value = Now
                'Set Các điều kiện 
                gbSSFYear.Enabled = False
                gbLoanDate.Visible = True
                gbLoanDate.Enabled = True
                gbLoanDate.Text = "วันที่"
                rbPersonCode.Visible = False
                rbShop.Visible = False
                rbInv.Visible = False
                ' For the lost-goods detail report the date range stays visible but cannot be
                ' edited.
                If rpt_Name = Report_Name.รายงานแสดงรายละเอียดสินค้าสูญหาย Then
                    gbLoanDate.Enabled = False
                End If
                GroupBox4.Enabled = False
                rbPersonCode.Checked = True


            ' The two OT reports switch to the gbOT date range. They differ only in whether
            ' chkMoney is shown: it is shown for the per-period report and hidden for the per-day
            ' one.
            Case Report_Name.รายงานบันทึกโอทีแต่ละงวด
                GroupBox4.Enabled = False
                gbLoanDate.Visible = False
                gbSSFYear.Enabled = False
                gbBank.Enabled = False
                chkPersonOut.Visible = False
                gbOT.Visible = True
                gbOT.Enabled = True
                chkNoZero.Visible = False
                clcStart.Value = Now
                clcEnd.Value = Now
                chkMoney.Visible = True
            Case Report_Name.รายงานบันทึกโอทีแต่ละวัน
                GroupBox4.Enabled = False
                gbLoanDate.Visible = False
                gbSSFYear.Enabled = False
                gbBank.Enabled = False
                chkPersonOut.Visible = False
                gbOT.Visible = True
                gbOT.Enabled = True
                chkNoZero.Visible = False
                clcStart.Value = Now
                clcEnd.Value = Now
                chkMoney.Visible = False

        End Select
        ' Lang is saved before PRM_Month and written back after it, so any change that call makes
        ' to Lang does not outlast it.
        MSG = Lang
        LoadTableMaster.PRM_Month(ds_Table)
        mccMonth.SetDataBinding(ds_Table, "PRM_Month")
        mccMonth1.SetDataBinding(ds_Table, "PRM_Month")
        MccMonth2.SetDataBinding(ds_Table, "PRM_Month")
        Lang = MSG

    End Sub

    ''' <summary>
    ''' Moves the month/year group to (240, 168) and resets it to the current year and month value
    ''' 1.
    ''' </summary>
    Sub GroupYearPeriod()

        GroupBox4.Left = 240
        GroupBox4.Top = 168
        ccmYear.Value = Now
        mccMonth.Value = 1

    End Sub
    Sub GroupYearPeriod2()

        ccmYear1.Value = Now
        mccMonth1.Value = 1
        ' The integer 1 is converted to the text "1" for the period combo.
        ccmPeriod1.Text = 1
        ccmYear1.Visible = True
        mccMonth1.Visible = True
        ccmPeriod1.Visible = True
        Label8.Visible = True
        Label5.Visible = True
        Label4.Visible = True

    End Sub
    Sub GroupDay()

        GroupBox2.Left = 240
        GroupBox2.Top = 168
        ccb1.Value = Now
        ccb2.Value = Now

    End Sub

    ''' <summary>
    ''' Same as GroupDay but hides the end date picker, leaving a single date.
    ''' </summary>
    Sub GroupDay1ccb()

        GroupBox2.Left = 240
        GroupBox2.Top = 168
        ccb1.Value = Now
        ccb2.Value = Now
        ccb2.Visible = False

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub

    ''' <summary>The shops of the loss reports in mccShop (value ShopID, shown ShopName), as LoadLoanType fills it.</summary>
    Private Sub GetComboShop()
        ' Same pattern as LoadLoanType: it clears the Shop table when it exists, ignores the error
        ' on the first call, reloads it and rebinds mccShop.
        sqlStr = "Select * from WFM_Shop Order by ShopCode"
        Try
            ds.Tables("Shop").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Shop")
        mccShop.SetDataBinding(ds, "Shop")
    End Sub
End Class
