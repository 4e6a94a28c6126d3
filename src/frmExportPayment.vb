' Lets the user search employees who have pay records, move the chosen ones into a second list and
' write that list to a comma-separated text file. Load builds the shared DataSet ds with an empty
' "Write" table, and Button3 fills its "Person" table for GridEX1. SelectOneRow and Button5 move
' rows from Person into Write, while RemoveOneRow and Button7 move them back, and each move checks
' PersonID first so Write holds each person once. Button1 then writes Write to disk. Option
' Compare Text makes string tests here, such as Lang = "E" and the empty-box checks, ignore case.
Option Compare Text

Imports System.IO

Partial Public Class frmExportPayment
    Inherits System.Windows.Forms.Form

    Friend WithEvents mccPayType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccReceiveType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents mccFrom As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccTo As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mcctblLabel As System.Windows.Forms.ComboBox
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chkFix As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' da fills ds, which the grids and every handler share; ndr and dr are scratch rows reused by
    ''' the move routines, and wh keeps the last filter built by Button3.
    ''' </summary>
    Private da As Mydata
    Private ds As DataSet
    Private dr, ndr() As DataRow
    Private wh As String

    ''' <summary>
    ''' Creates what the handlers read: da/ds (Person filled by Button3), the empty list of the
    ''' chosen employees (Write, GridEX2), the export's adapters and data sets (filled by Button8),
    ''' the months of mccMonth/MccMonth2 (ID 1 to 12) and the criteria of mcctblLabel in the order
    ''' of Button3's cases: 0 all, 1 to 6 the grouping levels, 7 position, 8 employee type, 9 ChkNation.
    ''' </summary>
    Private Sub frmExportPayment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        da = New Mydata(adoConn) : ds = New DataSet
        daAllwFix = New Mydata(adoConn) : dsAllwFix = New DataSet
        daPersoncode = New Mydata(adoConn) : dsPersoncode = New DataSet
        daAllwName = New Mydata(adoConn) : dsAllwName = New DataSet
        daSPName = New Mydata(adoConn) : dsSPName = New DataSet
        daPersonExcel = New Mydata(adoConn) : dsPersonExcel = New DataSet
        daIncomeConfig = New Mydata(adoConn) : dsIncomeConfig = New DataSet
        ' The columns are added without a type, so they hold strings, and the PersonID lookups on
        ' Write compare text.
        Dim write As New DataTable("Write")
        For Each c As String In New String() {"PersonID", "PersonCode", "FnameT", "LnameT", "AmountMoney"}
            write.Columns.Add(c)
        Next
        ds.Tables.Add(write)
        GridEX2.SetDataBinding(ds, "Write")
        ConnLoadTableMaster.PRM_Month(ds)
        mccMonth.SetDataBinding(ds, "PRM_Month")
        MccMonth2.SetDataBinding(ds, "PRM_Month")
        mcctblLabel.Items.Add(If(Lang = "E", "All", "ทั้งหมด"))
        For i As Integer = 0 To 5
            ' Appending "" turns a missing label into an empty item, so each index still lines up
            ' with Button3's cases.
            mcctblLabel.Items.Add(If(Lang = "E", LabelE(i), LabelT(i)) & "")
        Next
        If Lang = "E" Then
            mcctblLabel.Items.AddRange(New Object() {"Position", "Employee type", "Foreign employees"})
        Else
            mcctblLabel.Items.AddRange(New Object() {"ตำแหน่ง", "ประเภทพนักงาน", "พนักงานต่างด้าว"})
        End If
        ' Index 0 ("all") is the one choice that lets Button3 search with the From/To boxes empty,
        ' so a search works straight away.
        mcctblLabel.SelectedIndex = 0
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' A range filter (indexes 1 to 8) needs both of the From/To boxes filled. Only index 0 and
        ' index 9 may search with both left empty.
        If (mccFrom.Text = "" And mccTo.Text = "" And mcctblLabel.SelectedIndex <> 0 And mcctblLabel.SelectedIndex <> 9) Or ((mccFrom.Text = "" Or mccTo.Text = "") And mcctblLabel.SelectedIndex >= 1 And mcctblLabel.SelectedIndex <= 8) Then
            ' The search stops here with no message, and the grid keeps its old rows.
            Exit Sub
        Else
            Select Case mcctblLabel.SelectedIndex
                Case 0 : wh = " "
                ' Each range case follows the same pattern: From 3 and To 7 give "and
                ' PNT_Person.Cmb1ID>=3 and PNT_Person.Cmb1ID<=7". Every case starts with "and", so
                ' the module where-strings placed before wh must end in a complete condition.
                Case 1 : wh = "and  PNT_Person.Cmb1ID>=" & mccFrom.Value & " and PNT_Person.Cmb1ID<=" & mccTo.Value & "  "
                Case 2 : wh = "  and PNT_Person.Cmb2ID>=" & mccFrom.Value & " and PNT_Person.Cmb2ID<=" & mccTo.Value & "  "
                Case 3 : wh = "  and PNT_Person.Cmb3ID>=" & mccFrom.Value & " and PNT_Person.Cmb3ID<=" & mccTo.Value & "  "
                Case 4 : wh = "  and PNT_Person.Cmb4ID>=" & mccFrom.Value & " and PNT_Person.Cmb4ID<=" & mccTo.Value & "  "
                Case 5 : wh = " and  PNT_Person.Cmb5ID>=" & mccFrom.Value & " and PNT_Person.Cmb5ID<=" & mccTo.Value & "  "
                Case 6 : wh = "  and PNT_Person.Cmb6ID>=" & mccFrom.Value & " and PNT_Person.Cmb6ID<=" & mccTo.Value & "  "
                Case 7 : wh = "   and PNT_Person.PositionID>=" & mccFrom.Value & " and PNT_Person.PositionID<=" & mccTo.Value & "  "
                Case 8 : wh = "  and PNT_PErson.EmpTypeID>=" & mccFrom.Value & " and PNT_Person.EmpTypeID<=" & mccTo.Value & "  "
                Case 9 : wh = "  and PNT_Person.ChkNation=1  "
            End Select
            ' The code range applies only when both boxes are filled. Quotes are doubled so a code
            ' containing ' stays inside the literal, and the codes are compared as text, so "100"
            ' falls between "1" and "2".
            If Trim(txtPerson.Text) <> "" And Trim(txtPerson2.Text) <> "" Then
                wh = wh & " and PersonCode >= '" & Replace(Trim(txtPerson.Text), "'", "''") & "'  and PersonCode <= '" & Replace(Trim(txtPerson2.Text), "'", "''") & "'  "
            End If

            Dim payt As String
            If RadioButton1.Checked = True Then
                'รายรับ
                payt = CStr(mccReceiveType.Value)
            ElseIf RadioButton2.Checked = True Then
                'รายจ่าย
                payt = CStr(mccPayType.Value)
            End If

            If chkFix.Checked = True Then
                ' With chkFix checked, the inner joins keep only persons who have fixed-amount
                ' rows whose income setting belongs to CompanyID. DISTINCT collapses the repeats
                ' that these joins and multiple pay rows produce.
                sqlStr = " SELECT    distinct  PNT_Person.PersonCode,PNT_Person.PersonID  ,PNT_Person.FnameT, PNT_Person.LnameT " &
                        "FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   PRT_AmountFix ON PRT_DataPay.PersonID = PRT_AmountFix.PersonID INNER JOIN PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto " +
                        "LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  where " _
                       & WhereUser & WherePersonStatus1 & WhereCompany & wh & " and PR_ConfigIncome.ID_Company = " & CompanyID & "   order by PersonCode"
            Else
                ' Without chkFix, the query needs only a matching PRT_DataPay row, and DISTINCT
                ' gives one row per person.
                sqlStr = " SELECT DISTINCT PNT_Person.PersonCode, PNT_Person.PersonID, PNT_Person.FnameT, PNT_Person.LnameT FROM         PRT_DataPay INNER JOIN " &
                        " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" &
                        "        PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " _
                        & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN   " _
                      & "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " _
                        & "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  where " _
                      & WhereUser & WherePersonStatus1 & WhereCompany & wh & " order by PersonCode"
            End If


            Try
                ' On the first search the "Person" table does not exist yet, so Clear fails and
                ' the exception is ignored; on later searches the table is emptied before it is
                ' refilled.
                ds.Tables("Person").Clear()
            Catch ex As Exception

            End Try
            da.GetDataset(ds, sqlStr, "Person")

            If ds.Tables("Person").Rows.Count = 0 Then
                MessageBox.Show("ไม่พบข้อมูล", "ผลการทำงาน")
            End If
            ' GridEX1 is bound after the fill, so an empty result still shows an empty grid.
            GridEX1.SetDataBinding(ds, "Person")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub GridEX2_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX2.FormattingRow
        ' Only the displayed cell text is changed to "code - first  last". Button1 reads
        ' PersonCode from the Write rows, not from the grid.
        e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("FnameT").Text & "  " & e.Row.Cells("LnameT").Text
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        SelectOneRow()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'add all row in Grid1 to Grid2
        GridEX1.MoveFirst()
        ' The count is taken once, before the loop. Suppose rows A, B and C, with B already
        ' chosen: A is copied and deleted, B raises the message and the loop steps past it with
        ' MoveNext, and C is copied next.
        For i As Integer = 0 To GridEX1.RowCount - 1
            ndr = ds.Tables("Write").Select("PersonID='" & GridEX1.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                MessageBox.Show("พนักงานรหัส " & GridEX1.GetValue("PersonCOde") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน")
            Else

                dr = ds.Tables("Write").NewRow
                dr("PersonID") = GridEX1.GetValue("PersonID")
                dr("PersonCOde") = GridEX1.GetValue("PersonCode")
                dr("FnameT") = GridEX1.GetValue("FnameT")
                dr("LnameT") = GridEX1.GetValue("LnameT")
                ds.Tables("Write").Rows.Add(dr)
                GridEX1.Delete()
            End If
            If ndr.Length <> 0 Then GridEX1.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' Copies GridEX1's current row into Write and deletes it from GridEX1. If the PersonID is
    ''' already in Write, the user is told instead and nothing moves; an empty grid does nothing.
    ''' </summary>
    Private Sub SelectOneRow()
        If GridEX1.RowCount = 0 Then
        Else
            ndr = ds.Tables("Write").Select("PersonID='" & GridEX1.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                MessageBox.Show("พนักงานรหัส " & GridEX1.GetValue("PersonCOde") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน")
            Else

                dr = ds.Tables("Write").NewRow
                dr("PersonID") = GridEX1.GetValue("PersonID")
                dr("PersonCOde") = GridEX1.GetValue("PersonCode")
                dr("FnameT") = GridEX1.GetValue("FnameT")
                dr("LnameT") = GridEX1.GetValue("LnameT")
                ds.Tables("Write").Rows.Add(dr)
                GridEX1.Delete()
            End If
        End If
    End Sub

    Private Sub GridEX1_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow
        e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("FnameT").Text & "  " & e.Row.Cells("LnameT").Text
    End Sub

    Private Sub GridEX1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX1.DoubleClick
        SelectOneRow()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        RemoveOneRow()
    End Sub
    ''' <summary>
    ''' Moves GridEX2's current row back into Person, unless Person already has that PersonID, in
    ''' which case the row is only deleted from GridEX2. Rows reach Write only from the Person grid,
    ''' so Person exists whenever GridEX2 has a row.
    ''' </summary>
    Private Sub RemoveOneRow()
        If GridEX2.RowCount = 0 Then
        Else
            ndr = ds.Tables("Person").Select("PersonID='" & GridEX2.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                GridEX2.Delete()
            Else
                dr = ds.Tables("Person").NewRow
                dr("PersonID") = GridEX2.GetValue("PersonID")
                dr("PersonCOde") = GridEX2.GetValue("PersonCode")
                dr("FnameT") = GridEX2.GetValue("FnameT")
                dr("LnameT") = GridEX2.GetValue("LnameT")
                ds.Tables("Person").Rows.Add(dr)
                GridEX2.Delete()
            End If
        End If
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        'Remove all row in Grid2
        GridEX2.MoveFirst()
        ' The count is fixed at the start and the cursor returns to the top after each delete, so
        ' each pass handles the first remaining row, once per row that was present at the start.
        For i As Integer = 0 To GridEX2.RowCount - 1
            ndr = ds.Tables("Person").Select("PersonID='" & GridEX2.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                GridEX2.Delete()
            Else
                dr = ds.Tables("Person").NewRow
                dr("PersonID") = GridEX2.GetValue("PersonID")
                dr("PersonCOde") = GridEX2.GetValue("PersonCode")
                dr("FnameT") = GridEX2.GetValue("FnameT")
                dr("LnameT") = GridEX2.GetValue("LnameT")
                ds.Tables("Person").Rows.Add(dr)
                GridEX2.Delete()
            End If
            GridEX2.MoveFirst()
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            SaveFileDialog1.Filter = "Text File|*.Txt"
            SaveFileDialog1.InitialDirectory = "C:\"
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.Text = SaveFileDialog1.FileName
                'Delete file
                If System.IO.File.Exists(SaveFileDialog1.FileName) = True Then
                    ' The old file is removed first, and FileMode.Create below makes a new file
                    ' for the write.
                    System.IO.File.Delete(SaveFileDialog1.FileName)
                End If
                Dim strm As New FileStream(SaveFileDialog1.FileName, FileMode.Create, FileAccess.Write, FileShare.Read)
                Dim sw As New StreamWriter(strm)
                For i As Integer = 0 To ds.Tables("Write").Rows.Count - 1
                    ' Each chosen employee becomes one line of the form "PersonCode,AmountMoney",
                    ' in the order of the Write table.
                    sw.WriteLine(ds.Tables("Write").Rows(i).Item("PersonCode") & "," & ds.Tables("Write").Rows(i).Item("AmountMoney"))
                Next
                sw.Close()
                strm.Close()
                MessageBox.Show("ส่งออกข้อมูลเรียบร้อย", "ผลการทำงาน")
            End If
        Catch ex As Exception
            ' Any failure while choosing, deleting or writing the file ends up here with one
            ' general message.
            MessageBox.Show("เกิดความผิดพลาด ส่งออกไม่สำเร็จ", "ผลการทำงาน")
        End Try
    End Sub

    Private Sub GridEX2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.DoubleClick
        RemoveOneRow()
    End Sub

    Private Sub frmExportAllowExp_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Puts the main window's caption back to the company module name when this form closes.
        FMain.Text = ModuleNameCompany
    End Sub
End Class
