' Lets the user pick employees who have pay data into a list, then either write that list to a
' comma-separated text file or build a pay-item export for a chosen period, month and year. Load
' fills the shared DataSet ds with a Person table bound to GridEX1, an empty Write table with the
' same columns bound to GridEX2, and the periods offered in cbbPeriod. SelectOneRow moves the
' current GridEX1 row into Write, while RemoveOneRow and Button7 move rows from GridEX2 back into
' Person; all three use the scratch fields dr and ndr. Button1 writes Write to a text file.
' Button8 runs four queries into the form's data sets and then calls WriteToExcel, falling back to
' WriteToExcel_NEW when that throws.
Option Compare Text

Partial Public Class frmExportAllowExpEmp
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Holds the Person, Write and Period tables, which the other handlers look up by name, so Load
    ''' must have run before any of them.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Scratch row shared by the three move routines; each call overwrites it, so nothing should
    ''' read it between calls.
    ''' </summary>
    Dim dr As DataRow
    ''' <summary>
    ''' Result of the duplicate check in the move routines; like dr, it is only meaningful inside
    ''' the call that set it.
    ''' </summary>
    Dim ndr() As DataRow
    ''' <summary>
    ''' Filled by Button8 with the amounts for the chosen period, month and year, as table
    ''' AmountFix.
    ''' </summary>
    Dim daAllwFix As Mydata
    Dim dsAllwFix As DataSet
    ''' <summary>
    ''' Filled by Button8 with every amount row for the company, with no period filter and with the
    ''' cost-center code added, as table PersonCode.
    ''' </summary>
    Dim daPersoncode As Mydata
    Dim dsPersoncode As DataSet
    ''' <summary>
    ''' Filled by Button8 with the income names, as table AllwName.
    ''' </summary>
    Dim daAllwName As Mydata
    Dim dsAllwName As DataSet
    ''' <summary>
    ''' Passed to GetPeriod in Load, and later used by Button8 to fill dsSPName with the company's
    ''' special names, as table SPName.
    ''' </summary>
    Dim daSPName As Mydata
    Dim dsSPName As DataSet
    ''' <summary>
    ''' Becomes True only when WriteToExcel throws, which makes Button8 call WriteToExcel_NEW
    ''' instead.
    ''' </summary>
    Dim ckExcel As Boolean
#End Region

    ''' <summary>
    ''' Creates what the handlers read: the export's adapters and data sets (filled by Button8),
    ''' the employees to pick from (Person, GridEX1), the empty list of the chosen ones (Write,
    ''' GridEX2, with the AmountMoney that Button1 writes) and the periods of cbbPeriod.
    ''' </summary>
    Private Sub frmExportAllowExpEmp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        daAllwFix = New Mydata(adoConn) : dsAllwFix = New DataSet
        daPersoncode = New Mydata(adoConn) : dsPersoncode = New DataSet
        daAllwName = New Mydata(adoConn) : dsAllwName = New DataSet
        daSPName = New Mydata(adoConn) : dsSPName = New DataSet
        ds = New DataSet
        ' The inner join keeps only people with at least one PRT_DataPay row, and DISTINCT keeps
        ' one row each when several rows match. The three Where strings are joined straight after
        ' "where", so together they must form the whole condition.
        Dim person As DataTable = Module1.QueryTable(" SELECT DISTINCT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE " & _
            " FROM PRT_DataPay INNER JOIN PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID " & _
            " LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
            " LEFT OUTER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
            " LEFT OUTER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID where " & WhereUser & WherePersonStatus1 & WhereCompany & " order by PersonCode")
        person.TableName = "Person"
        ds.Tables.Add(person)
        ' Clone copies the columns but no rows, so Write starts empty and rows can move between
        ' the two tables by column name; AmountMoney exists only in Write.
        Dim write As DataTable = person.Clone()
        write.TableName = "Write"
        write.Columns.Add("AmountMoney", GetType(Double))
        ds.Tables.Add(write)
        GridEX1.SetDataBinding(ds, "Person")
        GridEX2.SetDataBinding(ds, "Write")
        ' The loop below reads ds.Tables("Period"), so this call has to leave a table of that name
        ' in ds.
        Module1.ComboPayroll.GetPeriod(ds, daSPName)
        For Each row As DataRow In ds.Tables("Period").Rows
            ' Appending "" turns the period value into a string for the combo item.
            cbbPeriod.Items.Add(row("SetPeriodPeriod") & "")
        Next
    End Sub

    ''' <summary>
    ''' Copies the current GridEX1 row into Write and removes it from GridEX1. A PersonID already in
    ''' Write is refused with a message, so Write gets each person at most once.
    ''' </summary>
    Private Sub SelectOneRow()
        ' With an empty grid there is no current row for GetValue to read.
        If GridEX1.RowCount = 0 Then Exit Sub
        ' Option Compare Text makes this match "e" as well. Both branches read FnameT and LnameT
        ' from the grid and differ only in the Write columns they fill.
        If Lang = "E" Then
            ' The filter quotes the grid's PersonID, so the check matches on the value's text
            ' form.
            ndr = ds.Tables("Write").Select("PersonID='" & GridEX1.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                MessageBox.Show("พนักงานรหัส " & GridEX1.GetValue("PersonCOde") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน")
                Exit Sub
            End If
            dr = ds.Tables("Write").NewRow
            dr.Item("PersonID") = GridEX1.GetValue("PersonID")
            dr.Item("PersonCOde") = GridEX1.GetValue("PersonCode")
            dr.Item("FnameE") = GridEX1.GetValue("FnameT")
            dr.Item("LnameE") = GridEX1.GetValue("LnameT")
            ds.Tables("Write").Rows.Add(dr)
            ' Delete runs after the GetValue reads because it changes the current row; deleting
            ' first would copy the wrong person.
            GridEX1.Delete()
        Else
            ndr = ds.Tables("Write").Select("PersonID='" & GridEX1.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                MessageBox.Show("พนักงานรหัส " & GridEX1.GetValue("PersonCOde") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน")
                Exit Sub
            End If
            dr = ds.Tables("Write").NewRow
            dr.Item("PersonID") = GridEX1.GetValue("PersonID")
            dr.Item("PersonCOde") = GridEX1.GetValue("PersonCode")
            dr.Item("FnameT") = GridEX1.GetValue("FnameT")
            dr.Item("LnameT") = GridEX1.GetValue("LnameT")
            ds.Tables("Write").Rows.Add(dr)
            GridEX1.Delete()
        End If

    End Sub

    ''' <summary>
    ''' Changes only the displayed text, not the bound data, so the copies in SelectOneRow still get
    ''' the bare code. For example, "001", "Ann" and "Lee" display as "001 - Ann  Lee".
    ''' </summary>
    Private Sub GridEX1_FormattingRow(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow
        e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("FnameT").Text & "  " & e.Row.Cells("LnameT").Text
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        SelectOneRow()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub GridEX1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.DoubleClick
        SelectOneRow()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        RemoveOneRow()
    End Sub

    ''' <summary>
    ''' Mirror of SelectOneRow: moves the current GridEX2 row back into Person.
    ''' </summary>
    Private Sub RemoveOneRow()
        If GridEX2.RowCount = 0 Then Exit Sub
        ' If the person is still in Person, the row is only dropped from Write, so Person never
        ' gets a second copy.
        ndr = ds.Tables("Person").Select("PersonID='" & GridEX2.GetValue("PersonID") & "'")
        If ndr.Length <> 0 Then
            GridEX2.Delete()
            Exit Sub
        End If
        If Lang = "E" Then
            dr = ds.Tables("Person").NewRow
            dr.Item("PersonID") = GridEX2.GetValue("PersonID")
            dr.Item("PersonCOde") = GridEX2.GetValue("PersonCode")
            dr.Item("FnameE") = GridEX2.GetValue("FnameT")
            dr.Item("LnameE") = GridEX2.GetValue("LnameT")
            ds.Tables("Person").Rows.Add(dr)
            ' As in SelectOneRow, Delete follows the reads so the values come from the row being
            ' moved.
            GridEX2.Delete()
        Else
            dr = ds.Tables("Person").NewRow
            dr.Item("PersonID") = GridEX2.GetValue("PersonID")
            dr.Item("PersonCOde") = GridEX2.GetValue("PersonCode")
            dr.Item("FnameT") = GridEX2.GetValue("FnameT")
            dr.Item("LnameT") = GridEX2.GetValue("LnameT")
            ds.Tables("Person").Rows.Add(dr)
            GridEX2.Delete()
        End If
    End Sub

    ''' <summary>
    ''' Moves every Write row back to Person by repeatedly handling the first row.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        GridEX2.MoveFirst()
        Dim i As Integer
        ' The upper bound is computed once, before any Delete. Each pass removes the first row, so
        ' 3 rows give passes 0, 1 and 2, each taking the row that is then first, and GridEX2 ends
        ' empty.
        For i = 0 To GridEX2.RowCount - 1
            ndr = ds.Tables("Person").Select("PersonID='" & GridEX2.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                GridEX2.Delete()
                ' Skips the re-add for a person already in Person but still reaches MoveFirst, so
                ' the pass count stays in step with the deletions.
                GoTo loop1
            End If
            If Lang = "E" Then
                dr = ds.Tables("Person").NewRow
                dr.Item("PersonID") = GridEX2.GetValue("PersonID")
                dr.Item("PersonCOde") = GridEX2.GetValue("PersonCode")
                dr.Item("FnameE") = GridEX2.GetValue("FnameT")
                dr.Item("LnameE") = GridEX2.GetValue("LnameT")
                ds.Tables("Person").Rows.Add(dr)
                GridEX2.Delete()
            Else
                dr = ds.Tables("Person").NewRow
                dr.Item("PersonID") = GridEX2.GetValue("PersonID")
                dr.Item("PersonCOde") = GridEX2.GetValue("PersonCode")
                dr.Item("FnameT") = GridEX2.GetValue("FnameT")
                dr.Item("LnameT") = GridEX2.GetValue("LnameT")
                ds.Tables("Person").Rows.Add(dr)
                GridEX2.Delete()
            End If
loop1:
            ' After Delete, this puts the cursor on the new first row for the next pass.
            GridEX2.MoveFirst()
        Next
    End Sub

    ''' <summary>
    ''' Writes one line per Write row as PersonCode,AmountMoney; for example, code 00123 with 1500
    ''' gives "00123,1500".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            SaveFileDialog1.Filter = "Text File|*.Txt"
            SaveFileDialog1.InitialDirectory = "C:\"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The form caption shows the chosen path after the dialog is confirmed.
                Me.Text = SaveFileDialog1.FileName

                If IO.File.Exists(SaveFileDialog1.FileName) Then
                    IO.File.Delete(SaveFileDialog1.FileName)
                End If
                ' FileShare.Read lets other programs open the file for reading while it is being
                ' written.
                Dim fs As New System.IO.FileStream(SaveFileDialog1.FileName, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.Read)
                Dim writer As New System.IO.StreamWriter(fs)
                Dim i As Int32
                ' Lines follow the order in which rows were added to Write, which is the order
                ' people were picked.
                For i = 0 To ds.Tables("Write").Rows.Count - 1
                    writer.WriteLine(ds.Tables("Write").Rows(i).Item("PersonCode") & "," & ds.Tables("Write").Rows(i).Item("AmountMoney"))
                Next
                ' //ปิดไฟล์ Text
                writer.Close()
                '  //ปิดฟอร์มไฟล์
                fs.Close()
                MessageBox.Show("ส่งออกข้อมูลเรียบร้อย", "ผลการทำงาน")
            End If
        Catch ex As Exception
            ' Any failure in the delete, the open or the writes ends up here as a single generic
            ' message; nothing is rethrown.
            MessageBox.Show("เกิดความผิดพลาด ส่งออกไม่สำเร็จ", "ผลการทำงาน")
        End Try
    End Sub

    Private Sub GridEX2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.DoubleClick
        RemoveOneRow()
    End Sub

    Private Sub frmExportAllowExp_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Puts the main window's caption back to ModuleNameCompany when this form closes.
        FMain.Text = ModuleNameCompany
    End Sub

    ''' <summary>
    ''' Queries the export data for the chosen period, month and year and hands it to the Excel
    ''' writers, with the thread culture changed for the duration.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' The captured name is restored in Finally, whether the export succeeds or throws.
        Dim curThreaCurrentCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name
        ' Under Option Compare Text this test ignores case.
        If curThreaCurrentCulture = "th-TH" Then
            ' The th-TH culture formats dates with the Thai Buddhist calendar, so this switch
            ' makes dates formatted during the export use Gregorian years. Other cultures are left
            ' unchanged.
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        End If
        Try
        sqlStr = ""
        ' Period text has its quotes doubled and is padded to two characters, so "1" becomes "01".
        ' The month is SelectedIndex + 1, padded the same way: index 0 gives "01" and index 11
        ' gives "12". Value.Year is the DateTime's Gregorian year, whatever the culture.
        sqlStr = " SELECT     PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, " & _
           "PNM_Cmb3.Cmb3NameT, PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, " & _
           "PNM_Cmb4.Cmb4NameT, PR_ConfigIncome.IncomeNameT, PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, PNT_Person.StartDate, PNT_Person.PassDate ,PR_ConfigIncome.IncomeNameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE, PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3, " & _
           " TAM_SETUPCompany.Name_Special1, TAM_SETUPCompany.Name_Special2, " & _
           "TAM_SETUPCompany.Name_Special3, PNT_Person.Salary, " & _
           " PNM_Cmb4.Cmb4ID " & _
           " FROM         PNT_Person INNER JOIN " & _
        "     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
          "     TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID INNER JOIN " & _
           "      PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID INNER JOIN " & _
           "      PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
           "    TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company LEFT OUTER JOIN " & _
           "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
           "      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
           "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
           "                 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
           "PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
           "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
           " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
           "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
           " where " & WhereUser & WherePersonStatus1 & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & " and  " & _
           "AmountPeriod='" & cbbPeriod.Text.Replace("'", "''").PadLeft(2, "0") & "' and " & _
           "AmountMonth='" & (cbbMonth.SelectedIndex + 1).ToString.PadLeft(2, "0") & "' and AmountYear='" & CalendarCombo1.Value.Year & "' order by PersonCode"
        daAllwFix.GetDataset(dsAllwFix, sqlStr, "AmountFix")

        ' Same joins, with no period, month or year filter. PRM_CostCenter is left-joined through
        ' PRT_DataPay, so a person without a cost center still appears with an empty code.
        sqlStr = " SELECT DISTINCT  PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Position.PositionNameT, PNM_Cmb3.Cmb3NameT, " & _
                "  PNM_Cmb2.Cmb2NameT, PNM_Cmb1.Cmb1NameT, PNM_Cmb6.Cmb6NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb4.Cmb4NameT, " & _
                "       PR_ConfigIncome.IncomeNameT, PRT_Amount.IncomeAuto, PRT_Amount.AmountMoney, PNT_Person.StartDate, PR_ConfigIncome.IncomeNameE, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameE, PNM_Position.PositionNameE, PNM_Cmb1.Cmb1NameE,  " & _
           " PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameE, TAP_DataTime.Special1, TAP_DataTime.Special2, TAP_DataTime.Special3,  " & _
           "TAM_SETUPCompany.Name_Special1, TAM_SETUPCompany.Name_Special2, TAM_SETUPCompany.Name_Special3, PNT_Person.Salary,  " & _
           " PNM_Cmb4.Cmb4ID , PRM_CostCenter.CostCenterCode " & _
                " FROM         PNT_Person INNER JOIN " & _
                "              PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                "    TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID INNER JOIN " & _
                "     PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID INNER JOIN " & _
                "   PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                "    TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company LEFT OUTER JOIN " & _
                "PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN " & _
                "          PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                 "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                "        PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
           "where " & WhereUser & WherePersonStatus1 & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & " " & _
           " order by PersonCode "
        daPersoncode.GetDataset(dsPersoncode, sqlStr, "PersonCode")
        ' Income names are listed once per IncomeAuto in IncomeAuto order. The column read is
        ' IncomeNameE or IncomeNameT depending on Lang. The names of an earlier export are cleared
        ' first, so a second export from this window has each item column once.
        dsAllwName.Clear()
        If Lang = "E" Then
            sqlStr = " SELECT    distinct  IncomeNameE, PR_ConfigIncome.IncomeAuto FROM         PNT_Person INNER JOIN " & _
       "     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
       "     TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID INNER JOIN " & _
       "      PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID INNER JOIN " & _
       "      PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
       "    TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company LEFT OUTER JOIN " & _
       "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
       "      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
       "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
       "                 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
       "PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
       "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
       " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
       "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
           " where " & WhereUser & WherePersonStatus1 & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & " " & _
           " order by PR_ConfigIncome.IncomeAuto"
            daAllwName.GetDataset(dsAllwName, sqlStr, "AllwName")

        Else
            sqlStr = " SELECT    distinct  IncomeNameT, PR_ConfigIncome.IncomeAuto" & _
           " FROM         PNT_Person INNER JOIN " & _
           "     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
           "     TAP_DataTime ON PNT_Person.PersonID = TAP_DataTime.PersonID INNER JOIN " & _
           "      PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID INNER JOIN " & _
           "      PR_ConfigIncome ON PRT_Amount.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
           "    TAM_SETUPCompany ON PNT_Person.CompanyID = TAM_SETUPCompany.ID_Company LEFT OUTER JOIN " & _
           "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
           "      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
           "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
           "                 PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
           "PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
           "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
           " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
           "    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
           " where " & WhereUser & WherePersonStatus1 & WhereCompany & " and PR_ConfigIncome.ID_Company = " & CompanyID & " " & _
           " order by PR_ConfigIncome.IncomeAuto"
            daAllwName.GetDataset(dsAllwName, sqlStr, "AllwName")
        End If

        ' Reads the company's three special-item names, keyed by ModulClass.CompanyID.
        sqlStr = "SELECT     ID_Company, Name_Special1, Name_Special2, Name_Special3 " & _
                       "       FROM TAM_SETUPCompany where id_company = " & ModulClass.CompanyID & " "
        daSPName.GetDataset(dsSPName, sqlStr, "SPName")
        ' ckExcel is reset on every click, so a failure on an earlier export does not skip
        ' WriteToExcel now.
        ckExcel = False
        Try
            If ckExcel = False Then WriteToExcel()
        Catch ex As Exception
            ckExcel = True
        End Try
        If ckExcel = True Then
            ' This runs only after WriteToExcel threw. Its own exceptions, like those from the
            ' queries, are not caught here; the outer Try has only Finally, so they reach the
            ' caller after the culture is restored.
            WriteToExcel_NEW()
        End If
        Finally
        ' Rebuilds the culture from the name captured at entry, undoing the en-US switch.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(curThreaCurrentCulture)
        End Try
    End Sub
End Class
