Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class FrmReportPayrollDiff
    Inherits System.Windows.Forms.Form

    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    Dim LoadTableMaster As ConnLoadTableMaster

    Private ds_Table As New DataSet
    Private da_Table As New Mydata(adoConn)
    Private dr As DataRow
    Public rpt_Name As String
    Public ds_ As New DataSet

    Public ck() As Boolean
    Dim S_W(11, 4) As String
    Dim GroupOrderby(3) As String
    Dim YMP As String
    Dim YMP2 As String

    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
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
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents gexLoanDetail As Janus.Windows.GridEX.GridEX
    Friend WithEvents rdbTaxA As System.Windows.Forms.RadioButton
    Friend WithEvents rdbTaxX As System.Windows.Forms.RadioButton
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents gbCaltax As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents calenPayDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents chkmonth As System.Windows.Forms.CheckBox
    Friend WithEvents chkWork As System.Windows.Forms.CheckBox

    Sub Col_NameDetail(ByVal TmpFid As String, ByVal TmpFName As String, ByVal TmpFCode As String, ByVal S1 As String, ByVal S2 As String, ByVal S3 As String, ByVal S4 As String, ByVal TOrd As Integer)
        'TOrd แทนเลขที่ลอง  order  ค่าที่กำหนดใน condition
        Dim dr_ As DataRow
        Dim dt_Table As New DataTable
        dr_ = ds_.Tables("Tcol").NewRow
        dr_("P_ID") = TmpFid
        dr_("ColumnName") = TmpFName
        ds_.Tables("Tcol").Rows.Add(dr_)
        S_W(TOrd, 0) = S1
        S_W(TOrd, 1) = S2
        S_W(TOrd, 2) = S3
        S_W(TOrd, 3) = S4
        S_W(TOrd, 4) = TmpFCode

    End Sub

    Sub col_Name()
        Dim dr As DataRow
        Dim dt_Table As New DataTable
        dt_Table.TableName = "Tcol"
        dt_Table.Columns.Add(New DataColumn("P_ID", GetType(System.Int64)))
        dt_Table.Columns.Add(New DataColumn("ColumnName", GetType(System.String)))
        ds_.Tables.Add(dt_Table)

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


        gexLoanDetail.DropDowns(0).SetDataBinding(ds_, "Tcol")

    End Sub

    Sub NewTable()

        Dim dt_Table As New DataTable
        dt_Table.TableName = "TmpSelect"
        dt_Table.Columns.Add(New DataColumn("P_ID", GetType(System.Int64)))
        dt_Table.Columns(0).AutoIncrement = True '// Auto increment field
        dt_Table.Columns(0).AutoIncrementStep = 1 '// Interval = 1
        dt_Table.Columns(0).AutoIncrementSeed = 1 '// Start value = 1
        dt_Table.Columns.Add(New DataColumn("Col", GetType(System.Int64)))
        dt_Table.Columns.Add(New DataColumn("Select1", GetType(System.String)))
        dt_Table.Columns.Add(New DataColumn("Select2", GetType(System.String)))
        dt_Table.Columns.Add(New DataColumn("Begin", GetType(System.String)))
        dt_Table.Columns.Add(New DataColumn("End", GetType(System.String)))
        ds_.Tables.Add(dt_Table)
        gexLoanDetail.SetDataBinding(ds_, "TmpSelect")
        col_Name()

    End Sub

    Private Sub gexLoanDetail_DropDown(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gexLoanDetail.DropDown
        If (Trim(gexLoanDetail.GetValue(0) & "")) = "" Then

            Exit Sub
        Else
            Select Case e.Column.Index

                Case 2
                    get_Col(gexLoanDetail.GetValue(0))
                Case 3
                    get_Col(gexLoanDetail.GetValue(0))


            End Select
        End If



    End Sub

    Sub get_Col(ByVal i As Integer)
        Dim XJoin As String
        Dim XWhere As String

        XJoin = " PNT_Person,PRT_DataPay , PNM_Cmb1,PNM_Cmb2,PNM_Cmb3,PNM_Cmb4,PNM_Cmb5,PNM_Cmb6,PNM_Position " & _
                "  , PRM_BankName ,PNM_EmpType , PRM_PayType "

        XWhere = " where PNT_Person.PersonID = PRT_DataPay.PersonID  and  PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                "and PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  and  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " & _
                "and PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID  and PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                "and  PNT_Person.Cmb6ID = PNM_Cmb6.Cmb6ID  and PNT_Person.PositionID = PNM_Position.PositionID " & _
                "and PRT_DataPay.BankNameID = PRM_BankName.BankNameID  and PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID " & _
                "and PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  "

        If ck(i) = False Then

            sqlStr = "SELECT Distinct " & S_W(i, 0) & " as Tname , " & S_W(i, 4) & "  as TCode FROM  " & XJoin & " " & XWhere & "   order by  " & S_W(i, 4)
            da_Table.GetDataset(ds_Table, sqlStr, "DataLoad" & i)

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

    Function _Wh() As String
        Dim _res As String
        _Wh = ""

        For Each Rw As DataRow In ds_.Tables("TmpSelect").Rows()
            If Rw("P_ID") = 1 Then
                _res = S_W(Rw("col"), 4) + Ckcol(Rw)
            ElseIf _res = "" Then
                _res = S_W(Rw("col"), 4) + Ckcol(Rw)
            Else
                If (Rw("Select1") & "") = "" Then
                    _res = _res & "  and  " & S_W(Rw("col"), 4) & Ckcol(Rw)
                Else
                    _res = _res & " " & Rw("Select1") & " " & S_W(Rw("col"), 4) & Ckcol(Rw)
                End If
            End If
        Next

        If _res <> "" Then _Wh = " and ( " & _res & " )"

    End Function

    Function Ckcol(ByVal dr As DataRow) As String
        If (dr("Begin") & "") <> "" And (dr("End") & "") <> "" Then
            Return " Between " & S_W(dr("col"), 2) & Replace(dr("Begin") & "", "'", "''") & S_W(dr("col"), 2) & " And  " & S_W(dr("col"), 2) & Replace(dr("End") & "", "'", "''") & S_W(dr("col"), 2)
        ElseIf (dr("Select2") & "") = "" Then
            Return " = " & S_W(dr("col"), 2) & Replace(dr("Begin") & "", "'", "''") & S_W(dr("col"), 2)
        Else
            Return dr("Select2") & " " & S_W(dr("col"), 2) & Replace(dr("Begin") & "", "'", "''") & S_W(dr("col"), 2)
        End If



    End Function

    Sub Load_DataSelect()
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
        mcc_GroupReport.SetDataBinding(ds_Table, "PRM_GroupReport")
    End Sub
    Private Sub Period()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ccmPeriod.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
            ccmPeriod1.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
        Next
    End Sub
    Private Sub FrmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Top = (FMain.Height / 2) - (Me.Height / 2)
        Me.Left = (FMain.Width / 2) - (Me.Width / 2)
        AddGroup()
        ccmYear.Value = Now
        ccmYear1.Value = Now

        calenPayDate.Value = Now
        NewTable()
        Load_DataSelect()
        Period()

        Me.Text = rpt_Name

        Select Case rpt_Name

            Case Report_Name.รายงานเปรียบเทียบ
                gbSSFYear.Visible = False

            Case Report_Name.รายงานนำส่งธนาคาร
                gbCaltax.Enabled = False
                gbSSFYear.Visible = False


            Case Report_Name.รายงานการจ่ายเงินเดือน

                gbCaltax.Enabled = True
                gbSSFYear.Visible = False
                rdbTaxX.Text = "ใบสรุป"
                rdbTaxA.Text = "รายละเอียด"
                GroupBox7.Enabled = True

            Case Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง

                GetComboReport()
                gbCaltax.Enabled = True
                gbSSFYear.Visible = False
                rdbTaxX.Text = "ใบสรุป"
                rdbTaxA.Text = "รายละเอียด"
                GroupBox7.Enabled = True
                Button4.Enabled = True
                chkWork.Visible = True

            Case Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง

                GetComboReport()
                gbCaltax.Enabled = False
                gbSSFYear.Visible = False
                GroupBox7.Enabled = True
                Button4.Enabled = True

            Case Report_Name.รายงานใบแสดงวิธีคำนวณภาษี
                gbCaltax.Enabled = True
                gbSSFYear.Visible = False
                GroupBox1.Enabled = False

            Case Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
                chkmonth.Visible = True
                gbSSFYear.Visible = False

            Case Report_Name.รายงานกท20
                chkmonth.Visible = True
                gbCaltax.Visible = True
                gbSSFYear.Visible = True

        End Select


        If Lang = "E" Then
            Me.Text = "Paroll comparison report"
            App.SetCtrl(Me, XpGradientPanel1, GroupBox1, GroupBox2, GroupBox3, GroupBox4, GroupBox5, GroupBox6, gbCaltax)
            gexLoanDetail.RootTable.Columns(0).Caption = "Condition List"
            gexLoanDetail.RootTable.Columns(1).Caption = "Selection"
        End If

        LoadTableMaster.PRM_Month(ds_Table)
        mccMonth.SetDataBinding(ds_Table, "PRM_Month")
        mccMonth1.SetDataBinding(ds_Table, "PRM_Month")


    End Sub
    Sub GroupYearPeriod()
        GroupBox4.Left = 240
        GroupBox4.Top = 168
        ccmYear.Value = Now
        mccMonth.Value = 1

    End Sub
    Sub GroupYearPeriod2()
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
    Sub GroupDay()
        GroupBox2.Left = 240
        GroupBox2.Top = 168
        ccb1.Value = Now
        ccb2.Value = Now

    End Sub
    Sub GroupDay1ccb()
        GroupBox2.Left = 240
        GroupBox2.Top = 168
        ccb1.Value = Now
        ccb2.Value = Now
        ccb2.Visible = False

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Function GetQuery(ByVal TmpRptName As String, ByVal TmpWh As String) As String
        Dim sql As String
        Dim sqlCkZero As String
        Dim TmpQueForYmp As String

        TmpQueForYmp = "and  payyear + paymonth  + payperiod >= '" & YMP2 & "'  and payyear + paymonth  + payperiod <= '" & YMP & "' "

        If chkZero.Checked = True Then
            sqlCkZero = " and amount <> 0 "
        Else
            sqlCkZero = ""
        End If

        Select Case TmpRptName
            Case Report_Name.รายงานเปรียบเทียบ
                sql = " FROM         PRT_DataPay INNER JOIN " & _
                      " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
                      "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN  " & _
                      " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                      " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN" & _
                      " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   " & _
                      "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN " & _
                      "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                      "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                      " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                      "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                      "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " & _
                      " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                      " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                      "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                      "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                      "Where  " & WhereUser & WhereCompany & WhereChkDelete1 & " and PR_ConfigIncome.ID_Company = " & CompanyID & "    " & _
                      TmpWh & TmpQueForYmp & sqlCkZero & GroupOrderby(1)

        End Select


        GetQuery = sql

    End Function

    Public Sub SetlogDatabase(ByVal _rpt As ReportClass, ByVal _ReportFileName As String)

        Dim _table As CrystalDecisions.CrystalReports.Engine.Table
        Dim _tableLogOnInfo As New CrystalDecisions.Shared.TableLogOnInfo
        For Each _table In _rpt.Database.Tables
            _tableLogOnInfo = _table.LogOnInfo
            With _tableLogOnInfo.ConnectionInfo
                .ServerName = "SyriLioSybase" ' Server name
                .UserID = TUID ' Login profile
                .Password = TPW ' Login password
                .DatabaseName = "SyriLio" 'Database name
            End With
            '*** Apply new setting
            _table.ApplyLogOnInfo(_tableLogOnInfo)
            _table.LogOnInfo.ReportName = _ReportFileName
        Next
    End Sub

End Class
