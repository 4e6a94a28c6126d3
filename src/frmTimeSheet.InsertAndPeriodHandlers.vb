' Imports time-sheet data for a chosen year, month and pay period, limited by employee code or by
' a grouping range. Option Compare Text makes the = tests on strings here case-insensitive.
' btnInsert_Click builds the filter in the shared WhGroup string, checks that the time source has
' rows, asks for confirmation, and deletes existing PRT_TimeSheet rows in one committed
' transaction. It then calls CheckPRTTime, SaveData, ShowTimeSheet and CheckLog in that order.
' cmbPeriod_SelectedValueChanged reloads the PersonAll list for the period. SetFormat adds display
' columns to the loaded table.
Option Compare Text

Partial Public Class frmTimeSheet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Built with adoConn when the form is created. It is reused by every click to fill
    ''' dsDataPerson.
    ''' </summary>
    Dim daDataPerson As New Mydata(adoConn)
    ''' <summary>
    ''' Kept between clicks, so btnInsert_Click clears it before each new fill. Otherwise rows from
    ''' an earlier period would mix into the DataPerson table.
    ''' </summary>
    Dim dsDataPerson As New DataSet


    ''' <summary>
    ''' Runs only after month, period and year are all chosen, checking in that order. Each empty
    ''' box shows its own message and stops before any database work.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        ' Any exception from Clear is swallowed, so a first run with nothing loaded still goes on.
        Try
            dsDataPerson.Clear()
        Catch ex As Exception

        End Try

        GridEX1.DataSource = Nothing
        WhGroup = ""

        WhGroup = ""
        ' Only the texts "01" to "05" select Period1 to Period5. Any other period text, whatever
        ' it is, falls to the PeriodSP flag.
        If cmbPeriod.Text = "01" Then
            WhGroup = " and PRT_DataPay.Period1 = 1 "
        ElseIf cmbPeriod.Text = "02" Then
            WhGroup = " and PRT_DataPay.Period2 = 1 "
        ElseIf cmbPeriod.Text = "03" Then
            WhGroup = " and PRT_DataPay.Period3 = 1"
        ElseIf cmbPeriod.Text = "04" Then
            WhGroup = "and PRT_DataPay.Period4 = 1"
        ElseIf cmbPeriod.Text = "05" Then
            WhGroup = "and PRT_DataPay.Period5 = 1 "
        Else
            WhGroup = "and PRT_DataPay.PeriodSP = 1 "
        End If
        ' Case 1 adds nothing beyond the period flag, and so does any CkValue other than 2 or 3.
        ' All persons in the period then pass.
        Select Case CkValue
            Case 1 'ทั้งหมด

            Case 2 'รหัสพนักงาน
                ' A comma list in txtEmp wins over the txtPerson1/txtPerson2 range. For example,
                ' A01,B'2 becomes 'A01','B''2'. Items are not trimmed, so a space after a comma
                ' stays part of that code.
                If txtEmp.Text <> "" Then
                    Dim strm1 As String = ""
                    Dim Str1 As String
                    Str1 = txtEmp.Text
                    Dim aArr1() As String = Str1.Split(",")
                    Dim i As Integer
                    For i = 0 To aArr1.Length - 1
                        If strm1 = "" Then
                            strm1 = "'" & aArr1(i).Replace("'", "''") & "'"
                        Else
                            strm1 = strm1 & ",'" & aArr1(i).Replace("'", "''") & "'"
                        End If
                    Next
                    WhGroup = WhGroup & " and (PNT_Person.PersonCode in (" & strm1 & "))"
                ElseIf txtPerson1.Text <> "" And txtPerson2.Text <> "" Then
                    WhGroup = WhGroup & "and PNT_Person.PersonCode >= '" & txtPerson1.Text.Replace("'", "''") & "' and PNT_Person.PersonCode <= '" & txtPerson2.Text.Replace("'", "''") & "' "

                Else
                    ' Reached when neither a code list nor a full range was given. Nothing has
                    ' been deleted yet.
                    MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  รหัสพนักงาน  " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

            Case 3 'กลุ่ม

                ' A blank group choice leaves only the period filter. A chosen group with a
                ' missing limit ends the click silently, with no message.
                If Trim(cmbGroup.Text) <> "" Then

                    If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
                        Exit Sub
                    End If


                    ' The limits come from Value, not the shown Text, with single quotes doubled
                    ' before they go into the SQL literal.
                    Dim limit1 As String = Convert.ToString(cmbLimit1.Value).Replace("'", "''")
                    Dim limit2 As String = Convert.ToString(cmbLimit2.Value).Replace("'", "''")

                    ' Group values 1–6 filter on cmb1Code to cmb6Code, 7 on position, 8 on level,
                    ' 9 on contract, 10 on employee type and 11 on salary type. Any other value
                    ' adds no condition.
                    Select Case cmbGroup.Value

                        Case 1
                            WhGroup = WhGroup & " and cmb1Code >= '" & limit1 & "' and cmb1Code <= '" & limit2 & "'  "
                        Case 2
                            WhGroup = WhGroup & " and cmb2Code >= '" & limit1 & "' and cmb2Code <= '" & limit2 & "' "
                        Case 3
                            WhGroup = WhGroup & " and cmb3Code >= '" & limit1 & "' and cmb3Code <= '" & limit2 & "' "
                        Case 4
                            WhGroup = WhGroup & " and cmb4Code >= '" & limit1 & "' and cmb4Code <= '" & limit2 & "' "
                        Case 5
                            WhGroup = WhGroup & " and cmb5Code >= '" & limit1 & "' and cmb5Code <= '" & limit2 & "' "
                        Case 6
                            WhGroup = WhGroup & " and cmb6Code >= '" & limit1 & "' and cmb6Code <= '" & limit2 & "' "
                        Case 7
                            WhGroup = WhGroup & " and positioncode >= '" & limit1 & "' and positioncode <= '" & limit2 & "' "
                        Case 8
                            WhGroup = WhGroup & " and Levelcode >= '" & limit1 & "' and Levelcode <= '" & limit2 & "' "
                        Case 9
                            WhGroup = WhGroup & " and PNM_Contract.ContractID >= '" & limit1 & "' and PNM_Contract.ContractID <= '" & limit2 & "' "
                        Case 10
                            WhGroup = WhGroup & " and EmpTypeCode >= '" & limit1 & "' and EmpTypeCode <= '" & limit2 & "' "
                        Case 11

                            ' For salary type, a limit Value of 0 maps to 'D' and any other value
                            ' maps to 'M'. Equal limits give an equality test. Limits 0 and 1 give
                            ' >= 'D' and <= 'M'.
                            If cmbLimit1.Value = cmbLimit2.Value Then
                                Dim stm1 As String
                                If cmbLimit1.Value = 0 Then
                                    stm1 = "D"
                                Else
                                    stm1 = "M"
                                End If
                                WhGroup = WhGroup & " and PNT_Person.TypeProcessSalary = '" & stm1 & "' "
                            Else
                                Dim stm1 As String
                                Dim stm2 As String
                                If cmbLimit1.Value = 0 Then
                                    stm1 = "D"
                                Else
                                    stm1 = "M"
                                End If
                                If cmbLimit2.Value = 0 Then
                                    stm2 = "D"
                                Else
                                    stm2 = "M"
                                End If
                                WhGroup = WhGroup & " and PNT_Person.TypeProcessSalary >= '" & stm1 & "' and PNT_Person.TypeProcessSalary <= '" & stm2 & "' "
                            End If

                    End Select


                End If
        End Select

        ' The sub-select returns the matching PersonIDs. Its LEFT JOINs expose the cmb, position,
        ' level, contract and type columns that WhGroup names. The pieces are joined with no
        ' separators, so each must carry its own leading keyword.
        Dim strWhere As String
        strWhere = " And PNT_Person.PersonID  in  " & _
                 "(SELECT DISTINCT PNT_Person.PersonID" & _
                 " FROM           PRT_DataPay INNER JOIN" & _
                 "   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                 "     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
                 "           COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                 "     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN" & _
                 "      PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN" & _
                 "   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN" & _
                 "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
                 "     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                 "     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                 "   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                 "    PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                 "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                 "       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                 "       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                 "      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                 "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                 "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
                 "  Where " & WhereUser & WhGroup & WhereCompany & WherePersonStatus1 & " ) "

        ' The source query uses unpadded numbers. Period "02" becomes '2' through Val, and month
        ' index 0 becomes '1'. A non-numeric period gives Val 0, so '0'.
        sqlStr = LoadSQLPayroll.sqlTimeSheetTime & _
                        " Where  pnt_Person.companyID = " & CompanyID & _
                        " and TAP_TimeSheet.TSPeriod = '" & Trim(Val(cmbPeriod.Text)) & "'" & _
                        " AND TAP_TimeSheet.TSMonth ='" & (Trim(cmbMonth.SelectedIndex + 1)) & "'" & _
                        " AND TAP_TimeSheet.TSYear = " & "'" & Trim(cmbYear.Text).Replace("'", "''") & "' " & strWhere


        ' Fills the DataPerson table. Zero rows stops the click before the confirmation and before
        ' any delete.
        daDataPerson.GetDataset(dsDataPerson, sqlStr, "DataPerson")
        If dsDataPerson.Tables("DataPerson").Rows.Count = 0 Then


            MessageBox.Show(Tmsg.ไม่มีข้อมูลจากระบบเวลา, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End If
        ' Answering No leaves PRT_TimeSheet untouched.
        If MessageBox.Show(Tmsg.คุณต้องการดึงข้อมูลจากระบบเวลาใช่หรือไม่, Tmsg.แจ้ง, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub


        ' Deletes rows using two-digit values, unlike the source query. Period "2" becomes '02',
        ' and month index 2 becomes '03'. The delete is limited to the same strWhere persons in
        ' this CompanyID. Those persons must also have a PRT_DataPay row.
        sqlStr = "delete from PRT_TimeSheet" & _
           " Where  PRT_TimeSheet.TSPeriod ='" & Trim(Val(cmbPeriod.Text)).PadLeft(2, "0") & "'" & _
           " AND PRT_TimeSheet.TSMonth ='" & (Trim(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
           " AND PRT_TimeSheet.TSYear = " & "'" & Trim(cmbYear.Text).Replace("'", "''") & "' " & _
        " and Personid in (Select PNT_Person.PersonID From PRT_DataPAy, PNT_Person where PNT_Person.Personid = PRT_Datapay.PersonID and pnt_Person.companyID = " & CompanyID & " " & strWhere & " ) "


        ' The delete is committed on its own before CheckPRTTime and SaveData run. Nothing later
        ' in this method rolls it back.
        cExecute = New connExecute("")

        cExecute.BeginTransaction()
        cmdsqlStr = sqlStr          'จำคา sqlStr มาเก็บไว้ใน cmdsqlStr 
        cExecute.sqlStr = cmdsqlStr 'จำคา cmdsqlStr เก็บไว้ใน sqlStr ของ cExecute instance ของ connExecute
        cExecute.cmdConnection()     ' Connection 

        cExecute.Transaction()   'ให้ Connection ใน cExecute instance ของ connExecute อยู่ในสภาวะ Start BeginTransaction 
        cExecute.ExecuteNonQuery("")   ' Execute ด้วย SqlString 
        cExecute.Commit()               'คือการ ยืนยันการ BeginTransaction 

        'ข้อมูลเวลาทำงาน

        CheckPRTTime()
        ' The order matters: rows are checked, saved, then redisplayed, and the log is written
        ' last. A failure partway leaves the delete already committed.
        SaveData()

        ShowTimeSheet()

        CheckLog()
    End Sub

    ''' <summary>
    ''' Builds the log text from the radio buttons. If more than one is checked, a later check
    ''' overwrites the earlier text. If none is checked, only the period suffix is logged.
    ''' </summary>
    Private Sub CheckLog()
        Dim LogName As String = ""
        If rdiAll.Checked = True Then
            LogName = "ดึงข้อมูลจากระบบเวลา --> " & "ทั้งหมด "
        End If
        If rdiGroup.Checked = True Then
            LogName = "ดึงข้อมูลจากระบบเวลา --> " & cmbGroup.Text & " -->  " & cmbLimit1.Text & " - " & cmbLimit2.Text

        End If
        If rdiPerson.Checked = True Then
            ' The person range in the log is taken from cmbPerson1 and cmbPerson2, while the
            ' filter itself used txtEmp or txtPerson1/txtPerson2.
            LogName = "ดึงข้อมูลจากระบบเวลา -->  รหัสพนักงาน " & cmbPerson1.Text & " - " & cmbPerson2.Text
        End If

        ' Appends year, month text and period text. For example, year Y, month M and period 01
        ' give "… งวดการประมวล Y - M - 01".
        LogName = LogName & " งวดการประมวล " & cmbYear.Text & " - " & cmbMonth.Text & " - " & cmbPeriod.Text
        ModulClass.SaveLogFile("-", 0, "ดึงข้อมูลจากระบบเวลา", "-", "-", LogName)
    End Sub

    ''' <summary>
    ''' Blanking the limits whenever the group list opens keeps a range chosen for one group from
    ''' being applied to another.
    ''' </summary>
    Private Sub cmbGroup_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.DropDown


        cmbLimit1.Text = ""
        cmbLimit2.Text = ""
        cmbPerson1.Text = ""
        cmbPerson2.Text = ""
    End Sub

    ''' <summary>
    ''' Reloads the shared PersonAll table with persons flagged for the chosen period. An empty
    ''' period text does nothing.
    ''' </summary>
    Private Sub cmbPeriod_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.SelectedValueChanged
        If cmbPeriod.Text = "" Then Exit Sub

        Try
            ' The exception is ignored so a first load, before PersonAll exists, can still go on.
            ds.Tables("PersonAll").Clear()
        Catch ex As Exception

        End Try

        ' These conditions carry no leading "and" because they follow "Where " directly. The
        ' shared WhGroup is overwritten here, and btnInsert_Click rebuilds it on its next run.
        WhGroup = ""
        If cmbPeriod.Text = "01" Then
            WhGroup = "  PRT_DataPay.Period1 = 1 "
        ElseIf cmbPeriod.Text = "02" Then
            WhGroup = "  PRT_DataPay.Period2 = 1 "
        ElseIf cmbPeriod.Text = "03" Then
            WhGroup = "  PRT_DataPay.Period3 = 1"
        ElseIf cmbPeriod.Text = "04" Then
            WhGroup = " PRT_DataPay.Period4 = 1"
        ElseIf cmbPeriod.Text = "05" Then
            WhGroup = " PRT_DataPay.Period5 = 1 "
        Else
            WhGroup = " PRT_DataPay.PeriodSP = 1 "
        End If

        sqlStr = LoadSQLPayroll.sqlPersonAddPeriod & "Where " & WhGroup

        da.GetDataset(ds, sqlStr, "PersonAll")

        If ds.Tables("PersonAll").Rows.Count = 0 Then
        End If

    End Sub

    ''' <summary>
    ''' Adds computed string columns to the Load table of dsLoad using DataColumn expressions. With
    ''' text values WorkD 3, WorkH 2 and WorkM 30, S_WorkD shows 3-2:30. The Add calls throw if a
    ''' column name already exists, so call this once per freshly loaded table.
    ''' </summary>
    Public Sub SetFormat()


        Dim dt As DataTable = dsLoad.Tables("Load")
        dt.Columns.Add(New DataColumn("S_WorkD", GetType(System.String)))
        dt.Columns("S_WorkD").Expression = "WorkD  +'-'+  WorkH +':'+ WorkM "

        dt.Columns.Add(New DataColumn("S_AbsentD", GetType(System.String)))
        dt.Columns("S_AbsentD").Expression = "AbsentD +'-'+ AbsentH +':'+ AbsentM"

        dt.Columns.Add(New DataColumn("S_LeaveD", GetType(System.String)))
        dt.Columns("S_LeaveD").Expression = "LeaveDD +'-'+  LeaveDH +':'+ LeaveDM"


        dt.Columns.Add(New DataColumn("S_LeaveI", GetType(System.String)))
        dt.Columns("S_LeaveI").Expression = "LeaveID +'-'+  LeaveIH +':'+ LeaveIM"

        dt.Columns.Add(New DataColumn("S_LateD", GetType(System.String)))
        ' Late, early and the OT1 to OT6 columns show only hours and minutes, for example 1:15,
        ' with no day part.
        dt.Columns("S_LateD").Expression = "LateH+ ':'+ LateM"

        dt.Columns.Add(New DataColumn("S_EarlyD", GetType(System.String)))
        dt.Columns("S_EarlyD").Expression = "EarlyH+ ':'+ EarlyM"

        dt.Columns.Add(New DataColumn("OT1", GetType(System.String)))
        dt.Columns("OT1").Expression = "OT1H+ ':'+ OT1M"

        dt.Columns.Add(New DataColumn("OT2", GetType(System.String)))
        dt.Columns("OT2").Expression = "OT2H+ ':'+ OT2M"

        dt.Columns.Add(New DataColumn("OT3", GetType(System.String)))
        dt.Columns("OT3").Expression = "OT3H+ ':'+ OT3M"

        dt.Columns.Add(New DataColumn("OT4", GetType(System.String)))
        dt.Columns("OT4").Expression = "OT4H+ ':'+ OT4M"

        dt.Columns.Add(New DataColumn("OT5", GetType(System.String)))
        dt.Columns("OT5").Expression = "OT5H+ ':'+ OT5M"

        dt.Columns.Add(New DataColumn("OT6", GetType(System.String)))
        dt.Columns("OT6").Expression = "OT6H+ ':'+ OT6M"

    End Sub

    Dim OT1H As Double
    Dim OT2H As Double
    Dim OT3H As Double
    Dim OT4H As Double
    Dim OT5H As Double
    Dim OT6H As Double

    Dim OT1M As Double
    Dim OT2M As Double
    Dim OT3M As Double
    Dim OT4M As Double
    Dim OT5M As Double
    Dim OT6M As Double


    '-------------------------Design------------------------------

    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' In this file, cmbPerson1 and cmbPerson2 only feed the log text and are blanked when the
    ''' group list drops down. Employee filtering reads txtEmp, or txtPerson1 and txtPerson2.
    ''' </summary>
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPerson As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents txtPerson1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPerson2 As System.Windows.Forms.TextBox
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
End Class
