' Loads a per-person payroll summary for a chosen year, month and period, then writes one
' PRT_TmpPayback row per person for that period. ShowHead checks the three combo boxes, builds the
' data with one SQL query and binds it to GridEX2. The query sums each person's time sheets from
' the start of the year up to the chosen period, joined to pay settings, lookup names and salary
' changes saved between PeriodDateStart and PeriodDateEnd. Button1 runs Payback, which loads
' reference tables into dsPeriod and walks the rows that ShowHead left in dsLoad "Load", choosing
' UpdateData or InsertData for each row. ShowHead's filters read TYY, TMM and TPP, which Payback
' assigns from the combos.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class frmPayback
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selected year, two-digit month and two-digit period; Payback assigns them, and ShowHead and
    ''' Button3 read them.
    ''' </summary>
    Private TYY As String
    Private TMM As String
    Private TPP As String
    ''' <summary>
    ''' Bounds of the window in which a PNT_ChangeSalary.Savedate must fall for the person to appear
    ''' in ShowHead's result.
    ''' </summary>
    Private PeriodDateStart As Date
    Private PeriodDateEnd As Date
    Private WhereYMP As String
    ''' <summary>
    ''' Time-sheet filter built by ShowHead, covering the year's first period up to but not
    ''' including the selected period.
    ''' </summary>
    Private WhereTimeYMP As String
    ''' <summary>
    ''' Loader and dataset for the per-person "Load" table that ShowHead fills and Payback iterates.
    ''' </summary>
    Dim daLoad As Mydata
    Dim dsLoad As DataSet
    ''' <summary>
    ''' Loader and dataset for the reference tables Payback reads: PayBackPeriod, Company,
    ''' TotalPeriod and TmpPayback.
    ''' </summary>
    Dim daPeriod As Mydata
    Dim dsPeriod As DataSet
    ''' <summary>
    ''' Class-level row variable, used as the loop variable of Payback's For Each.
    ''' </summary>
    Dim drr As DataRow
    ''' <summary>
    ''' Count of configured periods earlier in the same year; Payback sets it and doesn't read it
    ''' itself.
    ''' </summary>
    Private Payback_Period As Integer

    Private RateSalaryO As Double
    Private RateSalaryN As Double

    ''' <summary>
    ''' Company OT1 to OT5 values from the Company table, set to 0 when the company row is missing.
    ''' </summary>
    Private TmpOT1 As Double
    Private TmpOT2 As Double
    Private TmpOT3 As Double
    Private TmpOT4 As Double
    Private TmpOT5 As Double

    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    ''' <summary>
    ''' P1 and P2 are shown only while Payback is looping, and they hold the progress bar.
    ''' </summary>
    Friend WithEvents P1 As System.Windows.Forms.Panel
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents P2 As System.Windows.Forms.Panel


    Private Sub ShowHead()
        Dim SortSt As String
        Dim ErrMsg As Exception
        ' Option Compare Text makes these = "" tests and the Lang = "E" test textual, so "e" also
        ' selects the English query.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, _
                              MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, _
                              MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, _
                              MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        SortSt = "  Order By PNT_Person.PersonCode "
        GridEX1.DataSource = Nothing
        Try
            ' On the first call the "Load" table doesn't exist yet, so Tables("Load") returns
            ' Nothing and the NullReferenceException is swallowed.
            dsLoad.Tables("Load").Clear()
        Catch ErrMsg
        End Try
        CkPeriodSP = 0
        WhGroup = ""
        ' Every value put inside quotes goes through SqlText so that an apostrophe can't end the
        ' SQL literal early.
        WhereYMP = " and  PRT_Payment.PayPeriod ='" & SqlText(TPP) & "' AND PRT_Payment.PayMonth ='" & SqlText(TMM) & "' AND PRT_Payment.PayYear = '" & SqlText(TYY) & "'"
        ' The keys compare as text. With TMM "03" and TPP "02" the range is YYYY0101 up to
        ' YYYY0302, excluding YYYY0302 itself, so the selected period is left out. The order holds
        ' only while month and period are stored as two characters, which is why TMM and TPP are
        ' padded.
        WhereTimeYMP = " and  (PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth +  PRT_TimeSheet.TSPeriod >= '" & SqlText(TYY) & "0101'  and PRT_TimeSheet.TSYear + PRT_TimeSheet.TSMonth + PRT_TimeSheet.TSPeriod < '" & SqlText(TYY & TMM & TPP) & "')"
        If Lang = "E" Then
            ' English branch: English lookup names are aliased to the ...NameT column names, so
            ' grid columns keep the same names in both languages. NamePT is built from the English
            ' first and last name. WorkingDeduct renders days(hours:minutes); for example 2 days,
            ' 3 hours and 15 minutes gives "2(3:15)".
            sqlStr = " SELECT  (sum(PRT_TimeSheet.AbsentD)+ Sum(PRT_TimeSheet.LeaveDD)) as WorkingDeductD, (sum(PRT_TimeSheet.AbsentH)+ Sum(PRT_TimeSheet.LeaveDH)) as WorkingDeductH,(sum(PRT_TimeSheet.AbsentM)+ Sum(PRT_TimeSheet.LeaveDM)) as WorkingDeductM, sum(PRT_TimeSheet.WorkD) as WorkingWorkD, sum(PRT_TimeSheet.WorkH) as WorkingWorkH, sum(PRT_TimeSheet.WorkM) as WorkingWorkM, sum(PRT_TimeSheet.HolidayPay) as WorkingHolidayPay,  cast((sum(PRT_TimeSheet.AbsentD)+ Sum(PRT_TimeSheet.LeaveDD)) as varchar)  + '(' +  cast((sum(PRT_TimeSheet.AbsentH)+ Sum(PRT_TimeSheet.LeaveDH)) as varchar)  + ':' +  cast((sum(PRT_TimeSheet.AbsentM)+ Sum(PRT_TimeSheet.LeaveDM)) as varchar)   + ')'   as WorkingDeduct, sum(PRT_TimeSheet.OT1H) as OT1H, sum(PRT_TimeSheet.OT1M) as OT1M ,sum(PRT_TimeSheet.OT2H ) as OT2H, sum(PRT_TimeSheet.OT2M) as OT2M ,sum(PRT_TimeSheet.OT3H) as OT3H ,   sum(PRT_TimeSheet.OT3M) as OT3M , sum(PRT_TimeSheet.OT4H) as OT4H, sum(PRT_TimeSheet.OT4M) as OT4M, sum(PRT_TimeSheet.OT5H) as OT5H, sum(PRT_TimeSheet.OT5M) as OT5M, sum(PRT_TimeSheet.OT6H) as OT6H,       sum(PRT_TimeSheet.OT6M) as OT6M, PNT_Person.PersonCode, PNT_Person.PersonID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.TypeProcessSalary, PRT_DataPay.PersonID AS Expr1,                       PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NamePT, PRT_DataPay.TotalPeriod, PRT_DataPay.MaxPeriod, PNT_Person.Salary,                       PRT_DataPay.MonthProcess, PRT_DataPay.HourMProcess, PNT_Person.TypeProcessSalary as EmpType , PRT_DataPay.ChkSSF, PRT_DataPay.ChkPF,                       PRT_DataPay.ChkTax, PRT_DataPay.TaxMode, PRT_DataPay.TaxTypeID, PRT_DataPay.TaxFix, PRT_DataPay.TaxPer, PRT_DataPay.PFPay,                       PRT_DataPay.PFCPay, PRT_DataPay.PFEmpCal, PRT_DataPay.PFComCal, PRT_DataPay.OT6,  PNM_Cmb1.Cmb1NameE as Cmb1NameT,  PNM_Cmb2.Cmb2NameE as Cmb2NameT , PNM_EmpType.EmpTypeNameE as EmpTypeNameT, PNT_Person.StartDate,  PNM_Cmb5.Cmb5NameE as Cmb5NameT , PNM_Cmb1.Cmb1ID, PNM_Cmb2.Cmb2ID, PNM_Cmb3.Cmb3ID, PNM_Cmb4.Cmb4ID,                       PNM_Cmb5.Cmb5ID, PNM_Cmb6.cmb6ID, PNM_Cmb3.Cmb3NameE as Cmb3NameT , PNM_Cmb4.Cmb4NameE as Cmb4NameT,       PNM_Cmb6.Cmb6NameE as Cmb6NameT, PNM_Position.PositionID, PNM_Position.PositionNameE  as PositionNameT , PNT_ChangeSalary.OldSalary as RateSalaryO  , PNT_ChangeSalary.NewSalary as RateSalaryN , PRT_DataPay.MonthProcess, PRT_DataPay.MonthProcessOT FROM         PNT_Person INNER JOIN " & _
                      "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                      "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                      "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " & _
                      "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN " & _
                      "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
                      "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
                      "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
                      "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN " & _
                      "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  INNER JOIN  PNT_ChangeSalary ON PRT_DataPay.PersonID = PNT_ChangeSalary.PersonID  LEFT OUTER JOIN  PRT_TimeSheet ON PRT_DataPay.PersonID = PRT_TimeSheet.PersonID WHERE  PNT_ChangeSalary.Savedate between  '" & ConvertDate(PeriodDateStart) & "' and '" & ConvertDate(PeriodDateEnd) & "'" & WhereTimeYMP & " and " & WhereUser & WhereCompany & WherePersonStatus1 & _
                      "  group by PNT_Person.PersonCode, PNT_Person.PersonID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE,       PRT_DataPay.PersonID , PNT_Person.FnameT + '  ' + PNT_Person.LnameT, PRT_DataPay.TotalPeriod, PRT_DataPay.MaxPeriod,      PNT_Person.Salary, PRT_DataPay.MonthProcess, PRT_DataPay.HourMProcess, PRT_DataPay.MonthProcessOT, PNT_Person.TypeProcessSalary , PRT_DataPay.ChkSSF,    PRT_DataPay.ChkPF, PRT_DataPay.ChkTax, PRT_DataPay.TaxMode, PRT_DataPay.TaxTypeID, PRT_DataPay.TaxFix, PRT_DataPay.TaxPer, PRT_DataPay.PFPay,    PRT_DataPay.PFCPay, PRT_DataPay.PFEmpCal, PRT_DataPay.PFComCal, PRT_DataPay.OT6, PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE,        PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, PNT_Person.StartDate, PNM_Cmb5.Cmb5NameT,   PNM_Cmb5.Cmb5NameE, PNM_Cmb1.Cmb1ID, PNM_Cmb2.Cmb2ID, PNM_Cmb3.Cmb3ID, PNM_Cmb4.Cmb4ID, PNM_Cmb5.Cmb5ID, PNM_Cmb6.cmb6ID,      PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE,        PNM_Position.PositionID, PNM_Position.PositionNameT, PNM_Position.PositionNameE, PNT_ChangeSalary.OldSalary ,        PNT_ChangeSalary.NewSalary " & SortSt

        Else
            ' Thai branch: NamePT is built from the Thai names, both Thai and English lookup names
            ' come back under their own names, and a constant ckh column of 0 is added. The FROM,
            ' WHERE and GROUP BY are the same as in the English branch. Because PNT_ChangeSalary
            ' is inner-joined and OldSalary and NewSalary are in the GROUP BY, each distinct
            ' salary pair in the window gives its own row.
            sqlStr = " SELECT  (sum(PRT_TimeSheet.AbsentD)+ Sum(PRT_TimeSheet.LeaveDD)) as WorkingDeductD, (sum(PRT_TimeSheet.AbsentH)+ Sum(PRT_TimeSheet.LeaveDH)) as WorkingDeductH,(sum(PRT_TimeSheet.AbsentM)+ Sum(PRT_TimeSheet.LeaveDM)) as WorkingDeductM, sum(PRT_TimeSheet.WorkD) as WorkingWorkD, sum(PRT_TimeSheet.WorkH) as WorkingWorkH, sum(PRT_TimeSheet.WorkM) as WorkingWorkM, sum(PRT_TimeSheet.HolidayPay) as WorkingHolidayPay,  cast((sum(PRT_TimeSheet.AbsentD)+ Sum(PRT_TimeSheet.LeaveDD)) as varchar)  + '(' +  cast((sum(PRT_TimeSheet.AbsentH)+ Sum(PRT_TimeSheet.LeaveDH)) as varchar)  + ':' +  cast((sum(PRT_TimeSheet.AbsentM)+ Sum(PRT_TimeSheet.LeaveDM)) as varchar)   + ')'   as WorkingDeduct, sum(PRT_TimeSheet.OT1H) as OT1H, sum(PRT_TimeSheet.OT1M) as OT1M ,sum(PRT_TimeSheet.OT2H ) as OT2H, sum(PRT_TimeSheet.OT2M) as OT2M ,sum(PRT_TimeSheet.OT3H) as OT3H ,   sum(PRT_TimeSheet.OT3M) as OT3M , sum(PRT_TimeSheet.OT4H) as OT4H, sum(PRT_TimeSheet.OT4M) as OT4M, sum(PRT_TimeSheet.OT5H) as OT5H, sum(PRT_TimeSheet.OT5M) as OT5M, sum(PRT_TimeSheet.OT6H) as OT6H,       sum(PRT_TimeSheet.OT6M) as OT6M,   0 AS ckh, PNT_Person.PersonCode, PNT_Person.PersonID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE , PNT_Person.TypeProcessSalary, PRT_DataPay.PersonID AS Expr1,                       PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NamePT, PRT_DataPay.TotalPeriod, PRT_DataPay.MaxPeriod, PNT_Person.Salary,                       PRT_DataPay.MonthProcess, PRT_DataPay.HourMProcess, PNT_Person.TypeProcessSalary as EmpType , PRT_DataPay.ChkSSF, PRT_DataPay.ChkPF,                       PRT_DataPay.ChkTax, PRT_DataPay.TaxMode, PRT_DataPay.TaxTypeID, PRT_DataPay.TaxFix, PRT_DataPay.TaxPer, PRT_DataPay.PFPay,                       PRT_DataPay.PFCPay, PRT_DataPay.PFEmpCal, PRT_DataPay.PFComCal, PRT_DataPay.OT6, PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE,                       PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, PNT_Person.StartDate,                       PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb1.Cmb1ID, PNM_Cmb2.Cmb2ID, PNM_Cmb3.Cmb3ID, PNM_Cmb4.Cmb4ID,                       PNM_Cmb5.Cmb5ID, PNM_Cmb6.cmb6ID, PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE,         PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionID, PNM_Position.PositionNameT, PNM_Position.PositionNameE , PNT_ChangeSalary.OldSalary as RateSalaryO  , PNT_ChangeSalary.NewSalary as RateSalaryN , PRT_DataPay.MonthProcess , PRT_DataPay.MonthProcessOT FROM         PNT_Person INNER JOIN " & _
                      "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                      "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                      "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " & _
                      "                     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN " & _
                      "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
                      "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
                      "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
                      "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN " & _
                      "                     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  INNER JOIN  PNT_ChangeSalary ON PRT_DataPay.PersonID = PNT_ChangeSalary.PersonID  LEFT OUTER JOIN  PRT_TimeSheet ON PRT_DataPay.PersonID = PRT_TimeSheet.PersonID  WHERE PNT_ChangeSalary.Savedate between  '" & ConvertDate(PeriodDateStart) & "' and '" & ConvertDate(PeriodDateEnd) & "'" & WhereTimeYMP & "  and " & WhereUser & WhereCompany & WherePersonStatus1 & _
                      "  group by PNT_Person.PersonCode, PNT_Person.PersonID, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE,       PRT_DataPay.PersonID , PNT_Person.FnameT + '  ' + PNT_Person.LnameT, PRT_DataPay.TotalPeriod, PRT_DataPay.MaxPeriod,      PNT_Person.Salary, PRT_DataPay.MonthProcess, PRT_DataPay.HourMProcess, PRT_DataPay.MonthProcessOT, PNT_Person.TypeProcessSalary , PRT_DataPay.ChkSSF,    PRT_DataPay.ChkPF, PRT_DataPay.ChkTax, PRT_DataPay.TaxMode, PRT_DataPay.TaxTypeID, PRT_DataPay.TaxFix, PRT_DataPay.TaxPer, PRT_DataPay.PFPay,    PRT_DataPay.PFCPay, PRT_DataPay.PFEmpCal, PRT_DataPay.PFComCal, PRT_DataPay.OT6, PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE,        PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, PNT_Person.StartDate, PNM_Cmb5.Cmb5NameT,   PNM_Cmb5.Cmb5NameE, PNM_Cmb1.Cmb1ID, PNM_Cmb2.Cmb2ID, PNM_Cmb3.Cmb3ID, PNM_Cmb4.Cmb4ID, PNM_Cmb5.Cmb5ID, PNM_Cmb6.cmb6ID,      PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT, PNM_Cmb4.Cmb4NameE, PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE,        PNM_Position.PositionID, PNM_Position.PositionNameT, PNM_Position.PositionNameE, PNT_ChangeSalary.OldSalary ,        PNT_ChangeSalary.NewSalary " & SortSt
        End If


        Try
            dsLoad.Tables("Load").Clear()
        Catch ErrMsg
        End Try
        ' GetDataset runs sqlStr into the "Load" table of dsLoad, and Payback later walks that
        ' same table.
        daLoad.GetDataset(dsLoad, sqlStr, "Load")
        ' On an empty result GridEX2 isn't rebound, while GridEX1 was already cleared above.
        If dsLoad.Tables("Load").Rows.Count = 0 Then
            Exit Sub
        End If

        GridEX2.SetDataBinding(dsLoad, "Load")

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The combo checks run only when nothing is loaded yet. Payback still re-reads the combos,
        ' so TYY, TMM and TPP follow the current selection even if it changed after loading.
        If dsLoad.Tables("Load").Rows.Count = 0 Then
            If cmbMonth.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, _
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If cmbPeriod.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, _
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If cmbYear.Text = "" Then
                MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, _
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        ' An empty txtRate blocks the run no matter what is loaded.
        If txtRate.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & " " & "อัตรากองทุน " & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Payback()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ChkForm = "Payback_Salary"
        Dim frm As New FrmSenTopayroll
        ' Passes the selection in the form's TYY, TMM and TPP fields, which stay Nothing until
        ' Payback has run once.
        frm.TYY_K = TYY
        frm.TMM_K = TMM
        frm.TPP_K = TPP
        frm.Show()
    End Sub

    Public Sub Payback()
        Dim ErrMsg As Exception
        ' Index 0 holds the total number of rows and index 1 the rows handled so far, for the
        ' progress bar.
        Dim ProcessRecord(2) As Long
        Dim dr() As DataRow
        TYY = Trim(cmbYear.Text)
        ' The month comes from the list position, not the text: index 2 gives "03". With nothing
        ' selected, index -1 gives "00".
        TMM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"c)
        ' A period typed as "1" becomes "01", so that it matches the two-digit keys in the SQL
        ' range checks.
        TPP = Trim(cmbPeriod.Text).PadLeft(2, "0"c)

        '*******หาค่า Payback_Period
        sqlStr = LoadSQLPayroll.sqlPeriodDatePayroll & " where SetPeriodYear + SetPeriodMonth + SetPeriodPeriod  <'" & SqlText(TYY & TMM & TPP) & "' and SetPeriodYear + SetPeriodMonth + SetPeriodPeriod >= '" & SqlText(TYY) & "0101' and (SetperioddateStart is not null Or SetperioddateEnd is not null) and id_company = " & CompanyID & " "
        Try
            dsPeriod.Tables("PayBackPeriod").Clear()
        Catch ErrMsg
        End Try
        ' The PayBackPeriod query keeps this company's periods from YYYY0101 up to the selected
        ' period, excluding it, that have a start or end date. Payback_Period is simply how many
        ' there are; with the month "03" and period "02" selected, periods 0101 to 0301 that have
        ' dates are counted.
        daPeriod.GetDataset(dsPeriod, sqlStr, "PayBackPeriod")
        If Not dsPeriod.Tables("PayBackPeriod").Rows.Count = 0 Then
            Payback_Period = dsPeriod.Tables("PayBackPeriod").Rows.Count
        Else
            Payback_Period = 0
        End If

        ' The Company query gives the row that the OT1 to OT5 values are read from further down.
        sqlStr = LoadSQLPayroll.sqlDataCompany & " where ID_Company='" & CompanyID & "' "
        Try
            dsPeriod.Tables("Company").Clear()
        Catch ErrMsg
        End Try
        daPeriod.GetDataset(dsPeriod, sqlStr, "Company")

        '*********************หาค่า TotalPeriod
        sqlStr = " select PRT_DataPay.PersonID,PRT_DataPay.TotalPeriod from  PRT_DataPay LEFT OUTER JOIN  PNT_Person ON  PRT_DataPay.PersonID = PNT_Person.PersonID where CompanyID =" & CompanyID
        Try
            dsPeriod.Tables("TotalPeriod").Clear()
        Catch ErrMsg
        End Try
        ' Loads each person's TotalPeriod for this company into dsPeriod; Payback itself doesn't
        ' read this table.
        daPeriod.GetDataset(dsPeriod, sqlStr, "TotalPeriod")
        '****************************************************************

        '*****************check ไม่ให้ประมาลผลซ้ำ
        sqlStr = "Select * from PRT_TmpPayback Where PaybackYear = '" & SqlText(TYY) & "' and PaybackMonth ='" & SqlText(TMM) & "' and PaybackPeriod ='" & SqlText(TPP) & "'and PRT_TmpPayback.CompanyID =" & CompanyID
        Try
            dsPeriod.Tables("TmpPayback").Clear()
        Catch ErrMsg
        End Try
        ' TmpPayback holds the rows already saved for this year, month, period and company. A
        ' person found here is updated rather than inserted, so running the same period again
        ' doesn't add a second row for that person.
        daPeriod.GetDataset(dsPeriod, sqlStr, "TmpPayback")


        If Not dsPeriod.Tables("Company").Rows.Count = 0 Then
            ' Concatenating "" turns DBNull into an empty string, which Val reads as 0. Val also
            ' keeps only a leading numeric prefix.
            TmpOT1 = Val(dsPeriod.Tables("Company").Rows(0)("OT1") & "")
            TmpOT2 = Val(dsPeriod.Tables("Company").Rows(0)("OT2") & "")
            TmpOT3 = Val(dsPeriod.Tables("Company").Rows(0)("OT3") & "")
            TmpOT4 = Val(dsPeriod.Tables("Company").Rows(0)("OT4") & "")
            TmpOT5 = Val(dsPeriod.Tables("Company").Rows(0)("OT5") & "")

        Else
            TmpOT1 = 0
            TmpOT2 = 0
            TmpOT3 = 0
            TmpOT4 = 0
            TmpOT5 = 0
        End If

        ProcessRecord(0) = 0
        ProcessRecord(1) = 0
        ProcessRecord(2) = 0
        ' Rows come from the last ShowHead load, not from a fresh query, so ShowHead must have
        ' filled "Load" first.
        ProcessRecord(0) = dsLoad.Tables("Load").Rows.Count

        P1.Visible = True
        P2.Visible = True

        If dsLoad.Tables("Load").Rows.Count <> 0 Then

            For Each drr In dsLoad.Tables("Load").Rows
                ' DoEvents lets the progress bar repaint and keeps the window responsive during
                ' the loop, which runs on the UI thread.
                Application.DoEvents()

                ProcessRecord(1) += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Percent done, truncated: 3 of 8 rows gives Int(37.5) = 37. Updates stop once
                    ' BarValue reaches BarMax.
                    XtraProgressBar1.BarValue = Int((ProcessRecord(1) / ProcessRecord(0)) * 100)
                    XtraProgressBar1.TextBegin = drr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ' PersonID is compared as a number in the filter, so the ID is concatenated
                ' without quotes.
                dr = dsPeriod.Tables("TmpPayback").Select(" PersonID = " & drr("Personid"))
                If dr.Length <> 0 Then
                    UpdateData(drr)
                Else
                    InsertData(drr)
                End If
            Next

        End If

        ' The success message appears even if InsertData reported an error for some rows, because
        ' those errors are handled inside InsertData and the loop continues.
        MessageBox.Show("ประมวลผล PayBack สำเร็จ", "ข้อความ")
        P1.Visible = False
        P2.Visible = False
        ' Hides the progress panels and then calls getdataPayback once the loop has finished.
        getdataPayback()
    End Sub

    ''' <summary>
    ''' Doubles each apostrophe so the text can sit inside a single-quoted SQL literal; for example
    ''' O'Neil becomes O''Neil. Nothing returns an empty string rather than failing.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Adds the PRT_TmpPayback row of a person who has none for this year, month, period and
    ''' company, then lets UpdateData work out and write its figures.
    ''' </summary>
    Private Sub InsertData(ByVal drr As DataRow)
        cExecute = New connExecute("")
        ' The ? placeholders are matched by position, so the sqlParameter_Value calls below must
        ' follow the order of the column list; the @p names don't decide the match.
        cExecute.sqlStr = " insert into PRT_TmpPayback (Personid, Paybackyear, PaybackMonth, PaybackPeriod, CompanyID, UserSave, DateSave) values (?,?,?,?,?,?,?) "
        cExecute.cmdConnection()
        cExecute.sqlParameter_Value("@p1", "NM", drr("PersonId"))
        cExecute.sqlParameter_Value("@p2", "C", TYY)
        cExecute.sqlParameter_Value("@p3", "C", TMM)
        cExecute.sqlParameter_Value("@p4", "C", TPP)
        cExecute.sqlParameter_Value("@p5", "NM", CompanyID)
        cExecute.sqlParameter_Value("@p6", "C", UserName)
        ' DateSave is the client machine's current time, and UserSave is the global UserName.
        cExecute.sqlParameter_Value("@p7", "D", Now())
        Try
            cExecute.ExecuteNonQuery("")
        Catch ex As Exception
            ' On a failed insert the person code and error text are shown, and Exit Sub skips
            ' UpdateData for this person only; Payback goes on with the next row.
            MsgBox(" error at personcode " & drr("PersonCode") & vbNewLine & ex.Message)
            Exit Sub
        End Try
        UpdateData(drr)
    End Sub
End Class
