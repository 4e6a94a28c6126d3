' Builds one line of a bank file by walking the rows of TFormatBank, where each row describes one
' output field. A field's value comes first from DataField (a column of the employee record or the
' net salary), then from DataVar (dates, totals, form controls, derived account and branch codes),
' then from DataFix (a literal), and any of these that is not "-" replaces the one before it. The
' value is then scaled, padded or cut to FLenght and appended with the row's delimiter to the
' shared Line field, which this method never clears. Option Compare Text makes every string = and
' Select Case here case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Threading
Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    Private Sub GetLineBk()

        ' tmp is declared outside the loop and is not cleared per row, so a row whose DataField,
        ' DataVar and DataFix are all "-" starts formatting from the previous row's value.
        Dim tmp As String
        For Each drRecordBank As DataRow In dsFormatBank.Tables("TFormatBank").Rows
            Dim IValue As Integer = drRecordBank("FLenght")
            ' Concatenating with "" turns a DBNull column into an empty string, so missing format
            ' settings read as "" instead of failing.
            Dim DataType As String = drRecordBank("DataType") & ""
            Dim FFormat As String = Trim(drRecordBank("FFormat") & "")
            Dim FaLen As String = Trim(drRecordBank("Fdecimal") & "")
            Dim TypeYear As String = drRecordBank("TypeYear") & ""
            Dim PosRecord As String = drRecordBank("PosRecord") & ""
            Dim OrdDetail As String = drRecordBank("OrdDetail") & ""
            Dim Ord As String = drRecordBank("Ord") & ""

            ' "-" marks a row with no source column; such a row gets its value from DataVar or
            ' DataFix below.
            If drRecordBank("DataField") <> "-" Then
                ' When a report configuration is chosen, the amount comes from GetNetSalary. That
                ' call takes no arguments, so PersonID is set just before it. The result is cut to
                ' FLenght here, before the general padding step.
                If drRecordBank("DataField") = "Amount" And Trim(mccConfigReport.Text) <> "" Then
                    PersonID = drRecord("Personid")
                    tmp = GetNetSalary()

                    If IValue <> 0 Then
                        tmp = Mid(tmp, 1, IValue)
                    End If

                    TmpAmount = tmp
                Else
                    ' The column name can be swapped for an alternate one when the matching check
                    ' box is ticked for certain ChkCust values. Because the Acccom3 test runs
                    ' after the Acccom2 test, Acccom3 wins when both boxes are ticked.
                    Dim DataField As String = drRecordBank("DataField")
                    If Module1.ChkCust = "elnevio" And chkAccount2.Checked = True And drRecordBank("DataField") = "AccountNo" Then
                        DataField = "AccountNo2"
                    End If
                    If Module1.ChkCust = "telleFen" And chkAccount2.Checked = True And drRecordBank("DataField") = "AccountNo" Then
                        DataField = "AccountNo2"
                    End If
                    If Module1.ChkCust = "quaranex" And Acccom2.Checked = True And drRecordBank("DataField") = "AccountCom" Then
                        DataField = "AccountCom2quaranex"
                    End If
                    If Module1.ChkCust = "quaranex" And Acccom3.Checked = True And drRecordBank("DataField") = "AccountCom" Then
                        DataField = "AccountCom3quaranex"
                    End If
                    If Module1.ChkCust = "torvevio" And Acccom2.Checked = True And drRecordBank("DataField") = "AccountCom" Then
                        DataField = "AccountCom2quaranex"
                    End If
                    If Module1.ChkCust = "torvevio" And Acccom3.Checked = True And drRecordBank("DataField") = "AccountCom" Then
                        DataField = "AccountCom3quaranex"
                    End If
                    ' The company name comes from the typed client name when one is given, and
                    ' from the record column otherwise. Commas are removed from either source.
                    If drRecordBank("DataField") = "Company_NameE" Then
                        If txtClientname.Text = "" Then
                            tmp = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, DataField, "TRecordBank") & "")
                            tmp = Replace(tmp, ",", "")

                        Else
                            tmp = txtClientname.Text
                            tmp = Replace(tmp, ",", "")
                        End If

                    Else
                        ' For the listed ChkCust values the amount is always the net salary,
                        ' whatever the report configuration.
                        If drRecordBank("DataField") = "Amount" And (Module1.ChkCust = "welvelia" Or Module1.ChkCust = "aa" Or Module1.ChkCust = "meldetec" Or Module1.ChkCust = "compart" Or Module1.ChkCust = "Symemex" Or Module1.ChkCust = "ixvibex" Or Module1.ChkCust = "quaranex" Or Module1.ChkCust = "oblaren" Or Module1.ChkCust = "rex" Or Module1.ChkCust = "fenbenix" Or Module1.ChkCust = "garlarex" Or Module1.ChkCust = "elvivik") Then
                            PersonID = drRecord("Personid")
                            ' TmpCol gets a default only when it has no value yet, so a value set
                            ' earlier in the run is kept.
                            If TmpCol = Nothing Then
                                TmpCol = "'A0'"
                            End If
                            tmp = GetNetSalary()

                        Else
                            tmp = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, DataField, "TRecordBank") & "")
                            ' A typed company account replaces the column value for this one
                            ' ChkCust, and only when the text box is not empty.
                            If Module1.ChkCust = "miralin" And txtAcccom.Text <> "" And DataField = "AccountCom" Then
                                tmp = txtAcccom.Text
                            End If
                            ' For bank code 002 with its Column4 format, the amount is written in
                            ' hundredths without a dot. "1234.5" fails CDbl = CInt, becomes
                            ' "1234.50" and then 123450. A whole value such as "1234" just gets
                            ' "00" added, giving "123400".
                            If (mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART") Then
                                If drRecordBank("DataField") = "Amount" Then
                                    If CDbl(tmp) <> CInt(tmp) Then
                                        tmp = Format(Val(tmp), "0.00") * 100
                                    Else
                                        tmp = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, DataField, "TRecordBank") & "00")
                                    End If
                                End If
                            End If

                        End If
                    End If

                    ' A non-zero FLenght cuts the value to that many characters. Two bank formats
                    ' are exempt: code 017 leaves it whole, and code 014 leaves it whole but
                    ' records the amount.
                    If IValue <> 0 Then
                        If mccBankName.DropDownList.GetValue("Column1") & "" = "017" And mccBankName.DropDownList.GetValue("Column4") & "" = "PayLink Cheque" Then
                            tmp = tmp
                        ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "10 Million" Then
                            If drRecordBank("DataField") = "Amount" Then
                                TmpAmount = tmp
                            End If
                        Else
                            tmp = Mid(tmp, 1, IValue)
                        End If
                    End If
                    ' TmpAmount holds the amount text after any cutting. For example, FLenght 5
                    ' and "123456" leave "12345".
                    If drRecordBank("DataField") = "Amount" Then
                        TmpAmount = tmp
                    End If

                End If


            End If

            ' DataVar is read through daFormatBank rather than drRecordBank. This is why the loop
            ' calls DS_MoveNext after every row and DS_MoveFirst at the end.
            If drRecordBank("DataVar") <> "-" Then
                Select Case daFormatBank.DS_GetColum(Me, dsFormatBank, "DataVar", "TFormatBank")
                    Case "DateNow"
                        ' Uses whatever culture is current. Under th-TH the year is Buddhist, so
                        ' 2024 gives "67", not "24".
                        tmp = Format(Now, "yyMMdd")
                    Case "DateNow/"
                        ' "yyy" prints the full year, and "/" is replaced by the current culture's
                        ' date separator. For example, 7 May 2024 under en-US gives "2024/05/07".
                        tmp = Format(Now, "yyy/MM/dd")
                    Case "DateNow-"
                        ' 7 May 2024 gives "20240507" under en-US. Under th-TH the year follows
                        ' the Buddhist calendar.
                        tmp = Format(Now, "yyyMMdd")
                    Case "DateNowYYMM"
                        Dim FullCur As String = CultureInfo.CurrentCulture.Name()
                        If FullCur = "th-TH" Then
                            ' The culture read above is restored once the year is formatted.
                            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                        End If
                        ' Because th-TH is switched to en-US first, May 2024 gives "202405" there
                        ' as well. Other cultures are left as they are.
                        tmp = Format(Now, "yyyyMM")
                        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(FullCur)
                    Case "TimeNow"
                        tmp = Format(Now, "HHmmss")
                    Case "TimeNow:"
                        tmp = Format(Now, "HH:mm:ss")
                    Case "Charge"
                        ' Only the first character of the combo text is kept; the same holds for
                        ' ActiveMode, InputType, OutputType and AdviceForm.
                        tmp = Mid(cmbCharge.Text, 1, 1)
                    Case "ActiveMode"
                        tmp = Mid(cmbActiveMode.Text, 1, 1)
                    Case "SEQ"
                        tmp = Trim(SEQ)
                    Case "PayDate"
                        Dim FullCur As String = CultureInfo.CurrentCulture.Name()
                        ' TypeYear "C" forces en-US when the culture is th-TH. Any other TypeYear
                        ' forces th-TH when the culture is en-US. Other cultures are not switched
                        ' in either case, so their own calendar applies.
                        If TypeYear = "C" Then
                            If FullCur = "th-TH" Then
                                Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                            End If
                        Else
                            If FullCur = "en-US" Then
                                Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                            End If
                        End If
                        tmp = Format(Cal.Value, daFormatBank.DS_GetColum(Me, dsFormatBank, "FFormat", "TFormatBank"))

                        ' This second Format, which uses the row's own FFormat, gives the value
                        ' that is kept.
                        tmp = Format(Cal.Value, drRecordBank("FFormat"))
                        ' The culture is rebuilt from the name saved above, so the thread is back
                        ' to the same culture for the next fields.
                        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(FullCur)
                    Case "RecDate"
                        Dim FullCur As String = CultureInfo.CurrentCulture.Name()
                        If TypeYear = "C" Then
                            If FullCur = "th-TH" Then
                                Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                            End If
                        Else
                            If FullCur = "en-US" Then
                                Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                            End If
                        End If
                        ' Same culture handling as PayDate, but using the send date picker.
                        tmp = Format(cldSent.Value, daFormatBank.DS_GetColum(Me, dsFormatBank, "FFormat", "TFormatBank"))

                        tmp = Format(cldSent.Value, drRecordBank("FFormat"))
                        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(FullCur)

                    Case "Spaces"
                        ' The value is empty here; when FFormat is "" with Near "L", the padding
                        ' step below turns it into FLenght spaces.
                        tmp = ""
                    Case "TotalEmp"
                        tmp = Trim(TotalEmp)
                    Case "TotalAmount"
                        tmp = Trim(TotalAmount)
                        If (mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART") Then
                            ' Same hundredths rule as the per-record amount for bank code 002. For
                            ' example, a total of "5000" becomes "500000".
                            If CDbl(tmp) <> CInt(tmp) Then
                                tmp = Format(Val(tmp), "0.00") * 100
                            Else
                                tmp = Trim(TotalAmount & "00")
                            End If
                        End If
                    Case "TotalAmountNodot"
                        ' No dot is removed here; the decimals are dropped only if the row's
                        ' Fdecimal is "T".
                        tmp = Trim(TotalAmount)
                    Case "CompanyCode"
                        tmp = CompanyCode
                    Case "BranchCode"
                        tmp = BranchCode
                    Case "CodeSent"
                        ' Gives "9" when the Value of the send date picker differs from the Value
                        ' of the pay date picker, and a single space when they are equal.
                        If cldSent.Value <> Cal.Value Then
                            tmp = "9"
                        Else
                            tmp = " "
                        End If
                    Case "AccountCom"
                        tmp = drRecord("AccountCom")

                        If Module1.ChkCust = "miralin" And txtAcccom.Text <> "" Then
                            tmp = txtAcccom.Text
                        End If
                        ' Runs after the miralin override, so a typed account starting with "H"
                        ' also loses that letter.
                        If Mid(tmp, 1, 1) = "H" Then
                            tmp = Mid(tmp, 2, Len(tmp))
                        End If
                        ' For bank code 027 with its Column4 format, the branch code text is put
                        ' in front, so "0123" with branch "001" gives "0010123".
                        If mccBankName.DropDownList.GetValue("Column1") & "" = "027" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media CashPro" Then
                            tmp = txtBranchCode.Text & tmp
                        End If
                    Case "BranchBankEmp"

                        ' Takes the first three characters of the employee account, using the
                        ' alternate account for two ChkCust values when the box is ticked.
                        If Module1.ChkCust = "elnevio" And chkAccount2.Checked = True Then
                            tmp = Mid(drRecord("AccountNo2"), 1, 3)
                        ElseIf Module1.ChkCust = "telleFen" And chkAccount2.Checked = True Then
                            tmp = Mid(drRecord("AccountNo2"), 1, 3)
                        Else
                            tmp = Mid(drRecord("AccountNo"), 1, 3)
                        End If

                    Case "ReceiveAccount"
                        If Module1.ChkCust = "elnevio" And chkAccount2.Checked = True Then
                            ' The receiving account is cut according to the employee's
                            ' BankNameCode. With "1234567890123456", code 028 joins characters 3–7
                            ' and 9–14 into "34567901234". Code 030 drops the first four
                            ' characters. Codes 031 and 008 drop the first character. Any other
                            ' code keeps the whole account.
                            Select Case drRecord("BankNameCode")
                                Case "028"
                                    tmp = Mid(drRecord("AccountNo2"), 3, 5) + Mid(drRecord("AccountNo2"), 9, 6)
                                Case "030"
                                    tmp = Mid(drRecord("AccountNo2"), 5, Len(drRecord("AccountNo2")))
                                Case "031", "008"
                                    tmp = Mid(drRecord("AccountNo2"), 2, Len(drRecord("AccountNo2")))
                                Case Else
                                    tmp = drRecord("AccountNo2")

                            End Select
                        ElseIf Module1.ChkCust = "telleFen" And chkAccount2.Checked = True Then
                            Select Case drRecord("BankNameCode")
                                Case "028"
                                    tmp = Mid(drRecord("AccountNo2"), 3, 5) + Mid(drRecord("AccountNo2"), 9, 6)
                                Case "030"
                                    tmp = Mid(drRecord("AccountNo2"), 5, Len(drRecord("AccountNo2")))
                                Case "031", "008"
                                    tmp = Mid(drRecord("AccountNo2"), 2, Len(drRecord("AccountNo2")))
                                Case Else
                                    tmp = drRecord("AccountNo2")
                            End Select
                        Else
                            Select Case drRecord("BankNameCode")
                                Case "028"
                                    tmp = Mid(drRecord("AccountNo"), 3, 5) + Mid(drRecord("AccountNo"), 9, 6)
                                Case "030"
                                    tmp = Mid(drRecord("AccountNo"), 5, Len(drRecord("AccountNo")))
                                Case "031", "008"
                                    tmp = Mid(drRecord("AccountNo"), 2, Len(drRecord("AccountNo")))
                                Case Else
                                    tmp = drRecord("AccountNo")
                            End Select
                        End If
                    Case "ReceiveBranch"

                        ' Branch codes are derived only when BankNameType is "T"; every other type
                        ' gets "0001".
                        If drRecord("BankNameType") = "T" Then
                            If drRecord("BankNameCode") = "012" Then
                                If Module1.ChkCust = "elnevio" And chkAccount2.Checked = True Then
                                    tmp = "0" & Mid(drRecord("AccountNo2"), 1, 3)
                                ElseIf Module1.ChkCust = "telleFen" And chkAccount2.Checked = True Then
                                    tmp = "0" & Mid(drRecord("AccountNo2"), 1, 3)
                                Else
                                    tmp = "0" & Mid(drRecord("AccountNo"), 1, 3)
                                End If
                            Else
                                ' The later tests override the default "0" plus the first three
                                ' characters. For example, code 030 with the 12-character
                                ' "123456789012" gives "9991", and code 067 gives "1234".
                                If Module1.ChkCust = "elnevio" And chkAccount2.Checked = True Then
                                    tmp = "0" & Mid(drRecord("AccountNo2"), 1, 3)
                                    If drRecord("BankNameCode") = "030" And drRecord("AccountNo2").ToString.Length = 12 Then
                                        tmp = "999" & Mid(drRecord("AccountNo2"), 1, 1)
                                    End If
                                    If drRecord("BankNameCode") = "022" Then
                                        tmp = "0" & Mid(drRecord("AccountNo2"), 3, 3)
                                    End If
                                    If drRecord("BankNameCode") = "067" Then
                                        tmp = Mid(drRecord("AccountNo2"), 1, 4)

                                    End If
                                ElseIf Module1.ChkCust = "telleFen" And chkAccount2.Checked = True Then
                                    tmp = "0" & Mid(drRecord("AccountNo2"), 1, 3)
                                    If drRecord("BankNameCode") = "030" And drRecord("AccountNo2").ToString.Length = 12 Then
                                        tmp = "999" & Mid(drRecord("AccountNo2"), 1, 1)
                                    End If

                                    If drRecord("BankNameCode") = "022" Then
                                        tmp = "0" & Mid(drRecord("AccountNo2"), 3, 3)
                                    End If
                                    If drRecord("BankNameCode") = "067" Then
                                        tmp = Mid(drRecord("AccountNo2"), 1, 4)
                                    End If

                                Else
                                    tmp = "0" & Mid(drRecord("AccountNo"), 1, 3)
                                    If drRecord("BankNameCode") = "030" And drRecord("AccountNo").ToString.Length = 12 Then
                                        tmp = "999" & Mid(drRecord("AccountNo"), 1, 1)
                                    End If

                                    If drRecord("BankNameCode") = "022" Then
                                        ' 022 takes three characters, as in the AccountNo2
                                        ' branches, so "1234567890" gives "0345".
                                        tmp = "0" & Mid(drRecord("AccountNo"), 3, 3)
                                    End If
                                    If drRecord("BankNameCode") = "067" Or drRecord("BankNameCode") = "069" Then
                                        tmp = Mid(drRecord("AccountNo"), 1, 4)
                                    End If

                                End If
                            End If

                        Else
                            tmp = "0001"
                        End If

                        ' The bank-format rules that follow run after the branch is derived, so
                        ' they see or replace that value. Code 027 only adds BankNameCode in
                        ' front: "014" with "0123" gives "0140123".
                        If (mccBankName.DropDownList.GetValue("Column1") & "" = "027" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media CashPro") Then
                            tmp = drRecord("BankNameCode") & tmp
                        End If
                        ' For bank code 018 with its Column4 format, the branch is derived again
                        ' from AccountNo, ignoring BankNameType and the alternate account, and
                        ' BankNameCode is put in front.
                        If (mccBankName.DropDownList.GetValue("Column1") & "" = "018" And mccBankName.DropDownList.GetValue("Column4") & "" = "SMAR&TS") Then
                            tmp = "0" & Mid(drRecord("AccountNo"), 1, 3)
                            If drRecord("BankNameCode") = "030" And drRecord("AccountNo").ToString.Length = 12 Then
                                tmp = "999" & Mid(drRecord("AccountNo"), 1, 1)
                            End If

                            If drRecord("BankNameCode") = "022" Then
                                tmp = "0" & Mid(drRecord("AccountNo"), 3, 3)
                            End If
                            If drRecord("BankNameCode") = "067" Or drRecord("BankNameCode") = "069" Then
                                tmp = Mid(drRecord("AccountNo"), 1, 4)
                            End If
                            tmp = drRecord("BankNameCode") & tmp

                        End If

                        ' For bank code 008 with its Column4 format, the branch is always "0" plus
                        ' the first three account characters, with BankNameCode in front. This
                        ' discards the per-bank cases above.
                        If (mccBankName.DropDownList.GetValue("Column1") & "" = "008" And mccBankName.DropDownList.GetValue("Column4") & "" = "GDFF") Then
                            tmp = "0" & Mid(drRecord("AccountNo"), 1, 3)

                            tmp = drRecord("BankNameCode") & tmp

                        End If
                        If (mccBankName.DropDownList.GetValue("Column1") & "" = "079" And mccBankName.DropDownList.GetValue("Column4") & "" = "Smart Credit") Then
                            tmp = drRecord("BankNameCode") & tmp
                        End If
                    Case "InputType" : tmp = Mid(cmbInputType.Text, 1, 1)
                    Case "OutputType" : tmp = Mid(cmbOutputType.Text, 1, 1)
                    Case "AdviceForm" : tmp = Mid(cmbAdviceForm.Text, 1, 1)
                    Case "@" : tmp = ""
                    ' Trim returns text, which is converted to a number for the arithmetic. For
                    ' example, 10 employees give 22.
                    Case "TotalRecord" : tmp = Trim(TotalEmp) * 2 + 2
                    Case "CompanyName"
                        tmp = ModulClass.CompanyNameE
                        ' Each comma in the company name is written as "?,". For example, "A, B"
                        ' becomes "A?, B".
                        If tmp.IndexOf(",") > -1 Then
                            tmp = tmp.Replace(",", "?,")
                        End If
                    Case "Hexagon"
                        tmp = Hexagon
                    Case "HSBCnet"
                        tmp = Hsbcnet
                    Case "Authorization"
                        tmp = Authorization
                    Case "FileReference"
                        Dim FullCur As String = CultureInfo.CurrentCulture.Name()
                        ' As with DateNowYYMM, the culture is restored after this field and after
                        ' Ref.
                        If FullCur = "th-TH" Then
                            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                        End If
                        ' The company code followed by today's date, for example "C01" with 7 May
                        ' 2024 gives "C0120240507".
                        tmp = CompanyCode & Format(Now, "yyyyMMdd")
                        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(FullCur)

                    Case "Ref"
                        Dim FullCur As String = CultureInfo.CurrentCulture.Name()
                        If FullCur = "th-TH" Then
                            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                        End If
                        tmp = Trim$(txtBranchCode.Text) & "" & Format(Now, "yyyyMMdd")
                        Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(FullCur)
                    Case "ProductCode"
                        tmp = Trim$(txtBranchCode.Text)
                    Case "Ref1"
                        ' SEQ minus one is added after the branch code, so SEQ 5 with branch "001"
                        ' gives "0014".
                        tmp = Trim$(txtBranchCode.Text) & Trim$(SEQ - 1)
                    Case "SEQQ"
                        tmp = Trim$(SEQ - 1)
                    Case "Referance"
                        tmp = txtComCode.Text
                    Case "DebitAccount"
                        ' Only this exact combo text gives "CA"; any other text, including an
                        ' empty one, gives "SA".
                        If ComboBox1.Text = "CA (Current Account)" Then
                            tmp = "CA"
                        Else
                            tmp = "SA"
                        End If
                    Case "DebitAccountSub"
                        If ComboBox1.Text = "CA (Current Account)" Then
                            tmp = "00"
                        Else
                            tmp = "OR"
                        End If
                    Case "BatchRef"
                        ' The month is not zero-padded, and DateTime.Year is always Gregorian. For
                        ' example, May 2024 gives "Salary5-2024" under any culture.
                        tmp = "Salary" & Cal.Value.Date.Month & "-" & Cal.Value.Date.Year

                    Case "CompanyEFT"
                        tmp = BranchCode
                    Case "TranRefNum"
                        ' The yyyy part follows the current culture.
                        tmp = Format(Now, "yyyyMMdd") & Trim$(SEQ - 1)
                    Case "FileName"
                        tmp = txtFileName.Text
                End Select

            End If

            ' "@" forces an empty value and any other non-"-" text is used literally. This
            ' overrides both DataField and DataVar.
            If drRecordBank("DataFix") = "@" Then
                tmp = ""
            ElseIf drRecordBank("DataFix") <> "-" Then
                tmp = drRecordBank("DataFix") & ""
            End If

            ' Fdecimal "T" writes the value in hundredths without a dot, so "1234.5" becomes
            ' 123450. Otherwise a numeric row with FDot "Y" keeps two decimals, giving "1234.50".
            If FaLen = "T" Then
                tmp = Format(Val(tmp), "0.00") * 100
            ElseIf drRecordBank("DataType") = "N" And drRecordBank("FDot") = "Y" Then
                tmp = Format(Val(tmp), "0.00")
            End If

            ' Date-type rows skip padding and are appended exactly as formatted above.
            If DataType <> "D" Then
                Select Case FFormat
                    Case "0"
                        ' With FFormat "0" and Near "L", zeros are added after the value, so
                        ' FLenght 6 and "12" give "120000". For bank code 017 outside its cheque
                        ' format, the listed three-character values get a fixed suffix instead.
                        If drRecordBank("Near") & "" = "L" Then
                            If mccBankName.DropDownList.GetValue("Column1") = "017" And mccBankName.DropDownList.GetValue("Column4") <> "PayLink Cheque" Then
                                Select Case tmp
                                    Case "005", "008", "010", "017", "018", "026", "027", "028", "031", "032", "034", "039", "066", "071", "073"
                                        tmp = Trim(tmp) & "0001"
                                    Case "045"
                                        tmp = Trim(tmp) & "0010"
                                    Case Else
                                        tmp = Trim(tmp) & WriteZero(IValue - Len(Trim(tmp)))
                                End Select
                            Else
                                tmp = Trim(tmp) & WriteZero(IValue - Len(Trim(tmp)))
                            End If
                        ElseIf drRecordBank("Near") & "" = "R" Then
                            ' With Near "R", zeros are added in front, so FLenght 6 and "12" give
                            ' "000012". A value longer than FLenght is not cut, because WriteZero
                            ' returns "" for a negative count.
                            tmp = WriteZero(IValue - Len(Trim(tmp))) & Trim(tmp)
                        Else
                            ' Here Near holds a position, and FFormat is inserted before that
                            ' character when the value is not already IValue long. For example,
                            ' Near 3 and "12345" give "120345".
                            If Len(Trim(tmp)) <> IValue Then
                                tmp = Mid(tmp, 1, drRecordBank("Near") - 1) & FFormat & Mid(tmp, drRecordBank("Near"), Len(tmp))
                            End If
                        End If
                    Case ""
                        If drRecordBank("Near") & "" = "L" Then
                            ' A zero FLenght and the listed bank formats leave the value unpadded.
                            ' The GoTo for code 031 lands where the Select would end anyway, so
                            ' its effect is the same.
                            If IValue = 0 Then
                                tmp = tmp
                            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "017" And mccBankName.DropDownList.GetValue("Column4") & "" = "PayLink Cheque" Then
                                tmp = tmp
                            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "027" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media CashPro" Then
                                tmp = tmp
                            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "031" And (mccBankName.DropDownList.GetValue("Column4") & "" = "iFile" Or mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay") Then
                                GoTo J
                            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "027" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media CashPro(EFD)" Then
                                tmp = tmp
                            Else
                                ' Pads with spaces to IValue characters; a longer value (DataVar
                                ' and DataFix values are never cut to FLenght) is cut to its first
                                ' IValue.
                                tmp = Mid(tmp & Space(IValue), 1, IValue)
                            End If
                        ElseIf drRecordBank("Near") & "" = "R" Then
                            ' Right-aligns with spaces. Math.Max keeps the count at zero or more,
                            ' since Space rejects a negative length, so a longer value is kept
                            ' whole.
                            tmp = Space(Math.Max(0, IValue - Len(tmp))) & tmp
                        Else

                        End If
                    ' "*" leaves the value as is, and so does any FFormat not listed here.
                    Case "*"
                        tmp = tmp
                End Select

            End If
' This label is reached by every row; the GoTo only skips the rest of the padding step.
J:
            ' For bank code 017's cheque format, "@" follows the delimiter, so "," gives ",@" and
            ' no delimiter gives "@". Trim drops a delimiter made only of spaces.
            If (mccBankName.DropDownList.GetValue("Column1") & "" = "017" And mccBankName.DropDownList.GetValue("Column4") & "" = "PayLink Cheque") Then
                Line = Line & tmp & Trim(drRecordBank("FDelimitd") & "" & "@")
            Else

                Line = Line & tmp & Trim(drRecordBank("FDelimitd") & "")
            End If

            ' Moves daFormatBank to the next row so the DataVar and FFormat reads stay on the row
            ' being formatted.
            daFormatBank.DS_MoveNext(Me, dsFormatBank, "TFormatBank")
        Next
        ' Leaves daFormatBank on its first row, ready for the next call that builds a line.
        daFormatBank.DS_MoveFirst(Me, dsFormatBank, "TFormatBank")
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA.
    Public Function WriteZero(ByVal cnt As Integer)
        ' Builds cnt zeros by repeated concatenation, so cnt 3 gives "000". A cnt of zero or less
        ' never enters the loop and gives "", which is why the padding above neither pads nor cuts
        ' a value that is already too long.
        Dim Str As String = ""
        For i As Integer = 1 To cnt
            Str = Str & "0"
        Next
        Return Str
    End Function
End Class
