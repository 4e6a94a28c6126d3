' Narrows a payroll report to what the current user may see and fills in its column headings.
' checksit appends SQL filter clauses for the user's allowed combo codes, employee types and
' levels to a WHERE fragment the caller passes in. GetHColumn copies heading captions from the
' drConfigReportPR row into the report's formula fields. GetFCol and GetFCol1 join or pass through
' caption text. checksit reuses the shared ds, da, dr and sqlStr fields, so its queries overwrite
' whatever those held before.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Partial Public Class FrmReportPayroll
    Inherits Form
#Region "Proces"
    ''' <summary>
    ''' Runs six per-user lookups (Cmb1 to Cmb4, then employee type, then level), keyed on UserID. A
    ''' lookup that returns no rows adds no clause, so that dimension stays unrestricted. Clauses
    ''' are joined with " and ", so a row must pass every clause. Because wheresit is ByRef, clauses
    ''' add onto any condition the caller already put in it.
    ''' </summary>
    Private Sub checksit(ByRef wheresit As String)
        For i = 1 To 4
            ' i picks both the table pair and the column set, for example i = 2 joins
            ' ADM_ckPNM_Cmb2 to PNM_Cmb2 on Cmb2ID.
            sqlStr = "Select * from ADM_ckPNM_Cmb" & i & " LEFT OUTER JOIN  PNM_Cmb" & i & " ON ADM_ckPNM_Cmb" & i & _
            ".Cmb" & i & "ID = PNM_Cmb" & i & ".Cmb" & i & "ID where ID_User = " & UserID
            ' The clear is wrapped because the ckPNM_Cmb table only exists after the first
            ' GetDataset call. Without the clear, rows from the previous i would mix into this
            ' one.
            Try
                Me.ds.Tables("ckPNM_Cmb").Clear()
            Catch ex As Exception
            End Try
            Me.da.GetDataset(Me.ds, sqlStr, "ckPNM_Cmb")
            If Me.ds.Tables("ckPNM_Cmb").Rows.Count <> 0 Then
                ' In VB an empty string equals Nothing, so " and " is added only when some clause
                ' is already present.
                If wheresit <> Nothing Then
                    wheresit &= " and "
                End If
                wheresit &= "(PRT_Payment.Cmb" & i & "Code in ("
                Dim StrPNM_EmpType As String = ""
                ' The loop variable is the shared dr field, so after the loop dr holds the last
                ' row read.
                For Each Me.dr In Me.ds.Tables("ckPNM_Cmb").Rows
                    If StrPNM_EmpType <> "" Then
                        ' Codes are quoted as text with single quotes doubled. The & "" turns a
                        ' DBNull code into an empty string. With rows A and B and an empty start,
                        ' the result is "(PRT_Payment.Cmb1Code in ('A','B' ))".
                        StrPNM_EmpType &= ",'" & Replace(Me.dr.Item("cmb" & i & "code") & "", "'", "''") & "'"
                    Else
                        StrPNM_EmpType &= "'" & Replace(Me.dr.Item("cmb" & i & "code") & "", "'", "''") & "'"
                    End If
                Next
                wheresit &= StrPNM_EmpType & " ))"
            End If
        Next
        sqlStr = "Select * " & _
        "FROM   ADM_ckPNM_EmpType LEFT OUTER JOIN   PNM_EmpType ON ADM_ckPNM_EmpType.EmpTypeID = PNM_EmpType.EmpTypeID  where ID_User = " & UserID
        Try
            Me.ds.Tables("ckPNM_EmpType").Clear()
        Catch ex As Exception
        End Try
        Me.da.GetDataset(Me.ds, sqlStr, "ckPNM_EmpType")
        If Me.ds.Tables("ckPNM_EmpType").Rows.Count <> 0 Then
            ' Both branches build the same numeric list and differ only in the leading " and ".
            If wheresit <> Nothing Then
                wheresit &= " and (PNT_Person.EmpTypeID in ("
                Dim StrPNM_EmpType As String = ""
                For Each Me.dr In Me.ds.Tables("ckPNM_EmpType").Rows
                    If StrPNM_EmpType <> "" Then
                        ' IDs go in unquoted as numbers, for example types 3 and 5 give
                        ' "(PNT_Person.EmpTypeID in (3,5 ))".
                        StrPNM_EmpType &= "," & Me.dr.Item("EmpTypeID")
                    Else
                        StrPNM_EmpType &= Me.dr.Item("EmpTypeID") & ""
                    End If
                Next
                wheresit &= StrPNM_EmpType & " ))"
            Else
                wheresit &= " (PNT_Person.EmpTypeID in ("
                Dim StrPNM_EmpType As String = ""
                For Each Me.dr In Me.ds.Tables("ckPNM_EmpType").Rows
                    If StrPNM_EmpType <> "" Then
                        StrPNM_EmpType &= "," & Me.dr.Item("EmpTypeID")
                    Else
                        StrPNM_EmpType &= Me.dr.Item("EmpTypeID") & ""
                    End If
                Next
                wheresit &= StrPNM_EmpType & " ))"
            End If
        End If
        sqlStr = "Select * " & _
        "FROM         ADM_ckPNM_Level LEFT OUTER JOIN   PNM_Level ON ADM_ckPNM_Level.LevelID = PNM_Level.LevelID  where ID_User = " & UserID
        Try
            Me.ds.Tables("ckPNM_Level").Clear()
        Catch ex As Exception
        End Try
        Me.da.GetDataset(Me.ds, sqlStr, "ckPNM_Level")
        ' Same pattern as the employee-type block, applied to PNT_Person.LevelID.
        If Me.ds.Tables("ckPNM_Level").Rows.Count <> 0 Then
            If wheresit <> Nothing Then
                wheresit &= " and (PNT_Person.LevelID in ("
                Dim StrPNM_EmpType As String = ""
                For Each Me.dr In Me.ds.Tables("ckPNM_Level").Rows
                    If StrPNM_EmpType <> "" Then
                        StrPNM_EmpType &= "," & Me.dr.Item("LevelID")
                    Else
                        StrPNM_EmpType &= Me.dr.Item("LevelID") & ""
                    End If
                Next
                wheresit &= StrPNM_EmpType & " ))"
            Else
                wheresit &= "  (PNT_Person.LevelID in ("
                Dim StrPNM_EmpType As String = ""
                For Each Me.dr In Me.ds.Tables("ckPNM_Level").Rows
                    If StrPNM_EmpType <> "" Then
                        StrPNM_EmpType &= "," & Me.dr.Item("LevelID")
                    Else
                        StrPNM_EmpType &= Me.dr.Item("LevelID") & ""
                    End If
                Next
                wheresit &= StrPNM_EmpType & " ))"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills two blocks of 20 heading formulas from the config row. Hcol1NN takes Column1NNameT
    ''' with NN unpadded, so Hcol105 takes Column15NameT and Hcol110 takes Column110NameT. Hcol2NN
    ''' maps the same way from the Column2 fields. The caller must have loaded fr1 and
    ''' drConfigReportPR first.
    ''' </summary>
    Private Sub GetHColumn()
        Try
            ' Each caption is wrapped in single quotes so the formula evaluates to a string
            ' literal.
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol101").Text = " '" & drConfigReportPR("Column11NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol102").Text = " '" & drConfigReportPR("Column12NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol103").Text = " '" & drConfigReportPR("Column13NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol104").Text = " '" & drConfigReportPR("Column14NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol105").Text = " '" & drConfigReportPR("Column15NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol106").Text = " '" & drConfigReportPR("Column16NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol107").Text = " '" & drConfigReportPR("Column17NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol108").Text = " '" & drConfigReportPR("Column18NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol109").Text = " '" & drConfigReportPR("Column19NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol110").Text = " '" & drConfigReportPR("Column110NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol111").Text = " '" & drConfigReportPR("Column111NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol112").Text = " '" & drConfigReportPR("Column112NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol113").Text = " '" & drConfigReportPR("Column113NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol114").Text = " '" & drConfigReportPR("Column114NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol115").Text = " '" & drConfigReportPR("Column115NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol116").Text = " '" & drConfigReportPR("Column116NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol117").Text = " '" & drConfigReportPR("Column117NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol118").Text = " '" & drConfigReportPR("Column118NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol119").Text = " '" & drConfigReportPR("Column119NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol120").Text = " '" & drConfigReportPR("Column120NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol201").Text = " '" & drConfigReportPR("Column21NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol202").Text = " '" & drConfigReportPR("Column22NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol203").Text = " '" & drConfigReportPR("Column23NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol204").Text = " '" & drConfigReportPR("Column24NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol205").Text = " '" & drConfigReportPR("Column25NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol206").Text = " '" & drConfigReportPR("Column26NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol207").Text = " '" & drConfigReportPR("Column27NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol208").Text = " '" & drConfigReportPR("Column28NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol209").Text = " '" & drConfigReportPR("Column29NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol210").Text = " '" & drConfigReportPR("Column210NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol211").Text = " '" & drConfigReportPR("Column211NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol212").Text = " '" & drConfigReportPR("Column212NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol213").Text = " '" & drConfigReportPR("Column213NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol214").Text = " '" & drConfigReportPR("Column214NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol215").Text = " '" & drConfigReportPR("Column215NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol216").Text = " '" & drConfigReportPR("Column216NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol217").Text = " '" & drConfigReportPR("Column217NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol218").Text = " '" & drConfigReportPR("Column218NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol219").Text = " '" & drConfigReportPR("Column219NameT") & "'"
            fr1._ReportFile.DataDefinition.FormulaFields("Hcol220").Text = " '" & drConfigReportPR("Column220NameT") & "'"
        Catch ex As Exception
            ' Any failure, such as a missing formula field or config column, shows its message and
            ' skips every assignment after it.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Turns each single quote into a space plus quote, then joins the two captions. "X" and "Y"
    ''' give "X , Y", "" and "Y" give "Y", and "X" and "" give "X". The blank test uses Trim, so
    ''' whitespace counts as empty.
    ''' </summary>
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
            ' Reached when TmpF is blank, so TmpFE is returned as is, even if it is blank or only
            ' spaces.
            GetFCol = TmpFE
            Return GetFCol
        End If
    End Function
    ''' <summary>
    ''' Single-caption form of GetFCol with the same quote handling. For blank or whitespace-only
    ''' input, control falls off the end, and the function returns its default value, Nothing.
    ''' </summary>
    Public Function GetFCol1(ByVal TmpF As String) As String
        TmpF = Replace(TmpF, "'", " '") & ""
        TmpF = TmpF
        If Trim(TmpF) <> "" Then
            GetFCol1 = TmpF
            Return GetFCol1
        End If
    End Function
#End Region
End Class
