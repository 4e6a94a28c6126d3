' Lists one year's promotion check using the company's two evaluation rounds and writes the listed
' rows to PRT_EvaCheck. Load fills the year, group and employee pickers. แสดง stores the chosen
' year in TYY and passes the round months to C_CalmainPromotion. The save button calls SaveData,
' which first runs GetEvacheck to read the rows already saved for TYY under the form's filters,
' then inserts or updates each listed person. Every handler uses the DataSet ds and the Mydata da
' created in Load, so Load must run first. Option Compare Text makes string tests with = and <>
' here compare as text rather than binary.
Option Compare Text

Partial Public Class frmCheckPromotion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes the data objects the handlers read and fills the years (the company's pay years, this
    ''' year first chosen), the group labels and the employees of the range pickers. Only ออก works
    ''' until แสดง has listed the check.
    ''' </summary>
    Private Sub frmCheckPromotion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' da and ds are form-level and shared by every handler below; ds holds each loaded table
        ' under its own name, such as Year, LabelGroup, Person, SetPeriodEva and EvaCheckData.
        da = New Mydata(adoConn)
        ds = New DataSet
        Me.Dock = DockStyle.Fill
        da.GetDataset(ds, "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear ", "Year")
        ' The query already sorts the years, and inserting each at index i keeps that order in the
        ' list.
        For i As Integer = 0 To ds.Tables("Year").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Year").Rows(i).Item("SetPeriodYear"))
        Next
        cmbYear.Text = Now.Year.ToString
        ComboPayroll.GetLabelGroup(ds, da)
        cmbGroup2.SetDataBinding(ds, "LabelGroup")
        ' Both range pickers bind to the same Person table, which is ordered by PersonCode;
        ' GetEvacheck later compares PersonCode against the pickers' text.
        da.GetDataset(ds, "select PersonID,PersonCode,FnameT,LnameT from PNT_Person where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode", "Person")
        cmbPerson11.SetDataBinding(ds, "Person")
        cmbPerson22.SetDataBinding(ds, "Person")
        ToolsBarADE(tlbMenubar, mDBType.United, CkAdd(190), CkEdit(190), CkDel(190))
    End Sub

    ''' <summary>
    ''' แสดง: lists the check for the year with the company's two evaluation rounds (PRM_SetPeriodEva,
    ''' July to December and January to June when none is saved), as the approval screen reads them,
    ''' and opens the list and the save.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' Blank or non-numeric text such as "abc" stops here with a message, and nothing is
        ' loaded.
        If Trim(cmbYear.Text) = "" Or Not IsNumeric(cmbYear.Text) Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + Tmsg.ปี + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' TYY keeps the year as it was at this click. GetEvacheck filters on TYY, so changing the
        ' box after แสดง does not change which saved rows SaveData compares against until แสดง
        ' runs again.
        TYY = Trim(cmbYear.Text)
        ' Before the first click the table does not exist, so ds.Tables returns Nothing and Clear
        ' throws; the empty Catch lets that first load go on. On later clicks the previous rows
        ' are dropped before the reload.
        Try
            ds.Tables("SetPeriodEva").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, "select * from PRM_SetPeriodEva where CompanyID =" & CompanyID, "SetPeriodEva")
        ' Only the first saved row for the company is read, and its four month values are passed
        ' on as text.
        If ds.Tables("SetPeriodEva").Rows.Count <> 0 Then
            With ds.Tables("SetPeriodEva").Rows(0)
                C_CalmainPromotion(.Item("StartMonthP1") & "", .Item("EndMonthP1") & "", .Item("StartMonthP2") & "", .Item("EndMonthP2") & "")
            End With
        Else
            ' With no saved setting, round one covers months 07 to 12 and round two covers 01 to
            ' 06.
            C_CalmainPromotion("07", "12", "01", "06")
        End If
        GroupBox2.Enabled = True
        ToolsBarADE(tlbMenubar, mDBType.Add, CkAdd(190), CkEdit(190), CkDel(190))
    End Sub

    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' IndexOf is zero-based, so adding 1 matches the cases to 1-based button positions: the
        ' 4th button saves, the 5th cancels and the 13th closes.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 4
                SaveData()
                ToolsBarADE(tlbMenubar, mDBType.United, CkAdd(190), CkEdit(190), CkDel(190))
            ' Cancel empties EvaData, the table SaveData walks, and disables GroupBox2 again, so
            ' another แสดง is needed before the next save.
            Case 5
                ds.Tables("EvaData").Clear()
                GroupBox2.Enabled = False
                ToolsBarADE(tlbMenubar, mDBType.United, CkAdd(190), CkEdit(190), CkDel(190))
            Case 13
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Writes every EvaData row to PRT_EvaCheck, one transaction per person. Each person is matched
    ''' by PersonID against EvaCheckData: with no match a full row is inserted, and with a match
    ''' only the changing fields are updated. cnt(1) counts the rows processed for the progress bar,
    ''' and cnt(2) counts failures so the success message can be withheld.
    ''' </summary>
    Public Sub SaveData()
        Dim cnt As Long() = New Long(2) {}
        Dim Timy As String
        Dim lEvaCheck As DataRow()

        Timy = cmbYear.Text

        ' This must run before the loop because it reloads EvaCheckData. The insert-or-update test
        ' only sees rows that this query returned for TYY, the company and the current status,
        ' group and person filters.
        GetEvacheck()

        XtraProgressBar1.BarValue = 0
        cnt(0) = 0
        cnt(1) = 0
        cnt(2) = 0

        cnt(0) = GridEX1.RowCount
        ' The panels are shown and Refresh repaints the form now, because the loop below holds the
        ' UI thread except at DoEvents.
        xgp1.Visible = True
        xgp2.Visible = True
        Me.Refresh()
        GridEX1.UpdateData()

        For Each DtRow As DataRow In ds.Tables("EvaData").Rows

            ' The filter becomes text such as "Personid=125" built from the numeric ID. One or
            ' more matches send the person to the update branch.
            lEvaCheck = ds.Tables("EvaCheckData").Select("Personid=" & DtRow.Item("PersonID"))

            If lEvaCheck.Length = 0 Then

                ' Each person is saved in a separate transaction. A failure rolls back only that
                ' person, its error is shown, the loop carries on, and the success message is shown
                ' at the end only when no person failed.
                Try
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()

                    ' New rows always get NumberEva 1 (the @p2 value), and the position name is
                    ' taken from the PositionNameE column. The values are added below in the same
                    ' order as the ? marks, so a new column needs its value added at the matching
                    ' place.
                    cmdsqlStr = "Insert Into PRT_EvaCheck(EvaYear,NumberEva,Rank_no,PersonID,LevelID,Cmb1ID,Cmb2ID,Cmb3ID,PositionID,ServiceYear,YearAge,EvaSheetPoint,EvaGrade,y1,y2,y3,y4,y5,ForPromotion,CompanyID,Group_,LevelName,Cmb1Name,Cmb2Name,Cmb3Name,PositionName,LevelcurrentYear)values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    'EvaYear,NumberEva,Rank_no,PersonID,LevelID,Cmb1ID,Cmb2ID,Cmb3ID,PositionID,ServiceYear,YearAge,EvaSheetPoint,EvaGrade,y1,y2,y3,y4,y5,ForPromotion,CompanyID 

                    cExecute.sqlParameter_Value("@p1", "C", DtRow.Item("EvaYear"))
                    cExecute.sqlParameter_Value("@p2", "NM", 1)
                    cExecute.sqlParameter_Value("@p3", "NM", DtRow.Item("Rank_no"))
                    cExecute.sqlParameter_Value("@p4", "NM", DtRow.Item("PersonID"))
                    cExecute.sqlParameter_Value("@p5", "NM", DtRow.Item("LevelID"))
                    cExecute.sqlParameter_Value("@p6", "NM", DtRow.Item("cmb1ID"))
                    cExecute.sqlParameter_Value("@p7", "NM", DtRow.Item("cmb2ID"))
                    cExecute.sqlParameter_Value("@p8", "NM", DtRow.Item("cmb3ID"))
                    cExecute.sqlParameter_Value("@p9", "NM", DtRow.Item("PositionID"))
                    cExecute.sqlParameter_Value("@p10", "NV", DtRow.Item("ServiceYear"))
                    cExecute.sqlParameter_Value("@p11", "NV", DtRow.Item("YearAge"))
                    cExecute.sqlParameter_Value("@p12", "NV", DtRow.Item("EvaSheetPoint"))
                    cExecute.sqlParameter_Value("@p13", "NV", DtRow.Item("EvaGrade"))
                    cExecute.sqlParameter_Value("@p14", "NV", DtRow.Item("y1"))
                    cExecute.sqlParameter_Value("@p15", "NV", DtRow.Item("y2"))
                    cExecute.sqlParameter_Value("@p16", "NV", DtRow.Item("y3"))
                    cExecute.sqlParameter_Value("@p17", "NV", DtRow.Item("y4"))
                    cExecute.sqlParameter_Value("@p18", "NV", DtRow.Item("y5"))
                    cExecute.sqlParameter_Value("@p19", "NV", DtRow.Item("ForPromotion"))
                    cExecute.sqlParameter_Value("@p20", "NM", DtRow.Item("CompanyID"))
                    cExecute.sqlParameter_Value("@p21", "C", DtRow.Item("Group_"))
                    cExecute.sqlParameter_Value("@p22", "NV", DtRow.Item("LevelName"))
                    cExecute.sqlParameter_Value("@p23", "NV", DtRow.Item("Cmb1Name"))
                    cExecute.sqlParameter_Value("@p24", "NV", DtRow.Item("Cmb2Name"))
                    cExecute.sqlParameter_Value("@p25", "NV", DtRow.Item("Cmb3Name"))
                    cExecute.sqlParameter_Value("@p26", "NV", DtRow.Item("PositionNameE"))
                    cExecute.sqlParameter_Value("@p27", "NM", DtRow.Item("LevelcurrentYear"))

                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch ex As Exception
                    cExecute.Rollback()
                    cnt(2) += 1
                    MessageBox.Show(ex.Message, "ข้อความ")
                End Try

            Else
                Try

                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()

                    ' The update changes only the rank, y1 to y5, ForPromotion, Group_ and
                    ' LevelcurrentYear. Level, units, position, service, age, score and grade stay
                    ' as the insert wrote them. The last three values form the key: person, year
                    ' and company.
                    cmdsqlStr = "Update PRT_EvaCheck set Rank_no=?,y1=?,y2=?,y3=?,y4=?,y5=?,ForPromotion=?,Group_=?,LevelcurrentYear=? where PersonID = ? and EvaYear = ? and CompanyID = ?"

                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()

                    'EvaYear,NumberEva,Rank_no,PersonID,LevelID,Cmb1ID,Cmb2ID,Cmb3ID,PositionID,ServiceYear,YearAge,EvaSheetPoint,EvaGrade,y1,y2,y3,y4,y5,ForPromotion,CompanyID 

                    cExecute.sqlParameter_Value("@p1", "NM", DtRow.Item("Rank_no"))
                    cExecute.sqlParameter_Value("@p2", "NV", DtRow.Item("y1"))
                    cExecute.sqlParameter_Value("@p3", "NV", DtRow.Item("y2"))
                    cExecute.sqlParameter_Value("@p4", "NV", DtRow.Item("y3"))
                    cExecute.sqlParameter_Value("@p5", "NV", DtRow.Item("y4"))
                    cExecute.sqlParameter_Value("@p6", "NV", DtRow.Item("y5"))
                    cExecute.sqlParameter_Value("@p7", "NV", DtRow.Item("ForPromotion"))
                    cExecute.sqlParameter_Value("@p8", "C", DtRow.Item("Group_"))
                    cExecute.sqlParameter_Value("@p9", "NM", DtRow.Item("LevelcurrentYear"))
                    cExecute.sqlParameter_Value("@p10", "NM", DtRow.Item("PersonID"))
                    cExecute.sqlParameter_Value("@p11", "C", DtRow.Item("EvaYear"))
                    cExecute.sqlParameter_Value("@p12", "NM", DtRow.Item("CompanyID"))

                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()

                Catch e As Exception
                    cExecute.Rollback()
                    cnt(2) += 1
                    MessageBox.Show(e.Message, "ข้อความ")
                End Try
            End If

            ' DoEvents lets the form repaint the progress bar between persons.
            Application.DoEvents()
            cnt(1) += 1
            ' Once BarValue reaches BarMax, the bar is left as it is for the remaining rows.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' The divisor is the EvaData row count, the same rows the loop walks. For
                ' example, 3 rows done of 8 gives Int(37.5) = 37.
                XtraProgressBar1.BarValue = Int((cnt(1) / ds.Tables("EvaData").Rows.Count) * 100)
                XtraProgressBar1.TextBegin = "กำลังบันทึกข้อมูล...  "

                XtraProgressBar1.BarPerformStep(False)
            End If


        Next

        xgp1.Visible = False
        xgp2.Visible = False
        ' Persons that failed have already shown their own error messages.
        If cnt(2) = 0 Then
            MessageBox.Show("บันทึกสำเร็จ", "ข้อความ")
        End If
    End Sub

    ''' <summary>
    ''' Reloads EvaCheckData with the check rows already saved for TYY and this company, joined to
    ''' the person details and narrowed by the form's filters, ordered by PersonCode. SaveData
    ''' treats this table as the set of rows that already exist.
    ''' </summary>
    Public Sub GetEvacheck()

        ' This uses the same empty-Catch pattern as SetPeriodEva, because on the first call the
        ' table does not exist yet.
        Try
            ds.Tables("EvaCheckData").Clear()
        Catch ex As Exception

        End Try

        sqlStr = "select PRT_EvaCheck.EvaluationCheck_ID,PRT_EvaCheck.NumberEva,PRT_EvaCheck.Rank_no,PRT_EvaCheck.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT + ' ' + PNT_Person.LnameT as Name ,PNT_Person.FnameE + ' ' + PNT_Person.LnameE as NameE,PNT_PersonDetail.NickName,PNT_Person.StartDate,PNT_Person.BirthDate,PRT_EvaCheck.LevelID,PRT_EvaCheck.cmb1ID,PRT_EvaCheck.cmb2ID,PRT_EvaCheck.cmb3ID,PRT_EvaCheck.PositionID,PRT_EvaCheck.ServiceYear,PRT_EvaCheck.YearAge,PRT_EvaCheck.EvaSheetPoint,PRT_EvaCheck.EvaGrade,PRT_EvaCheck.y1 ,PRT_EvaCheck.y2,PRT_EvaCheck.y3,PRT_EvaCheck.y4,PRT_EvaCheck.y5 ,PRT_EvaCheck.EvaYear,PRT_EvaCheck.ForPromotion,PRT_EvaCheck.Group_  "

        sqlStr &= " from PRT_EvaCheck "

        ' The joins to the PNM code tables let the group filters below compare codes rather than
        ' IDs. They follow the unit and position currently held in PNT_Person, not the IDs stored
        ' in the check row.
        sqlStr &= " Left JOIN PNT_Person on PNT_Person.PersonID = PRT_EvaCheck.PersonID "

        sqlStr &= " Left JOIN  PNT_PersonDetail ON  PNT_Person.PersonID =  PNT_PersonDetail.PersonID "
        sqlStr &= " Left JOIN  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "

        sqlStr &= " Left JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
        sqlStr &= " Left JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
        sqlStr &= " Left JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
        sqlStr &= " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
        sqlStr &= " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
        sqlStr &= " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "
        sqlStr &= " Left JOIN PNM_Level ON PNT_Person.LevelID =PNM_Level.LevelID "
        sqlStr &= " Left JOIN PNM_Initial ON PNT_Person.InitialID =PNM_Initial.InitialID "

        ' When chkAll is checked, WherePersonStatus1 is left out, so saved rows of people outside
        ' that status are read as well.
        If chkAll.Checked = True Then
            sqlStr &= " where " & WhereUser & WhereCompany & " and EvaYear = '" & SqlLiteralText(TYY) & "'  and PRT_EvaCheck.CompanyID = " & CompanyID & " "
        Else
            sqlStr &= " where " & WhereUser & WhereCompany & WherePersonStatus1 & " and EvaYear = '" & SqlLiteralText(TYY) & "'  and PRT_EvaCheck.CompanyID = " & CompanyID & " "
        End If

        If Trim(cmbGroup2.Text) <> "" Then
            ' A group range applies only when both limit boxes have text; if either is blank, no
            ' group clause is added.
            If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then
            Else
                ' Values 1 to 6 compare the matching Cmb code, and 7 compares PositionCode; any
                ' other value adds nothing. Both ends are inclusive text comparisons: with limits
                ' "A01" and "A05", "A03" is taken but "A10" is not.
                Select Case cmbGroup2.Value
                    Case 1
                        sqlStr += " and PNM_cmb1.cmb1Code >= '" & SqlLiteralText(cmbLimit21.Value) & "' and PNM_cmb1.cmb1Code <= '" & SqlLiteralText(cmbLimit22.Value) & "'  "
                    Case 2
                        sqlStr += " and PNM_cmb2.cmb2Code >= '" & SqlLiteralText(cmbLimit21.Value) & "' and PNM_cmb2.cmb2Code <= '" & SqlLiteralText(cmbLimit22.Value) & "' "
                    Case 3
                        sqlStr += " and PNM_cmb3.cmb3Code  >= '" & SqlLiteralText(cmbLimit21.Value) & "' and PNM_cmb3.cmb3Code <= '" & SqlLiteralText(cmbLimit22.Value) & "' "
                    Case 4
                        sqlStr += " and PNM_cmb4.cmb4Code >= '" & SqlLiteralText(cmbLimit21.Value) & "' and PNM_cmb4.cmb4Code <= '" & SqlLiteralText(cmbLimit22.Value) & "' "
                    Case 5
                        sqlStr += " and PNM_cmb5.cmb5Code  >= '" & SqlLiteralText(cmbLimit21.Value) & "' and PNM_cmb5.cmb5Code <= '" & SqlLiteralText(cmbLimit22.Value) & "' "
                    Case 6
                        sqlStr += " and PNM_cmb6.cmb6Code >= '" & SqlLiteralText(cmbLimit21.Value) & "' and PNM_cmb6.cmb6Code <= '" & SqlLiteralText(cmbLimit22.Value) & "' "

                    Case 7
                        sqlStr += " and PNM_Position.PositionCode >= '" & SqlLiteralText(cmbLimit21.Value) & "' and PNM_Position.PositionCode  <= '" & SqlLiteralText(cmbLimit22.Value) & "' "


                End Select
            End If
        End If

        ' With only the first picker filled, the code must match exactly. With both filled, it
        ' falls in an inclusive code range. With only the second filled, no person clause is
        ' added.
        If Trim(cmbPerson11.Text) <> "" Or Trim(cmbPerson22.Text) <> "" Then

            If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then

                sqlStr += " and PNT_Person.PersonCode = '" & Replace(cmbPerson11.Text, "'", "''") & "'"
            ElseIf Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "" Then

                sqlStr += " and PNT_Person.PersonCode >= '" & Replace(cmbPerson11.Text, "'", "''") & "' and PNT_Person.PersonCode <= '" & Replace(cmbPerson22.Text, "'", "''") & "'"
            End If

        End If


        sqlStr = sqlStr & " order by  PNT_Person.PersonCode"

        da.GetDataset(ds, sqlStr, "EvaCheckData")

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value stays inside its quoted SQL literal; "a'b" becomes
    ''' "a''b", and Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlLiteralText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

    ''' <summary>
    ''' An empty grid exports nothing.
    ''' </summary>
    Private Sub BtnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExcel.Click
        If GridEX1.RowCount = 0 Then
            Exit Sub
        End If
        Dim strLang As String
        ' Under th-TH the thread culture is switched to en-US for the export, and the saved
        ' culture name is used to restore it afterwards.
        strLang = System.Globalization.CultureInfo.CurrentCulture.Name
        If strLang = "th-TH" Then
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        End If
        Dim _Check As Boolean = False
        ' _Check starts False, so ExportExcel always runs first. Any exception it throws is
        ' swallowed, and ExportExcel_NEW runs instead.
        Try
            If Not _Check Then
                Call ExportExcel()
            End If
        Catch ex As Exception
            _Check = True
        End Try

        If _Check Then
            Call ExportExcel_NEW()
        End If
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(strLang)
    End Sub

End Class
