' Loads person evaluation results into GridEX2 by building one SQL query from the form's choices.
' GetGrid2 first sets sqlwhere, which limits rows to the current user's scope, to people whose
' Resignstatus and ChkDeletePerson are 1, and to the listed companies. It then adds a filter in wh
' for the chosen person range and, when given, the evaluation period. Next it picks the score
' query or the average query, refills the shared "Getscore" table through da and rebinds the grid.
' Option Compare Text makes string comparisons in this file ignore case, so Lang "e" also matches
' "E".
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Windows.Forms
Partial Public Class frmEvp_Tscore
    Inherits System.Windows.Forms.Form

    Friend WithEvents mcc_SelectGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccE_Cm1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccS_Cm1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccE_Emp As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccS_Emp As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdb_Cm1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdb_IDEmp As System.Windows.Forms.RadioButton
    Friend WithEvents rdb_All As System.Windows.Forms.RadioButton
    Friend WithEvents grd_Detail As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents mccYear As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccEvolution As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccMonth As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccMev_No As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdbAverage As System.Windows.Forms.RadioButton
    Friend WithEvents rdbScore As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' wh is a field, so any branch below that does not assign it keeps the value from the previous
    ''' call.
    ''' </summary>
    Private wh, sqlwhere As String
    ''' <summary>
    ''' ds and da are not created here, so both must be set before GetGrid2 runs.
    ''' </summary>
    Private ds As DataSet
    Private da As Mydata

    Public Sub GetGrid2()

        ' CompanyID is pasted inside IN(...), so it must already be a comma-separated list of
        ' values.
        sqlwhere = " Where " & WhereUser & " and PNT_Person.Resignstatus=1 and PNT_Person.ChkDeletePerson=1 and (PNT_Person.CompanyID IN(" & CompanyID & "))"

        If rdb_All.Checked = True Then
            wh = " "
        End If

        If rdb_Cm1.Checked = True Then
            If Trim(mcc_SelectGroup.Text & "") = "" Then
                ' An empty group choice leaves the method early, and the grid keeps whatever it
                ' showed before.
                Exit Sub
            Else
                If mcc_SelectGroup.Value > 0 Then
                    ' The group value picks the column. For example, value 3 with start 10 and end
                    ' 25 gives " and (PNT_Person.Cmb3ID between 10 and 25) ". Val turns an empty
                    ' combo value into 0.
                    wh = " and (PNT_Person.Cmb" & mcc_SelectGroup.Value & "ID between " & Val(mccS_Cm1.Value & "") & " and " & Val(mccE_Cm1.Value & "") & ") "
                    If rdbAverage.Checked = True Then
                        wh = wh & "and (EVP_MainEvolutionNutrix.Grade_Name  = '' or EVP_MainEvolutionNutrix.Grade_Name is not null) "
                    End If
                End If

            End If

        End If

        If rdb_IDEmp.Checked = True Then
            ' PersonCode is compared as text, and quotes are doubled so an apostrophe in a code
            ' stays literal.
            wh = " and (PNT_Person.PersonCode between '" & Trim(mccS_Emp.Text & "").Replace("'", "''") & "' and '" & Trim(mccE_Emp.Text & "").Replace("'", "''") & "')  "
        End If

        ' The period filter is added only when all four period combos have text; otherwise rows
        ' from every period are returned.
        If mccYear.Text = "" Or mccMonth.Text = "" Or mccEvolution.Text = "" Or mccMev_No.Text = "" Then
        Else
            If rdbScore.Checked = True Then
                wh = wh & " and EVP_MainEvolution.mev_no = '" & Trim(mccMev_No.Text).Replace("'", "''") & "' and EVP_MainEvolution.yea_id = '" & mccYear.Value & "'  and EVP_MainEvolution.mon_id = '" & mccMonth.Value & "' and EVP_MainEvolution.set_id = '" & mccEvolution.Value & "' "
            ElseIf rdbAverage.Checked = True Then
                wh = wh & " and EVP_MainEvolution.mev_no = '" & Trim(mccMev_No.Text).Replace("'", "''") & "' and EVP_MainEvolution.yea_id = '" & mccYear.Value & "'  and EVP_MainEvolution.mon_id = '" & mccMonth.Value & "' and EVP_MainEvolution.set_id = '" & mccEvolution.Value & "' "
            End If
        End If
        If rdbScore.Checked = True Then
            ' Score mode gives one row per EVP_MainEvolution record. T_Score and UseGrade are
            ' constant columns so the grid has these fields, and Finalpoint appears a second time
            ' as ck2.
            sqlStr = "SELECT  Finalpoint,Finalpoint as ck2,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.PersonID,EVP_MainEvolution.FinalpointEVP,EVP_MainEvolution.mev_id,EVP_MainEvolution.Grade_Name,0.00 as T_Score,'' as UseGrade,Memo_ " & _
            "   FROM  PNM_Cmb1 INNER JOIN PNT_Person ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID INNER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN EVP_MainEvolution ON PNT_Person.PersonID = EVP_MainEvolution.PersonID "
            sqlStr = sqlStr & sqlwhere & wh & " and (ckSave  = 1 and  cksave is not null)  order by PNT_Person.PersonCode "

        ElseIf rdbAverage.Checked = True Then
            ' Average mode joins the two evaluation tables only on PersonID, which can repeat
            ' rows; DISTINCT collapses identical ones.
            sqlStr = "SELECT  distinct  EVP_MainEvolution.Finalpoint,PNT_Person.PersonCode, PNM_Initial.InitialT,PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.PersonID,EVP_MainEvolutionNutrix.Grade_Name,0.00 as T_Score,ckstatus,EVP_MainEvolutionNutrix.UseGrade,EVP_MainEvolutionNutrix.Memo_Grade" & _
                           " FROM  PNM_Cmb1 INNER JOIN PNT_Person ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID INNER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN EVP_MainEvolutionNutrix ON PNT_Person.PersonID = EVP_MainEvolutionNutrix.PersonID " & _
                           "inner join EVP_MainEvolution on EVP_MainEvolutionNutrix.PersonID = EVP_MainEvolution.PersonID "
            ' If neither mode is checked, sqlStr is not assigned here and keeps its earlier value.
            sqlStr = sqlStr & sqlwhere & wh & " and EVP_MainEvolutionNutrix.cksave = 1     order by PNT_Person.PersonCode"
        End If
        ' On the first call the "Getscore" table does not exist yet, so Tables returns Nothing,
        ' Clear throws, and the exception is ignored.
        Try
            ds.Tables("Getscore").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "Getscore")
        GridEX2.SetDataBinding(ds, "Getscore")
        ' For English, grid columns 2 and 3 read the English name fields.
        If Lang = "E" Then
            grd_Detail.RootTable.Columns(2).DataMember = "FnameE"
            grd_Detail.RootTable.Columns(3).DataMember = "LnameE"
        End If
        ' Makes the first loaded row current.
        GridEX2.MoveFirst()
    End Sub
    Private T_Score As Double
End Class
