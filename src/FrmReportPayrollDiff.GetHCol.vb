' Supplies forty column-heading formulas to the report object cry1 for the payroll difference
' report, taking each heading text from the current configuration row drConfigReportPR. GetHCol
' reads both shared fields and does nothing else, so drConfigReportPR must already hold the
' configuration row before it runs. It fills formula slots 70 through 109 in one pass, as two
' groups of twenty headings.
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports Tiger
Imports Tiger.Report
Imports System.Data.SqlClient
Imports System.Data
Imports System.Math
Imports Tiger.TigerGrid

Partial Public Class FrmReportPayrollDiff
    Inherits System.Windows.Forms.Form

#Region " Private Member "
    ''' <summary>
    ''' Each call passes a slot index and a text of the form HColNNN = 'heading', and the index
    ''' rises by one per heading. Slots 70–89 take the first group (HCol101–HCol120) and slots
    ''' 90–109 take the second group (HCol201–HCol220).
    ''' </summary>
    Private Sub GetHCol()
        ' The formula name pads the column number to two digits, but the configuration field does
        ' not. For example, slot 70 gives HCol101 from Column11NameT, and slot 79 gives HCol110
        ' from Column110NameT.
        cry1.set_Formulas(70, "HCol101 = '" & drConfigReportPR("Column11NameT") & "'")
        cry1.set_Formulas(71, "HCol102 = '" & drConfigReportPR("Column12NameT") & "'")
        cry1.set_Formulas(72, "HCol103 = '" & drConfigReportPR("Column13NameT") & "'")
        cry1.set_Formulas(73, "HCol104 = '" & drConfigReportPR("Column14NameT") & "'")
        cry1.set_Formulas(74, "HCol105 = '" & drConfigReportPR("Column15NameT") & "'")
        cry1.set_Formulas(75, "HCol106 = '" & drConfigReportPR("Column16NameT") & "'")
        cry1.set_Formulas(76, "HCol107 = '" & drConfigReportPR("Column17NameT") & "'")
        cry1.set_Formulas(77, "HCol108 = '" & drConfigReportPR("Column18NameT") & "'")
        cry1.set_Formulas(78, "HCol109 = '" & drConfigReportPR("Column19NameT") & "'")
        ' This is the first field whose column number has two digits. From here to slot 89, the
        ' field suffix matches the formula suffix directly, as in Column115NameT feeding HCol115.
        cry1.set_Formulas(79, "HCol110 = '" & drConfigReportPR("Column110NameT") & "'")
        cry1.set_Formulas(80, "HCol111 = '" & drConfigReportPR("Column111NameT") & "'")
        cry1.set_Formulas(81, "HCol112 = '" & drConfigReportPR("Column112NameT") & "'")
        cry1.set_Formulas(82, "HCol113 = '" & drConfigReportPR("Column113NameT") & "'")
        cry1.set_Formulas(83, "HCol114 = '" & drConfigReportPR("Column114NameT") & "'")
        cry1.set_Formulas(84, "HCol115 = '" & drConfigReportPR("Column115NameT") & "'")
        cry1.set_Formulas(85, "HCol116 = '" & drConfigReportPR("Column116NameT") & "'")
        cry1.set_Formulas(86, "HCol117 = '" & drConfigReportPR("Column117NameT") & "'")
        cry1.set_Formulas(87, "HCol118 = '" & drConfigReportPR("Column118NameT") & "'")
        cry1.set_Formulas(88, "HCol119 = '" & drConfigReportPR("Column119NameT") & "'")
        cry1.set_Formulas(89, "HCol120 = '" & drConfigReportPR("Column120NameT") & "'")
        ' The second group restarts the formula suffix at 201 while the slot index carries on from
        ' 89. Here slot 90 becomes HCol201 from Column21NameT.
        cry1.set_Formulas(90, "HCol201 = '" & drConfigReportPR("Column21NameT") & "'")
        cry1.set_Formulas(91, "HCol202 = '" & drConfigReportPR("Column22NameT") & "'")
        cry1.set_Formulas(92, "HCol203 = '" & drConfigReportPR("Column23NameT") & "'")
        cry1.set_Formulas(93, "HCol204 = '" & drConfigReportPR("Column24NameT") & "'")
        cry1.set_Formulas(94, "HCol205 = '" & drConfigReportPR("Column25NameT") & "'")
        cry1.set_Formulas(95, "HCol206 = '" & drConfigReportPR("Column26NameT") & "'")
        cry1.set_Formulas(96, "HCol207 = '" & drConfigReportPR("Column27NameT") & "'")
        cry1.set_Formulas(97, "HCol208 = '" & drConfigReportPR("Column28NameT") & "'")
        cry1.set_Formulas(98, "HCol209 = '" & drConfigReportPR("Column29NameT") & "'")
        ' Slot 99 gives HCol210 from Column210NameT, where the same padding shift as in the first
        ' group ends.
        cry1.set_Formulas(99, "HCol210 = '" & drConfigReportPR("Column210NameT") & "'")
        cry1.set_Formulas(100, "HCol211 = '" & drConfigReportPR("Column211NameT") & "'")
        cry1.set_Formulas(101, "HCol212 = '" & drConfigReportPR("Column212NameT") & "'")
        cry1.set_Formulas(102, "HCol213 = '" & drConfigReportPR("Column213NameT") & "'")
        cry1.set_Formulas(103, "HCol214 = '" & drConfigReportPR("Column214NameT") & "'")
        cry1.set_Formulas(104, "HCol215 = '" & drConfigReportPR("Column215NameT") & "'")
        cry1.set_Formulas(105, "HCol216 = '" & drConfigReportPR("Column216NameT") & "'")
        cry1.set_Formulas(106, "HCol217 = '" & drConfigReportPR("Column217NameT") & "'")
        cry1.set_Formulas(107, "HCol218 = '" & drConfigReportPR("Column218NameT") & "'")
        cry1.set_Formulas(108, "HCol219 = '" & drConfigReportPR("Column219NameT") & "'")
        ' Slot 109 is the last one written by this method.
        cry1.set_Formulas(109, "HCol220 = '" & drConfigReportPR("Column220NameT") & "'")

    End Sub
#End Region
End Class
