' Spells an amount in Thai baht and satang words, and copies a person's loyalty bonus into the
' payroll slip table. Namestr formats the amount to two decimals, splits it into whole and
' fractional digit strings, and passes each to NumberToText. NumberToText spells digits from the
' right using Thai place names, and Namestr then joins the parts with the unit words. Other_Slip
' reads one bonus row for the period in TYY, TMM and TPP. When a row exists, it writes that
' amount, encrypted, into the matching slip row.
Option Compare Text
Imports PayrollNet.ModulClass

Partial Public Class ClassC_Slip

    ''' <summary>
    ''' The text is built in the ByRef argument and also returned; a zero amount only sets that
    ''' argument before the early exit.
    ''' </summary>
    Public Shared Function Namestr(ByVal pAmount As Double, ByRef _integerTranslatedText As String) As String
        Dim SatangText As String
        Dim Satang As String
        Dim Str As String
        Dim Baht As String
        If pAmount = 0 Then
            _integerTranslatedText = "ศูนย์บาทถ้วน"
            Exit Function
        End If

        ' Below one baht only satang is spelled: 0.75 formats as ".75" and its last two characters
        ' give "75".
        If pAmount < 1 Then
            Str = Format(pAmount, "####.00")
            Satang = Mid(Str, Len(Str) - 1, 2)
            If Satang <> 0 Then
                _integerTranslatedText = ""
                SatangText = NumberToText(Satang)
            Else
                SatangText = ""
            End If

        Else
            ' For 1234.50 the string is "1234.50", giving satang "50" from the last two characters
            ' and baht "1234" from everything before the point.
            Str = (Format$(pAmount, "####.00"))
            Satang = Mid(Str, Len(Str) - 1, 2)
            Baht = Mid(Str, 1, Len(Str) - 3)
            _integerTranslatedText = NumberToText(Baht)

            If Satang <> 0 Then
                SatangText = (NumberToText(Satang))
            Else
                SatangText = ""
            End If
        End If

        ' With no satang, the whole-baht ending is added; with no baht text, only the satang words
        ' are used; otherwise both parts are joined with their units.
        If SatangText.Trim() = "" Then
            _integerTranslatedText = _integerTranslatedText + "บาทถ้วน"
        Else
            If _integerTranslatedText.Trim() = "" Then
                _integerTranslatedText = _integerTranslatedText + SatangText + "สตางค์"
            Else
                _integerTranslatedText = _integerTranslatedText + "บาท" + SatangText + "สตางค์"
            End If

        End If
        Return _integerTranslatedText
    End Function
    Private Shared Function NumberToText(ByVal pAmount As Double) As String
        Dim mText As String = ""
        Dim mChar As String
        Dim mNumLength As Integer
        Dim mNumText(10) As String
        Dim mNumMassage(6) As String
        Dim mNumPos As Integer
        Dim mLenNo As Integer
        Dim mRingkas As String
        mNumText(0) = ""
        mNumText(1) = "หนึ่ง"
        mNumText(2) = "สอง"
        mNumText(3) = "สาม"
        mNumText(4) = "สี่"
        mNumText(5) = "ห้า"
        mNumText(6) = "หก"
        mNumText(7) = "เจ็ด"
        mNumText(8) = "แปด"
        mNumText(9) = "เก้า"
        mNumText(10) = "สิบ"
        mNumMassage(0) = ""
        mNumMassage(1) = "สิบ"
        mNumMassage(2) = "ร้อย"
        mNumMassage(3) = "พัน"
        mNumMassage(4) = "หมื่น"
        mNumMassage(5) = "แสน"
        mNumMassage(6) = "ล้าน"

        mNumLength = pAmount.ToString.Length

        ' Position 0 is units and 1 to 6 are tens through millions; from position 7 the cycle
        ' repeats 1 to 6, so 7 follows the tens rules and 12 marks millions again.
        For mNumPos = 0 To mNumLength - 1
            mLenNo = (mNumPos) - (6 * ((mNumPos - 1) \ 6))
            mChar = Mid(pAmount.ToString, Len(pAmount.ToString) - mNumPos, 1)
            mRingkas = ""
            Select Case mLenNo
                Case 0
                    ' A trailing 1 in a longer number uses the special form, so 21 ends in เอ็ด
                    ' while 1 alone gives หนึ่ง.
                    If mChar = "1" And mNumLength > 1 Then
                        mRingkas = "เอ็ด"
                    ElseIf mChar <> "0" Then
                        mRingkas = mNumText(mChar)
                    End If
                Case 1
                    ' Tens drop the word for one and use ยี่ for two: 10 is สิบ and 20 is ยี่สิบ.
                    If mChar = "1" Then
                        mRingkas = mNumMassage(mLenNo)
                    ElseIf mChar = "2" Then
                        mRingkas = "ยี่" & mNumMassage(mLenNo)
                    ElseIf mChar <> "0" Then
                        mRingkas = mNumText(mChar) & mNumMassage(mLenNo)
                    End If
                Case 2, 3, 4, 5
                    If mChar <> "0" Then
                        mRingkas = mNumText(mChar) & mNumMassage(mLenNo)
                    End If
                Case 6
                    ' The millions word is always added here, even for zero; 21,000,000 gives
                    ' เอ็ดล้าน here plus ยี่สิบ at position 7, which makes ยี่สิบเอ็ดล้าน.
                    If mChar = "0" Then
                        mRingkas = "ล้าน"
                    ElseIf mChar = "1" And mNumLength - 1 > mNumPos Then
                        mRingkas = "เอ็ดล้าน"
                    Else
                        mRingkas = mNumText(mChar) & mNumMassage(mLenNo)
                    End If
            End Select
            ' Prepended because digits are visited right to left.
            mText = mRingkas + mText

        Next

        Return mText
    End Function

    Public Function Other_Slip(ByVal personid As Integer, ByVal sqlweb As String)
        Dim sDP As New connExecute("")
        Dim rs As Object
        With sDP
            ' Year, month and period fill the three ? markers in that order.
            .sqlStr = " SELECT   *  FROM    PRT_Datapay  RIGHT OUTER JOIN " & _
                  " PRT_Loyalty_Bonus ON PRT_Datapay.PersonID = PRT_Loyalty_Bonus.PersonID " & _
                 "  WHERE  PRT_Datapay.PersonID = " & personid & " and LoyaltyYear= ? and LoyaltyMonth = " & _
                 "? and LoyaltyPeriod = ? ;"
            .sqlStr = .sqlStr.Replace(", FROM", "  FROM")
            .cmdConnection()
            .sqlParameter_Value("@p1", "C", TYY)
            .sqlParameter_Value("@p2", "C", TMM)
            .sqlParameter_Value("@p3", "C", TPP)
        End With
        ' The four markers are filled after the read, in the order amount, year, month, period.
        cmdsqlStr = " Update  EN_TmpPayrollSlip  " & _
        " set Remark1=EncryptByPassPhrase('<passphrase>',?)" & _
        " where Personid = " & personid & _
        " and CompanyYear= ? and CompanyMonth = ? and " & _
        "CompanyPeriod = ?"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()

        With sDP
            ' Only the first matching row is used; with none, the slip stays unchanged.
            rs = .ExecuteReader(CommandBehavior.SingleRow)
            Using rs
                If rs.Read Then
                    With cExecute
                        ' Appending an empty string turns a null amount into text that Val reads
                        ' as 0.
                        .sqlParameter_Value("@p1", "C", Val(rs("LoyaltyMoney") & ""))
                        .sqlParameter_Value("@p2", "C", TYY)
                        .sqlParameter_Value("@p3", "C", TMM)
                        .sqlParameter_Value("@p4", "C", TPP)
                        Try
                            .ExecuteNonQuery("")
                        Catch ex As Exception
                            Throw
                        End Try
                    End With
                End If
            End Using
        End With

        Application.DoEvents()
    End Function
End Class
