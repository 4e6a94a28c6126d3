' Builds the promotion approval list shown in GridEX1 for the evaluation year TYY.
' C_CalApprovePromotion first reads the people whose start month falls in the chosen range. It
' then reads their grades from TYY-6 onward and their evaluation checks for TYY. For each person
' with a grade in TYY it fills one EvaData row holding current details, a salary raised by 10% and
' rounded up to a multiple of ten, and a six-year grade history. CalforPromote runs only when the
' check text asks for a level-up, and a row is kept only if a new level name comes back. Option
' Compare Text makes the file's string = and <> comparisons ignore case.
Option Compare Text

Imports PayrollNet.modHrTrans
Imports Microsoft.Office.Interop
Imports System.data.OleDb.OleDbConnection
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports PayrollNet.modGenCode
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX

Partial Public Class frmApprovePromotion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The two month pairs are alternative start-month ranges, and TNO picks which one filters the
    ''' people query. The other inputs come from form controls and from TYY, CompanyID and the Where
    ''' strings.
    ''' </summary>
    Sub C_CalApprovePromotion(ByVal STMonth1 As String, ByVal ENMonth1 As String, ByVal STMonth2 As String, ByVal ENMonth2 As String)
        Dim j, LevelcurrentYear As Integer
        Dim DrowData As DataRow

        Dim EvaluateData As DataTable

        Dim LevelName As String
        Dim EvaDate1, EvaDate2, Group_, LastProm As String
        Dim rrGradeYear() As DataRow
        Dim rrEvaCheck() As DataRow
        Dim GradeCurrent() As DataRow
        Dim LevelNewName As String
        Dim Amount As Double
        ' count(0) holds the number of people read and count(1) the number processed so far.
        ' Together they drive the progress bar.
        Dim count As Long() = New Long(2) {}
        Dim splt As String()
        Dim StrWhere As String
        ' With TNO = 1 and months 1 to 6, the filter becomes " and MONTH(PNT_Person.StartDate)
        ' between '1' and '6'". Any other TNO uses the second pair.
        If TNO = 1 Then
            StrWhere = " and MONTH(PNT_Person.StartDate) between '" + Replace(STMonth1, "'", "''") + "' and '" + Replace(ENMonth1, "'", "''") + "'"
        Else
            StrWhere = " and MONTH(PNT_Person.StartDate) between '" + Replace(STMonth2, "'", "''") + "' and '" + Replace(ENMonth2, "'", "''") + "'"
        End If

        ' The column names must match what the loop below writes. Columns y1 to y6 hold grades for
        ' TYY-5 to TYY, in that order.
        EvaluateData = New DataTable
        EvaluateData.TableName = "EvaData"
        EvaluateData.Columns.Add(New DataColumn("EvaluationCheck_ID", GetType(Integer)))
        EvaluateData.Columns.Add(New DataColumn("EvaYear", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("Rank_no", GetType(Integer)))
        EvaluateData.Columns.Add(New DataColumn("PersonID", GetType(Integer)))
        EvaluateData.Columns.Add(New DataColumn("PersonCode", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("Name", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("NickName", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("LevelID", GetType(Decimal)))
        EvaluateData.Columns.Add(New DataColumn("NewLevelID", GetType(Decimal)))
        EvaluateData.Columns.Add(New DataColumn("LevelName", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("LevelNewName", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("cmb1ID", GetType(Decimal)))
        EvaluateData.Columns.Add(New DataColumn("cmb1Name", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("cmb2ID", GetType(Decimal)))
        EvaluateData.Columns.Add(New DataColumn("cmb2Name", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("cmb3ID", GetType(Decimal)))
        EvaluateData.Columns.Add(New DataColumn("cmb3Name", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("PositionID", GetType(Decimal)))
        EvaluateData.Columns.Add(New DataColumn("PositionName", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("Startdate", GetType(DateTime)))
        EvaluateData.Columns.Add(New DataColumn("ServiceYear", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("Birthdate", GetType(DateTime)))
        EvaluateData.Columns.Add(New DataColumn("YearAge", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("SalaryBase", GetType(Double)))
        EvaluateData.Columns.Add(New DataColumn("NewSalary", GetType(Double)))
        EvaluateData.Columns.Add(New DataColumn("NewSalaryRound", GetType(Double)))

        EvaluateData.Columns.Add(New DataColumn("y1", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("y2", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("y3", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("y4", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("y5", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("y6", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("ForPromotion", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("CompanyID", GetType(Integer)))
        EvaluateData.Columns.Add(New DataColumn("Group_", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("LevelcurrentYear", GetType(String)))
        EvaluateData.Columns.Add(New DataColumn("Remark", GetType(String)))
        Try
            ' Tables.Add throws when a table named EvaData already exists. The catch lets a second
            ' run go on, and the binding and rows below then use the EvaData table already in the
            ' set.
            ds.Tables.Add(EvaluateData)
        Catch ex As Exception

        End Try
        GridEX1.SetDataBinding(ds, "EvaData")
        ' These captions follow the slot rule used in the grade loop. With slot = GradeYear - TYY
        ' + 6, column yN shows the grade for TYY-6+N.
        GridEX1.RootTable.Columns("y1").Caption = TYY - 5
        GridEX1.RootTable.Columns("y2").Caption = TYY - 4
        GridEX1.RootTable.Columns("y3").Caption = TYY - 3
        GridEX1.RootTable.Columns("y4").Caption = TYY - 2
        GridEX1.RootTable.Columns("y5").Caption = TYY - 1
        GridEX1.RootTable.Columns("y6").Caption = TYY
        GridEX1.RootTable.Columns("SalaryBase").Caption = "Salary in " + CStr(TYY + 1)
        GridEX1.RootTable.Columns("NewSalary").Caption = "New Salary In " + CStr(TYY + 1) + "(110%)"
        GridEX1.RootTable.Columns("NewSalaryRound").Caption = "New Salary In " + CStr(TYY + 1) + "(Roundup)"
        GetCombo()

        Dim PreGrade As String

        Dim Numgrade As Integer = 0
        Dim RankNo As Integer = 0
        Try
            ' On the first run Tables("EvaApprove") returns Nothing, so Clear throws and the catch
            ' ignores it. On later runs the old rows are removed before the query fills the table
            ' again.
            ds.Tables("EvaApprove").Clear()
        Catch ex As Exception
        End Try

        ' The names of the YearAge and ServiceYear columns match the EvaData columns they are
        ' copied into. They are built from the UserFunction prefix plus date1. Thai and English
        ' names are both selected, but only the English ones reach the grid.
        sqlStr = "select " + UserFunction + "date1(BirthDate, GETDATE()) AS YearAge," + UserFunction + "date1(StartDate, GETDATE()) AS ServiceYear , PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT + ' ' + PNT_Person.LnameT as Name ,PNT_Person.FnameE + ' ' + PNT_Person.LnameE as NameE,PNT_PersonDetail.NickName,PNT_Person.StartDate,PNT_Person.BirthDate,PNT_Person.LevelID,PNM_Level.LevelCode,PNM_Level.LevelT,PNM_Level.LevelE,PNT_Person.cmb1ID,PNM_cmb1.cmb1Code,PNM_cmb1.cmb1NameT,PNM_cmb1.cmb1NameE,PNT_Person.cmb2ID,PNM_cmb2.cmb2Code,PNM_cmb2.cmb2NameT,PNM_cmb2.cmb2NameE,PNT_Person.cmb3ID,PNM_cmb3.cmb3Code,PNM_cmb3.cmb3NameT,PNM_cmb3.cmb3NameE,PNT_Person.PositionID,PNM_Position.PositionCode,PNM_Position.PositionNameT,PNM_Position.PositionNameE, DAY(PNT_Person.StartDate) As STDay, Month(PNT_Person.StartDate) As STMonth, PNT_Person.Salary "
        sqlStr = sqlStr + " from PNT_Person "
        sqlStr = sqlStr + " Left JOIN  PNT_PersonDetail ON  PNT_Person.PersonID =  PNT_PersonDetail.PersonID "
        sqlStr = sqlStr + " Left JOIN  PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
        sqlStr = sqlStr + " Left JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
        sqlStr = sqlStr + " Left JOIN PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
        sqlStr = sqlStr + " Left JOIN PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
        sqlStr = sqlStr + " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
        sqlStr = sqlStr + " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
        sqlStr = sqlStr + " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "
        sqlStr = sqlStr + " Left JOIN PNM_Level ON PNT_Person.LevelID =PNM_Level.LevelID "
        sqlStr = sqlStr + " Left JOIN PNM_Initial ON PNT_Person.InitialID =PNM_Initial.InitialID "

        ' When unchecked, "where 1=1" gives the " and ..." clauses that follow something to attach
        ' to. When checked, the user, company and status filters take its place.
        If chkAll.Checked = True Then
            sqlStr = sqlStr + " where " + WhereUser + WhereCompany + WherePersonStatus1 + StrWhere
        Else
            sqlStr = sqlStr + " where 1=1" + StrWhere
        End If
        ' This range filter is added only when a group is chosen and both limits are filled in.
        ' Values 1 to 6 compare the matching cmb code and 7 compares the position code, both
        ' inclusive. Any other value adds nothing.
        If Trim(cmbGroup2.Text) <> "" Then
            If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then
            Else
                Dim Limit21 As String = Replace(cmbLimit21.Value & "", "'", "''")
                Dim Limit22 As String = Replace(cmbLimit22.Value & "", "'", "''")
                Select Case cmbGroup2.Value
                    Case 1
                        sqlStr = sqlStr + " and PNM_cmb1.cmb1Code >= '" & Limit21 & "' and PNM_cmb1.cmb1Code <= '" & Limit22 & "'  "
                    Case 2
                        sqlStr = sqlStr + " and PNM_cmb2.cmb2Code >= '" & Limit21 & "' and PNM_cmb2.cmb2Code <= '" & Limit22 & "' "
                    Case 3
                        sqlStr = sqlStr + " and PNM_cmb3.cmb3Code  >= '" & Limit21 & "' and PNM_cmb3.cmb3Code <= '" & Limit22 & "' "
                    Case 4
                        sqlStr = sqlStr + " and PNM_cmb4.cmb4Code >= '" & Limit21 & "' and PNM_cmb4.cmb4Code <= '" & Limit22 & "' "
                    Case 5
                        sqlStr = sqlStr + " and PNM_cmb5.cmb5Code  >= '" & Limit21 & "' and PNM_cmb5.cmb5Code <= '" & Limit22 & "' "
                    Case 6
                        sqlStr = sqlStr + " and PNM_cmb6.cmb6Code >= '" & Limit21 & "' and PNM_cmb6.cmb6Code <= '" & Limit22 & "' "
                    Case 7
                        sqlStr = sqlStr + " and PNM_Position.PositionCode >= '" & Limit21 & "' and PNM_Position.PositionCode  <= '" & Limit22 & "' "
                End Select
            End If
        End If
        ' A first code alone matches that code exactly, and both codes give an inclusive range. A
        ' second code alone adds no filter.
        If Trim(cmbPerson11.Text) <> "" Or Trim(cmbPerson22.Text) <> "" Then
            If Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) = "" Then
                sqlStr += " and PNT_Person.PersonCode = '" & Replace(cmbPerson11.Text, "'", "''") & "'"
            ElseIf Trim(cmbPerson11.Text) <> "" And Trim(cmbPerson22.Text) <> "" Then
                sqlStr = sqlStr + " and PNT_Person.PersonCode >= '" & Replace(cmbPerson11.Text, "'", "''") & "' and PNT_Person.PersonCode <= '" & Replace(cmbPerson22.Text, "'", "''") & "'"
            End If
        End If
        sqlStr += " order by  PNT_Person.PersonCode"
        da.GetDataset(ds, sqlStr, "EvaApprove")

        '--------- gradeYear
        Try
            ds.Tables("Gradekubota").Clear()
        Catch ex As Exception
        End Try
        ' Rows come back newest year first, so the first match for a person is the latest grade.
        sqlStr = "select * from PRT_Gradekubota where CompanyID =" & CompanyID & " and GradeYear >='" & TYY - 6 & "' Order by GradeYear Desc"
        da.GetDataset(ds, sqlStr, "Gradekubota")

        Try
            ds.Tables("GradeCurrent").Clear()
        Catch ex As Exception
        End Try
        ' Only grades for TYY are read here. A person without one is skipped in the loop.
        sqlStr = "select * from PRT_Gradekubota where CompanyID =" & CompanyID & " and GradeYear ='" & TYY & "'"
        da.GetDataset(ds, sqlStr, "GradeCurrent")

        Try
            ds.Tables("EvaCheck_Promo").Clear()
        Catch ex As Exception
        End Try
        ' Ordering by NumberEva ascending makes rrEvaCheck(0) the check with the lowest NumberEva
        ' for that person.
        sqlStr = "select * from PRT_EvaCheck where CompanyID =" & CompanyID & " and EvaYear ='" & TYY & "' Order by NumberEva Asc"
        da.GetDataset(ds, sqlStr, "EvaCheck_Promo")

        RankNo = 0
        count(0) = 0
        count(1) = 0
        count(2) = 0
        count(0) = ds.Tables("EvaApprove").Rows.Count
        xgp1.Visible = True
        xgp2.Visible = True
        Me.XtraProgressBar1.BarValue = 0
        If ds.Tables("EvaApprove").Rows.Count <> 0 Then
            For Each DrowEnum As DataRow In ds.Tables("EvaApprove").Rows
                ' DoEvents lets the form repaint and the progress bar move during a long loop.
                System.Windows.Forms.Application.DoEvents()
                count(1) += 1

                If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                    ' For example, after 3 of 8 people the value is Int(3 / 8 * 100) = 37.
                    Me.XtraProgressBar1.BarValue = CInt(Int(count(1) / count(0) * 100))
                    Me.XtraProgressBar1.TextBegin = DrowEnum("PersonCode") & "  "
                    Me.XtraProgressBar1.BarPerformStep(False)
                End If

                EvaDate1 = ""
                LevelNewName = ""
                Numgrade = 0
                Group_ = ""
                ' RankNo goes up for every person read, including those skipped for having no TYY
                ' grade. Rank_no can therefore jump, such as 1, 2, 4.
                RankNo = RankNo + 1
                j = 0
                ' Only people with a grade row for TYY get an EvaData row.
                GradeCurrent = ds.Tables("GradeCurrent").Select("Personid=" & DrowEnum("PersonID"))
                If GradeCurrent.Length <> 0 Then
                    rrGradeYear = ds.Tables("Gradekubota").Select("Personid=" & DrowEnum("PersonID"))
                    rrEvaCheck = ds.Tables("EvaCheck_Promo").Select("Personid=" & DrowEnum("PersonID"))
                    DrowData = ds.Tables("EvaData").NewRow
                    Try
                        ' A person with no EvaCheck row for TYY gets no ID here and, with no
                        ' proposed level, is not added below.
                        If rrEvaCheck.Length <> 0 Then DrowData("EvaluationCheck_ID") = rrEvaCheck(0)("EvaluationCheck_ID")
                        DrowData("EvaYear") = Trim(cmbYear.Text & "")
                        DrowData("Rank_no") = RankNo
                        DrowData("PersonID") = DrowEnum("PersonID")
                        DrowData("PersonCode") = DrowEnum("PersonCode")
                        DrowData("Name") = DrowEnum("NameE")
                        DrowData("NickName") = DrowEnum("NickName")
                        DrowData("LevelID") = DrowEnum("LevelID")
                        DrowData("LevelName") = DrowEnum("LevelE")
                        DrowData("cmb1ID") = DrowEnum("cmb1ID")
                        DrowData("cmb1Name") = DrowEnum("cmb1NameE")
                        DrowData("cmb2ID") = DrowEnum("cmb2ID")
                        DrowData("cmb2Name") = DrowEnum("cmb2NameE")
                        DrowData("cmb3ID") = DrowEnum("cmb3ID")
                        DrowData("cmb3Name") = DrowEnum("cmb3NameE")
                        DrowData("PositionID") = DrowEnum("PositionID")
                        DrowData("PositionName") = DrowEnum("PositionNameE")
                        DrowData("Startdate") = DrowEnum("Startdate")
                        DrowData("ServiceYear") = DrowEnum("ServiceYear")
                        DrowData("Birthdate") = DrowEnum("Birthdate")
                        DrowData("YearAge") = DrowEnum("YearAge")
                        DrowData("SalaryBase") = DrowEnum("Salary")
                        ' A salary of 12345 gives 13579.5. Format returns text, and putting it
                        ' back into the Double column turns it into a number again.
                        DrowData("NewSalary") = Val(DrowEnum("Salary") & "") * 110 / 100
                        DrowData("NewSalary") = Format(DrowData("NewSalary"), "#0.00")

                        ' For 13579.5 the split gives "13579" and "5". For a whole number such as
                        ' 11000 only one part comes back.
                        splt = DrowData("NewSalary").ToString().Split(".")
                        ' The last digit of the whole part is compared with True, so a nonzero
                        ' digit takes the round-up branch, as does any value with nonzero
                        ' decimals, such as 15340.75.
                        If Strings.Right(splt(0), 1) = True Or splt.Length > 1 Then
                            ' Dropping the last digit and adding one gives the next multiple of
                            ' ten. 13579 * 0.1 is about 1357.9, its whole part is 1357, and (1357
                            ' + 1) * 10 = 13580. For 11000 the last digit is 0 and there are no
                            ' decimals, so the else branch keeps 11000.
                            Amount = splt(0) * 0.1
                            splt = Amount.ToString.Split(".")
                            Amount = (splt(0) + 1) * 10
                            DrowData("NewSalaryRound") = Amount
                        Else
                            DrowData("NewSalaryRound") = Format(DrowData("NewSalary"), "#0.00")
                        End If

                        If rrGradeYear.Length <> 0 Then
                            ' At most six grades are taken, which is enough for the six columns y1
                            ' to y6.
                            If rrGradeYear.Length > 6 Then j = 6 Else j = rrGradeYear.Length
                            For k As Integer = 0 To j - 1 Step 1
                                ' Grades are ordered by GradeYear descending. Each grade goes to
                                ' the slot for its year, so a missing year leaves its slot empty.
                                Dim slot As Integer = CInt(Val(rrGradeYear(k)("GradeYear") & "") - TYY + 6)
                                ' A grade for TYY-1 gives slot 5 and goes to y5. A grade for
                                ' TYY-6, which the grade query also returns, gives slot 0 and is
                                ' not shown.
                                If slot >= 1 And slot <= 6 Then DrowData("y" & slot) = rrGradeYear(k)("Grade")
                            Next
                            ' Because of the descending order, PreGrade is the newest grade read.
                            ' It is passed to CalforPromote.
                            PreGrade = CStr(rrGradeYear(0)("Grade"))
                        Else
                            ' With no grade rows at all, the six history columns are set to empty
                            ' text.
                            DrowData("y1") = ""
                            DrowData("y2") = ""
                            DrowData("y3") = ""
                            DrowData("y4") = ""
                            DrowData("y5") = ""
                            DrowData("y6") = ""
                        End If

                        ' Only the first evaluation check, the one with the lowest NumberEva, is
                        ' used.
                        If rrEvaCheck.Length <> 0 Then
                            DrowData("ForPromotion") = rrEvaCheck(0)("ForPromotion")
                            Group_ = CStr(rrEvaCheck(0)("Group_"))
                            ' IndexOf(String) is case-sensitive, unlike the = comparisons under
                            ' Option Compare Text. The phrase must match this exact casing.
                            If DrowData("ForPromotion").ToString.IndexOf("Consider level up at") > -1 Then
                                CalforPromote(CStr(rrEvaCheck(0)("ForPromotion")), PreGrade, Group_, CStr(rrEvaCheck(0)("LevelName")), LevelNewName, Numgrade)
                            End If
                        End If

                        ' Numgrade and LevelNewName are reset for each person. When CalforPromote
                        ' is not called they stay 0 and empty.
                        DrowData("NewLevelID") = Numgrade
                        DrowData("LevelNewName") = LevelNewName
                        DrowData("CompanyID") = CompanyID
                        DrowData("Group_") = Group_
                        DrowData("LevelcurrentYear") = LevelcurrentYear
                        DrowData("Remark") = ""
                        ' The row reaches EvaData only with a non-empty LevelNewName. Without it,
                        ' the row built above is dropped.
                        If LevelNewName <> "" Then ds.Tables("EvaData").Rows.Add(DrowData)

                    Catch ex As Exception
                        ' Any error while building a row ends the whole method. Rows already added
                        ' stay, and xgp1, xgp2 and the grid refresh below are left as they are.
                        MessageBox.Show("ไม่พบข้อมูลการพิจารณาผลการประเมินในปี ค.ศ." & TYY, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.None)
                        Exit Sub
                    End Try

                End If
            Next DrowEnum
        Else
            ' This message appears only when the people query returns no rows.
            MessageBox.Show("ไม่พบข้อมูลพนักงานที่มีวันเริ่มงานอยู่ในการประเมินครั้งที่กำหนด ", Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.None)
        End If
        xgp1.Visible = False
        xgp2.Visible = False
        ' Refetch reloads GridEX1 from the bound EvaData rows, so the new rows show up.
        GridEX1.Refetch()
    End Sub

    ' GetCombo's code is not in this source.
    Private Sub GetCombo()
    End Sub
End Class
