' Keeps the report grouping choices in step with the Crystal Reports formula fields and with the
' PRM_GroupReport table. The shared arrays _Group, _SGroup and _NGroup, together with _TorE, are
' written into report formulas, either on the old cry1 control or on the report object behind fr1
' or a passed form. _GGroup and _GGroup2 copy a higher group into any empty lower one, so the
' report always gets three group values. AddGroup makes sure default group rows exist for the
' current company. The button handlers open the configuration dialogs and then reload the data
' those dialogs change. Option Compare Text makes string comparisons such as _Group(2) = ""
' case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.Data.OleDb
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.ReportSource.ReportSourceBase

Imports CrystalDecisions.Windows.Forms

Imports System.Data.SqlClient

Imports System.Drawing.Printing
Imports System.String

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports CrystalDecisions.Windows


Partial Public Class FrmReportPayrollDiff
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button3 As System.Windows.Forms.Button

#Region "Varible"

#End Region

    ''' <summary>
    ''' Runs one SQL statement through a new connExecute. Any exception is shown in a message box
    ''' instead of being raised, and the connection is closed whether the statement succeeds or
    ''' fails.
    ''' </summary>
    Public Sub Exec(ByVal TmpSql As String)
        Try
            cExecute = New connExecute("")
            cmdsqlStr = TmpSql
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            cExecute.close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the group values straight into the formula fields of fr's report, with no fallback
    ''' for empty levels. fr is late-bound, so it must expose _ReportFile at run time. _SGroup(1) is
    ''' not used.
    ''' </summary>
    Public Sub Group_(ByVal fr As Object)
        fr._ReportFile.DataDefinition.FormulaFields("_Group1").Text = _Group(1)
        fr._ReportFile.DataDefinition.FormulaFields("_Group2").Text = _Group(2)
        fr._ReportFile.DataDefinition.FormulaFields("_Group3").Text = _Group(3)

        fr._ReportFile.DataDefinition.FormulaFields("_SGroup2").Text = _SGroup(2)
        fr._ReportFile.DataDefinition.FormulaFields("_SGroup3").Text = _SGroup(3)

        fr._ReportFile.DataDefinition.FormulaFields("_NGroup1").Text = _NGroup(1)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup2").Text = _NGroup(2)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup3").Text = _NGroup(3)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frm As New FrmGroupReport
        frm.ShowDialog()

        ' Reloads the group table after the dialog closes, so the choices made there are shown.
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)

    End Sub

    ''' <summary>
    ''' Fills formula slots 3 to 11 of cry1. Empty lower groups take the value of the level above.
    ''' For example, with _Group = {"Dept", "", ""} all three groups become Dept. With {"Dept",
    ''' "Sec", ""} they become Dept, Sec and Sec.
    ''' </summary>
    Private Sub _GGroup()
        cry1.Formulas(3) = "_Group1 ='' & " & _Group(1)
        If _Group(2) = "" Then
            cry1.Formulas(4) = "_Group2 ='' & " & _Group(1)
            cry1.Formulas(5) = "_Group3 ='' & " & _Group(1)
        Else
            cry1.Formulas(4) = "_Group2 ='' & " & _Group(2)
            If _Group(3) = "" Then
                cry1.Formulas(5) = "_Group3 ='' & " & _Group(2)
            Else
                cry1.Formulas(5) = "_Group3 ='' & " & _Group(3)
            End If
        End If


        ' The S and N values are added without quotes, so each one must already be a valid formula
        ' expression.
        cry1.Formulas(6) = "_SGroup2=" & _SGroup(2)
        cry1.Formulas(7) = "_SGroup3 =" & _SGroup(3)

        cry1.Formulas(8) = "_NGroup1 =" & _NGroup(1)
        cry1.Formulas(9) = "_NGroup2 =" & _NGroup(2)
        cry1.Formulas(10) = "_NGroup3 =" & _NGroup(3)

        ' Only Lang is wrapped in quotes, which makes it a string literal inside the formula.
        cry1.Formulas(11) = "Lang= '" & _TorE & "'"

    End Sub

    ''' <summary>
    ''' Uses the same fallback rules as _GGroup, but writes to fr1's report formula fields. fr1 must
    ''' have a loaded report before this is called.
    ''' </summary>
    Public Sub _GGroup2()

        fr1._ReportFile.DataDefinition.FormulaFields("_Group1").Text = _Group(1)
        If _Group(2) = "" Then
            fr1._ReportFile.DataDefinition.FormulaFields("_Group2").Text = _Group(1)
            fr1._ReportFile.DataDefinition.FormulaFields("_Group3").Text = _Group(1)
        Else
            fr1._ReportFile.DataDefinition.FormulaFields("_Group2").Text = _Group(2)
            If _Group(3) = "" Then
                fr1._ReportFile.DataDefinition.FormulaFields("_Group3").Text = _Group(2)
            Else
                fr1._ReportFile.DataDefinition.FormulaFields("_Group3").Text = _Group(3)
            End If
        End If


        fr1._ReportFile.DataDefinition.FormulaFields("_SGroup2").Text = _SGroup(2)
        fr1._ReportFile.DataDefinition.FormulaFields("_SGroup3").Text = _SGroup(3)

        fr1._ReportFile.DataDefinition.FormulaFields("_NGroup1").Text = _NGroup(1)
        fr1._ReportFile.DataDefinition.FormulaFields("_NGroup2").Text = _NGroup(2)
        fr1._ReportFile.DataDefinition.FormulaFields("_NGroup3").Text = _NGroup(3)

        ' The language code is wrapped in quotes and padded with spaces, so the formula evaluates
        ' to a string.
        fr1._ReportFile.DataDefinition.FormulaFields("Lang").Text = " '" & _TorE & "'  "

    End Sub


    ''' <summary>
    ''' Chooses the configuration dialog from rpt_Name. Both branches then refresh the report combo
    ''' so that any changes saved in the dialog appear.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If rpt_Name = Report_Name.รายงานใบแจ้งเงินเดือนสร้างเอง Then
            Dim fr As New frmConfigSLip
            fr.ShowDialog()
            GetComboReport()
        Else

            Dim fr As New frmConfigPayrollReport
            fr.ShowDialog()

            GetComboReport()
        End If
    End Sub



    Private Sub MccConfigReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MccConfigReport.Click

    End Sub

    Private Sub XpGradientPanel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles XpGradientPanel1.Paint

    End Sub

    ''' <summary>
    ''' Choosing rdbTaxX clears and locks chkWork. Choosing rdbTaxA only unlocks it and does not
    ''' restore the earlier check.
    ''' </summary>
    Private Sub rdbTaxX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbTaxX.CheckedChanged
        chkWork.Checked = False
        chkWork.Enabled = False
    End Sub

    Private Sub rdbTaxA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbTaxA.CheckedChanged
        chkWork.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs only when Ck_TypeProgram_Eco is 2 or 3. In that case it hides Button3 and widens
    ''' mcc_GroupReport by 30 pixels to fill the space.
    ''' </summary>
    Public Sub AddGroup()
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            Button3.Visible = False
            mcc_GroupReport.Width += 30
            Try
                ' The table does not exist in ds_Table on the first call, so the error from Clear
                ' is ignored.
                ds_Table.Tables("ckPRM_GroupReport").Clear()
            Catch ex As Exception

            End Try
            ' Looks for a level-1 row whose Group2 is null or empty. A default row is inserted
            ' only if none is found.
            sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='1' and isnull(Group2,'')='' and  ID_Company=" & CompanyID
            da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")

            If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

            Else
                Try
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3)  Values (" & CompanyID & ",'1','','') "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    ' Failures are rolled back without any message, so the form carries on without
                    ' the default row.
                    cExecute.Rollback()
                End Try
            End If

            Try
                ds_Table.Tables("ckPRM_GroupReport").Clear()
            Catch ex As Exception

            End Try
            ' This check is looser than the first one: any row with Group1 = '2' counts, whatever
            ' its Group2 value.
            sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='2' and  ID_Company=" & CompanyID
            da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")

            If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

            Else
                Try
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()
                    cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3)  Values (" & CompanyID & ",'2','','') "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    cExecute.Rollback()
                End Try
            End If

        End If
    End Sub

End Class
