' Loads the approval form's lookups, lists evaluation approvals, and writes level-transfer and
' salary-change history rows for employees. The Load handler must run first: it creates the data
' helper da and the DataSet ds that GetEvacheck and InsertHistoryChangeSalary read and fill. Both
' history methods take the change and save dates from ccbChangeDate and ccbSaveDate and the year
' and round from cmbYear and ComboBox1, so the form's current choices go into every history row.
' The toolbar switches to Add mode after แสดง and back to United mode after save or cancel. Option
' Compare Text makes the string comparisons in this file ignore case.
Option Compare Text

Imports System.Data.SqlClient
Partial Public Class frmApprovePromotion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created in the Load handler, so it is Nothing until the form has loaded; GetEvacheck and the
    ''' "Old" lookup in InsertHistoryChangeSalary both go through it.
    ''' </summary>
    Dim da As Mydata
    ''' <summary>
    ''' Read by GetEvacheck as the EvaYear value, with single quotes doubled before it goes into the
    ''' SQL text.
    ''' </summary>
    Private TYY As String

    ''' <summary>
    ''' When checked, GetEvacheck leaves WherePersonStatus1 out of its filter, so the person-status
    ''' restriction no longer applies.
    ''' </summary>
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Lower bound of the group code range; GetEvacheck adds the range only when this box and
    ''' cmbLimit22 both have text.
    ''' </summary>
    Friend WithEvents cmbLimit21 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' Its Value (1 to 7) picks which code column the cmbLimit21–cmbLimit22 range filters in
    ''' GetEvacheck; empty text means no group filter.
    ''' </summary>
    Friend WithEvents cmbGroup2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit22 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Upper employee code; used only together with cmbPerson11, because a code here alone adds no
    ''' filter.
    ''' </summary>
    Friend WithEvents cmbPerson22 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson11 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccbSaveDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccbChangeDate As Janus.Windows.CalendarCombo.CalendarCombo

#Region "InsertData"


    ''' <summary>
    ''' Writes one PNT_TranferPerson row inside its own transaction, recording a move from
    ''' LevelIDOld (TranferFrom) to LevelID (TranferTo). On any error it shows the exception text,
    ''' rolls back and shows the save-failed message, so the caller gets no exception and cannot
    ''' tell success from failure.
    ''' </summary>
    Public Sub InsertHistoryTranfer(ByVal LevelID As Integer, _
                            ByVal PersonID As Integer, _
                            ByVal LevelIDOld As Integer)
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            ' Fifteen columns and fifteen placeholders. The sqlParameter_Value calls below follow
            ' this column list one for one (p1 PersonID through p15 LUP), so a new column needs a
            ' call in the same position.
            sql = "Insert Into PNT_TranferPerson(PersonID,TranferHead,TranferFrom,TranferTo,TranferDetail,TranferDate,SaveDate,DateIn,DateOut,CkTransferDate,CompetencyID_Old,CompetencyID_New,TranferStatus,UserName,LUP)values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

            cExecute.sqlStr = sql
            cExecute.cmdConnection()

            cExecute.sqlParameter_Value("@p1", "NM", Val(PersonID & ""))
            ' TranferHead is the fixed value 8 for every row written here.
            cExecute.sqlParameter_Value("@p2", "NM", 8)
            cExecute.sqlParameter_Value("@p3", "NM", LevelIDOld)
            cExecute.sqlParameter_Value("@p4", "NM", LevelID)
            ' The detail is a Thai description ending with the year box text and the round box
            ' text, so it shows whatever those boxes held at save time.
            cExecute.sqlParameter_Value("@p5", "NV", "ปรับระดับพนักงาน จากการการประเมินประจำปี " & cmbYear.Text & " ครั้งที่ " & ComboBox1.Text)
            ' Both dates are passed as strings in the sortable "s" pattern (yyyy-MM-ddTHH:mm:ss),
            ' which keeps the time part and does not depend on culture.
            cExecute.sqlParameter_Value("@p6", "D", ccbChangeDate.Value.ToString("s"))
            cExecute.sqlParameter_Value("@p7", "D", ccbSaveDate.Value.ToString("s"))
            ' DateIn, DateOut and both competency IDs are stored as null, and the two flag columns
            ' as 0; only LUP gets the moment of saving.
            cExecute.sqlParameter_Value("@p8", "D", System.DBNull.Value)
            cExecute.sqlParameter_Value("@p9", "D", System.DBNull.Value)
            cExecute.sqlParameter_Value("@p10", "B", 0)
            cExecute.sqlParameter_Value("@p11", "NM", System.DBNull.Value)
            cExecute.sqlParameter_Value("@p12", "NM", System.DBNull.Value)
            cExecute.sqlParameter_Value("@p13", "B", 0)
            cExecute.sqlParameter_Value("@p14", "NV", Trim(UserName & ""))
            cExecute.sqlParameter_Value("@p15", "D", Now)

            ' The command runs between BeginTransaction and Commit, so a failed insert can be
            ' undone by the Rollback in the Catch.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
            App.msgBoxNew.msgSaveUnComplete()
        End Try


    End Sub

    ''' <summary>
    ''' Adds one PNT_ChangeSalary row holding the employee's current salary, NewSalary and a
    ''' snapshot of their organisation labels. It needs the Load handler to have run, because the
    ''' "Old" lookup uses the form-level da while the write uses its own helper das.
    ''' </summary>
    Public Sub InsertHistoryChangeSalary(ByVal NewSalary As Double, ByVal PersonID As Integer)
        Dim das As New Mydata(adoConn)
        Try
            ' Clearing may fail when the table is not in ds yet; the empty Catch ignores that on
            ' the first call.
            ds.Tables("ChangeSalary").Clear()
        Catch
        End Try

        ' Filtering on PersonID 0 brings in the columns of PNT_ChangeSalary for NewRow below, plus
        ' any stored rows with PersonID 0.
        sql = "select * from PNT_ChangeSalary where PersonID=" & 0
        das.GetDataset(ds, sql, "ChangeSalary")

        Dim drd As DataRow = ds.Tables("ChangeSalary").NewRow
        Try
            ds.Tables("Old").Clear()
        Catch
        End Try

        sql = "SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.Salary, " & _
              " PNT_Person.JGID, PNM_JG.JG, PNT_Person.Cmb1ID, PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE, " & _
              " PNT_Person.Cmb2ID, PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNT_Person.Cmb3ID, PNM_Cmb3.Cmb3NameT,  " & _
              "  PNM_Cmb3.Cmb3NameE, PNT_Person.Cmb4ID, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNT_Person.Cmb5ID,  " & _
              " PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNT_Person.cmb6ID, PNM_Cmb6.Cmb6Code, PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE,  " & _
              " PNT_Person.PositionID, PNM_Position.PositionNameT, PNM_Position.PositionNameE ,CASE WHEN TypeProcessSalary = 'D' THEN 'รายวัน' ELSE 'รายเดือน' END AS TypeProcess,PNT_Person.TypeProcessSalary   " & _
              "FROM    PNT_Person INNER JOIN  " & _
              " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
              " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
              " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN  " & _
              " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
              "PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN  " & _
              "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
              "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
              "PNM_JG ON PNT_Person.JGID = PNM_JG.JGID where (CompanyID IN(" & CompanyID & ")) and PNT_Person.PersonID=" & PersonID & WherePersonStatus1

        ' Reads the employee's current row, limited to the CompanyID list and the
        ' WherePersonStatus1 filter; an employee outside those gets no history row.
        da.GetDataset(ds, sql, "Old")

        If ds.Tables("Old").Rows.Count <> 0 Then

            drd.Item("PersonID") = ds.Tables("Old").Rows(0).Item("PersonID")
            ' Val of the value joined with "" turns a null salary into 0 and not into an error.
            drd.Item("OldSalary") = Val(ds.Tables("Old").Rows(0).Item("Salary") & "")
            drd.Item("NewSalary") = NewSalary
            drd.Item("ChangeDate") = ccbChangeDate.Value
            drd.Item("SaveDate") = ccbSaveDate.Value
            Try
                drd.Item("ClassChange") = "-"
                drd.Item("GradeChange") = "-"
            Catch ex As Exception
                drd.Item("ClassChange") = "-"
                drd.Item("GradeChange") = "-"
            End Try
            drd.Item("Comment1") = "* ปรับเงินเดือพนักงาน จากการการประเมินประจำปี " & cmbYear.Text & " ครั้งที่ " & ComboBox1.Text

            drd.Item("SalaryStatus") = 0

            drd.Item("JGOld") = ds.Tables("Old").Rows(0).Item("JG") & ""
            drd.Item("JGNew") = System.DBNull.Value
            drd.Item("TypeProcessOld") = ds.Tables("Old").Rows(0).Item("TypeProcess") & ""
            drd.Item("TypeProcessNew") = ds.Tables("Old").Rows(0).Item("TypeProcessSalary") & ""
            ' Builds one comma-separated text from the six group labels and names plus the
            ' position, e.g. labels "Dept","Sect" and names "HR","Pay" start it as "Dept HR,Sect
            ' Pay,". A null name joins as empty text.
            drd.Item("CmbT") = LabelT(0) & " " & ds.Tables("Old").Rows(0).Item("Cmb1NameT") & "," & LabelT(1) & " " & ds.Tables("Old").Rows(0).Item("Cmb2NameT") & "," & LabelT(2) & " " & ds.Tables("Old").Rows(0).Item("Cmb3NameT") & "," & LabelT(3) & " " & ds.Tables("Old").Rows(0).Item("Cmb4NameT") & "," & LabelT(4) & " " & ds.Tables("Old").Rows(0).Item("Cmb5NameT") & "," & LabelT(5) & " " & ds.Tables("Old").Rows(0).Item("Cmb6NameT") & "," & "ตำแหน่ง" & " " & ds.Tables("Old").Rows(0).Item("PositionNameT")
            drd.Item("CmbE") = LabelE(0) & " " & ds.Tables("Old").Rows(0).Item("Cmb1NameE") & "," & LabelE(1) & " " & ds.Tables("Old").Rows(0).Item("Cmb2NameE") & "," & LabelE(2) & " " & ds.Tables("Old").Rows(0).Item("Cmb3NameE") & "," & LabelE(3) & " " & ds.Tables("Old").Rows(0).Item("Cmb4NameE") & "," & LabelE(4) & " " & ds.Tables("Old").Rows(0).Item("Cmb5NameE") & "," & LabelE(5) & " " & ds.Tables("Old").Rows(0).Item("Cmb6NameE") & "," & "ตำแหน่ง" & " " & ds.Tables("Old").Rows(0).Item("PositionNameE")
            drd.Item("UserName") = UserID

            ds.Tables("ChangeSalary").Rows.Add(drd)
            ' Ending the current edit first means the new row is included when das.Update writes
            ' the table back.
            BindingContext(ds, "ChangeSalary").EndCurrentEdit()
            das.Update(ds, "ChangeSalary")
        End If

        Try
            ' Logs only when the salary actually changes: old 15000 and new 15750 writes a log
            ' entry, equal values write none. If "Old" came back empty, Rows(0) throws and the
            ' empty Catch skips the log.
            If Val(ds.Tables("Old").Rows(0).Item("Salary") & "") <> NewSalary Then
                SaveLogFile(ds.Tables("Old").Rows(0).Item("PersonCode"), 0, "ปรับเงินเดือพนักงาน จากการการประเมินประจำปี", Val(ds.Tables("Old").Rows(0).Item("Salary") & ""), NewSalary, "สถานะแก้ไข - เงินเดือนใหม่")
            End If
        Catch
        End Try

    End Sub

#End Region

#Region "GetData"

    ''' <summary>
    ''' Refills "EvaApproveData" with the approvals for the year in TYY and the round in ComboBox1
    ''' for the current company, narrowed by the optional group-code and employee-code ranges,
    ''' ordered by employee code.
    ''' </summary>
    Sub GetEvacheck()
        Try
            ds.Tables("EvaApproveData").Clear()
        Catch
        End Try
        sqlStr = "select PRT_EvaApprove.EvaluationApprove_ID,PRT_EvaApprove.EvaluationCheck_ID,PRT_EvaApprove.NumberEva,PRT_EvaApprove.Rank_no,PRT_EvaApprove.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT + ' ' + PNT_Person.LnameT as Name ,PNT_Person.FnameE + ' ' + PNT_Person.LnameE as NameE,PNT_PersonDetail.NickName,PNT_Person.StartDate,PNT_Person.BirthDate,PRT_EvaApprove.LevelID,PRT_EvaApprove.cmb1ID,PRT_EvaApprove.cmb2ID,PRT_EvaApprove.cmb3ID,PRT_EvaApprove.PositionID,PRT_EvaApprove.ServiceYear,PRT_EvaApprove.YearAge,PRT_EvaApprove.y1 ,PRT_EvaApprove.y2,PRT_EvaApprove.y3,PRT_EvaApprove.y4,PRT_EvaApprove.y5 ,PRT_EvaApprove.y6 ,PRT_EvaApprove.EvaYear,PRT_EvaApprove.ForPromotion,PRT_EvaApprove.Group_ ,PRT_EvaApprove.LevelNewID ,PRT_EvaApprove.CompanyID ,PRT_EvaApprove.LevelcurrentYear,PRT_EvaApprove.SalaryBase,PRT_EvaApprove.NewSalary,PRT_EvaApprove.NewSalaryRound,PRT_EvaApprove.Remark"
        sqlStr = sqlStr & " from PRT_EvaApprove "
        sqlStr = sqlStr & " Left JOIN PNT_Person on PNT_Person.PersonID = PRT_EvaApprove.PersonID "
        sqlStr = sqlStr & " Left JOIN  PNT_PersonDetail ON  PNT_Person.PersonID =  PNT_PersonDetail.PersonID "
        sqlStr = sqlStr & " Left JOIN  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
        sqlStr = sqlStr & " Left JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
        sqlStr = sqlStr & " Left JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
        sqlStr = sqlStr & " Left JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
        sqlStr = sqlStr & " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
        sqlStr = sqlStr & " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
        sqlStr = sqlStr & " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "
        sqlStr = sqlStr & " Left JOIN PNM_Level ON PNT_Person.LevelID =PNM_Level.LevelID "
        sqlStr = sqlStr & " Left JOIN PNM_Initial ON PNT_Person.InitialID =PNM_Initial.InitialID "

        ' The shared fragments WhereUser, WhereCompany and WherePersonStatus1 are joined directly
        ' after "where", so together they must form the start of a valid condition before " and
        ' EvaYear".
        If chkAll.Checked = True Then

            ' Val of the round text gives 0 for non-numeric text, which then matches NumberEva 0.
            sqlStr = sqlStr & " where " & WhereUser & WhereCompany & " and EvaYear = '" & Replace(TYY, "'", "''") & "' and NumberEva = " & Val(ComboBox1.Text) & "  and PRT_EvaApprove.CompanyID = " & CompanyID & " "

        Else
            sqlStr = sqlStr & " where " & WhereUser & WhereCompany & WherePersonStatus1 & " and EvaYear = '" & Replace(TYY, "'", "''") & "' and NumberEva = " & Val(ComboBox1.Text) & "  and PRT_EvaApprove.CompanyID = " & CompanyID & " "

        End If

        If Trim(cmbGroup2.Text) <> "" Then
            ' A range needs both bounds; if either is blank, the group filter is dropped even
            ' though a group is chosen.
            If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then
            Else
                Dim limitFrom As String = Replace(cmbLimit21.Value & "", "'", "''")
                Dim limitTo As String = Replace(cmbLimit22.Value & "", "'", "''")
                ' Values 1 to 6 compare the matching PNM_cmbN code and 7 the position code, as
                ' text in the database collation. Any other value adds nothing. Example: group 3
                ' with bounds A100 and A199 keeps cmb3Code from A100 to A199 inclusive.
                Select Case cmbGroup2.Value
                    Case 1
                        sqlStr = sqlStr & " and PNM_cmb1.cmb1Code >= '" & limitFrom & "' and PNM_cmb1.cmb1Code <= '" & limitTo & "'  "
                    Case 2
                        sqlStr = sqlStr & " and PNM_cmb2.cmb2Code >= '" & limitFrom & "' and PNM_cmb2.cmb2Code <= '" & limitTo & "' "
                    Case 3
                        sqlStr = sqlStr & " and PNM_cmb3.cmb3Code  >= '" & limitFrom & "' and PNM_cmb3.cmb3Code <= '" & limitTo & "' "
                    Case 4
                        sqlStr = sqlStr & " and PNM_cmb4.cmb4Code >= '" & limitFrom & "' and PNM_cmb4.cmb4Code <= '" & limitTo & "' "
                    Case 5
                        sqlStr = sqlStr & " and PNM_cmb5.cmb5Code  >= '" & limitFrom & "' and PNM_cmb5.cmb5Code <= '" & limitTo & "' "
                    Case 6
                        sqlStr = sqlStr & " and PNM_cmb6.cmb6Code >= '" & limitFrom & "' and PNM_cmb6.cmb6Code <= '" & limitTo & "' "
                    Case 7
                        sqlStr = sqlStr & " and PNM_Position.PositionCode >= '" & limitFrom & "' and PNM_Position.PositionCode  <= '" & limitTo & "' "
                End Select
            End If
        End If


        If Trim(cmbPerson11.Text) <> "" Or Trim(cmbPerson22.Text) <> "" Then
            ' Only a start code gives an exact match; both codes give an inclusive range; only an
            ' end code falls through both branches and adds no filter.
            If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then
                sqlStr = sqlStr & " and PNT_Person.PersonCode = '" & Replace(cmbPerson11.Text, "'", "''") & "'"

            ElseIf Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "" Then
                sqlStr = sqlStr & " and PNT_Person.PersonCode >= '" & Replace(cmbPerson11.Text, "'", "''") & "' and PNT_Person.PersonCode <= '" & Replace(cmbPerson22.Text, "'", "''") & "'"

            End If
        End If
        sqlStr = sqlStr & " order by  PNT_Person.PersonCode"
        da.GetDataset(ds, sqlStr, "EvaApproveData")

    End Sub

#End Region

    ''' <summary>
    ''' Makes the data objects the handlers read and fills the years (the company's pay years, this
    ''' year first chosen), round 1, today's dates for the transfer and salary history, the group
    ''' labels and the employees of the range pickers, as the promotion check beside it does. Only ออก
    ''' works until แสดง has listed the approval.
    ''' </summary>
    Private Sub frmApprovePromotion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        da = New Mydata(adoConn)
        ds = New DataSet
        Me.Dock = DockStyle.Fill
        ' Years are inserted in query order, so the list runs from oldest to newest; setting the
        ' text to the current year below works even when that year is not in the list.
        da.GetDataset(ds, "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear ", "Year")
        For i As Integer = 0 To ds.Tables("Year").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Year").Rows(i).Item("SetPeriodYear"))
        Next
        cmbYear.Text = Now.Year.ToString
        ComboBox1.SelectedIndex = 0
        ccbChangeDate.Value = Now
        ccbSaveDate.Value = Now
        ComboPayroll.GetLabelGroup(ds, da)
        cmbGroup2.SetDataBinding(ds, "LabelGroup")
        ' The employee pickers use the same user, company, status and delete filters, so only
        ' employees passing them can be chosen as range bounds.
        da.GetDataset(ds, "select PersonID,PersonCode,FnameT,LnameT from PNT_Person where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode", "Person")
        cmbPerson11.SetDataBinding(ds, "Person")
        cmbPerson22.SetDataBinding(ds, "Person")
        ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.United, CkAdd(190), CkEdit(190), CkDel(190))
    End Sub

    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' IndexOf is zero-based, hence the +1: cases 4, 5 and 13 are the fourth, fifth and
        ' thirteenth buttons, and reordering the toolbar changes which action each button runs.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 4
                SaveData()
                ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.United, CkAdd(190), CkEdit(190), CkDel(190))
            Case 5
                ' Cancel empties the listed "EvaData" rows and locks GroupBox2 again, the reverse
                ' of what btnShow_Click does.
                ds.Tables("EvaData").Clear()
                GroupBox2.Enabled = False
                ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.United, CkAdd(190), CkEdit(190), CkDel(190))
            Case 13
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Loads the list through GetdataPeriodPromotion, then unlocks GroupBox2 and puts the toolbar
    ''' in Add mode, so save and cancel become available only after a list is shown.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        GetdataPeriodPromotion()
        GroupBox2.Enabled = True
        ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.Add, CkAdd(190), CkEdit(190), CkDel(190))
    End Sub


End Class
