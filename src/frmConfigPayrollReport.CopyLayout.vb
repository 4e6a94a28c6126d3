' Copies a payroll slip layout from the current company to the company chosen in mcc_Company,
' translating each column's list of income and deduction items along the way. The click handler
' checks the inputs and refuses to overwrite a code that already exists in the target company. It
' then loads the visible PR_ConfigIncome items of both companies into the shared DataSet ds
' through GetIncome_Old and GetIncome_Copy. Next it builds one new PRT_ConfigPayrollReport row
' from the source row, mapping every quoted IncomeAuto in each ColumnNField and ColumnNFieldE list
' to the matching target item, and saves the row through daConfig. Both lookup tables must be
' filled before the mapping loops run, and the form-level arrays ndr1, ndrOld and ndrNew carry the
' source layout and the current item matches between steps.
Option Compare Text

Partial Public Class frmConfigPayrollReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Source layout rows from ds "Config" whose ReportCode equals the code being copied; only the
    ''' first element is read.
    ''' </summary>
    Dim ndr1 As DataRow()
    ''' <summary>
    ''' Match for the current source item in Income_Old; it is overwritten for every element of
    ''' every list.
    ''' </summary>
    Dim ndrOld As DataRow()
    ''' <summary>
    ''' Matching rows in the target company's Income_Copy; the IncomeAuto of the first row becomes
    ''' the translated value.
    ''' </summary>
    Dim ndrNew As DataRow()

    ''' <summary>
    ''' Validates, checks for a clash in the target company, maps all four column groups, then
    ''' inserts and saves one row; any failed item lookup ends the handler before anything is
    ''' written.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        '-----------Copy สลิป-------------------
        Dim i As Integer
        Dim strTemp As String
        Dim strInCome() As String
        Dim strID As String
        Dim strIDEng() As String
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim m As Integer
        ' The new code, the new report name and the target company must all be filled in before
        ' anything is queried.
        If txtReportCodeN.Text = "" Or txtReportNameTN.Text = "" Or mcc_Company.Text = "" Then
            MsgBox("กรุณาระบุข้อมูลให้ครบ")
        Else
            Try
                ' Config_copy is cleared so that only fresh rows are counted by the clash check
                ' below; the exception is swallowed so that a table not yet present in ds doesn't
                ' stop the copy.
                ds.Tables("Config_copy").Clear()
            Catch ex As Exception
            End Try
            ' The new code is checked in the target company only, so the same code may still exist
            ' in other companies; single quotes are doubled to keep the SQL literal intact.
            sql = "select * from PRT_ConfigPayrollReport  where CompanyID = " & mcc_Company.Value & " and ReportCode='" & txtReportCodeN.Text.Replace("'", "''") & "'"
            daConfig.GetDataset(ds, sql, "Config_copy")
            ' Any existing row means the copy would overwrite a layout, so it stops here with a
            ' message and nothing is written.
            If ds.Tables("Config_copy").Rows.Count <> 0 Then
                MsgBox("มีรูปแบบรายงานนี้ในบริษัท " & mcc_Company.Text & " แล้ว ไม่สามารถ Copy ไปทับได้")
            Else
                ' The source layout is read from the in-memory Config table by the code in
                ' txtReportCode; if no row matches, the handler ends without any message.
                ndr1 = ds.Tables("Config").Select("ReportCode='" & txtReportCode.Text.Replace("'", "''") & "'")
                If ndr1.Length = 0 Then
                    Exit Sub
                End If
                ' Both tables must be loaded before the column loops, which query them for each
                ' item; Income_Old uses CompanyID and Income_Copy uses the selected target
                ' company.
                GetIncome_Old()
                GetIncome_Copy()
                Try
                    ' dr serves only as a builder until Rows.Add near the end, so no half-filled
                    ' row ever reaches Config_copy.
                    dr = ds.Tables("Config_copy").NewRow
                    dr("ReportCode") = txtReportCodeN.Text
                    dr("ReportNameT") = txtReportNameTN.Text
                    dr("ReportNameE") = ""
                    ' The combo box positions, not their texts, are stored as the report type,
                    ' paper type and line settings.
                    dr("ReportType") = ComboBox1.SelectedIndex
                    dr("PeperType") = ComboBox2.SelectedIndex
                    dr("nLine") = ComboBox3.SelectedIndex
                    ' Columns 11–19, 110–120, 21–29 and 210–220 all go through identical logic:
                    ' the Thai and English names are copied verbatim, and the Field and FieldE
                    ' lists are translated item by item.
                    For i = 11 To 19
                        Dim IncomeAuto As String = ""
                        Dim strIDEng1 As String = ""
                        dr("Column" & i & "NameT") = ndr1(0).Item("Column" & i & "NameT")
                        dr("Column" & i & "NameE") = ndr1(0).Item("Column" & i & "NameE")
                        ' A stored list such as '5','12' is trimmed and stripped of its quotes to
                        ' give 5,12, which Split turns into the IncomeAuto values 5 and 12; a null
                        ' column becomes an empty string through the & "" concatenation.
                        strTemp = Trim(ndr1(0).Item("Column" & i & "Field") & "").Replace("'", "")
                        strInCome = strTemp.Split(",")
                        For k = 0 To strInCome.Length - 1
                            ' Split always returns at least one element, so k = 0 runs on every
                            ' pass and resets the strID value left over from the previous column.
                            If k = 0 Then
                                strID = ""
                            Else
                                strID = strID & ","
                            End If
                            ' Source items that are missing from Income_Old, such as items whose
                            ' IncomeShow is not 1, contribute nothing, and only the separator
                            ' added above remains.
                            ndrOld = ds.Tables("Income_Old").Select("IncomeAuto='" & strInCome(k) & "'")
                            If ndrOld.Length <> 0 Then
                                ' Items flagged IncomeCodeFix "1" are matched in the target
                                ' company by IncomeCode. All other items are looked up in the
                                ' target by the same IncomeAuto value, and by IncomeCode when the
                                ' target has no item of that number. Option Compare Text makes
                                ' this comparison text-based.
                                If ndrOld(0).Item("IncomeCodeFix") <> "1" AndAlso ds.Tables("Income_Copy").Select("IncomeAuto='" & ndrOld(0).Item("IncomeAuto") & "'").Length <> 0 Then
                                    IncomeAuto = ndrOld(0).Item("IncomeAuto")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeAuto='" & IncomeAuto & "'")
                                Else
                                    IncomeAuto = ndrOld(0).Item("IncomeCode")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeCode='" & IncomeAuto & "'")

                                    ' Only a match by IncomeCode can be missing here.
                                    ' Exiting here abandons the whole copy before the new row is
                                    ' added, so no partial layout is kept.
                                    If ndrNew.Length = 0 Then
                                        MsgBox("กรุณาตั้งค่ารหัสรายการได้/รายการหักให้ตรงกัน " & mcc_Company.Text & "")
                                        Exit Sub
                                    End If

                                End If
                                ' The target's IncomeAuto is quoted again so the saved list keeps
                                ' the source format: 5 kept as 5, plus 12 mapped by its IncomeCode
                                ' to a target item numbered 40, gives '5','40'.
                                strID = strID & "'" & ndrNew(0).Item("IncomeAuto") & "'"
                            End If
                        Next
                        ' RemoveEmptyEntries drops the gaps that unmatched items leave behind, so
                        ' '5',,'40' is saved as '5','40', and a leading comma from an unmatched
                        ' first item disappears as well.
                        dr("Column" & i & "Field") = String.Join(",", strID.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))

                        IncomeAuto = ""
                        strIDEng1 = ""
                        ' The FieldE list is translated exactly like the Field list, but
                        ' separately, into strIDEng1.
                        strTemp = Trim(ndr1(0).Item("Column" & i & "FieldE") & "").Replace("'", "")
                        strIDEng = strTemp.Split(",")
                        For k = 0 To strIDEng.Length - 1
                            If k = 0 Then
                                strIDEng1 = ""
                            Else
                                strIDEng1 = strIDEng1 & ","
                            End If
                            ndrOld = ds.Tables("Income_Old").Select("IncomeAuto='" & strIDEng(k) & "'")
                            If ndrOld.Length <> 0 Then
                                If ndrOld(0).Item("IncomeCodeFix") <> "1" AndAlso ds.Tables("Income_Copy").Select("IncomeAuto='" & ndrOld(0).Item("IncomeAuto") & "'").Length <> 0 Then
                                    IncomeAuto = ndrOld(0).Item("IncomeAuto")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeAuto='" & IncomeAuto & "'")
                                Else
                                    IncomeAuto = ndrOld(0).Item("IncomeCode")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeCode='" & IncomeAuto & "'")

                                    If ndrNew.Length = 0 Then
                                        MsgBox("กรุณาตั้งค่ารหัสรายการได้/รายการหักให้ตรงกัน " & mcc_Company.Text & "")
                                        Exit Sub
                                    End If

                                End If
                                strIDEng1 = strIDEng1 & "'" & ndrNew(0).Item("IncomeAuto") & "'"
                            End If
                        Next
                        ' The same cleanup as for Field, so an unmatched item leaves no empty slot
                        ' in FieldE.
                        dr("Column" & i & "FieldE") = String.Join(",", strIDEng1.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))


                    Next

                    ' The second group, 110–120, is handled exactly like 11–19.
                    For i = 110 To 120
                        Dim IncomeAuto As String = ""
                        Dim strIDEng1 As String = ""
                        dr("Column" & i & "NameT") = ndr1(0).Item("Column" & i & "NameT")
                        dr("Column" & i & "NameE") = ndr1(0).Item("Column" & i & "NameE")
                        strTemp = Trim(ndr1(0).Item("Column" & i & "Field") & "").Replace("'", "")
                        strInCome = strTemp.Split(",")
                        For k = 0 To strInCome.Length - 1
                            If k = 0 Then
                                strID = ""
                            Else
                                strID = strID & ","
                            End If
                            ndrOld = ds.Tables("Income_Old").Select("IncomeAuto='" & strInCome(k) & "'")
                            If ndrOld.Length <> 0 Then
                                If ndrOld(0).Item("IncomeCodeFix") <> "1" AndAlso ds.Tables("Income_Copy").Select("IncomeAuto='" & ndrOld(0).Item("IncomeAuto") & "'").Length <> 0 Then
                                    IncomeAuto = ndrOld(0).Item("IncomeAuto")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeAuto='" & IncomeAuto & "'")
                                Else
                                    IncomeAuto = ndrOld(0).Item("IncomeCode")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeCode='" & IncomeAuto & "'")

                                    If ndrNew.Length = 0 Then
                                        MsgBox("กรุณาตั้งค่ารหัสรายการได้/รายการหักให้ตรงกัน " & mcc_Company.Text & "")
                                        Exit Sub
                                    End If

                                End If
                                strID = strID & "'" & ndrNew(0).Item("IncomeAuto") & "'"
                            End If
                        Next
                        dr("Column" & i & "Field") = String.Join(",", strID.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))

                        IncomeAuto = ""
                        strIDEng1 = ""
                        strTemp = Trim(ndr1(0).Item("Column" & i & "FieldE") & "").Replace("'", "")
                        strIDEng = strTemp.Split(",")
                        For k = 0 To strIDEng.Length - 1
                            If k = 0 Then
                                strIDEng1 = ""
                            Else
                                strIDEng1 = strIDEng1 & ","
                            End If
                            ndrOld = ds.Tables("Income_Old").Select("IncomeAuto='" & strIDEng(k) & "'")
                            If ndrOld.Length <> 0 Then
                                If ndrOld(0).Item("IncomeCodeFix") <> "1" AndAlso ds.Tables("Income_Copy").Select("IncomeAuto='" & ndrOld(0).Item("IncomeAuto") & "'").Length <> 0 Then
                                    IncomeAuto = ndrOld(0).Item("IncomeAuto")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeAuto='" & IncomeAuto & "'")
                                Else
                                    IncomeAuto = ndrOld(0).Item("IncomeCode")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeCode='" & IncomeAuto & "'")

                                    If ndrNew.Length = 0 Then
                                        MsgBox("กรุณาตั้งค่ารหัสรายการได้/รายการหักให้ตรงกัน " & mcc_Company.Text & "")
                                        Exit Sub
                                    End If

                                End If
                                strIDEng1 = strIDEng1 & "'" & ndrNew(0).Item("IncomeAuto") & "'"
                            End If
                        Next
                        dr("Column" & i & "FieldE") = String.Join(",", strIDEng1.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))

                    Next

                    ' The third group, 21–29, is handled the same way.
                    For i = 21 To 29
                        Dim IncomeAuto As String = ""
                        Dim strIDEng1 As String = ""
                        dr("Column" & i & "NameT") = ndr1(0).Item("Column" & i & "NameT")
                        dr("Column" & i & "NameE") = ndr1(0).Item("Column" & i & "NameE")
                        strTemp = Trim(ndr1(0).Item("Column" & i & "Field") & "").Replace("'", "")
                        strInCome = strTemp.Split(",")
                        For k = 0 To strInCome.Length - 1
                            If k = 0 Then
                                strID = ""
                            Else
                                strID = strID & ","
                            End If
                            ndrOld = ds.Tables("Income_Old").Select("IncomeAuto='" & strInCome(k) & "'")
                            If ndrOld.Length <> 0 Then
                                If ndrOld(0).Item("IncomeCodeFix") <> "1" AndAlso ds.Tables("Income_Copy").Select("IncomeAuto='" & ndrOld(0).Item("IncomeAuto") & "'").Length <> 0 Then
                                    IncomeAuto = ndrOld(0).Item("IncomeAuto")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeAuto='" & IncomeAuto & "'")
                                Else
                                    IncomeAuto = ndrOld(0).Item("IncomeCode")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeCode='" & IncomeAuto & "'")

                                    If ndrNew.Length = 0 Then
                                        MsgBox("กรุณาตั้งค่ารหัสรายการได้/รายการหักให้ตรงกัน " & mcc_Company.Text & "")
                                        Exit Sub
                                    End If

                                End If
                                strID = strID & "'" & ndrNew(0).Item("IncomeAuto") & "'"
                            End If
                        Next
                        dr("Column" & i & "Field") = String.Join(",", strID.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))

                        IncomeAuto = ""
                        strIDEng1 = ""
                        strTemp = Trim(ndr1(0).Item("Column" & i & "FieldE") & "").Replace("'", "")
                        strIDEng = strTemp.Split(",")
                        For k = 0 To strIDEng.Length - 1
                            If k = 0 Then
                                strIDEng1 = ""
                            Else
                                strIDEng1 = strIDEng1 & ","
                            End If
                            ndrOld = ds.Tables("Income_Old").Select("IncomeAuto='" & strIDEng(k) & "'")
                            If ndrOld.Length <> 0 Then
                                If ndrOld(0).Item("IncomeCodeFix") <> "1" AndAlso ds.Tables("Income_Copy").Select("IncomeAuto='" & ndrOld(0).Item("IncomeAuto") & "'").Length <> 0 Then
                                    IncomeAuto = ndrOld(0).Item("IncomeAuto")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeAuto='" & IncomeAuto & "'")
                                Else
                                    IncomeAuto = ndrOld(0).Item("IncomeCode")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeCode='" & IncomeAuto & "'")

                                    If ndrNew.Length = 0 Then
                                        MsgBox("กรุณาตั้งค่ารหัสรายการได้/รายการหักให้ตรงกัน " & mcc_Company.Text & "")
                                        Exit Sub
                                    End If

                                End If
                                strIDEng1 = strIDEng1 & "'" & ndrNew(0).Item("IncomeAuto") & "'"
                            End If
                        Next
                        dr("Column" & i & "FieldE") = String.Join(",", strIDEng1.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))

                    Next

                    ' The fourth and last group, 210–220; once it finishes, every copied column
                    ' has been set on dr.
                    For i = 210 To 220
                        Dim IncomeAuto As String = ""
                        Dim strIDEng1 As String = ""
                        dr("Column" & i & "NameT") = ndr1(0).Item("Column" & i & "NameT")
                        dr("Column" & i & "NameE") = ndr1(0).Item("Column" & i & "NameE")
                        strTemp = Trim(ndr1(0).Item("Column" & i & "Field") & "").Replace("'", "")
                        strInCome = strTemp.Split(",")
                        For k = 0 To strInCome.Length - 1
                            If k = 0 Then
                                strID = ""
                            Else
                                strID = strID & ","
                            End If
                            ndrOld = ds.Tables("Income_Old").Select("IncomeAuto='" & strInCome(k) & "'")
                            If ndrOld.Length <> 0 Then
                                If ndrOld(0).Item("IncomeCodeFix") <> "1" AndAlso ds.Tables("Income_Copy").Select("IncomeAuto='" & ndrOld(0).Item("IncomeAuto") & "'").Length <> 0 Then
                                    IncomeAuto = ndrOld(0).Item("IncomeAuto")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeAuto='" & IncomeAuto & "'")
                                Else
                                    IncomeAuto = ndrOld(0).Item("IncomeCode")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeCode='" & IncomeAuto & "'")

                                    If ndrNew.Length = 0 Then
                                        MsgBox("กรุณาตั้งค่ารหัสรายการได้/รายการหักให้ตรงกัน " & mcc_Company.Text & "")
                                        Exit Sub
                                    End If

                                End If
                                strID = strID & "'" & ndrNew(0).Item("IncomeAuto") & "'"
                            End If
                        Next
                        dr("Column" & i & "Field") = String.Join(",", strID.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))

                        IncomeAuto = ""
                        strIDEng1 = ""
                        strTemp = Trim(ndr1(0).Item("Column" & i & "FieldE") & "").Replace("'", "")
                        strIDEng = strTemp.Split(",")
                        For k = 0 To strIDEng.Length - 1
                            If k = 0 Then
                                strIDEng1 = ""
                            Else
                                strIDEng1 = strIDEng1 & ","
                            End If
                            ndrOld = ds.Tables("Income_Old").Select("IncomeAuto='" & strIDEng(k) & "'")
                            If ndrOld.Length <> 0 Then
                                If ndrOld(0).Item("IncomeCodeFix") <> "1" AndAlso ds.Tables("Income_Copy").Select("IncomeAuto='" & ndrOld(0).Item("IncomeAuto") & "'").Length <> 0 Then
                                    IncomeAuto = ndrOld(0).Item("IncomeAuto")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeAuto='" & IncomeAuto & "'")
                                Else
                                    IncomeAuto = ndrOld(0).Item("IncomeCode")
                                    ndrNew = ds.Tables("Income_Copy").Select("IncomeCode='" & IncomeAuto & "'")

                                    If ndrNew.Length = 0 Then
                                        MsgBox("กรุณาตั้งค่ารหัสรายการได้/รายการหักให้ตรงกัน " & mcc_Company.Text & "")
                                        Exit Sub
                                    End If

                                End If
                                strIDEng1 = strIDEng1 & "'" & ndrNew(0).Item("IncomeAuto") & "'"
                            End If
                        Next
                        dr("Column" & i & "FieldE") = String.Join(",", strIDEng1.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))

                    Next

                    ' CompanyID is set last and ties the new row to the target company rather than
                    ' the source.
                    dr("CompanyID") = mcc_Company.Value
                    ' The row is added only here, after every item in all four groups has found a
                    ' target match.
                    ds.Tables("Config_copy").Rows.Add(dr)
                    ' Ends any pending bound edit on Config_copy so the adapter sees the added row
                    ' in its final state.
                    Me.BindingContext(ds, "Config_copy").EndCurrentEdit()
                    ' The row is in the Added state, so daConfig writes it to the database as an
                    ' insert.
                    daConfig.Update(ds, "Config_copy")
                    ' AcceptChanges runs on the whole DataSet, so rows in Config and in both
                    ' income tables are also marked unchanged after the save.
                    ds.AcceptChanges()
                    Call App.msgBoxNew.msgSaveComplete()
                Catch ex As Exception
                    ' A failure while building or saving shows the exception text and then the
                    ' save-failed message; if Rows.Add has already run, the row stays in
                    ' Config_copy as Added.
                    MessageBox.Show(ex.Message)
                    Call App.msgBoxNew.msgSaveUnComplete()
                End Try

            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the target company's visible items (IncomeShow = 1) into Income_Copy, ordered by
    ''' IncomeType and then IncomeID; the mapping loops read only the first row Select returns, so
    ''' several items sharing one IncomeCode resolve to a single one of them.
    ''' </summary>
    Private Sub GetIncome_Copy()
        Try
            ' The exception is swallowed so that clearing a table that isn't in ds yet doesn't
            ' stop the load.
            ds.Tables("Income_Copy").Clear()
        Catch ex As Exception

        End Try
        ' The target company comes from mcc_Company.Value, the same value later written to the new
        ' row's CompanyID.
        sql = "select * from PR_ConfigIncome where IncomeShow=1 and ID_Company = " & mcc_Company.Value & "  order by IncomeType,IncomeID "
        da.GetDataset(ds, sql, "Income_Copy")

    End Sub

    ''' <summary>
    ''' Loads the source company's visible items into Income_Old, using the form's CompanyID instead
    ''' of the selected target, so that the old IncomeAuto values in the layout can be looked up.
    ''' </summary>
    Private Sub GetIncome_Old()
        Try
            ds.Tables("Income_Old").Clear()
        Catch ex As Exception

        End Try
        ' The IncomeShow = 1 filter means a layout item pointing at a hidden source item is
        ' dropped from the copied list rather than mapped.
        sql = "select * from PR_ConfigIncome where IncomeShow=1 and ID_Company = " & CompanyID & "  order by IncomeType,IncomeID "
        da.GetDataset(ds, sql, "Income_Old")

    End Sub

End Class
