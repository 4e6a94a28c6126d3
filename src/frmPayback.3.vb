Option Compare Text

Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmPayback
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the payback audit list modally for TYY, TMM and TPP.
    ''' </summary>
    Sub Report()
        Dim frm As New FrmReportView
        Dim Rpt As New ReportClass
        Dim ds As DataSet
        Rpt.Load(GetReportPath("Tmp_Payback_king.rpt"))

        ' Single quotes make each value a Crystal string literal.
        Rpt.DataDefinition.FormulaFields("TXT_Company").Text = "'" & CompanyNameT & "'"
        Rpt.DataDefinition.FormulaFields("TXT_Period").Text = "'" & TYY & "'"
        Rpt.DataDefinition.FormulaFields("TXT_ReportName").Text = "'PAYBACK CALCULATION AUDIT LIST'"
        Dim CLS As New Mydata(adoConn)
        ds = New DataSet()
        sqlStr = "SELECT PRT_TmpPayback.*, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE,PNT_Person.TypeProcessSalary as EmpType "
        sqlStr += " FROM         PNT_Person LEFT OUTER JOIN   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN      PRT_TmpPayback ON PNT_Person.PersonID = PRT_TmpPayback.PersonID "
        sqlStr += " Where PaybackYear = '" & TYY & "' and PaybackMonth ='" & TMM & "' and PaybackPeriod ='" & TPP & "'and PRT_TmpPayback.CompanyID =" & CompanyID
        CLS.GetDataset(ds, sqlStr, "PRT_TmpPayback")
        Rpt.Database.Tables("PRT_TmpPayback").SetDataSource(ds.Tables("PRT_TmpPayback"))

        ' Rows print only if year, month, period and company match and UserSave is the current
        ' user.
        Rpt.DataDefinition.RecordSelectionFormula = " {PRT_TmpPayback.PaybackYear} ='" & TYY & "'  and {PRT_TmpPayback.PaybackMonth} ='" & TMM & "' and {PRT_TmpPayback.PaybackPeriod} ='" & TPP & "' and {PRT_TmpPayback.CompanyID} =" & CompanyID & "  and {PRT_TmpPayback.UserSave} ='" & UserName & "'"

        frm._ReportFile = Rpt
        frm.ShowDialog()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            Dim frmEx As New frmExportProcess
            ' Copy is needed because a DataTable can belong to only one DataSet; adding dsLoad's
            ' own table would throw.
            frmEx.ds_.Tables.Add(dsLoad.Tables("TmpPayback").Copy)
            frmEx.gdxExport = Me.GridEX1
            Dim ctr As String = CultureInfo.CurrentCulture.Name
            ' Only th-TH is switched, so exported dates use Gregorian years rather than the Thai
            ' Buddhist calendar.
            If ctr = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            frmEx.ShowDialog()
            ' Restores the culture by its saved name once the export dialog closes.
            Thread.CurrentThread.CurrentCulture = New CultureInfo(ctr)
        Catch ex As Exception
        End Try
    End Sub
End Class
