' Sets up the payback screen's lookups, gathers the chosen period and date range, and prints or
' exports the temporary payback rows. The year, month and period picked on screen are stored in
' shared fields (TYY, TMM, TPP), which the listing, the report query and its selection formula all
' read, so แสดง must run before Report. The toolbar switches between browsing and edit states, and
' only the edit state enables the four action buttons. Text comparison makes string tests such as
' the culture-name check case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmPayback
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes the data objects ShowHead and Payback fill (with an empty "Load" list, which CAL reads
    ''' before anything is shown), lists the company's periods and years and puts the toolbar in its
    ''' browsing state: CAL, Print and the transfer wait for แก้ไข, as on the transfer screens.
    ''' </summary>
    Private Sub frmPayback_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        daLoad = New Mydata(adoConn)
        dsLoad = New DataSet
        daPeriod = New Mydata(adoConn)
        dsPeriod = New DataSet
        dsLoad.Tables.Add("Load")
        Me.Dock = DockStyle.Fill
        ComboPayroll.GetPeriod(dsPeriod, daPeriod)
        ' Items are inserted at the same index as their row, so the list keeps the order the
        ' Period table was returned in.
        For i As Integer = 0 To dsPeriod.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, dsPeriod.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next
        ' The distinct years go into dsPeriod as a second table, "Year", beside "Period", through
        ' the same data object.
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        daPeriod.GetDataset(dsPeriod, sqlStr, "Year")
        For i As Integer = 0 To dsPeriod.Tables("Year").Rows.Count - 1
            cmbYear.Items.Insert(i, dsPeriod.Tables("Year").Rows(i).Item("SetPeriodYear"))
        Next
        ccbSaveDate.Value = Now
        ccbChangeDate.Value = Now
        ' Program types 2 and 3 use the toolbar variant that takes no permission flags. Other
        ' types pass the add, edit and delete rights read with key 425.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ToolsBarADEEco(tlbMenubar, mDBType.Edit_Exit)
        Else
            ToolsBarADE(tlbMenubar, mDBType.Edit_Exit, CkAdd(425), CkEdit(425), CkDel(425))
        End If
    End Sub

    ''' <summary>
    ''' แสดง: takes year, month and period as Payback does and the salary changes saved between
    ''' วันที่ปรับ and ถึงวันที่, and lists their staff (ShowHead).
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        TYY = Trim(cmbYear.Text)
        ' SelectedIndex is zero-based, so March (index 2) becomes "03". With no month chosen, -1 +
        ' 1 gives "00".
        TMM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"c)
        TPP = Trim(cmbPeriod.Text).PadLeft(2, "0"c)
        PeriodDateStart = ccbSaveDate.Value
        PeriodDateEnd = ccbChangeDate.Value
        ShowHead()
    End Sub

    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' Adding 1 makes button positions one-based. A button that isn't found gives 0 and matches
        ' no case.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 2
                Button1.Enabled = True
                Button2.Enabled = True
                Button3.Enabled = True
                Button4.Enabled = True
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Cancel)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Cancel, CkAdd(425), CkEdit(425), CkDel(425))
                End If
            Case 5
                Button1.Enabled = False
                Button2.Enabled = False
                Button3.Enabled = False
                Button4.Enabled = False
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Edit_Exit)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Edit_Exit, CkAdd(425), CkEdit(425), CkDel(425))
                End If
            Case 13
                Me.Close()
        End Select
    End Sub

    Sub Report()
        Dim frm As New FrmReportView
        Dim Rpt As New ReportClass
        Dim ds As DataSet
        Rpt.Load(GetReportPath("Tmp_Payback_king.rpt"))

        ' Doubling single quotes keeps the company name a valid quoted formula string, so A'B
        ' becomes 'A''B'. Appending "" turns a Nothing name into an empty string.
        Rpt.DataDefinition.FormulaFields("TXT_Company").Text = "'" & Replace(CompanyNameT & "", "'", "''") & "'"
        Rpt.DataDefinition.FormulaFields("TXT_Period").Text = "'" & TYY & "'"
        Rpt.DataDefinition.FormulaFields("TXT_ReportName").Text = "'PAYBACK CALCULATION AUDIT LIST'"
        Dim CLS As New Mydata(adoConn)
        ds = New DataSet()
        sqlStr = "SELECT PRT_TmpPayback.*, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE,PNT_Person.TypeProcessSalary as EmpType "
        ' The right outer join keeps every temporary payback row even when no person matches, in
        ' which case the person columns come back null.
        sqlStr += " FROM         PNT_Person LEFT OUTER JOIN   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID RIGHT OUTER JOIN      PRT_TmpPayback ON PNT_Person.PersonID = PRT_TmpPayback.PersonID "
        sqlStr += " Where PaybackYear = '" & TYY & "' and PaybackMonth ='" & TMM & "' and PaybackPeriod ='" & TPP & "'and PRT_TmpPayback.CompanyID =" & CompanyID
        CLS.GetDataset(ds, sqlStr, "PRT_TmpPayback")
        Rpt.Database.Tables("PRT_TmpPayback").SetDataSource(ds.Tables("PRT_TmpPayback"))

        ' The selection formula also filters on UserSave for the current user, so the report shows
        ' only this user's rows although the SQL query fetched rows saved by any user.
        Rpt.DataDefinition.RecordSelectionFormula = " {PRT_TmpPayback.PaybackYear} ='" & TYY & "'  and {PRT_TmpPayback.PaybackMonth} ='" & TMM & "' and {PRT_TmpPayback.PaybackPeriod} ='" & TPP & "' and {PRT_TmpPayback.CompanyID} =" & CompanyID & "  and {PRT_TmpPayback.UserSave} ='" & UserName & "'"

        frm._ReportFile = Rpt
        frm.ShowDialog()
        ' The report is closed and disposed only after the modal viewer has returned.
        Rpt.Close()
        Rpt.Dispose()
        frm.Dispose()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The culture name is saved before any switch so the Finally block can rebuild it.
        Dim ctr As String = CultureInfo.CurrentCulture.Name
        Try
            Dim frmEx As New frmExportProcess
            ' A copy is added because a DataTable already owned by dsLoad cannot join a second
            ' DataSet. If dsLoad has no TmpPayback table, the lookup yields Nothing, and the Catch
            ' block shows the resulting error.
            frmEx.ds_.Tables.Add(dsLoad.Tables("TmpPayback").Copy)
            frmEx.gdxExport = Me.GridEX1
            ' Only a th-TH thread is switched to en-US while the export dialog runs.
            If ctr = "th-TH" Then Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            frmEx.ShowDialog()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            ' Restores the culture by its saved name once the export ends.
            Thread.CurrentThread.CurrentCulture = New CultureInfo(ctr)
        End Try
    End Sub
End Class
