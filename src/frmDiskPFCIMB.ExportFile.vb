' Builds the data for a provident-fund export. It checks the month, period and year choices, and
' turns the group, person-range, bank, no-pay and override options into WHERE fragments. It then
' loads the matching persons and the per-person sums of employee (E8) and company (A22) amounts
' into separate datasets, and hands off to a text writer. GetWhGroup fills the shared WhGroup
' string that btnOK_Click splices into every query, so it must run before those queries are built.
' GetPersonAll fills both person-range combos from persons paid in the chosen month and year.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Drawing.Printing
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class frmDiskPFCIMB
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents txtBranchCode As System.Windows.Forms.TextBox
    Friend WithEvents rbEmpCode As System.Windows.Forms.RadioButton
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ChkNoPay As System.Windows.Forms.CheckBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkOvrPF As System.Windows.Forms.CheckBox
    Friend WithEvents chkNew As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Each data helper has its own DataSet, whose tables are named "PersonCode", "EmpPF" and
    ''' "ComPF". Each table is cleared and refilled on every OK click.
    ''' </summary>
    Private daPersonCode As New Mydata(adoConn)
    Private dsPersonCode As New DataSet
    Private daEmpPF As New Mydata(adoConn)
    Private dsEmpPF As New DataSet
    Private daComPF As New Mydata(adoConn)

    Private dsComPF As New DataSet
    Private da As New Mydata(adoConn)
    Private ds As New DataSet
    ''' <summary>
    ''' TM, TP and TY hold the two-digit month, the two-digit period and the trimmed year.
    ''' btnOK_Click sets them before the writer is called.
    ''' </summary>
    Private TM As String
    Private TP As String
    Private TY As String
    Private Line As String
    ''' <summary>
    ''' Reset to 0 at the start of each export in btnOK_Click.
    ''' </summary>
    Private SEQ As Integer
    Private BranchCode As String

    Private EmpPF As Double
    Private ComPF As Double
    ''' <summary>
    ''' Either empty or a clause that drops rows whose PayTypeID is 'X'. It is set from ChkNoPay on
    ''' each OK click.
    ''' </summary>
    Private TmpNoPay As String
    ''' <summary>
    ''' Views over the EmpPF and ComPF sum tables. They are rebuilt after each refill, just before
    ''' the override sum and the writer run.
    ''' </summary>
    Private dvEmpPF As DataView
    Private dvComPF As DataView
    ''' <summary>
    ''' Builds the result by appending one "0" per pass, so a cnt of 3 gives "000". A cnt of zero or
    ''' less skips the loop and returns an empty string.
    ''' </summary>
    Public Function WriteZero(ByVal cnt As Integer)
        Dim ss As String = ""
        For i = 1 To cnt
            ss = ss & "0"
        Next
        Return ss
    End Function
    ''' <summary>
    ''' Same as WriteZero but with spaces: a cnt of 4 gives four blanks, and a cnt of zero or less
    ''' gives an empty string.
    ''' </summary>
    Public Function WriteSpace(ByVal cnt As Integer)
        Dim ss As String = ""
        For i = 1 To cnt
            ss = ss & " "
        Next
        Return ss
    End Function

    ''' <summary>
    ''' Convert.ToString turns Nothing or DBNull into an empty string. Each single quote is then
    ''' doubled, so O'Neil becomes O''Neil and the value stays inside the quoted SQL literal it is
    ''' placed in.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds WhGroup from scratch on each call. Every fragment starts with "and", so the result
    ''' can follow other conditions directly.
    ''' </summary>
    Private Sub GetWhGroup()
        WhGroup = ""

        '*************** Group Person
        If rdiGroup.Checked Then
            ' Group choices "1" to "11" each map to one column. The range from cmbLimit1 to
            ' cmbLimit2 is inclusive at both ends, so choice "7" with limits A01 and A05 gives
            ' PositionCode >= 'A01' and PositionCode <= 'A05'. Any other value adds nothing.
            Select Case Me.cmbGroup.Value
                Case "1"
                    WhGroup = WhGroup & " and cmb1Code >= '" & SqlText(Me.cmbLimit1.Value) & "' and cmb1Code  <= '" & SqlText(Me.cmbLimit2.Value) & "'  "
                Case "2"
                    WhGroup = WhGroup & " and cmb2Code >= '" & SqlText(Me.cmbLimit1.Value) & "' and cmb2Code  <= '" & SqlText(Me.cmbLimit2.Value) & "' "
                Case "3"
                    WhGroup = WhGroup & " and cmb3Code  >= '" & SqlText(Me.cmbLimit1.Value) & "' and cmb3Code  <= '" & SqlText(Me.cmbLimit2.Value) & "' "
                Case "4"
                    WhGroup = WhGroup & " and cmb4Code  >= '" & SqlText(Me.cmbLimit1.Value) & "' and cmb4Code  <= '" & SqlText(Me.cmbLimit2.Value) & "' "
                Case "5"
                    WhGroup = WhGroup & " and cmb5Code >= '" & SqlText(Me.cmbLimit1.Value) & "' and cmb5Code  <= '" & SqlText(Me.cmbLimit2.Value) & "' "
                Case "6"
                    WhGroup = WhGroup & " and cmb6Code >= '" & SqlText(Me.cmbLimit1.Value) & "' and cmb6Code  <= '" & SqlText(Me.cmbLimit2.Value) & "' "
                Case "7"
                    WhGroup = WhGroup & " and PositionCode >= '" & SqlText(Me.cmbLimit1.Value) & "' and PositionCode  <= '" & SqlText(Me.cmbLimit2.Value) & "' "
                Case "8"
                    WhGroup = WhGroup & " and LevelCode >= '" & SqlText(Me.cmbLimit1.Value) & "' and LevelCode  <= '" & SqlText(Me.cmbLimit2.Value) & "' "
                Case "9" 'ContractT 
                    WhGroup = WhGroup & " and ContractT >= '" & SqlText(Me.cmbLimit1.Value) & "' and ContractT  <= '" & SqlText(Me.cmbLimit2.Value) & "' "
                Case "10" 'EmployeeTypeT 
                    WhGroup = WhGroup & " and EmpTypeCode >= '" & SqlText(Me.cmbLimit1.Value) & "' and EmpTypeCode  <= '" & SqlText(Me.cmbLimit2.Value) & "' "
                Case "11" 'TypeProcessSalaryT 
                    WhGroup = WhGroup & " and TypeProcessSalaryCode >= '" & SqlText(Me.cmbLimit1.Value) & "' and TypeProcessSalaryCode  <= '" & SqlText(Me.cmbLimit2.Value) & "' "

            End Select
        End If

        '****************** Person Code
        If rdiPersonCode.Checked = True Then
            ' Checked on its own, apart from the group filter, and compares codes as strings, both
            ' ends inclusive.
            WhGroup = WhGroup & "and PNT_Person.PersonCode >= '" & SqlText(Me.cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlText(Me.cmbPerson2.Value) & "'  "
        End If

        '******************Bank
        If Trim(mccBankName.Text) <> "" Then
            WhGroup = WhGroup & " and PRT_Datapay.branchPFid = '" & SqlText(Me.mccBankName.Value) & "' "
        End If

    End Sub


    Private Sub GetPersonAll()

        ' Clears the old rows so repeated calls don't pile up. The empty Catch covers the first
        ' call, when the table doesn't exist yet.
        Try
            ds.Tables("PersonPayment").Clear()
        Catch ex As Exception

        End Try


        ' The month comes from SelectedIndex + 1: index 0 gives "01" and index 11 gives "12". Str
        ' puts a leading blank before positive numbers, which Trim removes. DISTINCT folds a
        ' person's many payment rows into one row.
        sqlStr = " select Distinct PRT_Payment.PersonID , PersonCode,FNameT,LNameT ,PNT_Person.Cmb1ID,PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID," _
        & "PNT_Person.Cmb5ID,PNT_Person.Cmb6ID  from ( PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID ) INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " _
           & WhereUser & WhereCompany _
                  & "  and    PayMonth = '" & Trim(Str(Me.cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") _
                  & "'  and PayYear = '" & SqlText(Me.cmbYear.Text) _
                  & "'  "

        da.GetDataset(ds, sqlStr, "PersonPayment")

        ' Both range combos are bound to the same table, so they always offer the same list of
        ' persons.
        cmbPerson1.SetDataBinding(ds, "PersonPayment")
        cmbPerson2.SetDataBinding(ds, "PersonPayment")

    End Sub
    Private Sub GetSum()
    End Sub


    ''' <summary>
    ''' Checks the inputs, builds the shared filters, runs the person query and the two sum queries,
    ''' then calls the override sum if asked and one of the two writers.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim skipPF As String = ""
        ' The override exclusion is added only to the two sum queries below, not to the person
        ' query, so excluded persons still appear in the person list.
        If Me.chkOvrPF.Checked = True Then
            skipPF = " and  PRT_Payment.Personid not in ( Select Distinct Personid From PRT_PFOvr)  "
        End If
        Dim j As Integer = 0
        Dim i As Integer = 0
        Dim k As Integer = 0
        Line = ""

        Dim wherePeriod As String = ""
        ' The checks run in order: month, then period (skipped when chkAll is on), then year. The
        ' first empty one shows a message and ends the click.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbPeriod.Text = "" AndAlso chkAll.Checked = False Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Padding makes a period of "3" into "03", matching the two-character month format.
        TM = Trim(CStr(Me.cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        TP = Trim(Me.cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(Me.cmbYear.Text)

        ' With chkAll checked the PayPeriod condition is dropped, so every period of the month
        ' counts.
        If chkAll.Checked = True Then
            wherePeriod = " and PayMonth = '" & TM & "' and PayYear = '" & SqlText(TY) & "' "
        Else
            wherePeriod = " and PayMonth = '" & TM & "' and PayYear = '" & SqlText(TY) & "' and PayPeriod = '" & SqlText(TP) & "' "
        End If

        TmpNoPay = ""
        If ChkNoPay.Checked = True Then
            TmpNoPay = " And PRT_DataPay.PayTypeID <> 'X' "
        End If

        ' Must run before the queries, since each of them embeds WhGroup.
        GetWhGroup()

        SEQ = 0
        CompanyCode = Trim(Me.txtComCode.Text)
        BranchCode = Trim(Me.txtBranchCode.Text)

        ' There are four person queries. chkNew adds the StartDate and PFDateStart columns.
        ' rbEmpCode orders by PersonID; otherwise PFID is selected first and the rows are ordered
        ' by PFID.
        If Me.chkNew.Checked = True Then
            If rbEmpCode.Checked Then
                ' Keeps only PF rows (chkPF = 1) whose NoTawi50 is 0 or null and whose income is
                ' E8 or A22 with a positive amount. The inner join to PNM_Initial drops persons
                ' with no matching initial, while the left joins keep persons with no branch or
                ' Cmb2 row.
                sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode,PNT_Person.PFID, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PNT_Person.TaxID," _
                  & " PNT_Person.IdentityID, PNM_Cmb2.Cmb2Code, PRM_BranchPF.BranchPFID, " _
                   & " PRM_BranchPF.BranchPFNameT, PRM_BranchPF.BranchPFNameE,PNT_Person.StartDate ,PRT_DataPay.PFDateStart " _
                   & " FROM         PNT_Person INNER JOIN" _
                   & "        PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                   & "      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                   & "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" _
                   & "      PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN" _
                   & "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " _
                   & "   where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " _
                   & " and amount > 0 " _
                   & " and  " & WhereUser & WhereCompany _
                   & WhGroup & TmpNoPay & wherePeriod _
                   & " Order by PRT_Payment.PersonID "
                ' Clears the old rows so results don't build up across clicks. The Catch ignores
                ' the first run, when the table is missing.
                Try
                    dsPersonCode.Tables("PersonCode").Clear()
                Catch ex As Exception
                End Try
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
            Else
                ' Same filters as the query above, but keyed and ordered by PFID.
                sqlStr = " SELECT DISTINCT PNT_Person.PFID, PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PNT_Person.TaxID," _
                  & " PNT_Person.IdentityID, PNM_Cmb2.Cmb2Code, PRM_BranchPF.BranchPFID, " _
                   & " PRM_BranchPF.BranchPFNameT, PRM_BranchPF.BranchPFNameE ,PNT_Person.StartDate ,PRT_DataPay.PFDateStart  " _
                   & " FROM         PNT_Person INNER JOIN" _
                   & "        PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                   & "      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                   & "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" _
                   & "      PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN" _
                   & "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " _
                   & "    where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " _
                   & " and amount > 0 " _
                   & "and  " & WhereUser & WhereCompany _
                   & WhGroup & TmpNoPay & wherePeriod _
                   & " Order by PNT_Person.PFID  "
                Try
                    dsPersonCode.Tables("PersonCode").Clear()
                Catch ex As Exception
                End Try
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
            End If
        Else
            If rbEmpCode.Checked Then
                ' Without chkNew the date columns are left out; the filters and ordering rules
                ' stay the same as in the chkNew queries.
                sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PNT_Person.TaxID," _
                  & " PNT_Person.IdentityID, PNM_Cmb2.Cmb2Code, PRM_BranchPF.BranchPFID, " _
                   & " PRM_BranchPF.BranchPFNameT, PRM_BranchPF.BranchPFNameE " _
                   & " FROM         PNT_Person INNER JOIN" _
                   & "        PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                   & "      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                   & "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" _
                   & "      PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN" _
                   & "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " _
                   & "   where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " _
                   & " and amount > 0 " _
                   & " and  " & WhereUser & WhereCompany _
                   & WhGroup & TmpNoPay & wherePeriod _
                   & " Order by PRT_Payment.PersonID "
                Try
                    dsPersonCode.Tables("PersonCode").Clear()
                Catch ex As Exception
                End Try
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
            Else
                sqlStr = " SELECT DISTINCT PNT_Person.PFID, PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PNT_Person.TaxID," _
                  & " PNT_Person.IdentityID, PNM_Cmb2.Cmb2Code, PRM_BranchPF.BranchPFID, " _
                   & " PRM_BranchPF.BranchPFNameT, PRM_BranchPF.BranchPFNameE " _
                   & " FROM         PNT_Person INNER JOIN" _
                   & "        PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" _
                   & "      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
                   & "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" _
                   & "      PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN" _
                   & "    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " _
                   & "    where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " _
                   & " and amount > 0" _
                   & " and  " & WhereUser & WhereCompany _
                   & WhGroup & TmpNoPay & wherePeriod _
                   & " Order by PNT_Person.PFID  "
                Try
                    dsPersonCode.Tables("PersonCode").Clear()
                Catch ex As Exception
                End Try
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
            End If
        End If

        ' EmpPF
        sqlStr = " Select PRT_Payment.Personid , Sum(Amount ) as SumPF " _
           & "   FROM         PNT_Person INNER JOIN " _
           & "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
           & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " _
           & " where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )" _
           & "  and (IncomeAuto = 'E8' )  and amount > 0 and  " _
           & WhereUser & WhereCompany _
           & WhGroup & TmpNoPay & wherePeriod & skipPF _
           & " Group by PRT_Payment.PersonID "
        Try
            dsEmpPF.Tables("EmpPF").Clear()
        Catch ex As Exception
        End Try
        daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")

        ' ComPF
        sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as ComPF " _
            & "   FROM         PNT_Person INNER JOIN " _
            & "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " _
            & " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " _
            & " where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null ) " _
            & " and (IncomeAuto = 'A22' )  and amount > 0 and  " _
            & WhereUser & WhereCompany _
            & WhGroup & TmpNoPay & wherePeriod & skipPF _
             & " Group by PRT_Payment.PersonID "
        Try
            dsComPF.Tables("ComPF").Clear()
        Catch ex As Exception
        End Try
        daComPF.GetDataset(dsComPF, sqlStr, "ComPF")

        ' sqlStr is emptied here, so the writer below receives an empty string.
        sqlStr = ""

        dvEmpPF = New DataView(dsEmpPF.Tables("EmpPF"))
        dvComPF = New DataView(dsComPF.Tables("ComPF"))

        '********************
        If Me.chkOvrPF.Checked = True Then
            ' Runs only with the override option on, after the sum views exist and before any text
            ' is written.
            SumOvrPF()
        End If
        ' Picks the writer that matches the query variant: WritetoTextnew for the one that
        ' includes the date columns.
        If Me.chkNew.Checked = True Then
            WritetoTextnew(sqlStr)
        Else
            WritetoText(sqlStr)
        End If

    End Sub

End Class
