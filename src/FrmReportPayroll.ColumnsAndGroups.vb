' Prepares FrmReportPayroll's payroll report. It fills the column code and heading formula fields
' of the loaded Crystal report rpt, seeds default grouping rows in PRM_GroupReport for the current
' company, and turns a month number into a Thai or English month name. The grouping routines share
' the ds_Table table "ckPRM_GroupReport" as a scratch result set, along with sqlStr, cmdsqlStr and
' cExecute. They clear and refill that table before each existence check so one check's rows do
' not count toward the next. The column routines write straight into rpt.DataDefinition, so rpt
' must already be loaded when they are called. Option Compare Text makes each = string comparison
' in this file case-insensitive, which affects the ChkCust branches and ConvM's language switch.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Janus.Windows.GridEX
Imports Microsoft.Office.Interop

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "Add Group"
    ''' <summary>
    ''' Fills the FCol formula fields of rpt, the loaded report, with column codes, FCol1xx for
    ''' earnings and FCol2xx for deductions. Each Text is a Crystal formula, so the value must be a
    ''' quoted string literal. Unused deduction slots get a single space.
    ''' </summary>
    Private Sub GetCol1_T()

        ' Each assignment looks up a formula field by name in rpt, so every name from FCol101 to
        ' FCol120 and FCol201 to FCol220 has to exist in the report definition for the value to be
        ' set.
        rpt.DataDefinition.FormulaFields("FCol101").Text = " 'A1' "
        rpt.DataDefinition.FormulaFields("FCol102").Text = " 'A2' "
        rpt.DataDefinition.FormulaFields("FCol103").Text = " 'A3' "
        rpt.DataDefinition.FormulaFields("FCol104").Text = " 'A4' "
        rpt.DataDefinition.FormulaFields("FCol105").Text = " 'A5' "
        rpt.DataDefinition.FormulaFields("FCol106").Text = " 'A6' "
        rpt.DataDefinition.FormulaFields("FCol107").Text = " 'A7' "
        rpt.DataDefinition.FormulaFields("FCol108").Text = " 'A8' "
        rpt.DataDefinition.FormulaFields("FCol109").Text = " 'A9' "
        rpt.DataDefinition.FormulaFields("FCol110").Text = " 'A10' "
        rpt.DataDefinition.FormulaFields("FCol111").Text = " 'A11' "
        rpt.DataDefinition.FormulaFields("FCol112").Text = " 'A12' "
        rpt.DataDefinition.FormulaFields("FCol113").Text = " 'A13' "
        rpt.DataDefinition.FormulaFields("FCol114").Text = " 'A14' "
        rpt.DataDefinition.FormulaFields("FCol115").Text = " 'A15' "
        ' From slot 116 on, the codes switch from the A1–A15 series to plain numbers 32–36.
        ' FCol116 holds '32' and pairs with heading HCol116.
        rpt.DataDefinition.FormulaFields("FCol116").Text = " '32' "
        rpt.DataDefinition.FormulaFields("FCol117").Text = " '33' "
        rpt.DataDefinition.FormulaFields("FCol118").Text = " '34' "
        rpt.DataDefinition.FormulaFields("FCol119").Text = " '35' "
        rpt.DataDefinition.FormulaFields("FCol120").Text = " '36' "

        ' Deduction codes take FCol201 to FCol209 (E1–E8, then '37'), and the remaining eleven
        ' slots, FCol210 to FCol220, are blanked.
        rpt.DataDefinition.FormulaFields("FCol201").Text = " 'E1' "
        rpt.DataDefinition.FormulaFields("FCol202").Text = " 'E2' "
        rpt.DataDefinition.FormulaFields("FCol203").Text = " 'E3' "
        rpt.DataDefinition.FormulaFields("FCol204").Text = " 'E4' "
        rpt.DataDefinition.FormulaFields("FCol205").Text = " 'E5' "
        rpt.DataDefinition.FormulaFields("FCol206").Text = " 'E6' "
        rpt.DataDefinition.FormulaFields("FCol207").Text = " 'E7' "
        rpt.DataDefinition.FormulaFields("FCol208").Text = " 'E8' "
        rpt.DataDefinition.FormulaFields("FCol209").Text = " '37' "
        rpt.DataDefinition.FormulaFields("FCol210").Text = " ' ' "
        rpt.DataDefinition.FormulaFields("FCol211").Text = " ' ' "
        rpt.DataDefinition.FormulaFields("FCol212").Text = " ' ' "
        rpt.DataDefinition.FormulaFields("FCol213").Text = " ' ' "
        rpt.DataDefinition.FormulaFields("FCol214").Text = " ' ' "
        rpt.DataDefinition.FormulaFields("FCol215").Text = " ' ' "
        rpt.DataDefinition.FormulaFields("FCol216").Text = " ' ' "
        rpt.DataDefinition.FormulaFields("FCol217").Text = " ' ' "
        rpt.DataDefinition.FormulaFields("FCol218").Text = " ' ' "
        rpt.DataDefinition.FormulaFields("FCol219").Text = " ' ' "
        rpt.DataDefinition.FormulaFields("FCol220").Text = " ' ' "


    End Sub

    ''' <summary>
    ''' Fills the column headings of rpt, the loaded report, with the same numbering as the FCol
    ''' fields: HCol1xx are earnings and HCol2xx are deductions. Each value is a Crystal formula and
    ''' must stay quoted. Unused deduction slots get an empty string.
    ''' </summary>
    Private Sub GetHColT()

        ' Each heading is text wrapped in single quotes inside the VB string, so the Crystal
        ' formula evaluates to that text. A heading that contains a single quote would stop being
        ' a valid literal.
        rpt.DataDefinition.FormulaFields("HCol101").Text = "'เงินเดือน'"
        rpt.DataDefinition.FormulaFields("HCol102").Text = "'โอที 1'"
        rpt.DataDefinition.FormulaFields("HCol103").Text = "'โอที 1.5'"
        rpt.DataDefinition.FormulaFields("HCol104").Text = "'โอที 2'"
        rpt.DataDefinition.FormulaFields("HCol105").Text = "'โอที 2.5'"
        rpt.DataDefinition.FormulaFields("HCol106").Text = "'โอที 3'"
        rpt.DataDefinition.FormulaFields("HCol107").Text = "'โอทีพิเศษ'"
        rpt.DataDefinition.FormulaFields("HCol108").Text = "'ค่ากะปกติ'"
        rpt.DataDefinition.FormulaFields("HCol109").Text = "'ค่ากะโอที'"
        rpt.DataDefinition.FormulaFields("HCol110").Text = "'ค่ากะเกินโอที'"
        rpt.DataDefinition.FormulaFields("HCol111").Text = "'ค่าอาหารปกติ'"
        rpt.DataDefinition.FormulaFields("HCol112").Text = "'ค่าอาหารโอที'"
        rpt.DataDefinition.FormulaFields("HCol113").Text = "'ค่าอาหารเกินโอที'"
        rpt.DataDefinition.FormulaFields("HCol114").Text = "'รายได้พิเศษ1'"
        rpt.DataDefinition.FormulaFields("HCol115").Text = "'รายได้พิเศษ2'"
        rpt.DataDefinition.FormulaFields("HCol116").Text = "'ค่าตำแหน่ง'"
        rpt.DataDefinition.FormulaFields("HCol117").Text = "'เบี้ยขยัน'"
        rpt.DataDefinition.FormulaFields("HCol118").Text = "'ค่าโทรศัพท์'"
        rpt.DataDefinition.FormulaFields("HCol119").Text = "'ค่าคอมมิชชั่น'"
        rpt.DataDefinition.FormulaFields("HCol120").Text = "'เงินได้อื่นๆ'"

        ' The nine deduction headings HCol201 to HCol209 line up one to one with the nine coded
        ' fields FCol201 to FCol209. HCol209 is therefore the heading for code '37'.
        rpt.DataDefinition.FormulaFields("HCol201").Text = "'ขาดงาน'"
        rpt.DataDefinition.FormulaFields("HCol202").Text = "'ลาหักเงิน'"
        rpt.DataDefinition.FormulaFields("HCol203").Text = "'มาสาย'"
        rpt.DataDefinition.FormulaFields("HCol204").Text = "'ออกก่อน'"
        rpt.DataDefinition.FormulaFields("HCol205").Text = "'ภาษี'"
        rpt.DataDefinition.FormulaFields("HCol206").Text = "'ภาษีเงินชดเชย'"
        rpt.DataDefinition.FormulaFields("HCol207").Text = "'ประกันสังคม'"
        rpt.DataDefinition.FormulaFields("HCol208").Text = "'กองทุนฯ'"
        rpt.DataDefinition.FormulaFields("HCol209").Text = "'หักอื่นๆ'"
        rpt.DataDefinition.FormulaFields("HCol210").Text = "''"
        rpt.DataDefinition.FormulaFields("HCol211").Text = "''"
        rpt.DataDefinition.FormulaFields("HCol212").Text = "''"
        rpt.DataDefinition.FormulaFields("HCol213").Text = "''"
        rpt.DataDefinition.FormulaFields("HCol214").Text = "''"
        rpt.DataDefinition.FormulaFields("HCol215").Text = "''"
        rpt.DataDefinition.FormulaFields("HCol216").Text = "''"
        rpt.DataDefinition.FormulaFields("HCol217").Text = "''"
        rpt.DataDefinition.FormulaFields("HCol218").Text = "''"
        rpt.DataDefinition.FormulaFields("HCol219").Text = "''"
        rpt.DataDefinition.FormulaFields("HCol220").Text = "''"


    End Sub
 
    ''' <summary>
    ''' Makes sure PRM_GroupReport holds the default grouping rows for CompanyID and inserts only
    ''' the ones that are missing. Each block clears the scratch table, selects matching rows, and
    ''' inserts one row in its own transaction only when the select returns nothing. The rows
    ''' ensured are Group1 '1' alone, '2', '9' and the pair '1','2', plus '3' and '7', or '7' alone,
    ''' depending on ChkCust.
    ''' </summary>
    Sub AddGroup()
        ' Every call hides Button3 and widens mcc_GroupReport by another 30, so calling AddGroup
        ' twice adds 60 to the width.
        Button3.Visible = False
        mcc_GroupReport.Width = mcc_GroupReport.Width + 30

        Try
            ' Tables("ckPRM_GroupReport") returns Nothing while ds_Table has no table of that
            ' name, so Clear can throw here and the empty Catch lets the check go on.
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ex As Exception

        End Try
        ' Only a single-level row with Group1 '1' and an empty Group2 counts here. The two-level
        ' '1','2' row is checked further down.
        sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='1' and isnull(Group2,'')='' and  ID_Company=" & CompanyID
        ' Only the row count of this result is read below. The select lists all columns but none
        ' of their values are used.
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        ' An empty Then branch means a matching row already exists and nothing is written.
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            ' If the insert fails it is rolled back and the exception is swallowed, so that group
            ' is skipped silently and the remaining checks still run.
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                ' Group2 and Group3 are written as empty strings, not NULL. The isnull(Group2,'')
                ' test above matches either form, so a row written here is found by the next call.
                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                         " Values (" & CompanyID & ",'1','','') "
                cExecute.sqlStr = cmdsqlStr
                ' Every block repeats the same call order: BeginTransaction, set sqlStr,
                ' cmdConnection, Transaction, ExecuteNonQuery, then Commit. Commit is reached only
                ' when nothing before it throws.
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try

        End If

        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ex As Exception

        End Try
        ' Unlike the Group1 '1' check, this one has no Group2 filter, so any row whose Group1 is
        ' '2', whatever its Group2, counts as present.
        sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='2' and  ID_Company=" & CompanyID
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                         " Values (" & CompanyID & ",'2','','') "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try

        End If


        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ex As Exception

        End Try
        ' Group '9' is checked the same way as '2', with no Group2 filter.
        sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='9' and  ID_Company=" & CompanyID
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                         " Values (" & CompanyID & ",'9','','') "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try

        End If


        ' Because of Option Compare Text, this matches ChkCust in any letter case. For this value
        ' the company also gets top-level groups '3' and '7'.
        If ChkCust = "evterio" Then
            Try
                ds_Table.Tables("ckPRM_GroupReport").Clear()
            Catch ex As Exception

            End Try
            ' Group1 '3' is checked without a Group2 filter, like '2' and '9'.
            sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='3' and  ID_Company=" & CompanyID
            da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
            If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

            Else
                Try
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()

                    cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                             " Values (" & CompanyID & ",'3','','') "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    cExecute.Rollback()
                End Try

            End If

            Try
                ds_Table.Tables("ckPRM_GroupReport").Clear()
            Catch ex As Exception

            End Try
            ' This '7' check and the one in the later ChkCust block never both run, because
            ' ChkCust cannot equal both values.
            sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='7' and  ID_Company=" & CompanyID
            da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
            If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

            Else
                Try
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()

                    cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                             " Values (" & CompanyID & ",'7','','') "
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

        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ex As Exception

        End Try
        ' Requires Group2 = '2' exactly. For example, if only ('1','','') exists, the earlier
        ' check passes and this one inserts ('1','2',''). With only ('1','2','') present, an
        ' unfiltered Group1='1' test would have matched it, and the single-level row would never
        ' have been added.
        sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='1' and Group2='2' and  ID_Company=" & CompanyID
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                         " Values (" & CompanyID & ",'1','2','') "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try

        End If

        ' The second ChkCust branch ensures only Group1 '7', using the same check-then-insert
        ' steps.
        If ChkCust = "speedy" Then
            Try
                ds_Table.Tables("ckPRM_GroupReport").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='7' and  ID_Company=" & CompanyID
            da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
            If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

            Else
                Try
                    cExecute = New connExecute("")
                    cExecute.BeginTransaction()

                    cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                             " Values (" & CompanyID & ",'7','','') "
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

    ''' <summary>
    ''' Runs the same check-then-insert steps as AddGroup but ensures only Group1 '2', then Group1
    ''' '1' with an empty Group2, then the pair '1','2'. There is no '9' row and no ChkCust branch.
    ''' It also hides Button3 and widens mcc_GroupReport by 30 on every call.
    ''' </summary>
    Sub AddGroupSMpay()
        Button3.Visible = False
        mcc_GroupReport.Width = mcc_GroupReport.Width + 30

        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ex As Exception

        End Try
        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='2' and  ID_Company=" & CompanyID
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                         " Values (" & CompanyID & ",'2','','') "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try

        End If

        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ex As Exception

        End Try
        ' Uses the same empty-Group2 filter as AddGroup, so an existing ('1','2') row alone does
        ' not stop the single-level '1' row from being inserted.
        sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='1' and isnull(Group2,'')='' and  ID_Company=" & CompanyID
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                         " Values (" & CompanyID & ",'1','','') "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try

        End If


        Try
            ds_Table.Tables("ckPRM_GroupReport").Clear()
        Catch ex As Exception

        End Try
        ' Checked last so that both the single-level '1' row and the two-level '1','2' row end up
        ' present for the company.
        sqlStr = " SELECT  * FROM PRM_GroupReport  Where Group1='1' and Group2='2' and  ID_Company=" & CompanyID
        da_Table.GetDataset(ds_Table, sqlStr, "ckPRM_GroupReport")
        If ds_Table.Tables("ckPRM_GroupReport").Rows.Count > 0 Then

        Else
            Try
                cExecute = New connExecute("")
                cExecute.BeginTransaction()

                cmdsqlStr = " insert into PRM_GroupReport(ID_Company,Group1,Group2,Group3) " & _
                         " Values (" & CompanyID & ",'1','2','') "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()
            Catch ex As Exception
                cExecute.Rollback()
            End Try

        End If


    End Sub
#End Region

#Region "HeaderReport"


    ''' <summary>
    ''' Maps a month number from 1 to 12 to its full name: Thai when L is "T", English for any other
    ''' L, including Nothing or an empty string. Under Option Compare Text, "t" also selects Thai.
    ''' For an m1 outside 1 to 12, neither Select Case matches and the function ends without a
    ''' Return, so it returns Nothing. For example, ConvM(13, "T") gives Nothing, while ConvM(3,
    ''' "E") gives "March".
    ''' </summary>
    Function ConvM(ByVal m1 As Int32, ByVal L As String) As String

        If L = "T" Then
            Select Case m1
                Case 1
                    Return "มกราคม"
                Case 2
                    Return "กุมภาพันธ์"
                Case 3
                    Return "มีนาคม"
                Case 4
                    Return "เมษายน"
                Case 5
                    Return "พฤษภาคม"
                Case 6
                    Return "มิถุนายน"
                Case 7
                    Return "กรกฏาคม"
                Case 8
                    Return "สิงหาคม"
                Case 9
                    Return "กันยายน"
                Case 10
                    Return "ตุลาคม"
                Case 11
                    Return "พฤศจิกายน"
                Case 12
                    Return "ธันวาคม"
            End Select
        Else
            ' The English branch covers every L except "T" in any case, so a caller that passes an
            ' unexpected language code gets English names rather than an error.
            Select Case m1
                Case 1
                    Return "January"
                Case 2
                    Return "February"
                Case 3
                    Return "March"
                Case 4
                    Return "April"
                Case 5
                    Return "May"
                Case 6
                    Return "June"
                Case 7
                    Return "July"
                Case 8
                    Return "August"
                Case 9
                    Return "September"
                Case 10
                    Return "October"
                Case 11
                    Return "November"
                Case 12
                    Return "December"
            End Select

        End If

    End Function


#End Region


End Class
