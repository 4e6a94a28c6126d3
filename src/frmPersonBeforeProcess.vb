' Builds an empty grid whose columns come from the company's configured income and deduction
' items. GetBeforeProcess loads PR_ConfigIncome into the shared dataset ds. It then creates an
' Export table with three leading text columns, one numeric column per item and three trailing
' total columns, binds gexBeforeProcess to it and colours the columns by item type. ChkCust
' decides whether type Z items are included, and Lang picks English names and headers for "E" and
' Thai names otherwise. Option Compare Text makes every = string test here case-insensitive,
' including ChkCust, Lang and incometype.
Option Compare Text
Imports Janus.Windows.GridEX
Partial Public Class frmPersonBeforeProcess
    Inherits System.Windows.Forms.Form

    Public Sub GetBeforeProcess()
        Dim colName As Integer
        ' Outsource mode also pulls type Z items and drops rows whose incomeAuto is A0, while the
        ' other mode takes only types A and E. Both sort by type and then code, which fixes the
        ' left-to-right order of the item columns.
        If ChkCust = "outsource" Then
            ModulClass.sqlStr = "  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  "
            ' CompanyID is spliced into the SQL text without quotes, so it must hold a bare number
            ' for the query to parse.
            ModulClass.sqlStr = ModulClass.sqlStr & " where incometype in('A','E','Z')  and Id_company = " & CompanyID & "  and incomeid is not null and  incomeAuto<>'A0' "
            ModulClass.sqlStr &= " order by incomeType , incomeCode"
        Else
            ModulClass.sqlStr = "  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  "
            ModulClass.sqlStr = ModulClass.sqlStr & " where incometype in('A','E')  and Id_company = " & CompanyID & "  and incomeid is not null "
            ModulClass.sqlStr &= " order by incomeType , incomeCode"
        End If

        ' Old rows are cleared before the reload. On the first call the table does not exist yet,
        ' so the lookup returns Nothing and the resulting exception is swallowed.
        Try
            ds.Tables("PR_ConfigIncome").Clear()
        Catch ex As Exception
        End Try
        ' Column creation and the styling loops all walk this same table, so they see the same
        ' rows in the same order.
        da.GetDataset(ds, ModulClass.sqlStr, "PR_ConfigIncome")


        ' Any Lang value other than "E" or "e" falls through to the Thai branch.
        If Lang = "E" Then
            Dim dt As New DataTable
            dt.TableName = "Export"
            dt.Columns.Add(New System.Data.DataColumn("year", GetType(String)))
            dt.Columns.Add(New System.Data.DataColumn("month", GetType(String)))
            dt.Columns.Add(New System.Data.DataColumn("period", GetType(String)))
            ' Concatenating with "" turns a DBNull name into an empty string, so the column name
            ' is always a String.
            For Each rowProcess As DataRow In ds.Tables("PR_ConfigIncome").Rows
                Try
                    dt.Columns.Add(New System.Data.DataColumn(rowProcess("incomeNameE") & "", GetType(Double)))
                Catch ex As Exception
                    ' A duplicate item name makes Columns.Add throw. The text between the first
                    ' pair of single quotes in the message is shown as the clashing setting, and
                    ' that item gets no column of its own.
                    Dim quoteParts() As String = ex.Message.Split("'")
                    MessageBox.Show("You have settings " & quoteParts(1) & "  Please check the company settings menu >> Set Income/Set Deduct ", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Question)
                End Try
            Next
            ' With two items named Salary and OT, the table ends up with 8 columns: year, month,
            ' period, Salary, OT, TotalIncome, Totalexpenses and Net.
            dt.Columns.Add(New System.Data.DataColumn("TotalIncome", GetType(Double)))
            dt.Columns.Add(New System.Data.DataColumn("Totalexpenses", GetType(Double)))
            dt.Columns.Add(New System.Data.DataColumn("Net", GetType(Double)))
            Try
                ' An "Export" table from an earlier call is removed first, so the grid binds to
                ' this dt.
                If ds.Tables.Contains("Export") Then ds.Tables.Remove("Export")
                ds.Tables.Add(dt) 'Export
            Catch ex As Exception

            End Try
            ' Binding to ds by name works because dt was just added to ds as Export.
            ' RetrieveStructure then builds the grid columns from dt's columns as they are at this
            ' point.
            gexBeforeProcess.SetDataBinding(ds, "Export")
            gexBeforeProcess.RetrieveStructure()
            gexBeforeProcess.TotalRow = InheritableBoolean.True
            ' Each item column is found by the same name used to create it. A duplicated name
            ' therefore styles one shared column twice.
            If ChkCust = "outsource" Then
                For Each rowProcess As DataRow In ds.Tables("PR_ConfigIncome").Rows
                    If rowProcess("incometype") = "A" Then
                        gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameE") & "").CellStyle.BackColor = Color.AliceBlue

                    End If
                    If rowProcess("incometype") = "E" Then
                        gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameE") & "").CellStyle.BackColor = Color.LightGoldenrodYellow
                    End If
                    ' Type Z rows are only fetched in outsource mode, so this colour can appear
                    ' only here.
                    If rowProcess("incometype") = "Z" Then
                        gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameE") & "").CellStyle.BackColor = Color.LightSteelBlue
                    End If
                    ' Every item column gets the same width, edit type and aggregate setting,
                    ' whatever its type.
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameE") & "").Width = 70
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameE") & "").EditType = 0
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameE") & "").AggregateFunction = 2

                Next
            Else
                For Each rowProcess As DataRow In ds.Tables("PR_ConfigIncome").Rows
                    If rowProcess("incometype") = "A" Then
                        gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameE") & "").CellStyle.BackColor = Color.AliceBlue
                    End If
                    If rowProcess("incometype") = "E" Then
                        gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameE") & "").CellStyle.BackColor = Color.LightGoldenrodYellow
                    End If
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameE") & "").Width = 70
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameE") & "").EditType = 0
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameE") & "").AggregateFunction = 2

                Next
            End If
            ' Indexes 0 to 2 are the three leading text columns added first to dt.
            For colName = 0 To 2
                gexBeforeProcess.RootTable.Columns(colName).Width = 40
                gexBeforeProcess.RootTable.Columns(colName).EditType = Janus.Windows.GridEX.EditType.NoEdit
                gexBeforeProcess.RootTable.Columns(colName).CellStyle.BackColor = Color.PapayaWhip
            Next

            ' This takes the last three grid columns, the totals. With 8 columns it covers indexes
            ' 5, 6 and 7.
            For colName = gexBeforeProcess.RootTable.Columns.Count - 3 To gexBeforeProcess.RootTable.Columns.Count - 1
                gexBeforeProcess.RootTable.Columns(colName).Width = 70
                gexBeforeProcess.RootTable.Columns(colName).AggregateFunction = 2
                gexBeforeProcess.RootTable.Columns(colName).EditType = Janus.Windows.GridEX.EditType.NoEdit
                gexBeforeProcess.RootTable.Columns(colName).CellStyle.BackColor = Color.LightSteelBlue
                gexBeforeProcess.RootTable.Columns(colName).Selectable = False
            Next
            ' This column is added after RetrieveStructure, so the loops above neither style it
            ' nor count it, and the Count-3 arithmetic still lands on the totals.
            dt.Columns.Add(New System.Data.DataColumn("Year/month/Period", GetType(String)))
        Else

            ' Mirrors the English branch step for step, using incomeNameT for item columns and
            ' Thai headers for the fixed columns.
            Dim dt As New DataTable
            dt.TableName = "Export"
            dt.Columns.Add(New System.Data.DataColumn("ปี", GetType(String)))
            dt.Columns.Add(New System.Data.DataColumn("เดือน", GetType(String)))
            dt.Columns.Add(New System.Data.DataColumn("งวด", GetType(String)))
            For Each rowProcess As DataRow In ds.Tables("PR_ConfigIncome").Rows
                Try
                    ' The same DBNull-to-empty conversion and duplicate-name handling apply as in
                    ' the English branch.
                    dt.Columns.Add(New System.Data.DataColumn(rowProcess("incomeNameT") & "", GetType(Double)))
                Catch ex As Exception
                    Dim quoteParts() As String = ex.Message.Split("'")
                    MessageBox.Show("คุณมีการตั้งค่า  " & quoteParts(1) & "  ซ้ำกัน กรุณาเช็คที่เมนูตั้งค่าบริษัท >> กำหนดรายการได้/รายการหัก ", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Question)
                End Try

            Next
            dt.Columns.Add(New System.Data.DataColumn("รวมรายได้", GetType(Double)))
            dt.Columns.Add(New System.Data.DataColumn("รวมรายจ่าย", GetType(Double)))
            dt.Columns.Add(New System.Data.DataColumn("สุทธิ", GetType(Double)))
            ' An Export table left by an earlier call is replaced in the same way as in the
            ' English branch.
            Try
                If ds.Tables.Contains("Export") Then ds.Tables.Remove("Export")
                ds.Tables.Add(dt) 'Export
            Catch ex As Exception

            End Try
            gexBeforeProcess.SetDataBinding(ds, "Export")
            gexBeforeProcess.RetrieveStructure()
            gexBeforeProcess.TotalRow = InheritableBoolean.True
            ' Item lookups below must use incomeNameT to match the names the columns were created
            ' with.
            If ChkCust = "outsource" Then
                For Each rowProcess As DataRow In ds.Tables("PR_ConfigIncome").Rows
                    If rowProcess("incometype") = "A" Then
                        gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameT") & "").CellStyle.BackColor = Color.AliceBlue

                    End If
                    If rowProcess("incometype") = "E" Then
                        gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameT") & "").CellStyle.BackColor = Color.LightGoldenrodYellow
                    End If
                    If rowProcess("incometype") = "Z" Then
                        gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameT") & "").CellStyle.BackColor = Color.LightSteelBlue
                    End If
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameT") & "").Width = 70
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameT") & "").EditType = 0
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameT") & "").AggregateFunction = 2

                Next
            Else

                For Each rowProcess As DataRow In ds.Tables("PR_ConfigIncome").Rows
                    If rowProcess("incometype") = "A" Then
                        gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameT") & "").CellStyle.BackColor = Color.AliceBlue
                    End If
                    If rowProcess("incometype") = "E" Then
                        gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameT") & "").CellStyle.BackColor = Color.LightGoldenrodYellow
                    End If
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameT") & "").Width = 70
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameT") & "").EditType = 0
                    gexBeforeProcess.RootTable.Columns(rowProcess("incomeNameT") & "").AggregateFunction = 2

                Next
            End If

            ' The first three columns are the Thai year, month and period headers and get the same
            ' narrow, read-only styling.
            For colName = 0 To 2
                gexBeforeProcess.RootTable.Columns(colName).Width = 40
                gexBeforeProcess.RootTable.Columns(colName).EditType = Janus.Windows.GridEX.EditType.NoEdit
                gexBeforeProcess.RootTable.Columns(colName).CellStyle.BackColor = Color.PapayaWhip
            Next

            ' This still resolves to the three trailing total columns, because the extra column
            ' below is added only after the grid structure has been read.
            For colName = gexBeforeProcess.RootTable.Columns.Count - 3 To gexBeforeProcess.RootTable.Columns.Count - 1
                gexBeforeProcess.RootTable.Columns(colName).Width = 70
                gexBeforeProcess.RootTable.Columns(colName).AggregateFunction = 2
                gexBeforeProcess.RootTable.Columns(colName).EditType = Janus.Windows.GridEX.EditType.NoEdit
                gexBeforeProcess.RootTable.Columns(colName).CellStyle.BackColor = Color.LightSteelBlue
                gexBeforeProcess.RootTable.Columns(colName).Selectable = False
            Next
            ' As in the English branch, this column is appended to dt after styling and is not
            ' part of the column ranges computed above.
            dt.Columns.Add(New System.Data.DataColumn("ปี/เดือน/งวด", GetType(String)))
        End If
    End Sub

End Class
