' Builds a contribution export for one pay month. It reads the month, year and period from the
' form and turns the check boxes into SQL filter fragments. It then loads a member list,
' per-person sums, grand totals and a head count into datasets held by the form. Rows whose
' IncomeAuto is 'E8' feed the EmpPF and TotalEmpPF sets, rows with 'A22' feed ComPF and
' TotalComPF, and the member list takes either. When the head count is non-zero, the loaded data
' goes to a text writer and, if one of the Excel boxes is checked, to an Excel writer. Option
' Compare Text makes the string tests here, such as the ChkBtn and culture-name checks, ignore
' case.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Globalization
Imports System.Data.OleDb
Imports System.IO.StreamWriter
Imports Microsoft.Office.Interop
Imports System.Threading.Thread
Imports System.Net.Mail
Partial Public Class frmDiskPFKTC
    Inherits Form

    ''' <summary>
    ''' Runs the whole export in one pass and returns nothing; every result lands in form-level
    ''' datasets and fields. It exits before any query when the month or year is blank. It also
    ''' exits after the queries when the head count is zero. The culture change below is never
    ''' undone here, so it stays in force for later code on this thread.
    ''' </summary>
    Private Sub GetBay()

        ' whr stays empty unless chkOvrPF is checked. It is appended only to the two per-person
        ' sum queries (EmpPF and ComPF), not to the member list or the grand totals. So people
        ' listed in PRT_PFOvr still appear in the list and are still counted in the totals.
        Dim whr As String = ""
        If chkOvrPF.Checked = True Then
            whr = " and  PRT_Payment.Personid not in ( Select Distinct Personid From PRT_PFOvr)  "
        End If

        Dim cult As CultureInfo
        cult = CultureInfo.CurrentCulture
        ' Only th-TH is replaced, by en-US, and other cultures are left as they are. In .NET,
        ' th-TH defaults to the Thai Buddhist calendar, so after this switch any date and number
        ' formatting on this thread follows en-US with the Gregorian calendar.
        If cult.Name = "th-TH" Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")

        End If

        Dim Bd, Monthss, Monthtt As Integer

        Dim WTmp As String = ""
        Bd = 0
        Monthss = 0
        Monthtt = 0
        ' Line is a field of the form, not a local, and it is reset at the start of every run.
        Line = ""


        WTmp = ""

        ' Both checks run before any filter is built or any table is cleared, so a blank month or
        ' year leaves the previous run's datasets as they were.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The month code comes from the list position, not the displayed text. SelectedIndex 0
        ' becomes 1 and then '01', and index 11 becomes '12'. If the combo has text but nothing is
        ' selected, SelectedIndex is -1, so the code becomes '0' and then '00'.
        TM = Trim((cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        ' The period is padded the same way, so '1' becomes '01'. An empty period becomes '00',
        ' which only matters when chkAll is unchecked.
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")


        ' The year is used as typed, only trimmed, so it must already match the stored PayYear
        ' text.
        TY = Trim((cmbYear.Text))

        Dim period As String = ""
        ' chkAll drops the PayPeriod test so every period of the month matches; otherwise only the
        ' chosen period does. Example: month index 2, year Y and period '1' give " and PayMonth =
        ' '03' and PayYear = 'Y' and PayPeriod = '01' ". Single quotes inside the year or period
        ' text are doubled so the value stays inside its SQL literal.
        If chkAll.Checked = True Then
            period = " and PayMonth = '" & TM & "' and PayYear = '" & Replace(TY, "'", "''") & "' "
        Else
            period = " and PayMonth = '" & TM & "' and PayYear = '" & Replace(TY, "'", "''") & "' and PayPeriod = '" & Replace(TP, "'", "''") & "' "
        End If
        ' TmpNoPay is not a local, so resetting it here means an unchecked box removes a filter
        ' left over from an earlier run.
        TmpNoPay = ""
        If ChkNoPay.Checked = True Then
            ' When set, this excludes rows whose PayTypeID is 'X' from every query below,
            ' including the 'Out' member lists and the head count.
            TmpNoPay = " And PRT_DataPay.PayTypeID <> 'X' "
        End If

        ' wheController has three outcomes. ChkBtn 'New' limits every query to people in
        ' PRT_NewPF. 'Out' sets a single space that filters nothing. Any other value leaves it
        ' empty.
        Dim wheController As String = ""

        If ChkBtn = "New" Then

            wheController = " and Pnt_Person.PersonID  in (Select PersonID From PRT_NewPF) "
        ElseIf ChkBtn = "Out" Then

            wheController = " "
        End If

        ' GetWhGroup runs before any SQL text is built. Every query below concatenates WhGroup
        ' together with WhereUser and WhereCompany.
        GetWhGroup()
        ' Visual Basic identifiers ignore case, so Seq here is the SEQ field declared at the end
        ' of this class.
        Seq = 0
        ' The company and branch codes are read once per run and kept in fields outside this
        ' method.
        CompanyCode = Trim(txtComCode.Text)
        BranchCode = Trim(txtBranchCode.Text)

        ' rbEmpCode sets the sort key of the member list: PersonCode here, and PFID in the Else
        ' branch. Within each branch, the query is chosen by successive overwrites of
        ' ModulClass.sqlStr, so the last test that matches wins. The order is the default query,
        ' then Chkexcel_New_Mail, then ChkText_New, then ChkBtn = 'Out'.
        If rbEmpCode.Checked = True Then


            If Chkexcel_New_Mail.Checked Then
                ' This variant adds PNT_PersonDetail.email through a LEFT OUTER JOIN, so members
                ' without a detail row stay in the list with a null email. The text ends in 'and',
                ' so the first non-empty fragment appended from WhereUser onward must start with a
                ' bare condition. period, TmpNoPay and wheController each carry their own leading
                ' 'and'. DISTINCT keeps one row per distinct combination of the selected columns,
                ' not one row per payment.
                ModulClass.sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT  , PFDateStart ,  PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart   , SexID, PNM_Cmb2.Cmb2Code , PNT_PersonDetail.email  FROM         PNT_Person INNER JOIN     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID  LEFT OUTER JOIN  PNT_PersonDetail ON  PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode     where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & period & wheController & " Order by PNT_Person.PersonCode "

            Else
                ' Uses the same filters without the email column. A person is listed only with at
                ' least one row for the chosen month that has IncomeAuto 'E8' or 'A22', a positive
                ' amount, and NoTawi50 zero or null.
                ModulClass.sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT  , PFDateStart ,  PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart   , SexID, PNM_Cmb2.Cmb2Code  FROM         PNT_Person INNER JOIN     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode     where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & period & wheController & " Order by PNT_Person.PersonCode "

            End If
            If ChkText_New.Checked = True Then
                ' Overwrites either query above, adding BranchPFID from PRM_BranchPF through
                ' PRT_DataPay. If Chkexcel_New_Mail is also checked, the email column is lost
                ' here.
                ModulClass.sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT , PFDateStart ,  PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart   , SexID, PNM_Cmb2.Cmb2Code , PRM_BranchPF.BranchPFID  FROM         PNT_Person INNER JOIN     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN   PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID  LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode     where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & period & wheController & " Order by PNT_Person.PersonCode "

            End If
            ' For 'Out', the list is replaced by people who have both a PNT_Resign row and a
            ' PRT_OutPF row (inner joins), and ResignDate and PType are added. These queries leave
            ' out the period, the IncomeAuto and amount tests, and DISTINCT. Each matching
            ' combination of DataPay, Resign and OutPF rows therefore yields its own row, whatever
            ' month is chosen. BranchPFID from ChkText_New is not selected in either 'Out'
            ' variant.
            If ChkBtn = "Out" Then
                If Chkexcel_New_Mail.Checked Then
                    ModulClass.sqlStr = "SELECT    PNT_Person.PersonID , PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PRT_DataPay.PFDateStart, PNT_Person.BirthDate, " & _
                                     "                      PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart AS Expr1, PNT_Person.SexID, " & _
                                     "                PNT_Resign.ResignDate , PRT_OutPF.PType, PNM_Cmb2.Cmb2Code, PNT_PersonDetail.email  FROM         PNT_Person INNER JOIN    " & _
                                     " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN        " & _
                                     " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  " & _
                                     " PNT_Resign ON PNT_Person.PersonID = PNT_Resign.PersonID INNER JOIN  " & _
                                     "    PRT_OutPF ON PNT_Person.PersonID = PRT_OutPF.PersonID LEFT OUTER JOIN    " & _
                                     " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN     " & _
                                     " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN  PNT_PersonDetail ON  PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN   " & _
                                     "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN      " & _
                                     "  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN       " & _
                                     " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                                     " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                                     " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN   " & _
                                     " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                     "  where   PRT_DataPAy.chkPF  = 1  " & _
                                         " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & wheController & " Order by PNT_Person.PersonCode "
                Else
                    ' Same resigned-member list without PNT_PersonDetail and its email column.
                    ModulClass.sqlStr = "SELECT    PNT_Person.PersonID , PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PRT_DataPay.PFDateStart, PNT_Person.BirthDate, " & _
                                     "                      PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart AS Expr1, PNT_Person.SexID, " & _
                                     "                PNT_Resign.ResignDate , PRT_OutPF.PType, PNM_Cmb2.Cmb2Code  FROM         PNT_Person INNER JOIN    " & _
                                     " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN        " & _
                                     " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  " & _
                                     " PNT_Resign ON PNT_Person.PersonID = PNT_Resign.PersonID INNER JOIN  " & _
                                     "    PRT_OutPF ON PNT_Person.PersonID = PRT_OutPF.PersonID LEFT OUTER JOIN    " & _
                                     " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN     " & _
                                     " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN    " & _
                                     "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN      " & _
                                     "  PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN       " & _
                                     " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                                     " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                                     " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN   " & _
                                     " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                     "  where   PRT_DataPAy.chkPF  = 1  " & _
                                         " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & wheController & " Order by PNT_Person.PersonCode "
                End If


            End If
            ' Empties the previous run's PersonCode rows so the load below starts from an empty
            ' table. On the first run the table may not exist yet; Tables then returns Nothing,
            ' and the resulting exception is swallowed.
            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception

            End Try
            ' The query chosen above is loaded into the PersonCode table of dsPersonCode. This is
            ' the only load of that table in this branch.
            daPersonCode.GetDataset(dsPersonCode, ModulClass.sqlStr, "PersonCode")
        Else


            ' Uses the same filters as the PersonCode branch, but PFID leads the select list and
            ' sets the order, so members are grouped by fund ID instead of person code.
            If Chkexcel_New_Mail.Checked Then
                ModulClass.sqlStr = " SELECT DISTINCT PNT_Person.PFID, PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PFDateStart  ,  PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart   , SexID, PNM_Cmb2.Cmb2Code , PNT_PersonDetail.email FROM         PNT_Person INNER JOIN     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN  PNT_PersonDetail ON  PNT_Person.PersonID = PNT_PersonDetail.PersonID  LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode    where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & period & wheController & " Order by PNT_Person.PFID  "

            Else
                ModulClass.sqlStr = " SELECT DISTINCT PNT_Person.PFID, PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PFDateStart  ,  PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart   , SexID, PNM_Cmb2.Cmb2Code  FROM         PNT_Person INNER JOIN     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode    where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & period & wheController & " Order by PNT_Person.PFID  "

            End If
            ' As in the other branch, ChkText_New overwrites the choice just made and adds
            ' BranchPFID.
            If ChkText_New.Checked Then
                ModulClass.sqlStr = " SELECT DISTINCT PNT_Person.PFID, PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PFDateStart  ,  PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart   , SexID, PNM_Cmb2.Cmb2Code, PRM_BranchPF.BranchPFID   FROM         PNT_Person INNER JOIN     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN      PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN   PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN    PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN        PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN       PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode    where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & period & wheController & " Order by PNT_Person.PFID  "

            End If
            ' In this branch the old rows are cleared before the 'Out' overwrite rather than after
            ' it. Either order leaves the table empty before the single load below.
            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception

            End Try

            ' The resigned-member list in this branch sorts by PersonID, not PFID, so rbEmpCode's
            ' PFID ordering does not apply to 'Out' output.
            If ChkBtn = "Out" Then
                If Chkexcel_New_Mail.Checked Then
                    ModulClass.sqlStr = "SELECT      PNT_Person.PersonID ,   PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PRT_DataPay.PFDateStart, PNT_Person.BirthDate, " & _
                                     "                      PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart AS Expr1, PNT_Person.SexID, " & _
                                     "                PNT_Resign.ResignDate , PRT_OutPF.PType, PNM_Cmb2.Cmb2Code , PNT_PersonDetail.email  FROM         PNT_Person INNER JOIN    " & _
                                     " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN        " & _
                                     " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  " & _
                                     " PNT_Resign ON PNT_Person.PersonID = PNT_Resign.PersonID INNER JOIN  " & _
                                     "    PRT_OutPF ON PNT_Person.PersonID = PRT_OutPF.PersonID LEFT OUTER JOIN    " & _
                                     " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN     " & _
                                     " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN  PNT_PersonDetail ON  PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN   " & _
                                     "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
                                     " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN       " & _
                                     " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                                     " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                                     " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN   " & _
                                     " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                     "  where   PRT_DataPAy.chkPF  = 1  " & _
                                         " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & wheController & " Order by PNT_Person.PersonID "
                Else
                    ModulClass.sqlStr = "SELECT      PNT_Person.PersonID ,   PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PRT_DataPay.PFDateStart, PNT_Person.BirthDate, " & _
                                     "                      PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart AS Expr1, PNT_Person.SexID, " & _
                                     "                PNT_Resign.ResignDate , PRT_OutPF.PType, PNM_Cmb2.Cmb2Code  FROM         PNT_Person INNER JOIN    " & _
                                     " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN        " & _
                                     " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN  " & _
                                     " PNT_Resign ON PNT_Person.PersonID = PNT_Resign.PersonID INNER JOIN  " & _
                                     "    PRT_OutPF ON PNT_Person.PersonID = PRT_OutPF.PersonID LEFT OUTER JOIN    " & _
                                     " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN     " & _
                                     " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN       " & _
                                     " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN       " & _
                                     " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    " & _
                                     " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                                     " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN   " & _
                                     " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID" & _
                                     "  where   PRT_DataPAy.chkPF  = 1  " & _
                                         " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & wheController & " Order by PNT_Person.PersonID "
                End If

            End If

            ' Loads whichever query survived the overwrites into the same PersonCode table the
            ' other branch fills.
            daPersonCode.GetDataset(dsPersonCode, ModulClass.sqlStr, "PersonCode")
        End If

        ' Per-person sum of 'E8' amounts, one row per PersonID in column SumPF, with whr also
        ' appended. Example: two 'E8' payments of 500 and 300 for one person in the chosen period
        ' give SumPF 800, provided the joins produce one row per payment. The period filter
        ' applies here even for ChkBtn 'Out'.
        ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount ) as SumPF    FROM         PNT_Person INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN      PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & period & wheController & whr & " Group by PRT_Payment.PersonID "

        ' Uses the same clear-then-load pattern; the exception from a missing table is swallowed
        ' on the first run.
        Try
            dsEmpPF.Tables("EmpPF").Clear()
        Catch ex As Exception

        End Try

        daEmpPF.GetDataset(dsEmpPF, ModulClass.sqlStr, "EmpPF")


        ' Mirrors the EmpPF query for 'A22' amounts, giving ComPF per PersonID with the same whr
        ' exclusion and period filter.
        ModulClass.sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as ComPF    FROM         PNT_Person INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN      PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID  where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & period & wheController & whr & " Group by PRT_Payment.PersonID "
        Try
            dsComPF.Tables("ComPF").Clear()
        Catch ex As Exception

        End Try
        daComPF.GetDataset(dsComPF, ModulClass.sqlStr, "ComPF")

        ' Grand total of 'E8' amounts over the member-list filters, without whr and without
        ' grouping, so it yields a single row. If no rows match, SQL SUM returns NULL rather than
        ' 0.
        ModulClass.sqlStr = " Select Sum(Amount ) as TotalEmpPF FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN   PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & period & wheController
        Try
            dsTotalEmpPF.Tables("TotalEmpPF").Clear()
        Catch ex As Exception

        End Try

        daTotalEmpPF.GetDataset(dsTotalEmpPF, ModulClass.sqlStr, "TotalEmpPF")

        ' Grand total of 'A22' amounts in TotalComPF, built the same way and also without whr.
        ModulClass.sqlStr = " Select Sum(Amount) as TotalComPF  FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN   PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN     PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID        where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & period & wheController
        Try
            dsTotalComPF.Tables("TotalComPF").Clear()
        Catch ex As Exception

        End Try

        daTotalComPF.GetDataset(dsTotalComPF, ModulClass.sqlStr, "TotalComPF")


        ' Counts distinct people with at least one positive 'E8' amount in the chosen period. This
        ' count alone decides whether any output is written.
        ModulClass.sqlStr = " Select Count(distinct pnt_person.Personid) as TotalEmp   FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN  PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN              PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN     PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID      where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & period & wheController & " "

        Try
            dsTotalEmp.Tables("TotalEmp").Clear()
        Catch ex As Exception

        End Try

        daTotalEmp.GetDataset(dsTotalEmp, ModulClass.sqlStr, "TotalEmp")


        ' OrElse keeps CInt from running when the table has no rows. Because the count uses only
        ' 'E8', a period in which people have 'A22' amounts but none have 'E8' is treated as
        ' empty. With ChkBtn 'Out' the count still uses the period, even though the 'Out' member
        ' list does not.
        If dsTotalEmp.Tables("TotalEmp").Rows.Count = 0 OrElse CInt(dsTotalEmp.Tables("TotalEmp").Rows(0)("TotalEmp")) = 0 Then

            ' Shows the message and ends the method, keeping the tables just loaded; no writer
            ' runs.
            MsgBox("ไม่มีข้อมูลเงินกองทุนสำรองเลี้ยงชีพ")
            Exit Sub
        Else

            ' ModulClass.sqlStr is shared module state. It is emptied here and then passed to the
            ' text writer, so the writer receives an empty string, not the last totals query.
            ModulClass.sqlStr = ""
            ' New views wrap the freshly loaded EmpPF and ComPF tables and replace any views from
            ' an earlier run. They are in place before SumOvrPF and the writers are called.
            dvEmpPF = New DataView(dsEmpPF.Tables("EmpPF"))
            dvComPF = New DataView(dsComPF.Tables("ComPF"))
            ' SumOvrPF runs in the same case in which whr removed PRT_PFOvr people from the two
            ' per-person sums.
            If chkOvrPF.Checked = True Then
                SumOvrPF()
            End If

            ' One of the two text writers runs on every pass that reaches this point, whatever the
            ' Excel check boxes say; ChkText_New picks which one.
            If ChkText_New.Checked Then
                WritetoText_New(ModulClass.sqlStr)
            Else
                WritetoText(ModulClass.sqlStr)
            End If


            ' The ElseIf chain lets one Excel check box act per pass: Chkexcel_New comes before
            ' Chkexcel, which comes before Chkexcel_New_Mail. The progress bar is shown and reset
            ' to 0 before the writer starts.
            If Chkexcel_New.Checked = True Then
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0

                ' ckExcel is a field that this method sets to True but never sets back to False.
                ' While it is False, the primary writer is tried first. Once it is True, later
                ' runs on this form go straight to the fallback writer.
                Try
                    If ckExcel = False Then
                        WriteToExcel_New(period)
                    End If
                Catch ex As Exception
                    ' Any exception from the primary writer switches to the fallback; the
                    ' exception itself is discarded.
                    ckExcel = True
                End Try

                If ckExcel = True Then
                    ' Receives the same period fragment that filtered the queries above.
                    WriteToExcel_New_Oppenoff(period)
                End If
            ElseIf Chkexcel.Checked = True Then
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0

                ' Uses the same try-then-fallback pattern for the Chkexcel layout, sharing the
                ' same ckExcel flag. A failure in one layout therefore also moves the other
                ' layouts to their fallbacks on later runs.
                Try
                    If ckExcel = False Then
                        WriteToExcel(period)
                    End If
                Catch ex As Exception
                    ckExcel = True
                End Try

                If ckExcel = True Then
                    WriteToExcel_Oppenoff(period)
                End If


            ElseIf Chkexcel_New_Mail.Checked = True Then
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0

                ' Uses the same pattern for the mail layout. This branch is reached only when
                ' neither other Excel box is checked. It lines up with the email variant of the
                ' member list unless ChkText_New or 'Out' overwrote that query.
                Try
                    If ckExcel = False Then
                        WriteToExcel_New_Mail(period)
                    End If
                Catch ex As Exception
                    ckExcel = True
                End Try

                If ckExcel = True Then
                    WriteToExcel_New_Mail_Oppenoff(period)
                End If
            End If
        End If
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA, frmDiskPFBay.
    Dim daPersonCode As New Mydata(adoConn)
    ''' <summary>
    ''' Each data helper is created with adoConn when the form is built and reused across runs;
    ''' GetBay only clears and reloads their tables.
    ''' </summary>
    Private daTotalComPF As New Mydata(adoConn)
    ''' <summary>
    ''' Fills the head-count table that decides whether anything is written.
    ''' </summary>
    Private daTotalEmp As New Mydata(adoConn)
    ''' <summary>
    ''' Fills the single-row 'E8' grand total, TotalEmpPF.
    ''' </summary>
    Private daTotalEmpPF As New Mydata(adoConn)
    ''' <summary>
    ''' GetBay clears this field at the start of every run.
    ''' </summary>
    Dim Line As String
    ''' <summary>
    ''' Reset to 0 by GetBay before each export.
    ''' </summary>
    Dim SEQ As Integer
End Class
