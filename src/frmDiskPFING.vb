' Loads payroll data for a chosen month, year and, optionally, period: the matching employees,
' each person's summed amounts coded E8 and A22, the overall sum of each code, and a count of
' distinct employees. btnOK_Click sets ChkBtn to "Normal" and calls GetBay. GetBay checks the
' month and year, turns the form's checkboxes and radio buttons into SQL fragments, and calls
' GetWhGroup to add the group, person-range and bank filters held in WhGroup. Each query fills its
' own DataSet through a separate Mydata object, and the results stay in form-level fields. When
' the count is non-zero, GetBay wraps the per-person sums in DataViews, runs SumOvrPF if chkOvrPF
' is ticked, and calls WritetoText last; Option Compare Text makes string comparisons such as
' ChkBtn = "New" ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data
Imports System.Math
Imports System.DirectoryServices
Imports System.Text.RegularExpressions

Partial Public Class frmDiskPFING
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each query has its own Mydata and DataSet pair, all built on adoConn, so the six result
    ''' tables (PersonCode, EmpPF, ComPF, TotalEmpPF, TotalComPF, TotalEmp) live in separate
    ''' DataSets and clearing one leaves the others alone.
    ''' </summary>
    Dim daPersonCode As New Mydata(adoConn)
    Dim dsPersonCode As New DataSet
    Dim daEmpPF As New Mydata(adoConn)
    Dim dsEmpPF As New DataSet
    Dim daComPF As New Mydata(adoConn)
    Dim dsComPF As New DataSet
    ''' <summary>
    ''' GetBay sets TM, TP and TY from the month, period and year combos as trimmed, zero-padded
    ''' text, and resets Line to an empty string on every run.
    ''' </summary>
    Dim TM, TP, TY, Line As String
    ''' <summary>
    ''' Reset to 0 at the start of every GetBay run, after the filters are built.
    ''' </summary>
    Dim SEQ As Integer
    ''' <summary>
    ''' Filled with the trimmed contents of txtComCode and txtBranchCode in GetBay before the
    ''' employee query runs.
    ''' </summary>
    Dim CompanyCode As String
    Dim BranchCode As String
    Dim EmpPF, ComPF As Double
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
    ''' Chooses the query shape in GetBay: "New" limits everything to PersonIDs in PRT_NewPF, "Out"
    ''' swaps the employee query for the resign join, and any other value, such as the "Normal" set
    ''' by btnOK_Click, adds no extra filter.
    ''' </summary>
    Dim ChkBtn As String
    ''' <summary>
    ''' Rebuilt only after the count check passes, over the EmpPF and ComPF tables of that same run.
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
    ''' Returns a string of cnt zeros by appending one "0" per loop pass, e.g. WriteZero(3) gives
    ''' "000". For a cnt of 0 or less the loop body never runs and the result is an empty string.
    ''' </summary>
    Public Function WriteZero(ByVal cnt As Integer)
        Dim ZeroStr As String = ""
        For i As Integer = 1 To cnt
            ZeroStr = ZeroStr & "0"
        Next
        Return ZeroStr
    End Function

    ''' <summary>
    ''' Rebuilds WhGroup from scratch on each call. Every query appends it after WhereUser and
    ''' WhereCompany, so each fragment added here opens with "and".
    ''' </summary>
    Private Sub GetWhGroup()
        WhGroup = ""
        If rdiGroup.Checked = True Then
            ' cmbGroup.Value picks the column for an inclusive text range from cmbLimit1 to
            ' cmbLimit2. For example, value "7" with limits "P01" and "P05" adds PositionCode >=
            ' 'P01' and PositionCode <= 'P05'. Any value other than "1" to "11" adds nothing.
            Select Case cmbGroup.Value
                Case "1"
                    WhGroup = WhGroup & " and cmb1Code >= '" & SqlText(cmbLimit1.Value) & "' and cmb1Code  <= '" & SqlText(cmbLimit2.Value) & "'  "
                Case "2"
                    WhGroup = WhGroup & " and cmb2Code >= '" & SqlText(cmbLimit1.Value) & "' and cmb2Code  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "3"
                    WhGroup = WhGroup & " and cmb3Code  >= '" & SqlText(cmbLimit1.Value) & "' and cmb3Code  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "4"
                    WhGroup = WhGroup & " and cmb4Code  >= '" & SqlText(cmbLimit1.Value) & "' and cmb4Code  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "5"
                    WhGroup = WhGroup & " and cmb5Code >= '" & SqlText(cmbLimit1.Value) & "' and cmb5Code  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "6"
                    WhGroup = WhGroup & " and cmb6Code >= '" & SqlText(cmbLimit1.Value) & "' and cmb6Code  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "7"
                    WhGroup = WhGroup & " and PositionCode >= '" & SqlText(cmbLimit1.Value) & "' and PositionCode  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "8"
                    WhGroup = WhGroup & " and LevelCode >= '" & SqlText(cmbLimit1.Value) & "' and LevelCode  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "9"
                    WhGroup = WhGroup & " and ContractT >= '" & SqlText(cmbLimit1.Value) & "' and ContractT  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "10"
                    WhGroup = WhGroup & " and EmpTypeCode >= '" & SqlText(cmbLimit1.Value) & "' and EmpTypeCode  <= '" & SqlText(cmbLimit2.Value) & "' "

                Case "11"
                    WhGroup = WhGroup & " and TypeProcessSalaryCode >= '" & SqlText(cmbLimit1.Value) & "' and TypeProcessSalaryCode  <= '" & SqlText(cmbLimit2.Value) & "' "

            End Select
        End If
        ' This check runs separately from the group check, so a person range and a group range can
        ' both apply at once.
        If rdiPersonCode.Checked = True Then
            WhGroup = WhGroup & "and PNT_Person.PersonCode >= '" & SqlText(cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson2.Value) & "'  "
        End If
        ' The bank filter is switched on by the displayed text being non-blank, but the value
        ' compared with branchPFid is the combo's Value.
        If Trim(mccBankName.Text) <> "" Then
            WhGroup = WhGroup & " and PRT_Datapay.branchPFid = '" & SqlText(mccBankName.Value) & "' "
        End If
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal; for example, O'Neil
    ''' becomes O''Neil. Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub GetSum()
    End Sub


    ''' <summary>
    ''' Marks this as a plain run before GetBay reads ChkBtn to pick its filters.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ChkBtn = "Normal"
        GetBay()
    End Sub


    Private Sub GetBay()
        Dim sqlTotalEmpRcd As String
        Dim i As Integer = 0
        Dim TmpStr, Line1 As String
        Dim NewWhere As String
        Dim A, B, C, D As String
        Dim sqlOvrPF As String
        ' When chkOvrPF is ticked, only the per-person EmpPF and ComPF sums leave out people
        ' listed in PRT_PFOvr. The employee list, the grand totals and the count still include
        ' them.
        sqlOvrPF = ""
        If chkOvrPF.Checked = True Then
            sqlOvrPF = " and  PRT_Payment.Personid not in ( Select Distinct Personid From PRT_PFOvr)  "
        End If
        A = ""
        Line = ""
        NewWhere = ""
        ' The month is checked before the year, so if both are empty only the month message
        ' appears. Either failure exits before any query, leaving earlier results as they were.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' SelectedIndex is zero-based, so the first month gives 0 + 1 = 1, which pads to "01"; a
        ' period of "3" pads to "03". TM comes from an index, so it is inserted without quote
        ' escaping.
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)

        ' chkAll drops the period condition, so every period in the chosen month and year is
        ' included.
        If chkAll.Checked = True Then
            NewWhere = " and PayMonth = '" & TM & "' and PayYear = '" & SqlText(TY) & "' "
        Else 'PayMonth ,PayYear,PayPeriod
            NewWhere = " and PayMonth = '" & TM & "' and PayYear = '" & SqlText(TY) & "' and PayPeriod = '" & SqlText(TP) & "' "
        End If

        TmpNoPay = ""
        ' Leaves out pay-data rows whose PayTypeID is 'X'.
        If ChkNoPay.Checked = True Then
            TmpNoPay = " And PRT_DataPay.PayTypeID <> 'X' "
        End If
        B = ""


        ' เลือก
        If ChkBtn = "New" Then
            B = " and Pnt_Person.PersonID  in (Select PersonID From PRT_NewPF) "
        End If

        ' ออก
        If ChkBtn = "Out" Then
            B = " "
        End If

        ' GetWhGroup must run before any query text is built, because every query concatenates
        ' WhGroup.
        GetWhGroup()
        SEQ = 0
        CompanyCode = Trim(txtComCode.Text)
        BranchCode = Trim(txtBranchCode.Text)

        ' The two branches select the same columns with the same filters and differ only in sort
        ' order, by PersonID or by PFID. DISTINCT collapses the repeated rows that the PRT_Payment
        ' join yields for each person.
        If rbEmpCode.Checked = True Then

            '========================For RptByPersonCode================================================
            sqlStr = " SELECT " & _
                    "DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT ," & _
                    " StartDate , PFDateStart ,  PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID," & _
                    " PNT_Person.PFID, PRT_DataPay.PFDateStart   , SexID " & _
                    " FROM  PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   " & _
                    " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                    " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID     where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null )" & _
                    " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & NewWhere & B & _
                    " Order by PRT_Payment.PersonID "

            ' For "Out" the employee query is replaced. It joins PNT_Resign and PRT_OutPF to add
            ' ResignDate and PType, drops DISTINCT, and omits the payment-code, amount and
            ' month/year/period conditions.
            If ChkBtn = "Out" Then
                sqlStr = "SELECT   " & _
                       " PNT_Person.PersonID , PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT," & _
                       " PRT_DataPay.PFDateStart, PNT_Person.BirthDate, " & _
                       "                      PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID," & _
                       " PNT_Person.PFID, PRT_DataPay.PFDateStart AS Expr1, PNT_Person.SexID, " & _
                       "                PNT_Resign.ResignDate , PRT_OutPF.PType " & _
                       " FROM         PNT_Person INNER JOIN  " & _
                       "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                       "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                       "                     PNT_Resign ON PNT_Person.PersonID = PNT_Resign.PersonID INNER JOIN " & _
                       "                     PRT_OutPF ON PNT_Person.PersonID = PRT_OutPF.PersonID" & _
                       " where   PRT_DataPAy.chkPF  = 1   and  " & _
                       WhereUser & WhereCompany & WhGroup & TmpNoPay & B & _
                       " Order by PNT_Person.PersonID "
            End If


            ' On the first run the table does not exist yet, so Tables returns Nothing and Clear
            ' throws, which the empty Catch ignores. On later runs this removes the previous rows
            ' before the table is filled again.
            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception

            End Try
            daPersonCode.GetDataset(dsPersonCode, ModulClass.sqlStr, "PersonCode")
        Else
            '========================For RptByPFID================================================
            sqlStr = " SELECT " & _
            "DISTINCT PNT_Person.PFID, PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT," & _
            "StartDate , PFDateStart  ,  PNT_Person.BirthDate, PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID," & _
            " PNT_Person.PFID, PRT_DataPay.PFDateStart   , SexID " & _
            " FROM         PNT_Person INNER JOIN " & _
             "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
             "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
             "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID     where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null )" & _
             " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & NewWhere & B & _
            " Order by PNT_Person.PFID  "

            ' The same replacement is made in the PFID branch, and this one still sorts by
            ' PersonID.
            If ChkBtn = "Out" Then
                sqlStr = "SELECT   " & _
                    "   PNT_Person.PersonID ,   PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT," & _
                    " PRT_DataPay.PFDateStart, PNT_Person.BirthDate, " & _
                    "                      PNT_Person.StartDate, PNT_Person.TaxID, PNT_Person.IdentityID," & _
                    " PNT_Person.PFID, PRT_DataPay.PFDateStart AS Expr1, PNT_Person.SexID, " & _
                    "                PNT_Resign.ResignDate , PRT_OutPF.PType " & _
                    " FROM         PNT_Person INNER JOIN " & _
                    "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                    "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                    "                     PNT_Resign ON PNT_Person.PersonID = PNT_Resign.PersonID INNER JOIN " & _
                    "                     PRT_OutPF ON PNT_Person.PersonID = PRT_OutPF.PersonID" & _
                    " where   PRT_DataPAy.chkPF  = 1   and  " & _
                    WhereUser & WhereCompany & WhGroup & TmpNoPay & B & _
                    " Order by PNT_Person.PersonID "
            End If


            Try
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception

            End Try
            daPersonCode.GetDataset(dsPersonCode, ModulClass.sqlStr, "PersonCode")
        End If
        ' Per-person sum of E8 amounts, one row per PersonID, stored in table EmpPF under the
        ' column SumPF.
        sqlStr = " Select PRT_Payment.Personid , Sum(Amount ) as SumPF    FROM         PNT_Person INNER JOIN   " & _
                   " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                   " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                   " where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & NewWhere & B & sqlOvrPF & _
                   " Group by PRT_Payment.PersonID "
        Try
            dsEmpPF.Tables("EmpPF").Clear()
        Catch ex As Exception

        End Try
        daEmpPF.GetDataset(dsEmpPF, ModulClass.sqlStr, "EmpPF")
        '=================================================
        sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as ComPF    FROM         PNT_Person INNER JOIN   " & _
                           " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                           " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                           " where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & NewWhere & B & sqlOvrPF & _
                           " Group by PRT_Payment.PersonID "

        ' ComPF holds the matching per-person sum of A22 amounts, under a column also named ComPF.
        Try
            dsComPF.Tables("ComPF").Clear()
        Catch ex As Exception

        End Try
        daComPF.GetDataset(dsComPF, ModulClass.sqlStr, "ComPF")
        '==================================================================================
        sqlStr = " Select Sum(Amount ) as TotalEmpPF FROM         PNT_Person INNER JOIN   " & _
        " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID" & _
                        " where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & NewWhere & B
        ' TotalEmpPF and TotalComPF are single-row grand totals of E8 and A22 amounts over the
        ' same filters, without the PRT_PFOvr exclusion.
        Try
            dsTotalEmpPF.Tables("TotalEmpPF").Clear()
        Catch ex As Exception
        End Try
        daTotalEmpPF.GetDataset(dsTotalEmpPF, ModulClass.sqlStr, "TotalEmpPF")

        sqlStr = " Select Sum(Amount) as TotalComPF  FROM         PNT_Person INNER JOIN   " & _
           " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID       " & _
                         " where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & NewWhere & B
        Try
            dsTotalComPF.Tables("TotalComPF").Clear()
        Catch ex As Exception

        End Try
        daTotalComPF.GetDataset(dsTotalComPF, ModulClass.sqlStr, "TotalComPF")

        ' Counts distinct people with at least one positive E8 amount. This count, not the
        ' employee list, decides whether there is anything to write.
        sqlStr = " Select Count(distinct pnt_person.Personid) as TotalEmp   FROM         PNT_Person INNER JOIN   " & _
            " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID       " & _
                         " where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & NewWhere & B & " "

        Try
            dsTotalEmp.Tables("TotalEmp").Clear()
        Catch ex As Exception

        End Try
        daTotalEmp.GetDataset(dsTotalEmp, ModulClass.sqlStr, "TotalEmp")

        ' With no row or a zero count, this shows a message and exits before the DataViews are
        ' rebuilt, so dvEmpPF and dvComPF keep whatever an earlier run set.
        If dsTotalEmp.Tables("TotalEmp").Rows.Count = 0 OrElse Convert.ToInt32(dsTotalEmp.Tables("TotalEmp").Rows(0)("TotalEmp")) = 0 Then
            MsgBox("ไม่มีข้อมูลเงินกองทุนสำรองเลี้ยงชีพ")
            Exit Sub
        End If
        ' ModulClass.sqlStr is cleared after the last query and before the views and the write
        ' step.
        ModulClass.sqlStr = ""
        ' The views wrap the per-person E8 and A22 sums, so they exist before SumOvrPF or
        ' WritetoText runs.
        dvEmpPF = New DataView(dsEmpPF.Tables("EmpPF"))
        dvComPF = New DataView(dsComPF.Tables("ComPF"))
        ' SumOvrPF runs only when chkOvrPF is ticked, and then always before WritetoText.
        If chkOvrPF.Checked = True Then
            SumOvrPF()
        End If
        WritetoText(ModulClass.sqlStr)
    End Sub

End Class
