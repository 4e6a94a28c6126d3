' Gathers the persons with PF-flagged pay data for a chosen month, year and optionally period, and
' passes them to an Excel writer. Only payment lines with IncomeAuto E8 or A22 and a positive
' amount are counted. btnOK_Click validates the inputs and builds the pay and user filters. It
' calls GetWhGroup to refill the shared WhGroup filter, finds the highest matching PersonID, and
' loads people in PersonID batches of 100 into the PersonCode table. If rows exist it tries one
' Excel writer and falls back to a second when the first throws, with ckExcel recording the
' failure. PrepareDetailData formats shared codes and PF amounts into fixed-width, padded text,
' and Option Compare Text makes every string =, <> and Select Case test in the file
' case-insensitive.
Option Compare Text

Imports Tiger.Report
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports GotDotNet.XPTable.Models
Imports Janus.Windows.GridEX
Imports GotXtraCC
Imports System.DirectoryServices

Partial Public Class frmDiskPFTFB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches the detail query to the InitialE, FnameE and LnameE columns instead of InitialT,
    ''' FnameT and LnameT.
    ''' </summary>
    Friend WithEvents ChkInnitalE As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Chooses the WriteToExcel_New pair of writers, which receive whPay, over the WriteToExcel
    ''' pair, which take no arguments.
    ''' </summary>
    Friend WithEvents Chkexcel_New As System.Windows.Forms.CheckBox


    ''' <summary>
    ''' TranCode, ComCode, RecCode, TotalPF and TotalPFstr are assigned only by PrepareDetailData;
    ''' RecCode ends up holding the text "3".
    ''' </summary>
    Dim TranCode As String
    Dim ComCode As String
    Dim RecCode As String
    Dim TotalPF As Double
    Dim TotalPFstr As String

    ''' <summary>
    ''' Returns cnt zeros as text, so 3 gives "000"; for zero or a negative count the loop never
    ''' runs and the result is empty, so a value already wider than the target width is neither
    ''' padded nor cut.
    ''' </summary>
    Function WriteZero(ByVal cnt As Integer)
        Dim tmp As String = ""
        For i = 1 To cnt
            tmp = tmp & "0"
        Next
        Return tmp
    End Function

    ''' <summary>
    ''' Prepares a value for use inside a single-quoted SQL literal: concatenating with "" turns
    ''' Nothing into an empty string, and each ' is doubled, so a'b becomes a''b.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(value & "", "'", "''")
    End Function

    ''' <summary>
    ''' WhGroup is rebuilt from empty on every call, so a filter from an earlier click never carries
    ''' over; each fragment starts with "and" and can only follow an existing condition.
    ''' </summary>
    Private Sub GetWhGroup()
        'กลุ่ม
        WhGroup = ""

        If rdiGroup.Checked Then
            ' cmbGroup.Value picks the column for an inclusive range from cmbLimit1 to cmbLimit2:
            ' 1 to 6 map to the PNM_Cmb1 to PNM_Cmb6 codes, 7 to 11 to person columns, and any
            ' other value adds nothing. Bounds are quoted text, so they compare as strings and
            ' "10" sorts before "9".
            Select Case cmbGroup.Value
                Case "1"
                    WhGroup = WhGroup & " and PNM_Cmb1.cmb1Code >= '" & _
                     SqlText(cmbLimit1.Value) & "' and PNM_Cmb1.cmb1Code  <= '" & _
                      SqlText(cmbLimit2.Value) & "'  "
                Case "2"
                    WhGroup = WhGroup & " and PNM_Cmb2.cmb2Code >= '" & _
                     SqlText(cmbLimit1.Value) & "' and PNM_Cmb2.cmb2Code  <= '" & _
                      SqlText(cmbLimit2.Value) & "' "
                Case "3"
                    WhGroup = WhGroup & " and PNM_Cmb3.cmb3Code  >= '" & _
                     SqlText(cmbLimit1.Value) & "' and PNM_Cmb3.cmb3Code  <= '" & _
                      SqlText(cmbLimit2.Value) & "' "
                Case "4"
                    WhGroup = WhGroup & " and PNM_Cmb4.cmb4Code  >= '" & _
                     SqlText(cmbLimit1.Value) & "' and PNM_Cmb4.cmb4Code  <= '" & _
                      SqlText(cmbLimit2.Value) & "' "
                Case "5"
                    WhGroup = WhGroup & " and PNM_Cmb5.cmb5Code >= '" & _
                     SqlText(cmbLimit1.Value) & "' and PNM_Cmb5.cmb5Code  <= '" & _
                      SqlText(cmbLimit2.Value) & "' "
                Case "6"
                    WhGroup = WhGroup & " and PNM_Cmb6.cmb6Code >= '" & _
                     SqlText(cmbLimit1.Value) & "' and PNM_Cmb6.cmb6Code  <= '" & _
                      SqlText(cmbLimit2.Value) & "' "
                Case "7"
                    WhGroup = WhGroup & " and PositionCode >= '" & _
                     SqlText(cmbLimit1.Value) & "' and PositionCode  <= '" & _
                      SqlText(cmbLimit2.Value) & "' "
                Case "8"
                    WhGroup = WhGroup & " and LevelCode >= '" & _
                     SqlText(cmbLimit1.Value) & "' and LevelCode  <= '" & _
                      SqlText(cmbLimit2.Value) & "' "
                Case "9"
                    WhGroup = WhGroup & " and ContractT >= '" & _
                     SqlText(cmbLimit1.Value) & "' and ContractT  <= '" & _
                      SqlText(cmbLimit2.Value) & "' "
                Case "10"
                    WhGroup = WhGroup & " and EmpTypeCode >= '" & _
                     SqlText(cmbLimit1.Value) & "' and EmpTypeCode  <= '" & _
                      SqlText(cmbLimit2.Value) & "' "
                Case "11"
                    WhGroup = WhGroup & " and TypeProcessSalaryCode >= '" & _
                     SqlText(cmbLimit1.Value) & "' and TypeProcessSalaryCode  <= '" & _
                      SqlText(cmbLimit2.Value) & "' "
            End Select

        End If
        ' Inclusive PersonCode range, also compared as quoted text.
        If rdiPersonCode.Checked Then
            WhGroup = WhGroup & "and PNT_Person.PersonCode >= '" & _
                                 SqlText(cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & _
                                   SqlText(cmbPerson2.Value) & "'  "
        End If

        ' Applied only when the displayed text is non-blank, but the comparison uses the control's
        ' Value rather than its Text.
        If Trim(mccBankName.Text) <> "" Then
            WhGroup = WhGroup & " and branchPFid = '" & SqlText(mccBankName.Value) & "' "
        End If
    End Sub
    ''' <summary>
    ''' EmpCode, EmpPF and ComPF are read from shared state here, so they must be set before this
    ''' runs.
    ''' </summary>
    Private Sub PrepareDetailData()
        TranCode = " "

        '-------- 2 Company Code ---------
        ComCode = Trim(txtComCode.Text)
        Dim L, i As Integer
        L = Len(ComCode)
        i = 5 - L
        ' Company code is right-padded with zeros or cut to 5 characters: "123" becomes "12300"
        ' and "1234567" becomes "12345".
        If i >= 0 Then
            ComCode = ComCode.PadRight(5, "0")
        Else
            ComCode = Mid(ComCode, 1, 5)
        End If
        '--------2 Employee Code---------
        EmpCode = EmpCode
        L = Len(EmpCode)
        i = 15 - L
        ' Employee code is right-aligned in 15 characters with leading spaces, or cut to its first
        ' 15, so "A12" becomes 12 spaces then "A12".
        If i >= 0 Then
            EmpCode = Space(i) & EmpCode
        Else
            EmpCode = Mid(EmpCode, 1, 15)
        End If

        RecCode = 3
        TotalPF = EmpPF + ComPF

        ' Amounts become a count of hundredths with no decimal point. For example, 1234.5 formats
        ' to "1234.50", times 100 gives 123450, and the next line left-pads that to "000123450".
        EmpPFstr = Format(Val(EmpPF), "0.00") * 100
        EmpPFstr = WriteZero(9 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)

        ComPFstr = Format(Val(ComPF), "0.00") * 100
        ComPFstr = WriteZero(9 - Len(Trim(ComPFstr))) & Trim(ComPFstr)

        TotalPFstr = Format(Val(TotalPF), "0.00") * 100
        TotalPFstr = WriteZero(9 - Len(Trim(TotalPFstr))) & Trim(TotalPFstr)
    End Sub

    ''' <summary>
    ''' Returns without a message when no payment matches the filters.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim ns1, ns2, ns3 As Integer
        Dim PersonID(2) As Long
        ns1 = 0
        ns2 = 0
        ns3 = 0
        Line = ""


        ' Month and year are required; period matters only when chkMonth is unchecked.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' SelectedIndex is zero-based, so the first month gives "01"; the period is left-padded
        ' the same way, so "1" becomes "01".
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = SqlText(Trim(cmbPeriod.Text)).PadLeft(2, "0")
        TY = SqlText(Trim(cmbYear.Text))
        Dim whPay As String
        ' With chkMonth checked every period of the month is included; otherwise only the chosen
        ' period.
        If chkMonth.Checked Then
            whPay = " and PayMonth = '" & TM & "' and PayYear = '" & TY & "' "
        Else
            whPay = " and PayMonth = '" & TM & "' and PayYear = '" & TY & "' and PayPeriod = '" & TP & "' "
        End If

        TmpNoPay = ""
        If ChkNoPay.Checked Then
            ' Excludes pay data whose PayTypeId is X.
            TmpNoPay = " and Prt_DataPay.PayTypeId <> 'X'"
        End If

        '---- Search WhGroup ------------
        Call GetWhGroup()
        ' whUserWhere keeps persons with chkPF = 1 who pass the user, company and group filters.
        ' whUserWhereSumTotal drops the group filter, so the maximum PersonID below is taken over
        ' all such persons whatever group is picked.
        Dim whUserWhere As String = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  Where PRT_DataPAy.chkPF  = 1 and  " & ModulClass.WhereUser & ModulClass.WhereCompany & ModulClass.WhGroup & " ) "
        Dim whUserWhereSumTotal As String = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID  Where PRT_DataPAy.chkPF  = 1 and  " & ModulClass.WhereUser & ModulClass.WhereCompany & " ) "
        SEQ = 0
        'Row 1  Head
        CompanyCode = Trim(txtComCode.Text)
        BranchCode = Trim(txtBranchCode.Text)
        'row 2
        Dim whRep As String
        Dim whRepSumTotal As String
        If chkMonth.Checked Then
            ' The two strings differ only in the person subquery they end with; whRep drives the
            ' detail queries and whRepSumTotal the maximum.
            whRep = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & whUserWhere & " "
            whRepSumTotal = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & whUserWhereSumTotal & " "
        Else
            whRep = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  PayPeriod = '" & TP & "' and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & whUserWhere & " "
            whRepSumTotal = " and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  PayPeriod = '" & TP & "' and PayMonth = '" & TM & "' and PayYear = '" & TY & "'  " & whUserWhereSumTotal & " "
        End If
        '--------------------------Detail--------------------------------

        Call ChkEmpType()

        Dim wEmptype As String = ""
        ' EmpTypeID must already be a comma-separated list that fits inside IN(...); when it is
        ' empty no type filter is added.
        If EmpTypeID <> "" Then ' ใน xtra เลือกประกันสังคมด้วย พนักงาน รายวัน รายคาบ รายเดือน
            wEmptype = " and PNT_Person.EmpTypeID IN(" & EmpTypeID & ")"
        End If


        ' Tables returns Nothing for a table not yet created, as on the first click, so Clear
        ' throws; the empty Catch lets loading start either way.
        Try
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try

        sqlStr = "  select max(personid) as maxid " & _
                 " from   PRT_Payment where (NoTawi50 = 0 or NoTawi50 is null )  " & whRepSumTotal
        Try
            ds.Tables("maxid").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "maxid")
        If ds.Tables("maxid").Rows.Count = 0 Then
            Exit Sub
        End If
        Dim MaxGID As Long
        ' Appending "" turns a DBNull maximum into "", which Val reads as 0, so when no payment
        ' matches the click ends here.
        MaxGID = Val(ds.Tables("maxid").Rows(0)("maxid") & "")
        If MaxGID = 0 Then
            Exit Sub
        End If
        PersonID(0) = 0
        PersonID(1) = 0
        PersonID(2) = 0
        ' MaxGID becomes the batch count: a maximum of 12345 gives 123, and the loop then runs 124
        ' times, covering PersonIDs 1 to 12400. Below 100 the value is kept, so 57 gives 58
        ' batches, more than needed but still covering every ID.
        If MaxGID < 100 Then
            MaxGID = MaxGID
        Else
            MaxGID = Int(MaxGID / 100)
        End If
        ' PersonID(0) is the progress denominator and PersonID(1) counts batches done; the zero
        ' check above keeps the denominator non-zero.
        PersonID(0) = MaxGID
        Dim NextGID As Integer
        Dim WhGid As Integer
        NextGID = 1
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        If ChkInnitalE.Checked Then
            ' Each pass queries PersonIDs from NextGID up to but not including NextGID + 100, then
            ' moves NextGID on, so batches neither overlap nor leave gaps. DoEvents lets the form
            ' repaint between queries.
            For ns1 = 1 To MaxGID + 1
                System.Windows.Forms.Application.DoEvents()
                PersonID(1) = PersonID(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    ' Progress is batches done over MaxGID as a percentage: with MaxGID 123, batch
                    ' 62 gives Int(50.4) = 50.
                    XtraProgressBar1.BarValue = Int((PersonID(1) / PersonID(0)) * 100)
                    XtraProgressBar1.TextBegin = NextGID
                    XtraProgressBar1.BarPerformStep(False)
                End If
                WhGid = NextGID + 100
                sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNM_Initial.InitialE, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Cmb1.Cmb1NameT, " & _
                   "PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb2.Cmb2NameT, PNT_Person.PFID, PRT_DataPay.PFDateStart, PNT_Person.StartDate, " & _
                   "PNT_Person.BirthDate, PNT_Person.SexID, PNT_Person.IdentityID, PNT_Person.TaxID ,PNT_Person.Salary " & _
                   "FROM         PNT_Person INNER JOIN " & _
                   "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                   "     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                   "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                   "     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " & _
                   "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                   "   PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN " & _
                   "       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                   "      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                   "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                   "      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                   "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                   "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                   "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                   "    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode " & _
                   " where   PRT_DataPAy.chkPF  = 1 and (NoTawi50 = 0 or NoTawi50 is null )  " & whRep & TmpNoPay & wEmptype & " " & _
                   " and PRT_Payment.Personid >= " & NextGID & _
                   "  and PRT_Payment.Personid < " & WhGid & "  Order by PersonCode "
                ' The table is cleared once before the loop, not between batches, and the row
                ' count is tested after the loop; ORDER BY PersonCode sorts rows only within one
                ' batch.
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
                NextGID = WhGid
            Next
        Else
            ' Same batching as above with the InitialT, FnameT and LnameT columns; the two queries
            ' must be kept in step when columns or filters change.
            For ns1 = 1 To MaxGID + 1
                System.Windows.Forms.Application.DoEvents()
                PersonID(1) = PersonID(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int((PersonID(1) / PersonID(0)) * 100)
                    XtraProgressBar1.TextBegin = NextGID
                    XtraProgressBar1.BarPerformStep(False)
                End If
                WhGid = NextGID + 100
                sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, PNT_Person.PersonCode, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Cmb1.Cmb1NameT, " & _
                   "PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code , PNM_Cmb2.Cmb2NameT, PNT_Person.PFID, PRT_DataPay.PFDateStart, PNT_Person.StartDate, " & _
                   "PNT_Person.BirthDate, PNT_Person.SexID, PNT_Person.IdentityID, PNT_Person.TaxID ,PNT_Person.Salary " & _
                   "FROM         PNT_Person INNER JOIN " & _
                   "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                   "     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                   "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                   "     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN " & _
                   "   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
                   "   PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN " & _
                   "       PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
                   "      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
                   "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
                   "      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
                   "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
                   "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
                   "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
                   "    PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode " & _
                   " where   PRT_DataPAy.chkPF  = 1 and (NoTawi50 = 0 or NoTawi50 is null )  " & whRep & TmpNoPay & wEmptype & " " & _
                   " and PRT_Payment.Personid >= " & NextGID & _
                   "  and PRT_Payment.Personid < " & WhGid & "  Order by PersonCode "
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
                NextGID = WhGid
            Next
        End If
        XtraProgressBar1.Visible = False

        If dsPersonCode.Tables("PersonCode").Rows.Count > 0 Then
            ' ckExcel is not cleared on this path, so after WriteToExcel_New has thrown once,
            ' later clicks go straight to WriteToExcel_New_Oppenoff until the other path resets
            ' it.
            If Chkexcel_New.Checked Then
                Try
                    If Not ckExcel Then
                        Call WriteToExcel_New(whPay)
                    End If
                Catch ex As Exception
                    ckExcel = True
                End Try
                If ckExcel Then
                    Call WriteToExcel_New_Oppenoff(whPay)
                End If
            Else
                ' ckExcel is cleared first here, so WriteToExcel is always tried, and
                ' WriteToExcelNew runs only if it throws.
                ckExcel = False
                Try
                    If ckExcel = False Then
                        Call WriteToExcel()
                    End If
                Catch ex As Exception
                    ckExcel = True
                End Try
                If ckExcel Then
                    Call WriteToExcelNew()
                End If
            End If
        Else
            ' Reached when a maximum PersonID was found but every batch came back empty, for
            ' example because the group, TmpNoPay or wEmptype filters exclude everyone.
            MsgBox("ไม่มีข้อมูล", MsgBoxStyle.OkOnly, "")
        End If
    End Sub
End Class
