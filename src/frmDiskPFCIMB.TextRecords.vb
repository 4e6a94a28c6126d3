' Builds fixed-width text records of provident-fund employee and company amounts, one line per row
' of the dsPersonCode "PersonCode" table, and writes them to the file named by txtDrive plus
' txtFileName. WritetoText and WritetoTextnew walk the same rows and take each person's amounts
' from dvEmpPF/dvComPF, or from FindPF when it returns more than zero. Each writes one formatted
' line per row and logs it through SaveLogPF; the two differ only in field order and widths.
' WritetoText relies on PrepareDetailData, which reformats the class-level fields in place, so
' those fields must hold the current row's values before it runs. SumOvrPF separately fills the
' three Total fields by SQL, and AddBlank does the space padding and cutting used for text fields.
Option Compare Text
Imports Janus.Windows.GridEX

Partial Public Class frmDiskPFCIMB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Results of SumOvrPF, reset to zero before each query result is read.
    ''' </summary>
    Dim TotalEPF As Double
    Dim TotalCPF As Double
    Dim TotalCntPF As Double
    ''' <summary>
    ''' Appended unchanged as the last filter fragment of every SumOvrPF query.
    ''' </summary>
    Dim TmpYMP As String
    ''' <summary>
    ''' Per-row working fields: WritetoText assigns them for each person, then PrepareDetailData
    ''' overwrites several of them with their padded forms.
    ''' </summary>
    Dim CompanyCode, TranCode, ComCode, EmpCode, EmpcodePF, RecCode, _
        EmpNT, EmpFName, EmpLName, EmpName, DeptCode, EmpTaxID, EmpIdentId As String
    ''' <summary>
    ''' Fixed eleven-character fields that WritetoText resets to all zeros for every row.
    ''' </summary>
    Dim ReEmpPFstr, ReComPFstr, OthEmpPFstr, OthComPFstr As String
    Dim EmpPFstr, ComPFstr As String
    Dim TotalPF As Double
    Dim TotalPFstr As String
    Dim EffDate, strdate As String

    ''' <summary>
    ''' The two texts are joined with no separator, so txtDrive must already end with a path
    ''' separator.
    ''' </summary>
    Friend WithEvents txtDrive As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents DTPEffDate As System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' Fills TotalEPF, TotalCPF and TotalCntPF from three queries with the same person filter. The
    ''' first joins PRT_PFOvr as a left join, so none of them requires a PRT_PFOvr row.
    ''' </summary>
    Private Sub SumOvrPF()
        Dim mD As New Mydata(adoConn)
        Dim ds As DataSet = New DataSet
        sqlStr = " select sum(EPF) as SumEPF  from PRT_TmpPF where Personid in (  SELECT DISTINCT " & _
        "PRT_Payment.PersonID " & _
        "FROM "

        sqlStr &= "        PNT_Person INNER JOIN " & _
                     "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                     "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                     "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT JOIN " & _
                     "                     PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID  "
        sqlStr &= "  where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
         " and amount > 0 "
        ' The filter fragments are concatenated as-is after " and ", with nothing between them.
        sqlStr &= " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP
        sqlStr &= " )  "

        Try
            ' Empties the table left by an earlier query; on the first call the table does not
            ' exist yet and the exception is ignored.
            ds.Tables("PF").Clear()
        Catch ex As Exception
        End Try
        mD.GetDataset(ds, sqlStr, "PF")
        TotalEPF = 0
        ' SUM returns NULL when no rows match; appending "" before Val turns that into 0.
        If ds.Tables("PF").Rows.Count > 0 Then TotalEPF = Val(ds.Tables("PF").Rows(0)("SumEPF") & "")



        sqlStr = " select sum(CPF) as SumCPF  from PRT_TmpPFCom where Personid in (  Select DISTINCT " & _
        "PRT_Payment.PersonID " & _
        "FROM "

        sqlStr &= " PNT_Person INNER JOIN " & _
                     " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                      "   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                      "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID "
        sqlStr &= "    where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
         " and amount > 0 "

        sqlStr &= " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP
        sqlStr &= " )  "

        Try
            ds.Tables("PF").Clear()
        Catch ex As Exception
        End Try
        mD.GetDataset(ds, sqlStr, "PF")
        TotalCPF = 0
        If ds.Tables("PF").Rows.Count > 0 Then
            TotalCPF = Val(ds.Tables("PF").Rows(0)("SumCPF") & "")
        End If


        ' Counts distinct persons in PRT_TmpPF only, not in PRT_TmpPFCom.
        sqlStr = " select Count(Distinct Personid) as CntPF  from PRT_TmpPF where Personid in (  Select DISTINCT " & _
        "PRT_Payment.PersonID " & _
        "FROM "

        sqlStr &= " PNT_Person INNER JOIN " & _
                     " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                      "   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                      "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID "
        sqlStr &= "    where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
         " and amount > 0 "

        sqlStr &= " and  " & WhereUser & WhereCompany & WhGroup & TmpNoPay & TmpYMP
        sqlStr &= " )  "

        Try
            ds.Tables("PF").Clear()
        Catch ex As Exception
        End Try
        mD.GetDataset(ds, sqlStr, "PF")
        TotalCntPF = 0
        If ds.Tables("PF").Rows.Count > 0 Then
            ' COUNT never returns NULL, so no Val guard is needed here.
            TotalCntPF = ds.Tables("PF").Rows(0)("CntPF")
        End If


    End Sub

    ''' <summary>
    ''' Writes 168-character lines: TranCode 2, ComCode 2, EmpCode 10, DeptCode 8, name 50, RecCode
    ''' 1, six 11-digit amount fields, EffDate 6, identity 13 and 10 trailing spaces.
    ''' </summary>
    Private Sub WritetoText(ByVal Tmpsql As String)
        Dim MD As New Mydata(adoConn)
        Dim SW As System.IO.StreamWriter = Nothing
        Dim dsPerson As New DataSet
        Dim rowData As DataRow
        Dim rowCount As Integer
        Dim str, strData As String
        Dim PathName As String
        Dim YY As String
        Dim CMonth As String
        Dim DayStr As String

        Dim TmpcbBankType As String = ""

        Try
            PathName = Trim(txtDrive.Text) + Trim(txtFileName.Text)
            ' Passing False overwrites any existing file rather than appending.
            SW = New System.IO.StreamWriter(PathName, False, System.Text.Encoding.Default)

            getTempPF_Log()

            TmpcbBankType = "CIMB THAI"


            For Each rowData In dsPersonCode.Tables("PersonCode").Rows
                TranCode = rowData("BranchPFID") & ""

                ' The radio button decides whether the record carries PersonCode or PFID as the
                ' employee code.
                If rbEmpCode.Checked Then
                    EmpCode = rowData("PersonCode") & ""
                Else
                    EmpCode = rowData("PFID") & ""
                End If
                DeptCode = rowData("Cmb2Code") & ""
                EmpPF = 0
                ' Only the first matching row's SumPF is used; with no match EmpPF stays 0.
                dvEmpPF.RowFilter = "PersonID = " & rowData("PersonID") & " "
                If dvEmpPF.Count > 0 Then EmpPF = dvEmpPF(0).Row("SumPF")

                ' A FindPF result above zero replaces the view value; zero or less keeps it.
                If FindPF(EmpPF, rowData("PersonID"), mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, rowData("PersonID"), mccBankName.Value, "E")
                Else

                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & rowData("PersonID") & " "
                If dvComPF.Count > 0 Then ComPF = dvComPF(0).Row("ComPF")

                If FindPF(EmpPF, rowData("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(EmpPF, rowData("PersonID"), mccBankName.Value, "C")
                End If
                With DTPEffDate
                    DayStr = Format(.Value.Day, "00")
                    CMonth = Format(.Value.Month, "00")
                    YY = Format(.Value.Year, "00")
                End With
                If Val(YY < 2500) Then
                    YY = CStr(Val(YY) + 543)
                End If

                ' Only the last two year digits are kept, so EffDate is DDMMYY; for example, 5
                ' March with year "2567" gives "050367".
                YY = Microsoft.VisualBasic.Right(YY, 2)
                EffDate = DayStr & CMonth & YY
                EmpFName = rowData("FNameT") & ""
                EmpLName = rowData("LNameT") & ""
                EmpNT = rowData("InitialT") & ""
                EmpName = EmpNT & EmpFName & " " & EmpLName
                ' The name is cut or right-padded with spaces to exactly 50 characters.
                EmpName = AddBlank(50, EmpName, "L")
                EmpTaxID = rowData("TaxID") & ""
                EmpIdentId = rowData("identityID") & ""

                ReEmpPFstr = "00000000000"
                ReComPFstr = "00000000000"
                OthEmpPFstr = "00000000000"
                OthComPFstr = "00000000000"

                ' Must run after the assignments above, because it pads TranCode, EmpCode,
                ' DeptCode and EmpIdentId in place, reads ComCode and RecCode from the text boxes,
                ' and builds EmpPFstr and ComPFstr.
                PrepareDetailData()
                strData = TranCode & ComCode & EmpCode & DeptCode & EmpName _
                          & RecCode & EmpPFstr & ReEmpPFstr & ComPFstr _
                          & ReComPFstr & OthEmpPFstr & OthComPFstr _
                          & EffDate & EmpIdentId & Space(10)

                SW.WriteLine(strData)
                ' The padded strings hold hundredths, so CDbl("00000123450") logs 123450 for an
                ' amount of 1,234.50.
                SaveLogPF(rowData("PersonID"), EmpCode, CDbl(EmpPFstr), CDbl(ComPFstr), TmpcbBankType)


            Next

            SW.Close()
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
        Catch ex As Exception
            ' Whatever lines were already written stay in the file, and no success message is
            ' shown.
            If SW IsNot Nothing Then SW.Close()
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Writes 148-character lines: company 5, PF id 13, PersonCode 13, name 58, dept 5, a 5-space
    ''' filler, identity 13, two 10-digit amounts, then PFDateStart and StartDate as yyyyMMdd.
    ''' </summary>
    Private Sub WritetoTextnew(ByVal Tmpsql As String)

        Dim MD As New Mydata(adoConn)
        Dim SW As System.IO.StreamWriter = Nothing
        Dim dsPerson As New DataSet
        Dim rowData As DataRow
        Dim rowCount As Integer
        Dim str, strData As String
        Dim PathName As String
        ' The culture is read once, before the loop, so the switch below always compares against
        ' the culture at entry.
        Dim CultureName As String = System.Globalization.CultureInfo.CurrentCulture.Name
        Dim OrigCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

        Dim TmpcbBankType As String = ""
        Dim L, n As Integer

        Try
            PathName = Trim(txtDrive.Text) + Trim(txtFileName.Text)
            SW = New System.IO.StreamWriter(PathName, False, System.Text.Encoding.Default)

            getTempPF_Log()

            TmpcbBankType = "CIMB THAI"

            For Each rowData In dsPersonCode.Tables("PersonCode").Rows
                TranCode = rowData("BranchPFID") & ""

                EmpCode = rowData("PersonCode") & ""

                EmpcodePF = Trim(rowData("PFID") & "")
                DeptCode = rowData("Cmb2Code") & ""
                DeptCode = AddBlank(5, DeptCode & "", "L")
                EmpPF = 0
                dvEmpPF.RowFilter = "PersonID = " & rowData("PersonID") & " "
                If dvEmpPF.Count > 0 Then EmpPF = dvEmpPF(0).Row("SumPF")

                If FindPF(EmpPF, rowData("PersonID"), mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, rowData("PersonID"), mccBankName.Value, "E")
                Else

                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & rowData("PersonID") & " "
                If dvComPF.Count > 0 Then ComPF = dvComPF(0).Row("ComPF")

                If FindPF(EmpPF, rowData("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(EmpPF, rowData("PersonID"), mccBankName.Value, "C")
                End If
                ' Under th-TH, the yyyyMMdd format would use the Thai Buddhist calendar year, so
                ' en-US is forced to get Gregorian years; the Finally block restores the culture
                ' after success or failure.
                If CultureName = "th-TH" Then
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

                End If

                ' Missing dates become eight spaces so that later columns keep their positions.
                If IsDBNull(rowData("PFDateStart")) Then
                    EffDate = "        "
                Else
                    EffDate = Format(rowData("PFDateStart"), "yyyyMMdd")
                End If
                If IsDBNull(rowData("StartDate")) Then
                    strdate = "        "
                Else
                    strdate = Format(rowData("StartDate"), "yyyyMMdd")
                End If

                CompanyCode = Trim(txtComCode.Text)
                CompanyCode = AddBlank(5, CompanyCode & "", "L")
                EmpFName = rowData("InitialT") & "" & rowData("FNameT") & " " & rowData("LNameT") & ""
                EmpFName = AddBlank(58, EmpFName, "L")
                EmpTaxID = AddBlank(10, rowData("TaxID") & "", "L")
                EmpIdentId = AddBlank(13, rowData("identityID") & "", "L")

                EmpCode = EmpCode
                L = Len(EmpCode)
                n = 13 - L
                ' Codes up to 13 characters are right-padded with spaces; longer ones keep their
                ' first 13.
                If n >= 0 Then
                    EmpCode = AddBlank(13, EmpCode & "", "L")
                Else
                    EmpCode = Mid(EmpCode, 1, 13)
                End If

                EmpcodePF = EmpcodePF
                L = Len(EmpcodePF)
                n = 13 - L
                If n >= 0 Then
                    EmpcodePF = AddBlank(13, EmpcodePF & "", "L")
                Else
                    EmpcodePF = Mid(EmpcodePF, 1, 13)
                End If
                ' Formatting to two decimals and multiplying by 100 gives whole hundredths; 250.75
                ' becomes "25075", then WriteZero fills the left up to 10 characters.
                EmpPFstr = Format(Val(EmpPF), "0.00") * 100
                EmpPFstr = WriteZero(10 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)
                ComPFstr = Format(Val(ComPF), "0.00") * 100
                ComPFstr = WriteZero(10 - Len(Trim(ComPFstr))) & Trim(ComPFstr)

                strData = CompanyCode _
                & EmpcodePF _
                & EmpCode _
                & EmpFName _
                & DeptCode _
                & "     " _
                & EmpIdentId _
                & EmpPFstr _
                & ComPFstr _
                & EffDate _
                & strdate
                SW.WriteLine(strData)
                ' The log receives the 13-character padded PersonCode, trailing spaces included.
                SaveLogPF(rowData("PersonID"), EmpCode, CDbl(EmpPFstr), CDbl(ComPFstr), TmpcbBankType)
            Next

            SW.Close()
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
        Catch ex As Exception
            If SW IsNot Nothing Then SW.Close()
            MsgBox(Err.Description)
        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = OrigCulture
        End Try

    End Sub

    ''' <summary>
    ''' Pads or cuts the shared fields to the widths WritetoText writes; numeric-style codes are
    ''' filled on the left with WriteZero, and text codes on the right with WriteSpace.
    ''' </summary>
    Private Sub PrepareDetailData()
        Dim L As Integer
        Dim N As Integer
        L = Len(TranCode)
        ' N is the shortfall: "5" gets WriteZero(1) in front, while "123" gives N = -1 and is cut
        ' to "12".
        N = 2 - L
        If N >= 0 Then
            TranCode = WriteZero(N) & TranCode
        Else

            TranCode = Mid(TranCode, 1, 2)
        End If

        ComCode = Trim(txtComCode.Text)
        L = Len(ComCode)
        N = 2 - L
        If N >= 0 Then
            ComCode = WriteZero(N) & ComCode
        Else

            ComCode = Mid(ComCode, 1, 2)
        End If

        EmpCode = EmpCode
        L = Len(EmpCode)
        N = 10 - L
        If N >= 0 Then
            ' EmpCode is left-aligned in 10 characters; "A12" gets seven trailing spaces from
            ' WriteSpace.
            EmpCode = EmpCode & WriteSpace(N)
        Else
            EmpCode = Mid(EmpCode, 1, 10)
        End If

        L = Len(DeptCode)
        N = 8 - L
        If N >= 0 Then
            DeptCode = DeptCode & WriteSpace(N)
        Else
            DeptCode = Mid(DeptCode, 1, 8)
        End If

        ' RecCode takes a single character from TextBox1, and longer text keeps only its first
        ' character.
        RecCode = Trim(TextBox1.Text)
        L = Len(RecCode)
        N = 1 - L
        If N >= 0 Then
            RecCode = WriteZero(N) & RecCode
        Else
            RecCode = Mid(RecCode, 1, 1)
        End If

        L = Len(EmpIdentId)
        N = 13 - L
        If N >= 0 Then
            EmpIdentId = WriteZero(N) & EmpIdentId
        Else
            EmpIdentId = Mid(EmpIdentId, 1, 13)
        End If

        ' The tax id is first limited to 10 characters and widened to 13 further down, so anything
        ' past its tenth character is lost.
        L = Len(EmpTaxID)
        N = 10 - L
        If N >= 0 Then
            EmpTaxID = WriteZero(N) & EmpTaxID
        Else
            EmpTaxID = Mid(EmpTaxID, 1, 10)
        End If
        ' The total uses the same hundredths encoding, but at 11 characters like the two amount
        ' strings.
        TotalPF = EmpPF + ComPF
        ' Example: 1234.5 formats as "1234.50", times 100 gives 123450, and WriteZero fills the
        ' left up to 11 characters.
        EmpPFstr = Format(Val(EmpPF), "0.00") * 100


        EmpPFstr = WriteZero(11 - Len(Trim(EmpPFstr))) & Trim(EmpPFstr)

        ComPFstr = Format(Val(ComPF), "0.00") * 100
        ComPFstr = WriteZero(11 - Len(Trim(ComPFstr))) & Trim(ComPFstr)
        TotalPFstr = Format(Val(TotalPF), "0.00") * 100
        TotalPFstr = WriteZero(11 - Len(Trim(TotalPFstr))) & Trim(TotalPFstr)

        ' Repeats the 13-character identity step on a value already 13 wide, so its result does
        ' not change.
        L = Len(EmpIdentId)
        N = 13 - L
        If N >= 0 Then
            EmpIdentId = WriteZero(N) & EmpIdentId
        Else
            EmpIdentId = Mid(EmpIdentId, 1, 13)
        End If

        L = Len(EmpTaxID)
        N = 13 - L
        If N >= 0 Then
            EmpTaxID = WriteZero(N) & EmpTaxID
        Else
            EmpTaxID = Mid(EmpTaxID, 1, 13)
        End If
    End Sub

    ''' <summary>
    ''' "L" left-aligns by adding spaces on the right, and any other value right-aligns; AddBlank(5,
    ''' "AB", "L") gives "AB   ", AddBlank(5, "AB", "R") gives "   AB", and AddBlank(3, "ABCDE",
    ''' "L") gives "ABC".
    ''' </summary>
    Function AddBlank(ByVal TmpMax As Integer, ByVal TmpStr As String, _
                     ByVal TmpLR As String) As String
        Dim L As Integer
        Dim N As Integer

        ' Length is measured on the untrimmed text, so any surrounding spaces count toward the
        ' width.
        L = Len(TmpStr)
        N = TmpMax - L
        If N >= 0 Then
            If TmpLR = "L" Then
                TmpStr = TmpStr & Space(N)
            Else
                TmpStr = Space(N) & TmpStr
            End If
        Else
            TmpStr = Mid(TmpStr, 1, TmpMax)
        End If

        Return TmpStr
    End Function
End Class
