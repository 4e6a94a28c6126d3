' Builds the data for a payroll contribution export from the month, year, period and filter
' choices on the form. btnOK_Click sets the run mode and calls GetBay, which checks the input and
' calls GetWhGroup to build the shared filter text. GetBay then fills one DataSet table per query:
' the people list, per-person sums of income code E8 and of income code A22, grand totals of each,
' and a count of people. It builds DataViews over the per-person sums, calls SumOvrPF when
' chkOvrPF is checked, and then calls WritetoText. Option Compare Text makes every string
' comparison here case-insensitive, including the ChkBtn and empty-text tests.
Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class frmDiskPFNFS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each Mydata adapter fills the DataSet beside it. Every table is cleared and refilled on each
    ''' run, so the DataSets keep only the latest results.
    ''' </summary>
    Dim daPersonCode As New Mydata(adoConn)
    Dim dsPersonCode As New DataSet
    Dim daEmpPF As New Mydata(adoConn)
    Dim dsEmpPF As New DataSet
    Dim daComPF As New Mydata(adoConn)
    Dim dsComPF As New DataSet
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    ''' <summary>
    ''' TM holds the two-digit month, TP the zero-padded period and TY the trimmed year. GetBay
    ''' resets Line to an empty string on each run.
    ''' </summary>
    Dim TM, TP, TY, Line As String
    Dim SEQ As Integer
    Dim CompanyCode, BranchCode As String
    ''' <summary>
    ''' Holds ProvidentFDate from the first ConfigPF row as text. If the query returns no row, the
    ''' value from the previous run is kept.
    ''' </summary>
    Dim TmpWDate As String
    Dim EmpPF As Double
    Dim ComPF As Double
    Dim TmpNoPay As String
    Dim PayYear, PayMonth As String
    Dim daTotalEmpPF As New Mydata(adoConn)
    Dim dsTotalEmpPF As New DataSet
    Dim daTotalComPF As New Mydata(adoConn)
    Dim dsTotalComPF As New DataSet
    Dim daTotalEmp As New Mydata(adoConn)
    Dim dsTotalEmp As New DataSet
    Dim TotalEmpPF As Double
    Dim TotalComPF As Double
    Dim TotalEmp As Integer
    ''' <summary>
    ''' Run mode read by GetBay. btnOK sets "Normal". "New" limits people to PRT_NewPF, and "Out"
    ''' switches to the queries based on resignations.
    ''' </summary>
    Dim ChkBtn As String
    ''' <summary>
    ''' Rebuilt in each run over the EmpPF and ComPF tables, before SumOvrPF runs.
    ''' </summary>
    Dim dvEmpPF As DataView
    Dim dvComPF As DataView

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

    ''' <summary>
    ''' Returns cnt zero characters, so WriteZero(3) gives "000" and any cnt below 1 gives "". With
    ''' no As clause, the result type is Object holding a String.
    ''' </summary>
    Public Function WriteZero(ByVal cnt As Integer)
        Dim Str1 As String = ""
        For i As Integer = 1 To cnt
            Str1 &= "0"
        Next
        Return Str1
    End Function

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a single-quoted SQL literal, for
    ''' example O'Neil becomes O''Neil. Convert.ToString turns Nothing into "".
    ''' </summary>
    Private Function QuoteSqlValue(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds whGroup from scratch on each call, so no filter carries over from an earlier run.
    ''' The group range, person range and bank filters are all joined with AND, so any mix of them
    ''' can apply at once.
    ''' </summary>
    Private Sub GetWhGroup()
        whGroup = ""
        If rdiGroup.Checked Then
            ' cmbGroup's value picks the column that the cmbLimit1..cmbLimit2 range applies to.
            ' Any value outside "1" to "11" adds no group filter. For example, group "7" with
            ' limits A01 and A05 adds " and PositionCode >= 'A01' and PositionCode <= 'A05' ", an
            ' inclusive range compared as strings.
            Select Case cmbGroup.Value
                Case "1"
                    whGroup &= " and cmb1Code >= '" & QuoteSqlValue(cmbLimit1.Value) & "' and cmb1Code  <= '" & QuoteSqlValue(cmbLimit2.Value) & "'  "
                Case "2"
                    whGroup &= " and cmb2Code >= '" & QuoteSqlValue(cmbLimit1.Value) & "' and cmb2Code  <= '" & QuoteSqlValue(cmbLimit2.Value) & "' "
                Case "3"
                    whGroup &= " and cmb3Code  >= '" & QuoteSqlValue(cmbLimit1.Value) & "' and cmb3Code  <= '" & QuoteSqlValue(cmbLimit2.Value) & "' "
                Case "4"
                    whGroup &= " and cmb4Code  >= '" & QuoteSqlValue(cmbLimit1.Value) & "' and cmb4Code  <= '" & QuoteSqlValue(cmbLimit2.Value) & "' "
                Case "5"
                    whGroup &= " and cmb5Code >= '" & QuoteSqlValue(cmbLimit1.Value) & "' and cmb5Code  <= '" & QuoteSqlValue(cmbLimit2.Value) & "' "
                Case "6"
                    whGroup &= " and cmb6Code >= '" & QuoteSqlValue(cmbLimit1.Value) & "' and cmb6Code  <= '" & QuoteSqlValue(cmbLimit2.Value) & "' "
                Case "7"
                    whGroup &= " and PositionCode >= '" & QuoteSqlValue(cmbLimit1.Value) & "' and PositionCode  <= '" & QuoteSqlValue(cmbLimit2.Value) & "' "
                Case "8"
                    whGroup &= " and LevelCode >= '" & QuoteSqlValue(cmbLimit1.Value) & "' and LevelCode  <= '" & QuoteSqlValue(cmbLimit2.Value) & "' "
                Case "9"
                    whGroup &= " and ContractT >= '" & QuoteSqlValue(cmbLimit1.Value) & "' and ContractT  <= '" & QuoteSqlValue(cmbLimit2.Value) & "' "
                Case "10"
                    whGroup &= " and EmpTypeCode >= '" & QuoteSqlValue(cmbLimit1.Value) & "' and EmpTypeCode  <= '" & QuoteSqlValue(cmbLimit2.Value) & "' "
                Case "11"
                    whGroup &= " and TypeProcessSalaryCode >= '" & QuoteSqlValue(cmbLimit1.Value) & "' and TypeProcessSalaryCode  <= '" & QuoteSqlValue(cmbLimit2.Value) & "' "
            End Select
        End If
        If rdiPersonCode.Checked Then
            ' Inclusive range of person codes from cmbPerson1 to cmbPerson2, compared as strings.
            whGroup &= "and PNT_Person.PersonCode >= '" & QuoteSqlValue(cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & QuoteSqlValue(cmbPerson2.Value) & "'  "
        End If
        ' The filter applies only when the bank combo shows text. It matches on the combo's Value,
        ' not its displayed Text.
        If Trim(mccBankName.Text) <> "" Then
            whGroup &= " and PRT_Datapay.branchPFid = '" & QuoteSqlValue(mccBankName.Value) & "' "
        End If
    End Sub

    Private Sub GetSum()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' "Normal" matches neither the "New" nor the "Out" test, so GetBay runs the standard month
        ' queries for all selected people.
        ChkBtn = "Normal"
        Call GetBay()
    End Sub


    ''' <summary>
    ''' Each query below is built from the same filter pieces in this order: WhereUser,
    ''' WhereCompany, whGroup, TmpNoPay, then the pay-date filter str1 and the mode filter str3.
    ''' Because of this, the lists, sums and count all cover the same people, except where noted.
    ''' </summary>
    Private Sub GetBay()

        Dim str1, str3 As String
        Dim Str2 As String = ""
        Dim x As Integer
        Dim Total, TotalPercent As Integer
        ' Str2 leaves out people listed in PRT_PFOvr. It is added only to the per-person E8 and
        ' A22 sums, not to the people list, the totals or the count.
        If chkOvrPF.Checked Then Str2 &= " and  PRT_Payment.Personid not in ( Select Distinct Personid From PRT_PFOvr)  "

        Dim SumDay, SumBath As String

        str3 = ""
        Total = 0
        TotalPercent = 0
        x = 0
        Line = ""

        str1 = ""
        ' Both checks run before any query, so a missing month or year stops the run with nothing
        ' fetched.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The month comes from the list position, not the text. Index 0 gives "01" and index 11
        ' gives "12". A typed month that matches no list item has index -1 and gives "00".
        TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"c)
        ' A period of "1" becomes "01". It is quoted like the year because it comes from editable
        ' combo text.
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0"c)

        TY = Trim(cmbYear.Text)
        ' Ticking chkAll drops the PayPeriod test, so every period of the chosen month and year is
        ' included.
        If chkAll.Checked Then
            str1 = " and PayMonth = '" & TM & "' and PayYear = '" & QuoteSqlValue(TY) & "' "
        Else
            str1 = " and PayMonth = '" & TM & "' and PayYear = '" & QuoteSqlValue(TY) & "' and PayPeriod = '" & QuoteSqlValue(TP) & "' "
        End If
        TmpNoPay = ""
        If ChkNoPay.Checked = True Then
            ' Leaves out pay rows whose PayTypeID is 'X'.
            TmpNoPay = " And PRT_DataPay.PayTypeID <> 'X' "
        End If

        str3 = ""
        If ChkBtn = "New" Then
            str3 = " and Pnt_Person.PersonID  in (Select PersonID From PRT_NewPF) "
        End If
        ' In "Out" mode str3 is only a space. The Out queries below also leave out str1, so they
        ' are not limited to the chosen month.
        If ChkBtn = "Out" Then
            str3 = " "
        End If
        ' Must run before the SQL strings are built, because each of them concatenates the current
        ' whGroup.
        GetWhGroup()
        SEQ = 0
        CompanyCode = Trim(txtComCode.Text)
        BranchCode = Trim(txtBranchCode.Text)

        sqlStr = " SELECT     ProvidentFDate, ID_Company   FROM PR_ConfigProvidentFund  where ID_Company = " & CompanyID & " "
        Try
            ' Removes rows left from a previous run. On the first run the table does not exist
            ' yet, and the exception this raises is swallowed. The same pattern is used before
            ' every fill below.
            ds.Tables("ConfigPF").Clear()
        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "ConfigPF")
        If ds.Tables("ConfigPF").Rows.Count > 0 Then
            TmpWDate = CStr(ds.Tables("ConfigPF").Rows(0).Item("ProvidentFDate"))
        End If



        ' The employee-code option orders people by PersonID. The other option orders them by
        ' PFID. Both keep only rows with chkPF = 1, NoTawi50 equal to 0 or null, income code E8 or
        ' A22, and a positive amount. DISTINCT removes the repeats that the payment join produces.
        If rbEmpCode.Checked = True Then
            sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT , StartDate , PFDateStart , " + _
                                   " PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart   , PassDate , SexID " + _
                                   " FROM  PNT_Person INNER JOIN " + _
                                   " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " + _
                                   "   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " + _
                                   "    where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & whGroup & TmpNoPay & str1 & str3 & " Order by PRT_Payment.PersonID "


            ' Out mode lists people by joining PNT_Resign and PRT_OutPF instead of PRT_Payment. So
            ' it has no income-code, amount or pay-date test, and a person appears once for each
            ' matching resign and out row.
            If ChkBtn = "Out" Then
                sqlStr = "SELECT    PNT_Person.PersonID , PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PRT_DataPay.PFDateStart, PNT_Person.BirthDate, " & _
                                "                      PNT_Person.StartDate, PassDate , PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart , PNT_Person.SexID, " & _
                                 "                PNT_Resign.ResignDate , PRT_OutPF.PType  FROM         PNT_Person INNER JOIN " & _
                                "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                 "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                  "                     PNT_Resign ON PNT_Person.PersonID = PNT_Resign.PersonID INNER JOIN " & _
                                   "                     PRT_OutPF ON PNT_Person.PersonID = PRT_OutPF.PersonID where   PRT_DataPAy.chkPF  = 1   and  " & WhereUser & WhereCompany & whGroup & TmpNoPay & str3 & " Order by PNT_Person.PersonID "
            End If
            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception
            End Try

            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

        Else
            sqlStr = " SELECT DISTINCT PNT_Person.PFID, PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT,StartDate , PFDateStart  , " + _
                                   " PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart   , SexID " + _
                                   " FROM         PNT_Person INNER JOIN " + _
                                   "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " + _
                                   "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " + _
                                   "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " + _
                                   "    where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & WhereUser & WhereCompany & whGroup & TmpNoPay & str1 & str3 & " Order by PNT_Person.PFID  "

            If ChkBtn = "Out" Then
                sqlStr = "SELECT      PNT_Person.PersonID ,   PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT, PRT_DataPay.PFDateStart, PNT_Person.BirthDate, " & _
                                "                      PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID, PNT_Person.PFID, PRT_DataPay.PFDateStart AS Expr1, PNT_Person.SexID, " & _
                                 "                PNT_Resign.ResignDate , PRT_OutPF.PType  FROM         PNT_Person INNER JOIN " & _
                                "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                 "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                  "                     PNT_Resign ON PNT_Person.PersonID = PNT_Resign.PersonID INNER JOIN " & _
                                   "                     PRT_OutPF ON PNT_Person.PersonID = PRT_OutPF.PersonID where   PRT_DataPAy.chkPF  = 1   and  " & WhereUser & WhereCompany & whGroup & TmpNoPay & str3 & " Order by PNT_Person.PersonID "
            End If
            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception
            End Try

            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

        End If

        ' Sums each person's E8 amounts into SumPF, one row per PersonID. Str2 applies here when
        ' chkOvrPF is ticked.
        sqlStr = " Select PRT_Payment.Personid , Sum(Amount ) as SumPF    FROM         PNT_Person INNER JOIN  " & _
                               "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                               " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & _
                               WhereUser & WhereCompany & whGroup & TmpNoPay & str1 & str3 & Str2 & " Group by PRT_Payment.PersonID "

        Try
            dsEmpPF.Tables("EmpPF").Clear()
        Catch ex As Exception

        End Try

        daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")

        ' Same per-person grouping as the E8 query, but for income code A22, stored as ComPF.
        sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as ComPF    FROM         PNT_Person INNER JOIN  " & _
                               "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                               " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " & _
                               WhereUser & WhereCompany & whGroup & TmpNoPay & str1 & str3 & Str2 & " Group by PRT_Payment.PersonID "

        Try
            dsComPF.Tables("ComPF").Clear()
        Catch ex As Exception

        End Try

        daComPF.GetDataset(dsComPF, sqlStr, "ComPF")


        ' Grand total of E8 amounts. It has no Str2, so people left out of the per-person sums are
        ' still counted here.
        sqlStr = " Select Sum(Amount ) as TotalEmpPF FROM         PNT_Person INNER JOIN  " & _
                               "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                               " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & whGroup & TmpNoPay & str1 & str3

        Try
            dsTotalEmpPF.Tables("TotalEmpPF").Clear()
        Catch ex As Exception

        End Try


        daTotalEmpPF.GetDataset(dsTotalEmpPF, sqlStr, "TotalEmpPF")

        ' Grand total of A22 amounts, with the same filters as the E8 total.
        sqlStr = " Select Sum(Amount) as TotalComPF  FROM         PNT_Person INNER JOIN  " & _
                               "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                               " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID        where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " & WhereUser & WhereCompany & whGroup & TmpNoPay & str1 & str3

        Try
            dsTotalComPF.Tables("TotalComPF").Clear()
        Catch ex As Exception

        End Try

        daTotalComPF.GetDataset(dsTotalComPF, sqlStr, "TotalComPF")

        ' Counts distinct people with at least one positive E8 row. A person with only A22 rows is
        ' not counted.
        sqlStr = " Select Count(distinct pnt_person.Personid) as TotalEmp   FROM         PNT_Person INNER JOIN  " & _
                               "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                               " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID        where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & _
                               WhereUser & WhereCompany & whGroup & TmpNoPay & str1 & str3 & " "

        Try
            dsTotalEmp.Tables("TotalEmp").Clear()
        Catch ex As Exception

        End Try

        daTotalEmp.GetDataset(dsTotalEmp, sqlStr, "TotalEmp")

        ' An aggregate COUNT returns one row even when nothing matches, so a zero count is the
        ' usual empty case. The run stops here with a message, before the DataViews are built or
        ' any text is written.
        If dsTotalEmp.Tables("TotalEmp").Rows.Count = 0 OrElse CInt(dsTotalEmp.Tables("TotalEmp").Rows(0).Item("TotalEmp")) = 0 Then
            MsgBox("ไม่มีข้อมูลเงินกองทุนสำรองเลี้ยงชีพ")
            Exit Sub
        End If

        ' sqlStr is cleared here, so WritetoText receives an empty string.
        sqlStr = ""

        ' The views wrap the freshly filled per-person tables, so lookups made afterwards see this
        ' run's sums.
        dvEmpPF = New DataView(dsEmpPF.Tables("EmpPF"))
        dvComPF = New DataView(dsComPF.Tables("ComPF"))

        ' SumOvrPF runs only when chkOvrPF is ticked, and always after the views exist and before
        ' WritetoText.
        If chkOvrPF.Checked Then

            SumOvrPF()

        End If

        WritetoText(sqlStr)
    End Sub

End Class
