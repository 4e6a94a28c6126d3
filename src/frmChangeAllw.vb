' Shows the allowance history of one chosen person and fills edit controls from the history row
' that is currently selected. On load the form fills the lookup combos and loads the people who
' have history into GridEX2, which sits inside the button bar. It then sets the toolbar state
' according to whether any such person was found. Person data lives in ds (tables "Person" and
' "PersonDetail"), and history rows live in dsGrid ("ShowGrid"). txtPersonID is the shared key:
' FindPersonID and FindPersonCode set it, ShowGrid reads it, and ShowDetailAll copies the row at
' the current binding position into the controls unless ChkCommand is "Insert".
Option Compare Text
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmChangeAllw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the person tables into ds. The history grid uses its own daGrid and dsGrid, so
    ''' reloading one grid's table does not touch the other.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    ''' <summary>
    ''' Holds the result of the last DataTable.Select run by FindPersonID or FindPersonCode. Each
    ''' search overwrites it.
    ''' </summary>
    Dim ndr() As DataRow
    Dim dv As DataView
    ''' <summary>
    ''' Set to "Cmb1ID" just before SetGroup, and only when the person list is not empty.
    ''' </summary>
    Dim GroupBy As String
    ''' <summary>
    ''' When this equals "Insert", ShowGrid and ShowDetailAll leave the edit controls alone, so
    ''' values being typed for a new row are not overwritten by the selected history row.
    ''' </summary>
    Dim ChkCommand As String
    ''' <summary>
    ''' Filled by FindPersonCode with lookup names in the current language. A missing lookup gives
    ''' an empty string rather than DBNull.
    ''' </summary>
    Dim Cmb1Name, Cmb2Name, Cmb3Name, Cmb4Name, Cmb5Name, Cmb6Name, PositionName As String
    Dim EmpType As String
    Dim TypeProcess As String
    Dim StartDate As String
    Dim TmpPersonCode As String
    Dim P1, P2, P3, P4, P5 As Integer

    Dim daGrid As New Mydata(adoConn)
    Dim dsGrid As New DataSet

    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents ButtonBar1 As Janus.Windows.ButtonBar.ButtonBar
    Friend WithEvents ButtonBarContainerControl1 As Janus.Windows.ButtonBar.ButtonBarContainerControl
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtOldSalary As System.Windows.Forms.TextBox
    Friend WithEvents txtDetail As System.Windows.Forms.TextBox
    Friend WithEvents ccbSaveDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtPersonID As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkP5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkP4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkP3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkP2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkP1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDetailName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccbEDOld As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccbSDOld As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtAllwNew As System.Windows.Forms.TextBox
    Friend WithEvents ccbSDNew As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtAllwOld As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPO5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPO4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPO3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPO2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPO1 As System.Windows.Forms.CheckBox
    Friend WithEvents ccbEDNew As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtHistoryAllwID As System.Windows.Forms.TextBox


    ''' <summary>
    ''' Restores the main window caption that the Load handler extended with this screen's title.
    ''' </summary>
    Private Sub frmChangeAllw_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        FMain.Text = ModuleNameCompany
    End Sub

    ''' <summary>
    ''' The order matters: combos and the person list are loaded before ShowGrid, and the row count
    ''' of ds "Person" decides the toolbar state below. ShowGrid("") adds no extra filter, so it
    ''' loads every history row for whatever person is in txtPersonID.
    ''' </summary>
    Private Sub frmChangeSalary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Record income / deduction regular ]"
        Else
            FMain.Text = ModuleNameCompany & " [ บันทึกการปรับรายได้ประจำ]"
        End If
        Me.Top = 0
        Me.Left = 0

        SetLabel()
        ' Moves GridEX2 into the first button-bar group's container and docks it to fill that
        ' panel.
        ButtonBar1.Groups(0).ContainerControl.Controls.Add(GridEX2)
        GridEX2.Dock = DockStyle.Fill
        Me.Dock = DockStyle.Fill
        ' The detail group box starts disabled.
        GroupBox1.Enabled = False

        GetCombo()
        GetPerson()
        BindingPerson()
        ComboDetailAllow()
        ShowGrid("")

        ' Program types 2 and 3 use ToolsBarADEEco with no permission arguments. Every other type
        ' passes the CkAdd, CkEdit and CkDel results for 120 to ToolsBarADE.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ' An empty person list puts the toolbar in the NODATA state and skips grouping.
            ' Otherwise the toolbar is in NormalNoEdit state and the grid is grouped by Cmb1ID.
            If ds.Tables("Person").Rows.Count = 0 Then
                ToolsBarADEEco(tlbMenubar, mDBType.NODATA)
            Else
                ToolsBarADEEco(tlbMenubar, mDBType.NormalNoEdit)
                GroupBy = "Cmb1ID"
                SetGroup()
            End If
        Else
            If ds.Tables("Person").Rows.Count = 0 Then
                ToolsBarADE(tlbMenubar, mDBType.NODATA, CkAdd(120), CkEdit(120), CkDel(120))
            Else
                ToolsBarADE(tlbMenubar, mDBType.NormalNoEdit, CkAdd(120), CkEdit(120), CkDel(120))
                GroupBy = "Cmb1ID"
                SetGroup()
            End If
        End If

        ' For English, the combo display and the grid name columns are switched to the English
        ' fields. The grid columns are addressed by index (3 and 4), so reordering the grid's
        ' columns would switch the wrong ones.
        If Lang = "E" Then
            App.SetCtrl(Me, GroupBox1, GroupBox2, GroupBox3, GroupBox5, Panel1, ButtonBar1, ButtonBarContainerControl1)

            cmbDetailName.DataMember = "IncomeNameE"
            cmbDetailName.DisplayMember = "IncomeNameE"

            GridEX2.RootTable.Columns(3).DataMember = "FnameE"
            GridEX2.RootTable.Columns(4).DataMember = "lnameE"
        End If


    End Sub

    'Get All Combo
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
    ''' Builds an in-memory lookup table with two rows: "D" paired with the daily label and "M" with
    ''' the monthly label. Because ds.Tables.Add rejects a second table with the same name, this can
    ''' only run once per DataSet.
    ''' </summary>
    Private Sub GetTypeProcess()
        Dim dr As DataRow

        Dim dt As New DataTable
        dt.TableName = "TypeProcess"
        dt.Columns.Add(New DataColumn("TypeProcessSalary", GetType(String)))
        dt.Columns.Add(New DataColumn("TypeT", GetType(String)))

        ds.Tables.Add(dt)

        dr = ds.Tables("TypeProcess").NewRow
        dr("TypeProcessSalary") = "D"
        dr("TypeT") = "รายวัน"
        ds.Tables("TypeProcess").Rows.Add(dr)

        dr = ds.Tables("TypeProcess").NewRow
        dr("TypeProcessSalary") = "M"
        dr("TypeT") = "รายเดือน"
        ds.Tables("TypeProcess").Rows.Add(dr)

    End Sub

    Private Sub GetJG()

    End Sub

    ''' <summary>
    ''' The inner join to PRT_HistoryAllwance limits the list to people with at least one history
    ''' row. Grouping on every selected column then collapses each person's many history rows into
    ''' one row. Rows are also filtered by WhereUser, by ChkDeletePerson = 1 and by the CompanyID
    ''' list, and are sorted by PersonCode.
    ''' </summary>
    Private Sub GetPerson()
        sqlStr = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, PNT_Person.LnameT," & _
            "PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, " & _
            "PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID " & _
            "FROM  PNT_Person INNER JOIN PRT_HistoryAllwance ON PNT_Person.PersonID = PRT_HistoryAllwance .PersonID where " & WhereUser & " and ChkDeletePerson=1 and (CompanyID IN(" & CompanyID & ")) " & _
            "GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, PNT_Person.FnameT, " & _
            "PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.PositionID, PNT_Person.Cmb1ID, " & _
            "PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, " & _
            "PNT_Person.cmb6ID, PNT_Person.SexID " & _
            "Order by PNT_Person.PersonCode"

        ' On the first call the "Person" table does not exist yet, so Clear throws and the
        ' exception is ignored. On later calls the old rows are emptied before the reload.
        Try
            ds.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Person")
        GridEX2.SetDataBinding(ds, "Person")
    End Sub

    ''' <summary>
    ''' TmpWhIncome is appended as-is after the PersonID condition, so it must be empty or begin
    ''' with its own "and ...". With an empty txtPersonID nothing happens and GridEX1 keeps its
    ''' previous rows. Val turns non-numeric text into 0.
    ''' </summary>
    Private Sub ShowGrid(ByVal TmpWhIncome As String)
        If txtPersonID.Text = "" Then
        Else
            sqlStr = "SELECT  *  FROM  PRT_HistoryAllwance where PersonID=" & Val(txtPersonID.Text) & " " & TmpWhIncome
            Try
                dsGrid.Tables("ShowGrid").Clear()
            Catch ex As Exception
            End Try
            daGrid.GetDataset(dsGrid, sqlStr, "ShowGrid")
            GridEX1.SetDataBinding(dsGrid, "ShowGrid")
            ' Skipped while inserting so the controls keep the new values being entered.
            If Not ChkCommand = "Insert" Then
                ShowDetailAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing for an empty history table or in insert mode. Otherwise the binding-context
    ''' position is used directly as an index into Rows.
    ''' </summary>
    Private Sub ShowDetailAll()
        If dsGrid.Tables("ShowGrid").Rows.Count <= 0 Or ChkCommand = "Insert" Then
        Else
            txtHistoryAllwID.Text = CStr(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("HistoryAllwID"))
            txtAllwOld.Text = CStr(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("AmountAllwOld"))
            ' DBNull dates are shown by setting IsNullDate rather than by assigning a value. The
            ' same pattern repeats for every date below.
            If IsDBNull(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("SDDateOld")) Then
                ccbSDOld.IsNullDate = True
            Else
                ccbSDOld.IsNullDate = False
                ccbSDOld.Value = CDate(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("SDDateOld"))
            End If
            If IsDBNull(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("EDDateOld")) Then
                ccbEDOld.IsNullDate = True
            Else
                ccbEDOld.IsNullDate = False
                ccbEDOld.Value = CDate(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("EDDateOld"))
            End If
            ' All five boxes are cleared first, so flags from the previously shown row cannot stay
            ' ticked when the new row's flag is False.
            chkP1.Checked = False
            chkP2.Checked = False
            chkP3.Checked = False
            chkP4.Checked = False
            chkP5.Checked = False
            If dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("P1") = True Then chkP1.Checked = True
            If dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("P2") = True Then chkP2.Checked = True
            If dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("P3") = True Then chkP3.Checked = True
            If dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("P4") = True Then chkP4.Checked = True
            If dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("P5") = True Then chkP5.Checked = True
            ' The combo is positioned by the row's IncomeAuto value, not by a display name.
            cmbDetailName.Value = dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("IncomeAuto")
            txtAllwNew.Text = CStr(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("AmountAllw"))
            If IsDBNull(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("SDDate")) Then
                ccbSDNew.IsNullDate = True
            Else
                ccbSDNew.IsNullDate = False
                ccbSDNew.Value = CDate(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("SDDate"))
            End If
            If IsDBNull(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("EDDate")) Then
                ccbEDNew.IsNullDate = True
            Else
                ccbEDNew.IsNullDate = False
                ccbEDNew.Value = CDate(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("EDDate"))
            End If
            ' Concatenating with "" turns a DBNull comment into an empty string before CStr runs.
            txtDetail.Text = CStr(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("CommentAllw") & "")
            If IsDBNull(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("RecDate")) Then
                ccbSaveDate.IsNullDate = True
            Else
                ccbSaveDate.IsNullDate = False
                ccbSaveDate.Value = CDate(dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("RecDate"))
            End If
            ' The "PO" boxes mirror P1Old–P5Old, the flags before the change, while the "P" boxes
            ' above mirror the new P1–P5. Both sets are reset first for the same reason.
            chkPO1.Checked = False
            ChkPO2.Checked = False
            chkPO3.Checked = False
            chkPO4.Checked = False
            chkPO5.Checked = False
            If dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("P1Old") = True Then chkPO1.Checked = True
            If dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("P2Old") = True Then ChkPO2.Checked = True
            If dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("P3Old") = True Then chkPO3.Checked = True
            If dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("P4Old") = True Then chkPO4.Checked = True
            If dsGrid.Tables("ShowGrid").Rows(Me.BindingContext(dsGrid, "ShowGrid").Position)("P5Old") = True Then chkPO5.Checked = True
        End If
    End Sub

#Region "Find PersonID or Code"
    ''' <summary>
    ''' Searches only the cached "Person" table, not the database. When there is no match,
    ''' txtPersonID and Label16 keep their previous values. PersonID is placed unquoted into the
    ''' filter expression, so it must be numeric text.
    ''' </summary>
    Private Sub FindPersonID(ByVal PersonID As String)

        ndr = ds.Tables("Person").Select("PersonID=" & PersonID & " ")
        If ndr.Length = 0 Then
            Exit Sub
        End If
        txtPersonID.Text = CStr(ndr(0)("PersonID"))

        If Lang = "E" Then
            Label16.Text = CStr(ndr(0)("FnameE") & "   " & ndr(0)("LnameE"))
        Else
            Label16.Text = CStr(ndr(0)("FnameT") & "   " & ndr(0)("LnameT"))
        End If

    End Sub

    ''' <summary>
    ''' This searches the database for any non-deleted person in the company, not only the cached
    ''' list of people with history. A code typed here can therefore select someone whose history
    ''' grid is empty. A code that matches no one empties txtPersonID.
    ''' </summary>
    Private Sub FindPersonCode(ByVal PersonCode As String)
        ' Same pattern as in GetPerson: the first call finds no table and ignores the exception.
        Try
            ds.Tables("PersonDetail").Clear()
        Catch ex As Exception
        End Try


        ' The LEFT joins keep the person even when a lookup row is missing. The missing names come
        ' back as DBNull and become "" below. TypeProcess is computed in SQL: 'D' gives the daily
        ' label, and any other value, including NULL, gives the monthly label. Single quotes in
        ' the code are doubled for the SQL literal.
        sql = "SELECT PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.StartDate , PNT_Person.FnameT,PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary," & _
              "PNM_Cmb1.Cmb1NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3NameT, " & _
              "PNM_EmpType.EmpTypeNameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Position.PositionNameT," & _
              "PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameE, " & _
              "PNM_Cmb6.Cmb6NameE, PNM_Cmb5.Cmb5NameE, PNM_Position.PositionNameE,CASE WHEN PNT_Person.TypeProcessSalary = 'D' THEN 'รายวัน' ELSE 'รายเดือน' END AS TypeProcess " & _
              "FROM   PNT_Person LEFT OUTER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
              "          PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
              " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
              "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
              "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
              "      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
              "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
              "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID where (CompanyID IN(" & CompanyID & ")) and PersonCOde='" & Replace(PersonCode, "'", "''") & "' and " & WhereUser & " And ChkDeletePerson = 1 "

        da.GetDataset(ds, sql, "PersonDetail")

        ' Re-selects by code inside the freshly loaded table. Quotes are doubled again because
        ' DataTable filter expressions use the same quoting rule.
        ndr = ds.Tables("PersonDetail").Select("PersonCode='" & Replace(PersonCode, "'", "''") & "'")
        If ndr.Length = 0 Then
            txtPersonID.Text = ""
            Exit Sub
        End If

        ' The two branches differ only in reading English or Thai name columns. EmpType reads
        ' EmpTypeNameT in both branches.
        If Lang = "E" Then
            txtPersonID.Text = CStr(ndr(0)("PersonID"))
            Label16.Text = CStr(ndr(0)("FnameE") & "   " & ndr(0)("LnameE"))
            Cmb1Name = CStr(ndr(0)("Cmb1NameE") & "")
            Cmb2Name = CStr(ndr(0)("Cmb2NameE") & "")
            Cmb3Name = CStr(ndr(0)("Cmb3NameE") & "")
            Cmb4Name = CStr(ndr(0)("Cmb4NameE") & "")
            Cmb5Name = CStr(ndr(0)("Cmb5NameE") & "")
            Cmb6Name = CStr(ndr(0)("Cmb6NameE") & "")
            PositionName = CStr(ndr(0)("PositionNameE") & "")

            EmpType = CStr(ndr(0)("EmpTypeNameT") & "")
            TmpPersonCode = CStr(ndr(0)("PersonCode") & "")
            TypeProcess = CStr(ndr(0)("TypeProcess") & "")
            ' The "dd/MMM/yyyy" pattern gives a two-digit day, an abbreviated month name and a
            ' four-digit year, with slashes between.
            StartDate = Format(ndr(0)("StartDate"), "dd/MMM/yyyy")

            ' The current Salary from the person record becomes the old-salary value shown on the
            ' form.
            txtOldSalary.Text = CStr(ndr(0)("Salary"))

        Else
            txtPersonID.Text = CStr(ndr(0)("PersonID"))
            Label16.Text = CStr(ndr(0)("FnameT") & "   " & ndr(0)("LnameT"))
            Cmb1Name = CStr(ndr(0)("Cmb1NameT") & "")
            Cmb2Name = CStr(ndr(0)("Cmb2NameT") & "")
            Cmb3Name = CStr(ndr(0)("Cmb3NameT") & "")
            Cmb4Name = CStr(ndr(0)("Cmb4NameT") & "")
            Cmb5Name = CStr(ndr(0)("Cmb5NameT") & "")
            Cmb6Name = CStr(ndr(0)("Cmb6NameT") & "")
            PositionName = CStr(ndr(0)("PositionNameT") & "")

            EmpType = CStr(ndr(0)("EmpTypeNameT") & "")
            TmpPersonCode = CStr(ndr(0)("PersonCode") & "")
            TypeProcess = CStr(ndr(0)("TypeProcess") & "")
            StartDate = Format(ndr(0)("StartDate"), "dd/MMM/yyyy")

            txtOldSalary.Text = CStr(ndr(0)("Salary"))
        End If

    End Sub

#End Region

#Region "Find Detail"
    ''' <summary>
    ''' Builds a DataView sorted by PersonID and uses Find to locate a row with that key. Find
    ''' returns -1 when there is no match, and the binding position then stays where it was. The
    ''' view's row is mapped back to its index in the table with IndexOf, because the binding
    ''' position counts table rows, not view rows. An empty col exits at once.
    ''' </summary>
    Private Sub FindDetail(ByVal col As String)
        Dim Indx As Double
        If col = "" Then
            Exit Sub
        Else
            dv = New DataView(dsGrid.Tables("ShowGrid"))
            dv.Sort = ("PersonID")
            Indx = dv.Find(col)
            If Indx >= 0 Then
                Me.BindingContext(dsGrid, "ShowGrid").Position = dsGrid.Tables("ShowGrid").Rows.IndexOf(dv(CInt(Indx)).Row)
            End If
        End If


    End Sub
#End Region

End Class
