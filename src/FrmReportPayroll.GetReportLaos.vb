' Builds the Laos social-security or tax report for the selected pay month or period, writes it to
' disk and opens it. The form's check boxes pick the SQL filters. GetreportLaos loads the matching
' payment rows into a DataSet that becomes the report's PRT_Payment source, then sets a Crystal
' record selection formula that repeats those filters. It then fills formula fields, exports .doc
' and .xls files to the startup folder and launches the .doc. The method shares form-level state
' with the rest of the class, including sqlStr, ds, da, TmpYMP, rpt_Name, ChkCust and CompanyID.
' Smaller handlers read a provident-fund date, open other forms, record an English income name and
' toggle a check box.
Option Compare Text

Imports PayrollNet.ModulClass
Imports System.Globalization
Imports System.Data.DataRow
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "ReportForLaos"
    'report for laos
    Public Sub GetreportLaos(ByVal YMP As String)
        Dim TmpNationality As String
        ' Holds the Crystal-syntax twin of WherePerson, with field names in braces, so the record
        ' selection formula can apply the same Cmb2 exclusion that the SQL applies.
        Dim ChkPersonOther_SSO As String
        Dim CULTURE As String = System.Globalization.CultureInfo.CurrentCulture.Name
        ' objData runs the report query on adoConn into dsReport, while the lookups below go
        ' through the shared da and ds.
        Dim objData As New Mydata(adoConn)
        Dim dsReport As New DataSet
        Dim rpt_Config As String
        Dim frmShow As FrmReportView
        Dim WhereNof As String
        Dim WherePerson As String
        Dim WhereSection As String
        Dim WhereEmpType As String
        'Find Nationality
        If chkshowresign.Checked = True Then
            ' A checked chkshowresign limits the tax query to persons with chknation = 1, and an
            ' unchecked one to chknation = 0; the social-security query ignores this value.
            TmpNationality = " and PNT_Person.chknation = 1"
        Else
            TmpNationality = " and PNT_Person.chknation = 0"
        End If
        'End Find Nationality
        If ChkCust = "bellerio" Then
        Else
            If chkN.Checked = True Then ' Foreign
                ' Finds the PNM_Cmb2 row with code '0038', whose cmb2ID is excluded from the
                ' report when chkN is checked.
                sqlStr = " select * from PNM_Cmb2 where Cmb2Code ='0038'"
                Try
                    ' The Try covers the first call, when ds has no PNM_Cmb2 table yet; clearing
                    ' on later calls keeps old rows from being read as Rows(0).
                    ds.Tables("PNM_Cmb2").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "PNM_Cmb2")
                ' If no row has that code, no exclusion is added and both filters become a single
                ' space.
                If ds.Tables("PNM_Cmb2").Rows.Count <> 0 Then

                    ' The same ID goes into SQL syntax here and into Crystal syntax on the next
                    ' line, so both filters always exclude the same group.
                    WherePerson = " and PNT_Person.cmb2ID <> " & ds.Tables("PNM_Cmb2").Rows(0).Item("cmb2ID")
                    ChkPersonOther_SSO = " and {PNT_Person.cmb2ID} <> " & ds.Tables("PNM_Cmb2").Rows(0).Item("cmb2ID")

                Else
                    WherePerson = " "
                    ChkPersonOther_SSO = " "
                End If
            Else ' Nation
                WherePerson = " "
                ChkPersonOther_SSO = " "
            End If
        End If
        ' In month mode TmpYMP filters on month and year, and in period mode it adds the period.
        ' For example, a month value of 3 trims to "3" and PadLeft(2, "0") gives "03", matching
        ' the stored two-character PayMonth. Replace doubles any single quote so it cannot close
        ' the literal.
        If chkmonth.Checked = True Then
            TmpYMP = "  and PRT_Payment.PayMonth='" & Replace(Trim(mccMonth.Value).PadLeft(2, "0"), "'", "''") & "" & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'" & "  "
        Else
            TmpYMP = " and PRT_Payment.PayPeriod='" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & "" & "'   and PRT_Payment.PayMonth='" & Replace(Trim(mccMonth.Value).PadLeft(2, "0"), "'", "''") & "" & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'" & "  "
        End If

        ' Drops every person who has an A0 payment row with Amount 0 in the chosen period, month
        ' and year. This subquery compares PayPeriod even in month mode.
        WhereNof = " and PRT_Payment.Personid not in  ( select Personid From Prt_payment where IncomeAuto = 'A0' and Amount = 0  and PayMonth = '" & Replace(Trim(mccMonth.Value).PadLeft(2, "0"), "'", "''") & "" & "'  and PayPeriod  = '" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & "" & "' and PayYear  = '" & ccmYear.Value.Year & "'" & "   )"

        frmShow = New FrmReportView
        ' The report object is created here, but the form is only used as its holder and is
        ' disposed at the end without being shown.
        frmShow._ReportFile = New ReportClass
        ' Any rpt_Name other than this exact title falls into the tax branch.
        If rpt_Name = "Submission of Social Security (Laos) Reports" Then
            ' rdbTaxX selects layout SSOLaos2-01 for every customer; the bellerio variant exists
            ' only for the other layout.
            If rdbTaxX.Checked = True Then
                rpt_Config = "SSOLaos2-01"
                frmShow._ReportFile.Load(GetReportPath("SSOLaos2-01.rpt"))
            Else
                If ChkCust = "bellerio" Then
                    rpt_Config = "SSOLaos2-02_bellerio"
                    frmShow._ReportFile.Load(GetReportPath("SSOLaos2-02_bellerio.rpt"))
                Else
                    rpt_Config = "SSOLaos2-02"
                    frmShow._ReportFile.Load(GetReportPath("SSOLaos2-02.rpt"))
                End If
            End If

            sqlStr = "SELECT PRT_Payment.* "
            ' Only PRT_Payment columns are returned, and the joins serve just as filters. The
            ' inner joins drop payment rows that have no matching pay type, income config, company
            ' or employee type.
            sqlStr = sqlStr & " FROM     PRT_DataPay INNER JOIN " _
                        & "    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " _
                        & "    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " _
                        & "     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " _
                        & "   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                        & "    COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                        & "     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                        & "  PNT_PersonOther ON PNT_Person.PersonID = PNT_PersonOther.PersonID LEFT OUTER JOIN " _
                        & "    PR_ConfigPayroll ON COM_Company.ID_Company = PR_ConfigPayroll.ID_Company LEFT OUTER JOIN " _
                        & "       PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " _
                        & "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                        & "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                        & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
                        & "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " _
                        & "       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                        & "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                        & "      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                        & "     PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            ' WhereUser must open the clause with a condition, since each fragment after it begins
            ' with "and". WhereSection and WhereEmpType are never assigned here, so they add
            ' nothing. Unlike the tax query, this one has no nationality filter.
            sqlStr = sqlStr & " Where " & WhereUser & WherePerson & WhereCompany & TmpYMP & WhereSection _
                            & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & WhereNof & WhereEmpType & GroupOrderby(1)
            ' The table name given here does not matter, because the report source is taken as
            ' dsReport.Tables(0).
            objData.GetDataset(dsReport, sqlStr, "SocialSecurity")
        Else
            'tax
            If ChkCust = "bellerio" Then
                rpt_Config = "TaxLaos_bellerio"
                frmShow._ReportFile.Load(GetReportPath("TaxLaos_bellerio.rpt"))
            Else
                rpt_Config = "TaxLaos"
                frmShow._ReportFile.Load(GetReportPath("TaxLaos.rpt"))
            End If

            sqlStr = "SELECT PRT_Payment.*  "
            sqlStr = sqlStr & " FROM    PRT_DataPay INNER JOIN " _
                        & " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " _
                        & "    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " _
                        & " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " _
                        & "   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " _
                        & "     COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN " _
                        & "     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " _
                        & "       PNT_PersonOther ON PNT_Person.PersonID = PNT_PersonOther.PersonID LEFT OUTER JOIN " _
                        & "   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " _
                        & "     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " _
                        & "      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " _
                        & "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " _
                        & "        PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " _
                        & "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " _
                        & "     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " _
                        & "      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " _
                        & "      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID "
            ' The tax query adds TmpNationality but otherwise filters just like the
            ' social-security query.
            sqlStr = sqlStr & " Where " & WhereUser & WherePerson & TmpNationality & WhereCompany & TmpYMP & WhereSection _
                            & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & WhereNof & WhereEmpType & GroupOrderby(1)
            objData.GetDataset(dsReport, sqlStr, "Tax")

        End If
        ' The report reads the filtered payment rows, not the whole table.
        frmShow._ReportFile.Database.Tables("PRT_Payment").SetDataSource(dsReport.Tables(0))
        '**********************จบ ประเภทเอกสาร***************************************
        '***************************************************************************
        If chkmonth.Checked = True Then
            ' Month mode has four branches covering the chkshowresign and chkN combinations. Each
            ' branch requires ChkDeletePerson=True and sets chknation from chkshowresign. Only the
            ' branches with chkN checked add the Cmb2 exclusion.
            If chkshowresign.Checked = True And Not chkN.Checked Then
                frmShow._ReportFile.RecordSelectionFormula = "{PNT_Person.CompanyID}=" & CompanyID & " and {PNT_Person.ChkDeletePerson}=True and {PNT_Person.chknation}=True " _
                                & " and {PRT_Payment.PayMonth}='" & Trim(mccMonth.Value).PadLeft(2, "0") & "" & "' and {PRT_Payment.PayYear}='" & ccmYear.Value.Year & "' and {Pr_ConfigIncome.ID_Company}=" & CompanyID


            ElseIf chkshowresign.Checked = True And chkN.Checked = True Then
                frmShow._ReportFile.RecordSelectionFormula = "{PNT_Person.CompanyID}=" & CompanyID & " and {PNT_Person.ChkDeletePerson}=True and {PNT_Person.chknation}=True " _
                                & ChkPersonOther_SSO & " and {PRT_Payment.PayMonth}='" & Trim(mccMonth.Value).PadLeft(2, "0") & "" & "' and {PRT_Payment.PayYear}='" & ccmYear.Value.Year & "' and {Pr_ConfigIncome.ID_Company}=" & CompanyID


            ElseIf chkshowresign.Checked = False And chkN.Checked = True Then
                frmShow._ReportFile.RecordSelectionFormula = "{PNT_Person.CompanyID}=" & CompanyID & " and {PNT_Person.ChkDeletePerson}=True and {PNT_Person.chknation}=False " _
                                & ChkPersonOther_SSO & "  and {PRT_Payment.PayMonth}='" & Trim(mccMonth.Value).PadLeft(2, "0") & "" & "' and {PRT_Payment.PayYear}='" & ccmYear.Value.Year & "' and {Pr_ConfigIncome.ID_Company}=" & CompanyID
            Else
                frmShow._ReportFile.RecordSelectionFormula = "{PNT_Person.CompanyID}=" & CompanyID & " and {PNT_Person.ChkDeletePerson}=True and {PNT_Person.chknation}=False " _
                                & " and {PRT_Payment.PayMonth}='" & Trim(mccMonth.Value).PadLeft(2, "0") & "" & "' and {PRT_Payment.PayYear}='" & ccmYear.Value.Year & "' and {Pr_ConfigIncome.ID_Company}=" & CompanyID
            End If
        Else
            ' Period mode follows the same four cases and also requires PayPeriod, matching
            ' TmpYMP.
            If chkshowresign.Checked = True And Not chkN.Checked Then
                frmShow._ReportFile.RecordSelectionFormula = "{PNT_Person.CompanyID}=" & CompanyID & " and {PNT_Person.ChkDeletePerson}=True and {PNT_Person.chknation}=True" _
                                & " and {PRT_Payment.PayPeriod}='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "" & "' and {PRT_Payment.PayMonth}='" & Trim(mccMonth.Value).PadLeft(2, "0") & "" & "' and {PRT_Payment.PayYear}='" & ccmYear.Value.Year & "' and {Pr_ConfigIncome.ID_Company}=" & CompanyID
            ElseIf chkshowresign.Checked = True And chkN.Checked = True Then
                frmShow._ReportFile.RecordSelectionFormula = "{PNT_Person.CompanyID}=" & CompanyID & " and {PNT_Person.ChkDeletePerson}=True and {PNT_Person.chknation}=True" _
                                & " " & ChkPersonOther_SSO & " and {PRT_Payment.PayPeriod}='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "" & "' and {PRT_Payment.PayMonth}='" & Trim(mccMonth.Value).PadLeft(2, "0") & "" & "' and {PRT_Payment.PayYear}='" & ccmYear.Value.Year & "' and {Pr_ConfigIncome.ID_Company}=" & CompanyID
            ElseIf chkshowresign.Checked = False And chkN.Checked = True Then
                frmShow._ReportFile.RecordSelectionFormula = "{PNT_Person.CompanyID}=" & CompanyID & " and {PNT_Person.ChkDeletePerson}=True and {PNT_Person.chknation}=False " _
                                & ChkPersonOther_SSO & " and {PRT_Payment.PayPeriod}='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "" & "'  and {PRT_Payment.PayMonth}='" & Trim(mccMonth.Value).PadLeft(2, "0") & "" & "' and {PRT_Payment.PayYear}='" & ccmYear.Value.Year & "' and {Pr_ConfigIncome.ID_Company}=" & CompanyID
            Else
                frmShow._ReportFile.RecordSelectionFormula = "{PNT_Person.CompanyID}=" & CompanyID & " and {PNT_Person.ChkDeletePerson}=True and {PNT_Person.chknation}=False " _
                                & " and {PRT_Payment.PayPeriod}='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "" & "' and {PRT_Payment.PayMonth}='" & Trim(mccMonth.Value).PadLeft(2, "0") & "" & "' and {PRT_Payment.PayYear}='" & ccmYear.Value.Year & "' and {Pr_ConfigIncome.ID_Company}=" & CompanyID
            End If
        End If
        frmShow._ReportFile.SetlogDatabase()
        ' The report name written here is replaced just below by the company name in English or
        ' Thai, so TXT_Company ends up holding the company name.
        frmShow._ReportFile.DataDefinition.FormulaFields.Item("TXT_Company").Text = "'" & FormulaText(ReportNameT) & "'"
        ' Because of Option Compare Text, "e" also selects the English company name.
        If Lang = "E" Or _TorE = "E" Then
            frmShow._ReportFile.DataDefinition.FormulaFields.Item("TXT_Company").Text = "'" & FormulaText(CompanyNameE) & "'"
        Else
            frmShow._ReportFile.DataDefinition.FormulaFields.Item("TXT_Company").Text = "'" & FormulaText(CompanyNameT) & "'"
        End If
        If ChkCust = "bellerio" Then
            If rpt_Name = "Submission of Social Security (Laos) Reports" Then
                ' The bellerio social-security layout gets the month control's Value, while the
                ' other layout gets its Text.
                frmShow._ReportFile.DataDefinition.FormulaFields.Item("Month").Text = ("'" & mccMonth.Value & "'")
                frmShow._ReportFile.DataDefinition.FormulaFields.Item("Year").Text = "'" & ccmYear.Value.Year & "'"
            ElseIf rpt_Name = "Submission of Tax (Laos) Reports" Then
                ' For the bellerio tax layout, month text "March" with year 2020 gives the literal
                ' 'March - 2020'.
                frmShow._ReportFile.DataDefinition.FormulaFields.Item("TXT_ReportName").Text = "'" & mccMonth.Text & " - " & ccmYear.Value.Year & "'"
            End If
        Else
            If rpt_Name = "Submission of Social Security (Laos) Reports" Then
                frmShow._ReportFile.DataDefinition.FormulaFields.Item("Month").Text = "'" & mccMonth.Text & "'"
                frmShow._ReportFile.DataDefinition.FormulaFields.Item("Year").Text = "'" & ccmYear.Value.Year & "'"
            End If
        End If
        ' Each formula field is given a quoted string literal, so the text must not contain an
        ' unescaped single quote; YMP is passed in unchanged from the caller.
        frmShow._ReportFile.DataDefinition.FormulaFields.Item("YMP").Text = "'" & YMP & "'"
        frmShow._ReportFile.DataDefinition.FormulaFields.Item("HR1").Text = "'" & FormulaText(NameSP1) & "'"
        frmShow._ReportFile.DataDefinition.FormulaFields.Item("HR2").Text = "'" & FormulaText(NameSP2) & "'"
        frmShow._ReportFile.DataDefinition.FormulaFields.Item("HR3").Text = "'" & FormulaText(NameSP3) & "'"
        frmShow._ReportFile.DataDefinition.FormulaFields.Item("Lang").Text = "'" & _TorE & "'"
        ' CKWork, TigerNo and ISONo are set to empty literals so the report prints blanks for
        ' them.
        frmShow._ReportFile.DataDefinition.FormulaFields.Item("CKWork").Text = "''"
        frmShow._ReportFile.DataDefinition.FormulaFields.Item("TigerNo").Text = "''"
        frmShow._ReportFile.DataDefinition.FormulaFields.Item("ISONo").Text = "''"

        ' Both files are named after rpt_Config in the startup folder, so each run overwrites the
        ' previous export of the same layout.
        frmShow._ReportFile.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.RichText, Application.StartupPath & "\" & rpt_Config & ".doc")
        frmShow._ReportFile.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.Excel, Application.StartupPath & "\" & rpt_Config & ".xls")

        ' Only the .doc is opened, with the program associated with that extension; the .xls is
        ' written but not launched.
        System.Diagnostics.Process.Start(Application.StartupPath & "\" & rpt_Config & ".doc")
        ' Exporting is done by now, so the report and its holder form are released straight away.
        frmShow._ReportFile.Close()
        frmShow._ReportFile.Dispose()
        frmShow.Dispose()

    End Sub
#End Region

    ''' <summary>
    ''' ProvidentFDate is untyped and ByRef, so the caller's variable receives the raw value of the
    ''' column. If the company has no PR_ConfigProvidentFund row, Rows(0) throws.
    ''' </summary>
    Private Sub ChkProvidentFDate(ByRef ProvidentFDate)
        sqlStr = " select * from PR_ConfigProvidentFund where ID_Company =" & CompanyID
        Try
            ' The Try covers the first call, before ds holds a ProvidentFDate table.
            ds.Tables("ProvidentFDate").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "ProvidentFDate")
        ProvidentFDate = ds.Tables("ProvidentFDate").Rows(0).Item("ProvidentFDate")
    End Sub


    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' dalvavan opens the loyalty-bonus import form without blocking, while every other
        ' customer gets the welfare form as a modal dialog.
        If ChkCust = "dalvavan" Then
            Dim frm As New frmImportLoyaltyBonus
            frm.Show()
        Else
            Dim frm As New frmProcessWelfare
            frm.ShowDialog()
        End If
    End Sub

    Private Sub MccInDe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MccInDe.Click

    End Sub
    Private Sub MccInDe_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MccInDe.ValueChanged

    End Sub
    Private Sub MccInDe_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles MccInDe.CloseUp
        ' TmpIncomeEng is cleared on every close-up and refilled only for this report, so other
        ' reports never pick up a stale English income name. Appending "" turns a Nothing value
        ' into an empty string.
        TmpIncomeEng = ""
        If rpt_Name = Report_Name.รายงานรายได้รายหักแต่ละรายการ Then TmpIncomeEng = MccInDe.DropDownList.GetValue("IncomeNameE") & ""
    End Sub
    Private Sub Button1_ContextMenuChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.ContextMenuChanged

    End Sub

    Private Sub GroupBox7_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox7.Enter

    End Sub

    Private Sub rbJob_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbJob.CheckedChanged
        ' ChkNoEmp is visible only while rbJob is selected.
        If rbJob.Checked = True Then
            ChkNoEmp.Visible = True
        Else
            ChkNoEmp.Visible = False
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' For SlipAllLang this button opens the shift-group form as a modal dialog, and for every
        ' other report it runs GetConfigReportExcel.
        If rpt_Name = "SlipAllLang" Then
            Dim frm As New FrmsetShiftGroup_N
            frm.ShowDialog()
        Else
            GetConfigReportExcel()
        End If
    End Sub
End Class
