' Shows employees who have guarantee records and, for the selected one, the guarantee header and
' its detail lines, with the guarantee fields bound to text, numeric, date and combo controls.
' Load fills the person list, binds the person code and ID boxes to it, loads every guarantee into
' dsLG, binds the edit controls to that table, and moves its current row to the shown person with
' FindDetail. Typing a code and pressing Enter re-queries person, name and category data and
' refreshes the guarantee grids. Option Compare Text makes string tests case-insensitive, so
' "insert" equals "Insert" and "m" equals "M".
Option Compare Text

Partial Public Class frmGuaranteeOut
    Inherits System.Windows.Forms.Form

#Region "Var."

#Region "DTO"
    ''' <summary>
    ''' Each query has its own adapter and dataset pair, so reloading one table never clears
    ''' another; the four pairs serve bank names, the shown person's guarantees, their detail lines,
    ''' the person lists and all guarantees (LG).
    ''' </summary>
    Private daBankName As New Mydata(adoConn)
    Private dsBankName As New DataSet
    Private TmpName As String
    Private daGua As New Mydata(adoConn)
    Private dsGua As New DataSet
    Private daGuaDetail As New Mydata(adoConn)
    Private dsGuaDetail As New DataSet
    Private da As New Mydata(adoConn)
    Private ds As New DataSet
    Private daLG As New Mydata(adoConn)
    Private dsLG As New DataSet
    ''' <summary>
    ''' Shared result of the last DataTable.Select, overwritten by FindPersonID, FindPersonName and
    ''' FindPersonCode.
    ''' </summary>
    Private ndr() As DataRow
    Private dv As DataView
#End Region

    ''' <summary>
    ''' Compared with "Insert" in the person-code Enter handler to decide whether the guarantee grid
    ''' is refreshed.
    ''' </summary>
    Private chkCommand As String
    Private GroupBy As String
    Private sql As String
    ''' <summary>
    ''' Salary of the person last matched by FindPersonCode; a missing or null salary gives 0
    ''' through Val.
    ''' </summary>
    Private TmpSalary As Double
    ''' <summary>
    ''' English and Thai one-line summaries of the person's six categories and position, built by
    ''' CmbDetail and shown in lblPersonData by language.
    ''' </summary>
    Private CmbE, CmbT As String
#End Region

#Region "Controls"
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
    ''' <summary>
    ''' Its drop-down list comes from dsBankName while its text is bound to the current LG row's
    ''' BankName.
    ''' </summary>
    Friend WithEvents MccBank As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtGCash As System.Windows.Forms.TextBox
    Friend WithEvents clcCashDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents clcOut As Janus.Windows.CalendarCombo.CalendarCombo
#End Region

    Private Sub frmGuaranteeOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 0
        Me.Left = 0
        SetLabel()
        ' Moves the person grid into the first button-bar group and docks it to fill that group.
        ButtonBar1.Groups(0).ContainerControl.Controls.Add(GridEX2)
        GridEX2.Dock = DockStyle.Fill
        Me.Dock = DockStyle.Fill
        GetCombo()
        GroupBox1.Enabled = False

        'Fill Data
        GetPerson()
        ' The person code and ID boxes must be bound before FindPersonID, which reads the ID of
        ' the current Person row from txtPersonID.
        BindingPerson()
        FindPersonID(txtPersonID.Text)

        'Fill Bonus ID
        GetGuarantee()
        ' BindingCtrl must run before GetBankName, which saves and re-adds the "text" binding this
        ' step creates on MccBank.
        BindingCtrl()

        GetBankName()
        ' Moves the LG currency position to the first guarantee of the shown person, so the bound
        ' controls show that record.
        FindDetail(txtPersonID.Text)

        'Show Interface 
        If ds.Tables("Person").Rows.Count = 0 Then
            ' With no persons, the toolbar is set to its no-data state and the guarantee grids are
            ' never filled.
            ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NODATA, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
        Else
            ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.NoEdit, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))

            ShowGrid()
            GroupBy = "Cmb1ID"
            SetGroup()
        End If

        If Lang = "E" Then
        End If
    End Sub

    ''' <summary>
    ''' Loads distinct bank names and makes them MccBank's list without losing its text binding to
    ''' LG.BankName.
    ''' </summary>
    Private Sub GetBankName()
        sqlStr = "SELECT Distinct  BankName  FROM  PRM_BankName Order by BankName "
        Try
            ' On the first call the table does not exist yet, so Tables returns Nothing and Clear
            ' throws; the empty Catch lets that first load go ahead, and later calls empty the
            ' table before refilling it.
            dsBankName.Tables("TBankName").Clear()
        Catch ex As Exception

        End Try
        daBankName.GetDataset(dsBankName, sqlStr, "TBankName")
        ' With no bank names, the list and existing bindings stay as they are.
        If dsBankName.Tables("TBankName").Rows.Count = 0 Then Exit Sub

        ' SetDataBinding is preceded by clearing all bindings, so the text binding is kept aside
        ' and restored afterwards; if BindingCtrl has not run, there is nothing to restore.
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
    ''' Fills the Person table with employees that have at least one guarantee row (inner join on
    ''' WFP_GuaranteeEmp, so DISTINCT drops duplicates), limited by company and the shared user and
    ''' status filters, ordered by code.
    ''' </summary>
    Private Sub GetPerson()
        sql = " SELECT DISTINCT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, " & _
              "PNT_Person.LnameT, PNT_Person.FnameE, " & _
              "                      PNT_Person.LnameE, PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, " & _
              "PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, " & _
              "        PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID, PNT_Person.Salary ,EndDate" & _
              " FROM         PNT_Person INNER JOIN " & _
              "                     WFP_GuaranteeEmp  ON PNT_Person.PersonID = WFP_GuaranteeEmp.PersonID  " & _
              " where (PNT_Person.CompanyID IN(" & CompanyID & ")) and " & WhereUser & WherePersonStatus0 & " and ChkDeletePerson=1" & _
              " Order by PNT_Person.PersonCode"
        Try
            ds.Tables("Person").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sql, "Person")
        GridEX2.SetDataBinding(ds, "Person")
    End Sub

    ''' <summary>
    ''' Reloads the detail grid for whichever guarantee is current in GridEX1; the local named
    ''' PersonID holds that row's GuaranteeID.
    ''' </summary>
    Private Sub ShowGridDetail()
        Dim PersonID As Long = CType(GridEX1.GetValue("GuaranteeID"), Long)
        sqlStr = "SELECT     * FROM         WFP_GuaranteeEmpDetail  Where  GuaranteeID = " & PersonID & "  Order By Ord"
        Try
            dsGuaDetail.Tables("GuaranteeDetail").Clear()
        Catch ex As Exception

        End Try
        daGuaDetail.GetDataset(dsGuaDetail, sqlStr, "GuaranteeDetail")
        GridEX3.DataSource = dsGuaDetail.Tables("GuaranteeDetail")
    End Sub

    ''' <summary>
    ''' Loads the shown person's guarantees into GridEX1, the detail lines of its current row into
    ''' GridEX3, then sets the check boxes and period options from that row. An empty ID box gives
    ''' Val = 0, so the query asks for PersonID 0.
    ''' </summary>
    Private Sub ShowGrid()
        sql = "SELECT    *   FROM         WFP_GuaranteeEmp Where PersonID = " & _
              CLng(Val(txtPersonID.Text)) & "  "
        Try
            dsGua.Tables("Gua").Clear()
        Catch ex As Exception

        End Try
        daGua.GetDataset(dsGua, sql, "Gua")
        GridEX1.DataSource = dsGua.Tables("Gua")
        If dsGua.Tables("Gua").Rows.Count > 0 Then
        End If

        Dim PersonID As Long = CType(GridEX1.GetValue("GuaranteeID"), Long)
        sqlStr = "SELECT     * FROM         WFP_GuaranteeEmpDetail  Where  GuaranteeID = " & PersonID & "  Order By Ord"
        Try
            dsGuaDetail.Tables("GuaranteeDetail").Clear()
        Catch ex As Exception

        End Try
        daGuaDetail.GetDataset(dsGuaDetail, sqlStr, "GuaranteeDetail")
        GridEX3.DataSource = dsGuaDetail.Tables("GuaranteeDetail")

        ' With no guarantee the flags and options keep their previous values.
        If dsGua.Tables("Gua").Rows.Count = 0 Then
            Exit Sub
        End If

        Dim TmpStr As String
        TmpStr = CType(GridEX1.GetValue("ToBank"), String)
        ' The string is converted back to Boolean, so "True"/"False" or numeric text such as
        ' "1"/"0" decide the check state.
        If CType(TmpStr, Boolean) Then
            chkToBank.Checked = True
        Else
            chkToBank.Checked = False
        End If

        TmpStr = CType(GridEX1.GetValue("PayBack"), String)
        If CType(TmpStr, Boolean) Then
            chkPayback.Checked = True
        Else
            chkPayback.Checked = False
        End If

        Dim PayTypeStr As String
        PayTypeStr = CType(GridEX1.GetValue("PayType"), String)
        ' PayType "M" selects the non-period option; any other value, including empty, selects the
        ' period option.
        If PayTypeStr = "M" Then
            OptNonPeriod.Checked = True
        Else
            OptPeriod.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Builds CmbT and CmbE from the first row matching the code. The inner join on PNM_Cmb5 means
    ''' a person whose Cmb5ID has no match returns no row, and both summaries become empty; the
    ''' other lookups are outer joins. Quotes in the code are doubled for the SQL literal.
    ''' </summary>
    Sub CmbDetail(ByVal PersonCode As String)
        sql = "SELECT    Pnt_Person.FNameT , LNameT,  PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.Cmb1ID, PNM_Cmb1.Cmb1Code, " & _
              "PNM_Cmb1.Cmb1NameT,  " & _
              "  PNM_Cmb1.Cmb1NameE, PNT_Person.Cmb2ID, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, " & _
              "PNM_Cmb2.Cmb2NameE,  " & _
              " PNT_Person.Cmb3ID, PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNT_Person.Cmb4ID, " & _
              " PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNT_Person.Cmb5ID, PNM_Cmb5.Cmb5Code, " & _
              "    PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNT_Person.cmb6ID, PNM_Cmb6.Cmb6Code, PNM_Cmb6.Cmb6NameT, " & _
              "    PNM_Cmb6.Cmb6NameE, PNT_Person.PositionID, PNM_Position.PositionCode, PNM_Position.PositionNameT,  " & _
              "       PNM_Position.PositionNameE  " & _
              "FROM         PNT_Person INNER JOIN  " & _
              "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
              "PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
              "PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
              "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
              "PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
              "PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
              "PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where (CompanyID IN(" & CompanyID & ")) and PNT_Person.PersonCode='" & _
              Replace(PersonCode, "'", "''") & "'"

        Dim dsOld As DataSet
        dsOld = New DataSet
        Dim daOld As New Mydata(ModulClass.adoConn)
        Try
            dsOld.Tables("Old").Clear()
        Catch ex As Exception

        End Try
        daOld.GetDataset(dsOld, sql, "Old")
        If dsOld.Tables("Old").Rows.Count <> 0 Then
            ' Each part is a caption from LabelT (indexes 0 to 5) followed by the category name;
            ' the position is preceded by a fixed Thai caption. CmbE repeats this with LabelE and
            ' English names.
            CmbT = LabelT(0) & " " & dsOld.Tables("Old").Rows(0)!Cmb1NameT & "," & _
            LabelT(1) & " " & dsOld.Tables("Old").Rows(0)!Cmb2NameT & "," & _
            LabelT(2) & " " & dsOld.Tables("Old").Rows(0)!Cmb3NameT & "," & _
            LabelT(3) & " " & dsOld.Tables("Old").Rows(0)!Cmb4NameT & "," & _
            LabelT(4) & " " & dsOld.Tables("Old").Rows(0)!Cmb5NameT & "," & _
            LabelT(5) & " " & dsOld.Tables("Old").Rows(0)!Cmb6NameT & ", " & _
            "ตำแหน่ง " & dsOld.Tables("Old").Rows(0)!PositionNameT

            CmbE = LabelE(0) & " " & dsOld.Tables("Old").Rows(0)!Cmb1NameE & "," & _
            LabelE(1) & " " & dsOld.Tables("Old").Rows(0)!Cmb2NameE & "," & _
            LabelE(2) & " " & dsOld.Tables("Old").Rows(0)!Cmb3NameE & "," & _
            LabelE(3) & " " & dsOld.Tables("Old").Rows(0)!Cmb4NameE & "," & _
            LabelE(4) & " " & dsOld.Tables("Old").Rows(0)!Cmb5NameE & "," & _
            LabelE(5) & " " & dsOld.Tables("Old").Rows(0)!Cmb6NameE & ",Position  " & _
            dsOld.Tables("Old").Rows(0)!PositionNameE
        Else
            CmbT = ""
            CmbE = ""
        End If


    End Sub

#Region "txt"
    ''' <summary>
    ''' Looks up the ID in the loaded Person table and, on a match, fills the ID, code and name in
    ''' the current language. CmbDetail runs even without a match, using whatever code the box
    ''' already holds.
    ''' </summary>
    Private Sub FindPersonID(ByVal TmpPersonID As String)
        If TmpPersonID = "" Then Exit Sub

        ndr = ds.Tables("Person").Select("PersonID=" & CLng(Val(TmpPersonID)) & "")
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
    ''' Ignores its argument and searches by ModulClass.PersonCode, which the Enter handler sets
    ''' first. Stores the Thai first and last name in TmpName, or an empty string when no row
    ''' matches.
    ''' </summary>
    Private Sub FindPersonName(ByVal TmpPersonID As String)
        Try
            ds.Tables("PersonName").Clear()
        Catch ex As Exception

        End Try
        sql = "SELECT PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.Salary,PNT_Person.JGID,PNM_JG.JG,CASE WHEN TypeProcessSalary = 'D' THEN 'รายวัน' ELSE 'รายเดือน' END AS TypeProcess" & _
              " FROM PNT_Person LEFT OUTER JOIN PNM_JG ON PNT_Person.JGID = PNM_JG.JGID" & _
              " where (CompanyID IN(" & CompanyID & ")) and PersonCOde='" & Replace(ModulClass.PersonCode, "'", "''") & _
              "' and " & WhereUser & WherePersonStatus1 & " And ChkDeletePerson = 1"
        da.GetDataset(ds, sql, "PersonName")
        ndr = ds.Tables("PersonName").Select("PersonCode='" & Replace(ModulClass.PersonCode, "'", "''") & "'")
        If ndr.Length = 0 Then
            TmpName = ""
            Exit Sub
        End If
        TmpName = ndr(0)("FnameT") & "   " & ndr(0)("LnameT")
    End Sub
    ''' <summary>
    ''' Loads all persons of the company and filters by code in memory. With no match the ID box
    ''' becomes "0" and both labels are cleared; otherwise the ID and TmpSalary are taken from the
    ''' row.
    ''' </summary>
    Private Sub FindPersonCode(ByVal TmpPersonCode As String)
        Try
            ds.Tables("PersonDetail").Clear()
        Catch ex As Exception

        End Try
        sql = "SELECT PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT,PNT_Person.LnameT ,Salary " & _
              "From PNT_Person where (CompanyID IN(" & CompanyID & ")) " & _
              " and " & WhereUser & " And ChkDeletePerson = 1"
        da.GetDataset(ds, sql, "PersonDetail")
        ndr = ds.Tables("PersonDetail").Select("PersonCode='" & Replace(TmpPersonCode, "'", "''") & "'")
        If ndr.Length = 0 Then
            txtPersonID.Text = 0
            lblName.Text = ""
            lblPersonData.Text = ""
            Exit Sub
        End If
        txtPersonID.Text = ndr(0)("PersonID")
        TmpSalary = Val(ndr(0)("Salary") & "")
    End Sub

    ''' <summary>
    ''' Finds the first LG row whose PersonID equals col in a view sorted by PersonID, then searches
    ''' the form's currency manager for that same DataRow and moves its position there, which moves
    ''' every control bound to LG. A miss (Find returns -1) leaves the position unchanged.
    ''' </summary>
    Private Sub FindDetail(ByVal col As String)
        If col = "" Then Exit Sub
        dv = New DataView(dsLG.Tables("LG"))
        dv.Sort = "PersonID"
        Dim row As Double = dv.Find(col)
        If row >= 0 Then
            Dim cm As CurrencyManager = CType(Me.BindingContext(dsLG, "LG"), CurrencyManager)
            For j As Integer = 0 To cm.Count - 1
                If CType(cm.List(j), DataRowView).Row Is dv(CInt(row)).Row Then
                    cm.Position = j
                    Exit For
                End If
            Next
        End If
    End Sub
#End Region

#Region "Bind"
    ''' <summary>
    ''' Each loss of focus re-queries the person list for the typed code.
    ''' </summary>
    Private Sub txtPersonCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPersonCode.LostFocus
        FindPersonCode(txtPersonCode.Text)
    End Sub
    Private Sub txtPersonCode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPersonCode.KeyUp
        If e.KeyCode <> Keys.Enter Then Exit Sub
        If txtPersonCode.Text = "" Then Exit Sub

        ' Must be set before FindPersonName, which reads this shared value rather than its
        ' argument.
        ModulClass.PersonCode = txtPersonCode.Text
        FindPersonCode(txtPersonCode.Text)
        FindPersonName(txtPersonCode.Text)

        ' In insert mode the guarantee grids are left as they are; otherwise they show the new
        ' person's guarantees.
        If chkCommand <> "Insert" Then
            ShowGrid()
        End If

        CmbDetail(txtPersonCode.Text)
        ' TmpName holds the Thai name whatever the language, and overwrites the label even after
        ' FindPersonCode has cleared it on a miss.
        lblName.Text = TmpName
        If Lang = "E" Then
            lblPersonData.Text = CmbE
        Else
            lblPersonData.Text = CmbT
        End If

    End Sub

    ''' <summary>
    ''' Only the two text boxes are unbound first; clcOut's binding is not removed, and the form
    ''' calls this once, from Load.
    ''' </summary>
    Private Sub BindingPerson()
        txtPersonCode.DataBindings.Clear()
        txtPersonID.DataBindings.Clear()

        'For bind data to Text
        txtPersonCode.DataBindings.Add("text", ds, "Person.PersonCode")
        txtPersonID.DataBindings.Add("text", ds, "Person.PersonID")
        clcOut.DataBindings.Add("bindablevalue", ds, "Person.EndDate")

    End Sub

    ''' <summary>
    ''' Loads every guarantee, of all persons, into LG; FindDetail later selects the shown person's
    ''' row within it.
    ''' </summary>
    Private Sub GetGuarantee()
        sqlStr = "Select *  from WFP_GuaranteeEmp Order by GuaranteeID  "
        Try
            dsLG.Tables("LG").Clear()
        Catch ex As Exception

        End Try
        daLG.GetDataset(dsLG, sqlStr, "LG")
    End Sub

    ''' <summary>
    ''' Binds each edit control to a column of the current LG row. Except for txtBonusID, no binding
    ''' is cleared first, so a second call needs ClearCtrl before it to avoid binding the same
    ''' property twice.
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

        ' Reads the value bound from the current row: for example, PayAmount 500 selects the
        ' non-period option, while 0 selects the period option.
        If NudPayAmount.Value > 0 Then
            OptNonPeriod.Checked = True
        Else
            OptPeriod.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Same flags as ShowGrid but reads ToBank and PayBack directly as Boolean; it returns early
    ''' only when no guarantee exists at all in LG, not when GridEX1 is empty.
    ''' </summary>
    Private Sub ShowOther()
        If dsLG.Tables("LG").Rows.Count = 0 Then
            Exit Sub
        End If

        Dim TmpStr As String
        Dim TmpBool As Boolean

        TmpBool = CType(GridEX1.GetValue("ToBank"), Boolean)
        If TmpBool Then
            chkToBank.Checked = True
        Else
            chkToBank.Checked = False
        End If

        TmpBool = CType(GridEX1.GetValue("PayBack"), Boolean)
        If TmpBool Then
            chkPayback.Checked = True
        Else
            chkPayback.Checked = False
        End If

        TmpStr = CType(GridEX1.GetValue("PayType"), String)
        If TmpStr = "M" Then
            OptNonPeriod.Checked = True
        Else
            OptPeriod.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Bindings are removed before the values are reset, so the blanks and zeros are not written
    ''' back into the current LG row. Afterwards BindingCtrl can bind the controls again.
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

        ' Marks the date pickers as empty instead of showing a default date.
        clcDDate.IsNullDate = True
        clcBDate.IsNullDate = True
        clcPBDate.IsNullDate = True
        clcCashDate.IsNullDate = True
        Cleargrid()
    End Sub
    Private Sub Cleargrid()
    End Sub
#End Region

End Class
