' Builds a promotion-review grid with one row per employee who passes the form's filters. Each row
' holds the person's details, their grades for the five years before TYY, and a text that depends
' on their start month. C_CalmainPromotion first prepares and binds the EvaData table in the
' shared DataSet, then builds the person query from the filter controls and loads the grade,
' grade-promotion, experience and level-start tables. It then loops over the people, updating a
' progress bar and passing each person's rows to CalForPromotion. TYY must already hold a numeric
' year, because the captions and queries call CDbl on it.
Option Compare Text
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Math
Imports Microsoft.Office.Interop
Imports GotXtraCC
Partial Public Class frmCheckPromotion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filter and display controls. The person combos bound a PersonCode range, cmbGroup2 picks
    ''' which code column the cmbLimit21/cmbLimit22 range applies to, and xgp1/xgp2 with
    ''' XtraProgressBar1 show progress during the loop.
    ''' </summary>
    Friend WithEvents cmbPerson22 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson11 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit21 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit22 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents xgp1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents xgp2 As mdobler.XPCommonControls.XPGradientPanel

    ''' <summary>
    ''' Data helper whose GetDataset fills a named table of ds from a SQL string.
    ''' </summary>
    Dim da As Mydata

    ''' <summary>
    ''' Shared DataSet that keeps EvaData, EvaCheck and the lookup tables between calls, so each run
    ''' clears and refills them rather than creating new ones.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Evaluation year as text. The y1..y5 captions and the grade-year window are both counted back
    ''' from it, so a non-numeric value makes CDbl throw.
    ''' </summary>
    Dim TYY As String

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a '...' SQL literal, so O'Neil becomes
    ''' O''Neil. Appending "" turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlQuote(ByVal value As Object) As String
        Return Replace(value & "", "'", "''")
    End Function

    ''' <summary>
    ''' The month bounds are compared as text with the two-digit "MM" form of each start date. They
    ''' therefore need two digits, such as "01" and "06", so that "02" falls inside that range.
    ''' </summary>
    Sub C_CalmainPromotion(ByVal STMonth1 As String, ByVal ENMonth1 As String, _
                           ByVal STMonth2 As String, ByVal ENMonth2 As String)

        ' Slot 0 holds the total number of people and slot 1 holds the number processed so far;
        ' these drive the progress percentage.
        Dim xObjectArr(2) As Long
        Dim Promotion As String
        Dim GroupEi As String
        Dim GroupText As String
        Dim LevelCurrentYear As Integer

        Dim DataDR, DataCheck As DataRow
        Dim GradekubotaRows(), GradekubotaAllRows(), LevelStartRows() As DataRow
        Dim StartMonth As String
        Dim TDt As DataTable
        ' Defines the column layout the grid binds to; the y1..y5 and ForPromotion columns are
        ' filled per person in the loop.
        TDt = New DataTable()
        TDt.TableName = "EvaData"
        TDt.Columns.Add(New DataColumn("EvaYear", GetType(String)))
        TDt.Columns.Add(New DataColumn("Rank_no", GetType(Integer)))
        TDt.Columns.Add(New DataColumn("PersonID", GetType(Integer)))
        TDt.Columns.Add(New DataColumn("PersonCode", GetType(String)))
        TDt.Columns.Add(New DataColumn("Name", GetType(String)))
        TDt.Columns.Add(New DataColumn("NickName", GetType(String)))
        TDt.Columns.Add(New DataColumn("LevelID", GetType(Decimal)))
        TDt.Columns.Add(New DataColumn("LevelName", GetType(String)))
        TDt.Columns.Add(New DataColumn("cmb1ID", GetType(Decimal)))
        TDt.Columns.Add(New DataColumn("cmb1Name", GetType(String)))
        TDt.Columns.Add(New DataColumn("cmb2ID", GetType(Decimal)))
        TDt.Columns.Add(New DataColumn("cmb2Name", GetType(String)))
        TDt.Columns.Add(New DataColumn("cmb3ID", GetType(Decimal)))
        TDt.Columns.Add(New DataColumn("cmb3Name", GetType(String)))
        TDt.Columns.Add(New DataColumn("PositionID", GetType(Decimal)))
        TDt.Columns.Add(New DataColumn("PositionNameE", GetType(String)))
        TDt.Columns.Add(New DataColumn("Startdate", GetType(DateTime)))
        TDt.Columns.Add(New DataColumn("ServiceYear", GetType(String)))
        TDt.Columns.Add(New DataColumn("Birthdate", GetType(DateTime)))
        TDt.Columns.Add(New DataColumn("YearAge", GetType(String)))
        TDt.Columns.Add(New DataColumn("EvaSheetPoint", GetType(String)))
        TDt.Columns.Add(New DataColumn("EvaGrade", GetType(String)))
        TDt.Columns.Add(New DataColumn("y1", GetType(String)))
        TDt.Columns.Add(New DataColumn("y2", GetType(String)))
        TDt.Columns.Add(New DataColumn("y3", GetType(String)))
        TDt.Columns.Add(New DataColumn("y4", GetType(String)))
        TDt.Columns.Add(New DataColumn("y5", GetType(String)))
        TDt.Columns.Add(New DataColumn("ForPromotion", GetType(String)))
        TDt.Columns.Add(New DataColumn("CompanyID", GetType(Integer)))
        TDt.Columns.Add(New DataColumn("Group_", GetType(String)))
        TDt.Columns.Add(New DataColumn("LevelcurrentYear", GetType(String)))
        ' On a later call EvaData is already in the DataSet, so Add throws; that table is emptied
        ' and the rows below go into it, not into TDt.
        Try

            ds.Tables.Add(TDt)

        Catch ex As Exception
            ds.Tables("EvaData").Clear()
        End Try

        ' Binds to whichever EvaData table is in ds, either the new TDt or the table kept from an
        ' earlier call.
        Me.GridEX1.SetDataBinding(ds, "EvaData")
        ' Captions run from TYY-5 to TYY-1, so with TYY "2024", y1 shows 2019 and y5 shows 2023,
        ' matching the slot formula used in the loop.
        Me.GridEX1.RootTable.Columns("y1").Caption = CDbl(TYY) - 5
        Me.GridEX1.RootTable.Columns("y2").Caption = CDbl(TYY) - 4
        Me.GridEX1.RootTable.Columns("y3").Caption = CDbl(TYY) - 3
        Me.GridEX1.RootTable.Columns("y4").Caption = CDbl(TYY) - 2
        Me.GridEX1.RootTable.Columns("y5").Caption = CDbl(TYY) - 1

        GetCombo()

        Try
            ' The first time this runs, ds has no EvaCheck table, so the indexer returns Nothing
            ' and Clear throws; the empty Catch ignores that, and the same pattern is repeated for
            ' each lookup table below.
            ds.Tables("EvaCheck").Clear()
        Catch ex As Exception
        End Try

        ' The user-defined date function gives age and years of service as of today, and start day
        ' and month are selected alongside the joined level, cmb and position names.
        sqlStr = "select " & UserFunction & "date1(BirthDate, GETDATE()) AS YearAge," & UserFunction & "date1(StartDate, GETDATE()) AS ServiceYear , PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT + ' ' + PNT_Person.LnameT as Name ,PNT_Person.FnameE + ' ' + PNT_Person.LnameE as NameE,PNT_PersonDetail.NickName,PNT_Person.StartDate,PNT_Person.BirthDate,PNT_Person.LevelID,PNM_Level.LevelCode,PNM_Level.LevelT,PNM_Level.LevelE,PNT_Person.cmb1ID,PNM_cmb1.cmb1Code,PNM_cmb1.cmb1NameT,PNM_cmb1.cmb1NameE,PNT_Person.cmb2ID,PNM_cmb2.cmb2Code,PNM_cmb2.cmb2NameT,PNM_cmb2.cmb2NameE,PNT_Person.cmb3ID,PNM_cmb3.cmb3Code,PNM_cmb3.cmb3NameT,PNM_cmb3.cmb3NameE,PNT_Person.PositionID,PNM_Position.PositionCode,PNM_Position.PositionNameT,PNM_Position.PositionNameE , DAY(PNT_Person.StartDate) As STDay, Month(PNT_Person.StartDate) As STMonth "


        sqlStr = sqlStr & " from PNT_Person "
        sqlStr = sqlStr & " Left JOIN  PNT_PersonDetail ON  PNT_Person.PersonID =  PNT_PersonDetail.PersonID "
        sqlStr = sqlStr & " Left JOIN  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
        sqlStr = sqlStr & " Left JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
        sqlStr = sqlStr & " Left JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
        sqlStr = sqlStr & " Left JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
        ' Cmb4 to Cmb6 are joined only so the group filter below can compare against their codes.
        sqlStr = sqlStr & " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
        sqlStr = sqlStr & " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
        sqlStr = sqlStr & " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "
        sqlStr = sqlStr & " Left JOIN PNM_Level ON PNT_Person.LevelID =PNM_Level.LevelID "
        sqlStr = sqlStr & " Left JOIN PNM_Initial ON PNT_Person.InitialID =PNM_Initial.InitialID "

        If chkAll.Checked = True Then


            sqlStr = sqlStr & " where " & WhereUser & WhereCompany & WherePersonStatus1
        End If
        If Trim(cmbGroup2.Text) <> "" Then
            ' A range filter needs both bounds. If either limit is blank, no group condition is
            ' added.
            If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then
            Else


                ' Values 1 to 6 pick a cmb code column and 7 picks the position code. Any other
                ' value adds no condition. Both bounds are inclusive text comparisons.
                Select Case cmbGroup2.Value
                    Case 1

                        sqlStr = sqlStr & " and PNM_cmb1.cmb1Code >= '" & SqlQuote(cmbLimit21.Value) & "' and PNM_cmb1.cmb1Code <= '" & SqlQuote(cmbLimit22.Value) & "'  "
                    Case 2
                        sqlStr = sqlStr & " and PNM_cmb2.cmb2Code >= '" & SqlQuote(cmbLimit21.Value) & "' and PNM_cmb2.cmb2Code <= '" & SqlQuote(cmbLimit22.Value) & "' "
                    Case 3
                        sqlStr = sqlStr & " and PNM_cmb3.cmb3Code  >= '" & SqlQuote(cmbLimit21.Value) & "' and PNM_cmb3.cmb3Code <= '" & SqlQuote(cmbLimit22.Value) & "' "
                    Case 4
                        sqlStr = sqlStr & " and PNM_cmb4.cmb4Code >= '" & SqlQuote(cmbLimit21.Value) & "' and PNM_cmb4.cmb4Code <= '" & SqlQuote(cmbLimit22.Value) & "' "
                    Case 5
                        sqlStr = sqlStr & " and PNM_cmb5.cmb5Code  >= '" & SqlQuote(cmbLimit21.Value) & "' and PNM_cmb5.cmb5Code <= '" & SqlQuote(cmbLimit22.Value) & "' "
                    Case 6
                        sqlStr = sqlStr & " and PNM_cmb6.cmb6Code >= '" & SqlQuote(cmbLimit21.Value) & "' and PNM_cmb6.cmb6Code <= '" & SqlQuote(cmbLimit22.Value) & "' "
                    Case 7
                        sqlStr = sqlStr & " and PNM_Position.PositionCode >= '" & SqlQuote(cmbLimit21.Value) & "' and PNM_Position.PositionCode  <= '" & SqlQuote(cmbLimit22.Value) & "' "

                End Select
            End If
        End If

        ' With only the first code filled, the filter is an exact PersonCode match. With both
        ' filled, it is an inclusive range. With only the second filled, nothing is added.
        If Trim(cmbPerson11.Text) <> "" Or Trim(cmbPerson22.Text) <> "" Then
            If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then
                sqlStr = sqlStr & " and PNT_Person.PersonCode = '" & SqlQuote(cmbPerson11.Text) & "'"
            ElseIf Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "" Then
                sqlStr = sqlStr & " and PNT_Person.PersonCode >= '" & SqlQuote(cmbPerson11.Text) & "' and PNT_Person.PersonCode <= '" & SqlQuote(cmbPerson22.Text) & "'"

            End If
        End If
        ' Ordering by PersonCode fixes the Rank_no sequence assigned in the loop.
        sqlStr = sqlStr & " order by  PNT_Person.PersonCode"
        da.GetDataset(ds, sqlStr, "EvaCheck")

        Try
            ds.Tables("Gradekubota").Clear()
        Catch ex As Exception
        End Try

        ' Rows are sorted newest year first. GradeYear is
        ' compared as text against TYY-5.
        sqlStr = "select * from PRT_Gradekubota where CompanyID =" & CompanyID & " and GradeYear >='" & CStr(CDbl(TYY) - 5) & "' Order by GradeYear Desc"
        da.GetDataset(ds, sqlStr, "Gradekubota")

        Try
            ds.Tables("GradekubotaALL").Clear()
        Catch ex As Exception
        End Try
        ' Holds every non-'-' grade for the company, oldest first, in contrast to the five-year
        ' window loaded above.
        sqlStr = "select * from PRT_Gradekubota where CompanyID =" & CompanyID & " and Grade <> '-' Order by GradeYear Asc"
        da.GetDataset(ds, sqlStr, "GradekubotaALL")

        Try
            ds.Tables("gradepromotion").Clear()
        Catch ex As Exception

        End Try
        ' Promotion rules for the company, highest Score first.
        sqlStr = "select * from PRM_gradepromotion where CompanyID =" & CompanyID & " Order by Score Desc"
        da.GetDataset(ds, sqlStr, "gradepromotion")

        Try
            ds.Tables("Experience").Clear()
        Catch ex As Exception

        End Try
        sqlStr = "select * from PRM_Experience where CompanyID =" & CompanyID & " Order by Ord Asc"
        da.GetDataset(ds, sqlStr, "Experience")

        Try
            ds.Tables("LevelData").Clear()
        Catch ex As Exception

        End Try
        ' Level start rows for all persons, filtered per person later with Select.
        sqlStr = "select * from PRT_LevelStart Order by Personid "
        da.GetDataset(ds, sqlStr, "LevelData")

        ' Running 1-based rank given to each person in query order.
        Dim runint As Integer
        runint = 0
        xObjectArr(0) = 0
        xObjectArr(1) = 0
        xObjectArr(2) = 0

        xObjectArr(0) = ds.Tables("EvaCheck").Rows.Count

        Me.xgp1.Visible = True
        Me.xgp2.Visible = True
        Me.XtraProgressBar1.BarValue = 0
        ' Each EvaCheck row yields exactly one EvaData row, whatever CalForPromotion leaves in its
        ' outputs.
        For Each DataCheck In ds.Tables("EvaCheck").Rows
            ' Lets the form repaint the progress bar while the loop runs on the UI thread.
            System.Windows.Forms.Application.DoEvents()
            xObjectArr(1) = xObjectArr(1) + 1
            If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                ' Percentage done, truncated: 3 of 8 people gives Int(37.5) = 37. Updates stop
                ' once BarValue reaches BarMax.
                Me.XtraProgressBar1.BarValue = CInt(Int(CDbl(xObjectArr(1)) / CDbl(xObjectArr(0)) * 100))
                Me.XtraProgressBar1.TextBegin = DataCheck.Item("PersonCode") & "  "
                Me.XtraProgressBar1.BarPerformStep(False)

            End If
            GroupEi = ""
            runint = runint + 1

            ' The three lookups pull only this person's rows out of the preloaded tables, so the
            ' database is not queried again per person.
            GradekubotaRows = ds.Tables("Gradekubota").Select("Personid=" & DataCheck.Item("PersonID"))
            GradekubotaAllRows = ds.Tables("GradekubotaAll").Select("Personid=" & DataCheck.Item("PersonID"))
            LevelStartRows = ds.Tables("LevelData").Select("Personid=" & DataCheck.Item("PersonID"))

            DataDR = ds.Tables("EvaData").NewRow
            ' Every row records the year chosen in cmbYear, which is separate from TYY.
            DataDR("EvaYear") = Trim(cmbYear.Text & "")
            DataDR("Rank_no") = runint
            DataDR("PersonID") = DataCheck.Item("PersonID")
            DataDR("PersonCode") = DataCheck.Item("PersonCode")
            DataDR("Name") = DataCheck.Item("NameE")
            DataDR("NickName") = DataCheck.Item("NickName")
            DataDR("LevelID") = DataCheck.Item("LevelID")
            DataDR("LevelName") = DataCheck.Item("LevelE")
            DataDR("cmb1ID") = DataCheck.Item("cmb1ID")
            DataDR("cmb1Name") = DataCheck.Item("cmb1NameT")
            DataDR("cmb2ID") = DataCheck.Item("cmb2ID")
            DataDR("cmb2Name") = DataCheck.Item("cmb2NameT")
            DataDR("cmb3ID") = DataCheck.Item("cmb3ID")
            DataDR("cmb3Name") = DataCheck.Item("cmb3NameT")
            DataDR("PositionID") = DataCheck.Item("PositionID")
            DataDR("PositionNameE") = DataCheck.Item("PositionNameE")
            DataDR("Startdate") = DataCheck.Item("Startdate")
            DataDR("ServiceYear") = DataCheck.Item("ServiceYear")
            DataDR("Birthdate") = DataCheck.Item("Birthdate")
            DataDR("YearAge") = DataCheck.Item("YearAge")
            DataDR("EvaSheetPoint") = ""
            DataDR("EvaGrade") = ""


            ' When the person has grades, year slots with no grade stay DBNull. When they have
            ' none, all five are set to empty strings instead.
            If GradekubotaRows.Length <> 0 Then
                For i As Integer = 0 To GradekubotaRows.Length - 1
                    ' Each grade goes to the column of its year (y5 is TYY - 1), so a missing
                    ' year leaves its column empty and a grade of TYY or later is not shown.
                    Dim slot As Integer = CInt(Val(GradekubotaRows(i).Item("GradeYear") & "") - CDbl(TYY) + 6)
                    ' With TYY "2024", a GradeYear of 2023 gives slot 5 and 2019 gives slot 1. If
                    ' two rows share a year, the later one in the descending array overwrites the
                    ' earlier.
                    If slot >= 1 And slot <= 5 Then DataDR("y" & CStr(slot)) = GradekubotaRows(i).Item("Grade")
                Next
            Else
                DataDR("y1") = ""
                DataDR("y2") = ""
                DataDR("y3") = ""
                DataDR("y4") = ""
                DataDR("y5") = ""

            End If


            ' Two-digit month text such as "03", compared as text against the bounds passed in.
            StartMonth = Format(DataCheck.Item("StartDate"), "MM")
            ' Start months inside the first window get the February text, and all others,
            ' including months in the second window, get the August text. STMonth2 and ENMonth2
            ' are not used.
            If StartMonth >= STMonth1 And StartMonth <= ENMonth1 Then

                GroupEi = "Consider level up at Feb-" & TYY & " , if this year "
            Else
                GroupEi = "Consider level up at Aug-" & TYY & " , if this year "
            End If

            ' Receives the level name, the full and windowed grade rows, the level-start rows, and
            ' the Feb/Aug prefix. Promotion, GroupText and LevelCurrentYear are then copied into
            ' the row exactly as they stand after the call.
            CalForPromotion(DataCheck.Item("LevelE"), GradekubotaAllRows, GradekubotaRows, LevelStartRows, GroupEi, CInt(DataCheck.Item("PersonID")), Promotion, GroupText, LevelCurrentYear)
            DataDR("ForPromotion") = Promotion
            DataDR("CompanyID") = CompanyID
            DataDR("Group_") = GroupText
            DataDR("LevelcurrentYear") = LevelCurrentYear
            ds.Tables("EvaData").Rows.Add(DataDR)
        Next
        ' Hides the progress panels and refetches so the grid shows the rows added to EvaData.
        Me.xgp1.Visible = False
        Me.xgp2.Visible = False
        Me.GridEX1.Refetch()
    End Sub

    ' CalForPromotion's code is not in this source.
    Private Sub CalForPromotion(ByVal LevelE As Object, ByVal GradekubotaAllRows() As DataRow, ByVal GradekubotaRows() As DataRow, ByVal LevelStartRows() As DataRow, ByVal GroupEi As String, ByVal PersonID As Integer, ByVal Promotion As String, ByVal GroupText As String, ByVal LevelCurrentYear As Integer)
    End Sub

    ' GetCombo's code is not in this source.
    Private Sub GetCombo()
    End Sub
End Class
