' Builds the empty column layout of a per-employee grid of income and deduction items and binds it
' to gexBeforeProcess, in one of two modes chosen by RadioButton1. In the listing mode, each
' visible configured income item (type A) and deduction item (type E) becomes its own numeric
' column. These are followed by total income, total deduct and net columns, all held in table
' Export of ds. In the comparison mode, only the item picked in MultiColumnCombo1 is shown for two
' periods side by side with difference columns, held in a new dscom. With Option Compare Text,
' every = string test in this class ignores case, so Lang "e" and incometype "a" match too.
Option Compare Text
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports Janus.Windows.CalendarCombo
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.Office.Interop
Imports ClosedXML.Excel
Imports Utility.ModifyData
Partial Public Class frmAllowExpEVSAVIO
    Inherits System.Windows.Forms.Form

    Friend WithEvents gexBeforeProcess As Janus.Windows.GridEX.GridEX
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents MultiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents chkshowcontri As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Shared data access object, created with the form from the adoConn connection; every query in
    ''' this class goes through it.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    ''' <summary>
    ''' Holds the PR_ConfigIncome item list in both modes and, in the listing mode only, the Export
    ''' table bound to the grid.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' First comparison period, joined as TYY/TMM/TPP into the first compared column header; it
    ''' must be set before a comparison call.
    ''' </summary>
    Dim TYY, TMM, TPP As String
    ''' <summary>
    ''' Second comparison period, used the same way for the second header. If it equals the first
    ''' period, the two headers get the same name and adding the second column throws.
    ''' </summary>
    Dim TYY2, TMM2, TPP2 As String
    ''' <summary>
    ''' Header of the first compared column, kept in a field so it outlives GetBeforeProcess.
    ''' </summary>
    Dim ColCompare As String
    Dim ColCompare2 As String
    ''' <summary>
    ''' Dataset bound to the grid in the comparison mode only; it stays Nothing until the first
    ''' comparison call.
    ''' </summary>
    Dim dscom As DataSet

    ''' <summary>
    ''' Rebuilds the grid columns from the company's item configuration. It adds no data rows; it
    ''' only creates the table, binds it, styles the columns and then recolours by resign status.
    ''' </summary>
    Sub GetBeforeProcess()
        Dim Tbitem As DataTable
        Dim Tbrow As DataRow
        Dim sMsg, tName As String
        If RadioButton1.Checked = True Then
            'ถ้าไม่เลือกแบบเทียบ
            Try
                ' On the first call there is no Export table yet, so the lookup returns Nothing
                ' and the empty catch absorbs the failure.
                ds.Tables("Export").Clear()
            Catch ex As Exception

            End Try
            ' With the contribution box ticked, items whose fixed code is Contri1, Contri2 or
            ' TaxContri are listed as well as those with fixed code 1. Ordering by incomeType puts
            ' every A column before every E column.
            If chkshowcontri.Checked = True Then
                sqlStr = "  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  "
                sqlStr = sqlStr & " where incometype in('A','E')  and (IncomeCodeFix='1' or IncomeCodeFix = 'Contri1' or IncomeCodeFix = 'Contri2' or IncomeCodeFix = 'TaxContri')  and  incomeshow='1'  and Id_company = " & CompanyID & " "
                sqlStr = sqlStr & " order by incomeType , incomeAuto"
            Else
                sqlStr = "  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  "
                sqlStr = sqlStr & " where incometype in('A','E') and incomecodefix='1'  and  incomeshow='1'  and Id_company = " & CompanyID & " "
                sqlStr = sqlStr & " order by incomeType , incomeAuto"
            End If
            Try
                ' Emptying the old item rows before refilling stops rows from a previous call, or
                ' from the other mode, from piling up in the same table.
                ds.Tables("PR_ConfigIncome").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "PR_ConfigIncome")
            Tbitem = New DataTable
            Tbitem.TableName = "Export"


            If Lang = "E" Then
                Tbitem.Columns.Add(New DataColumn("Personcode", GetType(String)))
                Tbitem.Columns.Add(New DataColumn("Name - Surname", GetType(String)))
                Tbitem.Columns.Add(New DataColumn("Resign status", GetType(String)))
            Else
                Tbitem.Columns.Add(New DataColumn("รหัสพนักงาน", GetType(String)))
                Tbitem.Columns.Add(New DataColumn("ชื่อ - นามสกุล", GetType(String)))
                Tbitem.Columns.Add(New DataColumn("สถานะคนลาออก", GetType(String)))
            End If

            ' Each item adds one Double column named by its English or Thai name. A second item
            ' with the same name makes Add throw, because DataTable column names must be unique.
            ' The catch takes the text between the first pair of apostrophes in the exception
            ' message as the clashing name, warns the user to fix the item setup, and carries on
            ' without that column.
            For Each Tbrow In ds.Tables("PR_ConfigIncome").Rows
                If Lang = "E" Then
                    Try
                        Tbitem.Columns.Add(New DataColumn(Tbrow("incomeNameE"), GetType(Double)))
                    Catch ex As Exception
                        sMsg = ex.Message
                        Dim Words As String() = sMsg.Split(New Char() {"'"c})
                        tName = Words(1)
                        MessageBox.Show("คุณมีการตั้งค่า " & tName & "  ซ้ำกัน กรุณาเช็คที่เมนูตั้งค่าบริษัท >> กำหนดรายการได้/รายการหัก ", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Question)
                    End Try
                Else
                    Try
                        Tbitem.Columns.Add(New DataColumn(Tbrow("incomeNameT"), GetType(Double)))
                    Catch ex As Exception
                        sMsg = ex.Message
                        Dim Words As String() = sMsg.Split(New Char() {"'"c})
                        tName = Words(1)
                        MessageBox.Show("คุณมีการตั้งค่า " & tName & "  ซ้ำกัน กรุณาเช็คที่เมนูตั้งค่าบริษัท >> กำหนดรายการได้/รายการหัก ", "แจ้งเตือน", MessageBoxButtons.OK, MessageBoxIcon.Question)
                    End Try
                End If
            Next
            If Lang = "E" Then
                ' Totals are added after the item columns, so they always sit at the right of the
                ' per-item columns.
                Tbitem.Columns.Add(New DataColumn("Total Income", GetType(Double)))
                Tbitem.Columns.Add(New DataColumn("Total Deduct", GetType(Double)))
                Tbitem.Columns.Add(New DataColumn("NetIncome", GetType(Double)))
            Else
                Tbitem.Columns.Add(New DataColumn("รวมรายได้", GetType(Double)))
                Tbitem.Columns.Add(New DataColumn("รวมรายจ่าย", GetType(Double)))
                Tbitem.Columns.Add(New DataColumn("สุทธิ", GetType(Double)))
            End If
            Try
                ' A table named "Export" left in ds from an earlier call is removed first, so
                ' Tbitem always takes its place and is the table bound below.
                If ds.Tables.Contains("Export") Then ds.Tables.Remove("Export")
                ds.Tables.Add(Tbitem)
            Catch ex As Exception

            End Try
            ' RetrieveStructure makes the grid's columns from the table as it stands now, so
            ' columns must exist before this point to appear in the grid.
            gexBeforeProcess.SetDataBinding(ds, "Export")
            gexBeforeProcess.RetrieveStructure()
            gexBeforeProcess.TotalRow = Janus.Windows.GridEX.InheritableBoolean.True
            If Lang = "E" Then
                gexBeforeProcess.RootTable.Columns("Resign status").Width = 90
                gexBeforeProcess.RootTable.Columns("Resign status").EditType = EditType.NoEdit
            Else
                gexBeforeProcess.RootTable.Columns("สถานะคนลาออก").Width = 90
                gexBeforeProcess.RootTable.Columns("สถานะคนลาออก").EditType = EditType.NoEdit
            End If

            ' Columns are found by the same name used to create them. A duplicate name that was
            ' skipped above resolves to the first item's column, so the later item's colour
            ' overwrites it. Incomes are shaded AliceBlue and deductions LightGoldenrodYellow, and
            ' each is summed in the total row.
            For Each Tbrow In ds.Tables("PR_ConfigIncome").Rows
                If Lang = "E" Then
                    If Tbrow("incometype") = "A" Then
                        gexBeforeProcess.RootTable.Columns(Tbrow("incomeNameE")).CellStyle.BackColor = Color.AliceBlue
                    End If
                    If Tbrow("incometype") = "E" Then
                        gexBeforeProcess.RootTable.Columns(Tbrow("incomeNameE")).CellStyle.BackColor = Color.LightGoldenrodYellow
                    End If
                    gexBeforeProcess.RootTable.Columns(Tbrow("incomeNameE")).Width = 70
                    gexBeforeProcess.RootTable.Columns(Tbrow("incomeNameE")).AggregateFunction = AggregateFunction.Sum
                Else
                    If Tbrow("incometype") = "A" Then
                        gexBeforeProcess.RootTable.Columns(Tbrow("incomeNameT")).CellStyle.BackColor = Color.AliceBlue
                    End If
                    If Tbrow("incometype") = "E" Then
                        gexBeforeProcess.RootTable.Columns(Tbrow("incomeNameT")).CellStyle.BackColor = Color.LightGoldenrodYellow
                    End If
                    gexBeforeProcess.RootTable.Columns(Tbrow("incomeNameT")).Width = 70
                    gexBeforeProcess.RootTable.Columns(Tbrow("incomeNameT")).AggregateFunction = AggregateFunction.Sum
                End If
            Next
            ' Index 0 is the employee code and index 1 the name, because those were added first;
            ' both are made read-only.
            For i As Integer = 0 To 1
                If i = 0 Then
                    gexBeforeProcess.RootTable.Columns(i).Width = 65
                Else
                    gexBeforeProcess.RootTable.Columns(i).Width = 120
                End If
                gexBeforeProcess.RootTable.Columns(i).EditType = EditType.NoEdit
            Next
            If Lang = "E" Then
                gexBeforeProcess.RootTable.Columns("Total Income").Width = 70
                gexBeforeProcess.RootTable.Columns("Total Income").AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("Total Income").CellStyle.BackColor = Color.LightSteelBlue

                gexBeforeProcess.RootTable.Columns("Total Deduct").Width = 70
                gexBeforeProcess.RootTable.Columns("Total Deduct").AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("Total Deduct").CellStyle.BackColor = Color.LightSteelBlue

                gexBeforeProcess.RootTable.Columns("NetIncome").Width = 70
                gexBeforeProcess.RootTable.Columns("NetIncome").AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("NetIncome").CellStyle.BackColor = Color.LightSteelBlue
                ' The combined code-and-name column is added to the table only after the structure
                ' was retrieved. The Try lets hiding it fail quietly when the grid has no column
                ' by that name.
                Tbitem.Columns.Add(New DataColumn("Personcode - Name Surname", GetType(String)))
                Try
                    gexBeforeProcess.RootTable.Columns("Personcode - Name Surname").Visible = False
                Catch ex As Exception

                End Try
            Else
                gexBeforeProcess.RootTable.Columns("รวมรายได้").Width = 70
                gexBeforeProcess.RootTable.Columns("รวมรายได้").AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("รวมรายได้").CellStyle.BackColor = Color.LightSteelBlue

                gexBeforeProcess.RootTable.Columns("รวมรายจ่าย").Width = 70
                gexBeforeProcess.RootTable.Columns("รวมรายจ่าย").AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("รวมรายจ่าย").CellStyle.BackColor = Color.LightSteelBlue

                gexBeforeProcess.RootTable.Columns("สุทธิ").Width = 70
                gexBeforeProcess.RootTable.Columns("สุทธิ").AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("สุทธิ").CellStyle.BackColor = Color.LightSteelBlue
                Tbitem.Columns.Add(New DataColumn("รหัสพนักงาน - ชื่อสกุล", GetType(String)))
                Try
                    gexBeforeProcess.RootTable.Columns("รหัสพนักงาน - ชื่อสกุล").Visible = False
                Catch ex As Exception

                End Try
            End If

        Else
            'ถ้าเลือกแบบเทียบ
            Try
                ' On the first comparison call dscom is Nothing, so this throws and the catch
                ' skips it.
                dscom.Reset()
                dscom.Tables("Export").Clear()
            Catch ex As Exception

            End Try

            ' Dropping the old layout keeps the previous mode's columns from staying on the grid
            ' when it is rebound to dscom.
            gexBeforeProcess.ClearStructure()
            sqlStr = "  select IncomeID,incometype,incomecode,incomeNameT,incomeNameE,incomeAuto from  PR_ConfigIncome  "
            ' Only the single item whose incomeAuto matches the combo's selection is loaded. A
            ' missing selection becomes an empty string through Convert.ToString, and apostrophes
            ' are doubled so the value stays inside the SQL literal.
            sqlStr += " where incometype in('A','E') and incomecodefix='1'  and  incomeshow='1'  and Id_company = " & CompanyID & " and incomeAuto = '" & Replace(Convert.ToString(MultiColumnCombo1.DropDownList.GetValue("incomeAuto")), "'", "''") & "' "
            sqlStr += " order by incomeType , incomeAuto"
            Try
                ds.Tables("PR_ConfigIncome").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "PR_ConfigIncome")
            ' At least one matching item row is needed, since Rows(0) is read. The Thai name is
            ' used in both languages. For example, item "OT" with TYY "A", TMM "B" and TPP "C"
            ' gives the header "OT  A/B/C", with two spaces before the period.
            ColCompare = ds.Tables("PR_ConfigIncome").Rows(0).Item("incomeNameT") & "  " & TYY & "/" & TMM & "/" & TPP
            ColCompare2 = ds.Tables("PR_ConfigIncome").Rows(0).Item("incomeNameT") & "  " & TYY2 & "/" & TMM2 & "/" & TPP2
            Tbitem = New DataTable
            Tbitem.TableName = "Export"


            If Lang = "E" Then
                Tbitem.Columns.Add(New DataColumn("Personcode", GetType(String)))
                Tbitem.Columns.Add(New DataColumn("Name - Surname", GetType(String)))
                Tbitem.Columns.Add(New DataColumn("Resign status", GetType(String)))
                ' Columns 3 and 4 hold the item's amount in each period, followed by the
                ' difference in baht and as a percentage.
                Tbitem.Columns.Add(New DataColumn(ColCompare, GetType(Double)))
                Tbitem.Columns.Add(New DataColumn(ColCompare2, GetType(Double)))
                Tbitem.Columns.Add(New DataColumn("Difference (Baht)", GetType(Double)))
                Tbitem.Columns.Add(New DataColumn("Difference (%)", GetType(Double)))
            Else
                Tbitem.Columns.Add(New DataColumn("รหัสพนักงาน", GetType(String)))
                Tbitem.Columns.Add(New DataColumn("ชื่อ - นามสกุล", GetType(String)))
                Tbitem.Columns.Add(New DataColumn("สถานะคนลาออก", GetType(String)))
                Tbitem.Columns.Add(New DataColumn(ColCompare, GetType(Double)))
                Tbitem.Columns.Add(New DataColumn(ColCompare2, GetType(Double)))
                Tbitem.Columns.Add(New DataColumn("ส่วนต่าง (บาท)", GetType(Double)))
                Tbitem.Columns.Add(New DataColumn("ส่วนต่างคิดเป็น (%)", GetType(Double)))
            End If
            ' A new dataset each time means the Export table added next never clashes with an
            ' earlier one, and the listing mode's ds is left untouched.
            dscom = New DataSet
            Try
                dscom.Tables.Add(Tbitem)
            Catch ex As Exception

            End Try
            gexBeforeProcess.SetDataBinding(dscom, "Export")
            gexBeforeProcess.RetrieveStructure()
            gexBeforeProcess.TotalRow = Janus.Windows.GridEX.InheritableBoolean.True
            If Lang = "E" Then
                gexBeforeProcess.RootTable.Columns("Resign status").Width = 90
                gexBeforeProcess.RootTable.Columns("Resign status").EditType = EditType.NoEdit

                ' Both period columns and the baht difference are summed in the total row and
                ' shown with the "n" number format.
                gexBeforeProcess.RootTable.Columns(ColCompare).AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns(ColCompare).Width = 150
                gexBeforeProcess.RootTable.Columns(ColCompare).CellStyle.BackColor = Color.LightSteelBlue
                gexBeforeProcess.RootTable.Columns(ColCompare).FormatString = "n"

                gexBeforeProcess.RootTable.Columns(ColCompare2).AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns(ColCompare2).Width = 150
                gexBeforeProcess.RootTable.Columns(ColCompare2).CellStyle.BackColor = Color.LightSteelBlue
                gexBeforeProcess.RootTable.Columns(ColCompare2).FormatString = "n"

                gexBeforeProcess.RootTable.Columns("Difference (Baht)").AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("Difference (Baht)").CellStyle.BackColor = Color.Salmon
                gexBeforeProcess.RootTable.Columns("Difference (Baht)").FormatString = "n"
                ' The percentage column gets no aggregate, so the total row shows no sum of
                ' percentages.
                gexBeforeProcess.RootTable.Columns("Difference (%)").CellStyle.BackColor = Color.PaleTurquoise
                gexBeforeProcess.RootTable.Columns("Difference (%)").FormatString = "n"
            Else
                gexBeforeProcess.RootTable.Columns("สถานะคนลาออก").Width = 90
                gexBeforeProcess.RootTable.Columns("สถานะคนลาออก").EditType = EditType.NoEdit

                gexBeforeProcess.RootTable.Columns(ColCompare).AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns(ColCompare).Width = 150
                gexBeforeProcess.RootTable.Columns(ColCompare).CellStyle.BackColor = Color.LightSteelBlue
                gexBeforeProcess.RootTable.Columns(ColCompare).FormatString = "n"

                gexBeforeProcess.RootTable.Columns(ColCompare2).AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns(ColCompare2).Width = 150
                gexBeforeProcess.RootTable.Columns(ColCompare2).CellStyle.BackColor = Color.LightSteelBlue
                gexBeforeProcess.RootTable.Columns(ColCompare2).FormatString = "n"

                gexBeforeProcess.RootTable.Columns("ส่วนต่าง (บาท)").AggregateFunction = AggregateFunction.Sum
                gexBeforeProcess.RootTable.Columns("ส่วนต่าง (บาท)").CellStyle.BackColor = Color.Salmon
                gexBeforeProcess.RootTable.Columns("ส่วนต่าง (บาท)").FormatString = "n"
                gexBeforeProcess.RootTable.Columns("ส่วนต่างคิดเป็น (%)").CellStyle.BackColor = Color.PaleTurquoise
                gexBeforeProcess.RootTable.Columns("ส่วนต่างคิดเป็น (%)").FormatString = "n"
            End If
            For i As Integer = 0 To 1
                If i = 0 Then
                    gexBeforeProcess.RootTable.Columns(i).Width = 65
                Else
                    gexBeforeProcess.RootTable.Columns(i).Width = 120
                End If
                gexBeforeProcess.RootTable.Columns(i).EditType = EditType.NoEdit
            Next
            If Lang = "E" Then
                ' Done after RetrieveStructure, as in the listing mode, and guarded in the same
                ' way.
                Tbitem.Columns.Add(New DataColumn("Personcode - Name Surname", GetType(String)))
                Try
                    gexBeforeProcess.RootTable.Columns("Personcode - Name Surname").Visible = False
                Catch ex As Exception

                End Try
            Else
                Tbitem.Columns.Add(New DataColumn("รหัสพนักงาน - ชื่อสกุล", GetType(String)))
                Try
                    gexBeforeProcess.RootTable.Columns("รหัสพนักงาน - ชื่อสกุล").Visible = False
                Catch ex As Exception

                End Try
            End If
        End If
        ' Runs after either mode has bound and styled the grid, so the recolouring acts on the
        ' current layout.
        ColorResignstatus()
    End Sub
End Class
