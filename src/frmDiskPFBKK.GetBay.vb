' Builds a provident-fund export for one month and year, optionally one pay period, from payroll
' rows flagged with chkPF. It checks the month and year boxes and turns the form's checkboxes into
' SQL WHERE fragments. It then fills five datasets in a fixed order: the member list, per-person
' E8 and A22 sums, the two grand totals, and a distinct headcount. Every query reuses the same
' filter chain, WhereUser, WhereCompany, WhGroup, TmpNoPay, WhereDate and WhBtn, so a change to
' one fragment affects every result. The run also sets TM, TP, TY, EmpType, PP, CompanyCode,
' BranchCode, SEQ and Line on the form before calling exactly one Excel or text writer.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Math
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports Janus.Windows.CalendarCombo
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports ProgressBar_Wait.ClassProcess
Imports System.Runtime.InteropServices

Partial Public Class frmDiskPFBKK
    Inherits System.Windows.Forms.Form

#Region " GetBay "

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal. For example,
    ''' O'Neil becomes O''Neil. Nothing comes back as an empty string, so the literal becomes ''
    ''' instead of the call throwing. Here only TM, TY and TP pass through it; the other fragments
    ''' are spliced into the SQL unchanged.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds the provident-fund export for the chosen month, year and period. It loads the member
    ''' list, per-person employee and company sums, the two grand totals and a headcount, then hands
    ''' off to one Excel or text writer. It exits before any query if month, year or, for jalnonor,
    ''' the staff level is missing.
    ''' </summary>
    Private Sub GetBay()
        Dim Seperator As String
        ' Stays empty unless chkOvrPF is ticked, so by default nobody is excluded by PRT_PFOvr.
        Dim TmpPayType As String = ""

        ' The PRT_PFOvr exclusion is appended only to the two per-person sum queries. The member
        ' list, both grand totals and the headcount never receive it, so with the box ticked a
        ' person can still be listed and counted while having no EmpPF or ComPF row.
        If chkOvrPF.Checked = True Then
            TmpPayType = " and  PRT_Payment.Personid not in ( Select Distinct Personid From PRT_PFOvr)  "
        End If

        Dim WhereDate As String = ""
        Dim c, b, i As Integer
        c = 0 : b = 0 : i = 0
        ' Line is a form-level field and is emptied on every run, even if validation then exits.
        ' The two locals declared on this line are not read again in this method.
        Line = "" : Dim Pos As String = ""
        Dim TmpPay As String = ""

        ' Month and year are required; the period box is not checked, and an empty period only
        ' matters when chkAll is off or for the jalnonor PP value.
        If Me.cmbMonth.Text = "" Then
            ' Exiting here happens before any dataset is cleared, so the datasets keep whatever an
            ' earlier run loaded.
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If
        If Me.cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' The month comes from the list position, not the shown text. Index 0 gives 1, padded to
        ' 01, and index 11 gives 12. If text was typed without a selection, SelectedIndex is -1,
        ' so the value is 0, padded to 00, and no payroll month matches.
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        ' The period is taken as typed and padded to two characters. For example, 2 becomes 02 and
        ' an empty box becomes 00. Text that is already two or more characters is left as it is.
        TP = Trim(Me.cmbPeriod.Text).PadLeft(2, "0")
        ' The year is only trimmed, not padded, so it must match PayYear exactly as stored.
        TY = Trim(cmbYear.Text)

        ' With chkAll ticked, every period of the month is included because PayPeriod is left out.
        ' TP is still computed above and is used below for the jalnonor PP value.
        If chkAll.Checked = True Then
            WhereDate = " and PayMonth = '" & SqlText(TM) & "' and PayYear = '" & SqlText(TY) & "' "
        Else
            WhereDate = " and PayMonth = '" & SqlText(TM) & "' and PayYear = '" & SqlText(TY) & "' and PayPeriod = '" & SqlText(TP) & "' "
        End If

        ' TmpNoPay is a form-level field, so it is reset here. Without the reset, an earlier run's
        ' filter would stay in force after ChkNoPay is unticked.
        TmpNoPay = ""
        If Me.ChkNoPay.Checked = True Then
            ' Removes rows whose PRT_DataPay.PayTypeID is X. This applies to all six queries,
            ' because TmpNoPay is in every filter chain.
            TmpNoPay = " And PRT_DataPay.PayTypeID <> 'X' "
        End If

        Dim WhBtn As String = ""

        ' The comparison is case-insensitive, so new or NEW also restricts the run to people with
        ' no PRT_NewPF row.
        If ChkBtn = "New" Then
            WhBtn = " and Pnt_Person.PersonID not in (Select PersonID From PRT_NewPF) "
        End If
     
        ' GetWhGroup runs before the first query text is built. WhGroup is spliced into every
        ' query below and is read only after this call.
        GetWhGroup()

        ' SEQ, CompanyCode and BranchCode are set once per run, after the month and year checks
        ' pass and before any query or writer runs. The codes are trimmed copies of the two text
        ' boxes.
        SEQ = 0
        CompanyCode = Trim(txtComCode.Text)
        BranchCode = Trim(txtBranchCode.Text)

        ' Option Compare Text makes these string tests case-insensitive, so a ChkCust of
        ' "Jalnonor" takes this branch too. For jalnonor, a staff level outside the three listed
        ' stops the run before any data is loaded.
        If ChkCust = "jalnonor" Then
            ' Maps the staff-level text to a one-letter EmpType: O, S or E. The match is on the
            ' exact Thai text of the combo box.
            Select Case cmbLimit1.Text
                Case "ปฏิบัติการ"
                    EmpType = "O"
                Case "บังคับบัญชา"
                    EmpType = "S"
                Case "จัดการ"
                    EmpType = "E"
                Case Else
                    ' When this exits, TM, TP, TY, WhereDate, SEQ, CompanyCode and BranchCode have
                    ' already been updated, but no query has run.
                    MsgBox("กรุณาเลือกระดับพนักงาน")
                    Exit Sub
            End Select

            ' PP is 2 only for period 02. Period 2 pads to 02 and gives 2, period 3 gives 1, and
            ' an empty period pads to 00 and gives 1.
            If TP = "02" Then
                PP = "2"
            Else
                PP = "1"
            End If
        Else
            ' Non-jalnonor customers always get an empty EmpType and PP of 1. This keeps values
            ' from an earlier jalnonor run from remaining in effect.
            EmpType = ""
            PP = "1"
        End If

        ' Every WHERE text here ends in "and", so the first piece spliced after it must open with
        ' a bare condition. WhereDate, TmpNoPay, WhBtn and TmpPayType all begin with " and" and
        ' rely on something before them. With employee-code order the member list is sorted by
        ' PersonID. The jalnonor layout adds the PF branch name, and the dorvovel layout adds
        ' birth date and the Cmb1, Cmb2 and position names.
        If rbEmpCode.Checked = True Then
            ' All three member-list variants share the same joins, filters and order and differ
            ' only in their columns. A person qualifies through any chkPF row of type E8 or A22
            ' with an amount above zero. DISTINCT collapses the duplicates the joins produce, but
            ' only where every selected column matches, so a person whose joined rows differ in a
            ' selected column, such as BranchPFID, appears once per distinct combination.
            If ChkCust = "jalnonor" Then
                ' Select จ่ายเบี้ยประกัน
                sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, " & _
                  "   PNT_Person.StartDate, PRT_DataPay.PFDateStart, PNT_Person.TypeProcessSalary, PNT_Person.TaxID, PRM_BranchPF.BranchPFID, " & _
                  "   PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, " & _
                  "     PNM_Cmb6.Cmb6Code, PNM_Position.PositionCode, PNT_Person.IdentityID, PRM_BranchPF.BranchPFID , PRM_BranchPF.BranchPFNameT " & _
                  "   FROM         PNT_Person INNER JOIN " & _
                  "       PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                  "       PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                  "   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                  "           PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN " & _
                  "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                  "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                  "       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                  "         PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                  "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                  "       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                  "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                  "   where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & _
                  WhereUser & WhereCompany & WhGroup & TmpNoPay & WhereDate & WhBtn & _
                  " Order by PRT_Payment.PersonID "
            ElseIf ChkCust = "dorvovel" Then
                ' Select จ่ายเบี้ยประกัน Feb 2022
                sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, " & _
                "   PNT_Person.StartDate, PRT_DataPay.PFDateStart, " & _
                "   PNT_Person.BirthDate, PNT_Person.TypeProcessSalary, PNT_Person.TaxID, PRM_BranchPF.BranchPFID, " & _
                "   PNM_Cmb1.Cmb1Code,    PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, " & _
                "     PNM_Cmb6.Cmb6Code, PNM_Position.PositionCode, PNM_Position.PositionNameT, PNT_Person.IdentityID " & _
                "   FROM         PNT_Person INNER JOIN " & _
                "       PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                "       PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                "   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                "           PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN " & _
                "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                "       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                "         PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                "       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                "   where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & _
                WhereUser & WhereCompany & WhGroup & TmpNoPay & WhereDate & WhBtn & _
                " Order by PRT_Payment.PersonID "
            Else
                ' Select จ่ายเบี้ยประกัน
                sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, " & _
                  "   PNT_Person.StartDate, PRT_DataPay.PFDateStart, PNT_Person.TypeProcessSalary, PNT_Person.TaxID, PRM_BranchPF.BranchPFID, " & _
                  "   PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, PNM_Cmb5.Cmb5Code, " & _
                  "     PNM_Cmb6.Cmb6Code, PNM_Position.PositionCode, PNT_Person.IdentityID   FROM         PNT_Person INNER JOIN " & _
                  "       PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                  "       PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                  "   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                  "           PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN " & _
                  "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                  "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                  "       PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                  "         PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                  "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                  "       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                  "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                  "   where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & _
                  WhereUser & WhereCompany & WhGroup & TmpNoPay & WhereDate & WhBtn & _
                  " Order by PRT_Payment.PersonID "
            End If
            ' On the first run the PersonCode table does not yet exist, so Tables returns Nothing
            ' and Clear throws. The empty Catch swallows that. On later runs, the existing rows
            ' are removed before the table is refilled.
            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception
            End Try
            ' Passes the dataset, the query text and the table name PersonCode. The same table
            ' name is used whichever branch built the query.
            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
        Else

            ' In PFID order, the list is sorted by PNT_Person.PFID and selects PNT_Person.PersonID
            ' instead of PRT_Payment.PersonID. Both are the same value through the inner join. As
            ' in the other order, only the jalnonor variant includes BranchPFNameT.
            If ChkCust = "jalnonor" Then

                ' Select ตัดเบี้ยประกัน
                sqlStr = " SELECT DISTINCT PNT_Person.PFID,PRM_BranchPF.BranchPFID ,  PRM_BranchPF.BranchPFNameT , PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                "    PNM_Initial.InitialT, PNT_Person.StartDate, PRT_DataPay.PFDateStart, PNT_Person.TypeProcessSalary, PNT_Person.TaxID,  " & _
                  "    PNT_Person.IdentityID, PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, " & _
                  "          PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, PNM_Position.PositionCode " & _
                  "FROM         PNT_Person INNER JOIN  " & _
                  "PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                  "     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                  "        PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                  "    PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN " & _
                  "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                  "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                  "       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                  "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                  "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                  "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                  "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                  "  where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & _
                  WhereUser & WhereCompany & WhGroup & TmpNoPay & WhereDate & WhBtn & _
                  " Order by PNT_Person.PFID  "

            ElseIf ChkCust = "dorvovel" Then
                ' Select ตัดเบี้ยประกัน Feb 2022
                sqlStr = " SELECT DISTINCT PNT_Person.PFID, PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                "    PNM_Initial.InitialT, PNT_Person.StartDate, PRT_DataPay.PFDateStart, " & _
                "    PNT_Person.BirthDate, PNT_Person.TypeProcessSalary, PNT_Person.TaxID,  " & _
                "    PNT_Person.IdentityID, PRM_BranchPF.BranchPFID, PNM_Cmb1.Cmb1Code, PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2Code, PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, " & _
                "          PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, PNM_Position.PositionCode , PNM_Position.PositionNameT  " & _
                "FROM         PNT_Person INNER JOIN  " & _
                "PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                "     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                "        PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                "    PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN " & _
                "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                "       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                "  where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & _
                WhereUser & WhereCompany & WhGroup & TmpNoPay & WhereDate & WhBtn & _
                " Order by PNT_Person.PFID  "
            Else
                ' Select ตัดเบี้ยประกัน
                sqlStr = " SELECT DISTINCT PNT_Person.PFID, PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                  "    PNM_Initial.InitialT, PNT_Person.StartDate, PRT_DataPay.PFDateStart, PNT_Person.TypeProcessSalary, PNT_Person.TaxID,  " & _
                  "    PNT_Person.IdentityID, PRM_BranchPF.BranchPFID, PNM_Cmb1.Cmb1Code, PNM_Cmb2.Cmb2Code, PNM_Cmb3.Cmb3Code, PNM_Cmb4.Cmb4Code, " & _
                  "          PNM_Cmb5.Cmb5Code, PNM_Cmb6.Cmb6Code, PNM_Position.PositionCode  " & _
                  "FROM         PNT_Person INNER JOIN  " & _
                  "PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                  "     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                  "        PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
                  "    PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN " & _
                  "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                  "     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                  "       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                  "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                  "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                  "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                  "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                  "  where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & _
                  WhereUser & WhereCompany & WhGroup & TmpNoPay & WhereDate & WhBtn & _
                  " Order by PNT_Person.PFID  "
            End If
            ' The same guarded clear as above protects against the first run, when the table does
            ' not yet exist.
            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception
            End Try
            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
        End If


        ' -------------------  Select ยอดตัดเงินพนักงาน
        sqlStr = " Select PRT_Payment.Personid , Sum(Amount ) as SumPF  " & _
                 "   FROM          PNT_Person INNER JOIN  " & _
                 "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                 "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " & _
                 "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                 "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                 " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                 " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                 " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " & _
                 "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                 " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                 "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                 " where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & WhereDate & WhBtn & TmpPayType & " Group by PRT_Payment.PersonID "
        ' EmpPF holds one row per person, with that person's E8 amounts summed as SumPF. A person
        ' without an E8 row in range has no row here. TmpPayType is appended after WhBtn, so
        ' ticking chkOvrPF drops PRT_PFOvr people from this table.
        Try
            dsEmpPF.Tables("EmpPF").Clear()
        Catch ex As Exception
        End Try
        ' The per-person employee sums are loaded before the DataView over them is built further
        ' down.
        daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")
        ' -------------------  Select ยอดบริษัท
        sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as ComPF  " & _
                 "   FROM           PNT_Person INNER JOIN  " & _
                 "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                 "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " & _
                 "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                 "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                 " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                 " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                 " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " & _
                 "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                 " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                 "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                 "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                 " where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & WhereDate & WhBtn & TmpPayType & " Group by PRT_Payment.PersonID "
        ' ComPF mirrors EmpPF but sums A22 amounts into ComPF, under the same filters and the same
        ' PRT_PFOvr exclusion.
        Try
            dsComPF.Tables("ComPF").Clear()
        Catch ex As Exception
        End Try
        ' After this fill, the per-person company sums are ready for the dvComPF view built below.
        daComPF.GetDataset(dsComPF, sqlStr, "ComPF")
        ' -------------------  Select ยอดตัดรวม
        sqlStr = " Select Sum(Amount ) as TotalEmpPF FROM  PNT_Person INNER JOIN  " & _
                "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
              "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " & _
             "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
             "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
             " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
             " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
             " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " & _
             "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
             " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
             "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
             "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
             " where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & WhereDate & WhBtn
        ' TotalEmpPF is one ungrouped E8 sum without TmpPayType. With chkOvrPF ticked, it can
        ' therefore exceed the total of the SumPF rows. If nothing matches, SQL SUM still returns
        ' one row, holding NULL.
        Try
            dsTotalEmpPF.Tables("TotalEmpPF").Clear()
        Catch ex As Exception
        End Try
        ' This loads the single-row employee total under the full filter chain except TmpPayType.
        daTotalEmpPF.GetDataset(dsTotalEmpPF, sqlStr, "TotalEmpPF")
        ' -------------------  Select ยอดตัดรวม
        sqlStr = " Select Sum(Amount) as TotalComPF  FROM          PNT_Person INNER JOIN  " & _
               "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
               "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " & _
              "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
              "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
              " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
              " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
              " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " & _
              "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
              " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
              "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
              "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID       where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & WhereDate & WhBtn
        ' TotalComPF is the A22 counterpart of TotalEmpPF. It has the same single row, the same
        ' NULL when nothing matches, and no TmpPayType.
        Try
            dsTotalComPF.Tables("TotalComPF").Clear()
        Catch ex As Exception
        End Try
        ' This loads the single-row company total, again without the PRT_PFOvr exclusion.
        daTotalComPF.GetDataset(dsTotalComPF, sqlStr, "TotalComPF")
        ' Count จำนวนพนักงาน
        sqlStr = " Select Count(distinct pnt_person.Personid) as TotalEmp   FROM          PNT_Person INNER JOIN  " & _
               "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
               "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN " & _
              "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
              "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
              " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
              " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
              " PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " & _
              "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
              " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
              "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
              "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID        where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & WhereDate & WhBtn & " "
        ' The headcount counts distinct people with an E8 row under the user, company, group,
        ' pay-type, date and new-member filters only. It appends WhBtn but not TmpPayType, so it
        ' can differ from the number of rows in the member list.
        Try
            dsTotalEmp.Tables("TotalEmp").Clear()
        Catch ex As Exception
        End Try
        ' COUNT returns one row holding 0 when nothing matches, whereas the two totals return NULL
        ' in that case.
        daTotalEmp.GetDataset(dsTotalEmp, sqlStr, "TotalEmp")
        ' sqlStr is emptied after the last query, so each text writer below receives an empty
        ' string as its argument.
        sqlStr = ""


        ' Both views are created after their tables are filled and before SumOvrPF or any writer
        ' is called. Each run gets new view objects over the reused tables.
        dvEmpPF = New DataView(dsEmpPF.Tables("EmpPF"))
        dvComPF = New DataView(dsComPF.Tables("ComPF"))

        ' SumOvrPF is called only in the same case in which TmpPayType removed PRT_PFOvr people
        ' from EmpPF and ComPF, and only after both views exist.
        If chkOvrPF.Checked = True Then
            SumOvrPF()
        End If

        ' ckExcel is a form-level flag reset on every run. If WriteToExcelnew throws anything, the
        ' flag is set and WriteToExcelnew_Oppenoff runs afterwards. The exception itself is not
        ' reported to the user.
        If chkExcelnew.Checked = True Then
            ckExcel = False
            Try
                ' ckExcel was just set to False, so this test always passes and WriteToExcelnew is
                ' always attempted first.
                If ckExcel = False Then
                    WriteToExcelnew()
                End If
            Catch ex As Exception
                ' The fallback starts after whatever the first writer completed before it threw.
                ckExcel = True
            End Try
            If ckExcel = True Then
                WriteToExcelnew_Oppenoff()
            End If
        Else
            ' Text output is used only when chkExcelnew is off. The TIS layout applies only to
            ' dorvovel with txtNew ticked, and without txtNew every customer gets the older
            ' WritetoText layout.
            If txtNew.Checked = True And ChkCust = "dorvovel" Then
                ' Both conditions are case-insensitive under Option Compare Text, like the other
                ' customer tests in this method.
                Call WritetoTextNew_TIS(sqlStr)
            ElseIf txtNew.Checked = True Then
                Call WritetoTextNew(sqlStr)
            Else
                ' WritetoText is reached whenever txtNew is unticked, whichever customer is set.
                Call WritetoText(sqlStr)
            End If
        End If

    End Sub

#End Region


    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFBay.
    Dim BranchCode As String
    ''' <summary>
    ''' Each Mydata is built with adoConn as a field initializer, so adoConn is read when the form
    ''' is constructed. In GetBay, each adapter runs exactly one of the six queries: daComPF the A22
    ''' sums, daEmpPF the E8 sums, daPersonCode the member list, daTotalComPF and daTotalEmpPF the
    ''' two totals, and daTotalEmp the headcount.
    ''' </summary>
    Private daComPF As New Mydata(adoConn)
    Private daEmpPF As New Mydata(adoConn)
    Private daPersonCode As New Mydata(adoConn)
    Private daTotalComPF As New Mydata(adoConn)
    Private daTotalEmp As New Mydata(adoConn)
    Private daTotalEmpPF As New Mydata(adoConn)
    ''' <summary>
    ''' These datasets are created once with the form and reused on every run. Their named tables
    ''' appear only on the first fill, which is why each Clear above is wrapped in a Try.
    ''' </summary>
    Private dsComPF As New DataSet
    Private dsEmpPF As New DataSet
    ''' <summary>
    ''' Line is emptied at the start of every GetBay run.
    ''' </summary>
    Private Line As String
    ''' <summary>
    ''' SEQ is set back to 0 on each run that passes the month and year checks, before any query
    ''' runs.
    ''' </summary>
    Private SEQ As Integer
End Class
