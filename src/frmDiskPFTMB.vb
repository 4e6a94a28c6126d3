' Builds the SQL filter text that picks which people are included, and the fixed-width detail
' fields of one output record, from the form's controls. GetWhGroup and GetWhGroupnew turn the
' chosen group range, person-code range and branch into " and ..." clauses added to the shared
' WhGroup string, passing each user value through SqlValue first. PrepareDetailData reads the
' company code box and the EmpCode, EmpPF and ComPF fields, which must be set before it runs, and
' leaves padded strings in the class fields.
Option Compare Text
Imports System.Data.SqlClient
Partial Public Class frmDiskPFTMB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lower and upper bounds of the group range; both ends are inclusive because the clauses use
    ''' &gt;= and &lt;=.
    ''' </summary>
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' The filter builders test each radio button separately, so if both are checked, both the
    ''' group clause and the PersonCode range from cmbPerson1 to cmbPerson2 are added.
    ''' </summary>
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    ''' <summary>
    ''' Used as a filter only when its text is non-blank; its Value is then matched against
    ''' PRT_Datapay.branchPFid.
    ''' </summary>
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox

    Dim TranCode As String    'ก. รหัสรายการ
    Dim ComCode As String     'ข. เลขที่สมาชิกผู้ประกอบการ 
    Dim EmpCode As String     'ค. เลขที่บัตรประชาชนสมาชิกกบข
    Dim RecCode As String     'ง. ประเภทรายการ 1 สมั่ครใหม่ 2 พ้นสภาพ 3 แก้ไข
    ''' <summary>
    ''' Amounts with two decimals; PrepareDetailData adds them into TotalPF and turns all three into
    ''' 9-digit strings.
    ''' </summary>
    Dim EmpPF, ComPF As Double
    Dim EmpPFstr, ComPFstr As String
    Dim TotalPF As Double
    Dim TotalPFstr As String

    ''' <summary>
    ''' Returns cnt zeros, so 3 gives "000"; a zero or negative cnt skips the loop and returns an
    ''' empty string, so an amount longer than 9 digits stays unpadded rather than being cut.
    ''' </summary>
    Function WriteZero(ByVal cnt As Integer)
        Dim WriteString As String
        Dim i As Integer
        WriteString = ""
        For i = 1 To cnt
            WriteString = WriteString & "0"
        Next
        Return WriteString
    End Function

    ''' <summary>
    ''' Nothing and DBNull both become an empty string; otherwise each single quote is doubled so
    ''' the value stays inside the quoted SQL literal, e.g. O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlValue(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Adds clauses to whatever WhGroup already holds, while clearing WhGroupnew; each clause
    ''' starts with "and", so the result has to follow an existing WHERE condition.
    ''' </summary>
    Private Sub GetWhGroup()

        WhGroupnew = ""
        If Me.rdiGroup.Checked Then
            ' cmbGroup.Value picks the column: 1 to 6 map to cmb1Code to cmb6Code, and 7 to 11 map
            ' to PositionCode, LevelCode, ContractT, EmpTypeCode and TypeProcessSalaryCode; any
            ' other value adds no group clause.
            Select Case Me.cmbGroup.Value
                Case "1"
                    WhGroup = WhGroup & " and cmb1Code >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb1Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "'  "
                Case "2"
                    WhGroup = WhGroup & " and cmb2Code >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb2Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "3"
                    WhGroup = WhGroup & " and cmb3Code  >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb3Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "4"
                    WhGroup = WhGroup & " and cmb4Code  >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb4Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "5"
                    WhGroup = WhGroup & " and cmb5Code >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb5Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "6"
                    WhGroup = WhGroup & " and cmb6Code >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb6Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "7"
                    WhGroup = WhGroup & " and PositionCode >= '" & SqlValue(Me.cmbLimit1.Value) & "' and PositionCode  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "8"
                    WhGroup = WhGroup & " and LevelCode >= '" & SqlValue(Me.cmbLimit1.Value) & "' and LevelCode  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "9"
                    WhGroup = WhGroup & " and ContractT >= '" & SqlValue(Me.cmbLimit1.Value) & "' and ContractT  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "10"
                    WhGroup = WhGroup & " and EmpTypeCode >= '" & SqlValue(Me.cmbLimit1.Value) & "' and EmpTypeCode  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "11"
                    WhGroup = WhGroup & " and TypeProcessSalaryCode >= '" & SqlValue(Me.cmbLimit1.Value) & "' and TypeProcessSalaryCode  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "

            End Select

        End If

        ' This clause has no space before "and", so it depends on the text before it ending in a
        ' space, as every group clause does.
        If Me.rdiPersonCode.Checked Then
            WhGroup = WhGroup & "and PNT_Person.PersonCode >= '" & SqlValue(Me.cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlValue(Me.cmbPerson2.Value) & "'  "
        End If

        If Trim(mccBankName.Text) <> "" Then
            WhGroup = WhGroup & " and PRT_Datapay.branchPFid = '" & SqlValue(Me.mccBankName.Value) & "' "
        End If
    End Sub

    ''' <summary>
    ''' Builds the same clauses as GetWhGroup, but empties WhGroup first, so repeated calls give the
    ''' same filter instead of stacking copies.
    ''' </summary>
    Private Sub GetWhGroupnew()

        WhGroup = ""
        If Me.rdiGroup.Checked Then
            Select Case Me.cmbGroup.Value
                Case "1"
                    WhGroup = WhGroup & " and cmb1Code >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb1Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "'  "
                Case "2"
                    WhGroup = WhGroup & " and cmb2Code >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb2Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "3"
                    WhGroup = WhGroup & " and cmb3Code  >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb3Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "4"
                    WhGroup = WhGroup & " and cmb4Code  >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb4Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "5"
                    WhGroup = WhGroup & " and cmb5Code >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb5Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "6"
                    WhGroup = WhGroup & " and cmb6Code >= '" & SqlValue(Me.cmbLimit1.Value) & "' and cmb6Code  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "7"
                    WhGroup = WhGroup & " and PositionCode >= '" & SqlValue(Me.cmbLimit1.Value) & "' and PositionCode  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "8"
                    WhGroup = WhGroup & " and LevelCode >= '" & SqlValue(Me.cmbLimit1.Value) & "' and LevelCode  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "9"
                    WhGroup = WhGroup & " and ContractT >= '" & SqlValue(Me.cmbLimit1.Value) & "' and ContractT  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "10"
                    WhGroup = WhGroup & " and EmpTypeCode >= '" & SqlValue(Me.cmbLimit1.Value) & "' and EmpTypeCode  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "
                Case "11"
                    WhGroup = WhGroup & " and TypeProcessSalaryCode >= '" & SqlValue(Me.cmbLimit1.Value) & "' and TypeProcessSalaryCode  <= '" & SqlValue(Me.cmbLimit2.Value) & "' "

            End Select

        End If

        If Me.rdiPersonCode.Checked Then
            WhGroup = WhGroup & "and PNT_Person.PersonCode >= '" & SqlValue(Me.cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlValue(Me.cmbPerson2.Value) & "'  "
        End If

        If Trim(mccBankName.Text) <> "" Then
            WhGroup = WhGroup & " and PRT_Datapay.branchPFid = '" & SqlValue(Me.mccBankName.Value) & "' "
        End If
    End Sub


    ''' <summary>
    ''' TranCode, ComCode, EmpCode, RecCode and the three amount strings are overwritten on every
    ''' call; EmpCode, EmpPF and ComPF must already hold the current person's values.
    ''' </summary>
    Private Sub PrepareDetailData()
        TranCode = " "  'รหัสรายการ
        ComCode = Trim(Me.txtComCode.Text)  'เลขที่สมาชิกผู้ประกอบการ

        Dim Leng As Integer
        Dim iLen As Integer
        iLen = Len(ComCode)
        ' ComCode is forced to 5 characters: "123" is right-padded with zeros to "12300", and
        ' "1234567" is cut to "12345".
        Leng = 5 - iLen
        If Leng >= 0 Then
            ComCode = ComCode.PadRight(5, "0"c)
        Else
            ComCode = Mid(ComCode, 1, 5)
        End If

        'เลขที่บัตรประชาชนสมาชิก
        EmpCode = EmpCode
        iLen = Len(EmpCode)
        ' EmpCode is right-aligned in 15 characters: a 13-digit ID gets two leading spaces, and a
        ' longer value keeps only its first 15 characters.
        Leng = 15 - iLen
        If Leng >= 0 Then
            EmpCode = Space(Leng) & EmpCode
        Else
            EmpCode = Mid(EmpCode, 1, 15)
        End If

        'ประเภทรายการ
        RecCode = 3

        TotalPF = EmpPF + ComPF
        ' The amount becomes whole hundredths: 1234.5 formats as "1234.50", the multiplication
        ' turns that back into the number 123450, and the string "123450" is zero-padded on the
        ' next line to "000123450".
        EmpPFstr = Format(Val(EmpPF), "0.00") * 100
        EmpPFstr = WriteZero(9 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)

        ComPFstr = Format(Val(ComPF), "0.00") * 100
        ComPFstr = WriteZero(9 - Len(Trim(ComPFstr))) & Trim(ComPFstr)

        TotalPFstr = Format(Val(TotalPF), "0.00") * 100
        TotalPFstr = WriteZero(9 - Len(Trim(TotalPFstr))) & Trim(TotalPFstr)

    End Sub
End Class
