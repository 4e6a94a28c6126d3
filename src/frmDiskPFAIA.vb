' Collects selection criteria and formats one employee record's fields into fixed-width text.
' GetPersonAll loads the people paid in the chosen month and year into the shared DataSet and
' binds both person combos to that list. GetWhGroup turns the radio buttons, group combo, limits
' and bank choice into a SQL condition fragment stored in ModulClass.WhGroup. PrepareDetailData
' pads or cuts the form-level record variables in place, so a caller assigns them, calls it, then
' reads the padded results. Option Compare Text makes VB string comparisons here, such as Select
' Case and the layout name check, ignore case.
Option Compare Text

Partial Public Class frmDiskPFAIA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' da runs queries on adoConn; ds lives as long as the form and holds the "PersonPayment" table
    ''' bound to both person combos.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    ''' <summary>
    ''' Hold one record at a time; PrepareDetailData overwrites each with its fixed-width form, so
    ''' it must run once per record after the caller assigns these values.
    ''' </summary>
    Dim TranCode, ComCode, EmpCode, EmpNameInt, EmpFName, EmpLName, DeptCode, _
        EmpTaxID, EmpSalary, EmpSalarystr, EmpIDCard As String
    ''' <summary>
    ''' Amounts stay numeric here; the matching str variables hold them as 12-character
    ''' right-aligned text.
    ''' </summary>
    Dim EmpPF, ComPF As Double
    Dim EmpPFstr, ComPFstr As String
    Dim TotalPF As Double
    Dim TotalPFstr As String

    ''' <summary>
    ''' Formatted only in the "New62" layout, as two characters right-filled with "0".
    ''' </summary>
    Dim PFID As String

    Friend WithEvents chkTxt As System.Windows.Forms.CheckBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Private Sub GetPersonAll()
        Try
            ' Clearing drops rows from an earlier month or year before the refill; the empty Catch
            ' absorbs the error raised when the table does not exist yet on the first call.
            ds.Tables("PersonPayment").Clear()
        Catch ex As Exception
        End Try
        ' SelectedIndex is zero-based, so index 2 gives Str(3) = " 3", trimmed to "3" and padded
        ' to "03". Distinct keeps each person once even when the joins return several pay rows.
        ModulClass.sqlStr = " select Distinct PRT_Payment.PersonID , PersonCode,FNameT,LNameT ,PNT_Person.Cmb1ID,PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID,PNT_Person.Cmb5ID,PNT_Person.Cmb6ID " & _
                  " from ( PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID ) INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID" & _
                  " where " & ModulClass.WhereUser & ModulClass.WhereCompany & _
            "  and    PayMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0"c) & "' " & _
           " and PayYear = '" & SqlText(cmbYear.Text) & "'  "
        da.GetDataset(ds, ModulClass.sqlStr, "PersonPayment")
        ' Both combos share one table, so the lower and upper person bounds are picked from the
        ' same list.
        cmbPerson1.SetDataBinding(ds, "PersonPayment")
        cmbPerson2.SetDataBinding(ds, "PersonPayment")
    End Sub
    ''' <summary>
    ''' Doubling single quotes keeps the value inside its quoted SQL literal. Convert.ToString turns
    ''' Nothing into an empty string.
    ''' </summary>
    ''' <summary>
    ''' A count of zero or less returns an empty string.
    ''' </summary>
    Public Function WriteZero(ByVal cnt As Integer)
        ' PrepareDetailData uses this to left-fill employee codes: WriteZero(3) gives "000".
        Dim Str As String = ""
        For i As Integer = 1 To cnt
            Str = Str & "0"
        Next
        Return Str
    End Function
    Private Sub GetWhGroup()
        ' Reset first so a condition from an earlier run is not carried over; each range below
        ' includes both limits.
        ModulClass.WhGroup = ""
        If rdiGroup.Checked = True Then
            ' Values "1" to "6" range over the code columns of PNM_Cmb1 to PNM_Cmb6, "7" to "11"
            ' over position, level, ContractT, employee type and processing type codes; any other
            ' value adds no group condition.
            Select Case cmbGroup.Value
                Case "1"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb1.cmb1Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb1.cmb1Code  <= '" & SqlText(cmbLimit2.Value) & "'  "
                Case "2"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb2.cmb2Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb2.cmb2Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "3"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb3.cmb3Code  >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb3.cmb3Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "4"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb4.cmb4Code  >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb4.cmb4Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "5"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb5.cmb5Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb5.cmb5Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "6"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PNM_Cmb6.cmb6Code >= '" & SqlText(cmbLimit1.Value) & "' and PNM_Cmb6.cmb6Code  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "7"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and PositionCode >= '" & SqlText(cmbLimit1.Value) & "' and PositionCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "8"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and LevelCode >= '" & SqlText(cmbLimit1.Value) & "' and LevelCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "9"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and ContractT >= '" & SqlText(cmbLimit1.Value) & "' and ContractT  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "10"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and EmpTypeCode >= '" & SqlText(cmbLimit1.Value) & "' and EmpTypeCode  <= '" & SqlText(cmbLimit2.Value) & "' "
                Case "11"
                    ModulClass.WhGroup = ModulClass.WhGroup & " and TypeProcessSalaryCode >= '" & SqlText(cmbLimit1.Value) & "' and TypeProcessSalaryCode  <= '" & SqlText(cmbLimit2.Value) & "' "
            End Select
        End If
        ' Checked separately from rdiGroup, so this person range is appended after any group range
        ' already built.
        If rdiPersonCode.Checked = True Then
            ModulClass.WhGroup = ModulClass.WhGroup & "and PNT_Person.PersonCode >= '" & SqlText(cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlText(cmbPerson2.Value) & "'  "
        End If
        ' Blank bank text means no bank condition; otherwise the combo's Value, not its shown
        ' text, is compared with branchPFid.
        If Trim(mccBankName.Text) <> "" Then
            ModulClass.WhGroup = ModulClass.WhGroup & " and PRT_Datapay.branchPFid = '" & SqlText(mccBankName.Value) & "' "
        End If
    End Sub
    ''' <summary>
    ''' The String parameter hides the form's chkTxt check box inside this method, and under Option
    ''' Compare Text "new62" matches the layout name as well.
    ''' </summary>
    Private Sub PrepareDetailData(ByVal chkTxt As String)
        ' TranCode is set to one space in both layouts.
        TranCode = " "
        Dim SpaceLen As Integer

        ' The company code is always two characters: "5" becomes "50" and "ABC" becomes "AB".
        ComCode = Trim(txtCoCode.Text)
        SpaceLen = 2 - Len(ComCode)
        If SpaceLen >= 0 Then
            ComCode = ComCode.PadRight(2, "0"c)
        Else
            ComCode = Mid(ComCode, 1, 2)
        End If

        ' "New62" zero-fills the employee code on the left and left-aligns text fields with
        ' trailing spaces; the other layout right-aligns them with leading spaces.
        If chkTxt = "New62" Then
            EmpCode = EmpCode
            SpaceLen = 15 - Len(EmpCode)
            If SpaceLen >= 0 Then
                ' "1234" needs 11 zeros, giving "000000000001234".
                EmpCode = WriteZero(SpaceLen) & EmpCode
            Else
                EmpCode = Mid(EmpCode, 1, 15)
            End If

            EmpNameInt = EmpNameInt
            SpaceLen = 15 - Len(EmpNameInt)
            If SpaceLen >= 0 Then
                EmpNameInt = EmpNameInt & Space(SpaceLen)
            Else
                EmpNameInt = Mid(EmpNameInt, 1, 15)
            End If

            EmpFName = EmpFName
            SpaceLen = 25 - Len(EmpFName)
            If SpaceLen >= 0 Then
                EmpFName = EmpFName & Space(SpaceLen)
            Else
                EmpFName = Mid(EmpFName, 1, 25)
            End If

            EmpLName = EmpLName
            SpaceLen = 40 - Len(EmpLName)
            If SpaceLen >= 0 Then
                EmpLName = EmpLName & Space(SpaceLen)
            Else
                EmpLName = Mid(EmpLName, 1, 40)
            End If

            EmpIDCard = EmpIDCard
            SpaceLen = 13 - Len(EmpIDCard)
            If SpaceLen >= 0 Then
                EmpIDCard = EmpIDCard & Space(SpaceLen)
            Else
                EmpIDCard = Mid(EmpIDCard, 1, 13)
            End If

            ' A tax ID longer than 10 becomes 10 blanks instead of being cut, so the Mid branch
            ' below is not reached; EmpTaxID must not be Nothing here because .Length is read
            ' directly, while Len counts Nothing as 0.
            If EmpTaxID.Length > 10 Then
                EmpTaxID = Space(10)
            Else
                EmpTaxID = EmpTaxID
                SpaceLen = 10 - Len(EmpTaxID)
                If SpaceLen >= 0 Then
                    EmpTaxID = EmpTaxID & Space(SpaceLen)
                Else
                    EmpTaxID = Mid(EmpTaxID, 1, 10)
                End If
            End If


            DeptCode = DeptCode
            SpaceLen = 30 - Len(DeptCode)
            If SpaceLen >= 0 Then
                ' DeptCode is right-aligned in 30 characters in both layouts.
                DeptCode = Space(SpaceLen) & DeptCode
            Else
                DeptCode = Mid(DeptCode, 1, 30)
            End If

            PFID = PFID
            SpaceLen = 2 - Len(PFID)
            If SpaceLen >= 0 Then
                PFID = PFID.PadRight(2, "0"c)
            Else
                PFID = Mid(PFID, 1, 2)
            End If

            ' Val reads the leading number and gives 0 for non-numeric text, so "15000" formats as
            ' "15000.00" (8 characters) and gets 4 leading spaces; a formatted value over 12
            ' characters gives Space a negative count, which raises an error.
            EmpSalarystr = Format(Val(EmpSalary), "0.00")
            EmpSalarystr = Space(12 - Len(Trim(EmpSalarystr))) & Trim(EmpSalarystr)
            ' The total comes from the numeric amounts, so 750.5 + 750.5 = 1501 becomes "1501.00"
            ' with 5 leading spaces.
            TotalPF = EmpPF + ComPF
            EmpPFstr = Format(Val(EmpPF), "0.00")
            EmpPFstr = Space(12 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)
            ComPFstr = Format(Val(ComPF), "0.00")
            ComPFstr = Space(12 - Len(Trim(ComPFstr))) & Trim(ComPFstr)
            TotalPFstr = Format(Val(TotalPF), "0.00")
            TotalPFstr = Space(12 - Len(Trim(TotalPFstr))) & Trim(TotalPFstr)
        Else
            ' Every field in this layout gets leading spaces; PFID is left unchanged.
            EmpCode = EmpCode
            SpaceLen = 15 - Len(EmpCode)
            If SpaceLen >= 0 Then
                EmpCode = Space(SpaceLen) & EmpCode
            Else
                EmpCode = Mid(EmpCode, 1, 15)
            End If

            EmpNameInt = EmpNameInt
            SpaceLen = 15 - Len(EmpNameInt)
            If SpaceLen >= 0 Then
                EmpNameInt = Space(SpaceLen) & EmpNameInt
            Else
                EmpNameInt = Mid(EmpNameInt, 1, 15)
            End If

            EmpFName = EmpFName
            SpaceLen = 25 - Len(EmpFName)
            If SpaceLen >= 0 Then
                EmpFName = Space(SpaceLen) & EmpFName
            Else
                EmpFName = Mid(EmpFName, 1, 25)
            End If

            EmpLName = EmpLName
            SpaceLen = 40 - Len(EmpLName)
            If SpaceLen >= 0 Then
                EmpLName = Space(SpaceLen) & EmpLName
            Else
                EmpLName = Mid(EmpLName, 1, 40)
            End If

            EmpIDCard = EmpIDCard
            SpaceLen = 13 - Len(EmpIDCard)
            If SpaceLen >= 0 Then
                EmpIDCard = Space(SpaceLen) & EmpIDCard
            Else
                EmpIDCard = Mid(EmpIDCard, 1, 13)
            End If

            ' The same rule applies: a tax ID over 10 characters becomes all blanks.
            If EmpTaxID.Length > 10 Then
                EmpTaxID = Space(10)
            Else
                EmpTaxID = EmpTaxID
                SpaceLen = 10 - Len(EmpTaxID)
                If SpaceLen >= 0 Then
                    EmpTaxID = Space(SpaceLen) & EmpTaxID
                Else
                    EmpTaxID = Mid(EmpTaxID, 1, 10)
                End If
            End If


            DeptCode = DeptCode
            SpaceLen = 30 - Len(DeptCode)
            If SpaceLen >= 0 Then
                DeptCode = Space(SpaceLen) & DeptCode
            Else
                DeptCode = Mid(DeptCode, 1, 30)
            End If

            ' Amounts are built exactly as in the "New62" layout: two decimals, right-aligned in
            ' 12 characters.
            EmpSalarystr = Format(Val(EmpSalary), "0.00")
            EmpSalarystr = Space(12 - Len(Trim(EmpSalarystr))) & Trim(EmpSalarystr)
            TotalPF = EmpPF + ComPF
            EmpPFstr = Format(Val(EmpPF), "0.00")
            EmpPFstr = Space(12 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)
            ComPFstr = Format(Val(ComPF), "0.00")
            ComPFstr = Space(12 - Len(Trim(ComPFstr))) & Trim(ComPFstr)
            TotalPFstr = Format(Val(TotalPF), "0.00")
            TotalPFstr = Space(12 - Len(Trim(TotalPFstr))) & Trim(TotalPFstr)
        End If

    End Sub
End Class
