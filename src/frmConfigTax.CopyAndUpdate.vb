' Copies the current company's tax-bracket rows (PR_ConfigTax) and deduction rows
' (PR_ConfigReduce) to the companies ticked in GridEX4, or deletes both tables' rows for the
' ticked companies. Both button handlers walk the grid from its first row with MoveFirst and
' MoveNext, treat column 0 as the tick box, and resolve each ticked ID_Company through the
' Com_Company table of ds_conFig. When saving a copied row fails, the copy handler asks whether to
' overwrite the target. On yes it calls UpdateConfigtax or UpdateConfigReduce, which read the
' target ID_Company from the grid's current row, so they rely on the cursor still sitting on the
' ticked company. The shared sqlStr, cmdsqlStr and cExecute fields are reassigned at each step.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class frmConfigTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each DELETE goes through cmdExecute on its own and no transaction spans the loop, so a
    ''' failure partway leaves the companies before it already deleted.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' The loop runs RowCount times and moves the cursor itself, so each GetValue reads
        ' whichever row MoveFirst or MoveNext left current.
        GridEX4.MoveFirst()
        Dim dr() As DataRow
        For i As Integer = 0 To GridEX4.RowCount - 1
            If GridEX4.GetValue(0) = True Then
                ' If the grid's ID_Company has no match in Com_Company, Select returns an empty
                ' array and dr(0) throws.
                dr = ds_conFig.Tables("Com_Company").Select("ID_Company=" & GridEX4.GetValue("ID_Company") & "")
                sqlStr = "delete from PR_ConfigTax where id_company = " & dr(0)("ID_Company") & " "
                cmdExecute(sqlStr)
                sqlStr = "delete from PR_ConfigReduce where id_company = " & dr(0)("ID_Company") & " "
                cmdExecute(sqlStr)
            End If
            GridEX4.MoveNext()
        Next
        MsgBox("ลบเรียบร้อย")
    End Sub

    Private Sub gbCopy_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbCopy.Enter

    End Sub

    ''' <summary>
    ''' Runs the same copy pattern twice, first for PR_ConfigTax and then for PR_ConfigReduce.
    ''' Answering No in either prompt leaves the handler at once, so the remaining companies and,
    ''' from the first pass, the whole deduction pass are skipped.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim dr() As DataRow

        Dim BaseConfig As New Mydata(adoConn)
        Dim dsCopy As New DataSet
        Dim drConfig As DataRow
        Dim ConnNew As New Mydata(adoConn)
        Dim ds_new As New DataSet
        Dim dvLeaveNew As New DataView
        sqlStr = " SELECT     *  FROM PR_ConfigTax where id_company = " & CompanyID & " "
        ' dsCopy is new, so on this first call Tables("Origin") is Nothing and Clear throws; the
        ' empty catch absorbs that, and only the later clear before the second pass empties real
        ' rows.
        Try
            dsCopy.Tables("Origin").Clear()
        Catch ex As Exception

        End Try
        BaseConfig.GetDataset(dsCopy, sqlStr, "Origin")
        GridEX4.MoveFirst()
        For i As Integer = 0 To GridEX4.RowCount - 1
            If GridEX4.GetValue(0) = True Then
                dr = ds_conFig.Tables("Com_Company").Select("ID_Company=" & GridEX4.GetValue("ID_Company") & "")
                ' For the second and later ticked companies this empties the previous target's
                ' rows, so "New" holds only the current target's rows plus the copies added below.
                Try
                    ds_new.Tables("New").Clear()
                Catch ex As Exception

                End Try
                sqlStr = " SELECT   *    FROM PR_ConfigTax where id_company = " & dr(0)("ID_Company") & " "
                ConnNew.GetDataset(ds_new, sqlStr, "New")

                dvLeaveNew = New DataView(ds_new.Tables("New"))
                For Each drConfig In dsCopy.Tables("Origin").Rows
                    ' LoadDataRow with acceptChanges False leaves the appended row pending, so
                    ' UpdateNoTry writes it. The next line then retags that last row with the
                    ' target ID. For example, a row read from company 5 for target 12 is saved
                    ' with ID_Company 12.
                    ds_new.Tables("New").LoadDataRow(drConfig.ItemArray, False)
                    ds_new.Tables("New").Rows(ds_new.Tables("New").Rows.Count - 1)("ID_Company") = dr(0)("ID_Company")
                    Try
                        ' Each copied row is saved as soon as it is added. Any exception from the
                        ' save leads to the overwrite prompt. On Yes, UpdateConfigtax replaces the
                        ' target's brackets and the loop continues with the next source row.
                        ConnNew.UpdateNoTry(ds_new, "New")
                    Catch ex As Exception
                        If MessageBox.Show("มีข้อมูลขั้นภาษีอยู่แล้วในบริษัท " & dr(0)("Company_NameT") & " ต้องการแก้ไขให้ตรงกันหรือไม่ ", Tmsg.แจ้ง, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        Else
                            UpdateConfigtax()

                        End If
                    End Try
                Next drConfig
            End If
            GridEX4.MoveNext()
        Next

        ' The second pass reuses dsCopy's "Origin" and ds_new's "New" tables. Both are cleared
        ' before they are refilled.
        sqlStr = " SELECT     *  FROM PR_ConfigReduce where id_company = " & CompanyID & " "
        Try
            dsCopy.Tables("Origin").Clear()
        Catch ex As Exception

        End Try
        BaseConfig.GetDataset(dsCopy, sqlStr, "Origin")
        GridEX4.MoveFirst()
        For i As Integer = 0 To GridEX4.RowCount - 1
            If GridEX4.GetValue(0) = True Then
                dr = ds_conFig.Tables("Com_Company").Select("ID_Company=" & GridEX4.GetValue("ID_Company") & "")
                Try
                    ds_new.Tables("New").Clear()
                Catch ex As Exception

                End Try
                sqlStr = " SELECT   *    FROM PR_ConfigReduce where id_company = " & dr(0)("ID_Company") & " "
                ConnNew.GetDataset(ds_new, sqlStr, "New")

                dvLeaveNew = New DataView(ds_new.Tables("New"))
                For Each drConfig In dsCopy.Tables("Origin").Rows
                    ds_new.Tables("New").LoadDataRow(drConfig.ItemArray, False)
                    ds_new.Tables("New").Rows(ds_new.Tables("New").Rows.Count - 1)("ID_Company") = dr(0)("ID_Company")
                    Try
                        ConnNew.UpdateNoTry(ds_new, "New")
                    Catch ex As Exception
                        If MessageBox.Show("มีข้อมูลอยู่ค่าลดหย่อนแล้วในบริษัท " & dr(0)("Company_NameT") & " ต้องการแก้ไขให้ตรงกันหรือไม่ ", Tmsg.แจ้ง, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        Else
                            UpdateConfigReduce()
                        End If
                    End Try

                Next drConfig
            End If
            GridEX4.MoveNext()
        Next
        ' CkCmdError is only read here. The failure message names the company in dr, which is the
        ' last ticked company looked up.
        If CkCmdError = True Then
            MsgBox("เพิ่มข้อมูลไม่ได้ " & dr(0)("Company_NameT"))
        Else
            MsgBox("เพิ่มข้อมูล เรียบร้อย")
        End If
    End Sub


    ''' <summary>
    ''' Writes every listed deduction column from the current company's first PR_ConfigReduce row
    ''' onto the company in the grid's current row, using one UPDATE inside a transaction.
    ''' </summary>
    Public Sub UpdateConfigReduce()
        Dim PayConfigReduce As Integer
        Dim oldUp As New Mydata(adoConn)
        Dim ds As New DataSet
        sqlStr = " SELECT * From  PR_ConfigReduce  Where id_company = " & CompanyID & " "
        Try
            ds.Tables("OriginReduce").Clear()
        Catch ex As Exception

        End Try

        oldUp.GetDataset(ds, sqlStr, "OriginReduce")
        Try
            ' If reading ID_Company from the grid throws or yields 0, the target falls back to
            ' CompanyID. The UPDATE then writes the source company's own values back onto itself.
            PayConfigReduce = GridEX4.GetValue("ID_Company")
        Catch ex As Exception
            PayConfigReduce = CompanyID

        End Try
        If PayConfigReduce = 0 Then PayConfigReduce = CompanyID
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            ' Each value passes through Val(x & ""). A null field concatenates to an empty string,
            ' so Val gives 0; a PersonMoney of 60000 is written as 60000. The values are built
            ' into the SQL text itself, and a missing source row makes Rows(0) throw.
            cmdsqlStr = " Update PR_ConfigReduce set PersonPercent = " & Val(ds.Tables("OriginReduce").Rows(0)("PersonPercent") & "") & ", PersonMoney = " & Val(ds.Tables("OriginReduce").Rows(0)("PersonMoney") & "") & ", Person = " _
                        & Val(ds.Tables("OriginReduce").Rows(0)("Person") & "") & ", Spouse = " & Val(ds.Tables("OriginReduce").Rows(0)("Spouse") & "") & ", ChildNStudy = " & Val(ds.Tables("OriginReduce").Rows(0)("ChildNStudy") & "") & ", ChildYStudy = " & Val(ds.Tables("OriginReduce").Rows(0)("ChildYStudy") & "") & ", InsurePerson = " _
                         & Val(ds.Tables("OriginReduce").Rows(0)("InsurePerson") & "") & ", InsureSpouse = " & Val(ds.Tables("OriginReduce").Rows(0)("InsureSpouse") & "") & ", ProvidentPay = " & Val(ds.Tables("OriginReduce").Rows(0)("ProvidentPay") & "") & ", ProvidentMax = " & Val(ds.Tables("OriginReduce").Rows(0)("ProvidentMax") & "") & ", Interest = " & Val(ds.Tables("OriginReduce").Rows(0)("Interest") & "") & ", SocialPay = " _
                         & Val(ds.Tables("OriginReduce").Rows(0)("SocialPay") & "") & ", SocialMax = " & Val(ds.Tables("OriginReduce").Rows(0)("SocialMax") & "") & ", Donate = " & Val(ds.Tables("OriginReduce").Rows(0)("Donate") & "") & ", Collect = " & Val(ds.Tables("OriginReduce").Rows(0)("Collect") & "") & ", Comfort = " & Val(ds.Tables("OriginReduce").Rows(0)("Comfort") & "") & ", LTFPay = " & Val(ds.Tables("OriginReduce").Rows(0)("LTFPay") & "") & ", LTFMax = " _
                         & Val(ds.Tables("OriginReduce").Rows(0)("LTFMax") & "") & ", Child = " & Val(ds.Tables("OriginReduce").Rows(0)("Child") & "") & ", ProvidentMaxPay = " & Val(ds.Tables("OriginReduce").Rows(0)("ProvidentMaxPay") & "") & ", Family = " & Val(ds.Tables("OriginReduce").Rows(0)("Family") & "") & ", SPFamily = " & Val(ds.Tables("OriginReduce").Rows(0)("SPFamily") & "") & ", PF = " & Val(ds.Tables("OriginReduce").Rows(0)("PF") & "") & ", RMFPay = " _
                         & Val(ds.Tables("OriginReduce").Rows(0)("RMFPay") & "") & ", RMFMax = " & Val(ds.Tables("OriginReduce").Rows(0)("RMFMax") & "") & ", StudyPay = " & Val(ds.Tables("OriginReduce").Rows(0)("StudyPay") & "") & ", StudyMax = " & Val(ds.Tables("OriginReduce").Rows(0)("StudyMax") & "") & ", InsParent = " & Val(ds.Tables("OriginReduce").Rows(0)("InsParent") & "") & ", OvrAge = " & Val(ds.Tables("OriginReduce").Rows(0)("OvrAge") & "") & ", SportPay = " & Val(ds.Tables("OriginReduce").Rows(0)("SportPay") & "") _
                         & ", SportMax = " & Val(ds.Tables("OriginReduce").Rows(0)("SportMax") & "") & ", Home = " & Val(ds.Tables("OriginReduce").Rows(0)("Home") & "") & ", CPSOver = " & Val(ds.Tables("OriginReduce").Rows(0)("CPSOver") & "") & ", handicap = " & Val(ds.Tables("OriginReduce").Rows(0)("handicap") & "") & ", Tour = " & Val(ds.Tables("OriginReduce").Rows(0)("Tour") & "") & ", PensionInsRate = " _
                         & Val(ds.Tables("OriginReduce").Rows(0)("PensionInsRate") & "") & ", PensionInsNotOver = " & Val(ds.Tables("OriginReduce").Rows(0)("PensionInsNotOver") & "") & ", Disabled = " & Val(ds.Tables("OriginReduce").Rows(0)("Disabled") & "") & ", SSFPay = " & Val(ds.Tables("OriginReduce").Rows(0)("SSFPay") & "") & ", SSFMax = " & Val(ds.Tables("OriginReduce").Rows(0)("SSFMax") & "") _
                         & ", PFSavingnation = " & Val(ds.Tables("OriginReduce").Rows(0)("PFSavingnation") & "") & ", HealthMax = " & Val(ds.Tables("OriginReduce").Rows(0)("HealthMax") & "") & " where id_company = " & PayConfigReduce

            ' The command text is set before cmdConnection and Transaction are called, the same
            ' order UpdateConfigtax uses.
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            ' Any failure, including a missing source row, is rolled back without telling the
            ' user.
            cExecute.Rollback()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current company's first PR_ConfigTax row (brackets 1 to 10: from, to, percent,
    ''' rate, step) onto the ticked company's brackets inside a transaction, as UpdateConfigReduce
    ''' does for the deductions.
    ''' </summary>
    Private Sub UpdateConfigtax()
        Dim PayConfigTax As Integer
        Dim Cols As New List(Of String)
        ' Builds 50 column names in bracket order: TaxF1, TaxT1, TaxP1, Tax1, TaxStep1, then TaxF2
        ' and so on up to TaxStep10.
        For n As Integer = 1 To 10
            Cols.AddRange(New String() {"TaxF" & n, "TaxT" & n, "TaxP" & n, "Tax" & n, "TaxStep" & n})
        Next
        ' Unlike UpdateConfigReduce, the source row is read with a bound parameter rather than
        ' with the id placed into the text.
        Dim Origin As DataTable = QueryTable(" SELECT * From  PR_ConfigTax  Where id_company = @id_company ", "@id_company", CompanyID)
        Try
            PayConfigTax = GridEX4.GetValue("ID_Company")
        Catch ex As Exception
            PayConfigTax = CompanyID
        End Try
        If PayConfigTax = 0 Then PayConfigTax = CompanyID
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            ' The statement has 51 ? placeholders: 50 for the columns in Cols order, then one for
            ' the company id. The values below are bound in that same order, and the @p names only
            ' number them.
            cmdsqlStr = " Update PR_ConfigTax set " & String.Join(", ", Cols.Select(Function(c) c & " = ?")) & " where id_company = ?"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            ' Null amounts are written as 0, as UpdateConfigReduce does. Without a source row,
            ' Rows(0) throws and the catch rolls back.
            For i As Integer = 0 To Cols.Count - 1
                cExecute.sqlParameter_Value("@p" & (i + 1), "FL", Val(Origin.Rows(0)(Cols(i)) & ""))
            Next
            ' The target company is bound last, matching the placeholder in the where clause.
            cExecute.sqlParameter_Value("@p" & (Cols.Count + 1), "NM", PayConfigTax)
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
        End Try
    End Sub
End Class
