' Lets the user build a list of employees who have PRT_DataPay rows, moving them between a
' filtered candidate grid and a chosen grid. Load fills the look-ups and calls ShowData, which
' builds one SQL query from the filter controls, loads the result into the Person table and binds
' it to GridEX1. The select methods copy the current GridEX1 row into the in-memory Write table
' shown by GridEX2 and delete it from GridEX1. The remove methods copy it back into Person and
' delete it from GridEX2. All handlers share ds, da and the scratch fields dr and ndr, so Load
' must run before any of them, and Option Compare Text makes the VB string comparisons here, such
' as Lang = "E", case-insensitive.
Option Compare Text
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.GridEX
Partial Public Class frmComfigPersonData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Candidate grid, bound by ShowData to the Person table; the move methods read its current row
    ''' with GetValue.
    ''' </summary>
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    ''' <summary>
    ''' Chosen grid, bound in Load to the Write table.
    ''' </summary>
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    ''' <summary>
    ''' CalendarCombo1 and 2 bound the start date range, or the pass date range when chkPassdate is
    ''' checked; CalendarCombo4 and 3 are the lower and upper resignation dates.
    ''' </summary>
    Friend WithEvents CalendarCombo1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents CalendarCombo2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents CalendarCombo3 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents CalendarCombo4 As Janus.Windows.CalendarCombo.CalendarCombo
    ''' <summary>
    ''' Checked, ShowData appends WherePersonStatus0 to its query; unchecked, it appends
    ''' WherePersonStatus1.
    ''' </summary>
    Friend WithEvents chkOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkPassdate As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Runs the look-up queries and the Person query into ds over adoConn.
    ''' </summary>
    Dim da As Mydata
    ''' <summary>
    ''' Scratch row and match array for the move methods; each use overwrites them, so no value
    ''' carries from one call to the next.
    ''' </summary>
    Dim dr As DataRow
    Dim ndr() As DataRow
    ''' <summary>
    ''' Appended as is after the status filter at the end of every Person query, so any text it
    ''' holds must begin with its own "and".
    ''' </summary>
    Dim TmpWhereNotIN As String

    ''' <summary>
    ''' Creates what the handlers read: ds with every PRT_DataPay row (DataPay, which Button1
    ''' changes and saves through daDataPay), the empty list of the chosen employees (Write,
    ''' GridEX2), the look-ups of the setting inputs (bank, company, cost centre, PF branch) and of
    ''' the From/To range, the levels of mcctblLabel in the order of ShowData's cases (0 all, 1 to 6
    ''' the organisation levels, 7 position, 8 employee type), empty date ranges, and the employees
    ''' to pick from.
    ''' </summary>
    Private Sub frmComfigPersonData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        da = New Mydata(adoConn) : daDataPay = New Mydata(adoConn) : ds = New DataSet
        daDataPay.GetDataset(ds, "SELECT * FROM PRT_DataPay", "DataPay")
        Dim write As New DataTable("Write")
        ' Columns added by name alone are String columns, so Write keeps every value as text, and
        ' the PersonID look-ups quote the ID.
        For Each c As String In New String() {"PersonID", "PersonCode", "FnameT", "LnameT"}
            write.Columns.Add(c)
        Next
        ds.Tables.Add(write)
        GridEX2.SetDataBinding(ds, "Write")
        GetPersonMaster.GetCmb1(ds, da) : GetPersonMaster.GetCmb2(ds, da) : GetPersonMaster.GetCmb3(ds, da)
        GetPersonMaster.GetCmb4(ds, da) : GetPersonMaster.GetCmb5(ds, da) : GetPersonMaster.GetCmb6(ds, da)
        GetPersonMaster.GetPosition(ds, da) : GetPersonMaster.GetEmpType(ds, da)
        GetPersonMaster.GetBankName(ds, da) : GetPersonMaster.GetCostCenter(ds, da)
        da.GetDataset(ds, "SELECT ID_Company, Company_Code, Company_NameT, Company_NameE FROM COM_Company", "Company")
        mccBank.DataSource = ds.Tables("BankName")
        mccCostcenter.DataSource = ds.Tables("CostCenter")
        mccCompany.DataSource = ds.Tables("Company")
        GetBranchPF()
        mccBranchPF1.DataSource = ds.Tables("BranchPF")
        mccBranchPF2.DataSource = ds.Tables("BranchPF")
        mcctblLabel.Items.Add(If(Lang = "E", "All", "ทั้งหมด"))
        For i As Integer = 0 To 5
            ' Appending "" turns a Nothing label into an empty string before it is added as an
            ' item.
            mcctblLabel.Items.Add(If(Lang = "E", LabelE(i), LabelT(i)) & "")
        Next
        If Lang = "E" Then
            mcctblLabel.Items.AddRange(New Object() {"Position", "Employee type"})
        Else
            mcctblLabel.Items.AddRange(New Object() {"ตำแหน่ง", "ประเภทพนักงาน"})
        End If
        ' Index 0 gives mcctblLabel a non-empty Text, so the ShowData call below passes its
        ' empty-text guard and applies no level range.
        mcctblLabel.SelectedIndex = 0
        ' The start/probation and resignation date ranges start empty: ShowData filters by a range
        ' only once both of its dates are set.
        CalendarCombo1.IsNullDate = True : CalendarCombo2.IsNullDate = True
        CalendarCombo3.IsNullDate = True : CalendarCombo4.IsNullDate = True
        ShowData()
    End Sub

    ''' <summary>
    ''' Makes a value fit inside a quoted SQL literal: Nothing and DBNull give an empty string, and
    ''' each single quote is doubled so it cannot end the literal, e.g. O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return value.ToString().Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds the candidate list from the filter controls and rebinds GridEX1. Each filter adds a
    ''' clause to Where that starts with " and ", and Where is appended after the fixed PRT_DataPay
    ''' IN condition, so an empty Where adds no condition.
    ''' </summary>
    Public Sub ShowData()
        Dim Where As String = ""
        ' With no level chosen the method returns early, and GridEX1 keeps whatever it last
        ' showed.
        If mcctblLabel.Text = "" Then
            Exit Sub
        End If
        ' The level index picks which code the From/To range tests. Both bounds are inclusive, and
        ' the codes are compared as strings, so From "A" To "C" keeps "B9" but drops "C1", which
        ' sorts after "C". Case 0 adds no range.
        Select Case mcctblLabel.SelectedIndex
            Case 0
            Case 1
                Where = " and PNM_Cmb1.Cmb1Code >= '" & SqlText(mccFrom.Value) & "' and PNM_Cmb1.Cmb1Code <= '" & SqlText(mccTo.Value) & "'"
            Case 2
                Where = " and PNM_Cmb2.Cmb2Code >= '" & SqlText(mccFrom.Value) & "' and PNM_Cmb2.Cmb2Code <= '" & SqlText(mccTo.Value) & "'"
            Case 3
                Where = " and PNM_Cmb3.Cmb3Code >= '" & SqlText(mccFrom.Value) & "' and PNM_Cmb3.Cmb3Code <= '" & SqlText(mccTo.Value) & "'"
            Case 4
                Where = " and PNM_Cmb4.Cmb4Code >= '" & SqlText(mccFrom.Value) & "' and PNM_Cmb4.Cmb4Code <= '" & SqlText(mccTo.Value) & "'"
            Case 5
                Where = " and PNM_Cmb5.Cmb5Code >= '" & SqlText(mccFrom.Value) & "' and PNM_Cmb5.Cmb5Code <= '" & SqlText(mccTo.Value) & "'"
            Case 6
                Where = " and PNM_Cmb6.Cmb6Code >= '" & SqlText(mccFrom.Value) & "' and PNM_Cmb6.Cmb6Code <= '" & SqlText(mccTo.Value) & "'"
            Case 7
                Where = " and PNM_Position.PositionCode >= '" & SqlText(mccFrom.Value) & "' and PNM_Position.PositionCode <= '" & SqlText(mccTo.Value) & "'"
            ' Employee type compares the Thai type name against the combos' displayed Text, not
            ' their Value.
            Case 8
                Where = " and PNM_EmpType.EmpTypeNameT >= '" & SqlText(mccFrom.Text) & "' and PNM_EmpType.EmpTypeNameT <= '" & SqlText(mccTo.Text) & "'"
        End Select
        ' Index 9 also requires PaytypeID 'B'; this condition is combined with any level range.
        If ComboBox1.SelectedIndex = 9 Then
            Where = Where & " and PRT_DataPay.PaytypeID='B' "
        End If

        ' The same two dates bound PassDate when the box is checked and StartDate otherwise. A
        ' range with either date empty adds no condition.
        If chkPassdate.Checked = True Then
            If CalendarCombo1.IsNullDate = False And CalendarCombo2.IsNullDate = False Then
                Where = Where & " and  PNT_Person.PassDate >='" & ConvertDate(CalendarCombo1.Value) & _
                                "' and PNT_Person.PassDate <= '" & ConvertDate(CalendarCombo2.Value) & "' "
            End If
        Else
            If CalendarCombo1.IsNullDate = False And CalendarCombo2.IsNullDate = False Then
                Where = Where & " and  PNT_Person.StartDate >='" & ConvertDate(CalendarCombo1.Value) & _
                                "' and PNT_Person.StartDate <= '" & ConvertDate(CalendarCombo2.Value) & "' "
            End If
        End If

        ' Keeps only people with a PNT_Resign row dated from CalendarCombo4 to CalendarCombo3
        ' inclusive, so 4 is the lower bound.
        If CalendarCombo4.IsNullDate = False And CalendarCombo3.IsNullDate = False Then
            Where = Where & " and  PNT_Person.PersonID IN ( SElect PersonID From PNT_Resign Where ResignDate >='" & ConvertDate(CalendarCombo4.Value) & _
                            "' and ResignDate <= '" & ConvertDate(CalendarCombo3.Value) & "')  "
        Else
        End If

        ' There are four query variants: language picks the name columns (the English ones select
        ' FnameE and LnameE without the Thai names), and chkOut picks the status clause. The INNER
        ' JOIN keeps only people with a PRT_DataPay row, while the LEFT joins keep people with no
        ' level, position or type, whose codes come back null. CompanyID is inserted unquoted, and
        ' rows are sorted by PersonCode.
        If Lang = "E" Then

            If chkOut.Checked = True Then
                sql = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameE, " & _
                 " PNT_Person.LnameE, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, " & _
                 " PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.PositionID, PNT_Person.EmpTypeID, PNM_Cmb1.Cmb1Code,  " & _
                 " PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE," & _
                " PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT,  " & _
                " PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5Code, PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6Code, " & _
                " PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionCode, PNM_Position.PositionNameT, " & _
                " PNM_Position.PositionNameE, PNM_EmpType.EmpTypeCode, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, " & _
                " PRT_DataPay.PayTypeID  , pnt_person.companyid " & _
             " FROM  PNT_Person INNER JOIN" & _
                 " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  " & _
                  " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                  " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                  " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                  " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where PNT_Person.PersonID IN(select PersonID from PRT_DataPay) " & Where & " and PNT_Person.COmpanyID=" & CompanyID & " and " & WhereUser & WherePersonStatus0 & TmpWhereNotIN & " Order by PNT_Person.PersonCode"

            Else
                sql = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode,PNT_Person.FnameE, " & _
                            " PNT_Person.LnameE, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, " & _
                            " PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.PositionID, PNT_Person.EmpTypeID, PNM_Cmb1.Cmb1Code,  " & _
                            " PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE," & _
                           " PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT,  " & _
                           " PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5Code, PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6Code, " & _
                           " PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionCode, PNM_Position.PositionNameT, " & _
                           " PNM_Position.PositionNameE, PNM_EmpType.EmpTypeCode, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, " & _
                           " PRT_DataPay.PayTypeID  , pnt_person.companyid " & _
                        " FROM  PNT_Person INNER JOIN" & _
                            " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  " & _
                             " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                           " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                             " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                           " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                             " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                           " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                             " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                           " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where PNT_Person.PersonID IN(select PersonID from PRT_DataPay) " & Where & " and PNT_Person.COmpanyID=" & CompanyID & " and " & WhereUser & WherePersonStatus1 & TmpWhereNotIN & " Order by PNT_Person.PersonCode"
            End If

            ' The English query has no Thai name columns, so grid columns 2 and 3 are bound to the
            ' English fields before the data is bound.
            GridEX1.RootTable.Columns(2).DataMember = "FnameE"
            GridEX1.RootTable.Columns(3).DataMember = "LnameE"
        Else
            If chkOut.Checked = True Then
                sql = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, " & _
                     " PNT_Person.LnameE, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, " & _
                     " PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.PositionID, PNT_Person.EmpTypeID, PNM_Cmb1.Cmb1Code,  " & _
                     " PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE," & _
                    " PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT,  " & _
                    " PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5Code, PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6Code, " & _
                    " PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionCode, PNM_Position.PositionNameT, " & _
                    " PNM_Position.PositionNameE, PNM_EmpType.EmpTypeCode, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, " & _
                    " PRT_DataPay.PayTypeID  , pnt_person.companyid " & _
                 " FROM  PNT_Person INNER JOIN" & _
                     " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  " & _
                      " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                    " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                      " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                    " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                      " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                    " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                      " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                    " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where PNT_Person.PersonID IN(select PersonID from PRT_DataPay) " & Where & " and PNT_Person.COmpanyID=" & CompanyID & " and " & WhereUser & WherePersonStatus0 & TmpWhereNotIN & " Order by PNT_Person.PersonCode"

            Else
                sql = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, " & _
                             " PNT_Person.LnameE, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, " & _
                             " PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.PositionID, PNT_Person.EmpTypeID, PNM_Cmb1.Cmb1Code,  " & _
                             " PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE," & _
                            " PNM_Cmb3.Cmb3Code, PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4Code, PNM_Cmb4.Cmb4NameT,  " & _
                            " PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5Code, PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6Code, " & _
                            " PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionCode, PNM_Position.PositionNameT, " & _
                            " PNM_Position.PositionNameE, PNM_EmpType.EmpTypeCode, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, " & _
                            " PRT_DataPay.PayTypeID  , pnt_person.companyid " & _
                         " FROM  PNT_Person INNER JOIN" & _
                             " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  " & _
                              " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                            " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                              " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                            " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  " & _
                              " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                            " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                              " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                            " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where PNT_Person.PersonID IN(select PersonID from PRT_DataPay) " & Where & " and PNT_Person.COmpanyID=" & CompanyID & " and " & WhereUser & WherePersonStatus1 & TmpWhereNotIN & " Order by PNT_Person.PersonCode"
            End If

        End If

        ' On the first call ds has no Person table, so ds.Tables returns Nothing, Clear throws,
        ' and the empty Catch absorbs it; on later calls the old rows are removed before the new
        ' result is loaded.
        Try
            ds.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sql, "Person")
        ' Rebinding makes GridEX1 show the reloaded table and start again at its first row.
        GridEX1.SetDataBinding(ds, "Person")
    End Sub

    ''' <summary>
    ''' Only the displayed Text of the code cell changes, to "code - first  last", so
    ''' GetValue("PersonCode") in the move methods still reads the bare code. The cells are found by
    ''' column key, so the names come from whatever fields those columns are bound to.
    ''' </summary>
    Private Sub GridEX1_FormattingRow(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow
        e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("FnameT").Text & "  " & e.Row.Cells("LnameT").Text


    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        SelectOneRow()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Moves every GridEX1 row into Write, skipping people already chosen.
        If GridEX1.RowCount <= 0 Then Exit Sub
        ' The count is fixed before the loop, and each pass handles the current row. For rows A,
        ' B, C with B already in Write: A is copied and deleted, so B becomes current; B gets the
        ' message and MoveNext; C is copied and deleted. B stays in GridEX1.
        GridEX1.MoveFirst()
        For i As Integer = 0 To GridEX1.RowCount - 1
            ndr = ds.Tables("Write").Select("PersonID='" & GridEX1.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                MessageBox.Show("พนักงานรหัส " & GridEX1.GetValue("PersonCOde") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน")
                GridEX1.MoveNext()
            Else
                dr = ds.Tables("Write").NewRow
                dr("PersonID") = GridEX1.GetValue("PersonID")
                dr("PersonCOde") = GridEX1.GetValue("PersonCode")
                dr("FnameT") = GridEX1.GetValue("FnameT")
                dr("LnameT") = GridEX1.GetValue("LnameT")

                ds.Tables("Write").Rows.Add(dr)
                ' No MoveNext on this branch: the loop relies on Delete leaving the following row
                ' current.
                GridEX1.Delete()
            End If
        Next i

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        RemoveOneRow()
    End Sub
    ''' <summary>
    ''' Moves every GridEX2 row back into Person. Each pass deletes the current row, so the fixed
    ''' count walks the whole list from the top.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        GridEX2.MoveFirst()
        For i As Integer = 0 To GridEX2.RowCount - 1
            ' DataTable.Select with only a filter returns current rows and skips those in Deleted
            ' state. A match means the person is already listed, so only the Write copy is
            ' dropped.
            ndr = ds.Tables("Person").Select("PersonID='" & GridEX2.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                GridEX2.Delete()
            Else
                dr = ds.Tables("Person").NewRow
                dr("PersonID") = GridEX2.GetValue("PersonID")
                dr("PersonCOde") = GridEX2.GetValue("PersonCode")
                ' In English mode the names stored in Write's Thai fields go into FnameE and
                ' LnameE, the only name columns that query selects.
                dr(If(Lang = "E", "FnameE", "FnameT")) = GridEX2.GetValue("FnameT")
                dr(If(Lang = "E", "LnameE", "LnameT")) = GridEX2.GetValue("LnameT")

                ' The new row has just the ID, code and names; its level, position and type
                ' columns stay DBNull until ShowData reloads the table.
                ds.Tables("Person").Rows.Add(dr)
                GridEX2.Delete()

            End If

        Next i
    End Sub
    ''' <summary>
    ''' Same display-only formatting as GridEX1, using Write's columns.
    ''' </summary>
    Private Sub GridEX2_FormattingRow(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX2.FormattingRow
        e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("FnameT").Text & "  " & e.Row.Cells("LnameT").Text
    End Sub
    Private Sub GridEX2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.DoubleClick
        RemoveOneRow()
    End Sub

    Private Sub GridEX1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.DoubleClick
        SelectOneRow()
    End Sub

    ''' <summary>
    ''' Shared by Button4 and a GridEX1 double-click: copies the current candidate into Write and
    ''' deletes it from GridEX1. If the PersonID is already in Write, it shows a message with the
    ''' code and leaves both grids as they are.
    ''' </summary>
    Private Sub SelectOneRow()

        ' With no rows there is no current row for GetValue to read.
        If GridEX1.RowCount = 0 Then Exit Sub

        ndr = ds.Tables("Write").Select("PersonID='" & GridEX1.GetValue("PersonID") & "'")
        If ndr.Length <> 0 Then
            MessageBox.Show("พนักงานรหัส " & GridEX1.GetValue("PersonCOde") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน")
        Else
            dr = ds.Tables("Write").NewRow
            dr("PersonID") = GridEX1.GetValue("PersonID")
            dr("PersonCOde") = GridEX1.GetValue("PersonCode")
            dr("FnameT") = GridEX1.GetValue("FnameT")
            dr("LnameT") = GridEX1.GetValue("LnameT")

            ds.Tables("Write").Rows.Add(dr)
            GridEX1.Delete()
        End If


    End Sub

    ''' <summary>
    ''' Shared by Button6 and a GridEX2 double-click: deletes the current chosen row. It first adds
    ''' a Person row for it unless Person already has a current row with that PersonID, so the
    ''' person reappears in GridEX1 only once.
    ''' </summary>
    Private Sub RemoveOneRow()

        If GridEX2.RowCount = 0 Then Exit Sub


        ndr = ds.Tables("Person").Select("PersonID='" & GridEX2.GetValue("PersonID") & "'")
        If ndr.Length <> 0 Then
            GridEX2.Delete()
        Else
            dr = ds.Tables("Person").NewRow
            dr("PersonID") = GridEX2.GetValue("PersonID")
            dr("PersonCOde") = GridEX2.GetValue("PersonCode")
            dr(If(Lang = "E", "FnameE", "FnameT")) = GridEX2.GetValue("FnameT")
            dr(If(Lang = "E", "LnameE", "LnameT")) = GridEX2.GetValue("LnameT")

            ds.Tables("Person").Rows.Add(dr)
            GridEX2.Delete()

        End If


    End Sub
    ''' <summary>
    ''' Closes the form without saving anything.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub


End Class
