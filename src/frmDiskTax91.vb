' Builds a per-year tax export from the user's filter choices. GetWhGroup turns the employee-type
' grid, the group or person range and the bank branch into a WHERE fragment held in
' ModulClass.WhGroup. btnOK_Click then loads the matching persons and three per-person tax sums
' into form-level data sets, sets the shared TM, TP, TY, SEQ and TmpNoPay fields, and calls
' exactly one writer chosen by the format check boxes. GetWhGroup must run before either query is
' built, because both queries read WhGroup.
Option Compare Text

Imports System.Threading
Imports System.Globalization

Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' cmbLimit1 and cmbLimit2 give the inclusive lower and upper bounds of the group-code range,
    ''' and are used only when rdiGroup is checked.
    ''' </summary>
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' cmbPerson1 and cmbPerson2 give an inclusive PersonID range, and are used only when
    ''' rdiPersonCode is checked.
    ''' </summary>
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    ''' <summary>
    ''' GetWhGroup reads column 0 of each row as a check flag and puts column 2 into the EmpTypeID
    ''' IN list.
    ''' </summary>
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents ChkNoPay As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The four chkExcel boxes are tested in the order 2553, 2561, 2563, 2564, and the first
    ''' checked one picks the writer. With none checked, WritetoText runs.
    ''' </summary>
    Friend WithEvents chkExcel2553 As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcel2561 As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcel2563 As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcel2564 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Builds a run of cnt zeros, so WriteZero(3) gives "000". A cnt of zero or less skips the loop
    ''' and gives an empty string.
    ''' </summary>
    Public Function WriteZero(ByVal cnt As Integer)
        Dim zeros As String = ""
        For i As Integer = 1 To cnt
            zeros &= "0"
        Next
        Return zeros
    End Function

    ''' <summary>
    ''' Rebuilds ModulClass.WhGroup from scratch. Every fragment starts with "and", so it is always
    ''' appended after an existing condition.
    ''' </summary>
    Private Sub GetWhGroup()

        ModulClass.WhGroup = ""
        Dim TmpGroup As String = ""
        Dim ValueGroup As String = ""

        ' Moves the grid's current row from the first row to the last, because GetValue reads the
        ' current row.
        GridEX1.MoveFirst()
        For i As Integer = 0 To GridEX1.RowCount - 1
            If GridEX1.GetValue(0) = True Then
                TmpGroup &= "," & GridEX1.GetValue(2)
                ValueGroup &= "," & GridEX1.GetValue(1)
            End If
            GridEX1.MoveNext()
        Next
        If TmpGroup <> "" Then
            ' Drops the leading comma. For example, checked rows holding 3 and 7 build ",3,7",
            ' which becomes " and PNT_Person.EmpTypeID IN(3,7) ".
            TmpGroup = TmpGroup.Substring(1)
            ModulClass.WhGroup &= " and PNT_Person.EmpTypeID IN(" & TmpGroup & ") "
        End If
        If rdiGroup.Checked = True Then
            ' The group number picks which cmbNcode column gets the range test. A value outside
            ' "1" to "6" adds no group condition.
            Select Case cmbGroup.Value
                Case "1"
                    ModulClass.WhGroup &= " and cmb1Code >= '" & SqlTextValue(cmbLimit1.Value) & "' and cmb1code <= '" & SqlTextValue(cmbLimit2.Value) & "'  "
                Case "2"
                    ModulClass.WhGroup &= " and cmb2code >= '" & SqlTextValue(cmbLimit1.Value) & "' and cmb2code <= '" & SqlTextValue(cmbLimit2.Value) & "' "
                Case "3"
                    ModulClass.WhGroup &= " and cmb3code >= '" & SqlTextValue(cmbLimit1.Value) & "' and cmb3code <= '" & SqlTextValue(cmbLimit2.Value) & "' "
                Case "4"
                    ModulClass.WhGroup &= " and cmb4code >= '" & SqlTextValue(cmbLimit1.Value) & "' and cmb4code <= '" & SqlTextValue(cmbLimit2.Value) & "' "
                Case "5"
                    ModulClass.WhGroup &= " and cmb5code >= '" & SqlTextValue(cmbLimit1.Value) & "' and cmb5code <= '" & SqlTextValue(cmbLimit2.Value) & "' "
                Case "6"
                    ModulClass.WhGroup &= " and cmb6code >= '" & SqlTextValue(cmbLimit1.Value) & "' and cmb6code <= '" & SqlTextValue(cmbLimit2.Value) & "' "

            End Select
        End If

        If rdiPersonCode.Checked = True Then
            ' CLng with invariant formatting keeps the IDs as plain digits in the SQL whatever the
            ' current culture is.
            ModulClass.WhGroup &= "and PNT_Person.PersonID >= " & CLng(cmbPerson1.Value).ToString(CultureInfo.InvariantCulture) & " and PNT_Person.PersonID <= " & CLng(cmbPerson2.Value).ToString(CultureInfo.InvariantCulture) & "  "
        End If
        If Trim(mccBankName.Text) <> "" Then
            ' Matches branchPFid against the combo's display text, with apostrophes doubled so the
            ' text stays inside its quoted literal.
            ModulClass.WhGroup &= " and branchPFid = '" & mccBankName.Text.Replace("'", "''") & "' "
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The culture name is saved so it can be restored at the end. While writing runs, a th-TH
        ' thread is switched to en-US, so any culture-sensitive formatting uses en-US rules.
        Dim iCltr As String = System.Globalization.CultureInfo.CurrentCulture.Name
        If iCltr = "th-TH" Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        End If
        Dim mnSum As Integer = 0
        Dim mnLine As Integer = 0
        Dim totCnt As Integer = 0
        Line = ""
        Dim s1 As String = ""

        ' SelectedIndex is zero-based, so January (index 0) gives "01" and index 11 gives "12".
        TM = Trim((cmbMonth.SelectedIndex + 1).ToString).PadLeft(2, "0")
        ' The period text is left-padded to two digits, so "3" becomes "03".
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(ccmYear.Value.Year)
        TmpNoPay = ""
        ' When checked, rows with PayTypeId 'X' are left out of both the person query and the tax
        ' sums.
        If ChkNoPay.Checked = True Then
            TmpNoPay = " and Prt_Datapay.PayTypeId <>  'X' "
        End If

        ' Must run before the queries below, because both concatenate ModulClass.WhGroup.
        GetWhGroup()
        SEQ = 0
        ' Selects tax-flagged persons (chktax = 1) who have no PRT_NoTax91 row for year TY, sorted
        ' by PersonCode. The LEFT joins keep a person even when a Cmb id or MateInitial has no
        ' matching row.
        ModulClass.sqlStr = " SELECT     PNT_Person.PersonCode, PNT_Person.PersonID, PNM_Initial.InitialT, PNM_Initial.InitialE, " & _
                                         "PNT_Person.FnameT, PNT_Person.FnameE, PNT_Person.LnameT, PNT_Person.LnameE, " & _
                                         "PNT_Person.ChkNation, PNT_Person.TaxID, " & _
                                         "                      PNT_Person.IdentityID, PNT_Person.MateIdentity, PNT_Person.MateTax, PNT_Person.MateFname, " & _
                                         "PNT_Person.MateLname, " & _
                                         "                      PNM_Initial_1.InitialT AS InitialTSW , PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy, " & _
                                         "PRT_DataPay.InsurePerson, PRT_DataPay.Interest, " & _
                                         "                      PRT_DataPay.Donate, PRT_DataPay.RMF, PRT_DataPay.LTF, PRT_DataPay.WorkSpouseID, " & _
                                         "PRT_DataPay.SpouseTaxTypeID, PRT_DataPay.Study, " & _
                                         "                      PRT_DataPay.FatherID, PRT_DataPay.ChkFather, PRT_DataPay.MatherID, PRT_DataPay.ChkMather, " & _
                                         "PRT_DataPay.SPFatherID, " & _
                                         "                      PRT_DataPay.SPChkFather, PRT_DataPay.SPMatherID, PRT_DataPay.SPChkMather, " & _
                                         "PRT_DataPay.OvrAge, PRT_DataPay.OvrAgeSW, PRT_DataPay.InsF, PRT_DataPay.InsM, " & _
                                         "PRT_DataPay.InsAmtF, PRT_DataPay.InsAmtM, PRT_DataPay.InsFSW, PRT_DataPay.InsMSW, " & _
                                         "PRT_DataPay.InsAmtFSW , PRT_DataPay.InsAmtMSW, PNT_PersonDetail.MaritalID   " & _
                                         ", FatherIden , MotherIden , PRT_DataPay.PayTypeID " & _
                                         ", PRT_DataPay.ChkMarried " & _
                                         ", PRT_DataPay.IdenStu1 " & _
                                         ", PRT_DataPay.IdenStu2 " & _
                                         ", PRT_DataPay.IdenStu3 " & _
                                         ", PRT_DataPay.IdenNStu1 " & _
                                         ", PRT_DataPay.IdenNStu2 " & _
                                         ", PRT_DataPay.IdenNStu3 " & _
                                         "FROM         PNT_Person INNER JOIN " & _
                                         "           PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                                         "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                                         "                     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID " & _
                                         "LEFT OUTER JOIN " & _
                                         "                     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                                         "LEFT OUTER JOIN " & _
                                         "                     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                                         "LEFT OUTER JOIN " & _
                                         "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID " & _
                                         "LEFT OUTER JOIN " & _
                                         "                     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                                         "LEFT OUTER JOIN " & _
                                         "                     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID " & _
                                         "LEFT OUTER JOIN " & _
                                         "                     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID " & _
                                         "LEFT OUTER JOIN " & _
                                         "                     PNM_Initial PNM_Initial_1 ON PNT_Person.MateInitial = PNM_Initial_1.InitialID " & _
                                         "where PRT_DataPay.chktax  = 1 " & _
                                         " and PNT_Person.PersonID not   in (Select Personid From PRT_NoTax91 where tax91_year = '" & _
                                             TY & "' ) " & _
                                          " and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & _
                                         "   ORDER BY PNT_Person.PersonCode   "

        ' On the first click the PersonCode table may not exist yet. Tables("PersonCode") then
        ' returns Nothing, and the exception from Clear is swallowed.
        Try
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        daPersonCode.GetDataset(dsPersonCode, ModulClass.sqlStr, "PersonCode")

        ' The year's tax (E5), special-pay tax (E6) and company-paid tax (A20) of each person,
        ' which the writers below read by PersonID (as frmDiskTax3 sums them for its annual form).
        Dim TaxItem() As String = {"E5", "E6", "A20"}
        ' TaxItem, TaxSet and TaxTable line up by index. For example, i = 1 sums item E6 into
        ' table EmpTaxCPS of dsEmpTaxCPS.
        Dim TaxSet() As DataSet = {dsEmpTax, dsEmpTaxCPS, dsEmpTaxCom}
        Dim TaxTable() As String = {"EmpTax", "EmpTaxCPS", "EmpTaxCom"}
        For i As Integer = 0 To 2
            ' Sums Amount per PersonID for one income item and year, using the same user, group,
            ' company and no-pay filters as the person query. Payments with NoTawi50 set to a
            ' non-zero value are excluded.
            Dim t As DataTable = QueryTable(" Select PRT_Payment.Personid , Sum(Amount) as SumTax    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   where   IncomeAuto = @item and (NoTawi50 = 0 or NoTawi50 is null )  and PayYear = @y  and  " & ModulClass.WhereUser & ModulClass.WhGroup & ModulClass.WhereCompany & TmpNoPay & " Group by PRT_Payment.PersonID ", "@item", TaxItem(i), "@y", TY)
            t.TableName = TaxTable(i)
            ' The previous run's table of the same name is removed first, because adding a second
            ' table with that name would throw.
            If TaxSet(i).Tables.Contains(TaxTable(i)) Then TaxSet(i).Tables.Remove(TaxTable(i))
            TaxSet(i).Tables.Add(t)
        Next

        ' Each writer is passed this emptied string.
        ModulClass.sqlStr = ""

        If chkExcel2553.Checked = True Then
            WritetoText2560(ModulClass.sqlStr)

        Else
            ' For the 2561, 2563 and 2564 formats, the first writer is tried while ckExcel is
            ' False. If it throws, ckExcel becomes True and the _New writer runs in the same
            ' click. ckExcel is a form field that is never reset here, so on every later click
            ' only the _New writer runs.
            If chkExcel2561.Checked = True Then
                Try
                    If ckExcel = False Then
                        WritetoText2561(ModulClass.sqlStr)
                    End If
                Catch as1 As Exception
                    ckExcel = True
                End Try
                If ckExcel = True Then
                    WritetoText2561_New(ModulClass.sqlStr)
                End If
            Else
                If chkExcel2563.Checked = True Then
                    Try
                        If ckExcel = False Then
                            WritetoText2563_short(ModulClass.sqlStr)
                        End If
                    Catch as1 As Exception
                        ckExcel = True
                    End Try
                    If ckExcel = True Then
                        WritetoText2563_Short_New(ModulClass.sqlStr)
                    End If
                Else
                    If chkExcel2564.Checked = True Then
                        Try
                            If ckExcel = False Then
                                WritetoText2564(ModulClass.sqlStr)
                            End If
                        Catch as1 As Exception
                            ckExcel = True
                        End Try
                        If ckExcel = True Then
                            WritetoText2564_New(ModulClass.sqlStr)
                        End If
                    Else
                        WritetoText(ModulClass.sqlStr)
                    End If
                End If
            End If
        End If

        ' Puts back the culture saved at the start. This is the original culture even when it was
        ' not th-TH.
        Thread.CurrentThread.CurrentCulture = New CultureInfo(iCltr)

        ' Records a log entry once writing has finished.
        ModulClass.SaveLogFile("-", 0, "Pack Disk91 ส่ง สรรพากร", "-", "-", "Pack Disk91 ส่ง สรรพากร")
    End Sub


    ''' <summary>
    ''' Convert.ToString gives "" for Nothing or DBNull, and doubling apostrophes keeps the value
    ''' inside its quotes, so "O'Neil" becomes "O''Neil".
    ''' </summary>
    Private Function SqlTextValue(ByVal v As Object) As String
        Return Convert.ToString(v).Replace("'", "''")
    End Function

    Private Sub ClearTax91_61()
        ' Clears slots 1 to 73 of the 61-series arrays and leaves slot 0 untouched.
        For i As Integer = 1 To 73
            Tax91_61(i) = ""
            Tax91E_61(i) = ""
        Next
    End Sub
    Private Sub ClearTax91()
        ' Clears only slots 1 to 70, so slot 0 and slots 71 to 73 of Tax91 and Tax91E keep their
        ' earlier values.
        For i As Integer = 1 To 70
            Tax91(i) = ""
            Tax91E(i) = ""
        Next
    End Sub

    ''' <summary>
    ''' Both arrays are declared with upper bound 73, giving slots 0 to 73, so the clear loops'
    ''' index 73 is in range.
    ''' </summary>
    Dim Tax91E(73), Tax91E_61(73) As String
    ''' <summary>
    ''' Created once with the form on adoConn and reused on every click to fill dsPersonCode.
    ''' </summary>
    Dim daPersonCode As New Mydata(adoConn)
    Dim dsPersonCode As New DataSet
    ''' <summary>
    ''' Set in btnOK_Click before any writer runs: TM is a two-digit month, TP a two-digit period,
    ''' TY a four-digit year and SEQ "0". TmpNoPay is either empty or the PayTypeId filter.
    ''' </summary>
    Dim TM, TP, TY, SEQ, Line, TaxID, TmpNoPay As String
    Dim Tax91(73), Tax91_61(73) As String
    ''' <summary>
    ''' Starts as False and is set True only by a failed first writer. After that it stays True for
    ''' the life of the form.
    ''' </summary>
    Dim ckExcel As Boolean

End Class
