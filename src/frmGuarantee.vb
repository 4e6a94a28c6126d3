' Shows an employee's guarantee records: GridEX2 lists employees, the edit controls bind to all
' guarantee rows, and GridEX1 and GridEX3 list the selected employee's guarantees and their detail
' rows. On load the steps run in a set order: the person list is filled and bound first, then the
' guarantee table is loaded and bound, then the bank list is loaded without losing the bank
' binding, and finally the guarantee position is moved to the current person. The methods share
' the data sets ds and dsLG and the fields sql, sqlStr, ndr, CmbT/CmbE and TmpName. A method often
' fills one of these shared fields and a later step reads it. Option Compare Text makes string
' comparisons case-insensitive, so a PayType of "m" also counts as "M".
Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Partial Public Class frmGuarantee
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "N" each time the guarantee controls are refreshed from GridEX1.
    ''' </summary>
    Dim ChkClose As String
    ''' <summary>
    ''' Adapter and data set for the distinct bank names shown in MccBank.
    ''' </summary>
    Dim daBankName As New Mydata(adoConn)
    Dim dsBankName As New DataSet
    ''' <summary>
    ''' Thai full name found by FindPersonName and shown by the Enter handler.
    ''' </summary>
    Dim TmpName As String

    ''' <summary>
    ''' daGua/dsGua hold the guarantees of the current person; daGuaDetail/dsGuaDetail hold the
    ''' detail rows of one guarantee.
    ''' </summary>
    Dim daGua As New Mydata(adoConn)
    Dim dsGua As New DataSet
    Dim daGuaDetail As New Mydata(adoConn)
    Dim dsGuaDetail As New DataSet

    ''' <summary>
    ''' ds holds the Person list plus the PersonName and PersonDetail lookup tables.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    ''' <summary>
    ''' dsLG holds every guarantee row; the edit controls are bound to its LG table.
    ''' </summary>
    Dim daLG As New Mydata(adoConn)
    Dim dsLG As New DataSet

    ''' <summary>
    ''' Result of the most recent DataTable.Select, reused by several lookups.
    ''' </summary>
    Dim ndr() As DataRow
    Dim dv As DataView
    ''' <summary>
    ''' When this is "Insert", the Enter handler does not reload the guarantee grid.
    ''' </summary>
    Dim chkCommand As String

    ''' <summary>
    ''' Column name used by SetGroup to group the person grid.
    ''' </summary>
    Dim GroupBy As String
    Dim sql As String
    ''' <summary>
    ''' Salary of the person last matched by FindPersonCode; it is 0 when the column is empty.
    ''' </summary>
    Dim TmpSalary As Double
    ''' <summary>
    ''' Position and organisation text for the current person in English (CmbE) and Thai (CmbT),
    ''' built by CmbDetail.
    ''' </summary>
    Dim CmbE As String
    Dim CmbT As String

    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents ButtonBar1 As Janus.Windows.ButtonBar.ButtonBar
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEX3 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtAccno As System.Windows.Forms.TextBox
    Friend WithEvents txtBranchBank As System.Windows.Forms.TextBox
    Friend WithEvents clcPBDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents chkPayback As System.Windows.Forms.CheckBox
    Friend WithEvents chkToBank As System.Windows.Forms.CheckBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtGAmount As System.Windows.Forms.TextBox
    Friend WithEvents OptPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents clcBDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents NudPayPeriodM As System.Windows.Forms.NumericUpDown
    Friend WithEvents NudPayPeriod As System.Windows.Forms.NumericUpDown
    Friend WithEvents NudPayAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents OptNonPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents clcDDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents lblPersonData As System.Windows.Forms.Label
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents txtBonusID As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonID As System.Windows.Forms.TextBox
    Friend WithEvents MccBank As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtGCash As System.Windows.Forms.TextBox
    Friend WithEvents clcCashDate As Janus.Windows.CalendarCombo.CalendarCombo

    Private Sub frmGuarantee_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Top = 0
        Me.Left = 0
        SetLabel()
        ' Puts the person grid inside the first group of the button bar and lets it fill that
        ' group.
        ButtonBar1.Groups(0).ContainerControl.Controls.Add(GridEX2)
        GridEX2.Dock = DockStyle.Fill
        Me.Dock = DockStyle.Fill
        GetCombo()
        GroupBox1.Enabled = False
        ' BindingPerson needs the Person table, and FindPersonID reads the PersonID that the
        ' binding has just put into txtPersonID, so these calls must stay in this order.
        GetPerson()
        BindingPerson()
        FindPersonID(txtPersonID.Text)
        ' BindingCtrl needs the LG table. GetBankName runs after it so it can save MccBank's
        ' LG.BankName binding and restore it.
        GetGuarantee()
        BindingCtrl()
        GetBankName()
        ' Moves the LG position to the first guarantee row of the person now shown, so the bound
        ' controls show that guarantee.
        FindDetail(txtPersonID.Text)
        ' With no person rows the toolbar is put in its no-data state and the grids are not
        ' filled.
        If ds.Tables("Person").Rows.Count = 0 Then
            ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NODATA, CkAdd(190), CkEdit(190), CkDel(190))
        Else
            ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NORMAL, CkAdd(190), CkEdit(190), CkDel(190))
            ShowGrid()
            GroupBy = "Cmb1ID"
            SetGroup()
        End If

    End Sub
    ''' <summary>
    ''' Loads the bank list into MccBank's drop-down and keeps the control's text bound to the
    ''' guarantee's BankName.
    ''' </summary>
    Private Sub GetBankName()

        sqlStr = "SELECT Distinct  BankName  FROM  PRM_BankName Order by BankName "
        Try
            ' The table does not exist before the first load, so the failure to clear it is
            ' swallowed.
            dsBankName.Tables("TBankName").Clear()
        Catch ex As Exception
        End Try
        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")
        ' When no banks are returned, the drop-down keeps its earlier list and binding.
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then
            Exit Sub
        End If
        ' SetDataBinding is called after DataBindings.Clear, so the "text" binding is saved first
        ' and added back afterwards. If GetBankName runs before BindingCtrl, there is nothing to
        ' add back.
        Dim bankNameBinding As Binding = MccBank.DataBindings("text")
        MccBank.DataBindings.Clear()
        MccBank.SetDataBinding(dsBankName, "TBankName")
        If bankNameBinding IsNot Nothing Then MccBank.DataBindings.Add(bankNameBinding)
    End Sub
    Private Sub GetCombo()
        GetCmb1()
        GetCmb2()
        GetCmb3()
        GetCmb4()
        GetCmb5()
        GetCmb6()
        GetPosition()
    End Sub
    ''' <summary>
    ''' The inner join keeps only people who have at least one guarantee row, and DISTINCT collapses
    ''' a person with several guarantees into one row. The rows are limited by the company list, the
    ''' user and status filter fragments and ChkDeletePerson = 1.
    ''' </summary>
    Private Sub GetPerson()
        sql = " SELECT DISTINCT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, " _
                         & "                      PNT_Person.LnameE, PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, " _
                         & "        PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID, PNT_Person.Salary " _
                         & "FROM         PNT_Person INNER JOIN  " _
                         & "                    WFP_GuaranteeEmp  ON PNT_Person.PersonID = WFP_GuaranteeEmp.PersonID  " _
                         & " where (PNT_Person.CompanyID IN(" & CompanyID & ")) and " & WhereUser & WherePersonStatus1 & " and ChkDeletePerson=1 Order by PNT_Person.PersonCode"
        Try
            ds.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sql, "Person")
        ' The grid uses the same data set and Person member as the code and ID text boxes bound in
        ' BindingPerson.
        GridEX2.SetDataBinding(ds, "Person")
    End Sub
    ''' <summary>
    ''' Reloads GridEX3 with the detail rows, in Ord order, of the guarantee selected in GridEX1.
    ''' </summary>
    Private Sub ShowGridDetail()
        Dim GuaranteeID1 As Long
        GuaranteeID1 = CLng(GridEX1.GetValue("GuaranteeID"))
        sqlStr = "SELECT     * FROM         WFP_GuaranteeEmpDetail  Where  GuaranteeID = " & GuaranteeID1 & "  Order By Ord"
        Try
            dsGuaDetail.Tables("GuaranteeDetail").Clear()
        Catch ex As Exception
        End Try
        daGuaDetail.GetDataset(dsGuaDetail, sqlStr, "GuaranteeDetail")
        GridEX3.DataSource = dsGuaDetail.Tables("GuaranteeDetail")
        ChkClose = "N"
    End Sub
    Private Sub ShowGrid()
        Dim PayTypeGuarantee As String
        Dim PayTypeGuarantee2 As String
        Dim GuaranteeID1 As Long
        ' Val turns a non-numeric ID into 0 (for example "" gives 0), so the query then returns no
        ' guarantees.
        sql = "SELECT    *   FROM         WFP_GuaranteeEmp " _
                & "Where PersonID = " & Val(txtPersonID.Text) & "  "

        Try
            dsGua.Tables("Gua").Clear()
        Catch ex As Exception
        End Try
        daGua.GetDataset(dsGua, sql, "Gua")
        GridEX1.DataSource = dsGua.Tables("Gua")
        ' The detail rows are read for GridEX1's current row before the empty check below, so
        ' GridEX3 is refreshed even when the person has no guarantees.
        GuaranteeID1 = CLng(GridEX1.GetValue("GuaranteeID"))
        sqlStr = "SELECT     * FROM         WFP_GuaranteeEmpDetail  Where  GuaranteeID = " & GuaranteeID1 & "  Order By Ord"
        Try
            dsGuaDetail.Tables("GuaranteeDetail").Clear()
        Catch ex As Exception
        End Try
        daGuaDetail.GetDataset(dsGuaDetail, sqlStr, "GuaranteeDetail")
        GridEX3.DataSource = dsGuaDetail.Tables("GuaranteeDetail")


        If dsGua.Tables("Gua").Rows.Count = 0 Then
            Exit Sub
        End If

        ' The bank text and the check boxes are copied from GridEX1's current row rather than
        ' taken from a binding.
        MccBank.Text = Trim(GridEX1.GetValue("BankName") & "")

        PayTypeGuarantee = CStr(GridEX1.GetValue("ToBank"))
        If PayTypeGuarantee Then
            chkToBank.Checked = True
        Else
            chkToBank.Checked = False
        End If

        PayTypeGuarantee = CStr(GridEX1.GetValue("PayBack"))
        If PayTypeGuarantee Then
            chkPayback.Checked = True
        Else
            chkPayback.Checked = False
        End If

        PayTypeGuarantee2 = CStr(GridEX1.GetValue("PayType"))

        ' PayType "M" selects the non-period option; any other value selects the period option.
        If PayTypeGuarantee2 = "M" Then
            OptNonPeriod.Checked = True
        Else
            OptPeriod.Checked = True
        End If
        ' Check ว่ากดปิดจากปุ่มชื่อไหน
        ChkClose = "N"

    End Sub
    ''' <summary>
    ''' Builds the organisation and position summary for one person code into CmbT and CmbE; both
    ''' are empty when no row is found.
    ''' </summary>
    Sub CmbDetail(ByVal PersonCode As String)
        sql = "SELECT    Pnt_Person.FNameT , LNameT,  PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.Cmb1ID, PNM_Cmb1.Cmb1Code, " _
                & "PNM_Cmb1.Cmb1NameT,    PNM_Cmb1.Cmb1NameE, PNT_Person.Cmb2ID, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, " _
                & "  PNT_Person.Cmb3ID, PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNT_Person.Cmb4ID, " _
                & " PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNT_Person.Cmb5ID, PNM_Cmb5.Cmb5Code, " _
                & "    PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNT_Person.cmb6ID, PNM_Cmb6.Cmb6Code, PNM_Cmb6.Cmb6NameT, " _
                & "    PNM_Cmb6.Cmb6NameE, PNT_Person.PositionID, PNM_Position.PositionCode, PNM_Position.PositionNameT, " _
                & "        PNM_Position.PositionNameE " _
                & " FROM         PNT_Person INNER JOIN " _
                & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" _
                & " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                & " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                & "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
                & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where (CompanyID IN(" & CompanyID & ")) and PNT_Person.PersonCode='" & Replace(PersonCode & "", "'", "''") & "'"

        Dim dsd As New DataSet
        Dim daOld As New Mydata(adoConn)
        Try
            dsd.Tables("Old").Clear()
        Catch ex As Exception
        End Try
        daOld.GetDataset(dsd, sql, "Old")
        If dsd.Tables("Old").Rows.Count <> 0 Then
            ' Each part is a label from LabelT or LabelE followed by the name, and the parts are
            ' joined with commas. The position name comes last.
            CmbT = LabelT(0) & " " & dsd.Tables("Old").Rows(0)("Cmb1NameT") & "," & LabelT(1) & " " & dsd.Tables("Old").Rows(0)("Cmb2NameT") _
                    & "," & LabelT(2) & " " & dsd.Tables("Old").Rows(0)("Cmb3NameT") & "," & LabelT(3) & " " & dsd.Tables("Old").Rows(0)("Cmb4NameT") _
                    & "," & LabelT(4) & " " & dsd.Tables("Old").Rows(0)("Cmb5NameT") _
                    & "," & LabelT(5) & " " & dsd.Tables("Old").Rows(0)("Cmb6NameT") & ", ตำแหน่ง " & dsd.Tables("Old").Rows(0)("PositionNameT")
            CmbE = LabelE(0) & " " & dsd.Tables("Old").Rows(0)("Cmb1NameE") & "," & LabelE(1) & " " & dsd.Tables("Old").Rows(0)("Cmb2NameE") _
                    & "," & LabelE(2) & " " & dsd.Tables("Old").Rows(0)("Cmb3NameE") & "," & LabelE(3) & " " & dsd.Tables("Old").Rows(0)("Cmb4NameE") _
                    & "," & LabelE(4) & " " & dsd.Tables("Old").Rows(0)("Cmb5NameE") _
                    & "," & LabelE(5) & " " & dsd.Tables("Old").Rows(0)("Cmb6NameE") & ",Position  " & dsd.Tables("Old").Rows(0)("PositionNameE")
        Else
            CmbT = ""
            CmbE = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows the name of the person whose ID is given and refreshes the summary label. An empty ID
    ''' does nothing.
    ''' </summary>
    Private Sub FindPersonID(ByVal TmpPersonID As String)
        If TmpPersonID = "" Then
            Exit Sub
        End If
        ndr = ds.Tables("Person").Select("PersonID=" & TmpPersonID & "")
        ' When the ID is not in the Person list, the name and code are left as they were, and the
        ' summary is still rebuilt from the current code.
        If ndr.Length <> 0 Then
            txtPersonID.Text = ndr(0)("PersonID")
            If Lang = "E" Then
                lblName.Text = ndr(0)("FnameE") & "   " & ndr(0)("LnameE")
            Else
                lblName.Text = ndr(0)("FnameT") & "   " & ndr(0)("LnameT")
            End If
            txtPersonCode.Text = ndr(0)("PersonCode")
        End If
        CmbDetail(txtPersonCode.Text)

        If Lang = "E" Then
            lblPersonData.Text = CmbE
        Else
            lblPersonData.Text = CmbT
        End If
    End Sub
    ''' <summary>
    ''' Queries the person whose code is in the shared PersonCode field, not the argument, so
    ''' callers set PersonCode first, as the Enter handler does.
    ''' </summary>
    Private Sub FindPersonName(ByVal TmpPersonID As String)
        Try
            ds.Tables("PersonName").Clear()
        Catch ex As Exception
        End Try

        sql = "SELECT PNT_Person.PersonID,PNT_Person.PersonCode" _
                & ",PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.Salary" _
                & ",PNT_Person.JGID,PNM_JG.JG" _
                & ",CASE WHEN TypeProcessSalary = 'D' THEN 'รายวัน' ELSE 'รายเดือน' END AS TypeProcess " _
                & "FROM PNT_Person LEFT OUTER JOIN PNM_JG ON PNT_Person.JGID = PNM_JG.JGID " _
                & "where (CompanyID IN(" & CompanyID & ")) and " _
                & "PersonCOde='" & Replace(PersonCode & "", "'", "''") & "' and " _
                & WhereUser & WherePersonStatus1 & " And ChkDeletePerson = 1"
        da.GetDataset(ds, sql, "PersonName")
        ndr = ds.Tables("PersonName").Select("PersonCode='" & Replace(PersonCode & "", "'", "''") & "'")
        If ndr.Length = 0 Then
            TmpName = ""
            Exit Sub
        End If
        ' The first and last Thai names are joined with three spaces.
        TmpName = ndr(0)("FnameT") & "   " & ndr(0)("LnameT")

    End Sub
    ''' <summary>
    ''' Loads every person the company and user filters allow, then finds the code in memory.
    ''' </summary>
    Private Sub FindPersonCode(ByVal TmpPersonCode As String)
        Try
            ds.Tables("PersonDetail").Clear()
        Catch ex As Exception
        End Try
        sql = "SELECT PNT_Person.PersonID,PNT_Person.PersonCode" _
                & ",PNT_Person.FnameT,PNT_Person.LnameT " _
                & ",Salary From PNT_Person where (CompanyID IN(" & CompanyID & "))  and " _
                & WhereUser & " And ChkDeletePerson = 1"
        da.GetDataset(ds, sql, "PersonDetail")
        ndr = ds.Tables("PersonDetail").Select("PersonCode='" & Replace(TmpPersonCode & "", "'", "''") & "'")
        ' With no match, the ID becomes "0" and both name labels are cleared. With a match, the ID
        ' and salary are taken from the row.
        If ndr.Length = 0 Then
            txtPersonID.Text = 0
            lblName.Text = ""
            lblPersonData.Text = ""
        Else
            txtPersonID.Text = CStr(ndr(0)("PersonID"))
            TmpSalary = Val(ndr(0)("Salary") & "")
        End If

    End Sub
    ''' <summary>
    ''' Moves the LG position to a guarantee of the given person. Nothing happens for an empty ID or
    ''' when the person has no guarantee.
    ''' </summary>
    Private Sub FindDetail(ByVal col As String)
        Dim n As Double
        If col = "" Then
            Exit Sub
        End If
        dv = New DataView(dsLG.Tables("LG"))
        dv.Sort = "PersonID"
        ' Find returns the index of a matching row in the view sorted by PersonID, or -1 when none
        ' matches.
        n = dv.Find(col)
        If n >= 0 Then
            ' แสดงค่าตำแหน่ที่ ของแถวข้อมูลที่ ถูกค้นพบ
            Dim cm As CurrencyManager = CType(Me.BindingContext(dsLG, "LG"), CurrencyManager)
            ' The sorted view and the binding list are in different orders, so the matched row is
            ' looked up by reference. For example, with LG rows for persons 7, 3 and 5, Find("5")
            ' gives view index 1, but the row is at binding position 2.
            For j As Integer = 0 To cm.Count - 1
                If CType(cm.List(j), DataRowView).Row Is dv(CInt(n)).Row Then
                    cm.Position = j
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Looks up the typed code each time the box loses focus, so txtPersonID follows what was
    ''' typed.
    ''' </summary>
    Private Sub txtPersonCode_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPersonCode.LostFocus
        FindPersonCode(txtPersonCode.Text)
    End Sub

    ''' <summary>
    ''' Runs only on Enter with a code present. It sets the shared PersonCode before FindPersonName
    ''' reads it, then builds the summary into CmbT/CmbE and shows the text in the current language.
    ''' </summary>
    Private Sub txtPersonCode_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPersonCode.KeyUp
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        If txtPersonCode.Text = "" Then
            Exit Sub
        End If
        PersonCode = txtPersonCode.Text
        FindPersonCode(txtPersonCode.Text)
        FindPersonName(txtPersonCode.Text)
        If chkCommand <> "Insert" Then
            ShowGrid()
        End If
        CmbDetail(txtPersonCode.Text)
        lblName.Text = TmpName
        If Lang = "E" Then
            lblPersonData.Text = CmbE
        Else
            lblPersonData.Text = CmbT
        End If

    End Sub
    ''' <summary>
    ''' Existing bindings are cleared first, because binding the same Text property twice raises an
    ''' error.
    ''' </summary>
    Private Sub BindingPerson()
        txtPersonCode.DataBindings.Clear()
        txtPersonID.DataBindings.Clear()
        txtPersonCode.DataBindings.Add("text", ds, "Person.PersonCode")
        txtPersonID.DataBindings.Add("text", ds, "Person.PersonID")
    End Sub
    Private Sub GetGuarantee()
        sqlStr = "Select *  from WFP_GuaranteeEmp Order by GuaranteeID  "
        Try
            dsLG.Tables("LG").Clear()
        Catch ex As Exception
        End Try
        daLG.GetDataset(dsLG, sqlStr, "LG")

    End Sub
    ''' <summary>
    ''' Binds the date, amount, bank and payment controls to the current LG row.
    ''' </summary>
    Private Sub BindingCtrl()
        txtBonusID.DataBindings.Clear()
        clcDDate.DataBindings.Add("bindablevalue", dsLG, "LG.DeductDate")
        clcBDate.DataBindings.Add("bindablevalue", dsLG, "LG.BankDate")
        clcPBDate.DataBindings.Add("bindablevalue", dsLG, "LG.PayBackDate")
        clcCashDate.DataBindings.Add("bindablevalue", dsLG, "LG.CashDate")
        txtMemo.DataBindings.Add("text", dsLG, "LG.GMemo")
        txtGAmount.DataBindings.Add("text", dsLG, "LG.GAmount")
        txtBranchBank.DataBindings.Add("text", dsLG, "LG.BranchBank")
        txtAccno.DataBindings.Add("text", dsLG, "LG.Accno")
        MccBank.DataBindings.Add("text", dsLG, "LG.BankName")
        NudPayAmount.DataBindings.Add("text", dsLG, "LG.PayAmount")
        NudPayPeriod.DataBindings.Add("text", dsLG, "LG.PayPeriod")
        NudPayPeriodM.DataBindings.Add("text", dsLG, "LG.PayPeriodM")
        txtGCash.DataBindings.Add("text", dsLG, "LG.Cash")
        ' Check Radio
        If NudPayAmount.Value > 0 Then
            OptNonPeriod.Checked = True
        Else
            OptPeriod.Checked = True
        End If


    End Sub
    ''' <summary>
    ''' Copies the bank, the check boxes and the pay type from GridEX1's current row, as ShowGrid
    ''' does, but converts the flags with CBool. It does nothing when LG is empty.
    ''' </summary>
    Private Sub ShowOther()
        Dim PayTypeGuarantee2 As String
        Dim ToBank As Boolean
        Dim PayBack As Boolean
        If dsLG.Tables("LG").Rows.Count = 0 Then
            Exit Sub
        End If
        MccBank.Text = Trim(GridEX1.GetValue("BankName") & "")
        ToBank = CBool(GridEX1.GetValue("ToBank"))
        If ToBank Then
            chkToBank.Checked = True
        Else
            chkToBank.Checked = False
        End If
        PayBack = CBool(GridEX1.GetValue("PayBack"))
        If PayBack Then
            chkPayback.Checked = True
        Else
            chkPayback.Checked = False
        End If
        PayTypeGuarantee2 = CStr(GridEX1.GetValue("PayType"))

        If PayTypeGuarantee2 = "M" Then
            OptNonPeriod.Checked = True
        Else
            OptPeriod.Checked = True
        End If

        ' Check ว่ากดปิดจากปุ่มชื่อไหน
        ChkClose = "N"


    End Sub
    ''' <summary>
    ''' The bindings are removed first so the controls stop following the LG current row, and the
    ''' blank values set below stay in the controls.
    ''' </summary>
    Private Sub ClearCtrl()
        clcDDate.DataBindings.Clear()
        clcBDate.DataBindings.Clear()
        clcPBDate.DataBindings.Clear()
        clcCashDate.DataBindings.Clear()

        txtMemo.DataBindings.Clear()
        txtGAmount.DataBindings.Clear()
        txtBranchBank.DataBindings.Clear()
        txtAccno.DataBindings.Clear()
        MccBank.DataBindings.Clear()
        NudPayAmount.DataBindings.Clear()
        NudPayPeriod.DataBindings.Clear()
        NudPayPeriodM.DataBindings.Clear()
        txtGCash.DataBindings.Clear()
        lblName.Text = ""
        lblPersonData.Text = ""
        txtBonusID.Text = ""
        txtPersonCode.Text = ""
        txtPersonID.Text = ""
        txtGAmount.Text = ""
        txtBranchBank.Text = ""
        txtAccno.Text = ""
        MccBank.Text = ""
        chkToBank.Checked = False
        chkPayback.Checked = False
        NudPayAmount.Value = 0
        NudPayPeriod.Value = 0
        NudPayPeriodM.Value = 0
        txtMemo.Text = ""
        txtGCash.Text = ""
        ' IsNullDate makes the calendar controls show no date.
        clcDDate.IsNullDate = True
        clcBDate.IsNullDate = True
        clcPBDate.IsNullDate = True
        clcCashDate.IsNullDate = True

        Cleargrid()
    End Sub
    Private Sub Cleargrid()
    End Sub



End Class
