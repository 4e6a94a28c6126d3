' Builds a month's loan-deduction transfer for the current company. Load fills the income,
' deduction and interest lookups into the shared ds/da and dsInt/daInt, so they must run before
' btnInsert reads mccPayType and mccInt. btnInsert rebuilds one period's PRT_TmpLoan rows from
' unpaid instalments due in the chosen date range, then shows them in GridEX1. The radio buttons
' store a scope code in CkValue, which ShowTimeSheet turns into the WhGroup person filter. The
' closing handlers restore the main window title that Load extended.
Option Compare Text
#Region "Imports"
Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports AxExcel

#End Region

Partial Public Class frmTranserLoan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Separate adapter and DataSet for the interest-item lookup, so its "IntType" table is kept
    ''' apart from the tables held in the shared ds.
    ''' </summary>
    Private daInt As New Mydata(adoConn)
    Private dsInt As New DataSet
#Region "Preform"

    Private ckSetFormat As Boolean

#End Region

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdiAll As System.Windows.Forms.RadioButton
    Friend WithEvents ccmYear1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents mccReceiveType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccPayType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents ccb1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccb2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents mccInt As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Clears the grid, then rebuilds WhGroup from CkValue into a person-ID subquery that ends with
    ''' " Where " &amp; WhereUser &amp; WhGroup. Every WhGroup fragment begins with "and", so
    ''' WhereUser must already be a complete condition. CkValue 1 adds no filter.
    ''' </summary>
    Private Sub ShowTimeSheet()
        Dim sql As String
        GridEX1.DataSource = Nothing
        WhGroup = ""
        Select Case CkValue
            Case 1

            Case 2
                ' Both ends are required; with either blank no person filter is added, so the
                ' scope falls back to everyone. The range is inclusive. For example, values 10 and
                ' 25 give "and PNT_Person.PersonID >= 10 and PNT_Person.PersonID <= 25 ".
                If cmbPerson1.Text <> "" And cmbPerson2.Text <> "" Then
                    WhGroup = WhGroup & "and PNT_Person.PersonID >= " & cmbPerson1.Value & _
                    " and PNT_Person.PersonID <= " & cmbPerson2.Value & " "
                End If

            Case 3
                If Trim(cmbGroup.Text) <> "" Then
                    ' A group is chosen but a limit is missing, so the method stops before
                    ' building the subquery and leaves the grid cleared.
                    If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
                        Exit Sub
                    End If
                    ' cmbGroup.Value 1 to 6 picks the matching cmb1Code to cmb6Code column for the
                    ' inclusive code range. Any other value adds no filter.
                    Select Case cmbGroup.Value
                        Case 1
                            WhGroup = WhGroup & " and cmb1Code >= " & cmbLimit1.Value & _
                            " and cmb1Code <= " & cmbLimit2.Value & "  "
                        Case 2
                            WhGroup = WhGroup & " and cmb2Code >= " & cmbLimit1.Value & _
                            " and cmb2Code <= " & cmbLimit2.Value & " "
                        Case 3
                            WhGroup = WhGroup & " and cmb3Code >= " & cmbLimit1.Value & _
                            " and cmb3Code <= " & cmbLimit2.Value & " "
                        Case 4
                            WhGroup = WhGroup & " and cmb4Code >= " & cmbLimit1.Value & _
                            " and cmb4Code <= " & cmbLimit2.Value & " "
                        Case 5
                            WhGroup = WhGroup & " and cmb5Code >= " & cmbLimit1.Value & _
                            " and cmb5Code <= " & cmbLimit2.Value & " "
                        Case 6
                            WhGroup = WhGroup & " and cmb6Code >= " & cmbLimit1.Value & _
                            " and cmb6Code <= " & cmbLimit2.Value & " "
                    End Select
                End If

        End Select

        'select person
        sql = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN" & _
                             "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                             "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                             "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                             "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                             "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                             "        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                             "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                             "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                             "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                             "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                             "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                             "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                             "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                             "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                             " Where " & WhereUser & WhGroup & " ) "

    End Sub

#Region "Grid Event"


    Private Sub GridEX1_EndCustomEdit(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.EndCustomEditEventArgs) Handles GridEX1.EndCustomEdit
        Dim PayDay() As String
        Dim RefDay() As String
    End Sub

    Private Sub GridEX1_InitCustomEdit(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.InitCustomEditEventArgs) Handles GridEX1.InitCustomEdit

    End Sub
#End Region

    ''' <summary>
    ''' CkValue codes read by ShowTimeSheet are 1 for all people, 2 for a person range and 3 for a
    ''' group code range.
    ''' </summary>
    Private Sub rdiAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiAll.Click
        CkValue = 1
    End Sub

    Private Sub rdiPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiPerson.Click
        CkValue = 2
    End Sub

    Private Sub rdiGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiGroup.Click
        CkValue = 3
    End Sub

    ''' <summary>
    ''' Both close handlers put back the plain module title, so the form's suffix added in Load does
    ''' not stay on the main window.
    ''' </summary>
    Private Sub frmTranferLoan_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub

    Private Sub frmTranserLoan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        FMain.Text = ModuleNameCompany
    End Sub

    ''' <summary>
    ''' Load sets the title, fills the combos and the toolbar, sets the year to today and loads the
    ''' receive, interest and deduction lookups. It leaves both dates empty and, for English,
    ''' relabels the controls.
    ''' </summary>
    Private Sub frmTranferLoan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Tranfer data into deduction item ]"
        Else
            FMain.Text = ModuleNameCompany & " [ โอนข้อมูลไปรายการหัก ]"
        End If

        Me.Dock = DockStyle.Fill

        LoadCombo()
        ckSetFormat = False
        ' Program types 2 and 3 get the Eco toolbar with Edit/Exit only. Other types get the
        ' standard toolbar gated by the add, edit and delete rights of entry 224.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ToolsBarADEEco(tlbMenubar, mDBType.Edit_Exit)
        Else
            ToolsBarADE(tlbMenubar, mDBType.Edit_Exit, CkAdd(224), CkEdit(224), CkDel(224))
        End If
        rdiAll.Select()
        ccmYear1.Value = Now
        GetReceiveType()
        GetPayType()
        ' The date range starts empty, so the user must pick both dates before btnInsert uses ccb1
        ' and ccb2.
        ccb1.IsNullDate = True
        ccb2.IsNullDate = True
        If Lang = "E" Then
            SetCtrl(Me, GroupBox1, GroupBox2, GroupBox3, GroupBox4, GroupBox5)
            ' Months are overwritten by position, so cmbMonth needs its twelve designed items in
            ' calendar order. btnInsert relies on that order, since index 0 becomes month "01".
            cmbMonth.Items(0) = "January"
            cmbMonth.Items(1) = "February"
            cmbMonth.Items(2) = "March"
            cmbMonth.Items(3) = "April"
            cmbMonth.Items(4) = "May"
            cmbMonth.Items(5) = "June"
            cmbMonth.Items(6) = "July"
            cmbMonth.Items(7) = "August"
            cmbMonth.Items(8) = "September"
            cmbMonth.Items(9) = "October"
            cmbMonth.Items(10) = "November"
            cmbMonth.Items(11) = "December"
            ' English mode switches the lookups' displayed column; the bound data is unchanged.
            cmbGroup.DropDownList.DisplayMember = "tblLabele"
            mccPayType.DropDownList.DisplayMember = "IncomeNameE"
        End If
        ' For this ChkCust value, the PayAmount and PayLoan grid columns get alternative captions.
        If ChkCust = "veltatia" Then
            GridEX1.RootTable.Columns("PayAmount").Caption = "เงินต้น"
            GridEX1.RootTable.Columns("PayLoan").Caption = "จำนวนเงิน"
        End If
    End Sub

    ''' <summary>
    ''' Try/Catch around Clear lets the first call pass when the table does not exist yet; later
    ''' calls empty it before refilling. The first query takes type 'A' items that are shown and
    ''' have fixed code '1', for this company, in IncomeID order.
    ''' </summary>
    Private Sub GetReceiveType()
        sql = "select * from PR_ConfigInCome where IncomeType='A' and IncomeShow=1 and IncomeCodeFix='1' and ID_Company=" & CompanyID & " Order by IncomeID"
        Try
            ds.Tables("ReceiveType").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sql, "ReceiveType")
        mccReceiveType.SetDataBinding(ds, "ReceiveType")

        ' Interest items are income rows whose IncomeAuto is some loan setting's IncomeAutoInt.
        ' This query has no CompanyID condition.
        sql = " select PR_ConfigInCome.* from PR_ConfigInCome , PR_ConfigLoan where PR_ConfigInCome.IncomeAuto =  PR_ConfigLoan.IncomeAutoInt  "
        Try
            dsInt.Tables("IntType").Clear()
        Catch ex As Exception
        End Try
        daInt.GetDataset(dsInt, sql, "IntType")
        mccInt.SetDataBinding(dsInt, "IntType")

    End Sub

    ''' <summary>
    ''' Deduction items are type 'E' rows with the same shown, fixed-code and company filters as the
    ''' receive list. They feed mccPayType, which btnInsert requires.
    ''' </summary>
    Private Sub GetPayType()
        sql = "select * from PR_ConfigInCome where IncomeType='E' and IncomeShow=1 and IncomeCodeFix='1' and  ID_Company=" & CompanyID & " Order by IncomeID"
        Try
            ds.Tables("PayType").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sql, "PayType")
        mccPayType.SetDataBinding(ds, "PayType")
    End Sub

    ''' <summary>
    ''' แสดง: the unpaid instalments due between the two dates become the chosen period's rows of
    ''' PRT_TmpLoan under the chosen deduction item (and interest item), one row a person, which
    ''' โอนข้อมูล (Button2) writes to PRT_Amount and marks paid; the rows are shown in the grid.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        If mccPayType.Text = "" Then
            MsgBox("เลือกรายการหักที่ต้องการโอนข้อมูล ")
            Exit Sub
        End If
        Dim y As String = ccmYear1.Value.Year
        ' SelectedIndex is zero-based and Str adds a leading space. For example, March is index 2,
        ' which becomes " 3", then "3", then "03". No selection gives index -1, which becomes
        ' "00".
        Dim m As String = Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        ' Deleting the period's rows for this deduction item first makes a rerun replace the
        ' earlier result rather than add a second set.
        ExecuteSql("DELETE FROM PRT_TmpLoan WHERE LYear = @y AND LMonth = @m AND LPeriod = @p AND IncomeAuto = @i", _
                   "@y", y, "@m", m, "@p", cmbPeriod.Text, "@i", mccPayType.Value)
        ' This sums each person's instalments that are neither complete nor period-paid and whose
        ' PayDate falls between the two dates inclusive, giving one row per person. For example,
        ' instalments with PayLoan 1000 and 1500 in range become one row with PayLoan 2500.
        ' Without an interest item, @int is an empty string.
        ExecuteSql("INSERT INTO PRT_TmpLoan (PersonID, LYear, LMonth, LPeriod, IncomeAuto, IncomeAutoInt, PayLoan, PayCharge, PayAmount) " & _
                   "SELECT WFP_PersonLoan.Person_ID, @y, @m, @p, @i, @int, SUM(PayLoan), SUM(PayCharge), SUM(PayAmount) " & _
                   "FROM WFP_PersonLoanDetail INNER JOIN WFP_PersonLoan ON WFP_PersonLoanDetail.PersonLoan_ID = WFP_PersonLoan.PersonLoan_ID " & _
                   "WHERE StatusPayComplete = 0 AND StatusPayPeriod = 0 AND PayDate >= @d1 AND PayDate <= @d2 AND WFP_PersonLoan.CompanyID = @c " & _
                   "GROUP BY WFP_PersonLoan.Person_ID", _
                   "@y", y, "@m", m, "@p", cmbPeriod.Text, "@i", mccPayType.Value, "@int", If(Trim(mccInt.Text) = "", "", mccInt.Value), _
                   "@d1", ccb1.Value.Date, "@d2", ccb2.Value.Date, "@c", CompanyID)
        ' The grid is re-read with the same year, month, period and item keys used for the delete,
        ' so it shows exactly the rows just written. It is joined to PNT_Person for code and names
        ' and ordered by PersonCode.
        GridEX1.SetDataBinding(QueryTable("SELECT PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PRT_TmpLoan.* FROM PRT_TmpLoan " & _
                   "INNER JOIN PNT_Person ON PRT_TmpLoan.PersonID = PNT_Person.PersonID " & _
                   "WHERE LYear = @y AND LMonth = @m AND LPeriod = @p AND IncomeAuto = @i ORDER BY PNT_Person.PersonCode", _
                   "@y", y, "@m", m, "@p", cmbPeriod.Text, "@i", mccPayType.Value), "")
    End Sub

    ''' <summary>
    ''' Each click opens a new, non-modal loan settings window.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmconfig As New frmConfigLoan2
        frmconfig.Show()
    End Sub

End Class
