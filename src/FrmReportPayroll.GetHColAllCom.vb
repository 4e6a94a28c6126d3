' Fills the report's column-header formulas for two groups of twenty columns from the
' configuration row drConfigReportPR, and reacts to the Modify checkbox by reloading the report
' list. GetHColAllCom writes formula slots 70 through 109 of cry1 and reads only drConfigReportPR,
' Lang and _TorE, so those must be ready before it runs. ChkModify_CheckedChanged picks one of two
' report-list loaders by customer code and checkbox state, then may tick chkmonth. Option Compare
' Text makes every string comparison here case-insensitive, so "e" passes the "E" test and
' customer codes match in any case.
Option Compare Text

Imports Microsoft.Office
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "column"
    ''' <summary>
    ''' Sets the same 40 slots in both branches, so any earlier values in slots 70 to 109 are fully
    ''' replaced whichever language is chosen. The slot for group g and column c is 70 + (g - 1) *
    ''' 20 + (c - 1). For example, group 2, column 5 gives 70 + 20 + 4 = 94, which is HCol205 read
    ''' from Column25NameE or Column25NameT. Any other assignment to these slots would replace the
    ''' header text.
    ''' </summary>
    Private Sub GetHColAllCom()
        ' The ...NameE headings are used if either Lang or _TorE is "E". Otherwise, including when
        ' both are empty, the ...NameT headings are used. Or evaluates both sides, which is
        ' harmless here because both are plain variables.
        If Lang = "E" Or _TorE = "E" Then
            ' Each entry is formula text of the form HCol101 = 'value', so the configured heading
            ' is put into the report as a quoted string literal.
            cry1.Formulas(70) = "HCol101 = " & "'" & drConfigReportPR("Column11NameE") & "'" 'Column1 
            cry1.Formulas(71) = "HCol102 = " & "'" & drConfigReportPR("Column12NameE") & "'" 'Column2 
            cry1.Formulas(72) = "HCol103 = " & "'" & drConfigReportPR("Column13NameE") & "'" 'Column3
            cry1.Formulas(73) = "HCol104 = " & "'" & drConfigReportPR("Column14NameE") & "'" 'Column4
            cry1.Formulas(74) = "HCol105 = " & "'" & drConfigReportPR("Column15NameE") & "'" 'Column5
            cry1.Formulas(75) = "HCol106 = " & "'" & drConfigReportPR("Column16NameE") & "'"
            cry1.Formulas(76) = "HCol107 = " & "'" & drConfigReportPR("Column17NameE") & "'"
            cry1.Formulas(77) = "HCol108 = " & "'" & drConfigReportPR("Column18NameE") & "'" 'Column8 
            cry1.Formulas(78) = "HCol109 = " & "'" & drConfigReportPR("Column19NameE") & "'" 'Column9
            cry1.Formulas(79) = "HCol110 = " & "'" & drConfigReportPR("Column110NameE") & "'" 'Column10 

            ' Header names are zero-padded to three digits (HCol111), but configuration keys are
            ' not (Column111NameE). Column 1 of group 1 is Column11, and column 11 is Column111.
            cry1.Formulas(80) = "HCol111 = " & "'" & drConfigReportPR("Column111NameE") & "'" 'Column11 
            cry1.Formulas(81) = "HCol112 = " & "'" & drConfigReportPR("Column112NameE") & "'" 'Column12 
            cry1.Formulas(82) = "HCol113 = " & "'" & drConfigReportPR("Column113NameE") & "'"
            cry1.Formulas(83) = "HCol114 = " & "'" & drConfigReportPR("Column114NameE") & "'"
            cry1.Formulas(84) = "HCol115 = " & "'" & drConfigReportPR("Column115NameE") & "'"
            cry1.Formulas(85) = "HCol116 = " & "'" & drConfigReportPR("Column116NameE") & "'"
            cry1.Formulas(86) = "HCol117 = " & "'" & drConfigReportPR("Column117NameE") & "'"
            cry1.Formulas(87) = "HCol118 = " & "'" & drConfigReportPR("Column118NameE") & "'"
            cry1.Formulas(88) = "HCol119 = " & "'" & drConfigReportPR("Column119NameE") & "'"
            cry1.Formulas(89) = "HCol120 = " & "'" & drConfigReportPR("Column120NameE") & "'"

            ' Group 2 starts at slot 90, which is 70 plus the 20 slots of group 1. Keys restart as
            ' Column21... and headers as HCol201.
            cry1.Formulas(90) = "HCol201 = " & "'" & drConfigReportPR("Column21NameE") & "'"
            cry1.Formulas(91) = "HCol202 = " & "'" & drConfigReportPR("Column22NameE") & "'"
            cry1.Formulas(92) = "HCol203 = " & "'" & drConfigReportPR("Column23NameE") & "'"
            cry1.Formulas(93) = "HCol204 = " & "'" & drConfigReportPR("Column24NameE") & "'"
            cry1.Formulas(94) = "HCol205 = " & "'" & drConfigReportPR("Column25NameE") & "'"
            cry1.Formulas(95) = "HCol206 = " & "'" & drConfigReportPR("Column26NameE") & "'"
            cry1.Formulas(96) = "HCol207 = " & "'" & drConfigReportPR("Column27NameE") & "'"
            cry1.Formulas(97) = "HCol208 = " & "'" & drConfigReportPR("Column28NameE") & "'"
            cry1.Formulas(98) = "HCol209 = " & "'" & drConfigReportPR("Column29NameE") & "'"
            cry1.Formulas(99) = "HCol210 = " & "'" & drConfigReportPR("Column210NameE") & "'"

            ' The last ten columns of group 2 end at slot 109, which is 70 + 20 + 19, the highest
            ' slot this method writes.
            cry1.Formulas(100) = "HCol211 = " & "'" & drConfigReportPR("Column211NameE") & "'"
            cry1.Formulas(101) = "HCol212 = " & "'" & drConfigReportPR("Column212NameE") & "'"
            cry1.Formulas(102) = "HCol213 = " & "'" & drConfigReportPR("Column213NameE") & "'"
            cry1.Formulas(103) = "HCol214 = " & "'" & drConfigReportPR("Column214NameE") & "'"
            cry1.Formulas(104) = "HCol215 = " & "'" & drConfigReportPR("Column215NameE") & "'"
            cry1.Formulas(105) = "HCol216 = " & "'" & drConfigReportPR("Column216NameE") & "'"
            cry1.Formulas(106) = "HCol217 = " & "'" & drConfigReportPR("Column217NameE") & "'"
            cry1.Formulas(107) = "HCol218 = " & "'" & drConfigReportPR("Column218NameE") & "'"
            cry1.Formulas(108) = "HCol219 = " & "'" & drConfigReportPR("Column219NameE") & "'"
            cry1.Formulas(109) = "HCol220 = " & "'" & drConfigReportPR("Column220NameE") & "'"
        Else
            ' Same slot-to-column layout as the branch above, reading the ...NameT fields instead,
            ' so switching language changes only the source fields and never the slot numbers.
            cry1.Formulas(70) = "HCol101 = " & "'" & drConfigReportPR("Column11NameT") & "'" 'Column1 
            cry1.Formulas(71) = "HCol102 = " & "'" & drConfigReportPR("Column12NameT") & "'" 'Column2 
            cry1.Formulas(72) = "HCol103 = " & "'" & drConfigReportPR("Column13NameT") & "'" 'Column3
            cry1.Formulas(73) = "HCol104 = " & "'" & drConfigReportPR("Column14NameT") & "'" 'Column4
            cry1.Formulas(74) = "HCol105 = " & "'" & drConfigReportPR("Column15NameT") & "'" 'Column5
            cry1.Formulas(75) = "HCol106 = " & "'" & drConfigReportPR("Column16NameT") & "'"
            cry1.Formulas(76) = "HCol107 = " & "'" & drConfigReportPR("Column17NameT") & "'"
            cry1.Formulas(77) = "HCol108 = " & "'" & drConfigReportPR("Column18NameT") & "'" 'Column8 
            cry1.Formulas(78) = "HCol109 = " & "'" & drConfigReportPR("Column19NameT") & "'" 'Column9
            cry1.Formulas(79) = "HCol110 = " & "'" & drConfigReportPR("Column110NameT") & "'" 'Column10 

            cry1.Formulas(80) = "HCol111 = " & "'" & drConfigReportPR("Column111NameT") & "'" 'Column11 
            cry1.Formulas(81) = "HCol112 = " & "'" & drConfigReportPR("Column112NameT") & "'" 'Column12 
            cry1.Formulas(82) = "HCol113 = " & "'" & drConfigReportPR("Column113NameT") & "'"
            cry1.Formulas(83) = "HCol114 = " & "'" & drConfigReportPR("Column114NameT") & "'"
            cry1.Formulas(84) = "HCol115 = " & "'" & drConfigReportPR("Column115NameT") & "'"
            cry1.Formulas(85) = "HCol116 = " & "'" & drConfigReportPR("Column116NameT") & "'"
            cry1.Formulas(86) = "HCol117 = " & "'" & drConfigReportPR("Column117NameT") & "'"
            cry1.Formulas(87) = "HCol118 = " & "'" & drConfigReportPR("Column118NameT") & "'"
            cry1.Formulas(88) = "HCol119 = " & "'" & drConfigReportPR("Column119NameT") & "'"
            cry1.Formulas(89) = "HCol120 = " & "'" & drConfigReportPR("Column120NameT") & "'"

            cry1.Formulas(90) = "HCol201 = " & "'" & drConfigReportPR("Column21NameT") & "'"
            cry1.Formulas(91) = "HCol202 = " & "'" & drConfigReportPR("Column22NameT") & "'"
            cry1.Formulas(92) = "HCol203 = " & "'" & drConfigReportPR("Column23NameT") & "'"
            cry1.Formulas(93) = "HCol204 = " & "'" & drConfigReportPR("Column24NameT") & "'"
            cry1.Formulas(94) = "HCol205 = " & "'" & drConfigReportPR("Column25NameT") & "'"
            cry1.Formulas(95) = "HCol206 = " & "'" & drConfigReportPR("Column26NameT") & "'"
            cry1.Formulas(96) = "HCol207 = " & "'" & drConfigReportPR("Column27NameT") & "'"
            cry1.Formulas(97) = "HCol208 = " & "'" & drConfigReportPR("Column28NameT") & "'"
            cry1.Formulas(98) = "HCol209 = " & "'" & drConfigReportPR("Column29NameT") & "'"
            cry1.Formulas(99) = "HCol210 = " & "'" & drConfigReportPR("Column210NameT") & "'"

            cry1.Formulas(100) = "HCol211 = " & "'" & drConfigReportPR("Column211NameT") & "'"
            cry1.Formulas(101) = "HCol212 = " & "'" & drConfigReportPR("Column212NameT") & "'"
            cry1.Formulas(102) = "HCol213 = " & "'" & drConfigReportPR("Column213NameT") & "'"
            cry1.Formulas(103) = "HCol214 = " & "'" & drConfigReportPR("Column214NameT") & "'"
            cry1.Formulas(104) = "HCol215 = " & "'" & drConfigReportPR("Column215NameT") & "'"
            cry1.Formulas(105) = "HCol216 = " & "'" & drConfigReportPR("Column216NameT") & "'"
            cry1.Formulas(106) = "HCol217 = " & "'" & drConfigReportPR("Column217NameT") & "'"
            cry1.Formulas(107) = "HCol218 = " & "'" & drConfigReportPR("Column218NameT") & "'"
            cry1.Formulas(108) = "HCol219 = " & "'" & drConfigReportPR("Column219NameT") & "'"
            cry1.Formulas(109) = "HCol220 = " & "'" & drConfigReportPR("Column220NameT") & "'"
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Runs on every check and uncheck. The report list is rebuilt first, and only afterwards may
    ''' chkmonth be forced on, so the month option is applied to the newly loaded list.
    ''' </summary>
    Private Sub ChkModify_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkModify.CheckedChanged
        ' The combined-company loader is used only when both conditions hold: this customer code
        ' matches and the box is now checked.
        If ChkCust = "evlerix" And ChkModify.Checked Then
            GetComboReportAllCom()
        Else
            ' Reached on uncheck for every customer, and on check for any other customer, so
            ' unticking always restores the standard report list.
            GetComboReport()
        End If
        ' Checks the current rpt_Name against one Report_Name value, and only for a different
        ' customer code than the one above. Unchecking never clears chkmonth here.
        If ChkCust = "taldevex" And rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ And ChkModify.Checked = True Then
            ' Setting Checked to a new value raises chkmonth's own CheckedChanged event, so any
            ' handler attached to it runs at this point.
            chkmonth.Checked = True
        End If
    End Sub
End Class
