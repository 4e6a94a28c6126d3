Option Compare Text
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Threading

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Option Compare Text makes every ChkCust comparison in this handler case-insensitive, so
        ' "Transition" also matches "transition". The Select Case below follows the same rule.
        If ChkCust = "cyrirel" And rpt_Name = Report_Name.รายงานแสดงการปรับเงินเดือน Then
            ' This is reset before the dialog so that only an explicit "Y" from frmEvacyrirel
            ' starts an export.
            EvaP_Excel = "N"
            Dim frmEvacyrirel As New frmEvacyrirel
            frmEvacyrirel.ShowDialog()
            If frmEvacyrirel.EvaP_Excel = "Y" Then
                EvaP_Year = frmEvacyrirel.EvaP_Year
                EvaP_Month = frmEvacyrirel.EvaP_Month
                ' Both language branches make the same choice: RadioButton2 alone decides between
                ' ExportEva_E and ExportEva. _TorE is assigned further down, so here it holds the
                ' value stored before this click.
                If Lang = "E" Or _TorE = "E" Then
                    If RadioButton2.Checked = True Then
                        ExportEva_E()
                    Else
                        ExportEva()
                    End If
                Else
                    If RadioButton2.Checked = True Then
                        ExportEva_E()
                    Else
                        ExportEva()
                    End If
                End If

            End If
        Else
            ' For selraria with Modify checked, getreport is skipped. Every other case calls it
            ' before the header columns and the report routine.
            If ChkModify.Checked = True And ChkCust = "selraria" Then

            Else
                Call getreport()
            End If

            ' Only these customers get GetheadCollumn before dispatch. Adding a customer to the
            ' Select Case does not add it here.
            If ChkCust = "evrevan" Or ChkCust = "prilato" Or ChkCust = "Transition" Or ChkCust = "ics" Or ChkCust = "spc" Or ChkCust = "telromex" _
            Or ChkCust = "fenroro" Or ChkCust = "pelbero" Or ChkCust = "lin" Or ChkCust = "briberia" Or ChkCust = "jalnonor" _
            Or ChkCust = "kp" Or ChkCust = "cp" Or ChkCust = "kp_ralrovan" Or ChkCust = "valdaro" Or ChkCust = "melvotec" _
            Or ChkCust = "brarevel" Or ChkCust = "sysavik" Or ChkCust = "galvaro" Or ChkCust = "calvavik" Or _
              ChkCust = "melrorel" Or ChkCust = "bralebex" Or ChkCust = "elvivik" Or ChkCust = "solvivik" Then
                ' หัว Collumn------------------------
                Call GetheadCollumn()
            End If

            ' This switches the UI thread to en-US for the rest of the session, not just this
            ' report. Formatted dates then use Gregorian years and numbers use "." as the decimal
            ' point.
            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

            If rdoTorE.Checked = True Then
                _TorE = "T"
            Else
                _TorE = "E"
            End If
            ' Most customers run their own routine only when Modify is checked and fall back to
            ' Standard otherwise. Customers not listed go to Case Else.
            Select Case ChkCust
                Case Is = "evrevan"
                    EVREVAN()
                Case Is = "prilato" 'PRILATO
                    PRILATO()
                Case Is = "ics"
                    ICS()
                Case Is = "Transition"
                    Transition()
                Case Is = "spc"
                    SPC()
                Case Is = "telromex"
                    telromex()
                Case Is = "fenroro" '18/09/2552
                    If ChkModify.Checked = True Then
                        fenroro() ' เพื่มการบวกลบเงิน 1,500 สำหรับคนที่ Tax_Company
                    Else
                        Standard()
                    End If
                Case Is = "pelbero"
                    If ChkModify.Checked = True Then
                        pelbero()
                    Else
                        Standard()
                    End If
                    ' SaveTxtP runs after either the modified or the standard pelbero report.
                    SaveTxtP()
                Case Is = "lin" 'Lin
                    If ChkModify.Checked = True Then
                        Lin()
                    Else
                        Standard()
                    End If
                Case Is = "briberia" 'BribeRia
                    If ChkModify.Checked = True Then
                        briberia()
                    Else
                        Standard()
                    End If
                Case Is = "jalnonor" 'Jalnonor
                    If ChkModify.Checked = True Then
                        jalnonor()
                    Else
                        Standard()
                    End If
                Case Is = "meltelor" ' เพิ่มงานของข้าวลดหย่อนภาษี และประสิทธิ์ภาพ standard
                    ' Tax X and Tax A lead to the same call. With Modify on but neither tax option
                    ' checked, Standard runs. Any exception from Meltelor is swallowed and
                    ' Meltelor_new runs in its place.
                    If ChkModify.Checked = True And rdbTaxX.Checked = True Then
                        Try
                            Meltelor() 'Hardcood
                        Catch ex As Exception
                            Meltelor_new() ' Standard
                        End Try
                    ElseIf ChkModify.Checked = True And rdbTaxA.Checked = True Then
                        Try
                            Meltelor() 'Hardcood
                        Catch ex As Exception
                            Meltelor_new() ' Standard
                        End Try
                    Else
                        Standard()
                    End If
                Case Is = "kp", "kp_ralrovan"
                    If ChkModify.Checked = True Then 'Hardcood
                        ' Only "kp" with Tax X takes the Savepath/KPSum path. kp_ralrovan always
                        ' uses KP when Modify is on.
                        If ChkCust = "kp" And rdbTaxX.Checked = True Then
                            Savepath()
                            KPSum()
                        Else
                            KP()
                        End If
                    Else
                        Standard()
                    End If
                Case Is = "valdaro" 'เศษ 0.10
                    If ChkModify.Checked = True Then
                        Valdaro()
                    Else
                        Standard()
                    End If
                Case Is = "cp"
                    If ChkModify.Checked = True Then
                        CP_New()
                    Else
                        Standard()
                    End If
                Case Is = "speedy" 'Speedy
                    If ChkModify.Checked = True Then
                        Speedy()
                    Else
                        Standard()
                    End If
                Case Is = "selrivik" 'selrivik
                    If ChkModify.Checked = True Then
                        selrivik()
                    Else
                        Standard()
                    End If
                Case Is = "melvotec" 'melvotec
                    If ChkModify.Checked = True Then
                        melvotec()
                        ' MelvotecExcel runs right after melvotec and only when Modify is checked.
                        MelvotecExcel()
                    Else
                        Standard()
                    End If
                Case Is = "brarevel" 'brarevel Auto ale
                    If ChkModify.Checked = True Then
                        brarevel()
                    Else
                        Standard()
                    End If
                Case Is = "sysavik"
                    If ChkModify.Checked = True Then
                        sysavik()
                    Else
                        Standard()
                    End If
                Case Is = "lps"
                    If ChkModify.Checked = True Then
                        LPS()
                    Else
                        Standard()
                    End If
                Case Is = "galvaro"
                    If ChkModify.Checked = True Then
                        ' If the DL call succeeds but the IL call throws, issues is set and both
                        ' _New calls run. The DL report is then produced a second time by
                        ' galvaro_New.
                        Dim issues As Boolean = False
                        Try
                            If issues = False Then
                                galvaro("DL", "MatGroup", "Incomefagor") '17/12/2557
                                galvaro("IL", "Remark", "Incomefagor_1") '17/12/2557
                            End If
                        Catch ex As Exception
                            issues = True
                        End Try
                        If issues = True Then
                            galvaro_New("DL", "MatGroup", "IncomefagorN")
                            galvaro_New("IL", "Remark", "IncomefagorN_1")
                        End If
                    Else
                        Standard()
                    End If
                Case Is = "selraria"
                    If ChkModify.Checked = True Then
                        selraria()
                    Else
                        Standard()
                    End If
                Case Is = "appa" 'APPA
                    If ChkModify.Checked = True Then
                        appa()
                    Else
                        Standard()
                    End If
                Case Is = "calvavik" 'calvavik Auto ale
                    If ChkModify.Checked = True Then
                        calvavik()
                    Else
                        Standard()
                    End If
                Case Is = "melrorel" 'melrorel 20/5/2560
                    If ChkModify.Checked = True Then
                        melrorel()
                    Else
                        ' The issues flag starts False, so Standard always runs first. Any
                        ' exception it throws is swallowed and Standard_NEW runs instead. If
                        ' Standard_NEW also throws, that exception leaves the handler.
                        Dim issues As Boolean = False
                        Try
                            If issues = False Then
                                Standard()
                            End If
                        Catch ex As Exception
                            issues = True
                        End Try
                        If issues = True Then
                            Standard_NEW()
                        End If
                    End If
                Case Is = "pelbezo"
                    If ChkModify.Checked = True Then
                        ChkCloseYear()
                        ChkCloseMonth()
                        Pelbezo()
                    Else
                        Dim issues As Boolean = False
                        Try
                            If issues = False Then
                                Standard()
                            End If
                        Catch ex As Exception
                            issues = True
                        End Try
                        If issues = True Then
                            Standard_NEW()
                        End If
                    End If
                Case Is = "elvivik"
                    If ChkModify.Checked = True Then
                        elvivik() 'elvivik 11/8/2560 การใส่ Dormont
                    Else
                        Dim issues As Boolean = False
                        Try
                            If issues = False Then
                                Standard()
                            End If
                        Catch ex As Exception
                            issues = True
                        End Try
                        If issues = True Then
                            Standard_NEW()
                        End If
                    End If
                Case Is = "solvivik" 'solvivik 25/06/2019
                    If ChkModify.Checked = True Then
                        ' The five dates are copied from the dialog when it is closed with OK, then
                        ' used by solvivik.
                        Dim frm As frmDateReconcile = New frmDateReconcile
                        If frm.ShowDialog() <> DialogResult.OK Then Exit Select
                        Date_Tax = frm.Date_Tax
                        Date_SSF = frm.Date_SSF
                        Date_PF = frm.Date_PF
                        Date_De1 = frm.Date_De1
                        Date_De2 = frm.Date_De2
                        solvivik()
                    Else
                        Standard()
                    End If
                Case Is = "lorneto"
                    If ChkModify.Checked = True Then
                        lorneto_NEW() 'การรายงาน lorneto จัดกลุ่ม # 19112561 นำต้นฉบับ 2 มาใช้
                    Else
                        Dim issues As Boolean = False
                        Try
                            If issues = False Then
                                Standard()
                            End If
                        Catch ex As Exception
                            issues = True
                        End Try
                        If issues = True Then
                            Standard_NEW()
                        End If
                    End If
                Case Is = "bags_gloves"
                    ' For bags_gloves, chkNoZero chooses the routine, not ChkModify.
                    If chkNoZero.Checked = True Then
                        Bags_Standard_NEW()
                    Else
                        Dim issues As Boolean = False
                        Try
                            If issues = False Then
                                Standard()
                            End If
                        Catch ex As Exception
                            issues = True
                        End Try
                        If issues = True Then
                            Standard_NEW()
                        End If
                    End If
                Case Else
                    ' chkold selects the _AE pair. The fallback rule is the same: an exception
                    ' from the first routine runs the _NEW variant.
                    If chkold.Checked = True Then
                        Dim issues As Boolean = False
                        Try
                            If issues = False Then
                                Standard_AE()
                            End If
                        Catch ex As Exception
                            issues = True
                        End Try
                        If issues = True Then
                            Standard_NEW_AE()
                        End If

                    Else
                        Dim issues As Boolean = False
                        Try
                            If issues = False Then
                                Standard()
                            End If
                        Catch ex As Exception
                            issues = True
                        End Try
                        If issues = True Then
                            Standard_NEW()
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns True when PRT_CloseYear has at least one row for the selected year and CompanyID.
    ''' </summary>
    Function ChkCloseYear() As Boolean
        ModulClass.sqlStr = "select * from PRT_CloseYear where yr = '" & ccmYear.Value.Year & "' and companyid = " & CompanyID & " "
        Try
            ' Clearing first makes the row count reflect only this query. On the first call table
            ' "CY" does not exist yet, so Tables("CY") returns Nothing and the resulting exception
            ' is ignored.
            ds.Tables("CY").Clear()
        Catch ex As Exception

        End Try
        ' GetDataset fills table "CY", which ChkCloseMonth also uses. Whichever check runs last
        ' decides what the table holds.
        da.GetDataset(ds, ModulClass.sqlStr, "CY")
        If ds.Tables("CY").Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Function ChkCloseMonth() As Boolean
        ' Month and period are trimmed and left-padded to two digits, so month 3 becomes "03" and
        ' period "12" stays "12". Single quotes are doubled before being placed in the SQL text.
        ModulClass.sqlStr = "select * from PRT_ClosePeriod where yr = '" & ccmYear.Value.Year & "' and mm = '" & Trim(mccMonth.Value).PadLeft(2, "0").Replace("'", "''") & "' and pp = '" & Trim(ccmPeriod.Text).PadLeft(2, "0").Replace("'", "''") & "' and companyid = " & CompanyID & " "
        Try
            ds.Tables("CY").Clear()
        Catch ex As Exception

        End Try
        ' Returns True when any PRT_ClosePeriod row matches year, month, period and CompanyID. No
        ' row means the period is treated as not closed.
        da.GetDataset(ds, ModulClass.sqlStr, "CY")
        If ds.Tables("CY").Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ' The code of this member is not in this source.
    Private Sub Standard()
    End Sub
    ' The code of this member is not in this source.
    Private Sub Standard_NEW()
    End Sub
    ' The code of this member is not in this source.
    Private Sub Standard_AE()
    End Sub
    ' The code of this member is not in this source.
    Private Sub Standard_NEW_AE()
    End Sub
    ' The code of this member is not in this source.
    Private Sub Bags_Standard_NEW()
    End Sub
    ' The code of this member is not in this source.
    Private Sub Meltelor()
    End Sub
    ' The code of this member is not in this source.
    Private Sub Meltelor_new()
    End Sub
    ' The code of this member is not in this source.
    Private Sub EVREVAN()
    End Sub
    ' The code of this member is not in this source.
    Private Sub fenroro()
    End Sub
    ' The code of this member is not in this source.
    Private Sub pelbero()
    End Sub
    ' The code of this member is not in this source.
    Private Sub briberia()
    End Sub
    ' The code of this member is not in this source.
    Private Sub Valdaro()
    End Sub
    ' The code of this member is not in this source.
    Private Sub Speedy()
    End Sub
    ' The code of this member is not in this source.
    Private Sub selrivik()
    End Sub
    ' The code of this member is not in this source.
    Private Sub MelvotecExcel()
    End Sub
    ' The code of this member is not in this source.
    Private Sub brarevel()
    End Sub
    ' The code of this member is not in this source.
    Private Sub sysavik()
    End Sub
    ' The code of this member is not in this source.
    Private Sub LPS()
    End Sub
    ' The code of this member is not in this source.
    Private Sub selraria()
    End Sub
    ' The code of this member is not in this source.
    Private Sub Pelbezo()
    End Sub
    ' The code of this member is not in this source.
    Private Sub solvivik()
    End Sub
End Class
