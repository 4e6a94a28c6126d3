' Handles the time-sheet form's grid editing, deletion, export and a few UI events. CheckPRTTime
' loads the chosen period's rows into dsLoad under table "Load", and btnExport later passes a copy
' of that table on. GetTime sums one employee row's overtime columns into the OT fields, using the
' shared index x. InitCustomEdit and EndCustomEdit work as a pair: the first hands a masked editor
' to the grid, and the second splits the typed text into the hidden day, hour and minute columns.
Option Compare Text

Partial Public Class frmTimeSheet
    Inherits System.Windows.Forms.Form

    Friend WithEvents mskOT As Janus.Windows.GridEX.EditControls.MaskEdit
    Friend WithEvents mskDay As Janus.Windows.GridEX.EditControls.MaskEdit

    ''' <summary>
    ''' View over the "Load" table. It is rebuilt each time CheckPRTTime refills dsLoad.
    ''' </summary>
    Dim dvLoad As DataView
    ''' <summary>
    ''' Summed B-suffixed values for overtime kinds 1 to 6, written by GetTime. Unlike hours and
    ''' minutes, they are never carried or normalised.
    ''' </summary>
    Dim OT1B As Double
    Dim OT2B As Double
    Dim OT3B As Double
    Dim OT4B As Double
    Dim OT5B As Double
    Dim OT6B As Double
    ''' <summary>
    ''' Row index into the "DataPerson" table that GetTime reads. It must be set to a valid row
    ''' before GetTime is called.
    ''' </summary>
    Dim x As Integer

    Private Sub CheckPRTTime()

        ' The clear is allowed to fail silently, for example before dsLoad has been filled, so the
        ' reload below still runs.
        Try
            dsLoad.Clear()
        Catch ex As Exception

        End Try

        ' Single quotes in the period and year are doubled so they stay inside the SQL literals.
        ' Period and month are padded to two digits: SelectedIndex 2 becomes month "03", and with
        ' no selection (-1) the month becomes "00".
        sqlStr = LoadSQLPayroll.sqlPersonTimeSheet + " where  PRT_TimeSheet.TSPeriod ='" & _
          Trim(cmbPeriod.Text).PadLeft(2, "0"c).Replace("'", "''") & _
          "' AND PRT_TimeSheet.TSMonth ='" & _
          Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"c) & _
          "' AND PRT_TimeSheet.TSYear = '" & _
          Trim(cmbYear.Text).Replace("'", "''") & "'"

        ' Fills the result into table "Load", which btnExport later copies.
        daLoad.GetDataset(dsLoad, sqlStr, "Load")

        dvLoad = New DataView(dsLoad.Tables("Load"))

    End Sub

    Private Sub GetTime()
        ' Each overtime kind adds its N, wh and h columns for hours, minutes and B. Appending ""
        ' turns DBNull into an empty string, which Val reads as 0. The mixed-case names such as
        ' "wh" and "WH" rely on DataRow name lookup ignoring case.
        OT1H = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT1N_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT1wh_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT1h_H") & "")
        OT1M = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT1N_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT1WH_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT1H_M") & "")
        OT1B = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT1N_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT1WH_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT1H_B") & "")
        ' Carries whole hours out of the minutes. For example, minutes 50 + 40 + 0 = 90 add
        ' Int(90/60) = 1 hour and leave 90 Mod 60 = 30 minutes.
        OT1H = OT1H + Int(OT1M / 60)
        OT1M = OT1M Mod 60

        OT2H = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT2N_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT2wh_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT2h_H") & "")
        OT2M = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT2N_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT2WH_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT2H_M") & "")
        OT2B = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT2N_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT2WH_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT2H_B") & "")
        OT2H = OT2H + Int(OT2M / 60)
        OT2M = OT2M Mod 60

        OT3H = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT3N_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT3wh_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT3h_H") & "")
        OT3M = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT3N_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT3WH_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT3H_M") & "")
        OT3B = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT3N_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT3WH_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT3H_B") & "")
        OT3H = OT3H + Int(OT3M / 60)
        OT3M = OT3M Mod 60

        OT4H = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT4N_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT4wh_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT4h_H") & "")
        OT4M = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT4N_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT4WH_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT4H_M") & "")
        OT4B = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT4N_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT4WH_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT4H_B") & "")
        OT4H = OT4H + Int(OT4M / 60)
        OT4M = OT4M Mod 60

        OT5H = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT5N_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT5wh_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT5h_H") & "")
        OT5M = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT5N_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT5WH_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT5H_M") & "")
        OT5B = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT5N_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT5WH_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT5H_B") & "")
        OT5H = OT5H + Int(OT5M / 60)
        OT5M = OT5M Mod 60

        OT6H = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT6N_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT6wh_H") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT6h_H") & "")
        OT6M = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT6N_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT6WH_M") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT6H_M") & "")
        OT6B = Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT6N_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT6WH_B") & "") + _
        Val(dsDataPerson.Tables("DataPerson").Rows.Item(x).Item("OT6H_B") & "")
        OT6H = OT6H + Int(OT6M / 60)
        OT6M = OT6M Mod 60
    End Sub

    ''' <summary>
    ''' Parses the editor text back into hidden columns named by the column key plus "D", "H" or
    ''' "M". The column lists here must match those in InitCustomEdit.
    ''' </summary>
    Private Sub GridEX1_EndCustomEdit(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.EndCustomEditEventArgs) Handles GridEX1.EndCustomEdit
        Dim strSplit() As String
        Select Case e.Column.Key
            Case "S_WorkD", "S_LeaveI", "S_LeaveD", "S_AbsentD"
                ' "-:" is the empty mask text of the day editor. Leaving here keeps the stored
                ' values unchanged.
                If mskDay.Text.Trim = "-:" Then
                    Exit Sub
                End If
                ' Day text has the form day-hours:minutes. For key S_WorkD, the text "3-04:30"
                ' writes 3 to S_WorkDD, 4 to S_WorkDH and 30 to S_WorkDM.
                strSplit = Split(mskDay.Text, "-")
                GridEX1.SetValue(e.Column.Key & "D", Val(strSplit(0)))
                Dim strTime() As String
                strTime = Split(strSplit(1), ":")
                GridEX1.SetValue(e.Column.Key & "H", Val(strTime(0)))
                GridEX1.SetValue(e.Column.Key & "M", Val(strTime(1)))
                ' Clears the shared editor so the next cell edited with it does not start with
                ' this value.
                mskDay.Text = ""
            Case "S_LateD", "S_EarlyD", "OT1", "OT2", "OT3", "OT4", "OT5", "OT6"
                If mskOT.Text.Trim = ":" Then
                    Exit Sub
                End If
                ' Overtime, late and early text has the form hours:minutes. For example, "02:15"
                ' on OT1 sets OT1H to 2 and OT1M to 15.
                strSplit = Split(mskOT.Text, ":")
                GridEX1.SetValue(e.Column.Key & "H", Val(strSplit(0)))
                GridEX1.SetValue(e.Column.Key & "M", Val(strSplit(1)))
                mskOT.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Both masked editors are shared by every cell in their column group. Each one is made
    ''' editable and visible before the grid hosts it.
    ''' </summary>
    Private Sub GridEX1_InitCustomEdit(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.InitCustomEditEventArgs) Handles GridEX1.InitCustomEdit
        Select Case e.Column.Key
            Case "S_WorkD", "S_LeaveI", "S_LeaveD", "S_AbsentD"
                mskDay.ReadOnly = False
                mskDay.Visible = True
                e.EditControl = mskDay
            Case "S_LateD", "S_EarlyD", "OT1", "OT2", "OT3", "OT4", "OT5", "OT6"
                mskOT.ReadOnly = False
                mskOT.Visible = True
                e.EditControl = mskOT
        End Select
    End Sub

    Private Sub rdiAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiAll.Click
        ' CkValue records the selection mode: 1 for all, 2 for person, 3 for group.
        CkValue = 1
    End Sub

    Private Sub rdiPerson_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiPerson.Click
        CkValue = 2
    End Sub

    Private Sub rdiGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiGroup.Click
        CkValue = 3
    End Sub

    Private Sub frmTimeSheet_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        ' Restores the main window caption once this form closes.
        FMain.Text = ModuleNameCompany

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Asks for confirmation with OK/Cancel. Rows are deleted and the deletion is logged only
        ' when OK is chosen.
        If MsgBox("ต้องการลบข้อมูลจากระบบเวลา", MsgBoxStyle.OkCancel, "") = MsgBoxResult.Ok Then
            DeleteTimeSheet()
            CheckLogDel()
        End If
    End Sub

    ''' <summary>
    ''' Builds the log text from the scope radio buttons and the period combos, then writes a single
    ''' log entry. If no button is checked, the prefix stays empty. If several are checked, the
    ''' later check wins.
    ''' </summary>
    Private Sub CheckLogDel()
        Dim Descript As String = ""
        Dim DescriptAll As String
        Dim iLogNo As Integer

        If rdiAll.Checked = True Then
            Descript = "ลบข้อมูลจากระบบเวลา --> ทั้งหมด "
        End If

        If rdiGroup.Checked = True Then
            Descript = "ลบข้อมูลจากระบบเวลา --> " & cmbGroup.Text & " -->  " & _
            cmbLimit1.Text & " - " & cmbLimit2.Text
        End If

        If rdiPerson.Checked = True Then
            Descript = "ลบข้อมูลจากระบบเวลา -->  รหัสพนักงาน " & cmbPerson1.Text & " - " & cmbPerson2.Text
        End If

        ' Adds the processing period, as year - month - period, from the combo texts.
        DescriptAll = Descript & " งวดการประมวล " & _
        cmbYear.Text & " - " & cmbMonth.Text & " - " & _
        cmbPeriod.Text

        SaveLogFile("-", 0, "ลบข้อมูลจากระบบเวลา", "-", "-", DescriptAll)


    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim frmE As New frmExportProcess
        ' Takes a copy because a DataTable can belong to only one DataSet. This needs CheckPRTTime
        ' to have created the "Load" table first.
        frmE.ds_.Tables.Add(dsLoad.Tables("Load").Copy())
        frmE.gdxExport = GridEX1
        frmE.Ck_Case = "TimeSheet"
        Dim CultureName As String = _
                   System.Globalization.CultureInfo.CurrentCulture.Name
        ' Under th-TH the thread culture is switched to en-US while the export dialog runs. After
        ' the dialog it is set again from the saved culture name.
        If CultureName = "th-TH" Then
            System.Threading.Thread.CurrentThread.CurrentCulture = _
               New System.Globalization.CultureInfo("en-US")
        End If
        frmE.ShowDialog()
        frmE.Dispose()
        System.Threading.Thread.CurrentThread.CurrentCulture = _
               New System.Globalization.CultureInfo(CultureName)


    End Sub
End Class
