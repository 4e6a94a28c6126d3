' Builds one line of a bank disk file by walking the TFormatBank layout rows in order and
' appending one formatted field per row, plus that row's FDelimitd text, to the shared Line
' string. Each field starts from the record column named in DataField or from GetNetSalary. A
' computed DataVar value may then replace it, and after that a DataFix constant, before the field
' is scaled, padded or cut. The bank and file type chosen in mccBankName, the ChkCust value and
' many form controls switch these rules per field. Option Compare Text makes every = and Select
' Case string test here case-insensitive.
Option Compare Text

Partial Public Class frmDiskBank
    Inherits Form

#Region "Function Print Dsik"

    Private Sub GetLine()
        Dim Near, Ddigit, PadAmount, Ret As String
        Dim strData, Column As String
        Dim nSpaces, Flen As Integer
        Dim strTmp, strTmp1, strTmp2 As String
        Dim LineX, LineR, FormO As Integer
        ' rdType, TmpAddress and TmpAddress2 are locals, so they start as Nothing on each call but
        ' keep their values from one loop pass to the next. A layout row can therefore leave data
        ' for a later row, such as the Type row for Email/Tel fields, or CompanyAddress1 for
        ' CompanyAddress2 to 4.
        Dim Value, TmpAddress, TmpAddress2, rdType, strName As String
        Dim drSelect() As DataRow

        ' drFormatBank walks the layout rows directly, but the DataVar key and the date pattern
        ' for PayDate/RecDate are read through the daFormatBank cursor. That cursor is advanced
        ' once per pass by DS_MoveNext and reset by DS_MoveFirst at both exits, so it names the
        ' same row only when it starts on the first one.
        For Each drFormatBank As DataRow In dsFormatBank.Tables("TFormatBank").Rows
            ' Applies only to 031 / iFile_Prompay detail rows. A BATHDR field with a zero Amount
            ' abandons the line. Exit Sub returns at once, so no further fields are appended,
            ' TmpAmount is 0, and daFormatBank is rewound to the first layout row before
            ' returning.
            If mccBankName.DropDownList.GetValue("Column1") & "" = "031" And mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay" And Trim(drFormatBank("PosRecord") & "") = "D" Then
                If Trim(drFormatBank("DataFix") & "") = "BATHDR" Then
                    strData = "Amount"
                    Value = daRecordBank.DS_GetColum(Me, dsRecordBank, strData, "TRecordBank") & ""
                    Value = Trim(Value)
                    ' Value is a String compared with the number 0, so it is converted to a number
                    ' first; "0" and "0.00" both count as zero and end the line here.
                    If Value = 0 Then
                        TmpAmount = 0
                        daFormatBank.DS_MoveFirst(Me, dsFormatBank, "TFormatBank")
                        Exit Sub

                    Else
                        TmpAmount = Value
                    End If
                End If
            End If
            ' An FLenght of 0 means no length limit, and the cuts after the DataField step are
            ' skipped when Flen is 0.
            Flen = drFormatBank("FLenght")
            Ddigit = drFormatBank("DataType") & ""
            ' Ret holds FFormat, which picks the padding at the end: "0" for WriteZero fill, empty
            ' for space fill, "*" for none. Date rows keep their date pattern here, which matches
            ' none of those cases, so a formatted date is appended without padding.
            Ret = Trim(drFormatBank("FFormat") & "")
            ' PadAmount holds Fdecimal. "T" makes the value be multiplied by 100 near the end, and
            ' lets the 10 Million cut keep one extra character.
            PadAmount = Trim(drFormatBank("Fdecimal") & "")
            ' strTmp holds TypeYear. "C" switches a th-TH thread to en-US for PayDate and RecDate,
            ' and any other value switches an en-US thread to th-TH.
            strTmp = drFormatBank("TypeYear") & ""
            Column = drFormatBank("PosRecord") & ""
            strTmp1 = drFormatBank("OrdDetail") & ""
            strTmp2 = drFormatBank("Ord") & ""
            ' A DataField of "-" means the row takes nothing from the record. Value is not cleared
            ' between rows, so it keeps what the previous row left unless DataVar or DataFix sets
            ' it.
            If drFormatBank("DataField") <> "-" Then
                ' The first three branches read the amount from GetNetSalary instead of the
                ' record. This happens when a report configuration is chosen in MccConfigReport,
                ' or for obvetia or galvevex with chkobvetia ticked. PersonID is set from drRecord
                ' just before each call, and the result is cut to Flen and kept in TmpAmount.
                If drFormatBank("DataField") = "Amount" And Not Trim(MccConfigReport.Text) = "" Then
                    PersonID = drRecord("Personid")
                    Value = GetNetSalary()
                    If Flen = 0 Then
                    Else
                        Value = Mid(Value, 1, Flen)
                    End If
                    TmpAmount = Value
                ElseIf drFormatBank("DataField") = "Amount" And ChkCust = "obvetia" And chkobvetia.Checked = True Then
                    PersonID = drRecord("Personid")
                    Value = GetNetSalary()
                    If Flen = 0 Then
                    Else
                        Value = Mid(Value, 1, Flen)
                    End If
                    TmpAmount = Value
                ElseIf drFormatBank("DataField") = "Amount" And ChkCust = "galvevex" And chkobvetia.Checked = True Then
                    PersonID = drRecord("Personid")
                    Value = GetNetSalary()
                    If Flen = 0 Then
                    Else
                        Value = Mid(Value, 1, Flen)
                    End If
                    TmpAmount = Value
                Else
                    ' strData starts as the DataField name and may be swapped for another column
                    ' by the customer and bank rules below before the record is read.
                    strData = drFormatBank("DataField")
                    ' These remaps run in order and the last match wins. For quaranex or torvevio
                    ' with both Acccom2 and Acccom3 checked, the Acccom3 column is read. torvevio
                    ' reads the same quaranex columns.
                    If ChkCust = "elnevio" And chkAccount2.Checked = True And drFormatBank("DataField") = "AccountNo" Then
                        strData = "AccountNo2"
                    End If
                    If ChkCust = "telleFen" And chkAccount2.Checked = True And drFormatBank("DataField") = "AccountNo" Then
                        strData = "AccountNo2"
                    End If
                    If ChkCust = "quaranex" And Acccom2.Checked = True And drFormatBank("DataField") = "AccountCom" Then
                        strData = "AccountCom2quaranex"
                    End If
                    If ChkCust = "quaranex" And Acccom3.Checked = True And drFormatBank("DataField") = "AccountCom" Then
                        strData = "AccountCom3quaranex"
                    End If
                    If ChkCust = "torvevio" And Acccom2.Checked = True And drFormatBank("DataField") = "AccountCom" Then
                        strData = "AccountCom2quaranex"
                    End If
                    If ChkCust = "torvevio" And Acccom3.Checked = True And drFormatBank("DataField") = "AccountCom" Then
                        strData = "AccountCom3quaranex"
                    End If
                    ' Runs after the elnevio and telleFen remaps. For 031 / iFile_Prompay without
                    ' ChkCiti, the AccountNo field becomes Tel when ChkNation is true and
                    ' identityid otherwise, even if AccountNo2 was chosen above.
                    If ChkCiti.Checked = False And mccBankName.DropDownList.GetValue("Column1") & "" = "031" And mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay" And drFormatBank("DataField") = "AccountNo" Then
                        If drRecord("ChkNation") = True Then
                            strData = "Tel"
                        Else
                            strData = "identityid"
                        End If

                    End If
                    ' Company_NameE comes from txtClientname when it has text, otherwise from the
                    ' record. Commas are removed either way, so "Alpha, Ltd" becomes "Alpha Ltd".
                    If drFormatBank("DataField") = "Company_NameE" Then
                        If txtClientname.Text = "" Then
                            Value = daRecordBank.DS_GetColum(Me, dsRecordBank, strData, "TRecordBank") & ""
                            Value = Trim(Value)
                            Value = Replace(Value, ",", "")
                        Else
                            Value = txtClientname.Text
                            Value = Replace(Value, ",", "")
                        End If

                        ' Under ChkCiti with PayLink Cheque the name is blanked whatever its
                        ' source.
                        If ChkCiti.Checked = True And mccBankName.DropDownList.GetValue("Column4") = "PayLink Cheque" Then
                            Value = ""
                        End If
                    Else
                        ' For these twelve ChkCust values the amount comes from GetNetSalary
                        ' rather than the record. TmpCol is given "'A0'" only when it has no value
                        ' yet. GetNetSalary takes no arguments, so PersonID and TmpCol are what
                        ' this method sets up before calling it.
                        If drFormatBank("DataField") = "Amount" And (ChkCust = "tyt" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "compart" Or ChkCust = "Symemex" Or ChkCust = "apec" Or ChkCust = "quaranex" Or ChkCust = "mocap" Or ChkCust = "rex" Or ChkCust = "fenbenix" Or ChkCust = "garlarex" Or ChkCust = "elvivik") Then
                            PersonID = drRecord("Personid")

                            If TmpCol = Nothing Then
                                TmpCol = "'A0'"
                            End If

                            Value = GetNetSalary()
                        Else

                            ' Default path: the column named by strData in the current
                            ' dsRecordBank row, trimmed. This source is separate from drRecord,
                            ' which the DataVar rules read directly.
                            Value = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, strData, "TRecordBank") & "")
                            ' miralin with text in txtAcccom replaces the company account read
                            ' from the record.
                            If ChkCust = "miralin" And Not txtAcccom.Text = "" And strData = "AccountCom" Then
                                Value = txtAcccom.Text
                            End If

                            If mccBankName.DropDownList.GetValue("Column1") & "" = "014" And (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then

                                ' On these 014 layouts the Type row sets rdType and must come
                                ' earlier in the layout. "S" blanks Email, "E" blanks Tel, "N"
                                ' blanks both, and with no earlier Type row both stay as read.
                                ' Dashes and spaces are then dropped, so "081-234 5678" becomes
                                ' "0812345678".
                                If strData = "Email" Or strData = "Tel" Then
                                    Select Case rdType
                                        Case "S"
                                            If strData = "Email" Then
                                                Value = ""
                                            End If
                                        Case "E"
                                            If strData = "Tel" Then
                                                Value = ""
                                            End If
                                        Case "N"
                                            Value = ""
                                    End Select
                                    Value = Value.Replace("-", "")
                                    Value = Value.Replace(" ", "")
                                End If
                            End If

                            ' For 017 PayLink Cheque with ChkCiti, the AccountNo field is re-read
                            ' from Tel or IdentityID when ChkPP is ticked, with rbTel choosing
                            ' between them. Otherwise it is re-read from AccountNo itself,
                            ' replacing any remap made above.
                            If mccBankName.DropDownList.GetValue("Column1") & "" = "017" And mccBankName.DropDownList.GetValue("Column4") & "" = "PayLink Cheque" And ChkCiti.Checked = True Then
                                If drFormatBank("DataField") = "AccountNo" Then
                                    If ChkPP.Checked = True Then
                                        If rbTel.Checked = True Then
                                            strData = "Tel"
                                        Else
                                            strData = "IdentityID"
                                        End If
                                    Else
                                        strData = "AccountNo"
                                    End If

                                    Value = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, strData, "TRecordBank") & "")
                                End If
                            End If

                            ' And binds tighter than Or, so this is (002 and SMART) or (008 and
                            ' GDFF). Amounts become whole cents: "1234.5" differs from its CInt
                            ' 1234, so it is formatted "1234.50" and multiplied by 100 to give
                            ' "123450". "1234" equals its CInt and gets "00" appended to the
                            ' re-read column, giving "123400".
                            If mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART" Or mccBankName.DropDownList.GetValue("Column1") = "008" And mccBankName.DropDownList.GetValue("Column4") = "GDFF" Then
                                If drFormatBank("DataField") = "Amount" Then
                                    If Value <> CInt(Value) Then
                                        Value = Format(Val(Value), "0.00") * 100
                                    Else
                                        Value = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, strData, "TRecordBank") & "00")
                                    End If

                                End If
                            End If
                        End If



                    End If

                    ' Cuts the field to Flen characters, except for 017 PayLink Cheque, which is
                    ' kept whole.
                    If Flen = 0 Then
                    Else
                        If mccBankName.DropDownList.GetValue("Column1") & "" = "017" And mccBankName.DropDownList.GetValue("Column4") & "" = "PayLink Cheque" Then
                            Value = Value
                        Else
                            ' 10 Million amounts with PadAmount "T" keep one extra character
                            ' because the decimal point is removed later by the ×100 step. With
                            ' Flen 7, "12345.67" keeps all 8 characters and ends as "1234567".
                            If mccBankName.DropDownList.GetValue("Column4") = "10 Million" And PadAmount = "T" Then
                                Value = Mid(Value, 1, Flen + 1)
                            Else
                                Value = Mid(Value, 1, Flen)
                            End If
                        End If

                    End If

                    ' TmpAmount keeps the record amount after the cut, before the ×100 or padding
                    ' steps below.
                    If drFormatBank("DataField") = "Amount" Then
                        TmpAmount = Value
                    End If

                End If
            End If
            If drFormatBank("DataVar") <> "-" Then
                ' Computed values overwrite whatever the DataField step produced. Unmatched keys
                ' leave Value as it was.
                Dim ColCal = daFormatBank.DS_GetColum(Me, dsFormatBank, "DataVar", "TFormatBank")
                If ColCal = "DateNow" Then
                    ' DateNow, DateNow/ and DateNow- format the current time in the thread's
                    ' culture as it stands. They do not switch culture the way DateNowYYMM does.
                    Value = Format(Now, "yyMMdd")
                ElseIf ColCal = "DateNow/" Then
                    ' "yyy" gives the year with at least three digits, and "/" is the current
                    ' culture's date separator.
                    Value = Format(Now, "yyy/MM/dd")
                ElseIf ColCal = "DateNow-" Then
                    Value = Format(Now, "yyyMMdd")
                ElseIf ColCal = "DateNowYYMM" Then
                    ' Under th-TH the default calendar is the Thai Buddhist one, so the year would
                    ' not be Gregorian; switching to en-US gives a Gregorian "yyyyMM". The culture
                    ' is restored after the value is formatted. FileReference, Ref, CusRef,
                    ' BatchMRI and Anywhere_Ref do the same.
                    Dim savedCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name

                    If savedCulture = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                    End If
                    Value = Format(Now, "yyyyMM")
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(savedCulture)
                ElseIf ColCal = "TimeNow" Then
                    Value = Format(Now, "HHmmss")
                ElseIf ColCal = "TimeNow:" Then
                    Value = Format(Now, "HH:mm:ss")
                ElseIf ColCal = "Charge" Then
                    ' Charge, ActiveMode, InputType, OutputType and AdviceForm each take only the
                    ' first character of the chosen combo text.
                    Value = Mid(cmbCharge.Text, 1, 1)
                ElseIf ColCal = "ActiveMode" Then
                    Value = Mid(cmbActiveMode.Text, 1, 1)
                ElseIf ColCal = "SEQ" Then
                    ' SEQ is used as is here. Ref1, SEQQ, TranRefNum, TranRefCode and
                    ' ComTranRefNum use SEQ - 1, so SEQ 5 gives "4" there.
                    Value = Trim(SEQ)

                ElseIf ColCal = "PayDate" Then

                    Dim savedCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name

                    ' Other cultures than th-TH and en-US are left as they are. The saved culture
                    ' is restored right after formatting.
                    If strTmp = "C" Then
                        If savedCulture = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                        End If
                    Else
                        If savedCulture = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                        End If
                    End If

                    ' The row's own FFormat is the date pattern. PayDate formats the pay date from
                    ' Cal, and RecDate the sent date from cldSent, each in that pattern.
                    Value = Format(Cal.Value, daFormatBank.DS_GetColum(Me, dsFormatBank, "FFormat", "TFormatBank"))
                    Value = Format(Cal.Value, drFormatBank("FFormat"))
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(savedCulture)
                ElseIf ColCal = "RecDate" Then
                    Dim savedCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name

                    If strTmp = "C" Then
                        If savedCulture = "th-TH" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                        End If
                    Else
                        If savedCulture = "en-US" Then
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                        End If
                    End If

                    Value = Format(cldSent.Value, daFormatBank.DS_GetColum(Me, dsFormatBank, "FFormat", "TFormatBank"))
                    Value = Format(cldSent.Value, drFormatBank("FFormat"))
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(savedCulture)
                ElseIf ColCal = "Spaces" Then
                    ' Spaces and "@" give an empty value, which the padding step then fills to
                    ' Flen when the row pads with spaces.
                    Value = ""
                ElseIf ColCal = "TotalEmp" Then
                    Value = Trim(TotalEmp)
                ElseIf ColCal = "TotalAmount" Then

                    ' On 002 SMART and 008 GDFF, TotalAmount follows the same whole-cents rule as
                    ' the record amount. TotalAmountNodot is the plain trimmed total, left to
                    ' PadAmount for any scaling.
                    Value = Trim(TotalAmount)

                    If mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART" Or mccBankName.DropDownList.GetValue("Column1") = "008" And mccBankName.DropDownList.GetValue("Column4") = "GDFF" Then
                        If Value <> CInt(Value) Then
                            Value = Format(Val(Value), "0.00") * 100
                        Else
                            Value = Trim(TotalAmount & "00")
                        End If
                    End If
                ElseIf ColCal = "TotalAmountNodot" Then
                    Value = Trim(TotalAmount)

                ElseIf ColCal = "CompanyCode" Then
                    Value = CompanyCode
                ElseIf ColCal = "BranchCode" Then
                    Value = BranchCode
                ElseIf ColCal = "CodeSent" Then
                    ' CodeSent is "9" when the sent date differs from the pay date and a single
                    ' space when they are equal. The DateTime values are compared whole, times
                    ' included.
                    If cldSent.Value <> Cal.Value Then
                        Value = "9"
                    Else
                        Value = " "
                    End If
                ElseIf ColCal = "AccountCom" Then
                    ' A leading "H" is dropped, so "H1234567" gives "1234567". The selected bank
                    ' may then prefix the branch code (027 Media CashPro) or "0" (011 Media
                    ' Clearing), while 045 Payroll replaces the value with txtAcccom text plus
                    ' "THB".
                    Value = drRecord("AccountCom")
                    If ChkCust = "miralin" And Not txtAcccom.Text = "" Then
                        Value = txtAcccom.Text
                    End If
                    If Mid(Value, 1, 1) = "H" Then
                        Value = Mid(Value, 2, Len(Value))
                    End If

                    If mccBankName.DropDownList.GetValue("Column1") & "" = "027" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media CashPro" Then
                        Value = txtBranchCode.Text & Value
                    End If

                    If mccBankName.DropDownList.GetValue("Column1") & "" = "011" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media Clearing" Then
                        Value = "0" & Value
                    End If

                    If mccBankName.DropDownList.GetValue("Column1") & "" = "045" And mccBankName.DropDownList.GetValue("Column4") & "" = "Payroll" Then
                        Value = Trim(txtAcccom.Text & "") & "THB"
                    End If
                ElseIf ColCal = "BranchBankEmp" Then
                    ' Takes the first three characters of the employee account. The account comes
                    ' from AccountNo2 for elnevio or telleFen with chkAccount2 ticked.
                    If ChkCust = "elnevio" And chkAccount2.Checked = True Then
                        Value = Mid(drRecord("AccountNo2"), 1, 3)
                    ElseIf ChkCust = "telleFen" And chkAccount2.Checked = True Then
                        Value = Mid(drRecord("AccountNo2"), 1, 3)
                    Else
                        Value = Mid(drRecord("AccountNo"), 1, 3)
                    End If
                ElseIf ColCal = "ReceiveAccount" Then
                    If ChkCust = "elnevio" And chkAccount2.Checked = True Then
                        ' The receiving bank code picks which part of the account is sent. 028
                        ' joins characters 3–7 and 9–14, so "12345678901234" gives "34567901234".
                        ' 030 drops the first four characters, 031 and 008 drop the first one, and
                        ' others keep the account whole.
                        Select Case drRecord("BankNameCode")
                            Case "028"
                                Value = Mid(drRecord("AccountNo2"), 3, 5) & "" & Mid(drRecord("AccountNo2"), 9, 6)
                            Case "030"
                                Value = Mid(drRecord("AccountNo2"), 5, Len(drRecord("AccountNo2")))
                            Case "031", "008"
                                Value = Mid(drRecord("AccountNo2"), 2, Len(drRecord("AccountNo2")))
                            Case Else
                                Value = drRecord("AccountNo2")
                        End Select
                    ElseIf ChkCust = "telleFen" And chkAccount2.Checked = True Then
                        Select Case drRecord("BankNameCode")
                            Case "028"
                                Value = Mid(drRecord("AccountNo2"), 3, 5) & "" & Mid(drRecord("AccountNo2"), 9, 6)
                            Case "030"
                                Value = Mid(drRecord("AccountNo2"), 5, Len(drRecord("AccountNo2")))
                            Case "031", "008"
                                Value = Mid(drRecord("AccountNo2"), 2, Len(drRecord("AccountNo2")))
                            Case Else
                                Value = drRecord("AccountNo2")
                        End Select
                    ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "045" And mccBankName.DropDownList.GetValue("Column4") & "" = "Payroll" Then


                        ' 045 Payroll: an account shorter than 11 characters gets one leading "0",
                        ' so 10 characters become 11, and longer ones are kept.
                        If drRecord("AccountNo").ToString.Length < 11 Then
                            Value = "0" & drRecord("AccountNo")
                        Else
                            Value = drRecord("AccountNo")
                        End If
                    Else
                        Select Case drRecord("BankNameCode")
                            Case "028"
                                Value = Mid(drRecord("AccountNo"), 3, 5) & "" & Mid(drRecord("AccountNo"), 9, 6)
                            Case "030"
                                ' Only for 014 Media Clearing does a 030 account lose just its
                                ' first character instead of four.
                                If mccBankName.DropDownList.GetValue("Column1") = "014" And mccBankName.DropDownList.GetValue("Column4") = "Media Clearing" Then
                                    Value = Mid(drRecord("AccountNo"), 2, Len(drRecord("AccountNo")))
                                Else
                                    Value = Mid(drRecord("AccountNo"), 5, Len(drRecord("AccountNo")))
                                End If

                            Case "031", "008"
                                Value = Mid(drRecord("AccountNo"), 2, Len(drRecord("AccountNo")))
                            Case Else
                                Value = drRecord("AccountNo")
                        End Select
                    End If

                ElseIf ColCal = "ReceiveBranch" Then
                    ' For bank-type "T" records the branch is "0" plus the first three account
                    ' characters, so "1234567890" gives "0123". Overrides apply by bank: 030 with
                    ' a 12-character account gives "999" plus its first character, 022 takes
                    ' characters 3–5, and 067 (and 069 on the AccountNo path) takes the first
                    ' four. Bank 012 skips the overrides, and non-"T" records get "0001".
                    If drRecord("BankNameType") = "T" Then
                        If drRecord("BankNameCode") = "012" Then
                            If ChkCust = "elnevio" And chkAccount2.Checked = True Then
                                Value = "0" & Mid(drRecord("AccountNo2"), 1, 3)
                            ElseIf ChkCust = "telleFen" And chkAccount2.Checked = True Then
                                Value = "0" & Mid(drRecord("AccountNo2"), 1, 3)
                            Else
                                Value = "0" & Mid(drRecord("AccountNo"), 1, 3)
                            End If
                        Else
                            If ChkCust = "elnevio" And chkAccount2.Checked = True Then
                                Value = "0" & Mid(drRecord("AccountNo2"), 1, 3)
                                If drRecord("BankNameCode") = "030" And drRecord("AccountNo2").ToString.Length = 12 Then
                                    Value = "999" & Mid(drRecord("AccountNo2"), 1, 1)
                                End If
                                If drRecord("BankNameCode") = "022" Then
                                    Value = "0" & Mid(drRecord("AccountNo2"), 3, 3)
                                End If
                                If drRecord("BankNameCode") = "067" Then
                                    Value = Mid(drRecord("AccountNo2"), 1, 4)
                                End If

                            ElseIf ChkCust = "telleFen" And chkAccount2.Checked = True Then
                                Value = "0" & Mid(drRecord("AccountNo2"), 1, 3)
                                If drRecord("BankNameCode") = "030" And drRecord("AccountNo2").ToString.Length = 12 Then
                                    Value = "999" & Mid(drRecord("AccountNo2"), 1, 1)
                                End If
                                If drRecord("BankNameCode") = "022" Then
                                    Value = "0" & Mid(drRecord("AccountNo2"), 3, 3)
                                End If
                                If drRecord("BankNameCode") = "067" Then
                                    Value = Mid(drRecord("AccountNo2"), 1, 4)
                                End If
                            Else
                                Value = "0" & Mid(drRecord("AccountNo"), 1, 3)
                                If drRecord("BankNameCode") = "030" And drRecord("AccountNo").ToString.Length = 12 Then
                                    Value = "999" & Mid(drRecord("AccountNo"), 1, 1)
                                End If
                                If drRecord("BankNameCode") = "022" Then
                                    Value = "0" & Mid(drRecord("AccountNo"), 3, 3)
                                End If
                                If drRecord("BankNameCode") = "067" Or drRecord("BankNameCode") = "069" Then
                                    Value = Mid(drRecord("AccountNo"), 1, 4)
                                End If
                            End If
                        End If


                    Else
                        Value = "0001"
                    End If
                    ' Some selected banks then prefix the record's bank code. 018 SMAR&TS and 008
                    ' GDFF first rebuild the branch from AccountNo alone, ignoring AccountNo2 and
                    ' the bank type. For example, code "022" with "1234567890" gives "0220345" on
                    ' 018.
                    If mccBankName.DropDownList.GetValue("Column1") & "" = "027" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media CashPro" Then
                        Value = drRecord("BankNameCode") & Value
                    End If
                    If mccBankName.DropDownList.GetValue("Column1") & "" = "018" And mccBankName.DropDownList.GetValue("Column4") & "" = "SMAR&TS" Then
                        Value = "0" & Mid(drRecord("AccountNo"), 1, 3)
                        If drRecord("BankNameCode") = "030" And drRecord("AccountNo").ToString.Length = 12 Then
                            Value = "999" & Mid(drRecord("AccountNo"), 1, 1)
                        End If
                        If drRecord("BankNameCode") = "022" Then
                            Value = "0" & Mid(drRecord("AccountNo"), 3, 3)
                        End If
                        If drRecord("BankNameCode") = "067" Or drRecord("BankNameCode") = "069" Then
                            Value = Mid(drRecord("AccountNo"), 1, 4)
                        End If
                        Value = drRecord("BankNameCode") & Value
                    End If
                    If mccBankName.DropDownList.GetValue("Column1") & "" = "008" And mccBankName.DropDownList.GetValue("Column4") & "" = "GDFF" Then
                        Value = "0" & Mid(drRecord("AccountNo"), 1, 3)
                        Value = drRecord("BankNameCode") & Value
                    End If
                    If mccBankName.DropDownList.GetValue("Column1") & "" = "079" And mccBankName.DropDownList.GetValue("Column4") & "" = "Smart Credit" Then
                        Value = drRecord("BankNameCode") & Value
                    End If
                ElseIf ColCal = "InputType" Then
                    Value = Mid(cmbInputType.Text, 1, 1)
                ElseIf ColCal = "OutputType" Then
                    Value = Mid(cmbOutputType.Text, 1, 1)
                ElseIf ColCal = "AdviceForm" Then
                    Value = Mid(cmbAdviceForm.Text, 1, 1)
                ElseIf ColCal = "@" Then
                    Value = ""
                ElseIf ColCal = "TotalRecord" Then

                    ' TotalRecord is twice the employee count plus 2, so 10 employees give 22.
                    ' TotalRecord_P adds 1 instead (21), and TotalRecordA2 adds 2 to the plain
                    ' count (12).
                    Value = (Trim(TotalEmp) * 2) + 2
                ElseIf ColCal = "CompanyName" Then
                    ' Commas in the company name are escaped as "?,", so "A, B" gives "A?, B".
                    strName = CompanyNameE
                    If strName.IndexOf(",") > -1 Then
                        strName = strName.Replace(",", "?,")
                    End If
                    Value = strName
                ElseIf ColCal = "Hexagon" Then
                    Value = Hexagon
                ElseIf ColCal = "HSBCnet" Then
                    Value = Hsbcnet
                ElseIf ColCal = "Authorization" Then
                    Value = Authorization
                ElseIf ColCal = "FileReference" Then
                    Dim savedCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name

                    If savedCulture = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                    End If
                    Value = CompanyCode & Format(Now, "yyyyMMdd")
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(savedCulture)

                ElseIf ColCal = "Ref" Then
                    Dim savedCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name

                    If savedCulture = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                    End If
                    Value = Trim(txtBranchCode.Text) & "" & Format(Now, "yyyyMMdd")
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(savedCulture)
                ElseIf ColCal = "ProductCode" Then
                    Value = Trim(txtBranchCode.Text)
                ElseIf ColCal = "Ref1" Then
                    ' Ref joins the trimmed branch code and today's date, and Ref1 joins the
                    ' branch code and SEQ - 1 with no separator.
                    Value = Trim(txtBranchCode.Text) & Trim(SEQ - 1)
                ElseIf ColCal = "SEQQ" Then
                    Value = Trim(SEQ - 1)
                ElseIf ColCal = "Referance" Then
                    Value = txtComCode.Text
                ElseIf ColCal = "DebitAccount" Then
                    ' DebitAccount gives "CA" only for the exact "CA (Current Account)" entry and
                    ' "SA" for anything else. DebitAccountSub pairs these with "00" and "OR".
                    If ComboBox1.Text = "CA (Current Account)" Then
                        Value = "CA"
                    Else
                        Value = "SA"
                    End If
                ElseIf ColCal = "DebitAccountSub" Then
                    If ComboBox1.Text = "CA (Current Account)" Then
                        Value = "00"
                    Else
                        Value = "OR"
                    End If
                ElseIf ColCal = "BatchRef" Then
                    ' Month and year are not zero-padded, so month 3 gives "Salary3-" followed by
                    ' the year.
                    Value = "Salary" & Cal.Value.Date.Month & "-" & Cal.Value.Date.Year
                ElseIf ColCal = "CompanyEFT" Then
                    Value = BranchCode
                ElseIf ColCal = "TranRefNum" Then
                    Value = Format(Now, "yyyyMMdd") & Trim(SEQ - 1)
                ElseIf ColCal = "FileName" Then
                    Value = txtFileName.Text
                ElseIf ColCal = "DebitAccType" Then
                    ' On these 014 layouts both keys take the company account. DebitAccType is "0"
                    ' plus its fourth character ("1234567890" gives "04"), and DebitBranchCode is
                    ' "0" plus its first three ("0123"). On other banks neither branch sets Value.
                    If mccBankName.DropDownList.GetValue("Column1") & "" = "014" And (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                        Value = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "AccountCom", "TRecordBank") & "")
                        Value = "0" & Mid(Value, 4, 1)
                    End If
                ElseIf ColCal = "DebitBranchCode" Then
                    If mccBankName.DropDownList.GetValue("Column1") & "" = "014" And (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                        Value = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "AccountCom", "TRecordBank") & "")
                        Value = "0" & Mid(Value, 1, 3)
                    End If
                ElseIf ColCal = "SEQD" Then
                    Value = Trim(SEQD)
                ElseIf ColCal = "SEQB" Then
                    Value = Trim(SEQB)
                ElseIf ColCal = "Type" Then
                    ' Type writes the SMS/e-mail/none choice as the field and also records it in
                    ' rdType for later Email and Tel rows.
                    rdType = ""
                    If rbsms.Checked = True Then
                        Value = "S"
                        rdType = "S"
                    ElseIf rbMail.Checked = True Then
                        Value = "E"
                        rdType = "E"

                    Else
                        Value = "N"
                        rdType = "N"
                    End If
                ElseIf ColCal = "CusRef" Then

                    Dim savedCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name
                    ' Reassigns the culture the thread already has. Only th-TH is then switched to
                    ' en-US, and restored after formatting. Value is the sent date as yyMMdd
                    ' followed by "001", nine characters.
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(savedCulture)

                    If savedCulture = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                    End If

                    Value = Format(cldSent.Value, "yyMMdd")
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(savedCulture)
                    Value = Value & "001"
                ElseIf ColCal = "TotalRecordA2" Then
                    Value = TotalEmp + 2
                ElseIf ColCal = "Beneficiary" Then
                    ' Beneficiary joins CompanyCode and the account with "_", adding a "0" before
                    ' the account for bank 006.
                    If drRecord("BankNameCode") = "006" Then
                        Value = CompanyCode & "_0" & drRecord("AccountNo")
                    Else
                        Value = CompanyCode & "_" & drRecord("AccountNo")
                    End If
                ElseIf ColCal = "KBankCode" Then
                    Value = Trim(txtBranchCode.Text)
                ElseIf ColCal = "PromptPayType" Then
                    ' PromptPayType gives "I" when rbnon is checked and "M" otherwise. PromptPayIn
                    ' follows the same choice, taking IdentityID or Tel with dashes removed.
                    If rbnon.Checked = True Then
                        Value = "I"
                    Else
                        Value = "M"
                    End If
                ElseIf ColCal = "PromptPayIn" Then
                    If rbnon.Checked = True Then
                        Value = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "IdentityID", "TRecordBank") & "")
                    Else
                        Value = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "Tel", "TRecordBank") & "")
                        Value = Value.Replace("-", "")
                    End If
                ElseIf ColCal = "RoutingCode" Then
                    ' RoutingCode is the bank code followed by "0001" for type "N" banks and
                    ' "0000" otherwise.
                    If drRecord("BankNameType") = "N" Then
                        Value = "0001"
                    Else
                        Value = "0000"
                    End If
                    Value = drRecord("BankNameCode") & Value
                ElseIf ColCal = "BatchMRI" Then
                    Dim savedCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name

                    If savedCulture = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                    End If

                    Value = CompanyCode & Format(Now, "yyMMdd") & Format(Now, "HHmmss")
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(savedCulture)
                ElseIf ColCal = "Paytype" Then
                    ' Paytype uses "2"/"0" for 014 Business Anywhere and "81"/"01" for any other
                    ' bank, both chosen by RBSame.
                    If mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") = "Business Anywhere" Then

                        If RBSame.Checked = True Then
                            Value = "2"
                        Else
                            Value = "0"
                        End If
                    Else
                        If RBSame.Checked = True Then
                            Value = "81"
                        Else
                            Value = "01"
                        End If
                    End If

                ElseIf ColCal = "Promp" Then
                    If ChkPP.Checked = True Then
                        If ChkCust = "cyrirel" Then
                            ' For cyrirel, the choice between Tel and IdentityID comes from each
                            ' record's PromppayTel text "True", not from rbTel.
                            If daRecordBank.DS_GetColum(Me, dsRecordBank, "PromppayTel", "TRecordBank") = "True" Then
                                Value = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "Tel", "TRecordBank") & "")
                            Else
                                Value = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "IdentityID", "TRecordBank") & "")
                            End If
                        Else
                            If rbTel.Checked = True Then
                                Value = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "Tel", "TRecordBank") & "")
                            Else
                                Value = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "IdentityID", "TRecordBank") & "")
                            End If
                        End If

                    Else
                        Value = ""
                    End If

                ElseIf ColCal = "PrompCiti" Then
                    ' With ChkCiti the identifier type is MOBN, NIDN or BBAN. Without it, the type
                    ' is TMN or TNI when ChkPP is ticked, with cyrirel deciding per record as in
                    ' Promp, and empty otherwise.
                    If ChkCiti.Checked = True Then
                        If ChkPP.Checked = True Then
                            If rbTel.Checked = True Then
                                Value = "MOBN"
                            Else
                                Value = "NIDN"
                            End If
                        Else
                            Value = "BBAN"
                        End If
                    Else
                        If ChkPP.Checked = True Then
                            If ChkCust = "cyrirel" Then
                                If daRecordBank.DS_GetColum(Me, dsRecordBank, "PromppayTel", "TRecordBank") = "True" Then
                                    Value = "TMN"
                                Else
                                    Value = "TNI"
                                End If
                            ElseIf rbTel.Checked Then
                                Value = "TMN"
                            Else
                                Value = "TNI"
                            End If
                        Else
                            Value = ""
                        End If

                    End If
                ElseIf ColCal = "BranchCodeTmb" Then
                    ' BranchCodeTmb joins the record's bank code and trimmed branch code.
                    ' BranchBank keeps only the first four characters of the branch code.
                    Value = drRecord("BankNameCode") & Trim(drRecord("BranchBankCode") & "")
                ElseIf ColCal = "BranchBank" Then
                    Value = Trim(drRecord("BranchBankcode") & "")
                    Value = Mid(Value, 1, 4)
                ElseIf ColCal = "AccountCode_11" Then
                    ' Accounts over 10 characters are cut to 11, and shorter ones get a leading
                    ' "0". So a 10-character account also ends at 11, but a 9-character one ends
                    ' at 10. The length is tested before trimming.
                    If drRecord("AccountNo").ToString.Length > 10 Then
                        Value = Trim(drRecord("AccountNo") & "")
                        Value = Mid(Value, 1, 11)
                    Else
                        Value = Trim(drRecord("AccountNo") & "")
                        Value = "0" & Value
                    End If
                ElseIf ColCal = "Regulatory" Then
                    Value = Trim(txtComCode.Text) & ""
                ElseIf ColCal = "Populate" Then
                    If ChkCiti.Checked = True Then
                        Value = "/ACC/THARTP/BBAN"
                    Else
                        ' Without ChkCiti, the record's ChkNation picks MBNO when true and NIDN
                        ' otherwise.
                        If drRecord("ChkNation") = True Then
                            Value = "/ACC/THARTP/MBNO"
                        Else
                            Value = "/ACC/THARTP/NIDN"
                        End If
                    End If
                ElseIf ColCal = "TranRefCode" Then
                    ' Joins Personcode, today as yyyyMMdd and SEQ - 1 with "_". The date uses the
                    ' thread's culture as it stands.
                    Value = drRecord("Personcode") & "_" & Format(Now, "yyyyMMdd") & "_" & Trim(SEQ - 1)
                ElseIf ColCal = "TotalRecord_P" Then
                    Value = (Trim(TotalEmp) * 2) + 1
                ElseIf ColCal = "BCD_H" Then
                    If ChkCiti.Checked = True Then
                        Value = "BCD"
                    Else
                        Value = ""
                    End If

                ElseIf ColCal = "BankNameCode_H" Then
                    If ChkCiti.Checked = True Then
                        Value = Trim(drRecord("BankNameCode") & "")
                    Else
                        Value = ""
                    End If
                ElseIf ColCal = "CompanyAddress1" Then


                    ' CompanyAddress1 joins address, soi and street with spaces, keeps the first
                    ' Flen characters, and leaves the rest in TmpAddress2 for the next address
                    ' rows. With Flen 10, "12 Soi 5 Main Rd" gives "12 Soi 5 M" and leaves "ain
                    ' Rd".
                    TmpAddress = Trim(drRecord("Company_Add") & "") & " " & Trim(drRecord("Company_Soi") & "") & " " & Trim(drRecord("Company_Stree") & "")
                    LineX = Len(TmpAddress)

                    If Len(TmpAddress) > Flen Then

                        ' LineX, the full joined length, only bounds Mid's count, so the whole
                        ' remainder is taken.
                        TmpAddress2 = Mid(TmpAddress, Flen + 1, LineX)
                        TmpAddress = Mid(TmpAddress, 1, Flen)

                    End If

                    Value = TmpAddress

                ElseIf ColCal = "CompanyAddress2" Then
                    ' Each later address row takes the leftover, cuts it to its own Flen and keeps
                    ' any further rest. When the leftover fits, TmpAddress2 is emptied so later
                    ' rows get nothing. Before CompanyAddress1 has run in this call, TmpAddress2
                    ' is still Nothing and the field starts empty.
                    Value = TmpAddress2

                    If Len(Value) > Flen Then

                        TmpAddress2 = Mid(Value, Flen + 1, LineX)
                        Value = Mid(Value, 1, Flen)
                    Else
                        TmpAddress2 = ""
                    End If

                ElseIf ColCal = "CompanyAddress3" Then
                    Value = TmpAddress2

                    If Len(Value) > Flen Then

                        TmpAddress2 = Mid(Value, Flen + 1, LineX)
                        Value = Mid(Value, 1, Flen)
                    Else
                        TmpAddress2 = ""
                    End If
                ElseIf ColCal = "CompanyAddress4" Then
                    Value = TmpAddress2

                    If Len(Value) > Flen Then

                        TmpAddress2 = Mid(Value, Flen + 1, LineX)
                        Value = Mid(Value, 1, Flen)
                    Else
                        TmpAddress2 = ""
                    End If

                ElseIf ColCal = "Anywhere_Ref" Then

                    Dim savedCulture As String = System.Globalization.CultureInfo.CurrentCulture.Name

                    If savedCulture = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                    End If
                    ' The suffix (PAY, or SPN/SPS chosen by RBNext/RBSame) is added only when the
                    ' current dsPosRecord row's PosRecord is "A". That cursor is positioned
                    ' outside this method. Otherwise the value is ddMMyy then HHmmss, twelve
                    ' digits.
                    If mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "New_PAY_Anywhere" Then
                        If daPosRecord.DS_GetColum(Me, dsPosRecord, "PosRecord", "TPosRecord") = "A" Then
                            Value = Format(Now, "ddMMyy") & Format(Now, "HHmmss") & "PAY"
                        Else
                            Value = Format(Now, "ddMMyy") & Format(Now, "HHmmss")
                        End If

                    ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "New_SMART_Anywhere" And RBNext.Checked = True Then
                        If daPosRecord.DS_GetColum(Me, dsPosRecord, "PosRecord", "TPosRecord") = "A" Then
                            Value = Format(Now, "ddMMyy") & Format(Now, "HHmmss") & "SPN"
                        Else
                            Value = Format(Now, "ddMMyy") & Format(Now, "HHmmss")
                        End If
                    ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "014" And mccBankName.DropDownList.GetValue("Column4") & "" = "New_SMART_Anywhere" And RBSame.Checked = True Then
                        If daPosRecord.DS_GetColum(Me, dsPosRecord, "PosRecord", "TPosRecord") = "A" Then
                            Value = Format(Now, "ddMMyy") & Format(Now, "HHmmss") & "SPS"
                        Else
                            Value = Format(Now, "ddMMyy") & Format(Now, "HHmmss")
                        End If

                    Else
                        Value = Format(Now, "ddMMyy") & Format(Now, "HHmmss")
                    End If
                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(savedCulture)

                ElseIf ColCal = "ProductCode_Anywhere" Then
                    If RBNext.Checked = True Then
                        Value = "SPN"
                    Else
                        Value = "SPS"
                    End If
                ElseIf ColCal = "Ordering Party Address 1" Then
                    ' These three ordering-party fields copy their text boxes as typed.
                    Value = txtHexagon.Text
                ElseIf ColCal = "Ordering Party Address 2" Then
                    Value = txtHSBCnet.Text
                ElseIf ColCal = "Ordering Party City Name" Then
                    Value = txtAuthorization.Text
                ElseIf ColCal = "ComTranRefNum" Then
                    ' Joins the first three characters of Company_Code, yyMMdd and SEQ - 1, then
                    ' cuts the result to Flen here.
                    Value = Mid(Trim(drRecord("Company_Code") & ""), 1, 3) & Format(Now, "yyMMdd") & Trim(SEQ - 1)
                    Value = Mid(Value, 1, Flen)
                End If

            End If
            ' DataFix runs last and overrides both earlier sources: "-" means none, "@" means
            ' empty, and other text is written literally. With ChkCiti and PayLink Cheque, two "@"
            ' rows named by DataName get "T2" (only without ChkPP) and "INT". DataFix "PTP" is
            ' written as "OPL".
            If ChkCiti.Checked = True And mccBankName.DropDownList.GetValue("Column4") = "PayLink Cheque" Then

                If drFormatBank("DataFix") = "@" And drFormatBank("DataName") = "Benefiiciary Bank Routing Method" Then
                    If ChkPP.Checked = False Then
                        Value = "T2"
                    Else
                        Value = ""
                    End If

                ElseIf drFormatBank("DataFix") = "@" And drFormatBank("DataName") = "Advice Media/Bene Advice Type" Then
                    Value = "INT"
                ElseIf drFormatBank("DataFix") = "PTP" Then

                    Value = "OPL"
                ElseIf drFormatBank("DataFix") = "@" Then
                    Value = ""
                ElseIf drFormatBank("DataFix") <> "-" Then
                    Value = drFormatBank("DataFix") & ""
                End If
            Else
                If drFormatBank("DataFix") = "@" Then
                    Value = ""

                ElseIf drFormatBank("DataFix") <> "-" Then
                    Value = drFormatBank("DataFix") & ""
                End If
            End If

            ' For zapper on 020 Media(TH), a Payee BranchCode fixed at "0000" for a bank 067
            ' record takes txtAcccom instead, if it has text.
            If ChkCust = "zapper" Then
                If mccBankName.DropDownList.GetValue("Column1") = "020" And mccBankName.DropDownList.GetValue("Column4") = "Media(TH)" Then
                    If drFormatBank("DataName") = "Payee BranchCode" Then
                        If Trim(drRecord("BankNameCode") & "") = "067" Then
                            If Trim(drFormatBank("DataFix") & "") = "0000" And Not txtAcccom.Text = "" Then
                                Value = txtAcccom.Text
                            End If
                        End If
                    End If
                End If
            End If

            ' PadAmount "T" scales the value by 100: "1234.5" becomes "1234.50" and then 123450.
            ' The 014 BCM and M_BCM layouts add one more "0" ("1234500"). Otherwise, numeric rows
            ' with FDot "Y" get exactly two decimals. Text that Val cannot read counts as 0.
            If PadAmount = "T" Then
                If mccBankName.DropDownList.GetValue("Column1") = "014" And (mccBankName.DropDownList.GetValue("Column4") = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM") Then
                    Value = Format(Val(Value), "0.00") * 100
                    Value = Value & "0"

                Else
                    Value = Format(Val(Value), "0.00") * 100
                End If

            ElseIf drFormatBank("DataType") = "N" And drFormatBank("FDot") = "Y" Then
                Value = Format(Val(Value), "0.00")
            End If
            ' DataType "D" rows skip padding entirely. Otherwise FFormat picks the fill, and Near
            ' says where it goes.
            If Not Ddigit = "D" Then
                Near = Ret
                Select Case Near
                    Case "0"

                        ' With Near "L" the value is followed by WriteZero output for the
                        ' shortfall between Flen and its trimmed length. On 017 layouts other than
                        ' PayLink Cheque, a value equal to one of these bank codes gets a fixed
                        ' suffix instead, so "045" gives "0450010".
                        If drFormatBank("Near") & "" = "L" Then
                            If mccBankName.DropDownList.GetValue("Column1") = "017" And mccBankName.DropDownList.GetValue("Column4") <> "PayLink Cheque" Then
                                Select Case Value
                                    Case "005", "008", "010", "017", "018", "026", "027", "028", "031", "032", "034", "039", "066", "071", "073"
                                        Value = Trim(Value) & "0001"
                                    Case "045"
                                        Value = Trim(Value) & "0010"
                                    Case Else
                                        Value = Trim(Value) & WriteZero(Flen - Len(Trim(Value)))
                                End Select
                            Else
                                Value = Trim(Value) & WriteZero(Flen - Len(Trim(Value)))
                            End If

                        ElseIf drFormatBank("Near") & "" = "R" Then

                            ' With Near "R" the WriteZero output for the shortfall comes first.
                            ' 079 Smart Credit amounts then get one trailing space, making Flen +
                            ' 1 characters.
                            Value = WriteZero(Flen - Len(Trim(Value))) & Trim(Value)

                            If drFormatBank("DataField") = "Amount" And mccBankName.DropDownList.GetValue("Column1") & "" = "079" And mccBankName.DropDownList.GetValue("Column4") & "" = "Smart Credit" Then
                                Value = Value & " "
                            End If

                            ' For zapper on 032 Media Clearing INTER, the padded amount is
                            ' replaced by TmpAmount divided by the number in txtAcccom, with two
                            ' decimals. For example, 1000 over 4 gives "250.00", and this value is
                            ' not padded.
                            If drFormatBank("DataField") = "Amount" And (ChkCust = "zapper") And (mccBankName.DropDownList.GetValue("Column1") & "" = "032") And (mccBankName.DropDownList.GetValue("Column4") = "Media Clearing INTER") Then
                                TmpAmount = TmpAmount / Val(txtAcccom.Text)
                                TmpAmount = Format(TmpAmount, "0.00")
                                Value = TmpAmount
                            End If

                        Else
                            ' A numeric Near is a position. When the trimmed length is not Flen,
                            ' Ret ("0") is inserted there, so Near 4 turns "123456" into
                            ' "1230456".
                            If Len(Trim(Value)) <> Flen Then
                                Value = Mid(Value, 1, drFormatBank("Near") - 1) & Ret & Mid(Value, drFormatBank("Near"), Len(Value))
                            End If
                        End If
                    ' Space fill with Near "L" and a non-zero Flen: 017 PayLink Cheque, 027 Media
                    ' CashPro and Media CashPro(EFD), and 031 iFile keep the value as is. 031
                    ' iFile_Prompay only cuts longer values, and other layouts pad and cut.
                    Case ""
                        If drFormatBank("Near") & "" = "L" Then
                            If Flen = 0 Then
                                Value = Value
                            Else
                                If mccBankName.DropDownList.GetValue("Column1") & "" = "017" And mccBankName.DropDownList.GetValue("Column4") & "" = "PayLink Cheque" Then
                                    Value = Value
                                Else
                                    If mccBankName.DropDownList.GetValue("Column1") & "" = "027" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media CashPro" Then
                                        Value = Value
                                    Else
                                        If mccBankName.DropDownList.GetValue("Column1") & "" = "031" And mccBankName.DropDownList.GetValue("Column4") & "" = "iFile" Then
                                            ' The jump goes straight to appending, which has the
                                            ' same effect as leaving the value unchanged.
                                            GoTo 26
                                        Else
                                            If mccBankName.DropDownList.GetValue("Column1") & "" = "027" And mccBankName.DropDownList.GetValue("Column4") & "" = "Media CashPro(EFD)" Then
                                                Value = Value

                                            ElseIf mccBankName.DropDownList.GetValue("Column1") & "" = "031" And mccBankName.DropDownList.GetValue("Column4") & "" = "iFile_Prompay" Then
                                                If Len(Value) > Flen Then
                                                    Value = Mid(Value, 1, Flen)
                                                Else
                                                    GoTo 26
                                                End If

                                            Else
                                                ' Pads with spaces to Flen characters; a longer
                                                ' value (DataVar and DataFix values are not cut to
                                                ' Flen earlier) is cut to its first Flen.
                                                Value = Mid(Value & Space(Flen), 1, Flen)
                                            End If


                                        End If
                                    End If
                                End If

                            End If

                        ElseIf drFormatBank("Near") & "" = "R" Then
                            ' Right alignment pads on the left. Math.Max keeps the count from
                            ' going negative, and a longer value is not cut.
                            Value = Space(Math.Max(0, Flen - Len(Value))) & Value
                        Else
                        End If
                    Case "*"
                        Value = Value
                End Select
            End If
26:
            If mccBankName.DropDownList.GetValue("Column1") & "" = "017" And mccBankName.DropDownList.GetValue("Column4") & "" = "PayLink Cheque" Then
                ' Line is only appended to here, never cleared, so each call adds to what it
                ' already holds. For 017 PayLink Cheque an "@" is added after the delimiter: an
                ' empty FDelimitd gives "@" and "," gives ",@".
                Line = Line & Value & Trim(drFormatBank("FDelimitd") & "@")
            Else
                Line = Line & Value & Trim(drFormatBank("FDelimitd") & "")
            End If

            ' Advances the layout cursor so the next pass's DataVar read is on the next row. The
            ' GoTo jumps above still reach this step.
            daFormatBank.DS_MoveNext(Me, dsFormatBank, "TFormatBank")

        Next
        ' Rewinds the cursor for the next call, as the early exit also does.
        daFormatBank.DS_MoveFirst(Me, dsFormatBank, "TFormatBank")
    End Sub

#End Region

    ' Members this part uses whose own copy is not in the source, taken from frmDiskBankRet.
    Dim daFormatBank As New Mydata(adoConn)
End Class
