' Lets the user search employees by one criterion and a code range, move them between a result
' list (GridEX1, bound to table "Person") and a chosen list (GridEX2, bound to table "Write"), and
' export the chosen list to a text file. Button3 rebuilds "Person" from the database on every
' search, while "Write" keeps its rows across searches. SelectOneRow, Button5, RemoveOneRow and
' Button7 move rows by adding a copy to the other table and deleting the grid row. Button1 then
' writes one "PersonCode,AmountMoney" line per "Write" row. With Option Compare Text, string
' comparisons such as Lang = "E" ignore case.
Option Compare Text

Imports System.io

Partial Public Class frmExportAllowExpFix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by every search; Button3 fills "Person" through it.
    ''' </summary>
    Dim da As Mydata
    ''' <summary>
    ''' Holds both "Write" and "Person", so the move handlers can look up and add rows in either
    ''' table.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Scratch row, reused by each move handler for the copy it is about to add.
    ''' </summary>
    Dim dr As DataRow
    ''' <summary>
    ''' Rows matching a PersonID in the target table; a non-empty result means that person is
    ''' already there.
    ''' </summary>
    Dim ndr() As DataRow
    ''' <summary>
    ''' A field rather than a local, so an index outside 0 to 9 would keep the filter from the
    ''' previous search.
    ''' </summary>
    Dim wh As String

    ''' <summary>
    ''' Creates what the handlers read: da/ds (Person filled by Button3, ConfigReduceFestival by
    ''' getfestivalRe), the empty list of the chosen employees (Write, GridEX2), the export's
    ''' adapters and data sets (filled by Button8) and the criteria of mcctblLabel in the order of
    ''' Button3's cases: 0 all, 1 to 6 the grouping levels, 7 position, 8 employee type, 9 ChkNation.
    ''' </summary>
    Private Sub frmExportAllowExpFix_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        da = New Mydata(adoConn) : ds = New DataSet
        daAllwFix = New Mydata(adoConn) : dsAllwFix = New DataSet
        daPersoncode = New Mydata(adoConn) : dsPersoncode = New DataSet
        daAllwName = New Mydata(adoConn) : dsAllwName = New DataSet
        daSPName = New Mydata(adoConn) : dsSPName = New DataSet
        ' The columns are added without a type, so they are all String; the quoted PersonID
        ' filters in SelectOneRow and Button5 compare against these string values.
        Dim write As New DataTable("Write")
        For Each c As String In New String() {"PersonID", "PersonCode", "FnameT", "LnameT", "FnameE", "LnameE", "AmountMoney"}
            write.Columns.Add(c)
        Next
        ds.Tables.Add(write)
        GridEX2.SetDataBinding(ds, "Write")
        mcctblLabel.Items.Add(If(Lang = "E", "All", "ทั้งหมด"))
        ' Items 1 to 6 come from LabelE/LabelT indexes 0 to 5. Appending "" turns a Nothing label
        ' into an empty string, because the combo box's Items.Add rejects Nothing.
        For i As Integer = 0 To 5
            mcctblLabel.Items.Add(If(Lang = "E", LabelE(i), LabelT(i)) & "")
        Next
        If Lang = "E" Then
            mcctblLabel.Items.AddRange(New Object() {"Position", "Employee type", "Foreign employees"})
        Else
            mcctblLabel.Items.AddRange(New Object() {"ตำแหน่ง", "ประเภทพนักงาน", "พนักงานต่างด้าว"})
        End If
        ' Starting on index 0 ("All") lets the first search run with both bounds empty.
        mcctblLabel.SelectedIndex = 0
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' With a criterion other than index 0 or 9 and both bounds empty, the search does nothing.
        ' Index 0 and index 9 run with the boxes empty.
        If mccFrom.Text = "" And mccTo.Text = "" And mcctblLabel.SelectedIndex <> 0 And mcctblLabel.SelectedIndex <> 9 Then
            Exit Sub
        End If
        ' Single quotes are doubled so a code containing ' stays inside the SQL string literal.
        ' Appending "" turns a Nothing value into "".
        Dim fromCode As String = Replace(mccFrom.Value & "", "'", "''")
        Dim toCode As String = Replace(mccTo.Value & "", "'", "''")
        ' Each fragment except case 0 starts with "and", because it is appended directly after
        ' WhereCompany inside the WHERE clause. Bounds are inclusive string comparisons: from
        ' "A01" to "A05" keeps codes "A01" through "A05".
        Select Case mcctblLabel.SelectedIndex
            Case 0
                wh = " "
            Case 1
                wh = "and  PNM_Cmb1.Cmb1Code>='" & fromCode & "' and PNM_Cmb1.Cmb1Code<='" & toCode & "'  "
            Case 2
                wh = "  and PNM_Cmb2.Cmb2Code>='" & fromCode & "' and PNM_Cmb2.Cmb2Code<='" & toCode & "'  "
            Case 3
                wh = "  and PNM_Cmb3.Cmb3Code>='" & fromCode & "' and PNM_Cmb3.Cmb3Code<='" & toCode & "'  "

            Case 4
                wh = "  and PNM_Cmb4.Cmb4Code >='" & fromCode & "' and PNM_Cmb4.Cmb4Code<='" & toCode & "'  "

            Case 5
                wh = " and  PNM_Cmb5.Cmb5Code>='" & fromCode & "' and PNM_Cmb5.Cmb5Code <='" & toCode & "'  "

            Case 6
                wh = "  and PNM_Cmb6.Cmb6Code >='" & fromCode & "' and PNM_Cmb6.Cmb6Code<='" & toCode & "'  "

            Case 7
                wh = "   and PNM_Position.PositionCode >='" & fromCode & "' and PNM_Position.PositionCode <='" & toCode & "'  "

            Case 8
                wh = "  and PNM_EmpType.EmpTypeCode >='" & fromCode & "' and PNM_EmpType.EmpTypeCode <='" & toCode & "'  "

            Case 9
                wh = "  and PNT_Person.ChkNation=1  "
        End Select

        Dim paytype As String
        If RadioButton1.Checked = True Then
            paytype = mccReceiveType.Value
        ElseIf RadioButton2.Checked = True Then
            paytype = mccPayType.Value
        End If

        ' chkFix adds inner joins to PRT_AmountFix and PR_ConfigIncome, which keep only people
        ' with a fixed-amount row whose income belongs to CompanyID. chkResign drops
        ' WherePersonStatus1 from the filter. The four branches cover the four combinations of the
        ' two boxes.
        If chkFix.Checked = True And chkResign.Checked = False Then
            ' DISTINCT is needed because the joins to PRT_DataPay and PRT_AmountFix yield one row
            ' per pay or fixed-amount record for the same person.
            sqlStr = " SELECT    distinct  PNT_Person.PersonCode,PNT_Person.PersonID  ,PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE" & _
             " FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   PRT_AmountFix ON PRT_DataPay.PersonID = PRT_AmountFix.PersonID INNER JOIN PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
             " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                      " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                      "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                      "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
            "LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                      "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                      "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                      "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  where " & _
           WhereUser & WherePersonStatus1 & WhereCompany & wh & _
            " and PR_ConfigIncome.ID_Company = " & CompanyID & _
            "   order by PersonCode"

        ElseIf chkFix.Checked = True And chkResign.Checked = True Then
            sqlStr = " SELECT    distinct  PNT_Person.PersonCode,PNT_Person.PersonID  ,PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE" & _
             " FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   PRT_AmountFix ON PRT_DataPay.PersonID = PRT_AmountFix.PersonID INNER JOIN PR_ConfigIncome ON PRT_AmountFix.IncomeAuto = PR_ConfigIncome.IncomeAuto" & _
             " LEFT OUTER JOIN  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                      " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                      "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                      "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " & _
            "LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                      "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                      "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                      "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  where " & _
           WhereUser & WhereCompany & wh & _
            " and PR_ConfigIncome.ID_Company = " & CompanyID & _
            "   order by PersonCode"

        ElseIf chkFix.Checked = False And chkResign.Checked = True Then
            ' Same person columns and grouping joins as the fixed-amount queries, but without
            ' PRT_AmountFix and PR_ConfigIncome, so there is no company restriction on income.
            sqlStr = " SELECT DISTINCT PNT_Person.PersonCode, PNT_Person.PersonID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE " & _
                     "FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   " & _
                     "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                     " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                     "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                     "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  where " & _
                     WhereUser & WhereCompany & wh & " order by PersonCode"
        Else
            sqlStr = " SELECT DISTINCT PNT_Person.PersonCode, PNT_Person.PersonID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE " & _
                                "FROM         PRT_DataPay INNER JOIN  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   " & _
                                "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
                                " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                                "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                 "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID  where " & _
                                 WhereUser & WherePersonStatus1 & WhereCompany & wh & " order by PersonCode"

        End If

        ' On the first search "Person" does not exist yet, the indexer returns Nothing, and Clear
        ' throws; the empty Catch swallows that. Clearing also discards any rows that RemoveOneRow
        ' put back.
        Try
            ds.Tables("Person").Clear()
        Catch ex As Exception

        End Try
        ' Because "Write" is not cleared, a person already chosen can come back in the new result;
        ' the duplicate checks in SelectOneRow and Button5 stop them being added twice.
        da.GetDataset(ds, sqlStr, "Person")
        If ds.Tables("Person").Rows.Count = 0 Then
            MessageBox.Show("ไม่พบข้อมูล", "ผลการทำงาน")
        End If
        GridEX1.SetDataBinding(ds, "Person")

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the displayed text of the code cell changes, to "code - first last", built from the
    ''' Thai name columns. In English mode those columns of "Write" are never filled, so only the
    ''' code and the separators show.
    ''' </summary>
    Private Sub GridEX2_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX2.FormattingRow
        e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("FnameT").Text & "  " & e.Row.Cells("LnameT").Text
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        SelectOneRow()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' VB evaluates the loop's upper bound once, so the loop runs as many times as there were
        ' rows at the start. A row that was already chosen is passed with MoveNext. A moved row is
        ' deleted without moving, so the next iteration works on whichever row the grid makes
        ' current after Delete.
        GridEX1.MoveFirst()
        For i As Integer = 0 To GridEX1.RowCount - 1
            ndr = ds.Tables("Write").Select("PersonID='" & GridEX1.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then
                MessageBox.Show("พนักงานรหัส " & GridEX1.GetValue("PersonCOde") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน")
                GridEX1.MoveNext()
            Else
                If Lang = "E" Then
                    dr = ds.Tables("Write").NewRow
                    dr("PersonID") = GridEX1.GetValue("PersonID")
                    dr("PersonCOde") = GridEX1.GetValue("PersonCode")
                    ' In English mode the Thai names from the result grid are stored in the
                    ' English name columns.
                    dr("FnameE") = GridEX1.GetValue("FnameT")
                    dr("LnameE") = GridEX1.GetValue("LnameT")
                    ds.Tables("Write").Rows.Add(dr)


                Else
                    dr = ds.Tables("Write").NewRow
                    dr("PersonID") = GridEX1.GetValue("PersonID")
                    dr("PersonCOde") = GridEX1.GetValue("PersonCode")
                    dr("FnameT") = GridEX1.GetValue("FnameT")
                    dr("LnameT") = GridEX1.GetValue("LnameT")
                    ds.Tables("Write").Rows.Add(dr)
                End If
                GridEX1.Delete()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Moves the current result row into "Write". The DataRow indexer "PersonCOde" finds the
    ''' "PersonCode" column because DataTable column lookup falls back to a case-insensitive match.
    ''' AmountMoney is left empty here, so the export writes whatever that column holds when Button1
    ''' runs.
    ''' </summary>
    Private Sub SelectOneRow()
        If GridEX1.RowCount = 0 Then
            Exit Sub
        End If

        ' If the person is already in "Write", only a message is shown and the row stays in
        ' GridEX1.
        ndr = ds.Tables("Write").Select("PersonID='" & GridEX1.GetValue("PersonID") & "'")
        If ndr.Length <> 0 Then
            MessageBox.Show("พนักงานรหัส " & GridEX1.GetValue("PersonCOde") & "ได้ถูกเลือกแล้ว", "ผลการทำงาน")
        Else
            If Lang = "E" Then
                dr = ds.Tables("Write").NewRow
                dr("PersonID") = GridEX1.GetValue("PersonID")
                dr("PersonCOde") = GridEX1.GetValue("PersonCode")
                dr("FnameE") = GridEX1.GetValue("FnameT")
                dr("LnameE") = GridEX1.GetValue("LnameT")
                ds.Tables("Write").Rows.Add(dr)


            Else
                dr = ds.Tables("Write").NewRow
                dr("PersonID") = GridEX1.GetValue("PersonID")
                dr("PersonCOde") = GridEX1.GetValue("PersonCode")
                dr("FnameT") = GridEX1.GetValue("FnameT")
                dr("LnameT") = GridEX1.GetValue("LnameT")
                ds.Tables("Write").Rows.Add(dr)
            End If
            ' Deleting through the grid removes the row from the bound "Person" table, so the
            ' person appears in only one list.
            GridEX1.Delete()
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
    ''' Reverse of SelectOneRow. If the person is already in "Person" (for example, returned by a
    ''' later search), the chosen row is just dropped. Otherwise a copy is appended to the end of
    ''' "Person" first, so that table's PersonCode order is not kept. "Write" rows only come from
    ''' "Person", so that table already exists when this runs.
    ''' </summary>
    Private Sub RemoveOneRow()
        If GridEX2.RowCount = 0 Then
            Exit Sub
        End If

        ndr = ds.Tables("Person").Select("PersonID='" & GridEX2.GetValue("PersonID") & "'")
        If ndr.Length <> 0 Then

            GridEX2.Delete()
        Else
            If Lang = "E" Then
                dr = ds.Tables("Person").NewRow
                dr("PersonID") = GridEX2.GetValue("PersonID")
                dr("PersonCOde") = GridEX2.GetValue("PersonCode")
                dr("FnameE") = GridEX2.GetValue("FnameT")
                dr("LnameE") = GridEX2.GetValue("LnameT")
                ds.Tables("Person").Rows.Add(dr)

            Else
                dr = ds.Tables("Person").NewRow
                dr("PersonID") = GridEX2.GetValue("PersonID")
                dr("PersonCOde") = GridEX2.GetValue("PersonCode")
                dr("FnameT") = GridEX2.GetValue("FnameT")
                dr("LnameT") = GridEX2.GetValue("LnameT")
                ds.Tables("Person").Rows.Add(dr)
            End If
            GridEX2.Delete()
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Both branches delete the current row, so each iteration removes exactly one row and
        ' MoveFirst then lands on the next remaining one. With 3 rows, the loop runs 3 times and
        ' always deletes the first row.
        GridEX2.MoveFirst()
        For i As Integer = 0 To GridEX2.RowCount - 1
            ndr = ds.Tables("Person").Select("PersonID='" & GridEX2.GetValue("PersonID") & "'")
            If ndr.Length <> 0 Then

                GridEX2.Delete()
            Else
                If Lang = "E" Then
                    dr = ds.Tables("Person").NewRow
                    dr("PersonID") = GridEX2.GetValue("PersonID")
                    dr("PersonCOde") = GridEX2.GetValue("PersonCode")
                    dr("FnameE") = GridEX2.GetValue("FnameT")
                    dr("LnameE") = GridEX2.GetValue("LnameT")
                    ds.Tables("Person").Rows.Add(dr)

                Else
                    dr = ds.Tables("Person").NewRow
                    dr("PersonID") = GridEX2.GetValue("PersonID")
                    dr("PersonCOde") = GridEX2.GetValue("PersonCode")
                    dr("FnameT") = GridEX2.GetValue("FnameT")
                    dr("LnameT") = GridEX2.GetValue("LnameT")
                    ds.Tables("Person").Rows.Add(dr)
                End If
                GridEX2.Delete()
            End If
            GridEX2.MoveFirst()

        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            SaveFileDialog1.Filter = "Text File|*.Txt"
            ' Me.Text is set to the chosen path below; the Closed handler restores the main form's
            ' caption, not this one's.
            SaveFileDialog1.InitialDirectory = "C:\"

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Me.Text = SaveFileDialog1.FileName
                ' FileMode.Create already truncates an existing file, so deleting it first only
                ' makes sure the file is recreated from scratch.
                If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                    System.IO.File.Delete(SaveFileDialog1.FileName)
                End If
                Dim NewFile As FileStream
                Dim NewStreamWriter As StreamWriter


                NewFile = New FileStream(SaveFileDialog1.FileName, FileMode.Create, FileAccess.Write, FileShare.Read)
                NewStreamWriter = New StreamWriter(NewFile)
                'Write text In the file 
                For i As Integer = 0 To ds.Tables("Write").Rows.Count - 1
                    ' One line per chosen person, in "Write" order: code "A01" with amount "1500"
                    ' gives "A01,1500", and an empty amount gives "A01,".
                    NewStreamWriter.WriteLine(ds.Tables("Write").Rows(i).Item("PersonCode") & "," & ds.Tables("Write").Rows(i).Item("AmountMoney"))
                Next

                ' Closing the writer flushes the buffered text and closes the underlying stream,
                ' so the following NewFile.Close has no further effect.
                NewStreamWriter.Close()
                NewFile.Close()

                MessageBox.Show("ส่งออกข้อมูลเรียบร้อย", "ผลการทำงาน")
            End If
        Catch ex As Exception
            MessageBox.Show("เกิดความผิดพลาด ส่งออกไม่สำเร็จ", "ผลการทำงาน")
        End Try
    End Sub

    Private Sub GridEX2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridEX2.DoubleClick
        RemoveOneRow()
    End Sub

    ''' <summary>
    ''' Resets the main form's caption to ModuleNameCompany when this form closes.
    ''' </summary>
    Private Sub frmExportAllowExp_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub

End Class
