Option Compare Text
Imports System.Data.SqlClient
Imports ClosedXML.Excel

Partial Public Class frmChangeAllw
    Inherits System.Windows.Forms.Form

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents lblPersonData As System.Windows.Forms.Label
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents txtSDOld As System.Windows.Forms.TextBox
    Friend WithEvents txtEDOld As System.Windows.Forms.TextBox

    Dim GetMasterData As GetMasterData
    Dim daAmountFix As New Mydata(adoConn)
    Dim dsAmountFix As New DataSet
    Dim FindFix As Boolean
    Private Sub FillterGroup()
        Dim filterCondition As Janus.Windows.GridEX.GridEXFilterCondition

        filterCondition = New Janus.Windows.GridEX.GridEXFilterCondition()
        filterCondition.Column = GridEX2.RootTable.Columns(GroupBy)
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        GridEX2.RootTable.Groups.Clear()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        GroupBy = "PositionID"
        SetGroup()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        GroupBy = "Cmb1ID"
        SetGroup()

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        GroupBy = "Cmb2ID"
        SetGroup()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        GroupBy = "Cmb3ID"
        SetGroup()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        GroupBy = "Cmb4ID"
        SetGroup()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        GroupBy = "Cmb5ID"
        SetGroup()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        GroupBy = "Cmb6ID"
        SetGroup()
    End Sub
    Private Sub SetLabel()
        If Lang = "E" Then
            ContextMenu1.MenuItems(1).Text = "Position"
            ContextMenu1.MenuItems(2).Text = LabelE(0)
            ContextMenu1.MenuItems(3).Text = LabelE(1)
            ContextMenu1.MenuItems(4).Text = LabelE(2)
            ContextMenu1.MenuItems(5).Text = LabelE(3)
            ContextMenu1.MenuItems(6).Text = LabelE(4)
            ContextMenu1.MenuItems(7).Text = LabelE(5)
        Else
            ContextMenu1.MenuItems(1).Text = "ตำแหน่ง"
            ContextMenu1.MenuItems(2).Text = LabelT(0)
            ContextMenu1.MenuItems(3).Text = LabelT(1)
            ContextMenu1.MenuItems(4).Text = LabelT(2)
            ContextMenu1.MenuItems(5).Text = LabelT(3)
            ContextMenu1.MenuItems(6).Text = LabelT(4)
            ContextMenu1.MenuItems(7).Text = LabelT(5)
        End If
    End Sub
    Private Sub GetPosition()
        GetMasterData.GetPosition_Code(ds, da)
        GridEX2.DropDowns(0).DataSource = ds.Tables("Position_Code")
    End Sub
    Private Sub GetCmb1()
        GetMasterData.GetCmb1_Code(ds, da)
        GridEX2.DropDowns(1).DataSource = ds.Tables("Cmb1_Code")
    End Sub
    Private Sub GetCmb2()
        GetMasterData.GetCmb2_Code(ds, da)
        GridEX2.DropDowns(2).DataSource = ds.Tables("Cmb2_Code")
    End Sub
    Private Sub GetCmb3()
        GetMasterData.GetCmb3_Code(ds, da)
        GridEX2.DropDowns(3).DataSource = ds.Tables("Cmb3_Code")
    End Sub
    Private Sub GetCmb4()
        GetMasterData.GetCmb4_Code(ds, da)
        GridEX2.DropDowns(4).DataSource = ds.Tables("Cmb4_Code")
    End Sub
    Private Sub GetCmb5()
        GetMasterData.GetCmb5_Code(ds, da)
        GridEX2.DropDowns(5).DataSource = ds.Tables("Cmb5_Code")
    End Sub
    Private Sub GetCmb6()
        GetMasterData.GetCmb6_Code(ds, da)
        GridEX2.DropDowns(6).DataSource = ds.Tables("Cmb6_Code")
    End Sub
    Private Sub GridEX2_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.SelectionChanged
        If txtPersonID.Text = "" Then Exit Sub

        If chkModify() Then
            dsGrid.Tables("ShowGrid").RejectChanges()
        End If

        FindPersonID(txtPersonID.Text)
        FindDetail(txtPersonID.Text)
        ShowGrid("")

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SearchForm = "Person"
        Dim Serchform As New frmSearchPerson2
        Serchform.ShowDialog()
        txtPersonCode.Text = PersonCode
        FindPersonCode(PersonCode)
        ShowGrid("")
        lblPersonData.Text = CmbT
    End Sub

    Private Sub GridEX1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.SelectionChanged
        If chkModify() Then
            dsGrid.Tables("ShowGrid").RejectChanges()
        End If
        ShowDetailAll()
    End Sub
    Public Function chkModify() As Boolean


    End Function
    Private Sub ComboDetailAllow()
        Try
            ds.Tables("DetailAllow").Clear()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlPeriod & " where InComeShow=1 " & " and ID_Company='" & CompanyID & "' and IncomeCodeFix='1' and IncomeFix='1' " & " order by IncomeType , IncomeAuto"

        da.GetDataset(ds, sqlStr, "DetailAll")
        cmbDetailName.SetDataBinding(ds, "DetailAll")

    End Sub
    Private Sub cmbDetailName_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDetailName.CloseUp
        Select Case ChkCommand
            Case "Insert"
                ShowDetailOld()
            Case "Update"
        End Select
        ShowGrid(" and incomeAuto = '" & cmbDetailName.Value & "' ")
    End Sub
    Private Sub ShowDetailOld()

        ccbSDOld.IsNullDate = True
        ccbEDOld.IsNullDate = True

        sqlStr = " Select * from PRT_AmountFix Where Personid  = '" & txtPersonID.Text.Replace("'", "''") & "'" &
        " and incomeauto = '" & cmbDetailName.Value & "' "
        Try
            dsAmountFix.Tables("AmountFix").Clear()
        Catch ex As Exception

        End Try

        daAmountFix.GetDataset(dsAmountFix, sqlStr, "AmountFix")
        If dsAmountFix.Tables("AmountFix").Rows.Count > 0 Then
            FindFix = True
            txtAllwOld.Text = dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("AmountMoney")

            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("DateStart")) = False Then
                ccbSDOld.IsNullDate = False
                ccbSDOld.Value = dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("DateStart")
                txtSDOld.Text = Format(dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("DateStart"), "dd/MMM/yyyy")
            Else
                txtSDOld.Text = ""
            End If
            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("DateEnd")) = False Then
                ccbEDOld.IsNullDate = False
                ccbEDOld.Value = dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("DateEnd")
                txtEDOld.Text = Format(dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("DateEnd"), "dd/MMM/yyyy")
            Else
                txtEDOld.Text = ""
            End If

            chkPO1.Checked = False
            ChkPO2.Checked = False
            chkPO3.Checked = False
            chkPO4.Checked = False
            chkPO5.Checked = False
            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("Period1")) = False Then
                chkPO1.Checked = dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("Period1")
            End If
            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("Period2")) = False Then
                ChkPO2.Checked = dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("Period2")
            End If
            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("Period3")) = False Then
                chkPO3.Checked = dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("Period3")
            End If
            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("Period4")) = False Then
                chkPO4.Checked = dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("Period4")
            End If
            If IsDBNull(dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("Period5")) = False Then
                chkPO5.Checked = dsAmountFix.Tables("AmountFix").Rows.Item(0).Item("Period5")
            End If
        Else
            chkPO1.Checked = False
            ChkPO2.Checked = False
            chkPO3.Checked = False
            chkPO4.Checked = False
            chkPO5.Checked = False
            FindFix = False
            txtAllwOld.Text = 0
            txtSDOld.Text = ""
            txtEDOld.Text = ""
        End If
    End Sub

End Class
