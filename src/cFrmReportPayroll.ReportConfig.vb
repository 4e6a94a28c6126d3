' Builds a Crystal Reports payroll report from a saved column configuration. GetConfigReport reads
' the configuration row in drConfigReportPR. It stores the paper type and column count, and it
' pushes the forty column headings into cry1.Formulas at indexes 31 to 70. GetFileReport then uses
' those stored values, together with rdbTaxX, to choose the .rpt template, so GetConfigReport must
' run first. CreateDataTable defines the matching Col101–Col120 and Col201–Col220 amount columns
' and attaches the table to dsPayment. GetAmount fills such a cell by summing one person's signed
' payment amounts over a comma-separated list of income IDs.
Option Compare Text
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Janus.Windows.GridEX
Imports System
Partial Public Class cFrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Configuration row from PRT_ConfigPayrollReport. It must be assigned before GetConfigReport
    ''' runs, because that method reads every field from it without a null check.
    ''' </summary>
    Dim drConfigReportPR As DataRow
    ''' <summary>
    ''' Holds PeperType as text. GetFileReport compares it against the numeric cases 0 to 5.
    ''' </summary>
    Dim PaperSize As String
    Dim NColumn As Integer    ' NColumn = 0 => 1 คอลัมน์ NColimn = 1 => 2 คอลัมน์ 
    ''' <summary>
    ''' Copied from the configuration row by GetConfigReport.
    ''' </summary>
    Dim ReportNameT, ReportNameE, ReportType As String
    ''' <summary>
    ''' Must already reference a DataTable before CreateDataTable is called, because that method
    ''' clears it and adds columns to it.
    ''' </summary>
    Dim dtPayment As DataTable
    Friend WithEvents MccConfigReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
#Region "Report Methods"
    ''' <summary>
    ''' Sets cry1.ReportFileName from PaperSize and NColumn. Any NColumn other than 0 takes the
    ''' two-column branch. A PaperSize that matches no case leaves the previous file name in place.
    ''' </summary>
    Sub GetFileReport()
        ' Cases 4 and 5 are also handled below. Because PaperSize is a String, each case compares
        ' it numerically, so "2" selects Case 2.
        Select Case PaperSize    '0 = LB ,1 = LG , 2 , 3
            Case 0 ' ขนาด LB
                If NColumn = 0 Then
                    ' Here the plain template is set first and then replaced by the F-prefixed
                    ' file when rdbTaxX is checked. The later cases choose between the two with
                    ' If/Else instead.
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportLE1L.rpt "
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportLE1L.rpt "
                    End If
                Else
                    cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportLE2L.rpt "
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2L.rpt "
                    End If
                End If
            Case 1 ' ขนาด LG
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportLE1P.rpt "
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportLE2P.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportLE2P.rpt "
                    End If
                End If
            Case 2 ' ขนาด A4
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportA41L.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportA41L.rpt "
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportA42L.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportA42L.rpt "
                    End If
                End If
            Case 3
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportA41P.rpt"
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportA41P.rpt "
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportA42P.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportA42P.rpt "
                    End If
                End If

            ' In cases 4 and 5 the F-prefixed file is chosen when rdbTaxX is unchecked.
            Case 4
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportLA1L.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1L.rpt"
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportLA2L.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2L.rpt "
                    End If
                End If

            Case 5
                If NColumn = 0 Then
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportLA1P.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportLA1P.rpt"
                    End If
                Else
                    If rdbTaxX.Checked = True Then
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\PayrollReportLA2P.rpt "
                    Else
                        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\FPayrollReportLA2P.rpt "
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Fills MccConfigReport with the saved report definitions of one ReportType, chosen by the
    ''' report that rpt_Name identifies.
    ''' </summary>
    Sub GetComboReport()

        ' == ดึงข้อมูลลงชื่อรายงาน ให้เลือกใน Report == 
        Dim Mydata As New Mydata(adoConn)
        Dim mDs As New DataSet
        mDs.Clear()
        ' ReportType 0 is listed only for this rpt_Name value; every other report lists ReportType
        ' 1.
        If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Then
            sqlStr = "Select ReportID , ReportCode , ReportNameT  From PRT_ConfigPayrollReport  where ReportType = 0"
        Else
            sqlStr = "Select ReportID , ReportCode , ReportNameT  From PRT_ConfigPayrollReport  Where ReportType = 1 "
        End If
        ' The table name "MccReport" must match the member name passed to SetDataBinding on the
        ' next line.
        Mydata.GetDataset(mDs, sqlStr, "MccReport")
        MccConfigReport.SetDataBinding(mDs, "MccReport")

    End Sub

    ''' <summary>
    ''' Must run before GetFileReport, because it sets the PaperSize and NColumn values that method
    ''' reads.
    ''' </summary>
    Sub GetConfigReport()
        PaperSize = drConfigReportPR!PeperType & ""
        ' nLine arrives as text and is implicitly converted to the Integer NColumn.
        NColumn = drConfigReportPR!nLine & ""
        ReportNameT = drConfigReportPR!ReportNameT & ""
        ReportNameE = drConfigReportPR!ReportNameE & ""
        ReportType = drConfigReportPR!ReportType & ""

        ' == ส่งค่าชื่อรายการรายได้ ไปที่ cr == 
        cry1.Formulas(31) = "Hcol101 = '" & drConfigReportPR!Column11NameT & "' "
        cry1.Formulas(32) = "Hcol102 = '" & drConfigReportPR!Column12NameT & "' "
        cry1.Formulas(33) = "Hcol103 = '" & drConfigReportPR!Column13NameT & "' "
        cry1.Formulas(34) = "Hcol104 = '" & drConfigReportPR!Column14NameT & "' "
        cry1.Formulas(35) = "Hcol105 = '" & drConfigReportPR!Column15NameT & "' "
        cry1.Formulas(36) = "Hcol106 = '" & drConfigReportPR!Column16NameT & "' "
        cry1.Formulas(37) = "Hcol107 = '" & drConfigReportPR!Column17NameT & "' "
        cry1.Formulas(38) = "Hcol108 = '" & drConfigReportPR!Column18NameT & "' "
        cry1.Formulas(39) = "Hcol109 = '" & drConfigReportPR!Column19NameT & "' "
        cry1.Formulas(40) = "Hcol110 = '" & drConfigReportPR!Column110NameT & "' "

        ' The source field name is Column1 followed by the position number. For example,
        ' Column111NameT feeds Hcol111 and Column19NameT feeds Hcol109.
        cry1.Formulas(41) = "Hcol111 = '" & drConfigReportPR!Column111NameT & "' "
        cry1.Formulas(42) = "Hcol112 = '" & drConfigReportPR!Column112NameT & "' "
        cry1.Formulas(43) = "Hcol113 = '" & drConfigReportPR!Column113NameT & "' "
        cry1.Formulas(44) = "Hcol114 = '" & drConfigReportPR!Column114NameT & "' "
        cry1.Formulas(45) = "Hcol115 = '" & drConfigReportPR!Column115NameT & "' "
        cry1.Formulas(46) = "Hcol116 = '" & drConfigReportPR!Column116NameT & "' "
        cry1.Formulas(47) = "Hcol117 = '" & drConfigReportPR!Column117NameT & "' "
        cry1.Formulas(48) = "Hcol118 = '" & drConfigReportPR!Column118NameT & "' "
        cry1.Formulas(49) = "Hcol119 = '" & drConfigReportPR!Column119NameT & "' "
        cry1.Formulas(50) = "Hcol120 = '" & drConfigReportPR!Column120NameT & "' "

        ' The second group maps Column2nNameT to Hcol2nn in the same way, for example
        ' Column25NameT to Hcol205.
        cry1.Formulas(51) = "Hcol201 = '" & drConfigReportPR!Column21NameT & "' "
        cry1.Formulas(52) = "Hcol202 = '" & drConfigReportPR!Column22NameT & "' "
        cry1.Formulas(53) = "Hcol203 = '" & drConfigReportPR!Column23NameT & "' "
        cry1.Formulas(54) = "Hcol204 = '" & drConfigReportPR!Column24NameT & "' "
        cry1.Formulas(55) = "Hcol205 = '" & drConfigReportPR!Column25NameT & "' "
        cry1.Formulas(56) = "Hcol206 = '" & drConfigReportPR!Column26NameT & "' "
        cry1.Formulas(57) = "Hcol207 = '" & drConfigReportPR!Column27NameT & "' "
        cry1.Formulas(58) = "Hcol208 = '" & drConfigReportPR!Column28NameT & "' "
        cry1.Formulas(59) = "Hcol209 = '" & drConfigReportPR!Column29NameT & "' "
        cry1.Formulas(60) = "Hcol210 = '" & drConfigReportPR!Column210NameT & "' "

        cry1.Formulas(61) = "Hcol211 = '" & drConfigReportPR!Column211NameT & "' "
        cry1.Formulas(62) = "Hcol212 = '" & drConfigReportPR!Column212NameT & "' "
        cry1.Formulas(63) = "Hcol213 = '" & drConfigReportPR!Column213NameT & "' "
        cry1.Formulas(64) = "Hcol214 = '" & drConfigReportPR!Column214NameT & "' "
        cry1.Formulas(65) = "Hcol215 = '" & drConfigReportPR!Column215NameT & "' "
        cry1.Formulas(66) = "Hcol216 = '" & drConfigReportPR!Column216NameT & "' "
        cry1.Formulas(67) = "Hcol217 = '" & drConfigReportPR!Column217NameT & "' "
        cry1.Formulas(68) = "Hcol218 = '" & drConfigReportPR!Column218NameT & "' "
        cry1.Formulas(69) = "Hcol219 = '" & drConfigReportPR!Column219NameT & "' "
        cry1.Formulas(70) = "Hcol220 = '" & drConfigReportPR!Column220NameT & "' "
    End Sub
    ''' <summary>
    ''' Call once per dtPayment instance. Clear removes only the rows, so a second call would add
    ''' duplicate column names and throw DuplicateNameException. Adding a table that already belongs
    ''' to a DataSet would also throw.
    ''' </summary>
    Sub CreateDataTable()
        dtPayment.Clear()
        dtPayment.TableName = "PRT_TmpReportPayroll"
        dtPayment.Columns.Add(New DataColumn("PRYear", GetType(String)))
        dtPayment.Columns.Add(New DataColumn("PRMonth", GetType(String)))
        dtPayment.Columns.Add(New DataColumn("PRPeriod", GetType(String)))
        ' PersonID is a Long, matching the TmpPersonID parameter of GetAmount.
        dtPayment.Columns.Add(New DataColumn("PersonID", GetType(Long)))
        ' The forty Double columns Col101–Col120 and Col201–Col220 pair one-to-one with the Hcol
        ' headings set in GetConfigReport.
        dtPayment.Columns.Add(New DataColumn("Col101", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col102", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col103", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col104", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col105", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col106", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col107", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col108", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col109", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col110", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col111", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col112", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col113", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col114", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col115", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col116", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col117", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col118", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col119", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col120", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col201", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col202", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col203", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col204", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col205", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col206", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col207", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col208", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col209", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col210", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col211", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col212", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col213", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col214", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col215", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col216", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col217", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col218", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col219", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("Col220", GetType(Double)))
        ' Year-to-date totals sit after the configured columns.
        dtPayment.Columns.Add(New DataColumn("YTDIncTax", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDTax", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDSSF", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDPF", GetType(Double)))
        dtPayment.Columns.Add(New DataColumn("YTDPFC", GetType(Double)))
        dsPayment.Tables.Add(dtPayment)
    End Sub

    ''' <summary>
    ''' Returns the summed amount for one person over the given income IDs. It returns 0 when both
    ''' lists are empty, when the query returns no value, or after an error.
    ''' </summary>
    Function GetAmount(ByVal TmpIncome As String, ByVal TmpIncomeE As String, ByVal TmpPersonID As Long) As Double
        Dim Mydata As New Mydata(adoConn)
        Dim mDs As New DataSet
        Try
            ' Appending "" turns Nothing into an empty string before trimming, so null arguments
            ' take this early exit, which returns the Double default of 0.
            If Trim(TmpIncome & "") = "" And Trim(TmpIncomeE & "") = "" Then
                Exit Function
            Else
                ' The two lists are merged into one IN list. For example, "3,5" and "" give "3,5",
                ' "" and "7" give "7", and "3" and "7" give "3,7".
                If TmpIncome = "" Then
                    TmpIncome = TmpIncomeE
                Else
                    If TmpIncomeE = "" Then
                    Else
                        TmpIncome = TmpIncome & "," & TmpIncomeE
                    End If
                End If
            End If
            ' Each amount is multiplied by its income type's IncomeTypeNum before summing. The
            ' query is filtered by person and CompanyID, and the WhYMPPayment text is appended
            ' verbatim to the WHERE clause.
            sqlStr = "select Sum(Amount * IncomeTypeNum )  as Amount from PRT_Payment " & _
                  "INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                  "where PersonID = " & TmpPersonID & " and  PR_ConfigIncome.ID_Company = " & CompanyID & "  and PRT_Payment.IncomeAuto  IN(" & TmpIncome & ")  " & WhYMPPayment
            Mydata.GetDataset(mDs, sqlStr, "TAmount")
            ' SUM yields NULL when no payment rows match, so that case falls through to 0.
            If mDs.Tables("TAmount").Rows.Count > 0 AndAlso Not IsDBNull(mDs.Tables("TAmount").Rows(0)!Amount) Then
                GetAmount = mDs.Tables("TAmount").Rows(0)!Amount
            Else
                GetAmount = 0
            End If
        Catch ex As Exception
            ' Errors are only shown to the user; the function then returns 0 and callers cannot
            ' tell a failure from a real zero.
            MsgBox(ex.Message)
        End Try
    End Function


#End Region
End Class
