' Builds the income and expense grid (gexAllowExp) from the current company's income
' configuration. GetAllowExp loads the configured rows from PR_ConfigIncome into the shared
' dataset ds2 as table GetAllowExp. It then creates an empty AllowExp table whose columns are
' three period fields, one numeric column per configured item and three total columns. The grid is
' bound to AllowExp and its structure is rebuilt from those columns. Each grid column is then
' sized, colored by income type and summed in the total row, with Lang choosing English or Thai
' headers.
Option Compare Text
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Utility
Imports Janus.Windows.GridEX.EditControls
Imports System.Math

Partial Public Class frmPersonBeforeProcess
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Data helper created with adoConn when the form is built; GetAllowExp uses it for both loads
    ''' of the income configuration into ds2.
    ''' </summary>
    Dim da2 As New Mydata(adoConn)

#Region "Process"
    Sub GetAllowExp()

        ' Option Compare Text makes this and the other string tests in the method
        ' case-insensitive, so "Outsource" takes this branch and "a" matches type A. Outsource
        ' mode adds type Z items and drops those whose incomeAuto is A0.
        If ChkCust = "outsource" Then
            sqlStr = "  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  "
            sqlStr = sqlStr + " where incometype in('A','E','Z') and incomecodefix='1' and  incomeshow='1' and  incomeAuto<>'A0'"
            ' Ordering by type and then code sets the left-to-right order of the generated item
            ' columns, with A items before E before Z.
            sqlStr = sqlStr + "  and Id_company = " & CompanyID & " "
            sqlStr = sqlStr + " order by incomeType , incomeCode"
        Else
            sqlStr = "  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  "
            sqlStr = sqlStr + " where incometype in('A','E') and incomecodefix='1' and  incomeshow='1' "
            sqlStr = sqlStr + "  and Id_company = " & CompanyID & " "
            sqlStr = sqlStr + " order by incomeType , incomeCode"
        End If

        ' The result table is loaded, emptied and loaded again with the same query. Any error from
        ' Clear is ignored, and every later loop reads the rows the second load leaves in
        ' GetAllowExp.
        da2.GetDataset(ds2, sqlStr, "GetAllowExp")
        Try
            ds2.Tables("GetAllowExp").Clear()
        Catch ex As Exception

        End Try

        da2.GetDataset(ds2, sqlStr, "GetAllowExp")

        ' Lang "E" names the item columns from incomeNameE; any other value falls to the Thai
        ' branch, which uses incomeNameT.
        If Lang = "E" Then
            Dim Tb As New DataTable
            Tb.TableName = "AllowExp"
            ' The period fields must stay the first three columns, because the loop over indices 0
            ' to 2 below styles them by position.
            Tb.Columns.Add(New DataColumn("Year", GetType(String))) : Tb.Columns.Add(New DataColumn("Month", GetType(String))) : Tb.Columns.Add(New DataColumn("Period", GetType(String)))
            Dim dr As DataRow
            For Each dr In ds2.Tables("GetAllowExp").Rows
                Try
                    ' A second item with the same name makes Add throw, so that item gets no
                    ' column and the loop moves on to the next row.
                    Tb.Columns.Add(New DataColumn(dr("incomeNameE") & "", GetType(Double)))
                Catch ex As Exception
                    ' The duplicate-name error message holds the clashing name between single
                    ' quotes, so element 1 of the split is that name. For example, two items both
                    ' named Bonus leave a single Bonus column and put Bonus in the alert.
                    Dim quoteParts() As String = ex.Message.Split("'")
                    MessageBox.Show("You have settings " & quoteParts(1) & "  Please check the company settings menu >> Set Income/Set Deduct ", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Question)
                End Try
            Next
            ' The totals go last, so the Count-3 loop below reaches exactly these three columns as
            ' long as nothing is added before it runs.
            Tb.Columns.Add(New DataColumn("TotalIncome", GetType(Double))) : Tb.Columns.Add(New DataColumn("Totalexpenses", GetType(Double))) : Tb.Columns.Add(New DataColumn("Net", GetType(Double)))
            ' An AllowExp table left from an earlier call is removed before Tb is added. A failed
            ' add is swallowed, and the grid then binds to whatever AllowExp table ds2 holds.
            Try
                ' An AllowExp table left from an earlier call is replaced by Tb, so the grid
                ' binds to the current columns.
                If ds2.Tables.Contains("AllowExp") Then ds2.Tables.Remove("AllowExp")
                ds2.Tables.Add(Tb)
            Catch ex As Exception

            End Try
            ' RetrieveStructure rebuilds the grid columns from AllowExp, so the name lookups below
            ' find each item's grid column. TotalRow displays the sums requested through
            ' AggregateFunction.
            gexAllowExp.SetDataBinding(ds2, "AllowExp")
            gexAllowExp.RetrieveStructure()
            gexAllowExp.TotalRow = Janus.Windows.GridEX.InheritableBoolean.True
            ' Each item column is colored by type (A AliceBlue, E LightGoldenrodYellow, Z
            ' LightSteelBlue), set to width 70 and summed. Rows whose name is null are skipped.
            If ChkCust = "outsource" Then
                For Each dr In ds2.Tables("GetAllowExp").Rows
                    If Not IsDBNull(dr("incomeNameE")) Then
                        If dr("incometype") = "A" Then
                            gexAllowExp.RootTable.Columns(dr("incomeNameE")).CellStyle.BackColor = Color.AliceBlue
                        End If
                        If dr("incometype") = "E" Then
                            gexAllowExp.RootTable.Columns(dr("incomeNameE")).CellStyle.BackColor = Color.LightGoldenrodYellow
                        End If
                        If dr("incometype") = "Z" Then
                            gexAllowExp.RootTable.Columns(dr("incomeNameE")).CellStyle.BackColor = Color.LightSteelBlue
                        End If
                        gexAllowExp.RootTable.Columns(dr("incomeNameE")).Width = 70
                        gexAllowExp.RootTable.Columns(dr("incomeNameE")).EditType = Janus.Windows.GridEX.EditType.Default
                        gexAllowExp.RootTable.Columns(dr("incomeNameE")).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                    End If
                Next
            Else
                ' Outside outsource mode the query returns only types A and E, so no Z color is
                ' needed.
                For Each dr In ds2.Tables("GetAllowExp").Rows
                    If Not IsDBNull(dr("incomeNameE")) Then
                        If dr("incometype") = "A" Then
                            gexAllowExp.RootTable.Columns(dr("incomeNameE")).CellStyle.BackColor = Color.AliceBlue
                        End If
                        If dr("incometype") = "E" Then
                            gexAllowExp.RootTable.Columns(dr("incomeNameE")).CellStyle.BackColor = Color.LightGoldenrodYellow
                        End If
                        gexAllowExp.RootTable.Columns(dr("incomeNameE")).Width = 70
                        gexAllowExp.RootTable.Columns(dr("incomeNameE")).EditType = Janus.Windows.GridEX.EditType.Default
                        gexAllowExp.RootTable.Columns(dr("incomeNameE")).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                    End If
                Next
            End If

            Dim i As Integer
            ' Indices 0 to 2 are the Year, Month and Period columns, kept narrow at width 40.
            For i = 0 To 2
                gexAllowExp.RootTable.Columns(i).Width = 40
                gexAllowExp.RootTable.Columns(i).EditType = Janus.Windows.GridEX.EditType.Default
                gexAllowExp.RootTable.Columns(i).CellStyle.BackColor = Color.PapayaWhip
            Next
            ' With five configured items the table has 3 + 5 + 3 = 11 columns, so i runs from 8 to
            ' 10 and covers TotalIncome, Totalexpenses and Net. If one duplicate was skipped there
            ' are 10 columns, and i runs from 7 to 9, which is still the three totals.
            For i = gexAllowExp.RootTable.Columns.Count - 3 To gexAllowExp.RootTable.Columns.Count - 1
                gexAllowExp.RootTable.Columns(i).Width = 70
                gexAllowExp.RootTable.Columns(i).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexAllowExp.RootTable.Columns(i).EditType = Janus.Windows.GridEX.EditType.Default
                gexAllowExp.RootTable.Columns(i).CellStyle.BackColor = Color.LightSteelBlue
                gexAllowExp.RootTable.Columns(i).Selectable = False
            Next
            ' This column is added after the structure retrieval and the Count-3 loop, so neither
            ' step sized or styled it.
            Tb.Columns.Add(New DataColumn("Year/month/Period", GetType(String)))
        Else

            ' The Thai branch repeats the English one step for step, with Thai headers for the
            ' period fields and totals and with item names taken from incomeNameT.
            Dim Tb As New DataTable
            Tb.TableName = "AllowExp"
            Tb.Columns.Add(New DataColumn("ปี", GetType(String))) : Tb.Columns.Add(New DataColumn("เดือน", GetType(String))) : Tb.Columns.Add(New DataColumn("งวด", GetType(String)))
            Dim dr As DataRow
            For Each dr In ds2.Tables("GetAllowExp").Rows
                Try
                    Tb.Columns.Add(New DataColumn(dr("incomeNameT") & "", GetType(Double)))
                Catch ex As Exception
                    ' Same quote split as the English alert; the Thai message names the duplicated
                    ' setting and points to the company settings menu.
                    Dim quoteParts() As String = ex.Message.Split("'")
                    MessageBox.Show("คุณมีการตั้งค่า " & quoteParts(1) & " ซ้ำกัน กรุณาเช็คที่เมนูตั้งค่าบริษัท >> กำหนดรายการได้/รายการหัก ", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Question)
                End Try
            Next
            Tb.Columns.Add(New DataColumn("รวมรายได้", GetType(Double))) : Tb.Columns.Add(New DataColumn("รวมรายจ่าย", GetType(Double))) : Tb.Columns.Add(New DataColumn("สุทธิ", GetType(Double)))
            Try
                ' As in the English branch, an AllowExp table from an earlier call is replaced so
                ' the grid binds to the new columns.
                If ds2.Tables.Contains("AllowExp") Then ds2.Tables.Remove("AllowExp")
                ds2.Tables.Add(Tb)
            Catch ex As Exception

            End Try
            gexAllowExp.SetDataBinding(ds2, "AllowExp")
            gexAllowExp.RetrieveStructure()
            gexAllowExp.TotalRow = Janus.Windows.GridEX.InheritableBoolean.True
            ' Same type coloring, width and sum as the English branch, keyed on the Thai item
            ' names.
            If ChkCust = "outsource" Then
                For Each dr In ds2.Tables("GetAllowExp").Rows
                    If Not IsDBNull(dr("incomeNameT")) Then
                        If dr("incometype") = "A" Then
                            gexAllowExp.RootTable.Columns(dr("incomeNameT")).CellStyle.BackColor = Color.AliceBlue
                        End If
                        If dr("incometype") = "E" Then
                            gexAllowExp.RootTable.Columns(dr("incomeNameT")).CellStyle.BackColor = Color.LightGoldenrodYellow
                        End If
                        If dr("incometype") = "Z" Then
                            gexAllowExp.RootTable.Columns(dr("incomeNameT")).CellStyle.BackColor = Color.LightSteelBlue
                        End If
                        gexAllowExp.RootTable.Columns(dr("incomeNameT")).Width = 70
                        gexAllowExp.RootTable.Columns(dr("incomeNameT")).EditType = Janus.Windows.GridEX.EditType.Default
                        gexAllowExp.RootTable.Columns(dr("incomeNameT")).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                    End If
                Next
            Else
                For Each dr In ds2.Tables("GetAllowExp").Rows
                    If Not IsDBNull(dr("incomeNameT")) Then
                        If dr("incometype") = "A" Then
                            gexAllowExp.RootTable.Columns(dr("incomeNameT")).CellStyle.BackColor = Color.AliceBlue
                        End If
                        If dr("incometype") = "E" Then
                            gexAllowExp.RootTable.Columns(dr("incomeNameT")).CellStyle.BackColor = Color.LightGoldenrodYellow
                        End If
                        gexAllowExp.RootTable.Columns(dr("incomeNameT")).Width = 70
                        gexAllowExp.RootTable.Columns(dr("incomeNameT")).EditType = Janus.Windows.GridEX.EditType.Default
                        gexAllowExp.RootTable.Columns(dr("incomeNameT")).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                    End If
                Next
            End If

            Dim i As Integer
            For i = 0 To 2
                gexAllowExp.RootTable.Columns(i).Width = 40
                gexAllowExp.RootTable.Columns(i).EditType = Janus.Windows.GridEX.EditType.Default
                gexAllowExp.RootTable.Columns(i).CellStyle.BackColor = Color.PapayaWhip
            Next
            ' Same rule as the English branch: the last three columns are the totals, provided no
            ' column is added before this loop.
            For i = gexAllowExp.RootTable.Columns.Count - 3 To gexAllowExp.RootTable.Columns.Count - 1
                gexAllowExp.RootTable.Columns(i).Width = 70
                gexAllowExp.RootTable.Columns(i).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexAllowExp.RootTable.Columns(i).EditType = Janus.Windows.GridEX.EditType.Default
                gexAllowExp.RootTable.Columns(i).CellStyle.BackColor = Color.LightSteelBlue
                gexAllowExp.RootTable.Columns(i).Selectable = False
            Next
            ' Added after the grid layout was retrieved and styled, so it is not among the columns
            ' handled above.
            Tb.Columns.Add(New DataColumn("ปี/เดือน/งวด", GetType(String)))
        End If
    End Sub
#End Region

End Class
