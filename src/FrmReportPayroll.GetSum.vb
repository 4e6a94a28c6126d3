' Adds one payroll amount into a bank of running totals kept on the report form, with the target
' picked by an integer column index. Each call adds the same amount to four parallel totals for
' that index: cost section, division, code and overall total. Because only additions happen here,
' the four totals stay equal unless a caller clears some of them, for example at a group break,
' while the others keep growing. The totals are form fields that keep their values between calls,
' so a caller must zero them before a new report run or earlier amounts carry over.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports SALARY.Utility
Imports ClosedXML.Excel
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' IV chooses which set of totals to update and sumAmount is the value added to them. Nothing
    ''' is returned, and the only effect is on the shared form fields, so the order of calls does
    ''' not change the final sums. A negative sumAmount lowers every chosen total, and zero leaves
    ''' them as they were.
    ''' </summary>
    Public Sub getsum(ByVal IV As Integer, ByVal sumAmount As Double)
        ' The link between an index and its fields is written out case by case rather than stored
        ' in an array. Adding a new column therefore needs a new Case branch here as well as four
        ' new fields.
        Select Case IV
            ' Index 0 feeds the fields ending in 1, so getsum(0, 1500) raises sumCostSec1,
            ' sumDiv1, sumCode1 and sumTotal1 by 1500 each. If all four started at 0 and a second
            ' call getsum(0, 250) follows, each of them reads 1750.
            Case 0
                sumCostSec1 += Val(sumAmount)
                sumDiv1 += Val(sumAmount)
                sumCode1 += Val(sumAmount)
                sumTotal1 += Val(sumAmount)
            ' The same pattern holds from here through index 18, where each index feeds the fields
            ' whose suffix is one higher. For example, getsum(1, 90) adds 90 to the four fields
            ' ending in 2.
            Case 1
                sumCostSec2 += Val(sumAmount)
                sumDiv2 += Val(sumAmount)
                sumCode2 += Val(sumAmount)
                sumTotal2 += Val(sumAmount)
            Case 2
                sumCostSec3 += Val(sumAmount)
                sumDiv3 += Val(sumAmount)
                sumCode3 += Val(sumAmount)
                sumTotal3 += Val(sumAmount)
            Case 3
                sumCostSec4 += Val(sumAmount)
                sumDiv4 += Val(sumAmount)
                sumCode4 += Val(sumAmount)
                sumTotal4 += Val(sumAmount)
            Case 4
                sumCostSec5 += Val(sumAmount)
                sumDiv5 += Val(sumAmount)
                sumCode5 += Val(sumAmount)
                sumTotal5 += Val(sumAmount)
            Case 5
                sumCostSec6 += Val(sumAmount)
                sumDiv6 += Val(sumAmount)
                sumCode6 += Val(sumAmount)
                sumTotal6 += Val(sumAmount)
            Case 6
                sumCostSec7 += Val(sumAmount)
                sumDiv7 += Val(sumAmount)
                sumCode7 += Val(sumAmount)
                sumTotal7 += Val(sumAmount)
            Case 7
                sumCostSec8 += Val(sumAmount)
                sumDiv8 += Val(sumAmount)
                sumCode8 += Val(sumAmount)
                sumTotal8 += Val(sumAmount)
            Case 8
                sumCostSec9 += Val(sumAmount)
                sumDiv9 += Val(sumAmount)
                sumCode9 += Val(sumAmount)
                sumTotal9 += Val(sumAmount)
            Case 9
                sumCostSec10 += Val(sumAmount)
                sumDiv10 += Val(sumAmount)
                sumCode10 += Val(sumAmount)
                sumTotal10 += Val(sumAmount)
            Case 10
                sumCostSec11 += Val(sumAmount)
                sumDiv11 += Val(sumAmount)
                sumCode11 += Val(sumAmount)
                sumTotal11 += Val(sumAmount)
            Case 11
                sumCostSec12 += Val(sumAmount)
                sumDiv12 += Val(sumAmount)
                sumCode12 += Val(sumAmount)
                sumTotal12 += Val(sumAmount)
            Case 12
                sumCostSec13 += Val(sumAmount)
                sumDiv13 += Val(sumAmount)
                sumCode13 += Val(sumAmount)
                sumTotal13 += Val(sumAmount)
            Case 13
                sumCostSec14 += Val(sumAmount)
                sumDiv14 += Val(sumAmount)
                sumCode14 += Val(sumAmount)
                sumTotal14 += Val(sumAmount)
            Case 14
                sumCostSec15 += Val(sumAmount)
                sumDiv15 += Val(sumAmount)
                sumCode15 += Val(sumAmount)
                sumTotal15 += Val(sumAmount)
            Case 15
                sumCostSec16 += Val(sumAmount)
                sumDiv16 += Val(sumAmount)
                sumCode16 += Val(sumAmount)
                sumTotal16 += Val(sumAmount)
            Case 16
                sumCostSec17 += Val(sumAmount)
                sumDiv17 += Val(sumAmount)
                sumCode17 += Val(sumAmount)
                sumTotal17 += Val(sumAmount)
            Case 17
                sumCostSec18 += Val(sumAmount)
                sumDiv18 += Val(sumAmount)
                sumCode18 += Val(sumAmount)
                sumTotal18 += Val(sumAmount)
            Case 18
                sumCostSec19 += Val(sumAmount)
                sumDiv19 += Val(sumAmount)
                sumCode19 += Val(sumAmount)
                sumTotal19 += Val(sumAmount)
            Case 19
            ' From this branch on, the field suffix is the same as the index, so getsum(20, 300)
            ' adds 300 to sumCostSec20, sumDiv20, sumCode20 and sumTotal20.
            Case 20
                sumCostSec20 += Val(sumAmount)
                sumDiv20 += Val(sumAmount)
                sumCode20 += Val(sumAmount)
                sumTotal20 += Val(sumAmount)
            Case 21
                sumCostSec21 += Val(sumAmount)
                sumDiv21 += Val(sumAmount)
                sumCode21 += Val(sumAmount)
                sumTotal21 += Val(sumAmount)
            Case 22
                sumCostSec22 += Val(sumAmount)
                sumDiv22 += Val(sumAmount)
                sumCode22 += Val(sumAmount)
                sumTotal22 += Val(sumAmount)
            Case 23
                sumCostSec23 += Val(sumAmount)
                sumDiv23 += Val(sumAmount)
                sumCode23 += Val(sumAmount)
                sumTotal23 += Val(sumAmount)
            Case 24
                sumCostSec24 += Val(sumAmount)
                sumDiv24 += Val(sumAmount)
                sumCode24 += Val(sumAmount)
                sumTotal24 += Val(sumAmount)
            ' A caller that totals a full row calls getsum once for each column. For getsum(25,
            ' 200.5) followed by getsum(25, 99.5), each field ending in 25 grows by 300 in total.
            Case 25
                sumCostSec25 += Val(sumAmount)
                sumDiv25 += Val(sumAmount)
                sumCode25 += Val(sumAmount)
                sumTotal25 += Val(sumAmount)
            Case 26
                sumCostSec26 += Val(sumAmount)
                sumDiv26 += Val(sumAmount)
                sumCode26 += Val(sumAmount)
                sumTotal26 += Val(sumAmount)
            Case 27
                sumCostSec27 += Val(sumAmount)
                sumDiv27 += Val(sumAmount)
                sumCode27 += Val(sumAmount)
                sumTotal27 += Val(sumAmount)
            Case 28
                sumCostSec28 += Val(sumAmount)
                sumDiv28 += Val(sumAmount)
                sumCode28 += Val(sumAmount)
                sumTotal28 += Val(sumAmount)
            Case 29
                sumCostSec29 += Val(sumAmount)
                sumDiv29 += Val(sumAmount)
                sumCode29 += Val(sumAmount)
                sumTotal29 += Val(sumAmount)
            Case 30
                sumCostSec30 += Val(sumAmount)
                sumDiv30 += Val(sumAmount)
                sumCode30 += Val(sumAmount)
                sumTotal30 += Val(sumAmount)
            Case 31
                sumCostSec31 += Val(sumAmount)
                sumDiv31 += Val(sumAmount)
                sumCode31 += Val(sumAmount)
                sumTotal31 += Val(sumAmount)
            Case 32
                sumCostSec32 += Val(sumAmount)
                sumDiv32 += Val(sumAmount)
                sumCode32 += Val(sumAmount)
                sumTotal32 += Val(sumAmount)
            Case 33
                sumCostSec33 += Val(sumAmount)
                sumDiv33 += Val(sumAmount)
                sumCode33 += Val(sumAmount)
                sumTotal33 += Val(sumAmount)
            Case 34
                sumCostSec34 += Val(sumAmount)
                sumDiv34 += Val(sumAmount)
                sumCode34 += Val(sumAmount)
                sumTotal34 += Val(sumAmount)
            Case 35
                sumCostSec35 += Val(sumAmount)
                sumDiv35 += Val(sumAmount)
                sumCode35 += Val(sumAmount)
                sumTotal35 += Val(sumAmount)
            Case 36
                sumCostSec36 += Val(sumAmount)
                sumDiv36 += Val(sumAmount)
                sumCode36 += Val(sumAmount)
                sumTotal36 += Val(sumAmount)
            Case 37
                sumCostSec37 += Val(sumAmount)
                sumDiv37 += Val(sumAmount)
                sumCode37 += Val(sumAmount)
                sumTotal37 += Val(sumAmount)
            Case 38
                sumCostSec38 += Val(sumAmount)
                sumDiv38 += Val(sumAmount)
                sumCode38 += Val(sumAmount)
                sumTotal38 += Val(sumAmount)
            ' This is the last branch. An IV that no Case matches, such as a negative number or 40
            ' and above, falls through the Select without raising an error and leaves every total
            ' unchanged. That amount is then silently left out of the report sums.
            Case 39
                sumCostSec39 += Val(sumAmount)
                sumDiv39 += Val(sumAmount)
                sumCode39 += Val(sumAmount)
                sumTotal39 += Val(sumAmount)
        End Select
    End Sub

End Class
