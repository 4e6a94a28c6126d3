' Builds the empty column layout of the grid gexBeforeProcess in one of two modes, chosen by
' RadioButton1. When it is checked, the income and deduction items of types A, E and Z for
' CompanyID are read from PR_ConfigIncome into ds. Each item becomes a summed numeric column
' between the employee columns and three total columns, in an "Export" table that replaces any
' earlier one in ds. Otherwise only the item picked in MultiColumnCombo1 is read, and the grid
' gets two amount columns for the periods in TYY/TMM/TPP and TYY2/TMM2/TPP2 plus difference
' columns, in an "Export" table inside a freshly created dscom. Headers follow Lang ("E" gives
' English, anything else Thai), so later lookups must use the same language's text, and both modes
' end by calling ColorResignstatus.
Option Compare Text

Partial Public Class frmBeforeProcessEVSAVIO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the table and the grid structure from scratch on every call and adds no data rows,
    ''' so it can be run again whenever the mode or the chosen item changes.
    ''' </summary>
    Sub GetBeforeProcess()
        If RadioButton1.Checked = True Then
            Try
                ' Errors are ignored because the table may not exist on the first call; the Export
                ' table is removed and replaced further down in any case.
                ds.Tables("Export").Clear()
            Catch ex As System.Exception
            End Try

            ' Ordering by type and then code fixes the column order: all A items, then E, then Z,
            ' each sorted by incomeCode.
            sqlStr = ("  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  ")
            sqlStr &= (" where incometype in('A','E','Z')  and Id_company = " & CompanyID & " and incomeid is not null ")
            sqlStr &= (" order by incomeType , incomeCode")
            Try
                ' Cleared before the reload so rows from an earlier call are not kept beside the
                ' new ones; a missing table on first use is ignored.
                ds.Tables("PR_ConfigIncome").Clear()
            Catch
            End Try
            da.GetDataset(ds, sqlStr, "PR_ConfigIncome")

            Dim dt As New DataTable
            dt.TableName = "Export"
            ' With Option Compare Text, this test and every other string = in the method ignore
            ' case, so "e" also selects English headers and "a" matches type A below.
            If Lang = "E" Then
                dt.Columns.Add(New DataColumn("Personcode", GetType(System.String)))
                dt.Columns.Add(New DataColumn("Name - Surname", GetType(System.String)))
                dt.Columns.Add(New DataColumn("Resign status", GetType(System.String)))
            Else
                dt.Columns.Add(New DataColumn("รหัสพนักงาน", GetType(System.String)))
                dt.Columns.Add(New DataColumn("ชื่อ - นามสกุล", GetType(System.String)))
                dt.Columns.Add(New DataColumn("สถานะคนลาออก", GetType(System.String)))
            End If
            ' Adds one Double column per config row, named by the item's display name in the
            ' current language, in query order.
            For Each row As DataRow In ds.Tables("PR_ConfigIncome").Rows
                If Lang = "E" Then
                    Try
                        dt.Columns.Add(New DataColumn(row("incomeNameE"), GetType(Double)))
                    Catch ex As Exception
                        ' DataColumnCollection.Add raises a duplicate-name error whose message
                        ' quotes the name in single quotes, so splitting on the quote and taking
                        ' sp(1) pulls that name out for the warning. The loop then goes on, and
                        ' the two config rows end up sharing one column.
                        Dim msg As String = ex.Message
                        Dim sp() As String = msg.Split("'")
                        Dim id As String = sp(1)
                        ' The warning tells the user the name is set up twice and points to the
                        ' company settings screen for income and deduction items.
                        MessageBox.Show("คุณมีการตั้งค่า " & id & "  ซ้ำกัน กรุณาเช็คที่เมนูตั้งค่าบริษัท >> กำหนดรายการได้/รายการหัก ", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Question)
                    End Try
                Else
                    Try
                        dt.Columns.Add(New DataColumn(row("incomeNameT"), GetType(Double)))
                    Catch ex As Exception
                        Dim msg As String = ex.Message
                        Dim sp() As String = msg.Split("'")
                        Dim id As String = sp(1)
                        MessageBox.Show("คุณมีการตั้งค่า " & id & "  ซ้ำกัน กรุณาเช็คที่เมนูตั้งค่าบริษัท >> กำหนดรายการได้/รายการหัก ", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Question)
                    End Try
                End If


            Next
            ' The three total columns come after every item column, so they are always the
            ' rightmost visible columns.
            If Lang = "E" Then
                dt.Columns.Add(New DataColumn("Total Income", GetType(Double)))
                dt.Columns.Add(New DataColumn("Total Deduct", GetType(Double)))
                dt.Columns.Add(New DataColumn("IncomeNet", GetType(Double)))
            Else
                dt.Columns.Add(New DataColumn("รวมรายได้", GetType(Double)))
                dt.Columns.Add(New DataColumn("รวมรายจ่าย", GetType(Double)))
                dt.Columns.Add(New DataColumn("สุทธิ", GetType(Double)))
            End If

            Try
                ' An Export table from an earlier call is removed first, so the grid binds to
                ' this dt.
                If ds.Tables.Contains("Export") Then ds.Tables.Remove("Export")
                ds.Tables.Add(dt)
            Catch
            End Try


            ' RetrieveStructure builds grid columns from dt as it is at this moment, so every
            ' lookup by name below relies on the names just added to dt.
            gexBeforeProcess.SetDataBinding(ds, "Export")
            gexBeforeProcess.RetrieveStructure()
            ' The total row shows a sum for each column that gets AggregateFunction.Sum below.
            gexBeforeProcess.TotalRow = Janus.Windows.GridEX.InheritableBoolean.True
            If Lang = "E" Then
                gexBeforeProcess.RootTable.Columns("Resign status").Width = 90
                gexBeforeProcess.RootTable.Columns("Resign status").EditType = Janus.Windows.GridEX.EditType.NoEdit
            Else
                gexBeforeProcess.RootTable.Columns("สถานะคนลาออก").Width = 90
                gexBeforeProcess.RootTable.Columns("สถานะคนลาออก").EditType = Janus.Windows.GridEX.EditType.NoEdit
            End If

            ' A second pass styles the item columns and skips rows whose name is null. For
            ' example, a type E row named Tax gets a read-only, summed column 70 wide with a
            ' LightGoldenrodYellow background. When two rows share a name, both style the same
            ' column and the later row's colour stays.
            For Each row As DataRow In ds.Tables("PR_ConfigIncome").Rows
                If Lang = "E" Then
                    If Not IsDBNull(row("incomeNameE")) Then
                        If row("incometype") = "A" Then
                            gexBeforeProcess.RootTable.Columns.Item(row("incomeNameE")).CellStyle.BackColor = Color.AliceBlue
                        End If
                        If row("incometype") = "E" Then
                            gexBeforeProcess.RootTable.Columns.Item(row("incomeNameE")).CellStyle.BackColor = Color.LightGoldenrodYellow
                        End If
                        If row("incometype") = "Z" Then
                            gexBeforeProcess.RootTable.Columns.Item(row("incomeNameE")).CellStyle.BackColor = Color.DarkSeaGreen
                        End If
                        gexBeforeProcess.RootTable.Columns.Item(row("incomeNameE")).Width = 70
                        gexBeforeProcess.RootTable.Columns.Item(row("incomeNameE")).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                        gexBeforeProcess.RootTable.Columns.Item(row("incomeNameE")).EditType = Janus.Windows.GridEX.EditType.NoEdit
                    End If
                Else
                    If Not IsDBNull(row("incomeNameT")) Then
                        If row("incometype") = "A" Then
                            gexBeforeProcess.RootTable.Columns.Item(row("incomeNameT")).CellStyle.BackColor = Color.AliceBlue
                        End If
                        If row("incometype") = "E" Then
                            gexBeforeProcess.RootTable.Columns.Item(row("incomeNameT")).CellStyle.BackColor = Color.LightGoldenrodYellow
                        End If
                        If row("incometype") = "Z" Then
                            gexBeforeProcess.RootTable.Columns.Item(row("incomeNameT")).CellStyle.BackColor = Color.DarkSeaGreen
                        End If
                        gexBeforeProcess.RootTable.Columns.Item(row("incomeNameT")).Width = 70
                        gexBeforeProcess.RootTable.Columns.Item(row("incomeNameT")).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                        gexBeforeProcess.RootTable.Columns.Item(row("incomeNameT")).EditType = Janus.Windows.GridEX.EditType.NoEdit
                    End If
                End If
            Next
            ' Columns 0 and 1 are the person code and name, because they were added first to dt;
            ' both are made read-only.
            For k As Integer = 0 To 1
                If k = 0 Then
                    gexBeforeProcess.RootTable.Columns(k).Width = 65
                Else
                    gexBeforeProcess.RootTable.Columns(k).Width = 120
                End If

                gexBeforeProcess.RootTable.Columns(k).EditType = Janus.Windows.GridEX.EditType.NoEdit
            Next
            If Lang = "E" Then
                gexBeforeProcess.RootTable.Columns("Total Income").Width = 70
                gexBeforeProcess.RootTable.Columns("Total Income").AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("Total Income").CellStyle.BackColor = Color.LightSteelBlue

                gexBeforeProcess.RootTable.Columns("Total Deduct").Width = 70
                gexBeforeProcess.RootTable.Columns("Total Deduct").AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("Total Deduct").CellStyle.BackColor = Color.LightSteelBlue

                gexBeforeProcess.RootTable.Columns("IncomeNet").Width = 70
                gexBeforeProcess.RootTable.Columns("IncomeNet").AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("IncomeNet").CellStyle.BackColor = Color.LightSteelBlue
                ' This hidden text column and PersonID below are added to dt after
                ' RetrieveStructure, so the grid may hold no column of that name yet. The empty
                ' Catch keeps a failed lookup from stopping the setup. Because they are added
                ' last, they sit behind the visible totals.
                dt.Columns.Add(New DataColumn("Personcode - Name Surname", GetType(System.String)))
                Try
                    gexBeforeProcess.RootTable.Columns("Personcode - Name Surname").Visible = False
                Catch
                End Try
            Else
                gexBeforeProcess.RootTable.Columns("รวมรายได้").Width = 70
                gexBeforeProcess.RootTable.Columns("รวมรายได้").AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("รวมรายได้").CellStyle.BackColor = Color.LightSteelBlue

                gexBeforeProcess.RootTable.Columns("รวมรายจ่าย").Width = 70
                gexBeforeProcess.RootTable.Columns("รวมรายจ่าย").AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("รวมรายจ่าย").CellStyle.BackColor = Color.LightSteelBlue

                gexBeforeProcess.RootTable.Columns("สุทธิ").Width = 70
                gexBeforeProcess.RootTable.Columns("สุทธิ").AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("สุทธิ").CellStyle.BackColor = Color.LightSteelBlue
                dt.Columns.Add(New DataColumn("รหัสพนักงาน - ชื่อสกุล", GetType(System.String)))
                Try
                    gexBeforeProcess.RootTable.Columns("รหัสพนักงาน - ชื่อสกุล").Visible = False
                Catch
                End Try
            End If

            ' Added in both languages under the same name, as an integer column that is also
            ' hidden.
            dt.Columns.Add(New DataColumn("PersonID", GetType(System.Int32)))
            Try
                gexBeforeProcess.RootTable.Columns("PersonID").Visible = False
            Catch
            End Try

        Else
            Try
                ' Any failure here is ignored; dscom is replaced by a new DataSet below before it
                ' is bound, so this only drops the old content.
                dscom.Reset()
                dscom.Tables("Export").Clear()
            Catch
            End Try
            ' Drops the column layout of the previous mode so no stale item columns remain when
            ' the grid is rebound to dscom.
            gexBeforeProcess.ClearStructure()
            sqlStr = ("  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  ")
            ' Only items whose incomeAuto equals the value chosen in MultiColumnCombo1 are read.
            ' Single quotes in that value are doubled so it stays one SQL string literal; for
            ' example, O'T becomes O''T.
            sqlStr &= (" where incometype in('A','E','Z')  and Id_company = " & CompanyID & " and incomeAuto = '" & Replace(Convert.ToString(MultiColumnCombo1.DropDownList.GetValue("incomeAuto")), "'", "''") & "' ")
            sqlStr &= (" order by incomeType , incomeCode ")
            Try
                ds.Tables("PR_ConfigIncome").Clear()
            Catch
            End Try
            da.GetDataset(ds, sqlStr, "PR_ConfigIncome")

            ' Each header joins the first matching item's name, two spaces and a period; a name
            ' Salary with TYY, TMM, TPP of 1, 2 and 3 gives "Salary  1/2/3". Rows(0) needs at
            ' least one matching row, and only that first row is used even if several match.
            ColCompare = ds.Tables("PR_ConfigIncome").Rows(0)(If(Lang = "E", "incomeNameE", "incomeNameT")) & "  " & TYY & "/" & TMM & "/" & TPP
            ColCompare2 = ds.Tables("PR_ConfigIncome").Rows(0)(If(Lang = "E", "incomeNameE", "incomeNameT")) & "  " & TYY2 & "/" & TMM2 & "/" & TPP2

            Dim dt As New DataTable
            dt.TableName = "Export"
            If Lang = "E" Then
                dt.Columns.Add(New DataColumn("Personcode", GetType(System.String)))
                dt.Columns.Add(New DataColumn("Name - Surname", GetType(System.String)))
                dt.Columns.Add(New DataColumn("Resign status", GetType(System.String)))
                dt.Columns.Add(New DataColumn(ColCompare, GetType(Double)))
                ' ColCompare and ColCompare2 must differ, so the two periods must not give the
                ' same text, or this Add fails on a duplicate name with no Catch around it.
                dt.Columns.Add(New DataColumn(ColCompare2, GetType(Double)))
                dt.Columns.Add(New DataColumn("Difference (Baht)", GetType(Double)))
                dt.Columns.Add(New DataColumn("Difference (%)", GetType(Double)))
            Else
                dt.Columns.Add(New DataColumn("รหัสพนักงาน", GetType(System.String)))
                dt.Columns.Add(New DataColumn("ชื่อ - นามสกุล", GetType(System.String)))
                dt.Columns.Add(New DataColumn("สถานะคนลาออก", GetType(System.String)))
                dt.Columns.Add(New DataColumn(ColCompare, GetType(Double)))
                dt.Columns.Add(New DataColumn(ColCompare2, GetType(Double)))
                dt.Columns.Add(New DataColumn("ส่วนต่าง (บาท)", GetType(Double)))
                dt.Columns.Add(New DataColumn("ส่วนต่างคิดเป็น (%)", GetType(Double)))
            End If

            ' A new DataSet on each call, so an Export table from an earlier comparison can never
            ' clash with this one.
            dscom = New DataSet
            Try
                dscom.Tables.Add(dt)
            Catch
            End Try

            gexBeforeProcess.SetDataBinding(dscom, "Export")
            gexBeforeProcess.RetrieveStructure()

            gexBeforeProcess.TotalRow = Janus.Windows.GridEX.InheritableBoolean.True

            If Lang = "E" Then
                gexBeforeProcess.RootTable.Columns("Resign status").Width = 90
                gexBeforeProcess.RootTable.Columns("Resign status").EditType = Janus.Windows.GridEX.EditType.NoEdit


                ' Both period columns are summed in the total row and use format "n", which shows
                ' thousands separators and two decimals.
                gexBeforeProcess.RootTable.Columns(ColCompare).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns(ColCompare).Width = 150
                gexBeforeProcess.RootTable.Columns(ColCompare).CellStyle.BackColor = Color.LightSteelBlue
                gexBeforeProcess.RootTable.Columns(ColCompare).FormatString = "n"

                gexBeforeProcess.RootTable.Columns(ColCompare2).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns(ColCompare2).Width = 150
                gexBeforeProcess.RootTable.Columns(ColCompare2).CellStyle.BackColor = Color.LightSteelBlue
                gexBeforeProcess.RootTable.Columns(ColCompare2).FormatString = "n"

                gexBeforeProcess.RootTable.Columns("Difference (Baht)").AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("Difference (Baht)").CellStyle.BackColor = Color.Salmon
                gexBeforeProcess.RootTable.Columns("Difference (Baht)").FormatString = "n"

                ' The percentage column gets no AggregateFunction, so the total row does not add
                ' up percentages.
                gexBeforeProcess.RootTable.Columns("Difference (%)").CellStyle.BackColor = Color.PaleTurquoise
                gexBeforeProcess.RootTable.Columns("Difference (%)").FormatString = "n"

            Else
                gexBeforeProcess.RootTable.Columns("สถานะคนลาออก").Width = 90

                gexBeforeProcess.RootTable.Columns("สถานะคนลาออก").EditType = Janus.Windows.GridEX.EditType.NoEdit
                gexBeforeProcess.RootTable.Columns(ColCompare).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns(ColCompare).Width = 150
                gexBeforeProcess.RootTable.Columns(ColCompare).CellStyle.BackColor = Color.LightSteelBlue
                gexBeforeProcess.RootTable.Columns(ColCompare).FormatString = "n"

                gexBeforeProcess.RootTable.Columns(ColCompare2).AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns(ColCompare2).Width = 150
                gexBeforeProcess.RootTable.Columns(ColCompare2).CellStyle.BackColor = Color.LightSteelBlue
                gexBeforeProcess.RootTable.Columns(ColCompare2).FormatString = "n"

                gexBeforeProcess.RootTable.Columns("ส่วนต่าง (บาท)").AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("ส่วนต่าง (บาท)").CellStyle.BackColor = Color.Salmon
                gexBeforeProcess.RootTable.Columns("ส่วนต่าง (บาท)").FormatString = "n"

                gexBeforeProcess.RootTable.Columns("ส่วนต่างคิดเป็น (%)").CellStyle.BackColor = Color.PaleTurquoise
                gexBeforeProcess.RootTable.Columns("ส่วนต่างคิดเป็น (%)").FormatString = "n"
            End If


            ' The code and name columns get the same widths and read-only setting as in the first
            ' mode.
            For k As Integer = 0 To 1
                If k = 0 Then
                    gexBeforeProcess.RootTable.Columns(k).Width = 65
                Else
                    gexBeforeProcess.RootTable.Columns(k).Width = 120
                End If
                gexBeforeProcess.RootTable.Columns(k).EditType = Janus.Windows.GridEX.EditType.NoEdit
            Next

            If Lang = "E" Then
                ' As in the first mode, the hidden combined column is added after binding and the
                ' lookup may fail harmlessly; this mode adds no PersonID column.
                dt.Columns.Add(New DataColumn("Personcode - Name Surname", GetType(System.String)))
                Try
                    gexBeforeProcess.RootTable.Columns("Personcode - Name Surname").Visible = False
                Catch
                End Try
            Else
                dt.Columns.Add(New DataColumn("รหัสพนักงาน - ชื่อสกุล", GetType(System.String)))
                Try
                    gexBeforeProcess.RootTable.Columns("รหัสพนักงาน - ชื่อสกุล").Visible = False
                Catch
                End Try
            End If
        End If
        ' Runs after either branch has bound the grid, so it works on whichever Export table is
        ' now shown.
        Call ColorResignstatus()

    End Sub
End Class
