' Resets four parallel sets of numbered form fields to zero: sumCode, sumDiv, sumCostSec and
' sumTotal, each numbered 1 to 39. Each sub clears only its own set and calls no other, so a
' caller must invoke every sub whose set it wants reset. The subs take no arguments and touch no
' other state, so calling one twice in a row is harmless. Option Compare Text makes string
' comparisons in this file case-insensitive, though the shown code compares no strings.
Option Compare Text
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.CallType
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "Previously Automatically Implemented Variables"

#End Region

    ''' <summary>
    ''' Zeroes sumCode1 through sumCode39 in one unbroken run; a field added as sumCode40 would keep
    ''' its old value unless a matching line is added here.
    ''' </summary>
    Public Sub ClearsumCode()
        sumCode1 = 0
        sumCode2 = 0
        sumCode3 = 0
        sumCode4 = 0
        sumCode5 = 0
        sumCode6 = 0
        sumCode7 = 0
        sumCode8 = 0
        sumCode9 = 0
        sumCode10 = 0
        sumCode11 = 0
        sumCode12 = 0
        sumCode13 = 0
        sumCode14 = 0
        sumCode15 = 0
        sumCode16 = 0
        sumCode17 = 0
        sumCode18 = 0
        sumCode19 = 0
        sumCode20 = 0
        sumCode21 = 0
        sumCode22 = 0
        sumCode23 = 0
        sumCode24 = 0
        sumCode25 = 0
        sumCode26 = 0
        sumCode27 = 0
        sumCode28 = 0
        sumCode29 = 0
        sumCode30 = 0
        sumCode31 = 0
        sumCode32 = 0
        sumCode33 = 0
        sumCode34 = 0
        sumCode35 = 0
        sumCode36 = 0
        sumCode37 = 0
        sumCode38 = 0
        ' sumCode39 is the last index cleared, matching the upper bound used by the other three
        ' subs.
        sumCode39 = 0
    End Sub

    ''' <summary>
    ''' Zeroes sumDiv1 through sumDiv39; it leaves the sumCode, sumCostSec and sumTotal sets
    ''' untouched, so one set can be reset while the others keep their values.
    ''' </summary>
    Public Sub ClearsumDiv()
        sumDiv1 = 0
        sumDiv2 = 0
        sumDiv3 = 0
        sumDiv4 = 0
        sumDiv5 = 0
        sumDiv6 = 0
        sumDiv7 = 0
        sumDiv8 = 0
        sumDiv9 = 0
        sumDiv10 = 0
        sumDiv11 = 0
        sumDiv12 = 0
        sumDiv13 = 0
        sumDiv14 = 0
        sumDiv15 = 0
        sumDiv16 = 0
        sumDiv17 = 0
        sumDiv18 = 0
        sumDiv19 = 0
        sumDiv20 = 0
        sumDiv21 = 0
        sumDiv22 = 0
        sumDiv23 = 0
        sumDiv24 = 0
        sumDiv25 = 0
        sumDiv26 = 0
        sumDiv27 = 0
        sumDiv28 = 0
        sumDiv29 = 0
        sumDiv30 = 0
        sumDiv31 = 0
        sumDiv32 = 0
        sumDiv33 = 0
        sumDiv34 = 0
        sumDiv35 = 0
        sumDiv36 = 0
        sumDiv37 = 0
        sumDiv38 = 0
        sumDiv39 = 0
    End Sub

    ''' <summary>
    ''' Zeroes sumCostSec1 through sumCostSec39 with the same 1 to 39 range as the other sets, so
    ''' all four stay aligned index by index.
    ''' </summary>
    Public Sub ClearsumCostSec()
        sumCostSec1 = 0
        sumCostSec2 = 0
        sumCostSec3 = 0
        sumCostSec4 = 0
        sumCostSec5 = 0
        sumCostSec6 = 0
        sumCostSec7 = 0
        sumCostSec8 = 0
        sumCostSec9 = 0
        sumCostSec10 = 0
        sumCostSec11 = 0
        sumCostSec12 = 0
        sumCostSec13 = 0
        sumCostSec14 = 0
        sumCostSec15 = 0
        sumCostSec16 = 0
        sumCostSec17 = 0
        sumCostSec18 = 0
        sumCostSec19 = 0
        sumCostSec20 = 0
        sumCostSec21 = 0
        sumCostSec22 = 0
        sumCostSec23 = 0
        sumCostSec24 = 0
        sumCostSec25 = 0
        sumCostSec26 = 0
        sumCostSec27 = 0
        sumCostSec28 = 0
        sumCostSec29 = 0
        sumCostSec30 = 0
        sumCostSec31 = 0
        sumCostSec32 = 0
        sumCostSec33 = 0
        sumCostSec34 = 0
        sumCostSec35 = 0
        sumCostSec36 = 0
        sumCostSec37 = 0
        sumCostSec38 = 0
        sumCostSec39 = 0
    End Sub

    ''' <summary>
    ''' Zeroes sumTotal1 through sumTotal39; like the others, it must be called explicitly, because
    ''' none of the sibling clear subs resets this set.
    ''' </summary>
    Public Sub ClearsumTotal()
        sumTotal1 = 0
        sumTotal2 = 0
        sumTotal3 = 0
        sumTotal4 = 0
        sumTotal5 = 0
        sumTotal6 = 0
        sumTotal7 = 0
        sumTotal8 = 0
        sumTotal9 = 0
        sumTotal10 = 0
        sumTotal11 = 0
        sumTotal12 = 0
        sumTotal13 = 0
        sumTotal14 = 0
        sumTotal15 = 0
        sumTotal16 = 0
        sumTotal17 = 0
        sumTotal18 = 0
        sumTotal19 = 0
        sumTotal20 = 0
        sumTotal21 = 0
        sumTotal22 = 0
        sumTotal23 = 0
        sumTotal24 = 0
        sumTotal25 = 0
        sumTotal26 = 0
        sumTotal27 = 0
        sumTotal28 = 0
        sumTotal29 = 0
        sumTotal30 = 0
        sumTotal31 = 0
        sumTotal32 = 0
        sumTotal33 = 0
        sumTotal34 = 0
        sumTotal35 = 0
        sumTotal36 = 0
        sumTotal37 = 0
        sumTotal38 = 0
        sumTotal39 = 0
    End Sub

End Class
