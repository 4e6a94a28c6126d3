' Manages the person grid on the detail form: how rows are grouped, how each row is formatted, and
' what happens when the selection changes. On a selection change it first writes default values
' into empty flag columns for the selected person, straight to the database. It then reloads the
' detail panels and applies per-customer rules keyed on ChkCust, which Option Compare Text makes
' case-insensitive. The three flag helpers share one pattern: clear a cached DataSet table, query
' by txtPersonID, and, if the flag is empty, run a one-column update through connExecute inside a
' transaction. The button handlers open lookup dialogs modally and then refresh the matching list
' on this form.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Janus.Windows.GridEX

Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups the grid by the column named in GroupBy with no caption prefix, so each group header
    ''' shows only the value.
    ''' </summary>
    Private Sub SetGroup()
        Dim grpDept As New GridEXGroup
        grpDept.Column = GridEX1.RootTable.Columns(GroupBy)
        grpDept.GroupPrefix = ""
        GridEX1.RootTable.Groups.Add(grpDept)

        ' Add appends, so the last group is the one just added, and only that group gets the
        ' interval setting.
        Dim c = GridEX1.RootTable.Groups.Count
        If c <> 0 Then
            GridEX1.RootTable.Groups(c - 1).GroupInterval = 2
        End If

    End Sub

    ''' <summary>
    ''' The flag helpers run before LoadNavigationDetail, so the detail that is loaded already holds
    ''' any defaults they just wrote.
    ''' </summary>
    Private Sub GridEX1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.SelectionChanged
        Call chk20A()

        If ChkCust = "pwcIAS" Then
            Call TaxpwcIAS()
        End If

       
        Call LoadNavigationDetail()
        Call SetDataBindingsDetail()
        Call CallShow()
        Call LoadMarital()
        Call SelectcmbPayType()

        Call SelectchkPF()


        ' Runs after LoadMarital, so a MaritalID it writes to the database is not in the data that
        ' LoadMarital just read.
        Call chkmaritalid()

        ' Casino and kpmg load and bind an extra set of fields on top of the standard detail.
        If ChkCust = "casino" Or ChkCust = "kpmg" Then
            Call LoadNavigationCasino()
            Call SetDataBindingsCasino()
        End If

        ' For tana, the salary box is editable unless chkEditSalary_tanafood holds a nonzero
        ' value.
        If ChkCust = "tana" Then
            If txtPersonID.Text <> "" Then
                ' The Clear is wrapped in Try because the cached table does not exist before the
                ' first query, so the indexer returns Nothing.
                Try

                    ds.Tables("PNT_PersonOtherTana").Clear()

                Catch ex As Exception

                End Try

                sqlStr = "select chkEditSalary_tanafood  from PNT_PersonOther " & _
                         "where PersonID ='" & Replace(txtPersonID.Text, "'", "''") & "' "
                da.GetDataset(ds, sqlStr, "PNT_PersonOtherTana")
                ' This expects a PNT_PersonOther row for the person, and Rows(0) sits outside any
                ' Try. A null or 0 flag enables salary editing, and any other value locks it.
                If IsDBNull(ds.Tables("PNT_PersonOtherTana").Rows(0).Item("chkEditSalary_tanafood")) Then
                    txtSalary.Enabled = True
                Else
                    If ds.Tables("PNT_PersonOtherTana").Rows(0).Item("chkEditSalary_tanafood") = 0 Then
                        txtSalary.Enabled = True
                    Else
                        txtSalary.Enabled = False
                    End If
                End If
            End If

        End If

        ' Any failure here, such as no loaded detail row, falls to the Catch and hides Button14
        ' and chkDup.
        Try
            ' Val of an empty BankNameID gives 0, so laemthongoil shows the extra controls only
            ' when the bank ID is exactly 33.
            If ChkCust = "laemthongoil" And Val(dsLoadDetail.Tables("LoadDetail").Rows(0).Item("BankNameID") & "") = 33 Then
                Button14.Visible = True
                chkDup.Visible = True
            ElseIf ChkCust = "vannachai" Or ChkCust = "kvInter" Or ChkCust = "siamfurukawa" Then
                Button14.Visible = True
            ElseIf ChkCust = "henglising" Then
                If EditBank = False Then
                    cmbBankName.Enabled = False
                    txtAccountNO.Enabled = False
                    cmbBranchBank.Enabled = False
                    Button4.Enabled = False
                Else
                    cmbBankName.Enabled = True
                    txtAccountNO.Enabled = True
                    cmbBranchBank.Enabled = True
                    Button4.Enabled = True
                End If
            Else
                Button14.Visible = False
                chkDup.Visible = False
            End If
        Catch ex As Exception
            Button14.Visible = False
            chkDup.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' If a person's MaritalID is null or 0, this sets it to 1 in PNT_Persondetail.
    ''' </summary>
    Private Sub chkmaritalid()

        Try

            dsInsertMarital.Tables("InsertMarital").Clear()

        Catch ex As Exception

        End Try
        ' Trim works on the Boolean result, but the condition is still true exactly when the ID
        ' text is not empty.
        If Trim(txtPersonID.Text <> "") Then

            sqlStr = "select *  from PNT_Persondetail " & _
                "where PersonID ='" & Replace(txtPersonID.Text, "'", "''") & "' "
            daInsertMarital.GetDataset(dsInsertMarital, sqlStr, "InsertMarital")
            ' OrElse keeps the comparison with 0 from running on a DBNull value.
            If IsDBNull(dsInsertMarital.Tables("InsertMarital").Rows(0).Item("MaritalID")) OrElse _
             dsInsertMarital.Tables("InsertMarital").Rows(0).Item("MaritalID") = 0 Then
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                ' Errors in the update are swallowed, so a failed write leaves the row unchanged
                ' and the selection goes on.
                Try

                    cmdsqlStr = "Update PNT_Persondetail Set " & _
                        "MaritalID=?  " & _
                        "where PersonID='" & Replace(txtPersonID.Text, "'", "''") & "' "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "I", 1)

                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception

                End Try

            End If

        End If

    End Sub
  
    ''' <summary>
    ''' For pwcIAS only: if ChkTaxpwcIAS is null in PRT_Datapay, this writes 0 to it. An existing
    ''' value, including 0, is left as it is.
    ''' </summary>
    Private Sub TaxpwcIAS()

        Try

            dsTaxpwcIAS.Tables("InsertTaxpwcIAS").Clear()

        Catch ex As Exception

        End Try
        If Trim(txtPersonID.Text <> "") Then

            sqlStr = "select *  from PRT_Datapay " & _
                "where PersonID ='" & Replace(txtPersonID.Text, "'", "''") & "' "
            daTaxpwcIAS.GetDataset(dsTaxpwcIAS, sqlStr, "InsertTaxpwcIAS")
            If IsDBNull(dsTaxpwcIAS.Tables("InsertTaxpwcIAS").Rows(0).Item("ChkTaxpwcIAS")) Then
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                Try

                    cmdsqlStr = "Update PRT_Datapay Set " & _
                        "ChkTaxpwcIAS=?  " & _
                        "where PersonID='" & Replace(txtPersonID.Text, "'", "''") & "' "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "B", 0)

                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception

                End Try

            End If

        End If

    End Sub
    ''' <summary>
    ''' If chk20 is null in PRT_Datapay, this writes 1 to it. Unlike chkmaritalid, it treats only
    ''' null as missing, not 0.
    ''' </summary>
    Private Sub chk20A()

        Try

            dsInsert20.Tables("Insert20").Clear()

        Catch ex As Exception

        End Try
        If Trim(txtPersonID.Text <> "") Then

            sqlStr = "select *  from PRT_Datapay " & _
                "where PersonID ='" & Replace(txtPersonID.Text, "'", "''") & "' "
            daInsert20.GetDataset(dsInsert20, sqlStr, "Insert20")
            If IsDBNull(dsInsert20.Tables("Insert20").Rows(0).Item("chk20")) Then
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                Try

                    cmdsqlStr = "Update PRT_Datapay Set " & _
                        "chk20=?  " & _
                        "where PersonID='" & Replace(txtPersonID.Text, "'", "''") & "' "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    cExecute.sqlParameter_Value("@p1", "B", 1)

                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception

                End Try

            End If

        End If

    End Sub
    ''' <summary>
    ''' Runs for each row as the grid draws it. Group headers get the record count in parentheses,
    ''' and records get a sex icon and a combined name in the code cell.
    ''' </summary>
    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow

        If e.Row.RowType = RowType.GroupHeader Then
            e.Row.GroupCaption &= " (" & e.Row.GetRecordCount(e.Row.Table) & " คน)"
        ElseIf e.Row.RowType = RowType.Record Then

            ' Val of an empty SexID is 0, so a missing value takes image index 4, the same as any
            ' value other than 1.
            If Val(e.Row.Cells("SexID").Value & "") = 1 Then
                e.Row.Cells("Icon").ImageIndex = 2
            Else
                e.Row.Cells("Icon").ImageIndex = 4
            End If
            ' For a record with code E001, first name A and last name B, the cell shows
            ' "E001 A  B", with two spaces before the last name.
            e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " " & e.Row.Cells("FNameT").Text & "  " & e.Row.Cells("LnameT").Text
        End If

    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the dialog closes, so GetInitialStatus reloads the list after any
    ''' edits made there. The handlers below follow the same pattern for their own lists.
    ''' </summary>
    Private Sub btnInitial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInitial.Click
        Dim frm As New frmInitial

        frm.ShowDialog()
        GetInitialStatus()
    End Sub

    Private Sub btnCmb1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmb1.Click
        Dim frm As New frmCmb1

        frm.ShowDialog()
        GetCmb1()
    End Sub

    Private Sub btnCmb2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmb2.Click
        Dim frm As New frmCmb2

        frm.ShowDialog()
        GetCmb2()
    End Sub

    Private Sub btnCmb3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmb3.Click
        Dim frm As New frmCmb3

        frm.ShowDialog()
        GetCmb3()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim frm As New frmPosition

        frm.ShowDialog()
        GetPosition()
    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim frm As New frmCmb4

        frm.ShowDialog()
        GetCmb4()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim frm As New frmCmb5

        frm.ShowDialog()
        GetCmb5()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim frm As New frmCmb6

        frm.ShowDialog()
        GetCmb6()
    End Sub

    Private Sub mccInitial_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccInitial.TextChanged
    End Sub

End Class
