' Reads the company's two evaluation periods and lists the promotion approval rows for the chosen
' year and round. The list is filtered by user, company, optional person status, a group code
' range and a person code range. When matching rows already exist, the user either views them in
' GridEX1, or deletes exactly those rows and calls C_CalApprovePromotion. GetPerson builds the
' select and a parallel WHERE text, so ClearApproveYear removes the same set the select found.
' GetPerson reads ClearFailed right after ClearApproveYear sets it, and Option Compare Text makes
' the string comparisons here case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Imports ClosedXML.Excel
Partial Public Class frmApprovePromotion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Round number taken from ComboBox1 in GetPerson; it picks which period's months filter start
    ''' dates and is matched against NumberEva.
    ''' </summary>
    Dim TNO As Integer
    ''' <summary>
    ''' Set by ClearApproveYear and read by GetPerson straight afterwards, so the calculation runs
    ''' only after a delete that committed.
    ''' </summary>
    Dim ClearFailed As Boolean

    Public Sub GetdataPeriodPromotion()
        Dim ENM1, ENM2 As String
        Dim STD1, STD2, ENDD1, ENDD2 As Integer
        Dim STM1, STM2 As String
        ' A table not yet in ds comes back as Nothing, and Clear then throws; the empty Catch
        ' covers that first call so GetDataset can fill the table afresh.
        Try
            ds.Tables("SetPeriodEva").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select * from PRM_SetPeriodEva where CompanyID =" & CompanyID
        da.GetDataset(ds, sqlStr, "SetPeriodEva")
        ' Only the first settings row is read. With no row, the defaults give round 1 as July to
        ' December and round 2 as January to June.
        If ds.Tables("SetPeriodEva").Rows.Count <> 0 Then
            STD1 = ds.Tables("SetPeriodEva").Rows(0).Item("StartDateP1")
            STM1 = ds.Tables("SetPeriodEva").Rows(0).Item("StartMonthP1")
            ENDD1 = ds.Tables("SetPeriodEva").Rows(0).Item("EndDateP1")
            ENM1 = ds.Tables("SetPeriodEva").Rows(0).Item("EndMonthP1")
            STD2 = ds.Tables("SetPeriodEva").Rows(0).Item("StartDateP2")
            STM2 = ds.Tables("SetPeriodEva").Rows(0).Item("StartMonthP2")
            ENDD2 = ds.Tables("SetPeriodEva").Rows(0).Item("EndDateP2")
            ENM2 = ds.Tables("SetPeriodEva").Rows(0).Item("EndMonthP2")


        Else
            STD1 = 1
            STM1 = "07"
            ENDD1 = 31
            ENM1 = "12"
            STD2 = 1
            STM2 = "01"
            ENDD2 = 30
            ENM2 = "06"
        End If

        ' Only the four month strings go on; the day values read above are not passed to
        ' GetPerson.
        GetPerson(STM1, ENM1, STM2, ENM2)


    End Sub
    Public Sub GetPerson(ByVal STMonth1 As String, ByVal ENMonth1 As String, ByVal STMonth2 As String, ByVal ENMonth2 As String)
        ' An empty year stops before any query or delete runs.
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + Tmsg.ปี + " " + Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim WhereDelete As String = ""
        Dim WhereDeletePerson As String = ""
        Dim whereSTMonth = ""
        TYY = Trim(cmbYear.Text)
        ' The combo text is converted implicitly to Integer here.
        TNO = Trim(ComboBox1.Text)
        ' Any round other than 1 uses the second period. With the defaults, round 1 gives
        ' MONTH(StartDate) between '07' and '12', so a person who started in September matches; a
        ' start month above the end month matches no rows.
        If TNO = 1 Then
            whereSTMonth = " and MONTH(PNT_Person.StartDate) between '" + SqlText(STMonth1) + "' and '" + SqlText(ENMonth1) + "'"
        Else
            whereSTMonth = " and MONTH(PNT_Person.StartDate) between '" + SqlText(STMonth2) + "' and '" + SqlText(ENMonth2) + "'"
        End If

        Try
            ds.Tables("EvaApprove").Clear()
        Catch ex As Exception
        End Try
        Try
            ds.Tables("EvaData").Clear()
        Catch ex As Exception
        End Try


        ' The grid columns come from PRT_EvaApprove itself, and only names, nickname and dates
        ' come from the person tables.
        sqlStr = "select PRT_EvaApprove.EvaluationApprove_ID,PRT_EvaApprove.EvaluationCheck_ID,PRT_EvaApprove.NumberEva,PRT_EvaApprove.Rank_no,PRT_EvaApprove.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT + ' ' + PNT_Person.LnameT as Name ,PNT_Person.FnameE + ' ' + PNT_Person.LnameE as NameE,PNT_PersonDetail.NickName,PNT_Person.StartDate,PNT_Person.BirthDate," _
                & "PRT_EvaApprove.LevelID,PRT_EvaApprove.LevelName,PRT_EvaApprove.cmb1ID,PRT_EvaApprove.Cmb1Name,PRT_EvaApprove.cmb2ID,PRT_EvaApprove.Cmb2Name," _
                & "PRT_EvaApprove.cmb3ID,PRT_EvaApprove.Cmb3Name,PRT_EvaApprove.PositionID,PRT_EvaApprove.PositionName," _
                & "PRT_EvaApprove.ServiceYear,PRT_EvaApprove.YearAge,PRT_EvaApprove.y1 ,PRT_EvaApprove.y2,PRT_EvaApprove.y3,PRT_EvaApprove.y4,PRT_EvaApprove.y5 ," _
            & "PRT_EvaApprove.EvaYear,PRT_EvaApprove.ForPromotion,PRT_EvaApprove.Group_ " _
            & " from PRT_EvaApprove "
        ' Left joins keep approval rows even without a matching person. The lookup tables are
        ' joined so the group code filters below can refer to them.
        sqlStr &= " Left JOIN PNT_Person on PNT_Person.PersonID = PRT_EvaApprove.PersonID "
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
        ' When chkAll is ticked, WherePersonStatus1 is left out, so persons of every status are
        ' included.
        If chkAll.Checked = True Then

            sqlStr &= " where " & WhereUser & WhereCompany & " and EvaYear = '" & TYY.Replace("'", "''") & "' and NumberEva = " & TNO & " and PRT_EvaApprove.CompanyID = " & CompanyID & whereSTMonth

            ' The delete filter is built from the same pieces as the select filter. Every
            ' condition added to one must also be added to the other, or Yes would delete rows the
            ' user never saw.
            WhereDeletePerson = " where " & WhereUser & WhereCompany & " and EvaYear = '" & TYY.Replace("'", "''") & "' and NumberEva = " & TNO & "  and PRT_EvaApprove.CompanyID = " & CompanyID & whereSTMonth
        Else

            sqlStr &= " where " & WhereUser & WhereCompany & WherePersonStatus1 & " and EvaYear = '" & TYY.Replace("'", "''") & "' and NumberEva = " & TNO & "  and PRT_EvaApprove.CompanyID = " & CompanyID & whereSTMonth
            WhereDeletePerson = " where " & WhereUser & WhereCompany & WherePersonStatus1 & " and EvaYear = '" & TYY.Replace("'", "''") & "' and NumberEva = " & TNO & "  and PRT_EvaApprove.CompanyID = " & CompanyID & whereSTMonth
        End If

        ' The group range applies only when a group and both limits are filled. Values 1 to 6 pick
        ' the matching cmb code and 7 the position code; any other value adds nothing. For
        ' example, group 3 with limits A01 and A09 keeps cmb3Code from A01 to A09 inclusive,
        ' compared as text.
        If Trim(cmbGroup2.Text) <> "" Then
            If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then
            Else
                Select Case cmbGroup2.Value
                    Case 1
                        sqlStr += " and PNM_cmb1.cmb1Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb1.cmb1Code <= '" & SqlText(cmbLimit22.Value) & "'  "
                        WhereDeletePerson += " and PNM_cmb1.cmb1Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb1.cmb1Code <= '" & SqlText(cmbLimit22.Value) & "'  "
                    Case 2
                        sqlStr += " and PNM_cmb2.cmb2Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb2.cmb2Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        WhereDeletePerson += " and PNM_cmb2.cmb2Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb2.cmb2Code <= '" & SqlText(cmbLimit22.Value) & "' "
                    Case 3
                        sqlStr += " and PNM_cmb3.cmb3Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb3.cmb3Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        WhereDeletePerson += " and PNM_cmb3.cmb3Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb3.cmb3Code <= '" & SqlText(cmbLimit22.Value) & "' "
                    Case 4
                        sqlStr += " and PNM_cmb4.cmb4Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb4.cmb4Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        WhereDeletePerson += " and PNM_cmb4.cmb4Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb4.cmb4Code <= '" & SqlText(cmbLimit22.Value) & "' "
                    Case 5
                        sqlStr += " and PNM_cmb5.cmb5Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb5.cmb5Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        WhereDeletePerson += " and PNM_cmb5.cmb5Code  >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb5.cmb5Code <= '" & SqlText(cmbLimit22.Value) & "' "
                    Case 6
                        sqlStr += " and PNM_cmb6.cmb6Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb6.cmb6Code <= '" & SqlText(cmbLimit22.Value) & "' "
                        WhereDeletePerson += " and PNM_cmb6.cmb6Code >= '" & SqlText(cmbLimit21.Value) & "' and PNM_cmb6.cmb6Code <= '" & SqlText(cmbLimit22.Value) & "' "
                    Case 7
                        sqlStr += " and PNM_Position.PositionCode >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Position.PositionCode  <= '" & SqlText(cmbLimit22.Value) & "' "
                        WhereDeletePerson += " and PNM_Position.PositionCode >= '" & SqlText(cmbLimit21.Value) & "' and PNM_Position.PositionCode  <= '" & SqlText(cmbLimit22.Value) & "' "
                End Select
            End If
        End If

        ' A first code alone gives an exact match, and both codes give an inclusive range. A
        ' second code alone adds no condition.
        If Trim(cmbPerson11.Text) <> "" Or Trim(cmbPerson22.Text) <> "" Then
            If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then
                sqlStr += " and PNT_Person.PersonCode = '" & cmbPerson11.Text.Replace("'", "''") & "'"
                WhereDeletePerson += " and PNT_Person.PersonCode = '" & cmbPerson11.Text.Replace("'", "''") & "'"
            ElseIf Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "" Then
                sqlStr += " and PNT_Person.PersonCode" & " >= '" & cmbPerson11.Text.Replace("'", "''") & "'" & " and PNT_Person.PersonCode <= '" & cmbPerson22.Text.Replace("'", "''") & "'"
                WhereDeletePerson += " and PNT_Person.PersonCode" & " >= '" & cmbPerson11.Text.Replace("'", "''") & "'" & " and PNT_Person.PersonCode <= '" & cmbPerson22.Text.Replace("'", "''") & "'"
            End If

        End If
        ' Sorting by person code keeps the grid order stable.
        sqlStr &= " order by  PNT_Person.PersonCode"
        da.GetDataset(ds, sqlStr, "EvaApprove")
        If ds.Tables("EvaApprove").Rows.Count <> 0 Then
            ' Existing rows for the filter trigger the prompt. No shows them unchanged; Yes
            ' deletes them and calls the calculation again.
            If MsgBox("มีการประมวล Report for Approval ในปี " + cmbYear.Text + " เรียบร้อยแล้ว ต้องการประมวล Report for Approval ใหม่หรือไม่", MsgBoxStyle.YesNo, "ข้อความ") = MsgBoxResult.No Then

                GridEX1.Refetch()
                GridEX1.Refresh()
                GridEX1.DataSource = ds.Tables("EvaApprove")

            Else
                Call ClearApproveYear(WhereDeletePerson)
                ' If the delete failed and rolled back, the calculation is skipped, so it never
                ' runs over the old rows.
                If Not ClearFailed Then Call C_CalApprovePromotion(STMonth1, ENMonth1, STMonth2, ENMonth2)

            End If
        Else
            ' With no existing rows there is nothing to delete, so the calculation runs without a
            ' prompt.
            Call C_CalApprovePromotion(STMonth1, ENMonth1, STMonth2, ENMonth2)
        End If

    End Sub
    ''' <summary>
    ''' Deletes the approval rows that match the given filter inside a
    ''' transaction. On error, the message is shown first and then the work is rolled back.
    ''' </summary>
    Public Sub ClearApproveYear(ByVal Whdelete As String)
        '''' ลบข้อมูล ประเมิน
        ClearFailed = False
        ' A new connExecute is created on every call, so each delete runs in its own transaction.
        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()
            ' Year, round and the other limits come from the filter built in GetPerson, so the
            ' joins here must match those of its select.
            sql = "Delete PRT_EvaApprove from PRT_EvaApprove Left JOIN PNT_Person on PNT_Person.PersonID = PRT_EvaApprove.PersonID " _
                & " Left JOIN PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID Left JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID " _
                & " Left JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID Left JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID Left JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " _
                & " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " _
                & " Left JOIN PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID Left JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & Whdelete
            ' The statement is set first and the command and transaction attached before
            ' executing. The delete then commits or rolls back as one unit.
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

        Catch ex As Exception
            ' The flag is set before the message box, so GetPerson sees the failure however the
            ' dialog is closed.
            ClearFailed = True
            MessageBox.Show(ex.Message)
            cExecute.Rollback()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, for example A'B
    ''' becomes A''B. Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

End Class
