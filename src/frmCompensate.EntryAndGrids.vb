' Runs the compensation entry form for a person who is leaving. GridEX1 lists the people who
' already have a PRT_Compensate row; choosing one fills the ID, name, salary and service period
' boxes, and three bound grids hold the figures. Editing a GridEXG cell recalculates in a fixed
' chain: KH2, then KH4 to KH6, then the fund totals G5, G7 and G9, then K1 to K4 with tax from
' FindTax. Button2 reloads the person, inserts the PRT_Compensate row and shows the grids, and
' SaveData commits the grid edits through da. ndr, ds, da and ChkCommand are shared by these
' methods, and getConfigCPS must fill drConfigCPS before any recalculation reads it. Option
' Compare Text makes string tests such as Lang = "E" and ChkCommand = "A" ignore case.
Option Compare Text
#Region "Imports"
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop.Excel
Imports System.Math
#End Region

Partial Public Class frmCompensate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The person list; its selection drives which person the text boxes and grids show, and the
    ''' menu items group it.
    ''' </summary>
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX

#Region "Var Security"

#End Region

#Region "Var "

    ''' <summary>
    ''' Column name that SetGroup groups GridEX1 by; each menu item sets it just before calling
    ''' SetGroup.
    ''' </summary>
    Dim GroupBy As String

#End Region

#Region "Var Normal"
    Dim ChkAlert As String
    ''' <summary>
    ''' Outcome of the last SaveData; Button2 resets it to False before saving and shows its success
    ''' message only when it is True.
    ''' </summary>
    Dim SaveOK As Boolean
#End Region

#Region "ConfigCPS"
    ''' <summary>
    ''' Adapter for the contribution settings that getConfigCPS loads into drConfigCPS.
    ''' </summary>
    Dim daConfigCPS As New Mydata(adoConn)
#End Region

    ''' <summary>
    ''' Removes the current person's compensation row and moves the form on to the next remaining
    ''' person, or puts the toolbar in its no-data state when none remain.
    ''' </summary>
    Private Sub Del_()
        ndr = ds.Tables("Compensate").Select("PersonID='" & Val(txtPersonID.Text) & "'")
        ' Delete only marks the row; the database loses it when da.Update runs, and a failed
        ' update shows the cannot-delete message.
        ndr(0).Delete()
        Try
            da.Update(ds, "Compensate")
            msgBoxNew.msgDeleteComplete()
            GetPerson()
            If dsPerson.Tables("Person").Rows.Count = 0 Then
                ' Program types 2 and 3 use the Eco toolbar without rights; the others pass the
                ' add, edit and delete rights held at index 128.
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.NODATA)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.NODATA, CkAdd(128), CkEdit(128), CkDel(128))
                End If

            Else
                ' Steps dsPerson to the next person and refreshes the text boxes and grids for
                ' that person.
                daPerson.DS_MoveNext(Me, dsPerson, "Person")
                FindDetail(txtPersonID.Text)
                ShowDetail()
                FindPersonID(txtPersonID.Text)
            End If


        Catch ex As Exception
            msgBoxNew.msgDoNotDelete()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the grids' bound rows back through da and reports the outcome in SaveOK, then
    ''' recomputes the form-level K1 and K4 whether or not the write succeeded.
    ''' </summary>
    Private Sub SaveData()
        Dim tmp As Boolean
        ' Run before the update so that da's last select is the PRT_Compensate lookup.
        tmp = FindCompensate()

        ' Only a new entry gets its key and header values: PersonID, salary, the service string,
        ' the end date, and type "R" when chkOut is ticked, otherwise "G".
        If ChkCommand = "A" Then
            GridEXG.SetValue("PersonID", Val(txtPersonID.Text))
            GridEXG.SetValue("Salary", Val(txtSalary.Text))
            GridEXG.SetValue("YrService", txtYrservice.Text)
            GridEXG.SetValue("EDate", dtpEndDate.Value)
            If chkOut.Checked = True Then
                GridEXG.SetValue("TypeCompensate", "R")
            Else
                GridEXG.SetValue("TypeCompensate", "G")
            End If

        End If
        GridEXG.SetValue("DayPerMonth", Val(txtDayPerMonth.Text))
        ' UpdateData pushes pending cell edits into the bound rows; without it, edits still open
        ' in a grid would not reach da.Update.
        GridEXG.UpdateData()
        GridEXK.UpdateData()
        GridEXKH.UpdateData()

        Try
            da.Update(ds, "Compensate")
            SaveOK = True
        Catch ex As Exception
            SaveOK = False
            msgBoxNew.msgSaveUnComplete()
        End Try
        ' DBNull & "" gives "", which Val reads as 0. For example, G33 1000, G4 250.5 and G6 empty
        ' give K1 = "1250.50".
        K1 = Format(Val(GridEXG.GetValue("G33") & "") + Val(GridEXG.GetValue("G4") & "") + Val(GridEXG.GetValue("G6") & ""), "0.00")
        K4 = Format(FindTax(Val(GridEXK.GetValue("K3") & "")), "0.00")
    End Sub

    Private Sub GridEX1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridEX1.SelectionChanged
        ' While adding, there is nothing to refresh until a person ID has been filled in.
        If txtPersonID.Text = "" And ChkCommand = "A" Then Exit Sub
        FindPersonID(txtPersonID.Text)
        FindPersonCode(txtPersonCode.Text, TmpFind)
        ShowDetail()
    End Sub

    ''' <summary>
    ''' Fills the ID and name from dsPerson's Person table; a blank ID, or one not in the list,
    ''' leaves both boxes unchanged.
    ''' </summary>
    Private Sub FindPersonID(ByVal PersonID As String)
        If PersonID = "" Then
        Else
            ' The ID goes in unquoted, so it must be numeric for the filter to parse.
            ndr = dsPerson.Tables("Person").Select("PersonID=" & PersonID & "")
            If ndr.Length = 0 Then
            Else
                ' Str puts a leading space before a non-negative number (42 becomes " 42"); the
                ' other readers of this box use Val, which skips the space.
                txtPersonID.Text = Str(ndr(0)("PersonID"))
                ' "E" shows the FnameE/LnameE columns; any other language shows FnameT/LnameT.
                If Lang = "E" Then
                    txtName.Text = ndr(0)("FnameE") & "   " & ndr(0)("LnameE")
                Else
                    txtName.Text = ndr(0)("FnameT") & "   " & ndr(0)("LnameT")
                End If
            End If
        End If
    End Sub

    Private Sub FindDetail(ByVal col As String)
    End Sub

    Private Sub txtPersonCode_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPersonCode.LostFocus
        ChkAlert = "Y"
        FindPersonCode(txtPersonCode.Text, TmpFind)
        ' In add mode the grids are not refreshed here; Button2 loads them after InsertEMP has
        ' created the row.
        If ChkCommand = "A" Then Exit Sub
        ShowDetail()
    End Sub

    Private Sub TextBox1_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' This parses as (e.KeyCode = Keys.Enter) = True, so only Enter triggers the lookup; a
        ' blank code is ignored.
        If e.KeyCode = Keys.Enter = True Then
            If txtPersonCode.Text = "" Then
            Else
                ChkAlert = "N"
                FindPersonCode(txtPersonCode.Text, TmpFind)
                If ChkCommand = "A" Then Exit Sub
                ShowDetail()
            End If
        End If
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem1.Click
        ' Removes every grouping level that the other menu items have added.
        GridEX1.RootTable.Groups.Clear()
    End Sub

    ''' <summary>
    ''' Items 2 to 8 each name one grouping column; SetGroup adds it as a further level under any
    ''' groups already present.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem2.Click
        GroupBy = "PositionID"
        SetGroup()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem3.Click
        GroupBy = "Cmb1ID"
        SetGroup()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem4.Click
        GroupBy = "Cmb2ID"
        SetGroup()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem5.Click
        GroupBy = "Cmb3ID"
        SetGroup()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem6.Click
        GroupBy = "Cmb4ID"
        SetGroup()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem7.Click
        GroupBy = "Cmb5ID"
        SetGroup()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem8.Click
        GroupBy = "Cmb6ID"
        SetGroup()
    End Sub

    ''' <summary>
    ''' Recalculates the dependent cells of all three grids after any GridEXG edit. The steps must
    ''' keep this order, because each one reads values set by the step before it.
    ''' </summary>
    Private Sub GridEXG_CellUpdated(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles GridEXG.CellUpdated
        Dim Yrservice As String

        Yrservice = txtYrservice.Text
        Dim Year As Integer
        ' txtYrservice must be "years/months/days" with a slash; for "12/3/5", InStr gives 3 and
        ' Mid takes "12", so Year = 12.
        Year = CInt(Mid(Yrservice, 1, InStr(Yrservice, "/") - 1))
        ' Chooses KH2 by which GridEXG columns, counted by index, hold values. When 9 and 6 are
        ' both set and column 9 is within KH column 0 times Year (with 1000 and Year 12, a limit
        ' of 12000), KH2 is column 10, plus column 9 when 10 equals 8. Otherwise KH2 is column 8
        ' plus the salary times Year.
        If IsDBNull(GridEXG.GetValue(9)) = False And IsDBNull(GridEXG.GetValue(6)) = False Then
            If GridEXG.GetValue(9) <= GridEXKH.GetValue(0) * Year Then
                If GridEXG.GetValue(10) = GridEXG.GetValue(8) Then
                    GridEXKH.SetValue("KH2", GridEXG.GetValue(10) + GridEXG.GetValue(9))
                Else
                    GridEXKH.SetValue("KH2", GridEXG.GetValue(10))
                End If
            Else
                GridEXKH.SetValue("KH2", Val(GridEXG.GetValue(8)) + Val(txtSalary.Text & "") * Year)
            End If
        ElseIf IsDBNull(GridEXG.GetValue(9)) = False And IsDBNull(GridEXG.GetValue(6)) = True Then
            ' With column 9 set and column 6 empty, KH2 is column 9 while it stays within KH
            ' column 1 times Year; beyond that, KH2 is KH column 1 itself.
            If GridEXG.GetValue(9) <= GridEXKH.GetValue(1) * Year Then
                GridEXKH.SetValue("KH2", GridEXG.GetValue(9))
            Else
                GridEXKH.SetValue("KH2", GridEXKH.GetValue(1))
            End If
        Else
            ' With column 9 empty, KH2 is column 8.
            GridEXKH.SetValue("KH2", GridEXG.GetValue(8))
        End If

        ' คำนวณรายได้จากการลาออก KH4
        GridEXKH.SetValue("KH4", GridEXKH.GetValue(1) - GridEXKH.GetValue(4))
        ' KH5 is ConPaySec percent of KH4: a rate of 5 on 20000 gives 1000. drConfigCPS must
        ' already be loaded.
        GridEXKH.SetValue("KH5", (drConfigCPS("ConPaySec") * Val(GridEXKH.GetValue("KH4") & "")) / 100) ' ประกันสังคมนำส่งในปีออกจากงาน KH5
        GridEXKH.SetValue("KH6", Val(GridEXKH.GetValue("KH33") & "") + Val(GridEXKH.GetValue("KH5") & "")) ' ยอดหักภาษีเงินเดือนในปีออกจากงาน KH6

        ' คำนวณหายอดถอนกองทุน G5,G7,G9
        GridEXG.SetValue("G5", Val(GridEXG.GetValue("G1") & "") + Val(GridEXG.GetValue("G2") & "") + Val(GridEXG.GetValue("G35") & "") + Val(GridEXG.GetValue("G4") & ""))
        ' G5, set just above as G1 + G2 + G35 + G4, feeds G7 = G6 + G5, which feeds G9 = G7 - G8.
        ' For example, G5 900 and G6 100 give G7 1000, and G8 300 then gives G9 700.
        GridEXG.SetValue("G7", Val(GridEXG.GetValue("G6") & "") + Val(GridEXG.GetValue("G5") & ""))
        GridEXG.SetValue("G9", Val(GridEXG.GetValue("G7") & "") - Val(GridEXG.GetValue("G8") & ""))


        ' คำนวณหายอดกำไร
        GridEXK.SetValue("K1", Val(GridEXG.GetValue("G7") & ""))
        ' The taxable amount is the fund payout less KH6, and FindTax on it gives K4 to two
        ' decimals.
        GridEXK.SetValue("K3", Val(GridEXG.GetValue("G9") & "") - Val(GridEXKH.GetValue("KH6") & ""))
        GridEXK.SetValue("K4", Format(FindTax(Val(GridEXK.GetValue("K3") & "")), "0.00"))
        GridEXK.SetValue("K2", Val(GridEXKH.GetValue("KH6") & ""))

    End Sub

    ''' <summary>
    ''' Loads the person's service period up to the end date, creates the compensation row, shows it
    ''' in the grids and, when ClickSave is set, saves at once.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' The table does not exist before the first load, so a failed Clear is ignored.
            ds.Tables("PersonDetail").Clear()
        Catch ex As Exception
        End Try
        ' With adoConn 1 the date1 function is called as dbo.date1; otherwise it is called
        ' unqualified. The two queries differ only in that prefix.
        If adoConn = 1 Then
            sql = "SELECT PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.StartDate , " & _
                       " dbo.date1(PNT_Person.StartDate, '" & ConvertDate(dtpEndDate.Value) & "' ) as YrService , " & _
                       "PNT_Person.FnameT,PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary," & _
                       "PNM_Cmb1.Cmb1NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3NameT, PNM_EmpType.EmpTypeNameT, " & _
                       "PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Position.PositionNameT," & _
                       "CASE WHEN PNT_Person.TypeProcessSalary = 'D' THEN 'รายวัน' ELSE 'รายเดือน' END AS TypeProcess , " & _
                       "PNT_Person.TypeProcessSalary " & _
                       "FROM   PNT_Person LEFT OUTER JOIN " & _
                       "PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                       "          PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                       " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                       "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                       "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                       "     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                       "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                       " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                       "  PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName  " & _
                       "where (CompanyID IN(" & CompanyID & ")) and PersonCOde='" & txtPersonCode.Text.Replace("'", "''") & "' and " & _
                       WhereUser & " And ChkDeletePerson = 1 "
        Else
            sql = "SELECT PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.StartDate , " & _
                       "date1(PNT_Person.StartDate, '" & ConvertDate(dtpEndDate.Value) & "' ) as YrService , " & _
                       "PNT_Person.FnameT,PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary," & _
                       "PNM_Cmb1.Cmb1NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3NameT, PNM_EmpType.EmpTypeNameT, " & _
                       "PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Position.PositionNameT," & _
                       "CASE WHEN PNT_Person.TypeProcessSalary = 'D' THEN 'รายวัน' ELSE 'รายเดือน' END AS TypeProcess , " & _
                       "PNT_Person.TypeProcessSalary " & _
                       "FROM   PNT_Person LEFT OUTER JOIN " & _
                       "PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                       "          PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                       " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                       "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                       "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                       "     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                       "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
                       " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                       "  PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName  " & _
                       "where (CompanyID IN(" & CompanyID & ")) and PersonCOde='" & txtPersonCode.Text.Replace("'", "''") & "' and " & _
                       WhereUser & " And ChkDeletePerson = 1 "
        End If

        da.GetDataset(ds, sql, "PersonDetail")

        ' The code is quoted with doubled apostrophes, as in the query, so a code containing '
        ' still matches.
        ndr = ds.Tables("PersonDetail").Select("PersonCode='" & txtPersonCode.Text.Replace("'", "''") & "'")
        If ndr.Length = 0 Then
        Else
            txtYrservice.Text = ndr(0)("YrService") & ""
        End If

        InsertEMP()
        MsgBox("บันทึกเรียบร้อย")
        If ChkCommand = "A" Then
            ShowDetailAdd()

        Else
            ShowDetailEdit()
        End If

        ' Add and edit both save; any other ChkCommand skips the save, and the second message
        ' appears only when SaveData has set SaveOK.
        If ClickSave = True Then
            SaveOK = False
            Select Case ChkCommand
                Case "A"
                    SaveData()
                Case "E"
                    SaveData()
            End Select
            If SaveOK Then MsgBox("บันทึกเรียบร้อย")
        End If

    End Sub

    Private Sub InsertEMP()
        ' A blank or non-numeric ID is skipped; a person who already has a row keeps it, as
        ' PersonID is the table's key.
        If Val(txtPersonID.Text) = 0 Then Exit Sub
        sqlStr = "insert into PRT_Compensate (Personid) values (" & Val(txtPersonID.Text) & " )"
        ' The insert goes straight to the database rather than through ds, so the row exists
        ' before ShowDetailAdd loads it.
        cmdExecute(sqlStr)
    End Sub

    ''' <summary>
    ''' Commits the new KH row, then brings K2 to K4 in line with its KH6.
    ''' </summary>
    Private Sub GridEXKH_RecordAdded(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridEXKH.RecordAdded
        GridEXKH.UpdateData()

        GridEXK.SetValue("K2", Val(GridEXKH.GetValue("KH6") & ""))
        GridEXK.SetValue("K3", Val(GridEXG.GetValue("G9") & "") - Val(GridEXKH.GetValue("KH6") & ""))
        GridEXK.SetValue("K4", Format(FindTax(Val(GridEXK.GetValue("K3") & "")), "0.00"))
    End Sub

    Private Sub GridEXK_RecordAdded(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridEXK.RecordAdded
        GridEXK.UpdateData()
    End Sub

    ''' <summary>
    ''' Commits the new fund row and works out K from G9. As in CellUpdated, txtYrservice must
    ''' contain a slash or the Year parse fails.
    ''' </summary>
    Private Sub GridEXG_RecordAdded(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridEXG.RecordAdded
        Dim Yrservice As String
        Yrservice = txtYrservice.Text
        Dim Year As Integer
        Year = CInt(Mid(Yrservice, 1, InStr(Yrservice, "/") - 1))

        GridEXG.UpdateData()


        GridEXK.SetValue("K1", Val(GridEXG.GetValue("G9") & ""))
        GridEXK.SetValue("K3", Val(GridEXG.GetValue("G9") & "") - Val(GridEXKH.GetValue("KH6") & ""))
        GridEXK.SetValue("K4", Format(FindTax(Val(GridEXK.GetValue("K3") & "")), "0.00"))

        ' Once a fund row exists, Button2 cannot run again for this entry.
        Button2.Enabled = False

    End Sub

#Region "ConfigCPS"

    ''' <summary>
    ''' Loads the company's contribution settings into drConfigCPS, which CellUpdated reads for
    ''' ConPaySec. The table must hold at least one row for the company, because Rows(0) takes the
    ''' first and fails on an empty table.
    ''' </summary>
    Public Sub getConfigCPS()
        sqlStr = " Select * From PR_ConfigContribution Where id_company = " & CompanyID & " "
        Try
            ' Cleared so that Rows(0) comes from this load; on the first call the table does not
            ' exist yet, and that error is ignored.
            dsConfigCPS.Tables("ConfigCPS").Clear()
        Catch ex As Exception
        End Try
        daConfigCPS.GetDataset(dsConfigCPS, sqlStr, "ConfigCPS")
        drConfigCPS = dsConfigCPS.Tables("ConfigCPS").Rows(0)
    End Sub

#End Region

    ''' <summary>
    ''' The people who have a compensation row fill the list on the left; the toolbar starts on the
    ''' first of them, or in its no-data state when there is none.
    ''' </summary>
    Private Sub frmCompensate_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Top = 0
        Me.Left = 0
        Me.Dock = DockStyle.Fill
        GetPerson()
        BindingPerson()
        FindPersonID(txtPersonID.Text)
        ShowDetail()
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ToolsBarADEEco(tlbMenubar, If(dsPerson.Tables("Person").Rows.Count = 0, mDBType.NODATA, mDBType.NORMAL))
        Else
            ToolsBarADE(tlbMenubar, If(dsPerson.Tables("Person").Rows.Count = 0, mDBType.NODATA, mDBType.NORMAL), CkAdd(21), CkEdit(21), CkDel(21))
        End If
    End Sub

    ''' <summary>
    ''' Whether PRT_Compensate holds a row for the person in txtPersonID. The lookup is da's last
    ''' select, so the da.Update of SaveData that follows writes the Compensate table to
    ''' PRT_Compensate (Mydata builds its commands from the last select).
    ''' </summary>
    Private Function FindCompensate() As Boolean
        ' Val turns a blank or non-numeric ID into 0.
        sqlStr = "SELECT  *  FROM  PRT_Compensate  where PersonID=" & Val(txtPersonID.Text) & " "
        Try
            ' Cleared before the refill so that the count below reflects this lookup; a missing
            ' table on the first call is ignored.
            ds.Tables("FindCompensate").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "FindCompensate")
        Return ds.Tables("FindCompensate").Rows.Count > 0
    End Function

    ''' <summary>
    ''' Looks the person up by code among the company's people and fills ID, name, salary and the
    ''' years of service up to the chosen end date ("years/months/days"); ndr keeps the row, whose
    ''' TypeProcessSalary the calculation reads. An unknown code empties the fields.
    ''' </summary>
    Private Sub FindPersonCode(ByVal PersonCode As String, ByRef TmpFind As Boolean)
        ' Both the end date and the code are passed as parameters. UserFunction supplies whatever
        ' prefix date1 needs, as in the two queries in Button2.
        Dim t As System.Data.DataTable = QueryTable("SELECT PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.FnameE,PNT_Person.LnameE," & _
            "PNT_Person.Salary,PNT_Person.TypeProcessSalary, " & UserFunction & "date1(PNT_Person.StartDate, @EDate) AS YrService FROM PNT_Person " & _
            "where (CompanyID IN(" & CompanyID & ")) and PersonCode = @PersonCode and " & WhereUser & " And ChkDeletePerson = 1 ", "@EDate", dtpEndDate.Value.Date, "@PersonCode", PersonCode)
        ' A Nothing table counts the same as an empty result: every field is cleared and TmpFind
        ' is False.
        TmpFind = t IsNot Nothing AndAlso t.Rows.Count > 0
        If TmpFind = False Then
            txtPersonID.Text = ""
            txtName.Text = ""
            txtSalary.Text = ""
            txtYrservice.Text = ""
            Exit Sub
        End If
        ' Select with no filter returns every row, so ndr(0) is the first match.
        ndr = t.Select()
        txtPersonID.Text = CStr(ndr(0)("PersonID"))
        If Lang = "E" Then
            txtName.Text = ndr(0)("FnameE") & "   " & ndr(0)("LnameE")
        Else
            txtName.Text = ndr(0)("FnameT") & "   " & ndr(0)("LnameT")
        End If
        ' An empty salary becomes 0 through Val.
        txtSalary.Text = Val(ndr(0)("Salary") & "")
        txtYrservice.Text = ndr(0)("YrService") & ""
    End Sub

    ''' <summary>
    ''' The people who have a PRT_Compensate row, by code, into dsPerson's Person table and the list
    ''' GridEX1 (grouping columns, SexID for the icon).
    ''' </summary>
    Private Sub GetPerson()
        ' The inner join keeps only people who have a PRT_Compensate row, so people added through
        ' Button2 appear after the next reload.
        sqlStr = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, " & _
            "PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID " & _
            "FROM PNT_Person INNER JOIN PRT_Compensate ON PNT_Person.PersonID = PRT_Compensate.PersonID where " & WhereUser & " and ChkDeletePerson=1 and (CompanyID IN(" & CompanyID & ")) " & _
            "Order by PNT_Person.PersonCode"
        Try
            ' A missing table on the first load is ignored.
            dsPerson.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        daPerson.GetDataset(dsPerson, sqlStr, "Person")
        ' Rebinding points the list at the refilled table.
        GridEX1.SetDataBinding(dsPerson, "Person")
    End Sub

    ''' <summary>
    ''' Adds a grouping level of GridEX1 on the column named in GroupBy, shown by its text.
    ''' </summary>
    Private Sub SetGroup()
        Dim Tmp As New Janus.Windows.GridEX.GridEXGroup
        Tmp.Column = GridEX1.RootTable.Columns.Item(GroupBy)
        Tmp.GroupPrefix = ""
        GridEX1.RootTable.Groups.Add(Tmp)
        Tmp.GroupInterval = Janus.Windows.GridEX.GroupInterval.Text
    End Sub

    ''' <summary>
    ''' After คำนวณ in add mode: the row InsertEMP has just made is loaded into the three grids and
    ''' worked out as in edit mode.
    ''' </summary>
    Private Sub ShowDetailAdd()
        ShowDetailEdit()
    End Sub
End Class
