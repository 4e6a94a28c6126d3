' Builds and shows one of three Laos payroll reports: it loads a Crystal Reports file, fills each
' of its tables from a fresh query into the shared dataset ds, sets the report's formula fields
' and shows it in a modal viewer. Queries run through da, and the SQL text passes through the
' form-level sqlStr, so each query must be read before the next overwrites it. TmpYMP carries the
' pay-period filter into the PRT_Payment query. GetReportKman separately loads the selected
' report's configuration rows, and CheckLog writes an audit entry. Option Compare Text makes
' comparisons such as rpt_Name and Lang case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Janus.Windows.GridEX

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the configuration rows of the report chosen in MccConfigReport into ds table
    ''' "ReportKman". The table is cleared first, so rows from an earlier selection do not stay in
    ''' it. The empty Catch covers the first call, when ds has no such table yet and ds.Tables
    ''' returns Nothing.
    ''' </summary>
    Private Sub GetReportKman()
        sqlStr = " select * from PRT_ConfigPayrollReport where ReportID ='" & SqlText(MccConfigReport.Value) & "'"
        Try
            ds.Tables("ReportKman").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "ReportKman")

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; for example,
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a single-quoted report formula string.
    ''' </summary>
    Private Shared Function FormulaText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Writes one log entry for the report request. The detail text labels the year, month, period
    ''' and the chkvan condition in Thai.
    ''' </summary>
    Private Sub CheckLog(ByVal TYY, ByVal TMM, ByVal TPP)
        Dim DetailLog As String
        DetailLog = " ประจำปี " & TYY & " เดือน " & TMM & " งวด " & TPP & " เงื่อนไข " & chkvan
        SaveLogFile("-", 0, "เรียก รายงานใบแจ้งเงินเดือนสร้างเอง", "-", "-", DetailLog)
    End Sub

    ''' <summary>
    ''' Chooses the report file from rpt_Name and rdbTaxX, and builds the person and payment filters
    ''' from the form's checkboxes and pickers. The caller's YMP is used only as the YMP formula
    ''' value.
    ''' </summary>
    Public Sub GetReportLoaos_CrNewversion(ByVal YMP As String)
        Dim chknation As String
        Dim frm As New FrmReportView
        Dim cryRpt As ReportClass = New ReportClass

        Dim pathReport As String
        ' With chkN checked, no nationality filter is added. Otherwise chkshowresign chooses
        ' between chknation = 1 and chknation = 0. The fragment starts with " and " because it is
        ' appended after WhereUser and WhereCompany in the PNT_Person query.
        If chkN.Checked = True Then
            chknation = ""
        Else
            If chkshowresign.Checked = True Then
                chknation = " and PNT_Person.chknation = 1"
            Else
                chknation = " and PNT_Person.chknation = 0"
            End If
        End If

        ' In month mode only month and year are matched; otherwise the period is matched as well.
        ' Month and period are left-padded to two digits, so a month value of 3 is compared as
        ' '03'.
        If chkmonth.Checked = True Then
            TmpYMP = "  PRT_Payment.PayMonth='" & SqlText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        Else
            TmpYMP = "  PRT_Payment.PayPeriod='" & SqlText(Trim(ccmPeriod.Text).PadLeft(2, "0")) & "'   and PRT_Payment.PayMonth='" & SqlText(Trim(mccMonth.Value).PadLeft(2, "0")) & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
        End If

        ' Picks the submission report files. rdbTaxX selects SSOLaos2-01, and otherwise
        ' SSOLaos2-02_bellerio is used.
        If rpt_Name = "Submission of Social Security (Laos) Reports" Then

            If rdbTaxX.Checked = True Then
                pathReport = System.Windows.Forms.Application.StartupPath & "\ReportPayroll\SSOLaos2-01.rpt"
            Else
                pathReport = System.Windows.Forms.Application.StartupPath & "\ReportPayroll\SSOLaos2-02_bellerio.rpt"
            End If

            ' The report must be loaded before any SetDataSource call, because the table names are
            ' looked up in the loaded file.
            cryRpt.Load(pathReport)
            ' Each block below follows the same pattern: clear the cached table (the empty Catch
            ' covers a table that does not exist yet), query it, then bind it to the report table
            ' of the same name. The names must match those in the .rpt file.
            Try
                ds.Tables("PNM_Initial").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PNM_Initial "
            da.GetDataset(ds, sqlStr, "PNM_Initial")
            cryRpt.Database.Tables("PNM_Initial").SetDataSource(ds.Tables("PNM_Initial"))
            Try
                ds.Tables("PNM_Position").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PNM_Position "
            da.GetDataset(ds, sqlStr, "PNM_Position")
            cryRpt.Database.Tables("PNM_Position").SetDataSource(ds.Tables("PNM_Position"))

            Try
                ds.Tables("PR_ConfigIncome").Clear()
            Catch ex As Exception

            End Try
            ' CompanyID is concatenated without quotes, so it is compared as a number.
            sqlStr = " Select * from PR_ConfigIncome where ID_Company =" & CompanyID
            da.GetDataset(ds, sqlStr, "PR_ConfigIncome")
            cryRpt.Database.Tables("PR_ConfigIncome").SetDataSource(ds.Tables("PR_ConfigIncome"))

            Try
                ds.Tables("PR_ConfigPayroll").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PR_ConfigPayroll where ID_Company =" & CompanyID
            da.GetDataset(ds, sqlStr, "PR_ConfigPayroll")
            cryRpt.Database.Tables("PR_ConfigPayroll").SetDataSource(ds.Tables("PR_ConfigPayroll"))


            Try
                ds.Tables("PNT_Person").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PNT_Person where " & WhereUser & WhereCompany & chknation
            da.GetDataset(ds, sqlStr, "PNT_Person")
            cryRpt.Database.Tables("PNT_Person").SetDataSource(ds.Tables("PNT_Person"))


            Try
                ds.Tables("PNT_PersonOther").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PNT_PersonOther "
            da.GetDataset(ds, sqlStr, "PNT_PersonOther")
            cryRpt.Database.Tables("PNT_PersonOther").SetDataSource(ds.Tables("PNT_PersonOther"))

            Try
                ds.Tables("PRT_DataPay").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PRT_DataPay "
            da.GetDataset(ds, sqlStr, "PRT_DataPay")
            cryRpt.Database.Tables("PRT_DataPay").SetDataSource(ds.Tables("PRT_DataPay"))


            Try
                ds.Tables("PRT_Payment").Clear()
            Catch ex As Exception

            End Try
            ' PRT_Payment is the only table limited to the chosen pay period; the other tables are
            ' loaded for all periods.
            sqlStr = " Select * from PRT_Payment where " & TmpYMP
            da.GetDataset(ds, sqlStr, "PRT_Payment")
            cryRpt.Database.Tables("PRT_Payment").SetDataSource(ds.Tables("PRT_Payment"))


        Else
            ' Any other rpt_Name gets the tax report. It binds the same tables as the submission
            ' branch except PR_ConfigPayroll.
            pathReport = System.Windows.Forms.Application.StartupPath & "\ReportPayroll\TaxLaos_bellerio.rpt"

            cryRpt.Load(pathReport)
            Try
                ds.Tables("PNM_Initial").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PNM_Initial "
            da.GetDataset(ds, sqlStr, "PNM_Initial")
            cryRpt.Database.Tables("PNM_Initial").SetDataSource(ds.Tables("PNM_Initial"))
            Try
                ds.Tables("PNM_Position").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PNM_Position "
            da.GetDataset(ds, sqlStr, "PNM_Position")
            cryRpt.Database.Tables("PNM_Position").SetDataSource(ds.Tables("PNM_Position"))

            Try
                ds.Tables("PR_ConfigIncome").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PR_ConfigIncome where ID_Company =" & CompanyID
            da.GetDataset(ds, sqlStr, "PR_ConfigIncome")
            cryRpt.Database.Tables("PR_ConfigIncome").SetDataSource(ds.Tables("PR_ConfigIncome"))

            Try
                ds.Tables("PNT_Person").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PNT_Person where " & WhereUser & WhereCompany & chknation
            da.GetDataset(ds, sqlStr, "PNT_Person")
            cryRpt.Database.Tables("PNT_Person").SetDataSource(ds.Tables("PNT_Person"))

            Try
                ds.Tables("PNT_PersonOther").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PNT_PersonOther "
            da.GetDataset(ds, sqlStr, "PNT_PersonOther")
            cryRpt.Database.Tables("PNT_PersonOther").SetDataSource(ds.Tables("PNT_PersonOther"))

            Try
                ds.Tables("PRT_DataPay").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PRT_DataPay "
            da.GetDataset(ds, sqlStr, "PRT_DataPay")
            cryRpt.Database.Tables("PRT_DataPay").SetDataSource(ds.Tables("PRT_DataPay"))

            Try
                ds.Tables("PRT_Payment").Clear()
            Catch ex As Exception

            End Try
            sqlStr = " Select * from PRT_Payment where " & TmpYMP
            da.GetDataset(ds, sqlStr, "PRT_Payment")
            cryRpt.Database.Tables("PRT_Payment").SetDataSource(ds.Tables("PRT_Payment"))

        End If


        ' Each value is wrapped in single quotes so that the formula evaluates to a string. Names
        ' that may contain quotes are escaped with FormulaText.
        cryRpt.DataDefinition.FormulaFields.Item("TXT_ReportName").Text = "'" & mccMonth.Text & "-" & ccmYear.Value.Year & "'"
        ' Uses the English company name when either Lang or _TorE is "E", and the Thai-labelled
        ' name otherwise.
        If Lang = "E" Or _TorE = "E" Then
            cryRpt.DataDefinition.FormulaFields.Item("TXT_Company").Text = "'" & FormulaText(CompanyNameE) & "'"
        Else
            cryRpt.DataDefinition.FormulaFields.Item("TXT_Company").Text = "'" & FormulaText(CompanyNameT) & "'"
        End If

        ' Month and Year are set only for the submission reports.
        If rpt_Name = "Submission of Social Security (Laos) Reports" Then
            cryRpt.DataDefinition.FormulaFields.Item("Month").Text = "'" & mccMonth.Text & "'"
            cryRpt.DataDefinition.FormulaFields.Item("Year").Text = "'" & ccmYear.Value.Year & "'"
        End If
        ' YMP is inserted without FormulaText, so a single quote in it would end the formula
        ' string early.
        cryRpt.DataDefinition.FormulaFields.Item("YMP").Text = "'" & YMP & "'"
        cryRpt.DataDefinition.FormulaFields.Item("HR1").Text = "'" & FormulaText(NameSP1) & "'"
        cryRpt.DataDefinition.FormulaFields.Item("HR2").Text = "'" & FormulaText(NameSP2) & "'"
        cryRpt.DataDefinition.FormulaFields.Item("HR3").Text = "'" & FormulaText(NameSP3) & "'"
        cryRpt.DataDefinition.FormulaFields.Item("Lang").Text = "'" & _TorE & "'"

        ' These three formulas are set to an empty string literal.
        cryRpt.DataDefinition.FormulaFields.Item("CKWork").Text = "''"
        cryRpt.DataDefinition.FormulaFields.Item("TigerNo").Text = "''"
        cryRpt.DataDefinition.FormulaFields.Item("ISONo").Text = "''"
        ' ShowDialog blocks until the viewer closes. Only after that are the viewer disposed and
        ' the report closed, because the viewer uses the report while it is open.
        frm._ReportFile = cryRpt
        frm.ShowDialog()
        frm.Dispose()
        cryRpt.Close()
        cryRpt.Dispose()
    End Sub

End Class
