' Builds the column captions for a Crystal payroll report from a saved report configuration.
' GetCol loads the configuration row for the report chosen in the combo into the form's dataset,
' keeps that row in a field, and calls GetConfigReport. It then writes forty caption formulas to
' the report control. Each caption comes from GetFCol, which merges a column's two configured
' field texts into one string.
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX

Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Data helper that fills dsConfigReportPR in GetCol. Its GetDataset takes the target dataset,
    ''' the SQL text and the table name to load into.
    ''' </summary>
    Dim daConfigReportPR As Mydata

    ''' <summary>
    ''' Holds the "ConfigReportPR" table. GetCol calls Clear on it without creating it, so it must
    ''' already exist before GetCol runs.
    ''' </summary>
    Dim dsConfigReportPR As DataSet

    ''' <summary>
    ''' The configuration row loaded by GetCol. It is set before GetConfigReport is called, so that
    ''' call sees the row for the report currently selected.
    ''' </summary>
    Dim drConfigReportPR As DataRow

    ''' <summary>
    ''' Its current Value is the ReportID that picks the configuration row.
    ''' </summary>
    Friend WithEvents MccConfigReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' Report control that receives the caption formulas in slots 21 to 60.
    ''' </summary>
    Public WithEvents cry1 As AxCrystal.AxCrystalReport

    Private Sub GetCol()

        ' Clearing first means the row count checked below reflects only this query, not rows left
        ' over from an earlier report.
        dsConfigReportPR.Clear()
        ' The combo's Value is placed in the WHERE clause as it is, without quotes.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Me.MccConfigReport.Value & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        ' With no configuration row, only a message is shown. No formula on cry1 is changed, so
        ' any formulas set earlier stay as they were.
        If (dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0) Then
            MsgBox("ตั้งค่ารายงานก่อน")
        Else
            ' Only the first matching row is used, even if several rows share the ReportID.
            drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
            Call GetConfigReport()
            ' Appending "" turns a DBNull column into an empty string before it reaches GetFCol's
            ' String parameters. Set one maps Column1Nfield to Formulas(20+N), named FCol1NN. For
            ' example, if Column11field is "Basic" and Column11fieldE is "Salary", the formula
            ' text is FCol101 = "  Basic , Salary " with a trailing space.
            Dim Sa As String = GetFCol(drConfigReportPR("Column11field") & "", drConfigReportPR("Column11fieldE") & "")
            cry1.Formulas(21) = "FCol101 = " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column12field") & "", drConfigReportPR("Column12fieldE") & "")
            cry1.Formulas(22) = "FCol102 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column13field") & "", drConfigReportPR("Column13fieldE") & "")
            cry1.Formulas(23) = "FCol103 = " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column14field") & "", drConfigReportPR("Column14fieldE") & "")
            cry1.Formulas(24) = "FCol104 = " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column15field") & "", drConfigReportPR("Column15fieldE") & "")
            cry1.Formulas(25) = "FCol105 = " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column16field") & "", drConfigReportPR("Column16fieldE") & "")
            cry1.Formulas(26) = "FCol106 = " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column17field") & "", drConfigReportPR("Column17fieldE") & "")
            cry1.Formulas(27) = "FCol107 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column18field") & "", drConfigReportPR("Column18fieldE") & "")
            cry1.Formulas(28) = "FCol108 = " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column19field") & "", drConfigReportPR("Column19fieldE") & "")
            cry1.Formulas(29) = "FCol109 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column110field") & "", drConfigReportPR("Column110fieldE") & "")
            cry1.Formulas(30) = "FCol110 = " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column111field") & "", drConfigReportPR("Column111fieldE") & "")
            cry1.Formulas(31) = "FCol111 = " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column112field") & "", drConfigReportPR("Column112fieldE") & "")
            cry1.Formulas(32) = "FCol112 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column113field") & "", drConfigReportPR("Column113fieldE") & "")
            cry1.Formulas(33) = "FCol113 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column114field") & "", drConfigReportPR("Column114fieldE") & "")
            cry1.Formulas(34) = "FCol114 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column115field") & "", drConfigReportPR("Column115fieldE") & "")
            cry1.Formulas(35) = "FCol115 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column116field") & "", drConfigReportPR("Column116fieldE") & "")
            cry1.Formulas(36) = "FCol116 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column117field") & "", drConfigReportPR("Column117fieldE") & "")
            cry1.Formulas(37) = "FCol117 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column118field") & "", drConfigReportPR("Column118fieldE") & "")
            cry1.Formulas(38) = "FCol118 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column119field") & "", drConfigReportPR("Column119fieldE") & "")
            cry1.Formulas(39) = "FCol119 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column120field") & "", drConfigReportPR("Column120fieldE") & "")
            cry1.Formulas(40) = "FCol120 =  " + """" + "  " + Sa + " " + """" + " "

            ' Set two repeats the pattern. Column2Nfield maps to Formulas(40+N), named FCol2NN, so
            ' Column21 goes to slot 41 and Column220 goes to slot 60.
            Sa = GetFCol(drConfigReportPR("Column21field") & "", drConfigReportPR("Column21fieldE") & "")
            cry1.Formulas(41) = "FCol201 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column22field") & "", drConfigReportPR("Column22fieldE") & "")
            cry1.Formulas(42) = "FCol202 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column23field") & "", drConfigReportPR("Column23fieldE") & "")
            cry1.Formulas(43) = "FCol203 = " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column24field") & "", drConfigReportPR("Column24fieldE") & "")
            cry1.Formulas(44) = "FCol204 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column25field") & "", drConfigReportPR("Column25fieldE") & "")
            cry1.Formulas(45) = "FCol205 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column26field") & "", drConfigReportPR("Column26fieldE") & "")
            cry1.Formulas(46) = "FCol206 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column27field") & "", drConfigReportPR("Column27fieldE") & "")
            cry1.Formulas(47) = "FCol207 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column28field") & "", drConfigReportPR("Column28fieldE") & "")
            cry1.Formulas(48) = "FCol208 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column29field") & "", drConfigReportPR("Column29fieldE") & "")
            cry1.Formulas(49) = "FCol209 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column210field") & "", drConfigReportPR("Column210fieldE") & "")
            cry1.Formulas(50) = "FCol210 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column211field") & "", drConfigReportPR("Column211fieldE") & "")
            cry1.Formulas(51) = "FCol211 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column212field") & "", drConfigReportPR("Column212fieldE") & "")
            cry1.Formulas(52) = "FCol212 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column213field") & "", drConfigReportPR("Column213fieldE") & "")
            cry1.Formulas(53) = "FCol213 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column214field") & "", drConfigReportPR("Column214fieldE") & "")
            cry1.Formulas(54) = "FCol214 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column215field") & "", drConfigReportPR("Column215fieldE") & "")
            cry1.Formulas(55) = "FCol215 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column216field") & "", drConfigReportPR("Column216fieldE") & "")
            cry1.Formulas(56) = "FCol216 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column217field") & "", drConfigReportPR("Column217fieldE") & "")
            cry1.Formulas(57) = "FCol217 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column218field") & "", drConfigReportPR("Column218fieldE") & "")
            cry1.Formulas(58) = "FCol218 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column219field") & "", drConfigReportPR("Column219fieldE") & "")
            cry1.Formulas(59) = "FCol219 =  " + """" + "  " + Sa + " " + """" + " "
            Sa = GetFCol(drConfigReportPR("Column220field") & "", drConfigReportPR("Column220fieldE") & "")
            cry1.Formulas(60) = "FCol220 =  " + """" + "  " + Sa + " " + """" + " "
        End If
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll.
    Public Function GetFCol(ByVal TmpF As String, ByVal TmpFE As String) As String
        ' Every apostrophe gets a space in front of it, so "O'T" becomes "O 'T". Appending ""
        ' turns a Nothing result into an empty string.
        TmpF = Replace(TmpF, "'", " '") & ""
        TmpFE = Replace(TmpFE, "'", " '") & ""

        TmpF = TmpF
        TmpFE = TmpFE

        GetFCol = ""
        ' Trim is used only for the tests. A value made only of spaces counts as blank, but the
        ' returned text keeps its original spacing. Both values set gives "F , E". Only the first
        ' value set gives F alone. Any other case returns the second value as it is, which may be
        ' empty or only spaces when both are blank.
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
