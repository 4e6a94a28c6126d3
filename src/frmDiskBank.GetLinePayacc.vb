' Builds one output line for a single payment-account row by walking every format row of
' TFormatBank and appending each field's text and delimiter to the shared Line. Each format row
' takes its value in turn from a data field (the employee record, TRecordBank or the account row),
' then from a DataVar keyword, then from a DataFix literal, so a later source overwrites an
' earlier one. Decimal scaling and zero or space padding to FLenght follow. The selected bank,
' read as mccBankName's Column1 code and Column4 format name, switches many of these rules. Option
' Compare Text makes every string comparison here case-insensitive, including bank names, keywords
' and ChkCust values.
Option Compare Text

Imports System.Globalization
Imports System.Threading

Partial Public Class frmDiskBank
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Amount fields are scaled by the account row's PercentAcc, so each call yields that account's
    ''' share. Person data comes from drRecord and TRecordBank, while bank code, account number,
    ''' bank name and PercentAcc come from ndrPayacc_. PersonID and TmpCol are set before
    ''' GetNetSalary is called, and TmpAmount is set as a side effect. Line is only appended to
    ''' here, so it keeps whatever it held before the call.
    ''' </summary>
    Private Sub GetLine_Payacc(ByVal ndrPayacc_ As DataRow)
        ' Data is set only by the branches below and is not cleared between format rows, so a row
        ' that none of them sets carries the previous row's text.
        Dim Data As String
        Dim i As Integer
        Dim Except As String
        ' Set only by the "Type" keyword row and kept for the whole call, so it affects only Email
        ' and Tel rows that come after that row in the format.
        Dim rbgCheck As String
        Dim datatype As String
        Dim FFormat As String
        Dim Fdecimal As String
        Dim TypeYear As String
        Dim PosRecord As String
        Dim OrdDetail As String
        Dim Ord As String
        Dim FField As String
        Dim FVar As Object
        ' The DataVar keyword and the PayDate or RecDate format are read through
        ' daFormatBank.DS_GetColum rather than drFormat, so they match the current row only while
        ' that position follows this loop. That depends on DS_MoveNext at the end of each pass.
        For Each drFormat As DataRow In dsFormatBank.Tables("TFormatBank").Rows
            ' Field width. A width of 0 turns off the truncation below and the space padding of
            ' left-aligned text.
            i = CInt(drFormat("FLenght"))
            datatype = CStr(drFormat("DataType") & "")
            FFormat = Trim(drFormat("FFormat") & "")
            Fdecimal = Trim(drFormat("Fdecimal") & "")
            TypeYear = (drFormat("TypeYear") & "")
            PosRecord = (drFormat("PosRecord") & "")
            OrdDetail = (drFormat("OrdDetail") & "")
            Ord = (drFormat("Ord") & "")
            ' "-" marks a row with no data field; such a row relies on DataVar or DataFix.
            If drFormat("DataField") <> "-" Then
                ' With a report configuration chosen, the amount comes from GetNetSalary for the
                ' person set in PersonID. Only the width cut applies here, not the PercentAcc
                ' share, because the share code lives in the Else branch.
                If drFormat("DataField") = "Amount" And Trim(MccConfigReport.Text) <> "" Then
                    PersonID = drRecord("Personid")
                    Data = GetNetSalary()
                    If i = 0 Then

                    Else
                        Data = Mid(Data, 1, i)
                    End If
                    TmpAmount = Data
                Else
                    FField = drFormat("DataField")
                    ' The company name comes from txtClientname when it is filled, else from
                    ' TRecordBank, and commas are dropped either way. Citi PayLink Cheque then
                    ' empties it.
                    If drFormat("DataField") = "Company_NameE" Then
                        If txtClientname.Text = "" Then
                            Data = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, FField, "TRecordBank") & "")
                            Data = Replace(Data, ",", "")
                        Else
                            Data = txtClientname.Text
                            Data = Replace(Data, ",", "")
                        End If
                        If ChkCiti.Checked = True And mccBankName.DropDownList.GetValue("Column4") = "PayLink Cheque" Then
                            Data = ""
                        End If
                    Else

                        ' For these ChkCust values the amount also comes from GetNetSalary.
                        ' Because = Nothing on a String is also true for "", an empty TmpCol is
                        ' set to "'A0'" as well. The PercentAcc share is applied further down.
                        If drFormat("DataField") = "Amount" And (ChkCust = "welvelia" Or ChkCust = "aa" Or ChkCust = "meldetec" Or ChkCust = "compart" Or ChkCust = "Symemex" Or ChkCust = "apec" Or ChkCust = "quaranex" Or ChkCust = "mocap" Or ChkCust = "rex" Or ChkCust = "fenbenix" Or ChkCust = "elvivik") Then
                            PersonID = drRecord("Personid")
                            If TmpCol = Nothing Then
                                TmpCol = "'A0'"
                            End If
                            Data = GetNetSalary()
                        ElseIf FField = "BankNameCode" Then
                            Data = ndrPayacc_("BankNameCode")
                        ElseIf FField = "AccountNo" Then
                            Data = ndrPayacc_("AccountNo")
                        ElseIf FField = "BankNameE" Then
                            Data = ndrPayacc_("BankNameE")
                        Else
                            Data = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, FField, "TRecordBank") & "")

                        End If
                        ' For bank 014's BCM-family formats, the notification type from the "Type"
                        ' row decides which contact is sent: "S" keeps Tel and blanks Email, "E"
                        ' keeps Email and blanks Tel, and "N" blanks both. Dashes and spaces are
                        ' then removed, so "081-234 5678" becomes "0812345678".
                        If (mccBankName.DropDownList.GetValue("Column1") & "") = "014" And (mccBankName.DropDownList.GetValue("Column4") & "" = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere") Then
                            If FField = "Email" Or FField = "Tel" Then
                                Except = rbgCheck
                                If Except = "S" Then
                                    If FField = "Email" Then
                                        Data = ""
                                    End If
                                ElseIf Except = "E" Then
                                    If FField = "Tel" Then
                                        Data = ""
                                    End If
                                ElseIf Except = "N" Then
                                    Data = ""
                                End If
                                Data = Data.Replace("-", "")
                                Data = Data.Replace(" ", "")
                            End If
                        End If
                        ' For Citi PayLink Cheque the AccountNo field holds the PromptPay key (Tel
                        ' or IdentityID from TRecordBank) when ChkPP is ticked. Otherwise it holds
                        ' the account number read from Percent_Acc.
                        If (mccBankName.DropDownList.GetValue("Column1") & "") = "017" And (mccBankName.DropDownList.GetValue("Column4") & "") = "PayLink Cheque" And ChkCiti.Checked Then
                            If drFormat("DataField") = "AccountNo" Then

                                If ChkPP.Checked = True Then
                                    If rbTel.Checked = True Then
                                        FField = "Tel"
                                    Else
                                        FField = "IdentityID"
                                    End If
                                Else
                                    FField = "AccountNo"
                                End If
                                If FField = "AccountNo" Then
                                    Data = Trim(daPercent.DS_GetColum(Me, dsPercent, FField, "Percent_Acc") & "")
                                Else
                                    Data = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, FField, "TRecordBank") & "")
                                End If
                            End If

                        End If
                        If (mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART") Or (mccBankName.DropDownList.GetValue("Column1") = "008" And mccBankName.DropDownList.GetValue("Column4") = "GDFF") Then
                            If drFormat("DataField") = "Amount" Then
                                ' Data = CInt(Data) compares as numbers, so it is False for a
                                ' value with cents. Example: "1234.50" at PercentAcc 60 gives
                                ' 123450 * 0.6 = 74070. A whole amount is read again from
                                ' TRecordBank and converted to cents: 1000 at 60 gives
                                ' 100000 * 0.6 = 60000. CInt throws on an empty or non-numeric Data.
                                If Not (Data = CInt(Data)) Then
                                    Data = (Format(Val(Data), "0.00") * 100) * (ndrPayacc_("PercentAcc") / 100)
                                Else
                                    Data = Trim((daRecordBank.DS_GetColum(Me, dsRecordBank, FField, "TRecordBank") * 100) * (ndrPayacc_("PercentAcc") / 100))
                                End If
                            End If
                        End If
                    End If
                    ' A width of 0 leaves the value at its full length.
                    If i = 0 Then

                    Else

                        ' PayLink Cheque fields are delimited, so they keep their full length
                        ' here.
                        If ((mccBankName.DropDownList.GetValue("Column1") & "") = "017" And (mccBankName.DropDownList.GetValue("Column4") & "") = "PayLink Cheque") Then
                            Data = Data
                        Else

                            ' One extra character is kept because the decimal scaling below still
                            ' needs it. Example: width 6 and "12345.67" are cut to "12345.6",
                            ' which later becomes 12345.60 * 100 = 1234560.
                            If mccBankName.DropDownList.GetValue("Column4") = "10 Million" And Fdecimal = "T" Then
                                Data = Mid(Data, 1, i + 1)
                            Else
                                If drFormat("DataField") = "Amount" And Not ((mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART") Or (mccBankName.DropDownList.GetValue("Column1") = "008" And mccBankName.DropDownList.GetValue("Column4") = "GDFF")) Then
                                    ' SMART and GDFF amounts already carry the share above.
                                    ' Each account gets its share of the amount: 30000 at
                                    ' PercentAcc 40 becomes 12000. Mid keeps the leading
                                    ' characters, so an over-long value loses its last digits.
                                    Data = Mid(Data * (ndrPayacc_("PercentAcc") / 100), 1, i)
                                Else
                                    Data = Mid(Data, 1, i)
                                End If
                            End If
                        End If
                    End If
                    ' TmpAmount holds the amount after the share and the cut but before the
                    ' decimal scaling and padding further down.
                    If drFormat("DataField") = "Amount" Then
                        TmpAmount = Data
                    End If

                End If
            End If
            ' "-" means no keyword. Any keyword not matched below leaves Data as it was.
            If drFormat("DataVar") <> "-" Then
                FVar = daFormatBank.DS_GetColum(Me, dsFormatBank, "DataVar", "TFormatBank")

                ' DateNow, DateNow/, DateNow- and the TimeNow forms format under the current
                ' culture with no switch. On 2024-03-05, DateNow gives "240305" under en-US but
                ' "670305" under th-TH, whose calendar year is 2567.
                If FVar = "DateNow" Then
                    Data = Format(Now, "yyMMdd")
                ElseIf FVar = "DateNow/" Then
                    Data = Format(Now, "yyy/MM/dd")
                ElseIf FVar = "DateNow-" Then
                    Data = Format(Now, "yyyMMdd")
                ElseIf FVar = "DateNowYYMM" Then
                    ' The culture switches to en-US only for this call, so the year is Gregorian:
                    ' March 2024 gives "202403" rather than "256703". The original culture is
                    ' restored right after.
                    Dim cc As String = CultureInfo.CurrentCulture.Name
                    If cc = "th-TH" Then
                        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If
                    Data = Format(Now, "yyyyMM")
                    Thread.CurrentThread.CurrentCulture = New CultureInfo(cc)
                ElseIf FVar = "TimeNow" Then
                    Data = Format(Now, "HHmmss")
                ElseIf FVar = "TimeNow:" Then
                    Data = Format(Now, "HH:mm:ss")
                ElseIf FVar = "Charge" Then
                    ' Charge, ActiveMode, InputType, OutputType and AdviceForm each send only the
                    ' first character of the chosen combo text.
                    Data = Mid(cmbCharge.Text, 1, 1)
                ElseIf FVar = "ActiveMode" Then
                    Data = Mid(cmbActiveMode.Text, 1, 1)
                ElseIf FVar = "SEQ" Then
                    Data = Trim(SEQ)
                ElseIf FVar = "PayDate" Then
                    Dim oldCul As String = CultureInfo.CurrentCulture.Name
                    ' TypeYear "C" forces a Gregorian year by leaving th-TH for en-US. Any other
                    ' value moves en-US to th-TH, whose year is 543 higher, so 2024 becomes 2567.
                    ' Other cultures are left unchanged.
                    If TypeYear = "C" Then
                        If oldCul = "th-TH" Then
                            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If oldCul = "en-US" Then
                            Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If
                    Data = Format(Cal.Value, CStr(daFormatBank.DS_GetColum(Me, dsFormatBank, "FFormat", "TFormatBank")))
                    ' The pay date is formatted with this row's own FFormat pattern, under the
                    ' culture chosen above.
                    Data = Format(Cal.Value, drFormat("FFormat"))
                    Thread.CurrentThread.CurrentCulture = New CultureInfo(oldCul)
                ElseIf FVar = "RecDate" Then
                    ' Same as PayDate, but uses the send date from cldSent.
                    Dim oldCul As String = CultureInfo.CurrentCulture.Name
                    If TypeYear = "C" Then
                        If oldCul = "th-TH" Then
                            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                        End If
                    Else
                        If oldCul = "en-US" Then
                            Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
                        End If
                    End If
                    Data = Format(cldSent.Value, CStr(daFormatBank.DS_GetColum(Me, dsFormatBank, "FFormat", "TFormatBank")))
                    Data = Format(cldSent.Value, drFormat("FFormat"))
                    Thread.CurrentThread.CurrentCulture = New CultureInfo(oldCul)
                ElseIf FVar = "Spaces" Then
                    ' Gives an empty value, which the space padding below fills to the width.
                    Data = ""
                ElseIf FVar = "TotalEmp" Then
                    Data = Trim(TotalEmp)
                ElseIf FVar = "TotalAmount" Then
                    ' For SMART and GDFF the total gets the same cents-and-share rule as the
                    ' Amount field above: "1234.50" at PercentAcc 60 gives 74070. A whole total is
                    ' recomputed from TotalAmount.
                    Data = Trim(TotalAmount)
                    If (mccBankName.DropDownList.GetValue("Column1") = "002" And mccBankName.DropDownList.GetValue("Column4") = "SMART") Or (mccBankName.DropDownList.GetValue("Column1") = "008" And mccBankName.DropDownList.GetValue("Column4") = "GDFF") Then
                        If Not (Data = CInt(Data)) Then
                            Data = (Format(Val(Data), "0.00") * 100) * (ndrPayacc_("PercentAcc") / 100)
                        Else
                            Data = Trim((TotalAmount * 100) * (ndrPayacc_("PercentAcc") / 100))
                        End If
                    End If
                ElseIf FVar = "TotalAmountNodot" Then
                    ' Same total, but with no PercentAcc share for any bank.
                    Data = Trim(TotalAmount)
                ElseIf FVar = "CompanyCode" Then
                    Data = CompanyCode
                ElseIf FVar = "BranchCode" Then
                    Data = BranchCode
                ElseIf FVar = "CodeSent" Then
                    ' "9" marks a send date that differs from the pay date. When they match, the
                    ' field is a single space.
                    If cldSent.Value <> Cal.Value Then
                        Data = "9"
                    Else
                        Data = " "
                    End If
                ElseIf FVar = "AccountCom" Then
                    ' A leading "H" is stripped, so "H1234567890" becomes "1234567890". The bank
                    ' rules below then add a branch-code prefix, add a "0" prefix, or, for 045
                    ' Payroll, replace the value with txtAcccom plus "THB".
                    Data = drRecord("AccountCom")
                    If Mid(Data, 1, 1) = "H" Then
                        Data = Mid(Data, 2, Len(Data))
                    End If
                    If (mccBankName.DropDownList.GetValue("Column1") & "") = "027" And (mccBankName.DropDownList.GetValue("Column4") & "") = "Media CashPro" Then
                        Data = txtBranchCode.Text & Data
                    End If
                    If (mccBankName.DropDownList.GetValue("Column1") & "") = "011" And (mccBankName.DropDownList.GetValue("Column4") & "") = "Media Clearing" Then
                        Data = "0" & Data
                    End If
                    If (mccBankName.DropDownList.GetValue("Column1") & "") = "045" And (mccBankName.DropDownList.GetValue("Column4") & "") = "Payroll" Then
                        Data = Trim(txtAcccom.Text & "") & "THB"
                    End If
                ElseIf FVar = "BranchBankEmp" Then
                    ' The first three characters of the employee's account number.
                    Data = Mid(ndrPayacc_("AccountNo"), 1, 3)
                ElseIf FVar = "ReceiveAccount" Then
                    ' For 045 Payroll, only one "0" is added when the account is shorter than 11
                    ' characters, so a 10-digit number reaches 11 but a 9-digit number reaches
                    ' only 10.
                    If (mccBankName.DropDownList.GetValue("Column1") & "") = "045" And (mccBankName.DropDownList.GetValue("Column4") & "") = "Payroll" Then
                        If ndrPayacc_("AccountNo").ToString.Length < 11 Then
                            Data = "0" & ndrPayacc_("AccountNo")
                        Else
                            Data = ndrPayacc_("AccountNo")
                        End If
                    Else
                        ' The receiving bank decides which part of the account number is sent. For
                        ' 028, "12345678901234" gives "34567" & "901234" = "34567901234". Code 030
                        ' drops one leading character under 014 Media Clearing and four otherwise,
                        ' while 031 and 008 drop one.
                        Select Case ndrPayacc_("BankNameCode")
                            Case "028"
                                Data = Mid(ndrPayacc_("AccountNo"), 3, 5) & Mid(ndrPayacc_("AccountNo"), 9, 6)
                            Case "030"
                                If mccBankName.DropDownList.GetValue("Column1") = "014" And mccBankName.DropDownList.GetValue("Column4") = "Media Clearing" Then
                                    Data = Mid(ndrPayacc_("AccountNo"), 2, Len(ndrPayacc_("AccountNo")))
                                Else
                                    Data = Mid(ndrPayacc_("AccountNo"), 5, Len(ndrPayacc_("AccountNo")))
                                End If
                            Case "031", "008"
                                Data = Mid(ndrPayacc_("AccountNo"), 2, Len(ndrPayacc_("AccountNo")))
                            Case Else
                                Data = ndrPayacc_("AccountNo")
                        End Select
                    End If
                ElseIf FVar = "ReceiveBranch" Then

                    ' For BankNameType "T" the branch is "0" plus the first three account digits.
                    ' Bank 030 with a 12-digit account gives "999" plus the first digit, so
                    ' "123456789012" becomes "9991". Bank 022 uses digits 3 to 5, and 067 or 069
                    ' use the first four. Any other type gives "0001".
                    If drRecord("BankNameType") = "T" Then
                        If ndrPayacc_("BankNameCode") = "012" Then
                            Data = "0" & Mid(ndrPayacc_("AccountNo"), 1, 3)
                        Else
                            Data = "0" & Mid(ndrPayacc_("AccountNo"), 1, 3)
                            If ndrPayacc_("BankNameCode") = "030" And ndrPayacc_("AccountNo").ToString.Length = 12 Then
                                Data = "999" & Mid(ndrPayacc_("AccountNo"), 1, 1)
                            End If
                            If ndrPayacc_("BankNameCode") = "022" Then
                                Data = "0" & Mid(ndrPayacc_("AccountNo"), 3, 3)
                            End If
                            If ndrPayacc_("BankNameCode") = "067" Or ndrPayacc_("BankNameCode") = "069" Then
                                Data = Mid(ndrPayacc_("AccountNo"), 1, 4)
                            End If
                        End If
                    Else
                        Data = "0001"
                    End If
                    ' The bank-specific rules below run after the general one; each prefixes the
                    ' three-digit bank code, so code "004" and branch "0123" give "0040123".
                    If (mccBankName.DropDownList.GetValue("Column1") & "") = "027" And (mccBankName.DropDownList.GetValue("Column4") & "") = "Media CashPro" Then
                        Data = ndrPayacc_("BankNameCode") & Data
                    End If
                    ' SMAR&TS recomputes the branch from the account number whatever the
                    ' BankNameType, using the same rules as above.
                    If (mccBankName.DropDownList.GetValue("Column1") & "") = "018" And (mccBankName.DropDownList.GetValue("Column4") & "") = "SMAR&TS" Then
                        Data = "0" & Mid(ndrPayacc_("AccountNo"), 1, 3)
                        If (ndrPayacc_("BankNameCode") = "030" And ndrPayacc_("AccountNo").ToString.Length = 12) Then
                            Data = "999" & Mid(ndrPayacc_("AccountNo"), 1, 1)
                        End If
                        If ndrPayacc_("BankNameCode") = "022" Then
                            Data = "0" & Mid(ndrPayacc_("AccountNo"), 3, 3)
                        End If
                        If ndrPayacc_("BankNameCode") = "067" Or ndrPayacc_("BankNameCode") = "069" Then
                            Data = Mid(ndrPayacc_("AccountNo"), 1, 4)
                        End If
                        Data = ndrPayacc_("BankNameCode") & Data
                    End If
                    ' GDFF always uses "0" plus the first three account digits, ignoring the 030,
                    ' 022, 067 and 069 rules.
                    If (mccBankName.DropDownList.GetValue("Column1") & "") = "008" And (mccBankName.DropDownList.GetValue("Column4") & "") = "GDFF" Then

                        Data = "0" & Mid(ndrPayacc_("AccountNo"), 1, 3)
                        Data = ndrPayacc_("BankNameCode") & Data
                    End If
                    If (mccBankName.DropDownList.GetValue("Column1") & "") = "079" And (mccBankName.DropDownList.GetValue("Column4") & "") = "Smart Credit" Then
                        Data = ndrPayacc_("BankNameCode") & Data
                    End If

                ElseIf FVar = "InputType" Then
                    Data = Mid(cmbInputType.Text, 1, 1)
                ElseIf FVar = "OutputType" Then
                    Data = Mid(cmbOutputType.Text, 1, 1)
                ElseIf FVar = "AdviceForm" Then
                    Data = Mid(cmbAdviceForm.Text, 1, 1)
                ElseIf FVar = "@" Then
                    Data = ""
                ElseIf FVar = "TotalRecord" Then
                    ' Trim returns text, which converts back to a number for the arithmetic. With
                    ' 10 employees this gives 10 * 2 + 2 = 22.
                    Data = (Trim(TotalEmp) * 2) + 2
                ElseIf FVar = "CompanyName" Then
                    Data = CompanyNameE
                    ' Each comma in the company name gets a "?" before it, so "A, Ltd" becomes
                    ' "A?, Ltd".
                    If Data.IndexOf(",") > -1 Then
                        Data = Data.Replace(",", "?,")
                    End If
                ElseIf FVar = "Hexagon" Then
                    Data = Hexagon
                ElseIf FVar = "HSBCnet" Then
                    Data = Hsbcnet
                ElseIf FVar = "Authorization" Then
                    Data = Authorization
                ElseIf FVar = "FileReference" Then
                    ' Company code plus the Gregorian date, such as code "C01" on 2024-03-05
                    ' giving "C0120240305". The culture is restored afterwards.
                    Dim aa As String = CultureInfo.CurrentCulture.Name
                    If aa = "th-TH" Then
                        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If
                    Data = CompanyCode & Format(Now, "yyyyMMdd")
                    Thread.CurrentThread.CurrentCulture = New CultureInfo(aa)
                ElseIf FVar = "Ref" Then
                    Dim aa As String = CultureInfo.CurrentCulture.Name
                    If aa = "th-TH" Then
                        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If
                    Data = Trim(txtBranchCode.Text) & "" & Format(Now, "yyyyMMdd")
                    Thread.CurrentThread.CurrentCulture = New CultureInfo(aa)
                ElseIf FVar = "ProductCode" Then
                    Data = Trim(txtBranchCode.Text)
                ElseIf FVar = "Ref1" Then
                    ' Ref1, SEQQ and TranRefNum use SEQ - 1, one less than the counter the SEQ
                    ' keyword sends.
                    Data = Trim(txtBranchCode.Text) & Trim(SEQ - 1)
                ElseIf FVar = "SEQQ" Then
                    Data = Trim(SEQ - 1)
                ElseIf FVar = "Referance" Then
                    Data = txtComCode.Text

                ElseIf FVar = "DebitAccount" Then
                    If ComboBox1.Text = "CA (Current Account)" Then
                        Data = "CA"
                    Else
                        Data = "SA"
                    End If
                ElseIf FVar = "DebitAccountSub" Then
                    If ComboBox1.Text = "CA (Current Account)" Then
                        Data = "00"
                    Else
                        Data = "OR"
                    End If
                ElseIf FVar = "BatchRef" Then
                    ' Month and year come from DateTime properties, which are always Gregorian and
                    ' not zero-padded. March 2024 gives "Salary3-2024".
                    Data = "Salary" & Cal.Value.Date.Month & "-" & Cal.Value.Date.Year
                ElseIf FVar = "CompanyEFT" Then
                    Data = BranchCode
                ElseIf FVar = "TranRefNum" Then
                    Data = Format(Now, "yyyyMMdd") & Trim(SEQ - 1)
                ElseIf FVar = "FileName" Then
                    Data = txtFileName.Text
                ElseIf FVar = "DebitAccType" Then
                    ' For bank 014's BCM family, the account type is "0" plus the fourth character
                    ' of the company account, so "1234567890" gives "04". Other banks leave Data
                    ' unchanged.
                    If ((mccBankName.DropDownList.GetValue("Column1") & "") = "014" And ((mccBankName.DropDownList.GetValue("Column4") & "") = "BCM" Or (mccBankName.DropDownList.GetValue("Column4") & "") = "M_BCM" Or (mccBankName.DropDownList.GetValue("Column4") & "") = "FBusiness Anywhere" Or (mccBankName.DropDownList.GetValue("Column4") & "") = "Business Anywhere")) Then
                        Data = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "AccountCom", "TRecordBank") & "")
                        Data = "0" & Mid(Data, 4, 1)
                    End If
                ElseIf FVar = "DebitBranchCode" Then
                    ' Same bank check. The branch is "0" plus the first three characters, so
                    ' "1234567890" gives "0123".
                    If ((mccBankName.DropDownList.GetValue("Column1") & "") = "014" And ((mccBankName.DropDownList.GetValue("Column4") & "") = "BCM" Or (mccBankName.DropDownList.GetValue("Column4") & "") = "M_BCM" Or (mccBankName.DropDownList.GetValue("Column4") & "") = "FBusiness Anywhere" Or (mccBankName.DropDownList.GetValue("Column4") & "") = "Business Anywhere")) Then
                        Data = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "AccountCom", "TRecordBank") & "")
                        Data = "0" & Mid(Data, 1, 3)
                    End If
                ElseIf FVar = "SEQD" Then
                    Data = Trim(SEQD)
                ElseIf FVar = "SEQB" Then
                    Data = Trim(SEQB)
                ElseIf FVar = "Type" Then
                    ' Besides setting the field, this stores the choice in rbgCheck for the Email
                    ' and Tel rule of later rows.
                    rbgCheck = ""

                    If rbsms.Checked = True Then
                        Data = "S"
                        rbgCheck = "S"
                    ElseIf rbMail.Checked = True Then
                        Data = "E"
                        rbgCheck = "E"
                    Else
                        Data = "N"
                        rbgCheck = "N"
                    End If

                ElseIf FVar = "CusRef" Then
                    ' The send date is formatted with a Gregorian year and gets a fixed "001"
                    ' suffix, so 2024-03-05 gives "240305001".
                    Dim a As String = CultureInfo.CurrentCulture.Name
                    Thread.CurrentThread.CurrentCulture = New CultureInfo(a)
                    If a = "th-TH" Then
                        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If
                    Data = Format(cldSent.Value, "yyMMdd")
                    Thread.CurrentThread.CurrentCulture = New CultureInfo(a)
                    Data += "001"
                ElseIf FVar = "TotalRecordA2" Then
                    ' The employee count plus 2 records.
                    Data = TotalEmp + 2
                ElseIf FVar = "Beneficiary" Then
                    ' Bank 006 adds a "0" before the account number, so code "C01" and account
                    ' "123" give "C01_0123". Other banks give "C01_123".
                    If ndrPayacc_("BankNameCode") = "006" Then
                        Data = CompanyCode & "_0" & ndrPayacc_("AccountNo")
                    Else
                        Data = CompanyCode & "_" & ndrPayacc_("AccountNo")
                    End If
                ElseIf FVar = "KBankCode" Then
                    Data = Trim(txtBranchCode.Text)
                ElseIf FVar = "PromptPayType" Then
                    ' "I" with rbnon ticked, otherwise "M". PromptPayIn sends the matching key:
                    ' IdentityID, or Tel with dashes removed.
                    If rbnon.Checked Then
                        Data = "I"
                    Else
                        Data = "M"
                    End If
                ElseIf FVar = "PromptPayIn" Then
                    If rbnon.Checked Then
                        Data = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "IdentityID", "TRecordBank") & "")
                    Else
                        Data = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "Tel", "TRecordBank") & "")
                        Data = Data.Replace("-", "")
                    End If
                ElseIf FVar = "RoutingCode" Then
                    ' The bank code plus "0001" for BankNameType "N" or "0000" otherwise, so code
                    ' "004" gives "0040001" or "0040000".
                    If drRecord("BankNameType") = "N" Then
                        Data = "0001"
                    Else
                        Data = "0000"
                    End If
                    Data = ndrPayacc_("BankNameCode") & Data
                ElseIf FVar = "BatchMRI" Then
                    Dim a As String = CultureInfo.CurrentCulture.Name
                    If a = "th-TH" Then
                        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                    End If
                    ' Company code plus a Gregorian yyMMdd date and the HHmmss time, giving 12
                    ' characters after the code.
                    Data = CompanyCode & Format(Now, "yyMMdd") & Format(Now, "HHmmss")
                    Thread.CurrentThread.CurrentCulture = New CultureInfo(a)
                ElseIf FVar = "Paytype" Then
                    ' "81" when RBSame is ticked, otherwise "01".
                    If RBSame.Checked = True Then
                        Data = "81"
                    Else
                        Data = "01"
                    End If
                ElseIf FVar = "Promp" Then
                    ' The PromptPay key (Tel or IdentityID from TRecordBank) only when ChkPP is
                    ' ticked, otherwise empty.
                    If ChkPP.Checked = True Then
                        If rbTel.Checked = True Then
                            Data = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "Tel", "TRecordBank") & "")
                        Else
                            Data = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, "IdentityID", "TRecordBank") & "")
                        End If
                    Else
                        Data = ""
                    End If

                ElseIf FVar = "PrompCiti" Then
                    ' The proxy-type code depends on three controls. With Citi: "MOBN" for Tel,
                    ' "NIDN" for ID, or "BBAN" without PromptPay. Without Citi: "TMN", "TNI", or
                    ' empty.
                    If ChkCiti.Checked = True Then
                        If ChkPP.Checked = True Then
                            If rbTel.Checked = True Then
                                Data = "MOBN"
                            Else
                                Data = "NIDN"
                            End If
                        Else
                            Data = "BBAN"
                        End If
                    Else
                        If ChkPP.Checked = True Then
                            If rbTel.Checked = True Then
                                Data = "TMN"
                            Else
                                Data = "TNI"
                            End If
                        Else
                            Data = ""
                        End If
                    End If

                ElseIf FVar = "BranchCodeTmb" Then
                    ' The bank code followed by the employee's trimmed branch code.
                    Data = ndrPayacc_("BankNameCode") & Trim(drRecord("BranchBankCode") & "")
                ElseIf FVar = "BranchBank" Then
                    ' Only the first four characters of the branch code are kept.
                    Data = Trim(drRecord("BranchBankcode") & "")
                    Data = Mid(Data, 1, 4)
                ElseIf FVar = "AccountCode_11" Then
                    ' An account longer than 10 characters is cut to 11. A shorter one gets one
                    ' "0" in front, so "1234567890" becomes "01234567890" but a 9-digit number
                    ' reaches only 10.
                    If ndrPayacc_("AccountNo").ToString.Length > 10 Then
                        Data = Trim(ndrPayacc_("AccountNo") & "")
                        Data = Mid(Data, 1, 11)
                    Else
                        Data = Trim(ndrPayacc_("AccountNo") & "")
                        Data = "0" & Data
                    End If
                End If
            End If
            ' A DataFix literal overrides whatever the field or keyword produced. "-" means no
            ' literal and "@" forces an empty value. For Citi PayLink Cheque, some "@" rows get
            ' set codes by their DataName, and "PTP" becomes "OPL".
            If ChkCiti.Checked = True And mccBankName.DropDownList.GetValue("Column4") = "PayLink Cheque" Then
                If drFormat("DataFix") = "@" And drFormat("DataName") = "Benefiiciary Bank Routing Method" Then
                    If ChkPP.Checked = False Then
                        Data = "T2"
                    Else
                        Data = ""
                    End If
                ElseIf drFormat("DataFix") = "@" And drFormat("DataName") = "Advice Media/Bene Advice Type" Then
                    Data = "INT"
                ElseIf drFormat("DataFix") = "PTP" Then
                    Data = "OPL"
                ElseIf drFormat("DataFix") = "@" Then
                    Data = ""
                ElseIf drFormat("DataFix") <> "-" Then
                    Data = drFormat("DataFix") & ""
                End If
            Else
                ' For every other bank, "@" empties the field and any literal other than "-"
                ' replaces the value.
                If drFormat("DataFix") = "@" Then
                    Data = ""
                ElseIf drFormat("DataFix") <> "-" Then
                    Data = drFormat("DataFix") & ""
                End If

            End If
            ' The value is converted to cents through Val and a two-decimal format: "1234.5" gives
            ' "1234.50" * 100 = 123450. Val of an empty or non-numeric value is 0. The BCM family
            ' then appends one more "0", giving "1234500".
            If Fdecimal = "T" Then
                If (mccBankName.DropDownList.GetValue("Column1") = "014" And (mccBankName.DropDownList.GetValue("Column4") = "BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "M_BCM" Or mccBankName.DropDownList.GetValue("Column4") & "" = "FBusiness Anywhere" Or mccBankName.DropDownList.GetValue("Column4") & "" = "Business Anywhere")) Then
                    Data = Format(Val(Data), "0.00") * 100
                    Data = Data & "0"
                Else
                    Data = Format(Val(Data), "0.00") * 100
                End If
            ElseIf drFormat("DataType") = "N" And drFormat("FDot") = "Y" Then
                Data = Format(Val(Data), "0.00")
            End If
            ' Date-type fields skip padding. FFormat "0" pads with WriteZero output sized by the
            ' shortfall, "" pads with spaces, and "*" keeps the value as it is.
            If datatype <> "D" Then
                Select Case FFormat
                    Case "0"

                        If drFormat("Near") & "" = "L" Then
                            ' Under bank 017, except for PayLink Cheque, listed three-digit bank
                            ' codes get a branch suffix: "005" becomes "0050001" and "045" becomes
                            ' "0450010". Other values are padded to the width.
                            If mccBankName.DropDownList.GetValue("Column1") = "017" And mccBankName.DropDownList.GetValue("Column4") <> "PayLink Cheque" Then
                                Select Case Data
                                    Case "005", "008", "010", "017", "018", "026", "027", "028", "031", "032", "034", "039", "066", "071", "073"
                                        Data = Trim(Data) & "0001"
                                    Case "045"
                                        Data = Trim(Data) & "0010"
                                    Case Else
                                        Data = Trim(Data) & WriteZero(i - Len(Trim(Data)))

                                End Select
                            Else
                                Data = Trim(Data) & WriteZero(i - Len(Trim(Data)))
                            End If

                        ElseIf drFormat("Near") & "" = "R" Then
                            ' Right alignment puts the filler before the trimmed value, so a width
                            ' of 10 and "12345" get five filler characters in front.
                            Data = WriteZero(i - Len(Trim(Data))) & Trim(Data)
                            ' For 079 Smart Credit the padded amount gets one trailing space,
                            ' making it one character wider than FLenght.
                            If drFormat("DataField") = "Amount" And (mccBankName.DropDownList.GetValue("Column1") & "") = "079" And mccBankName.DropDownList.GetValue("Column4") & "" = "Smart Credit" Then
                                Data = Data & " "
                            End If
                        Else
                            ' Here Near holds a position. When the trimmed length is not the
                            ' width, FFormat's "0" is inserted at that position: Near 3 on "12345"
                            ' gives "12" & "0" & "345" = "120345".
                            If Not (Len(Trim(Data)) = i) Then
                                Data = Mid(Data, 1, drFormat("Near") - 1) & FFormat & Mid(Data, drFormat("Near"), Len(Data))
                            Else
                            End If
                        End If
                    Case ""
                        ' Left-aligned text is space-padded or cut to the width, except for width
                        ' 0, PayLink Cheque, Media CashPro, Media CashPro(EFD) and 031 iFile,
                        ' which keep the value as it is.
                        If drFormat("Near") & "" = "L" Then
                            If i = 0 Then
                                Data = Data
                            ElseIf ((mccBankName.DropDownList.GetValue("Column1") & "") = "017" And (mccBankName.DropDownList.GetValue("Column4") & "") = "PayLink Cheque") Then
                                Data = Data
                            ElseIf ((mccBankName.DropDownList.GetValue("Column1") & "") = "027" And (mccBankName.DropDownList.GetValue("Column4") & "") = "Media CashPro") Then
                                Data = Data
                            ElseIf ((mccBankName.DropDownList.GetValue("Column1") & "") = "031" And (mccBankName.DropDownList.GetValue("Column4") & "") = "iFile") Then

                            ElseIf ((mccBankName.DropDownList.GetValue("Column1") & "") = "027" And (mccBankName.DropDownList.GetValue("Column4") & "") = "Media CashPro(EFD)") Then
                                Data = Data
                            Else
                                ' Pads with spaces to i characters; a longer value is cut to its
                                ' first i characters.
                                Data = Mid(Data & Space(i), 1, i)
                            End If
                        ElseIf drFormat("Near") & "" = "R" Then
                            ' Right-aligned text gets leading spaces only. Math.Max stops a
                            ' negative count, so a value longer than the width is kept whole
                            ' rather than cut.
                            Data = Space(Math.Max(0, i - Len(Data))) & Data

                        Else
                        End If
                    Case "*"
                        Data = Data
                End Select
            End If
            ' For PayLink Cheque, "@" is appended after this row's delimiter, so "," becomes ",@"
            ' and an empty delimiter becomes "@". Trim removes a space delimiter entirely.
            If (mccBankName.DropDownList.GetValue("Column1") & "") = "017" And (mccBankName.DropDownList.GetValue("Column4") & "") = "PayLink Cheque" Then
                Line = Line & Data & Trim(drFormat("FDelimitd") & "@")
            Else
                Line = Line & Data & Trim(drFormat("FDelimitd") & "")
            End If
            daFormatBank.DS_MoveNext(Me, dsFormatBank, "TFormatBank")
        Next

        ' Resets the daFormatBank position, so the next call starts reading from the first format
        ' row.
        daFormatBank.DS_MoveFirst(Me, dsFormatBank, "TFormatBank")

    End Sub
End Class
