' Exports provident-fund contributions to a comma-separated TIS-620 text file. The file holds one
' H4 header line with the totals, then one D line per row of dsPersonCode, and a PF log entry is
' saved for each person. WritetoTextNew_TIS drives the run: it calls PrepareHeadDatanew once and
' PrepareDetailDatanew once per person. These methods pass data only through form-level fields
' such as PFCode, EffDate, EmpPF, ComPF, EmpPFstr and ComPFstr, so each one must run after the
' fields it reads are set. The methods without "new" in their names build fixed-width,
' Buddhist-era versions of the same fields with AddBlank and WriteZero. Option Compare Text makes
' every string "=" here case-insensitive, so "en-us" or "JALNONOR" also match.
Option Compare Text
Imports System.IO
Imports System.Globalization
Imports System.Threading
Partial Public Class frmDiskPFBKK
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents txtComCode As System.Windows.Forms.TextBox
    Friend WithEvents txtPFCode As System.Windows.Forms.TextBox
    Friend WithEvents DTPEffDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtECode As System.Windows.Forms.TextBox
    Friend WithEvents txtPCode As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Month text that both header preparers copy unchanged into PayMonth; none of the methods here
    ''' assign it.
    ''' </summary>
    Dim TM As String

#Region "FileFormat"
    'Field  Name                                                   Size
    '1      Record type                                            4           'H             
    '2      PF Code                                                8           '
    '3      Company Code                                           3           '
    '4      Total Employee                                         10          ' 
    '5      Effective Date                                         10          '
    '6      Total PF                                               14          '
    '7      Name Of Account Payable                                40          '
    Private Sub WritetoTextNew_TIS(ByVal Tmpsql As String)
        Dim ME_BBLAMData As New Mydata(adoConn)
        Dim DivCode As String, PosCode As String
        Dim PersonRow As DataRow
        Dim dsCostPayment As New DataSet
        Dim TmpPP As String
        Dim DeptCode As String

        Dim TmpBKName As String = ""

        ' Totals are reset first so each run starts from zero before the dataset values are read.
        TotalEmpPF = 0
        TotalComPF = 0
        TotalPF = 0
        TotalEmpCount = 0
        Dim cultureName As String = System.Globalization.CultureInfo.CurrentCulture.Name
        Dim WriteText As StreamWriter = Nothing
        Try
            ' Only an en-US thread is switched to th-TH, whose default calendar is Thai Buddhist,
            ' so "yyyy" in the Format calls below then gives Buddhist-era years; any other culture
            ' is left as it is. The Finally block restores the saved culture even when an
            ' exception is thrown.
            If cultureName = "en-US" Then
                Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
            End If
            ' The name is the drive text, "COM_CB_", the PF code, the company code and a
            ' yyyyMMddHHmmss stamp. DateTime.Year is Gregorian whatever the culture, and two runs
            ' within the same second produce the same name.
            Dim FileName As String = Trim(txtDrive.Text) & "COM_CB_" & txtPFCode.Text & "_" & txtComCode.Text & "_" & Now.Date.Year & Format((Now.Date.Month), "00") & Format((Now.Date.Day), "00") & Format((Now.Hour), "00") & Format((Now.Minute), "00") & Format((Now.Second), "00") & ".TXT"
            ' Append is False, so an existing file of that name is overwritten, and TIS-620
            ' encodes the Thai text. The file is created before any data is read, so a later
            ' failure leaves it empty or partly written.
            WriteText = New StreamWriter(FileName, False, System.Text.Encoding.GetEncoding("TIS-620"))

            Call getTempPF_Log()

            TmpBKName = "ธนาคารกรุงเทพ"

            ' Each total comes from row 0 of its table, so an empty table throws and ends the run
            ' in the Catch. A DBNull total becomes "0.00".
            If Not IsDBNull(dsTotalEmpPF.Tables("TotalEmpPF").Rows(0).Item("TotalEmpPF")) Then
                ' "##.00" drops a zero integer part: 1234.5 gives "1234.50", but 0 gives ".00".
                TotalEmpPF = Format(Val(dsTotalEmpPF.Tables("TotalEmpPF").Rows(0).Item("TotalEmpPF")), "##.00")
            Else
                TotalEmpPF = "0.00"
            End If
            If Not IsDBNull(dsTotalComPF.Tables("TotalComPF").Rows(0).Item("TotalComPF")) Then
                TotalComPF = Format(Val(dsTotalComPF.Tables("TotalComPF").Rows(0).Item("TotalComPF") & ""), "##.00")
            Else
                TotalComPF = "0.00"
            End If
            TotalPF = TotalEmpPF + TotalComPF

            ' The employee count goes through the same decimal format, so 25 people are written as
            ' "25.00".
            If Not IsDBNull(dsTotalEmp.Tables("TotalEmp").Rows(0).Item("TotalEmp")) Then
                TotalEmpCount = Format(Val(dsTotalEmp.Tables("TotalEmp").Rows(0).Item("TotalEmp") & ""), "##.00")
            Else
                TotalEmpCount = "0.00"
            End If

            ' EmpType is taken from the first person row only and written once in the header; with
            ' no person rows this throws before the header is written.
            EmpType = dsPersonCode.Tables("PersonCode").Rows(0)("cmb4Code")

            ' Must run before the header line, because it sets PFCode, CompanyCode, PayDate and
            ' the slash form of EffDate used twice below. PrepareDetailDatanew later overwrites
            ' EffDate with the ddMMyyyy form, so the header has to be written first.
            Call PrepareHeadDatanew()
            Dim Line As String = "H4,,,CB," & PFCode & "," & CompanyCode & "," & TotalEmpCount & "," & EffDate & "," & TotalPF & ",BBLAM," & EmpType & "," & PayDate & "," & PP & "," & EffDate & ",,,,,ALL"
            WriteText.WriteLine(Line)

            For Each PersonRow In dsPersonCode.Tables("PersonCode").Rows

                ' The radio button decides which column identifies the employee, both on the D
                ' line and in the log.
                If rbEmpCode.Checked = True Then
                    EmpCode = PersonRow("PersonCode") & ""
                Else
                    EmpCode = PersonRow("PFID") & ""
                End If
                EmpFName = PersonRow("FNameT") & ""
                EmpLName = PersonRow("LNameT") & ""
                EmpNT = PersonRow("InitialT") & ""
                SDate = Format(PersonRow("StartDate"), "dd/MMM/yyyy")

                ' A null date becomes eight spaces, the width of a ddMMyyyy value.
                If IsDBNull(PersonRow("StartDate")) = True Then
                    SDate = Space(8)
                Else
                    SDate = Format(PersonRow("StartDate"), "ddMMyyyy")
                End If
                If IsDBNull(PersonRow("PFDatestart")) = True Then
                    PFDate = Space(8)
                Else
                    PFDate = Format(PersonRow("PFDatestart"), "ddMMyyyy")
                End If
                '************************************************************************************

                EmpPF = 0
                ' The employee amount is SumPF from the first matching row, or 0 if no row
                ' matches; a positive FindPF result for the selected bank then replaces it.
                dvEmpPF.RowFilter = "PersonID = " & PersonRow("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF.Item(0).Row.Item("SumPF")
                End If

                If FindPF(EmpPF, PersonRow("PersonID"), mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, PersonRow("PersonID"), mccBankName.Value, "E")
                End If
                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & PersonRow("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF.Item(0).Row.Item("ComPF")
                End If
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF.Item(0).Row.Item("ComPF")
                End If
                ' The employer amount is chosen the same way with "C", and the already settled
                ' EmpPF is passed in.
                If FindPF(EmpPF, PersonRow("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(EmpPF, PersonRow("PersonID"), mccBankName.Value, "C")
                End If

                TypeProcessSalary = PersonRow("TypeProcessSalary")
                EmpTaxID = AddBlank(10, PersonRow("TaxID"), "L")
                Call PrepareDetailDatanew()

                Dim TontypeEMB As String = "S" 'ฝากประจำ

                Dim TmpPosiCode, TmpPosiName As String
                TmpPosiCode = PersonRow("cmb4Code") & ""
                TmpPosiName = PersonRow("cmb2Code") & ""
                PosCode = PersonRow("PositionCode") & ""
                DivCode = ""
                ' The fields are D, EM, employee code, InitialT, first and last name, deposit type
                ' S, the cmb4Code and cmb2Code columns, position code, an empty division, PCode,
                ' PName and a fixed 100.00. Then come the two amounts from PrepareDetailDatanew,
                ' each padded to 11 characters with the decimal point kept, followed by empty
                ' fields.
                Line = "D,EM," & EmpCode & "," & EmpNT & "," & EmpFName & "," & EmpLName & ",,," & TontypeEMB & "," & TmpPosiCode & "," & TmpPosiName & "," & PosCode & "," & DivCode & ",," & PCode & "," & PName & ",100.00," & EmpPFstr & "," & ComPFstr & ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
                WriteText.WriteLine(Line)

                'Insert log 'PFLog'
                Call SaveLogPF(PersonRow("PersonID"), EmpCode, EmpPFstr, ComPFstr, TmpBKName)

            Next

            ' The culture is restored here and again in Finally; the success message appears only
            ' after every row has been written.
            Thread.CurrentThread.CurrentCulture = New CultureInfo(cultureName)
            WriteText.Close()
            MsgBox("บันทึกเรียบร้อย", , "")
        Catch ex As Exception
            ' Any exception stops the loop: rows already written and their SaveLogPF entries
            ' remain, and later rows are skipped.
            MsgBox(Err.Description)
        Finally
            Thread.CurrentThread.CurrentCulture = New CultureInfo(cultureName)
            If WriteText IsNot Nothing Then WriteText.Close()
        End Try

    End Sub
    ''' <summary>
    ''' The length is measured on the text as given, spaces included. "L"
    ''' left-aligns; any other value right-aligns. Longer input is cut to TmpMax. Example:
    ''' AddBlank(5, "AB", "L") gives "AB" followed by three spaces.
    ''' </summary>
    Public Function AddBlank(ByVal TmpMax As Integer, ByVal TmpStr As String, ByVal TmpLR As String) As String
        Dim MaxLen As Integer
        Dim TmpLen As Integer
        TmpLen = Len(TmpStr)
        MaxLen = TmpMax - TmpLen
        If MaxLen >= 0 Then
            If TmpLR = "L" Then
                TmpStr = TmpStr & Space(MaxLen)
            Else
                TmpStr = Space(MaxLen) & TmpStr
            End If
        Else
            ' Cutting always keeps the leftmost TmpMax characters whatever TmpLR says, so
            ' AddBlank(3, "ABCDE", "R") gives "ABC".
            TmpStr = Mid(TmpStr, 1, TmpMax)
        End If
        Return TmpStr
    End Function
    ''' <summary>
    ''' Fixed-width header variant: the PF code is padded to 4 and followed by "0000", the date is
    ''' ddMMyyyy in the Buddhist era, and amounts are multiplied by 100 with no decimal point.
    ''' </summary>
    Private Sub PrepareHeadData()

        ' "AB" becomes "AB  0000"; a code longer than 4 characters is cut to its first 4.
        PFCode = AddBlank(4, Trim(txtPFCode.Text), "L") & "0000"

        PayYear = cmbYear.Text

        ' When this test passes, 543 is added, moving a Gregorian year number into the Buddhist
        ' era; the Datanew variants run the opposite test and subtract 543.
        If Val(PayYear < 2500) <> 0 Then
            PayYear = Val(PayYear) + 543
        End If
        PayMonth = TM
        PayDate = PayMonth & "/" & PayYear

        Dim d As String = Format(DTPEffDate.Value.Day, "00")
        Dim m As String = Format(DTPEffDate.Value.Month, "00")
        Dim y As String = Format(DTPEffDate.Value.Year, "00")
        If Val(y < 2500) <> 0 Then
            y = Val(y) + 543
        End If
        EffDate = d & m & y

        TotalEmpStr = Format(TotalEmpPF, "0.00")
        TotalEmpStr = WriteZero(14 - Len(Trim(TotalEmpStr))) & Trim(TotalEmpStr)
        TotalComStr = Format(TotalComPF, "0.00")
        TotalComStr = WriteZero(14 - Len(Trim(TotalComStr))) & Trim(TotalComStr)

        ' Multiplying by 100 removes the decimal point, so 1234.50 becomes 123450. WriteZero of 14
        ' minus that length is then put in front.
        TotalPFStr = Format(Val(TotalPF), "0.00") * 100
        TotalPFStr = WriteZero(14 - Len(Trim(TotalPFStr))) & Trim(TotalPFStr)

        TotalEmpCountstr = WriteZero(10 - Len(Trim(TotalEmpCount))) & Trim(TotalEmpCount)
        TmpCompanyName = AddBlank(50, CompanyNameT, "L")
    End Sub
    ''' <summary>
    ''' Comma-file header variant: codes are only trimmed, years are Gregorian, and EffDate is
    ''' dd/MM/yyyy, so day 5 and month 3 give "05/03/" followed by the year.
    ''' </summary>
    Private Sub PrepareHeadDatanew()

        PFCode = Trim(txtPFCode.Text)
        CompanyCode = Trim(txtComCode.Text)
        PayYear = cmbYear.Text

        If Val(PayYear > 2500) <> 0 Then
            PayYear = Val(PayYear) - 543
        End If
        PayMonth = TM
        PayDate = PayMonth & "/" & PayYear

        Dim d As String = Format(DTPEffDate.Value.Day, "00")
        Dim m As String = Format(DTPEffDate.Value.Month, "00")
        Dim y As String = Format(DTPEffDate.Value.Year, "00")
        If Val(y > 2500) <> 0 Then
            y = Val(y) - 543
        End If
        ' The H4 line writes this slash form; the detail preparers later replace EffDate with a
        ' form without slashes.
        EffDate = d & "/" & m & "/" & y

        TotalEmpStr = Format(TotalEmpPF, "0.00")
        TotalEmpStr = WriteZero(14 - Len(Trim(TotalEmpStr))) & Trim(TotalEmpStr)
        TotalComStr = Format(TotalComPF, "0.00")
        TotalComStr = WriteZero(14 - Len(Trim(TotalComStr))) & Trim(TotalComStr)

        TotalPFStr = Format(Val(TotalPF), "0.00") * 100
        TotalPFStr = WriteZero(14 - Len(Trim(TotalPFStr))) & Trim(TotalPFStr)

        TotalEmpCountstr = WriteZero(10 - Len(Trim(TotalEmpCount))) & Trim(TotalEmpCount)
        TmpCompanyName = AddBlank(50, CompanyNameT, "L")
    End Sub

    ''' <summary>
    ''' Fixed-width detail variant: codes and name parts are padded with AddBlank, so the name takes
    ''' 15 + 25 + 45 = 85 characters, and amounts are multiplied by 100 and zero-filled to 11.
    ''' </summary>
    Private Sub PrepareDetailData()

        PFCode = AddBlank(8, Trim(txtPFCode.Text), "L")
        CompanyCode = AddBlank(3, Trim(txtComCode.Text), "L")
        ECode = AddBlank(15, Trim(txtECode.Text), "L")
        EmpCode = AddBlank(15, Trim(EmpCode), "L")
        PCode = AddBlank(10, Trim(txtPCode.Text), "L")

        Dim d As String = Format(DTPEffDate.Value.Day, "00")
        Dim m As String = Format(DTPEffDate.Value.Month, "00")
        Dim y As String = Format(DTPEffDate.Value.Year, "0000")
        If Val(y < 2500) <> 0 Then
            y = Val(y) + 543
        End If
        EffDate = d & m & y
        EmpName = AddBlank(15, EmpNT, "L")
        EmpName = EmpName & AddBlank(25, EmpFName, "L")
        EmpName = EmpName & AddBlank(45, EmpLName, "L")

        TypeProcessSalary = AddBlank(2, TypeProcessSalary, "L")

        ' For EmpPF 12.5, "12.50" times 100 gives 1250, and WriteZero(7) in front makes 11
        ' characters.
        EmpPFstr = Format(Val(EmpPF), "0.00") * 100
        EmpPFstr = WriteZero(11 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)
        ComPFstr = Format(Val(ComPF), "0.00") * 100
        ComPFstr = WriteZero(11 - Len(Trim(ComPFstr))) & Trim(ComPFstr)

    End Sub

    ''' <summary>
    ''' WritetoTextNew_TIS calls this once per person. It reads EmpCode, EmpPF and ComPF, which the
    ''' loop sets, and sets EmpPFstr and ComPFstr for the D line.
    ''' </summary>
    Private Sub PrepareDetailDatanew()

        PFCode = Trim(txtPFCode.Text)
        CompanyCode = Trim(txtComCode.Text)
        ECode = Trim(txtECode.Text)
        EmpCode = Trim(EmpCode)
        ' When ChkCust is "jalnonor", PCode and PName keep the values they already had; otherwise
        ' both take the trimmed txtPCode text.
        If ChkCust = "jalnonor" Then

        Else
            PCode = Trim(txtPCode.Text)
            PName = Trim(txtPCode.Text)

        End If
        Dim d As String = Format(DTPEffDate.Value.Day, "00")
        Dim m As String = Format(DTPEffDate.Value.Month, "00")
        Dim y As String = Format(DTPEffDate.Value.Year, "0000")
        If Val(y > 2500) <> 0 Then
            y = Val(y) - 543
        End If
        EffDate = d & m & y
        ' Unlike PrepareDetailData, the decimal point stays: 12.5 gives "12.50", and WriteZero(4)
        ' in front makes 11 characters.
        EmpPFstr = Format(Val(EmpPF), "0.00")
        EmpPFstr = WriteZero(11 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)
        ComPFstr = Format(Val(ComPF), "0.00")
        ComPFstr = WriteZero(11 - Len(Trim(ComPFstr))) & Trim(ComPFstr)

    End Sub

#End Region
    ''' <summary>
    ''' Header strings set by both header preparers: amounts zero-filled to 14 characters, the count
    ''' to 10, and the company name padded to 50.
    ''' </summary>
    Dim TotalPFStr As String
    Dim TotalComStr As String
    Dim PayYear As String
    Dim PayMonth As String
    Dim TotalEmpStr As String

    Dim TmpCompanyName As String

    Dim TotalEmpCountstr As String

    ''' <summary>
    ''' The txtECode value, trimmed or padded to 15 by the detail preparers.
    ''' </summary>
    Dim ECode As String
End Class
