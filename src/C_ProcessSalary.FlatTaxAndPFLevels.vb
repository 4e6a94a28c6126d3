' Computes flat-rate income tax and provident-fund contribution rates for the employee currently
' being processed, and writes the results into fields of C_Salary. The three tax routines build a
' taxable base from C_Salary's running totals. When V_TaxCal is "M" they also add database sums of
' taxable allowances and subtract taxable deductions, then set V_TaxPayEmp, and also V_TaxPayCom
' when the company bears the tax. The two PF helpers read the employee's level and pick a rate
' band from PR_ConfigPF by years of service, returning it through a ByRef argument. Callers must
' set C_Salary.V_PersonID, CompanyID and TmpSqlNoPeriod first, and Option Compare Text makes every
' string comparison here case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports PayrollNet.ModulClass


Partial Public Class C_ProcessSalary


    ''' <summary>
    ''' Flat-percentage tax without gross-up: the tax is V_TaxPer percent of the taxable base, and
    ''' the company-mode branch only copies that amount to the company's share.
    ''' </summary>
    Sub LoadTaxPer()
        Dim TmpSumA, TmpSumE As Double
        ' In "M" mode the taxable allowances and deductions are summed from the database.
        ' Allowances exclude the A18 to A20 auto codes, and deductions exclude E5 to E8.
        If C_Salary.V_TaxCal = "M" Then
            WhereAllow = " and  PR_ConfigIncome.IncomeType='A' and PR_ConfigIncome.InComeTax=1  and PR_ConfigIncome.InComeAuto<>'A18'  and PR_ConfigIncome.InComeAuto<>'A19'  and PR_ConfigIncome.InComeAuto<>'A20' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
            WhereExp = " and  PR_ConfigIncome.IncomeType='E' and PR_ConfigIncome.InComeTax=1  and  PR_ConfigIncome.InComeAuto<>'E5'  and PR_ConfigIncome.InComeAuto<>'E6'   and PR_ConfigIncome.InComeAuto<>'E7'   and PR_ConfigIncome.InComeAuto<>'E8' and PR_ConfigIncome.ID_Company = " & CompanyID & " "

            ' Old rows are removed so Rows(0) below holds this query's sum; the empty Catch lets a
            ' missing table pass silently.
            Try : dsAllow.Clear() : Catch ex As Exception : End Try
            Try : dsExp.Clear() : Catch ex As Exception : End Try

            ' TmpSqlNoPeriod must be a complete condition by itself, because WhereAllow and
            ' WhereExp both begin with " and".
            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & TmpSqlNoPeriod & WhereAllow
            daAllow.GetDataset(dsAllow, sqlStr, "Allow")
            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & TmpSqlNoPeriod & WhereExp
            daExp.GetDataset(dsExp, sqlStr, "Exp")
            ' Appending "" turns a DBNull sum into an empty string, which Val reads as 0. The
            ' query must still return at least one row, or Rows(0) throws.
            TmpSumA = Val(dsAllow.Tables("Allow").Rows(0)("Sum") & "")
            TmpSumE = Val(dsExp.Tables("Exp").Rows(0)("Sum") & "")
            ' Example: allowances 2000, deductions 500, net salary 30000, fixed items 1000 minus
            ' 0, and tax items 0 give a base of 2000 - 500 + 30000 + 1000 = 32500.
            TmpSumA = TmpSumA - TmpSumE + C_Salary.V_SumSalaryNet + (C_Salary.A_SumFixTaxPer - C_Salary.E_SumFixTax) + (C_Salary.A_SumTax - C_Salary.E_SumTax)
        Else
            ' When CkPeriodSP is 1, only the tax-flagged allowances minus deductions are taxed,
            ' and net salary and fixed items are left out.
            If CkPeriodSP = 1 Then
                TmpSumA = C_Salary.A_SumTax - C_Salary.E_SumTax
            Else
                TmpSumA = C_Salary.V_SumSalaryNet + (C_Salary.A_SumFixTaxPer - C_Salary.E_SumFixTax) + (C_Salary.A_SumTax - C_Salary.E_SumTax)
            End If
        End If

        ' Example: V_TaxPer 3 on a base of 32500 gives 975, and in mode "C" the company's share is
        ' set to the same 975.
        If C_Salary.V_TaxMode = "C" Then    'ถ้าเป็นแบบบริษัท
            C_Salary.V_TaxPayEmp = (Val(C_Salary.V_TaxPer & "")) * (TmpSumA) / 100
            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayEmp
        Else
            C_Salary.V_TaxPayEmp = (Val(C_Salary.V_TaxPer & "")) * (TmpSumA) / 100
        End If

    End Sub
    ''' <summary>
    ''' Uses the same base as LoadTaxPer but has no CkPeriodSP case. In company mode it grosses the
    ''' tax up, so the tax paid on the employee's behalf is itself taxed.
    ''' </summary>
    Sub LoadTaxPerN()


        Dim TmpSumA, TmpSumE, TmpGross As Double
        If C_Salary.V_TaxCal = "M" Then
            WhereAllow = " and  PR_ConfigIncome.IncomeType='A' and PR_ConfigIncome.InComeTax=1  and PR_ConfigIncome.InComeAuto<>'A18'  and PR_ConfigIncome.InComeAuto<>'A19'  and PR_ConfigIncome.InComeAuto<>'A20' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
            WhereExp = " and  PR_ConfigIncome.IncomeType='E' and PR_ConfigIncome.InComeTax=1  and  PR_ConfigIncome.InComeAuto<>'E5'  and PR_ConfigIncome.InComeAuto<>'E6'   and PR_ConfigIncome.InComeAuto<>'E7'   and PR_ConfigIncome.InComeAuto<>'E8' and PR_ConfigIncome.ID_Company = " & CompanyID & " "

            Try : dsAllow.Clear() : Catch ex As Exception : End Try
            Try : dsExp.Clear() : Catch ex As Exception : End Try

            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & TmpSqlNoPeriod & WhereAllow
            daAllow.GetDataset(dsAllow, sqlStr, "Allow")
            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & TmpSqlNoPeriod & WhereExp
            daExp.GetDataset(dsExp, sqlStr, "Exp")
            TmpSumA = Val(dsAllow.Tables("Allow").Rows(0)("Sum") & "")
            TmpSumE = Val(dsExp.Tables("Exp").Rows(0)("Sum") & "")
            TmpSumA = TmpSumA - TmpSumE + C_Salary.V_SumSalaryNet + (C_Salary.A_SumFixTaxPer - C_Salary.E_SumFixTax) + (C_Salary.A_SumTax - C_Salary.E_SumTax)

        Else
            TmpSumA = C_Salary.V_SumSalaryNet + (C_Salary.A_SumFixTaxPer - C_Salary.E_SumFixTax) + (C_Salary.A_SumTax - C_Salary.E_SumTax)
        End If


        If C_Salary.V_TaxMode = "C" Then    'ถ้าเป็นแบบบริษัท
            ' The gross-up adds p/(100-p) of the base, so the final tax equals TmpGross. Example:
            ' p = 5 and base 9500 give 9500*5/95 = 500 and (500+9500)*5/100 = 500. A rate of 100
            ' divides by zero, which for Double gives Infinity or NaN rather than an exception.
            TmpGross = (TmpSumA * Val(C_Salary.V_TaxPer & "")) / (100 - Val(C_Salary.V_TaxPer & ""))
            C_Salary.V_TaxPayEmp = ((TmpGross + TmpSumA) * Val(C_Salary.V_TaxPer & "")) / 100
            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayEmp
        Else
            C_Salary.V_TaxPayEmp = (Val(C_Salary.V_TaxPer & "")) * (TmpSumA) / 100
        End If

    End Sub
    ''' <summary>
    ''' Computes the same base and the same gross-up as LoadTaxPerN, writing the same C_Salary
    ''' fields.
    ''' </summary>
    Sub LoadTax95()


        Dim TmpSumA, TmpSumE, TmpGross As Double
        If C_Salary.V_TaxCal = "M" Then
            WhereAllow = " and  PR_ConfigIncome.IncomeType='A' and PR_ConfigIncome.InComeTax=1  and PR_ConfigIncome.InComeAuto<>'A18'  and PR_ConfigIncome.InComeAuto<>'A19'  and PR_ConfigIncome.InComeAuto<>'A20' and PR_ConfigIncome.ID_Company = " & CompanyID & " "
            WhereExp = " and  PR_ConfigIncome.IncomeType='E' and PR_ConfigIncome.InComeTax=1  and  PR_ConfigIncome.InComeAuto<>'E5'  and PR_ConfigIncome.InComeAuto<>'E6'   and PR_ConfigIncome.InComeAuto<>'E7'   and PR_ConfigIncome.InComeAuto<>'E8' and PR_ConfigIncome.ID_Company = " & CompanyID & " "

            Try : dsAllow.Clear() : Catch ex As Exception : End Try
            Try : dsExp.Clear() : Catch ex As Exception : End Try

            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & TmpSqlNoPeriod & WhereAllow
            daAllow.GetDataset(dsAllow, sqlStr, "Allow")
            sqlStr = LoadSQLPayroll.sqlSumAmount & " Where " & TmpSqlNoPeriod & WhereExp
            daExp.GetDataset(dsExp, sqlStr, "Exp")
            TmpSumA = Val(dsAllow.Tables("Allow").Rows(0)("Sum") & "")
            TmpSumE = Val(dsExp.Tables("Exp").Rows(0)("Sum") & "")
            TmpSumA = TmpSumA - TmpSumE + C_Salary.V_SumSalaryNet + (C_Salary.A_SumFixTaxPer - C_Salary.E_SumFixTax) + (C_Salary.A_SumTax - C_Salary.E_SumTax)

        Else
            TmpSumA = C_Salary.V_SumSalaryNet + (C_Salary.A_SumFixTaxPer - C_Salary.E_SumFixTax) + (C_Salary.A_SumTax - C_Salary.E_SumTax)
        End If


        If C_Salary.V_TaxMode = "C" Then    'ถ้าเป็นแบบบริษัท
            ' Same formula as above: the result equals base*p/(100-p), where p is V_TaxPer.
            TmpGross = (TmpSumA * Val(C_Salary.V_TaxPer & "")) / (100 - Val(C_Salary.V_TaxPer & ""))
            C_Salary.V_TaxPayEmp = ((TmpGross + TmpSumA) * Val(C_Salary.V_TaxPer & "")) / 100
            C_Salary.V_TaxPayCom = C_Salary.V_TaxPayEmp
        Else
            C_Salary.V_TaxPayEmp = (Val(C_Salary.V_TaxPer & "")) * (TmpSumA) / 100
        End If

    End Sub
#Region "PF"
    ''' <summary>
    ''' Finds the employee's contribution percentage (PerEmp) for their level and years of service,
    ''' and returns it in TmpRate. TmpRate is overwritten only when the level is set; otherwise the
    ''' caller's value stays unchanged.
    ''' </summary>
    Private Sub GetLevelPF(ByVal PFType As String, ByVal YrService As Double, ByRef TmpRate As Double)
        Dim da_LPF As New Mydata(adoConn)
        Dim ds_LPF As New DataSet
        Dim TmpLevelID As Integer = 0
        Dim dr As DataRow()
        Dim bandRow As Integer
        Dim sEnd As Integer
        ' This comparison ignores case under Option Compare Text. For that customer, the level
        ' comes from the Cmb4ID column instead of LevelID.
        If ChkCust = "quarato" Then
            sqlStr = "Select PersonID,Cmb4ID FROM PNT_Person Where Personid =" & C_Salary.V_PersonID & " and CompanyID =" & CompanyID
            ' Reuses the class-level ds and da. Any other code relying on the "LevelPerson" table
            ' in ds will see it replaced by this person's row.
            Try : ds.Tables("LevelPerson").Clear() : Catch ex As Exception : End Try
            da.GetDataset(ds, sqlStr, "LevelPerson")
            If ds.Tables("LevelPerson").Rows.Count <> 0 Then
                TmpLevelID = ds.Tables("LevelPerson").Rows(0)("Cmb4ID")
            End If
        Else
            sqlStr = "Select PersonID,LevelID FROM PNT_Person Where Personid =" & C_Salary.V_PersonID & " and CompanyID =" & CompanyID
            Try : ds.Tables("LevelPerson").Clear() : Catch ex As Exception : End Try
            da.GetDataset(ds, sqlStr, "LevelPerson")
            If ds.Tables("LevelPerson").Rows.Count <> 0 Then
                TmpLevelID = ds.Tables("LevelPerson").Rows(0)("LevelID")
            End If

        End If

        ' A level of 0 means no person row was found or no level is assigned; the band lookup is
        ' skipped and a warning is shown.
        If TmpLevelID <> 0 Then
            ' Ordering by the integer Year is essential, because bandRow below is used as a row
            ' index into this ordered table.
            sqlStr = "SELECT [ConfigPF_ID] " & vbCrLf & _
                     "      ,[ID_Company] " & vbCrLf & _
                     "      ,[LevelID] " & vbCrLf & _
                     "      ,[Rang] " & vbCrLf & _
                     "      ,cast([Year] as int)  as Year" & vbCrLf & _
                     "      ,[PerCom] " & vbCrLf & _
                     "      ,[PerEmp] " & vbCrLf & _
                     "  FROM [PR_ConfigPF] Where LevelID =" & TmpLevelID & " and ID_Company =" & CompanyID & " Order by cast([Year] as int)"
            ' The DataSet was just created, so the table does not exist yet; the empty Catch
            ' absorbs the failed Clear.
            Try : ds_LPF.Tables("LevelPF").Clear() : Catch ex As Exception : End Try
            da_LPF.GetDataset(ds_LPF, sqlStr, "LevelPF")
            If ds_LPF.Tables("LevelPF").Rows.Count <> 0 Then
                ' Type "S" counts bands whose Year is strictly below the service years. Other
                ' types also count a band whose Year equals the service years, which moves an
                ' exact match one band higher.
                If PFType = "S" Then
                    dr = ds_LPF.Tables("LevelPF").Select("Year<" & YrService)
                Else
                    dr = ds_LPF.Tables("LevelPF").Select("Year<=" & YrService)
                End If
                If dr.Length > 0 Then
                    ' The count of qualifying rows is the index of the first band not yet passed.
                    ' Example: with Years 0, 5, 10 and 7 years of service, rows 0 and 5 qualify,
                    ' so bandRow = 2 and the Year 10 row's rate is used.
                    bandRow = dr.Length
                    sEnd = ds_LPF.Tables("LevelPF").Rows.Count - 1
                    If PFType = "S" Then
                        ' Service at or beyond the last band's Year takes the last rate. This also
                        ' keeps bandRow within range, since below that Year the last row never
                        ' qualifies, so bandRow is at most sEnd.
                        If YrService >= ds_LPF.Tables("LevelPF").Rows(sEnd)("Year") Then
                            TmpRate = Val(ds_LPF.Tables("LevelPF").Rows(sEnd)("PerEmp") & "")
                        Else
                            TmpRate = Val(ds_LPF.Tables("LevelPF").Rows(bandRow)("PerEmp") & "")
                        End If
                    Else
                        If YrService >= ds_LPF.Tables("LevelPF").Rows(sEnd)("Year") Then
                            TmpRate = Val(ds_LPF.Tables("LevelPF").Rows(sEnd)("PerEmp") & "")
                        Else
                            TmpRate = Val(ds_LPF.Tables("LevelPF").Rows(bandRow)("PerEmp") & "")
                        End If
                    End If
                Else
                    ' No band qualified, so service is at or below the lowest Year in the ordered
                    ' table, and the first row's rate applies.
                    If YrService > ds_LPF.Tables("LevelPF").Rows(0)("Year") Then
                        sEnd = ds_LPF.Tables("LevelPF").Rows.Count - 1
                        TmpRate = Val(ds_LPF.Tables("LevelPF").Rows(sEnd)("PerEmp") & "")
                    Else
                        TmpRate = Val(ds_LPF.Tables("LevelPF").Rows(0)("PerEmp") & "")
                    End If
                End If
            Else
                ' The level exists but has no PF bands, so the user is warned and the rate is
                ' forced to 0.
                MsgBox("ไม่มีการตั้งอัตรากองทุนพนักงานสมทบในระดับพนักงานบางระดับ")
                TmpRate = 0
            End If
        Else
            ' With no level, the user is warned and TmpRate keeps whatever value the caller passed
            ' in.
            MsgBox("พนักงานคนนี้ยังไม่มีการตั้งระดับพนักงาน")
        End If
    End Sub
    ''' <summary>
    ''' Same lookup as GetLevelPF, but returns the company contribution percentage (PerCom) in
    ''' TmpRate2. The boundaries, the fallbacks and the unchanged-on-missing-level rule are
    ''' identical.
    ''' </summary>
    Private Sub GetLevelPFcom(ByVal PFType As String, ByVal YrService As Double, ByRef TmpRate2 As Double)
        Dim da_LPF As New Mydata(adoConn)
        Dim ds_LPF As New DataSet
        Dim TmpLevelID As Integer = 0
        Dim dr As DataRow()
        Dim bandRow As Integer
        Dim sEnd As Integer
        If ChkCust = "quarato" Then
            sqlStr = "Select PersonID,Cmb4ID FROM PNT_Person Where Personid =" & C_Salary.V_PersonID & " and CompanyID =" & CompanyID
            Try : ds.Tables("LevelPerson").Clear() : Catch ex As Exception : End Try
            da.GetDataset(ds, sqlStr, "LevelPerson")
            If ds.Tables("LevelPerson").Rows.Count <> 0 Then
                TmpLevelID = ds.Tables("LevelPerson").Rows(0)("Cmb4ID")
            End If
        Else
            sqlStr = "Select PersonID,LevelID FROM PNT_Person Where Personid =" & C_Salary.V_PersonID & " and CompanyID =" & CompanyID
            Try : ds.Tables("LevelPerson").Clear() : Catch ex As Exception : End Try
            da.GetDataset(ds, sqlStr, "LevelPerson")
            If ds.Tables("LevelPerson").Rows.Count <> 0 Then
                TmpLevelID = ds.Tables("LevelPerson").Rows(0)("LevelID")
            End If

        End If

        If TmpLevelID <> 0 Then
            sqlStr = "SELECT [ConfigPF_ID] " & vbCrLf & _
                     "      ,[ID_Company] " & vbCrLf & _
                     "      ,[LevelID] " & vbCrLf & _
                     "      ,[Rang] " & vbCrLf & _
                     "      ,cast([Year] as int)  as Year" & vbCrLf & _
                     "      ,[PerCom] " & vbCrLf & _
                     "      ,[PerEmp] " & vbCrLf & _
                     "  FROM [PR_ConfigPF] Where LevelID =" & TmpLevelID & " and ID_Company =" & CompanyID & " Order by cast([Year] as int)"
            Try : ds_LPF.Tables("LevelPF").Clear() : Catch ex As Exception : End Try
            da_LPF.GetDataset(ds_LPF, sqlStr, "LevelPF")
            If ds_LPF.Tables("LevelPF").Rows.Count <> 0 Then
                If PFType = "S" Then
                    ' Strict comparison for type "S" and inclusive comparison otherwise, exactly
                    ' as in the employee-rate lookup.
                    dr = ds_LPF.Tables("LevelPF").Select("Year<" & YrService)
                Else
                    dr = ds_LPF.Tables("LevelPF").Select("Year<=" & YrService)
                End If
                If dr.Length > 0 Then
                    ' Worked as before: with Years 0, 5, 10 and type "S" at exactly 5 years, only
                    ' Year 0 qualifies, so bandRow = 1 and the Year 5 row's PerCom is used.
                    bandRow = dr.Length
                    sEnd = ds_LPF.Tables("LevelPF").Rows.Count - 1
                    If PFType = "S" Then
                        If YrService >= ds_LPF.Tables("LevelPF").Rows(sEnd)("Year") Then
                            TmpRate2 = Val(ds_LPF.Tables("LevelPF").Rows(sEnd)("PerCom") & "")
                        Else
                            TmpRate2 = Val(ds_LPF.Tables("LevelPF").Rows(bandRow)("PerCom") & "")
                        End If
                    Else
                        If YrService >= ds_LPF.Tables("LevelPF").Rows(sEnd)("Year") Then
                            TmpRate2 = Val(ds_LPF.Tables("LevelPF").Rows(sEnd)("PerCom") & "")
                        Else
                            TmpRate2 = Val(ds_LPF.Tables("LevelPF").Rows(bandRow)("PerCom") & "")
                        End If
                    End If
                Else
                    If YrService > ds_LPF.Tables("LevelPF").Rows(0)("Year") Then
                        sEnd = ds_LPF.Tables("LevelPF").Rows.Count - 1
                        TmpRate2 = Val(ds_LPF.Tables("LevelPF").Rows(sEnd)("PerCom") & "")
                    Else
                        TmpRate2 = Val(ds_LPF.Tables("LevelPF").Rows(0)("PerCom") & "")
                    End If
                End If
            Else
                ' No PF bands are configured for the level, so the company rate is reported as 0
                ' after warning the user.
                MsgBox("ไม่มีการตั้งอัตรากองทุนบริษัทสมทบในระดับพนักงานบางระดับ")
                TmpRate2 = 0
            End If
        Else
            MsgBox("พนักงานคนนี้ยังไม่มีการตั้งระดับพนักงาน")
        End If

    End Sub

    ''' <summary>
    ''' Copies the staged round tables, held in the Tmp-prefixed arrays, into C_Salary, together
    ''' with their count. For each round it copies the type, the check value and the ten F/T/P value
    ''' groups.
    ''' </summary>
    Public Sub GetRoundPFSelmedor()
        C_Salary.V_SumPFISUZURound = TmpSumPFISUZURound
        ' Indexes start at 1, so element 0 is never copied; a count of 0 or less copies nothing.
        ' Both source and target arrays must reach at least the count.
        For i As Integer = 1 To C_Salary.V_SumPFISUZURound
            C_Salary.V_RoundPFISUZUType(i) = TmpRoundPFISUZUType(i)
            C_Salary.V_RoundPFISUZUChk(i) = TmpRoundPFISUZUChk(i)
            C_Salary.V_RoundPFISUZUF1(i) = TmpRoundPFISUZUF1(i)
            C_Salary.V_RoundPFISUZUT1(i) = TmpRoundPFISUZUT1(i)
            C_Salary.V_RoundPFISUZUP1(i) = TmpRoundPFISUZUP1(i)
            C_Salary.V_RoundPFISUZUF2(i) = TmpRoundPFISUZUF2(i)
            C_Salary.V_RoundPFISUZUT2(i) = TmpRoundPFISUZUT2(i)
            C_Salary.V_RoundPFISUZUP2(i) = TmpRoundPFISUZUP2(i)
            C_Salary.V_RoundPFISUZUF3(i) = TmpRoundPFISUZUF3(i)
            C_Salary.V_RoundPFISUZUT3(i) = TmpRoundPFISUZUT3(i)
            C_Salary.V_RoundPFISUZUP3(i) = TmpRoundPFISUZUP3(i)
            C_Salary.V_RoundPFISUZUF4(i) = TmpRoundPFISUZUF4(i)
            C_Salary.V_RoundPFISUZUT4(i) = TmpRoundPFISUZUT4(i)
            C_Salary.V_RoundPFISUZUP4(i) = TmpRoundPFISUZUP4(i)
            C_Salary.V_RoundPFISUZUF5(i) = TmpRoundPFISUZUF5(i)
            C_Salary.V_RoundPFISUZUT5(i) = TmpRoundPFISUZUT5(i)
            C_Salary.V_RoundPFISUZUP5(i) = TmpRoundPFISUZUP5(i)
            ' Type and Chk are assigned again from the same source index, so these lines leave the
            ' values set above unchanged.
            C_Salary.V_RoundPFISUZUType(i) = TmpRoundPFISUZUType(i)
            C_Salary.V_RoundPFISUZUChk(i) = TmpRoundPFISUZUChk(i)
            C_Salary.V_RoundPFISUZUF6(i) = TmpRoundPFISUZUF6(i)
            C_Salary.V_RoundPFISUZUT6(i) = TmpRoundPFISUZUT6(i)
            C_Salary.V_RoundPFISUZUP6(i) = TmpRoundPFISUZUP6(i)
            C_Salary.V_RoundPFISUZUF7(i) = TmpRoundPFISUZUF7(i)
            C_Salary.V_RoundPFISUZUT7(i) = TmpRoundPFISUZUT7(i)
            C_Salary.V_RoundPFISUZUP7(i) = TmpRoundPFISUZUP7(i)
            C_Salary.V_RoundPFISUZUF8(i) = TmpRoundPFISUZUF8(i)
            C_Salary.V_RoundPFISUZUT8(i) = TmpRoundPFISUZUT8(i)
            C_Salary.V_RoundPFISUZUP8(i) = TmpRoundPFISUZUP8(i)
            C_Salary.V_RoundPFISUZUF9(i) = TmpRoundPFISUZUF9(i)
            C_Salary.V_RoundPFISUZUT9(i) = TmpRoundPFISUZUT9(i)
            C_Salary.V_RoundPFISUZUP9(i) = TmpRoundPFISUZUP9(i)
            C_Salary.V_RoundPFISUZUF10(i) = TmpRoundPFISUZUF10(i)
            C_Salary.V_RoundPFISUZUT10(i) = TmpRoundPFISUZUT10(i)
            ' The last of the ten F/T/P groups; a new group would need its own Tmp source array
            ' and C_Salary target array, added here in the same way.
            C_Salary.V_RoundPFISUZUP10(i) = TmpRoundPFISUZUP10(i)
        Next
    End Sub
#End Region

End Class
