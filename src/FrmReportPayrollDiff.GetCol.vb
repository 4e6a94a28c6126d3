Imports Janus.Windows.GridEX
Imports Microsoft
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class FrmReportPayrollDiff
    Inherits System.Windows.Forms.Form
    Dim daConfigReportPR As New Mydata(adoConn)
    Dim dsConfigReportPR As New DataSet
    Dim drConfigReportPR As DataRow
    Friend WithEvents MccConfigReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Private Sub GetCol()

        dsConfigReportPR.Clear()
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then

            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        Else
            drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        End If
        GetConfigReport()
        Dim FCol As String
        Dim FCol_Unit As String
        FCol = GetFCol(drConfigReportPR.Item("Column11field") & "", drConfigReportPR.Item("Column11fieldE") & "")
        cry1.Formulas(21) = "FCol101 = " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column12field") & "", drConfigReportPR.Item("Column12fieldE") & "")
        cry1.Formulas(22) = "FCol102 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column13field") & "", drConfigReportPR.Item("Column13fieldE") & "")
        cry1.Formulas(23) = "FCol103 = " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column14field") & "", drConfigReportPR.Item("Column14fieldE") & "")
        cry1.Formulas(24) = "FCol104 = " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column15field") & "", drConfigReportPR.Item("Column15fieldE") & "")
        cry1.Formulas(25) = "FCol105 = " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column16field") & "", drConfigReportPR.Item("Column16fieldE") & "")
        cry1.Formulas(26) = "FCol106 = " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column17field") & "", drConfigReportPR.Item("Column17fieldE") & "")
        cry1.Formulas(27) = "FCol107 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column18field") & "", drConfigReportPR.Item("Column18fieldE") & "")
        cry1.Formulas(28) = "FCol108 = " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column19field") & "", drConfigReportPR.Item("Column19fieldE") & "")
        cry1.Formulas(29) = "FCol109 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column110field") & "", drConfigReportPR.Item("Column110fieldE") & "")
        cry1.Formulas(30) = "FCol110 = " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column111field") & "", drConfigReportPR.Item("Column111fieldE") & "")
        cry1.Formulas(31) = "FCol111 = " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column112field") & "", drConfigReportPR.Item("Column112fieldE") & "")
        cry1.Formulas(32) = "FCol112 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column113field") & "", drConfigReportPR.Item("Column113fieldE") & "")
        cry1.Formulas(33) = "FCol113 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column114field") & "", drConfigReportPR.Item("Column114fieldE") & "")
        cry1.Formulas(34) = "FCol114 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column115field") & "", drConfigReportPR.Item("Column115fieldE") & "")
        cry1.Formulas(35) = "FCol115 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column116field") & "", drConfigReportPR.Item("Column116fieldE") & "")
        cry1.Formulas(36) = "FCol116 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column117field") & "", drConfigReportPR.Item("Column117fieldE") & "")
        cry1.Formulas(37) = "FCol117 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column118field") & "", drConfigReportPR.Item("Column118fieldE") & "")
        cry1.Formulas(38) = "FCol118 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column119field") & "", drConfigReportPR.Item("Column119fieldE") & "")
        cry1.Formulas(39) = "FCol119 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column120field") & "", drConfigReportPR.Item("Column120fieldE") & "")
        cry1.Formulas(40) = "FCol120 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column21field") & "", drConfigReportPR.Item("Column21fieldE") & "")
        cry1.Formulas(41) = "FCol201 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column22field") & "", drConfigReportPR.Item("Column22fieldE") & "")
        cry1.Formulas(42) = "FCol202 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column23field") & "", drConfigReportPR.Item("Column23fieldE") & "")
        cry1.Formulas(43) = "FCol203 = " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column24field") & "", drConfigReportPR.Item("Column24fieldE") & "")
        cry1.Formulas(44) = "FCol204 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column25field") & "", drConfigReportPR.Item("Column25fieldE") & "")
        cry1.Formulas(45) = "FCol205 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column26field") & "", drConfigReportPR.Item("Column26fieldE") & "")
        cry1.Formulas(46) = "FCol206 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column27field") & "", drConfigReportPR.Item("Column27fieldE") & "")
        cry1.Formulas(47) = "FCol207 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column28field") & "", drConfigReportPR.Item("Column28fieldE") & "")
        cry1.Formulas(48) = "FCol208 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column29field") & "", drConfigReportPR.Item("Column29fieldE") & "")
        cry1.Formulas(49) = "FCol209 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column210field") & "", drConfigReportPR.Item("Column210fieldE") & "")
        cry1.Formulas(50) = "FCol210 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column211field") & "", drConfigReportPR.Item("Column211fieldE") & "")
        cry1.Formulas(51) = "FCol211 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column212field") & "", drConfigReportPR.Item("Column212fieldE") & "")
        cry1.Formulas(52) = "FCol212 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column213field") & "", drConfigReportPR.Item("Column213fieldE") & "")
        cry1.Formulas(53) = "FCol213 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column214field") & "", drConfigReportPR.Item("Column214fieldE") & "")
        cry1.Formulas(54) = "FCol214 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column215field") & "", drConfigReportPR.Item("Column215fieldE") & "")
        cry1.Formulas(55) = "FCol215 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column216field") & "", drConfigReportPR.Item("Column216fieldE") & "")
        cry1.Formulas(56) = "FCol216 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column217field") & "", drConfigReportPR.Item("Column217fieldE") & "")
        cry1.Formulas(57) = "FCol217 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column218field") & "", drConfigReportPR.Item("Column218fieldE") & "")
        cry1.Formulas(58) = "FCol218 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column219field") & "", drConfigReportPR.Item("Column219fieldE") & "")
        cry1.Formulas(59) = "FCol219 =  " & """" & "  " & FCol & " " & """" & " "
        FCol = GetFCol(drConfigReportPR.Item("Column220field") & "", drConfigReportPR.Item("Column220fieldE") & "")
        cry1.Formulas(60) = "FCol220 =  " & """" & "  " & FCol & " " & """" & " "

    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Public Function GetFCol(ByVal TmpF As String, ByVal TmpFE As String) As String
        TmpF = Replace(TmpF, "'", " '") & ""
        TmpFE = Replace(TmpFE, "'", " '") & ""

        TmpF = TmpF
        TmpFE = TmpFE

        GetFCol = ""
        If Trim(TmpF) <> "" And Trim(TmpFE) <> "" Then
            GetFCol = TmpF & " , " & TmpFE
            Return GetFCol
        ElseIf Trim(TmpF) <> "" Then
            GetFCol = TmpF
            Return GetFCol
        Else
            GetFCol = TmpFE
            Return GetFCol
        End If
    End Function
End Class
