' Loads period, year, label-group and employee lists into the shared dataset `ds` and binds them
' to the form's combo boxes, then writes imported income amounts to PRT_Amount when the toolbar's
' save button is pressed. On save, every row of the "Export" table is checked against every row of
' "PR_ConfigIncome", and each income's Thai name is used as a column name in the export row. A
' non-null amount is turned into a PersonID by ckPerson and looked up by year, month, period and
' income. It is inserted when no record exists, and updated only when the stored amount differs.
' Other toolbar buttons switch toolbar modes, delete through daBonus, or move through the "Person"
' table. Text comparison makes checks such as Lang = "E" case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Janus.Windows.GridEX
Partial Public Class frmAllowExpEVSAVIO
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by FindPersonName to the Thai first and last name joined by three spaces; it keeps its
    ''' earlier value when no person matches.
    ''' </summary>
    Dim TmpName As String
    ''' <summary>
    ''' Set to "Insert" by toolbar button 1 and to "Update" by button 2.
    ''' </summary>
    Dim chkCommand As String
    ''' <summary>
    ''' Data adapter wrapper used only by the delete button, which pushes the "Bonus" table through
    ''' it.
    ''' </summary>
    Dim daBonus As New Mydata(adoConn)
    ''' <summary>
    ''' Rebuilt on every FindDetail call over the current "Bonus" rows.
    ''' </summary>
    Dim dv As DataView
    Dim ndr() As DataRow

    ''' <summary>
    ''' Adds two format conditions that colour the resign-status column: "Regular" rows get
    ''' PapayaWhip and the second value gets YellowGreen. The column caption, and so the lookup key,
    ''' depends on Lang. Each call appends new conditions rather than replacing earlier ones.
    ''' </summary>
    Public Sub ColorResignstatus()
        If Lang = "E" Then
            Dim col1 As GridEXFormatCondition = New GridEXFormatCondition(gexBeforeProcess.RootTable.Columns("Resign status"), ConditionOperator.Equal, "Regular")
            col1.FormatStyle.BackColor = Color.PapayaWhip
            gexBeforeProcess.RootTable.FormatConditions.Add(col1)

            col1 = New GridEXFormatCondition(gexBeforeProcess.RootTable.Columns("Resign status"), ConditionOperator.Equal, "Resign")
            col1.FormatStyle.BackColor = Color.YellowGreen
            gexBeforeProcess.RootTable.FormatConditions.Add(col1)
        Else

            Dim col1 As GridEXFormatCondition = New GridEXFormatCondition(gexBeforeProcess.RootTable.Columns("สถานะคนลาออก"), ConditionOperator.Equal, "Regular")
            col1.FormatStyle.BackColor = Color.PapayaWhip
            gexBeforeProcess.RootTable.FormatConditions.Add(col1)

            col1 = New GridEXFormatCondition(gexBeforeProcess.RootTable.Columns("สถานะคนลาออก"), ConditionOperator.Equal, "Resign status")
            col1.FormatStyle.BackColor = Color.YellowGreen
            gexBeforeProcess.RootTable.FormatConditions.Add(col1)
        End If
    End Sub

    ''' <summary>
    ''' Both period combos receive the same items at the same index, so index i in cmbPeriod and
    ''' cmbPeriod2 refers to one row. The "Period" table is then reused for the year list.
    ''' </summary>
    Private Sub GetPeriod()
        Dim i As Integer
        Try
            ' ds.Tables returns Nothing for a table not yet loaded, so Clear would throw on the
            ' first call; the empty Catch lets that case pass.
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        cmbPeriod.Items.Clear()
        i = 0
        ComboPayroll.GetPeriod(ds, da)
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
            cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next

        Try
            ' Cleared again so the distinct-year rows do not mix with the period rows still held
            ' in the same table.
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        ' Years come out ascending and fill both year combos in that order.
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
            cmbYear2.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next
    End Sub

    ''' <summary>
    ''' Binds cmbGroup2 to the freshly loaded "LabelGroup" rows; the form's Load switches its
    ''' display member to the English label column when Lang is "E".
    ''' </summary>
    Private Sub GetLabelGroup()
        Try
            ds.Tables("LabelGroup").Clear()
        Catch ex As Exception
        End Try
        ComboPayroll.GetLabelGroup(ds, da)
        cmbGroup2.SetDataBinding(ds, "LabelGroup")
    End Sub

    Sub GetPersonList()
        ' The Where fragments are appended directly after "where", so each must carry its own
        ' connecting "and" for the SQL to be valid.
        sqlStr = "select PersonID,PersonCode,FnameT,LnameT from PNT_Person where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"
        Try
            ds.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Person")
        ' Both employee combos show the same "Person" table.
        cmbPerson11.SetDataBinding(ds, "Person")
        cmbPerson22.SetDataBinding(ds, "Person")
    End Sub

    Private Sub frmAllowExpEVSAVIO_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Restores the main window title that Load extended with this screen's name.
        FMain.Text = ModuleNameCompany
    End Sub

    ''' <summary>
    ''' Sets the main title, fills labels and lists, and puts the toolbar in EditOnly_NoData mode.
    ''' Eco program types 2 and 3 use the Eco toolbar. Other types use the permission arrays at
    ''' index 16.
    ''' </summary>
    Private Sub frmfrmAllowExpEVSAVIO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Record income / deduction (Year/month/Period) ]"
        Else
            FMain.Text = ModuleNameCompany & " [ บันทึกรายการได้/รายการหัก(ปี/เดือน/งวด) ]"

        End If
        Me.Top = 0
        Me.Left = 0
        ' SetLabel runs before the lists load; it relabels context-menu items 2 to 7 only.
        SetLabel()
        Me.Dock = DockStyle.Fill

        GetPeriod()

        GetLabelGroup()
        GetPersonList()
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
        Else
            ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(16), CkEdit(16), CkDel(16))
        End If
        ' The contribution check box is shown only for Eco program type 3.
        If Ck_TypeProgram_Eco = 3 Then
            chkshowcontri.Visible = True
        Else
            chkshowcontri.Visible = False
        End If


        If Lang = "E" Then
            ' English layout: App.SetCtrl runs first, then captions and the group combo's display
            ' column are set; Thai keeps the designer captions.
            call  App.SetCtrl(Me, XpGradientPanel1, XpGradientPanel1, GroupBox4, GroupBox2, gexBeforeProcess)

            GroupBox4.Text = "Year Month Period"
            GroupBox1.Text = "Record income / deduction (Year Month Period)"
            Button1.Text = "Export Excel"
            CheckBox1.Text = "Resigned Employee"
            cmbGroup2.DropDownList.DisplayMember = "tblLabelE"

        End If

        gexBeforeProcess.Refresh()
    End Sub

    ''' <summary>
    ''' Inserts distinct payment years, newest first, into cmbYear only. The combo is not cleared,
    ''' so the items follow any already there.
    ''' </summary>
    Sub Getyear()
        sqlStr = "select distinct payyear from PRT_Payment order by payyear desc"
        Dim i As Integer
        Try
            ds.Tables("Getyear").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Getyear")
        For i = 0 To ds.Tables("Getyear").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Getyear").Rows(i).Item("payyear"))
        Next
    End Sub

    ''' <summary>
    ''' Reloads the "Person" table that the navigation buttons move through. The query text is the
    ''' same for both languages. Personpic is returned as a null column, so no picture data is read.
    ''' </summary>
    Private Sub GetPerson()
        If Lang = "E" Then
            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , PNT_Person.PersonCode,PNT_Person.PersonCardID, PNT_Person.InitialID,PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, PNT_Person.IdentityID, PNT_Person.StartDate, PNT_Person.PassDate, PNT_Person.TaxID, PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID , MateFname, MateLname , MateInitial , MateIdentity ,FatherIden , MotherIden " & _
                     "FROM PNT_Person  where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"

        Else
            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , PNT_Person.PersonCode,PNT_Person.PersonCardID, PNT_Person.InitialID,PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, PNT_Person.IdentityID, PNT_Person.StartDate, PNT_Person.PassDate, PNT_Person.TaxID, PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID , MateFname, MateLname , MateInitial , MateIdentity ,FatherIden , MotherIden " & _
           "FROM PNT_Person  where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"

        End If
        Try
            ds.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Person")
    End Sub

    ''' <summary>
    ''' Queries by the module-level PersonCode rather than the argument and escapes its quotes. The
    ''' result is then filtered again with Select. If no row matches, the method leaves TmpName
    ''' unchanged.
    ''' </summary>
    Private Sub FindPersonName(ByVal TmpPersonID As String)
        Try
            ds.Tables("PersonName").Clear()
        Catch ex As Exception
        End Try
        sql = "SELECT PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT,PNT_Person.LnameT," & _
        "PNT_Person.Salary,PNT_Person.JGID,PNM_JG.JG," & _
        "CASE WHEN TypeProcessSalary = 'D' THEN 'รายวัน' ELSE 'รายเดือน' END AS TypeProcess " & _
        "FROM PNT_Person LEFT OUTER JOIN PNM_JG ON PNT_Person.JGID = PNM_JG.JGID " & _
        "where (CompanyID IN(" & CompanyID & ")) and PersonCOde='" & Replace(PersonCode, "'", "''") & "' and " & WhereUser & WherePersonStatus1 & " And ChkDeletePerson = 1"
        da.GetDataset(ds, sql, "PersonName")
        ndr = ds.Tables("PersonName").Select("PersonCode='" & PersonCode & "'")
        If ndr.Length = 0 Then Exit Sub
        TmpName = ndr(0).Item("FnameT") & "   " & ndr(0).Item("LnameT")
    End Sub

    ''' <summary>
    ''' Sorts "Bonus" by PersonID and uses DataView.Find, which returns the matching row index or
    ''' -1. For example, a result of 3 moves the "Bonus" binding position to 3, while -1 leaves it
    ''' where it was. An empty key exits at once.
    ''' </summary>
    Private Sub FindDetail(ByVal col As String)
        Dim rtn As Double
        If col = "" Then Exit Sub
        dv = New DataView(ds.Tables("Bonus"))
        dv.Sort = "PersonID"
        rtn = dv.Find(col)
        If rtn >= 0 Then
            BindingContext(ds, "Bonus").Position = rtn
        End If
    End Sub

    ''' <summary>
    ''' Finds the PersonID for an employee code in the current company with resignstatus and
    ''' chkdeletePerson both 1. When nothing matches, Rows(0) throws and the Catch yields 0. The
    ''' Integer is returned as a String, so SaveData sees "0" and skips that amount.
    ''' </summary>
    Function ckPerson(ByVal p As String) As String
        Dim TPersonID As Integer
        Try
            ds.Tables("PNT_Person").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select PersonID,PersonCode from PNT_Person where PersonCode = '" & Replace(p, "'", "''") & "' and CompanyID = " & CompanyID & _
                " and resignstatus = 1 and chkdeletePerson =1"
        da.GetDataset(ds, sqlStr, "PNT_Person")

        Try
            TPersonID = ds.Tables("PNT_Person").Rows(0).Item("PersonID") & ""
        Catch ex As Exception
            TPersonID = 0
        End Try
        Return TPersonID
    End Function

    ''' <summary>
    ''' Walks the "Export" rows and, for each configured income, inserts or updates one PRT_Amount
    ''' record keyed by PersonID, year, two-digit month, two-digit period and IncomeAuto. Each write
    ''' runs in its own transaction, so a failure rolls back only that amount and sets saveFailed.
    ''' </summary>
    Sub SaveData()

        Dim mcurrawProcess(2) As Long
        Dim p As String
        Dim saveFailed As Boolean = False

        p = CType(cmbMonth.SelectedIndex + 1, String)
        Me.XtraProgressBar1.BarValue = 0
        mcurrawProcess(0) = 0
        mcurrawProcess(1) = 0
        mcurrawProcess(2) = 0


        ' The progress total is the grid's row count, while the loop below counts rows of the
        ' "Export" table.
        mcurrawProcess(0) = gexBeforeProcess.RowCount
        Me.xgp1.Visible = True
        Me.xgp2.Visible = True
        Me.Refresh()

        ' Commits any pending grid edit into the bound data before the table rows are read.
        gexBeforeProcess.UpdateData()
        gexBeforeProcess.Refresh()
        gexBeforeProcess.Refetch()

        Dim Dr1 As System.Data.DataRow
        Dim Dr2 As System.Data.DataRow
        For Each Dr1 In ds.Tables("Export").Rows

            For Each Dr2 In ds.Tables("PR_ConfigIncome").Rows
                ' Dr2("incomenameT") names a column of the export row; amounts left empty (DBNull)
                ' are not written.
                If Not IsDBNull(Dr1.Item(Dr2("incomenameT"))) Then
                    ' Resolves the employee code to an active, undeleted PersonID in the current
                    ' company. A code with no match gives 0, and that amount is then skipped.
                    PersonID = ckPerson(Dr1("รหัสพนักงาน"))
                    If Val(PersonID & "") = 0 Then Continue For
                    Try
                        ds.Tables("ckPRT_Amount").Clear()
                    Catch ex As Exception
                    End Try

                    ' The month comes from the combo index. For example, index 0 becomes "1", then
                    ' "01". The period text is padded the same way, so "3" is stored as "03", and
                    ' the insert and update use that same form.
                    sqlStr = " select * from PRT_Amount where PersonID = " & PersonID & " and AmountYear = '" & Replace(Trim(cmbYear.Text), "'", "''") & "' and AmountMonth = '" & Trim(CType(cmbMonth.SelectedIndex + 1, String)).PadLeft(2, "0") & _
                             "' and AmountPeriod = '" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and IncomeAuto = '" & Dr2("incomeauto") & "' "
                    da.GetDataset(ds, sqlStr, "ckPRT_Amount")

                    ' No record for this person, period and income yet, so a new row is added.
                    If ds.Tables("ckPRT_Amount").Rows.Count = 0 Then
                        Try
                            cExecute = New connExecute("")
                            cExecute.BeginTransaction()

                            cmdsqlStr = "Insert Into PRT_Amount(PersonID,AmountPeriod,AmountMonth,AmountYear,IncomeAuto,AmountMoney)values(?,?,?,?,?,?)"
                            cExecute.sqlStr = cmdsqlStr
                            cExecute.cmdConnection()
                            ' OleDb binds "?" placeholders by position, so these calls must stay
                            ' in the column order of the Insert statement.
                            cExecute.sqlParameter_Value("@p1", "NM", PersonID)
                            cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                            cExecute.sqlParameter_Value("@p3", "NV", Trim(CType(cmbMonth.SelectedIndex + 1, String)).PadLeft(2, "0"))
                            cExecute.sqlParameter_Value("@p4", "NV", cmbYear.Text)
                            cExecute.sqlParameter_Value("@p5", "NV", Dr2("incomeauto"))
                            cExecute.sqlParameter_Value("@p6", "DO", Dr1.Item(Dr2("incomenameT")))
                            cExecute.Transaction()
                            cExecute.ExecuteNonQuery("")
                            cExecute.Commit()

                        Catch ex As Exception
                            cExecute.Rollback()
                            saveFailed = True
                        End Try
                    Else
                        ' Compares the stored amount with the imported one through Val. For
                        ' example, a stored "1500" and a cell value 1500 are equal, so no update
                        ' is made.
                        Dim afmoney As Double = Val(ds.Tables("ckPRT_Amount").Rows(0)("AmountMoney", DataRowVersion.Original) & "")
                        If (afmoney = Val(Dr1.Item(Dr2("incomenameT")) & "")) Then
                        Else
                            Try
                                cExecute = New connExecute("")
                                cExecute.BeginTransaction()
                                ' The amount is built into the SQL text with quotes doubled. Only
                                ' the five key values are bound, in the order of the "?" marks in
                                ' the Where clause.
                                cmdsqlStr = "Update PRT_Amount set AmountMoney='" & Replace(CStr(Dr1.Item(Dr2("incomenameT"))), "'", "''") & "' where PersonID =? and AmountPeriod=? and AmountMonth=? and AmountYear=? and IncomeAuto=?"

                                cExecute.sqlStr = cmdsqlStr
                                cExecute.cmdConnection()
                                cExecute.sqlParameter_Value("@p1", "NM", PersonID)
                                cExecute.sqlParameter_Value("@p2", "NV", Trim(cmbPeriod.Text).PadLeft(2, "0"))
                                cExecute.sqlParameter_Value("@p3", "NV", Trim(CType(cmbMonth.SelectedIndex + 1, String)).PadLeft(2, "0"))
                                cExecute.sqlParameter_Value("@p4", "NV", cmbYear.Text)
                                cExecute.sqlParameter_Value("@p5", "NV", Dr2("incomeauto"))

                                cExecute.Transaction()
                                cExecute.ExecuteNonQuery("")
                                cExecute.Commit()
                            Catch ex As Exception
                                cExecute.Rollback()
                                saveFailed = True
                            End Try
                        End If
                    End If
                End If
                ' Lets the form repaint and handle input during the long nested loop.
                System.Windows.Forms.Application.DoEvents()
            Next

            System.Windows.Forms.Application.DoEvents()

            mcurrawProcess(1) += 1

            ' Percentage of export rows done. For example, after 3 of 12 rows, Int(3 / 12 * 100)
            ' gives 25. Once BarMax is reached the bar is no longer changed.
            If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                Me.XtraProgressBar1.BarValue = Microsoft.VisualBasic.Int(mcurrawProcess(1) / mcurrawProcess(0) * 100)
                Me.XtraProgressBar1.TextBegin = String.Format("กำลังบันทึกข้อมูล...  ")
                Me.XtraProgressBar1.BarPerformStep(False)
            End If
        Next
        xgp1.Visible = False
        xgp2.Visible = False
        ' Shown after the loops. Success is reported only when no insert or update was rolled back.
        If saveFailed Then
            MessageBox.Show("บันทึกข้อมูลไม่สำเร็จบางรายการ", "ข้อความ")
        Else
            MessageBox.Show("บันทึกสำเร็จ", "ข้อความ")
        End If

    End Sub

    ''' <summary>
    ''' The button index is its toolbar position plus one. Cases 1 to 10 and 13 act. Any other
    ''' position does nothing.
    ''' </summary>
    Private Sub tlbMenubar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        Dim index As Integer
        index = tlbMenubar.Buttons.IndexOf(e.Button) + 1
        Dim frm As frmSearchPerson2
        Select Case index
            Case 1
                chkCommand = "Insert"
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Add)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Add, CkAdd(190), CkEdit(190), CkDel(190))
                End If

                ' If "ShowGrid" has not been loaded, its Clear throws and "Bonus" is left
                ' uncleared too, because both share one Try.
                Try
                    ds.Tables("ShowGrid").Clear()
                    ds.Tables("Bonus").Clear()
                Catch ex As Exception
                End Try


            Case 2
                chkCommand = "Update"
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Save_Cancel)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Save_Cancel, CkAdd(16), CkEdit(16), CkDel(16))
                End If
            Case 3 'ลบ
                ' After the user confirms, pending "Bonus" changes go to the database and the
                ' person list is reloaded. The toolbar then drops to NODATA when no person is
                ' left; otherwise the position moves to the next person.
                If App.msgBoxNew.msgChkDelete = True Then
                    Try
                        daBonus.Update(ds, "Bonus")
                        App.msgBoxNew.msgDeleteComplete()
                        GetPerson()


                        If ds.Tables("Person").Rows.Count = 0 Then

                            If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                                ToolsBarADEEco(tlbMenubar, mDBType.NODATA)
                            Else
                                ToolsBarADE(tlbMenubar, mDBType.NODATA, CkAdd(190), CkEdit(190), CkDel(190))
                            End If

                        Else


                            da.DS_MoveNext(Me, ds, "Person")


                        End If
                    Catch ex As Exception
                        ' Any failure in the update, reload or navigation shows the cannot-delete
                        ' message.
                        App.msgBoxNew.msgDoNotDelete()
                    End Try
                End If

            Case 4 'Save
                ' Saving does not change the toolbar mode; only Cancel returns it to
                ' EditOnly_NoData.
                SaveData()

            Case 5 'Cancel
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(16), CkEdit(16), CkDel(16))
                End If
            Case 6
                da.DS_MoveFirst(Me, ds, "Person")

            Case 7
                da.DS_MovePervious(Me, ds, "Person")

            Case 8
                da.DS_MoveNext(Me, ds, "Person")


            Case 9 'last
                da.DS_MoveLast(Me, ds, "Person")

            Case 10 'find
                ' The search form is told to search persons. After it closes, navigation restarts
                ' at the first row and then finds the record whose PersonID equals the shared
                ' PersonID value.
                ModulClass.SearchForm = "Person"
                frm = New frmSearchPerson2
                frm.ShowDialog()
                da.DS_MoveFirst(Me, ds, "Person")
                da.FindNavigation(Me, Val(CType(PersonID, String)), "PersonID", "Person", ds, False)
            Case 13  'Exit
                Me.Close()


        End Select
    End Sub
    Private Sub InsertData()

    End Sub

    Private Sub UpdateData()

    End Sub

    ''' <summary>
    ''' Context-menu items 2 to 7 take labels 0 to 5 from the English or Thai label array. The menu
    ''' therefore needs at least eight items and each array at least six entries.
    ''' </summary>
    Private Sub SetLabel()
        If Lang = "E" Then
            ContextMenu1.MenuItems(2).Text = LabelE(0)
            ContextMenu1.MenuItems(3).Text = LabelE(1)
            ContextMenu1.MenuItems(4).Text = LabelE(2)
            ContextMenu1.MenuItems(5).Text = LabelE(3)
            ContextMenu1.MenuItems(6).Text = LabelE(4)
            ContextMenu1.MenuItems(7).Text = LabelE(5)
        Else
            ContextMenu1.MenuItems(2).Text = LabelT(0)
            ContextMenu1.MenuItems(3).Text = LabelT(1)
            ContextMenu1.MenuItems(4).Text = LabelT(2)
            ContextMenu1.MenuItems(5).Text = LabelT(3)
            ContextMenu1.MenuItems(6).Text = LabelT(4)
            ContextMenu1.MenuItems(7).Text = LabelT(5)
        End If
    End Sub

    ''' <summary>
    ''' Returns a live view of the "Export" rows whose employee-code column equals Y. The view is
    ''' empty when no row matches, and its Count shows how many rows share that code.
    ''' </summary>
    Function CkPersonCode(ByVal Y As String) As DataView
        Dim ckpercod As DataView = New DataView(ds.Tables("Export"))
        ckpercod.RowFilter = " รหัสพนักงาน = '" & Y & "'  "

        Return ckpercod
    End Function

End Class
