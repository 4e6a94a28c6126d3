' Loads the lookup data for a screen that checks processed records by year, month and period, and
' answers single-person lookups. On Load the form sets the main window caption, fills the period
' and year combos, binds the group and person multi-column combos, and then builds the toolbar.
' Most loaders share the ds and da fields and empty their named table before refilling it, so a
' reload replaces rows instead of adding to them. Because Option Compare Text makes string
' comparisons ignore case, Lang = "E" also matches "e". CmbDetail_ uses its own local DataSet and
' returns its results through public fields.
Option Compare Text
Imports System.Data.SqlClient
Partial Public Class frmBeforeProcessEVSAVIO
    Inherits System.Windows.Forms.Form

    Private TmpName As String
    ''' <summary>
    ''' Built when the form is constructed, so adoConn must already be set at that point.
    ''' </summary>
    Private da As New Mydata(adoConn)
    Private ds As New DataSet
    Private ndr As DataRow()
    Private dv As DataView
    Private sql As String
    ''' <summary>
    ''' Each array has an upper bound of 6, which gives slots 0 to 6; CmbDetail_ fills only slots 1
    ''' to 6.
    ''' </summary>
    Public cmb(6), cmbCode(6) As String
    Public PositionN As String
    Public PositionCode As String

    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents gexBeforeProcess As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbGroup2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson11 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson22 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmbPeriod2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear2 As System.Windows.Forms.ComboBox

#Region "Function"

    ''' <summary>
    ''' Adds two background-colour rules keyed on the resign-status column, whose header and values
    ''' differ by language. The grid's root table must already contain that column. Each call adds
    ''' two more conditions and removes none.
    ''' </summary>
    Public Sub ColorResignstatus()
        Dim NewRow As DataRow
        Dim NewFC As Janus.Windows.GridEX.GridEXFormatCondition
        If Lang = "E" Then
            '-------01
            NewFC = New Janus.Windows.GridEX.GridEXFormatCondition(gexBeforeProcess.RootTable.Columns("Resign status"), Janus.Windows.GridEX.ConditionOperator.Equal, "Regular")
            NewFC.FormatStyle.BackColor = Color.PapayaWhip
            Me.gexBeforeProcess.RootTable.FormatConditions.Add(NewFC)
            '-------02
            NewFC = New Janus.Windows.GridEX.GridEXFormatCondition(gexBeforeProcess.RootTable.Columns("Resign status"), Janus.Windows.GridEX.ConditionOperator.Equal, "Resign")
            NewFC.FormatStyle.BackColor = Color.YellowGreen
            Me.gexBeforeProcess.RootTable.FormatConditions.Add(NewFC)
        Else
            '-------01
            NewFC = New Janus.Windows.GridEX.GridEXFormatCondition(gexBeforeProcess.RootTable.Columns("สถานะคนลาออก"), Janus.Windows.GridEX.ConditionOperator.Equal, "ปกติ")
            NewFC.FormatStyle.BackColor = Color.PapayaWhip
            Me.gexBeforeProcess.RootTable.FormatConditions.Add(NewFC)
            '-------02
            NewFC = New Janus.Windows.GridEX.GridEXFormatCondition(gexBeforeProcess.RootTable.Columns("สถานะคนลาออก"), Janus.Windows.GridEX.ConditionOperator.Equal, "ลาออก")
            NewFC.FormatStyle.BackColor = Color.YellowGreen
            Me.gexBeforeProcess.RootTable.FormatConditions.Add(NewFC)
        End If
    End Sub

    ''' <summary>
    ''' The "Period" table is used for two queries in turn: first for the periods loaded by
    ''' ComboPayroll, then for the distinct years.
    ''' </summary>
    Private Sub GetPeriod()
        Dim i As Integer
        Try
            ' The first time this runs, ds has no "Period" table, so ds.Tables("Period") returns
            ' Nothing. The Catch silently absorbs the resulting exception.
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        cmbPeriod.Items.Clear()
        i = 0

        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ' Insert at index i, counting up from 0, places new items ahead of any existing ones.
            ' Of the four combos, only cmbPeriod is cleared before this loop.
            Me.cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
            Me.cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
        Next

        Try
            ' The period rows are removed here so that the year loop below reads only the year
            ' rows.
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            Me.cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodYear"))
            Me.cmbYear2.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodYear"))
        Next
    End Sub

    'get ชื่อกลุ่มของพนักงาน
    Private Sub GetLabelGroup()
        Try
            ds.Tables("LabelGroup").Clear() 'ลบค่าใน DataSet ออก
        Catch ex As Exception
        End Try
        ComboPayroll.GetLabelGroup(ds, da)
        ' The English display column is chosen later, in Load, after this binding is set.
        cmbGroup2.SetDataBinding(ds, "LabelGroup")
    End Sub

    Public Sub GetPersonList()
        If Lang = "E" Then
            ' The English branch aliases FnameE/LnameE as FnameT/LnameT, so both person combos
            ' bind to the same column names in either language.
            sqlStr = "select PersonID,PersonCode,FnameE as FnameT,LnameE as LnameT from PNT_Person where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"
            Try
                ds.Tables("Person").Clear() 'ลบค่าใน DataSet ออก
            Catch ex As Exception
            End Try
        Else
            sqlStr = "select PersonID,PersonCode,FnameT,LnameT from PNT_Person where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"
            Try
                ds.Tables("Person").Clear()
            Catch ex As Exception
            End Try
        End If

        da.GetDataset(ds, sqlStr, "Person")
        ' Both combos are bound to the one "Person" table. Any later reload of that table, such as
        ' GetPerson, changes the rows of both.
        cmbPerson11.SetDataBinding(ds, "Person")
        cmbPerson22.SetDataBinding(ds, "Person")
    End Sub

#End Region

    Private Sub frmBeforeProcessEVSAVIO_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Puts back the plain company caption, removing the suffix that Load added.
        FMain.Text = ModuleNameCompany
    End Sub
    Private Sub frmBeforeProcessY_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Checking after processing the data(Year / Month / Period) ]"
        Else
            FMain.Text = ModuleNameCompany & " [ ตรวจสอบข้อมูลหลังการประมวลผล (แยกตามปี/เดือน/งวด) ]"
        End If

        Me.Top = 0
        Me.Left = 0
        ' The labels are set before the form fills its parent and before the lookups load.
        SetLabel()
        Me.Dock = Windows.Forms.DockStyle.Fill

        GetPeriod()
        GetLabelGroup()
        GetPersonList()

        ' A value of 2 or 3 selects the eco toolbar. Any other value builds the toolbar from the
        ' add, edit and delete rights stored in slot 16.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ToolsBarADEEco(Me.tlbMenubar, mDBType.NoDataNoADE)
        Else
            ToolsBarADE(Me.tlbMenubar, mDBType.NoDataNoADE, CkAdd(16), CkEdit(16), CkDel(16))
        End If
        gexBeforeProcess.Refresh()


        ' Only English mode changes captions and the group display column here; Thai mode keeps
        ' the text set in the designer.
        If Lang = "E" Then
            SetCtrl(Me, GroupBox4, GroupBox2, gexBeforeProcess)
            Me.Button1.Text = "Export Excel"
            Me.GroupBox1.Text = "Record after processing (by year, month, period)"
            cmbGroup2.DropDownList.DisplayMember = "tblLabelE"
        End If
    End Sub

    ''' <summary>
    ''' Reads the distinct payment years, newest first, into cmbYear only. cmbYear is not cleared,
    ''' and inserting from index 0 places these years ahead of any years already in the list.
    ''' </summary>
    Public Sub Getyear()
        Dim i As Integer
        sqlStr = "select distinct payyear from PRT_Payment order by payyear desc"
        Try
            ds.Tables("Getyear").Clear() 'ลบค่าใน DataSet ออก
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Getyear")
        For i = 0 To ds.Tables("Getyear").Rows.Count - 1
            Me.cmbYear.Items.Insert(i, ds.Tables("Getyear").Rows(i)("payyear"))
        Next
    End Sub


    ''' <summary>
    ''' Both language branches build the same query. The result replaces the "Person" table that the
    ''' person combos are bound to, so their rows become these wider records; personpic is returned
    ''' as a null placeholder column.
    ''' </summary>
    Private Sub GetPerson()
        If Lang = "E" Then
            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , PNT_Person.PersonCode,PNT_Person.PersonCardID, " & _
                     "PNT_Person.InitialID,PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, PNT_Person.Cmb1ID, " & _
                     "PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, PNT_Person.IdentityID, PNT_Person.StartDate, " & _
                     "PNT_Person.PassDate, PNT_Person.TaxID, PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID , MateFname, MateLname , MateInitial , MateIdentity ,FatherIden , MotherIden " & _
                     "FROM PNT_Person  where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"
        Else
            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , PNT_Person.PersonCode,PNT_Person.PersonCardID, " & _
                     "PNT_Person.InitialID,PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, PNT_Person.Cmb1ID, " & _
                     "PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, PNT_Person.IdentityID, PNT_Person.StartDate, " & _
                     "PNT_Person.PassDate, PNT_Person.TaxID, PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID , MateFname, MateLname , MateInitial , MateIdentity ,FatherIden , MotherIden " & _
                     "FROM PNT_Person  where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"
        End If
        Try
            ds.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Person")
    End Sub

    ''' <summary>
    ''' The argument is matched against PersonCode. TmpName changes only when a row is found;
    ''' otherwise it keeps its previous value.
    ''' </summary>
    Private Sub FindPersonName(ByVal TmpPersonID As String)
        Dim ex As Exception
        Try
            ds.Tables("PersonName").Clear() 'ลบค่าใน DataSet ออก
        Catch ex1 As Exception
        End Try
        ' Single quotes are doubled, so a code such as O'B becomes 'O''B' in the SQL text.
        ' CompanyID is placed inside IN(...), so it must be a comma-separated list.
        ' TypeProcessSalary 'D' maps to one label and every other value to the second.
        sql = "SELECT PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.Salary,PNT_Person.JGID,PNM_JG.JG,CASE WHEN TypeProcessSalary = 'D' THEN 'รายวัน' ELSE 'รายเดือน' END AS TypeProcess " & _
          "FROM PNT_Person LEFT OUTER JOIN PNM_JG ON PNT_Person.JGID = PNM_JG.JGID " & _
            "where (CompanyID IN(" & CompanyID & "))" & " and " & "PersonCOde='" & Replace(TmpPersonID, "'", "''") & "'" & " and " & WhereUser & WherePersonStatus1 & " And ChkDeletePerson = 1"
        da.GetDataset(ds, sql, "PersonName")
        ' The same quote doubling is applied here because DataTable.Select filter expressions
        ' escape quotes the same way.
        ndr = ds.Tables("PersonName").Select("PersonCode='" & Replace(TmpPersonID, "'", "''") & "'")
        If ndr.Length <> 0 Then
            ' First and last name are joined with three spaces.
            TmpName = ndr(0)("FnameT") & "   " & ndr(0)("LnameT")
        End If

    End Sub

    ''' <summary>
    ''' An empty key returns at once. Otherwise the method searches a view of the "Bonus" table
    ''' sorted by PersonID; Find returns -1 when the key is absent, and in that case the binding
    ''' position is left unchanged.
    ''' </summary>
    Private Sub FindDetail(ByVal col As String)
        Dim ItemIndex As Double
        If col = "" Then
            Exit Sub
        Else
            dv = New DataView(ds.Tables("Bonus")) 'ให้ View เท่ากับ Table ครับ เป็นการ Filter ข้อมูล
            dv.Sort = "PersonID"
            'ใช้ Methode " Find" หาค่าใน DataView ด้วยการระบุค่าของ Filed ในที่นี้ค่าคือ col
            ItemIndex = dv.Find(col)
            If ItemIndex >= 0 Then
                Me.BindingContext(ds, "Bonus").Position = ItemIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the named group values, codes and position for one person by code, matching only rows
    ''' with resignstatus = 1 and chkdeletePerson = 1. The INNER JOIN on Cmb5 drops any person
    ''' without a matching Cmb5 row. The other groups are LEFT JOINed, so a missing group gives
    ''' DBNull.
    ''' </summary>
    Public Sub CmbDetail_(ByVal P As String)
        sql = "SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.Cmb1ID, PNM_Cmb1.Cmb1Code, PNM_Cmb1.Cmb1NameT,    " & _
                             "PNM_Cmb1.Cmb1NameE, PNT_Person.Cmb2ID, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE,   " & _
                             "PNT_Person.Cmb3ID, PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNT_Person.Cmb4ID,  " & _
                             "PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNT_Person.Cmb5ID, PNM_Cmb5.Cmb5Code,     " & _
                             "PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNT_Person.cmb6ID, PNM_Cmb6.Cmb6Code, PNM_Cmb6.Cmb6NameT, " & _
                             "PNM_Cmb6.Cmb6NameE, PNT_Person.PositionID, PNM_Position.PositionCode, PNM_Position.PositionNameT, " & _
                             "PNM_Position.PositionNameE  " & _
                             "FROM  PNT_Person INNER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                             "PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   " & _
                             "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                             "PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                             "PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                             "PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & " where (CompanyID IN(" & CompanyID & "))" & " and PNT_Person.PersonCode='" & Replace(P, "'", "''") & "' and resignstatus = 1 and chkdeletePerson = 1"

        ' These local ds and da hide the form's fields, so this lookup never touches the shared
        ' DataSet.
        Dim ds As New DataSet
        Dim ex1 As Exception
        Dim da As New Mydata(adoConn)
        Try
            ' The DataSet was just created and has no "Old" table, so this Clear always throws and
            ' the Catch absorbs it.
            ds.Tables("Old").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sql, "Old")
        ' When no row matches, the public fields and PersonIDNew keep whatever values they held
        ' before.
        If ds.Tables("Old").Rows.Count = 0 Then
        Else
            PersonIDNew = ds.Tables("Old").Rows(0)("PersonID")
            ' Appending "" turns a DBNull from an unmatched LEFT JOIN into an empty string, so
            ' these assignments do not fail on null.
            cmb(1) = ds.Tables("Old").Rows(0).Item("Cmb1NameT") & ""
            cmb(2) = ds.Tables("Old").Rows(0).Item("Cmb2NameT") & ""
            cmb(3) = ds.Tables("Old").Rows(0).Item("Cmb3NameT") & ""
            cmb(4) = ds.Tables("Old").Rows(0).Item("Cmb4NameT") & ""
            cmb(5) = ds.Tables("Old").Rows(0).Item("Cmb5NameT") & ""
            cmb(6) = ds.Tables("Old").Rows(0).Item("Cmb6NameT") & ""

            cmbCode(1) = ds.Tables("Old").Rows(0).Item("Cmb1Code") & ""
            cmbCode(2) = ds.Tables("Old").Rows(0).Item("Cmb2Code") & ""
            cmbCode(3) = ds.Tables("Old").Rows(0).Item("Cmb3Code") & ""
            cmbCode(4) = ds.Tables("Old").Rows(0).Item("Cmb4Code") & ""
            cmbCode(5) = ds.Tables("Old").Rows(0).Item("Cmb5Code") & ""
            cmbCode(6) = ds.Tables("Old").Rows(0).Item("Cmb6Code") & ""

            PositionN = ds.Tables("Old").Rows(0).Item("PositionNameT") & ""
            PositionCode = ds.Tables("Old").Rows(0).Item("PositionCode") & ""
        End If
    End Sub
End Class
