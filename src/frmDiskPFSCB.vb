' Builds a SQL filter fragment from the form's selections and formats the fields of a fixed-width
' PF detail record. GetWhGroup rebuilds ModulClass.WhGroup from scratch on each call; the query
' that reads it is run elsewhere. PrepareDetailData reads txtComCode and the EmpCode, EmpPF and
' ComPF fields, which must be set before it is called. It writes its padded strings into the
' shared class fields.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmDiskPFSCB
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox

    Dim TranCode As String 'เลขที่รายการ
    Dim ComCode As String 'เลขที่นายจ้าง
    Dim EmpCode As String 'เลขที่ของตัว PF รายบุคคล
    Dim RecCode As String 'เลขที่ประเภท PF
    Dim EmpPF As Double ' จำนวนเงิน PF ของลูกจ้าง
    Dim ComPF As Double ' จำนวนเงิน PF ของบริษัท
    Dim EmpPFstr As String 'จำนวนเงิน PF ของลูกจ้างใน String
    Dim ComPFstr As String 'จำนวนเงิน PF ของบริษัท ใน String
    Dim TotalPF As Double '  PF รวม
    Dim TotalPFstr As String 'PF รวมใน String

    ''' <summary>
    ''' Returns a string of cnt "0" characters; a zero or negative cnt skips the loop and yields "",
    ''' so longer input is left unpadded.
    ''' </summary>
    Public Function WriteZero(ByVal cnt As Integer)
        Dim str As String
        str = ""
        For i = 1 To cnt
            str = str & "0"
        Next
        Return str
    End Function

    ''' <summary>
    ''' Each filter is appended as an " and ..." clause. The result is meant to follow an existing
    ''' WHERE condition.
    ''' </summary>
    Private Sub GetWhGroup()
        ModulClass.WhGroup = ""
        'จัดกลุ่ม
        Select Case True
            Case rdiGroup.Checked
                ' cmbGroup.Value "1" to "11" picks which code column gets an inclusive range from
                ' cmbLimit1 to cmbLimit2. Any other value adds no group clause.
                Select Case cmbGroup.Value
                    Case "1"
                        ModulClass.WhGroup &= " and PNM_Cmb1.cmb1Code >= '" & cmbLimit1.Value & "' and PNM_Cmb1.cmb1Code  <= '" & cmbLimit2.Value & "'  "
                    Case "2"
                        ModulClass.WhGroup &= " and PNM_Cmb2.cmb2Code >= '" & cmbLimit1.Value & "' and PNM_Cmb2.cmb2Code  <= '" & cmbLimit2.Value & "' "
                    Case "3"
                        ModulClass.WhGroup &= " and PNM_Cmb3.cmb3Code  >= '" & cmbLimit1.Value & "' and PNM_Cmb3.cmb3Code  <= '" & cmbLimit2.Value & "' "
                    Case "4"
                        ModulClass.WhGroup &= " and PNM_Cmb4.cmb4Code  >= '" & cmbLimit1.Value & "' and PNM_Cmb4.cmb4Code  <= '" & cmbLimit2.Value & "' "
                    Case "5"
                        ModulClass.WhGroup &= " and PNM_Cmb5.cmb5Code >= '" & cmbLimit1.Value & "' and PNM_Cmb5.cmb5Code  <= '" & cmbLimit2.Value & "' "
                    Case "6"
                        ModulClass.WhGroup &= " and PNM_Cmb6.cmb6Code >= '" & cmbLimit1.Value & "' and PNM_Cmb6.cmb6Code  <= '" & cmbLimit2.Value & "' "
                    Case "7"
                        ModulClass.WhGroup &= " and PNM_Position.PositionCode >= '" & cmbLimit1.Value & "' and PNM_Position.PositionCode  <= '" & cmbLimit2.Value & "' "
                    Case "8"
                        ModulClass.WhGroup &= " and PNM_Level.LevelCode >= '" & cmbLimit1.Value & "' and PNM_Level.LevelCode  <= '" & cmbLimit2.Value & "' "
                    Case "9"
                        ModulClass.WhGroup &= " and PNM_Contract.ContractT >= '" & cmbLimit1.Value & "' and PNM_Contract.ContractT  <= '" & cmbLimit2.Value & "' "
                    Case "10"
                        ModulClass.WhGroup &= " and PNM_EmpType.EmpTypeCode >= '" & cmbLimit1.Value & "' and PNM_EmpType.EmpTypeCode  <= '" & cmbLimit2.Value & "' "
                    Case "11"
                        ModulClass.WhGroup &= " and PNM_TypeProcessSalary.TypeProcessSalaryCode >= '" & cmbLimit1.Value & "' and PNM_TypeProcessSalary.TypeProcessSalaryCode  <= '" & cmbLimit2.Value & "' "
                End Select
        End Select

        Select Case True
            Case rdiPersonCode.Checked
                ' Adds an inclusive person-code range. The bounds compare as strings, so "10"
                ' sorts before "9".
                ModulClass.WhGroup = ModulClass.WhGroup & "and PNT_Person.PersonCode >= '" & cmbPerson1.Value & "' and PNT_Person.PersonCode <= '" & cmbPerson2.Value & "'  "
        End Select

        ' Text is tested so that a blank box adds no bank filter, but the clause uses the selected
        ' Value.
        If (Not Trim(mccBankName.Text) = "") Then
            ModulClass.WhGroup = ModulClass.WhGroup & " and PRT_Datapay.branchPFid = '" & mccBankName.Value & "' "
        End If
    End Sub

    ''' <summary>
    ''' Each amount string becomes nine digits with the decimal point dropped and leading zeros
    ''' added.
    ''' </summary>
    Private Sub PrepareDetailData()
        TranCode = " "
        ComCode = Trim(txtComCode.Text)

        Dim c As Integer
        Dim a As Integer
        ' The company code is forced to exactly 5 characters: "12" is padded right to "12000", and
        ' "1234567" is cut to "12345".
        c = Len(ComCode)
        a = 5 - c
        If a >= 0 Then
            ComCode = ComCode.PadRight(5, "0")
        Else
            ComCode = Mid(ComCode, 1, 5)
        End If


        EmpCode = EmpCode
        ' The employee code is right-aligned in 15 characters with leading spaces; longer codes
        ' keep their first 15.
        c = Len(EmpCode)
        a = 15 - c
        If a >= 0 Then
            EmpCode = Space(a) + EmpCode
        Else
            EmpCode = Mid(EmpCode, 1, 15)
        End If
        RecCode = 3
        TotalPF = EmpPF + ComPF
        ' For example, EmpPF 1234.5 formats as "1234.50", which converts to 123450 when
        ' multiplied. That gives "123450", and WriteZero(3) turns it into "000123450".
        EmpPFstr = Format(Val(EmpPF), "0.00") * 100
        EmpPFstr = WriteZero(9 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)
        ComPFstr = Format(Val(ComPF), "0.00") * 100
        ComPFstr = WriteZero(9 - Len(Trim(ComPFstr))) & Trim(ComPFstr)
        ' The total is computed from the unrounded amounts, so it can differ by a cent from the
        ' sum of the two rounded fields.
        TotalPFstr = Format(Val(TotalPF), "0.00") * 100
        TotalPFstr = WriteZero(9 - Len(Trim(TotalPFstr))) & Trim(TotalPFstr)
    End Sub

End Class
