' Records an accident debt for one person and splits it into instalment rows in GridEX1. The flow
' is: the person search form returns a code, FindPersonCode fills txtPersonID and the labels, and
' the amounts A to D are summed into E. When Button3 is clicked, CalPeriod adds the floored E
' minus F to the debt still owed on earlier accidents (from GetAccidentPriviod), asks getcutmoney
' for the deduction tier that matches the total, and derives the number of periods. clsGrid then
' removes unpaid rows before new ones are generated. The routines share state through form fields
' rather than parameters: the DataSet ds, the sql string, the field I, and the parallel tier
' arrays that getdatacutmoney refills on each lookup. txtPersonID must be set before a
' calculation, because the earlier-accident queries filter on it.
Option Compare Text

Imports System
Imports System.Data
Imports System.data.OleDb
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports Janus.Windows.CalendarCombo
Imports System.Runtime.InteropServices

Partial Public Class frmaccident
    Inherits System.Windows.Forms.Form

    Dim daPerson As Mydata
    Dim daAccident As Mydata
    ''' <summary>
    ''' Rows of PersonDetail that match the searched code; only the first is read.
    ''' </summary>
    Dim ndr() As DataRow
    Dim ChkCommand As String
    Dim GetMasterData As GetMasterData
    ''' <summary>
    ''' Upper bound of each deduction tier, filled in ascending order by getdatacutmoney; slot n
    ''' pairs with S_SetcutM(n), and unused slots are 0 after clear.
    ''' </summary>
    Dim S_SetcutM() As Double
    ''' <summary>
    ''' Deduction amount of each tier, parallel to S_SetcutR.
    ''' </summary>
    Dim S_SetcutR() As Double
    ''' <summary>
    ''' Loop index of getdatacutmoney; after a fill it equals the number of tier rows read.
    ''' </summary>
    Dim SI As Integer
    ''' <summary>
    ''' Set by getdatacutmoney to the amount of the last tier read, which is the tier with the
    ''' highest range, because rows arrive sorted by CutMoney_Rang.
    ''' </summary>
    Dim maxvalue As Double
    ''' <summary>
    ''' Total to repay, written by CalPeriod as the floored E minus F plus the earlier remaining
    ''' debt, and passed to CalDate for the first period.
    ''' </summary>
    Dim I As Double
    ''' <summary>
    ''' AccidentID of the first AccidentDetail row, captured by clsGrid before it deletes the unpaid
    ''' rows.
    ''' </summary>
    Dim AccidentDID As String
    ''' <summary>
    ''' True when GetAccidentPriviod found earlier open or 'Cal Import' accidents for the person.
    ''' </summary>
    Dim chkupdateST As Boolean
    Private WithEvents da As Tiger.Mydata.Mydata

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents GridEX_ShowPerson As Janus.Windows.GridEX.GridEX
    Friend WithEvents dtpStartDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents lblWorkOld As System.Windows.Forms.Label
    Friend WithEvents lblAge As System.Windows.Forms.Label
    Friend WithEvents dtpBirthDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents L As System.Windows.Forms.NumericUpDown
    Friend WithEvents F As System.Windows.Forms.NumericUpDown
    Friend WithEvents D As System.Windows.Forms.NumericUpDown
    Friend WithEvents C As System.Windows.Forms.NumericUpDown
    Friend WithEvents B As System.Windows.Forms.NumericUpDown
    Friend WithEvents A As System.Windows.Forms.NumericUpDown

#Region "Command Button"
    ''' <summary>
    ''' Resets the entry controls to zero or today and empties the accident tables, then starts one
    ''' new PersonAccident row whose AccidentID comes from ModulClass.GetMaxID.
    ''' </summary>
    Private Sub _Click_Add()
        txtPersonCode.Text = ""
        Label6.Text = ""
        lblPersonData.Text = ""
        ccbAccident.Value = Now.Date
        ccbSavedate.Value = Now.Date
        txtOrbor.Text = ""
        txtCarcode.Text = ""
        lblRemark.Text = ""
        A.Value = 0
        B.Value = 0
        C.Value = 0
        D.Value = 0
        E.Value = 0
        F.Value = 0
        L.Value = 0
        ' Constraint checks are suspended while the related tables are cleared, so the order of
        ' clearing raises no constraint error; switching them back on validates the now empty
        ' tables.
        ds.EnforceConstraints = False
        ds.Tables("PersonAccident").Clear()
        ds.Tables("Accidentdetail").Clear()
        ds.Tables("navigation_Accident").Clear()
        ds.EnforceConstraints = True

        Dim newRow As DataRow = ds.Tables("PersonAccident").NewRow
        newRow("AccidentID") = ModulClass.GetMaxID
        ds.Tables("PersonAccident").Rows.Add(newRow)

    End Sub

    ''' <summary>
    ''' Opens the person search modally. The chosen code comes back through ModulClass.PersonCode,
    ''' so it is read only after ShowDialog returns. The detail panel is enabled only when a code
    ''' was chosen.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ModulClass.SearchForm = "Person"
        Dim frm As New frmSearchPerson2

        frm.ShowDialog()
        frm.Dispose()
        Me.txtPersonCode.Text = ModulClass.PersonCode
        FindPersonCode(ModulClass.PersonCode)
        CmbDetail(txtPersonCode.Text)
        Me.lblPersonData.Text = CmbT
        If txtPersonCode.Text <> "" Then
            XpGradientPanel2.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' Loads one person into PersonDetail and shows the name, dates, age and years of work. Age and
    ''' SWorkOld are computed in the query by the date1 function behind the UserFunction prefix.
    ''' </summary>
    Private Sub FindPersonCode(ByVal PersonCode As String)

        ' On a first call the table may not exist yet, so Clear fails on Nothing; that exception
        ' is ignored.
        Try
            ds.Tables("PersonDetail").Clear()
        Catch ex As Exception
            Exit Try
        End Try

        ' Single quotes are doubled so that a code containing an apostrophe still forms a valid
        ' literal, both in the SQL and in the DataTable filter below.
        Dim SafePersonCode As String = Replace(PersonCode, "'", "''")
        sql = "SELECT PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.Salary,PNT_Person.JGID,PNT_Person.MaxSalary,PNM_JG.JG,PNT_Person.Startdate,PNT_Person.Birthdate," & UserFunction & "date1(BirthDate, GETDATE()) AS Age," & UserFunction & "date1(StartDate, GETDATE()) AS SWorkOld  FROM PNT_Person LEFT OUTER JOIN PNM_JG ON PNT_Person.JGID = PNM_JG.JGID where (CompanyID IN(" & CompanyID & ")) and PersonCOde='" & SafePersonCode & "' and " & WhereUser & WherePersonStatus1 & " And ChkDeletePerson = 1"
        daPerson.GetDataset(ds, sql, "PersonDetail")
        ndr = ds.Tables("PersonDetail").Select("PersonCode='" & SafePersonCode & "'")


        ' With no match the method returns without touching txtPersonID or the labels, so they
        ' keep the values of any earlier person.
        If ndr.Length = 0 Then
            Exit Sub
        End If

        Me.txtPersonID.Text = ndr(0)("PersonID")
        Me.Label6.Text = ndr(0)("FnameT") & "   " & ndr(0)("LnameT")
        Me.dtpBirthDate.Value = CDate(ndr(0)("Birthdate"))
        Me.dtpStartDate.Value = CDate(ndr(0)("Startdate"))
        Me.lblAge.Text = ndr(0)("Age")
        Me.lblWorkOld.Text = ndr(0)("SWorkOld")


    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ChkCommand = "Update" Then
            Exit Sub
        End If

    End Sub
#End Region
    ''' <summary>
    ''' Sets the captions of context menu items 1 to 7 according to the language; item 0 is left as
    ''' it is, and entries 0 to 5 of LabelE or LabelT go to items 2 to 7.
    ''' </summary>
    Private Sub SetLabel()
        If Lang = "E" Then
            Me.ContextMenu1.MenuItems(1).Text = "Position"
            Me.ContextMenu1.MenuItems(2).Text = LabelE(0)
            Me.ContextMenu1.MenuItems(3).Text = LabelE(1)
            Me.ContextMenu1.MenuItems(4).Text = LabelE(2)
            Me.ContextMenu1.MenuItems(5).Text = LabelE(3)
            Me.ContextMenu1.MenuItems(6).Text = LabelE(4)
            Me.ContextMenu1.MenuItems(7).Text = LabelE(5)
        Else
            Me.ContextMenu1.MenuItems(1).Text = "ตำแหน่ง"
            Me.ContextMenu1.MenuItems(2).Text = LabelT(0)
            Me.ContextMenu1.MenuItems(3).Text = LabelT(1)
            Me.ContextMenu1.MenuItems(4).Text = LabelT(2)
            Me.ContextMenu1.MenuItems(5).Text = LabelT(3)
            Me.ContextMenu1.MenuItems(6).Text = LabelT(4)
            Me.ContextMenu1.MenuItems(7).Text = LabelT(5)
        End If
    End Sub
    ''' <summary>
    ''' Each Get routine below loads one master table into ds through GetMasterData and binds it to
    ''' a grid drop-down: Position to index 0, and Cmb1 to Cmb6 to indexes 1 to 6.
    ''' </summary>
    Private Sub GetPosition()

        GetMasterData.GetPosition_Code(ds, da)
        Me.GridEX_ShowPerson.DropDowns(0).DataSource = ds.Tables("Position_Code")

    End Sub
    Private Sub GetCmb1()

        GetMasterData.GetCmb1_Code(ds, da)
        Me.GridEX_ShowPerson.DropDowns(1).DataSource = ds.Tables("Cmb1_Code")

    End Sub
    Private Sub GetCmb2()

        GetMasterData.GetCmb2_Code(ds, da)
        Me.GridEX_ShowPerson.DropDowns(2).DataSource = ds.Tables("Cmb2_Code")
    End Sub
    Private Sub GetCmb3()

        GetMasterData.GetCmb3_Code(ds, da)
        Me.GridEX_ShowPerson.DropDowns(3).DataSource = ds.Tables("Cmb3_Code")
    End Sub
    Private Sub GetCmb4()

        GetMasterData.GetCmb4_Code(ds, da)
        Me.GridEX_ShowPerson.DropDowns(4).DataSource = ds.Tables("Cmb4_Code")
    End Sub
    Private Sub GetCmb5()

        GetMasterData.GetCmb5_Code(ds, da)
        Me.GridEX_ShowPerson.DropDowns(5).DataSource = ds.Tables("Cmb5_Code")
    End Sub
    Private Sub GetCmb6()

        GetMasterData.GetCmb6_Code(ds, da)
        Me.GridEX_ShowPerson.DropDowns(6).DataSource = ds.Tables("Cmb6_Code")
    End Sub
    ''''''''''''''' Sum Money '''''''''''''''''''''''''
    Private Sub A_Click(ByVal sender As Object, ByVal args As System.EventArgs) Handles A.Click
        ' E is the sum of A to D only; F is subtracted later in CalPeriod, and L enters only the
        ' CalChkChange breakdown.
        E.Value = CDec(A.Value) + CDec(B.Value) + CDec(C.Value) + CDec(D.Value)
    End Sub

    Private Sub B_Click(ByVal sender As System.Object, ByVal args As System.EventArgs) Handles B.Click
        E.Value = CDec(A.Value) + CDec(B.Value) + CDec(C.Value) + CDec(D.Value)
    End Sub

    Private Sub B_KeyPress(ByVal sender As Object, ByVal args As System.Windows.Forms.KeyPressEventArgs) Handles B.KeyPress
        E.Value = CDec(A.Value) + CDec(B.Value) + CDec(C.Value) + CDec(D.Value)
    End Sub

    Private Sub C_Click(ByVal sender As Object, ByVal args As System.EventArgs) Handles C.Click
        E.Value = CDec(A.Value) + CDec(B.Value) + CDec(C.Value) + CDec(D.Value)
    End Sub

    Private Sub C_KeyPress(ByVal sender As Object, ByVal args As System.Windows.Forms.KeyPressEventArgs) Handles C.KeyPress
        E.Value = CDec(A.Value) + CDec(B.Value) + CDec(C.Value) + CDec(D.Value)
    End Sub

    Private Sub D_Click(ByVal sender As System.Object, ByVal args As System.EventArgs) Handles D.Click
        E.Value = CDec(A.Value) + CDec(B.Value) + CDec(C.Value) + CDec(D.Value)
    End Sub


    Private Sub D_KeyPress(ByVal sender As Object, ByVal args As System.Windows.Forms.KeyPressEventArgs) Handles D.KeyPress
        E.Value = CDec(A.Value) + CDec(B.Value) + CDec(C.Value) + CDec(D.Value)
    End Sub

    Private Sub A_KeyUp(ByVal sender As System.Object, ByVal args As System.Windows.Forms.KeyEventArgs) Handles A.KeyUp
        E.Value = CDec(A.Value) + CDec(B.Value) + CDec(C.Value) + CDec(D.Value)
    End Sub
    ''' <summary>
    ''' Tracks the current PersonAccident row; calAccident_SG uses its Position to pick the row
    ''' whose Statuscomplete is set.
    ''' </summary>
    Private WithEvents pos_da As System.Windows.Forms.CurrencyManager
    ''' <summary>
    ''' The sum is recomputed first, so E is current whichever key or click event ran last; the
    ''' instalments are then rebuilt.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal args As System.EventArgs) Handles Button3.Click

        E.Value = CDec(A.Value) + CDec(B.Value) + CDec(C.Value) + CDec(D.Value)
        calAccident_SG()
    End Sub
    ''' <summary>
    ''' Rebuilds the instalment plan: CalPeriod sets numPeriod and the field I, clsGrid drops unpaid
    ''' rows, and new rows are generated only when no paid row is left.
    ''' </summary>
    Private Sub calAccident_SG()
        Dim daAccidentdetail As Mydata
        Dim dsAccidentdetail As New DataSet
        daAccidentdetail = New Mydata(adoConn)


        CalPeriod(numPeriod)
        clsGrid()

        ' If paid instalments remain, the grid is not empty and nothing new is generated.
        If (GridEX1.RowCount <= 0) Then

            Dim iPeriod As Integer
            ' numPeriod keeps its earlier value when CalPeriod fails, for example when the tier
            ' amount is 0.
            For iPeriod = 0 To Val(numPeriod) - 1 Step +1

                If iPeriod = 0 Then
                    ' The first period starts from the save date and carries the full total I.
                    CalDate(ccbSavedate.Value.Date, I, True)
                Else
                    ' Later periods look at the current grid row: a paid row marks the accident
                    ' complete, and a DebtNet of 0 ends the loop; otherwise the next period
                    ' continues from dr's payment date and remaining debt.
                    If GridEX1.GetValue("StatusPay") Then
                        ds.Tables("PersonAccident").Rows(pos_da.Position)("Statuscomplete") = 1
                    End If
                    If GridEX1.GetValue("DebtNet") = 0 Then
                        Exit Sub
                    End If
                    CalDate(dr("Datepayment"), dr("DebtNet"), False)

                End If
            Next

        Else


        End If

    End Sub

    ''' <summary>
    ''' Removes the unpaid instalments from GridEX1 and commits each deletion, keeping the paid
    ''' rows.
    ''' </summary>
    Private Sub clsGrid()

        If ds.Tables("AccidentDetail").Rows.Count <> 0 Then
            ' The read can fail, for example on a null AccidentID, and AccidentDID then keeps its
            ' earlier value.
            Try
                AccidentDID = ds.Tables("AccidentDetail").Rows(0)("AccidentID")
            Catch ex As Exception
                Exit Try
            End Try
        End If
        Dim iRow As Integer
        GridEX1.MoveFirst()
        For iRow = 0 To GridEX1.RowCount - 1 Step +1
            ' Only unpaid instalments are removed, so paid ones survive a recalculation. The loop
            ' bound is the row count at the start. A delete makes the next row current, so only a
            ' kept row moves on.
            If (GridEX1.GetValue("StatusPay") = False) Then
                ModulClass.DeleteRow(GridEX1)
                GridEX1.UpdateData()
            Else
                GridEX1.MoveNext()
            End If
        Next
        GridEX1.UpdateData()
    End Sub
    Private Sub CalChkChange( _
    ByVal DebtNet As Double, _
    ByRef GG As Double, _
    ByRef H As Double, _
    ByRef I As Double, _
    ByRef J As Double, _
    ByRef K As Double, _
    ByRef LL As Double, _
    ByRef M As Double, _
    ByRef N As Double)
        Try
            LL = L.Value
            GG = Int(Val(E.Value) - Val(F.Value))
            GetAccidentPriviod(H)
            I = GG + H
            getcutmoney(I, J)
            ' The deduction is capped at the total, so I = 300 with a tier amount of 500 gives J =
            ' 300.
            If J > I Then J = I
            K = J
            M = K - J - LL
            N = I - J - LL - M
        Catch ex As Exception

            Exit Try
        End Try

    End Sub

    Private Sub CalChkChangeALL( _
ByVal DebtNet As Double, _
ByRef GG As Double, _
ByRef H As Double, _
ByRef I As Double, _
ByRef J As Double, _
ByRef K As Double, _
ByRef LL As Double, _
ByRef M As Double, _
ByRef N As Double)
        Try
            ' With H set to zero, the Else branch gives H = DebtNet, GG = 0 and I = DebtNet. J keeps
            ' the caller's value up to the debt left (the last row takes the rest), so N = DebtNet - J.
            LL = 0
            GG = DebtNet
            H = 0
            I = GG + H
            If H <> 0 Then
                getcutmoney(I, J)
                GG = I
            Else
                H = GG
                GG = 0
            End If
            If J > I Then J = I

            ' With LL fixed at 0, M is always 0 and K equals the capped J.
            K = J
            M = K - J - LL
            N = I - J - LL - M
        Catch ex As Exception
            Exit Try
        End Try

    End Sub


#Region "Cal Periods and cut  money "
    ''' <summary>
    ''' A part period counts as a whole one, so I = 7200 and J = 1000 give 7.2, which becomes 8
    ''' periods. If J is 0, I / J is Infinity, CInt throws, the Catch swallows it, and numPeriod
    ''' keeps its earlier value.
    ''' </summary>
    Private Sub CalPeriod(ByRef numPeriod As Integer)
        Try

            LL = L.Value
            GG = Int(Val(E.Value) - Val(F.Value))
            GetAccidentPriviod(H)
            I = GG + H
            getcutmoney(I, J)
            numPeriod = CInt(Math.Ceiling(I / J))

        Catch ex As Exception
            Exit Try
        End Try

    End Sub

    ''' <summary>
    ''' Returns through PriviodRemain the debt still owed on the person's stored accidents: open
    ''' ones plus closed ones marked 'Cal Import'. For example, two open accidents whose largest
    ''' unpaid TotalDebt is 1500 and 800, plus one 'Cal Import' accident with DebtNet 300, give
    ''' 2600.
    ''' </summary>
    Public Sub GetAccidentPriviod(ByRef PriviodRemain As Double)
        Dim RemainValue As Double

        Try
            ds.Tables("AccidentPriviod").Clear()
        Catch ex As Exception

            Exit Try
        End Try
        sql = "Select * from PRT_Accident_SG where Personid= '" & Replace(Me.txtPersonID.Text, "'", "''") & "' and (statuscomplete <> 'True' or (statuscomplete = 'True' and Remarkpay = 'Cal Import')) " & " Order By AccidentID"
        daAccident.GetDataset(ds, sql, "AccidentPriviod")
        If ds.Tables("AccidentPriviod").Rows.Count <> 0 Then
            ' Each routine adds the earlier accidents of its own kind: the closed 'Cal Import'
            ' ones and the open ones.
            ' RemainValue is a fresh local starting at 0, which the Remain routines need
            ' because they add to the value passed in.
            RemainAccidentPriviodIM(RemainValue)
            RemainAccidentPriviod(RemainValue)
            PriviodRemain = RemainValue
            chkupdateST = True
        Else
            PriviodRemain = 0
            chkupdateST = False
        End If

    End Sub

    ''' <summary>
    ''' For each open earlier accident, adds the TotalDebt of its unpaid detail row with the largest
    ''' DebtNet to the value passed in.
    ''' </summary>
    Public Sub RemainAccidentPriviod(ByRef RemainAccidentPriviod As Double)
        ' TotalDebt has ten slots, indexes 0 to 9, so more than ten open accidents would run past
        ' its end.
        Dim TotalDebt(9) As Double
        Dim iRowt As Integer = 0
        Dim i As Integer
        For Each dtmain_row As DataRow In ds.Tables("AccidentPriviod").Rows
            ' Closed rows are summed by RemainAccidentPriviodIM instead.
            If dtmain_row("statuscomplete") = "True" Then Continue For
            Try
                ' Clearing first makes Rows(0) below come from this accident's query rather than
                ' an earlier one.
                ds.Tables("RemainAccidentPriviod").Clear()
            Catch ex As Exception

                Exit Try
            End Try

            sql = "Select * from PRT_Accident_Detail_SG where accidentID= " & dtmain_row("accidentID") & " and statuspay <> 'True'  Order By DebtNet Desc "
            daAccident.GetDataset(ds, sql, "RemainAccidentPriviod")
            ' Only the unpaid detail row with the largest DebtNet is used. Each open earlier accident
            ' must have at least one unpaid detail row, because Rows(0) is read without a check.
            TotalDebt(iRowt) = (ds.Tables("RemainAccidentPriviod").Rows(0)("TotalDebt"))

            iRowt += 1
        Next
        For i = 0 To iRowt - 1
            RemainAccidentPriviod = RemainAccidentPriviod + TotalDebt(i)
        Next
    End Sub
    ''' <summary>
    ''' Adds the DebtNet of each closed 'Cal Import' earlier accident. The rows that pass the test
    ''' below were selected by the same condition in GetAccidentPriviod, so the re-query finds at
    ''' least that row.
    ''' </summary>
    Public Sub RemainAccidentPriviodIM(ByRef RemainAccidentPriviod As Double)
        Dim TotalDebt(9) As Double
        Dim iRowt As Integer = 0
        Dim i As Integer
        For Each dtmain_row As DataRow In ds.Tables("AccidentPriviod").Rows
            If dtmain_row("statuscomplete") <> "True" Then Continue For
            Try
                ds.Tables("RemainAccidentPriviodIM").Clear()
            Catch ex As Exception

                Exit Try
            End Try

            sql = "Select * from PRT_Accident_SG where accidentID= " & dtmain_row("accidentID") & " and  (statuscomplete = 'True' and Remarkpay = 'Cal Import') Order By DebtNet Desc "
            daAccident.GetDataset(ds, sql, "RemainAccidentPriviodIM")
            TotalDebt(iRowt) = (ds.Tables("RemainAccidentPriviodIM").Rows(0)("DebtNet"))

            iRowt += 1
        Next
        For i = 0 To iRowt - 1
            RemainAccidentPriviod = RemainAccidentPriviod + TotalDebt(i)
        Next
    End Sub

    Public Sub getcutmoney(ByVal I As Double, ByRef CutMoney As Double)

        getdatacutmoney(maxvalue)
        If ds.Tables("cutmoney").Rows.Count <> 0 Then
            ' The body never reads dtmain_row; each pass runs the same test, so the result is
            ' fixed by the first pass.
            For Each dtmain_row As DataRow In ds.Tables("cutmoney").Rows
                If (I >= 0 And I <= S_SetcutR(0)) Then
                    CutMoney = S_SetcutM(0)
                    Exit For
                ElseIf (I > S_SetcutR(0) And I <= S_SetcutR(1)) Then
                    CutMoney = S_SetcutM(1)
                    Exit For
                ElseIf (I > S_SetcutR(1) And I <= S_SetcutR(2)) Then
                    CutMoney = S_SetcutM(2)
                    Exit For
                ElseIf (I > S_SetcutR(2) And I <= S_SetcutR(3)) Then
                    CutMoney = S_SetcutM(3)
                    Exit For
                ElseIf (I > S_SetcutR(3) And I <= S_SetcutR(4)) Then
                    CutMoney = S_SetcutM(4)
                    Exit For
                ElseIf (I > S_SetcutR(4) And I <= S_SetcutR(5)) Then
                    CutMoney = S_SetcutM(5)
                    Exit For
                ElseIf (I > S_SetcutR(5) And I <= S_SetcutR(6)) Then
                    CutMoney = S_SetcutM(6)
                    Exit For
                ElseIf (I > S_SetcutR(6) And I <= S_SetcutR(7)) Then
                    CutMoney = S_SetcutM(7)
                    Exit For
                ElseIf (I > S_SetcutR(7) And I <= S_SetcutR(8)) Then
                    CutMoney = S_SetcutM(8)
                    Exit For
                ElseIf (I > S_SetcutR(8) And I <= S_SetcutR(9)) Then
                    CutMoney = S_SetcutM(9)
                    Exit For
                End If
            Next
        Else
            ' With no tiers configured, a message is shown and the settings form opens modally;
            ' CutMoney is left unchanged, and the new settings are not reread in this call.
            MsgBox("กรุณาตั้งค่าเงินตัดพนักงานก่อน")
            Dim frmSetting As New frmSettingMoney
            frmSetting.ShowDialog()
            frmSetting.Dispose()
        End If


    End Sub
    ''' <summary>
    ''' Refills the tier arrays from PRM_CutMoneySG sorted by CutMoney_Rang, so S_SetcutR ascends as
    ''' getcutmoney's range tests need. clear runs first so that slots beyond the current row count
    ''' read 0, not values left from an earlier, longer table.
    ''' </summary>
    Private Sub getdatacutmoney(ByRef maxvalue As Double)
        clear()
        Try
            ds.Tables("cutmoney").Clear()
        Catch ex As Exception
            Exit Try
        End Try
        sql = "Select * from PRM_CutMoneySG Order by CutMoney_Rang"
        daAccident.GetDataset(ds, sql, "cutmoney")

        For SI = 0 To ds.Tables("cutmoney").Rows.Count - 1 Step +1
            S_SetcutR(SI) = ds.Tables("cutmoney").Rows(SI)("CutMoney_Rang")
            S_SetcutM(SI) = ds.Tables("cutmoney").Rows(SI)("CutMoney_Money")
            maxvalue = S_SetcutM(SI)
        Next

    End Sub
    ''' <summary>
    ''' Zeroes maxvalue and the ten slots of both tier arrays.
    ''' </summary>
    Sub clear()
        maxvalue = 0
        S_SetcutM(0) = 0
        S_SetcutM(1) = 0
        S_SetcutM(2) = 0
        S_SetcutM(3) = 0
        S_SetcutM(4) = 0
        S_SetcutM(5) = 0
        S_SetcutM(6) = 0
        S_SetcutM(7) = 0
        S_SetcutM(8) = 0
        S_SetcutM(9) = 0
        S_SetcutR(0) = 0
        S_SetcutR(1) = 0
        S_SetcutR(2) = 0
        S_SetcutR(3) = 0
        S_SetcutR(4) = 0
        S_SetcutR(5) = 0
        S_SetcutR(6) = 0
        S_SetcutR(7) = 0
        S_SetcutR(8) = 0
        S_SetcutR(9) = 0
    End Sub
#End Region
End Class
