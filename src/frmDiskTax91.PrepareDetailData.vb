' Builds one employee's detail record for a withholding-tax export. It copies and reshapes values
' from the drWrite row and from the first row of dvTax91 into fixed slots of the Tax91_61 array,
' or of the Tax91 array when none of chkExcel2561, chkExcel2563 or chkExcel2564 is checked. Each
' checkbox selects a branch with its own slot rules, so one call fills exactly one layout. Text is
' trimmed and, in most branches, padded or cut to fixed widths, while most amounts go through Val
' so that null columns become zero. The thread culture changes to th-TH when it was en-US and is
' restored in a Finally block. Option Compare Text makes the string equality tests here, such as
' WorkSpouseID = "Y", ignore letter case.
Option Compare Text
Imports System.Threading.Thread
Imports System.Globalization
Partial Public Class frmDiskTax91
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the export slots for the employee currently held in drWrite and takes the computed
    ''' amounts from dvTax91(0).Row, so drWrite, dvTax91, TranNo and EmpCode must be set before the
    ''' call, and dvTax91 must have a first row. Results are left in the arrays and in form fields
    ''' such as CardID, NT, FName, LName, SEQ, TaxMonth, TaxYear and PayDate. If the ElseIf chain
    ''' finds several boxes checked, the first one checked wins.
    ''' </summary>
    Private Sub PrepareDetailData()
        ' Gap between a target width and the current text length. Zero or more means pad by that
        ' many characters; a negative value means the text is too long and must be cut.
        Dim LENMOD As Integer
        ' Shared length holder, reused for whichever value is being checked or padded. Each use is
        ' preceded by a fresh assignment, so an earlier value never carries into the next field.
        Dim COMTaxLen As Integer

        'culture for thai date
        Dim Culture As String = System.Globalization.CultureInfo.CurrentCulture.Name
        ' Only an en-US culture is swapped for th-TH, because under th-TH the Format call for
        ' PayDate renders the year in the Thai Buddhist calendar. Any other starting culture is
        ' left unchanged, and its name is what gets restored later.
        If Culture = "en-US" Then
            CurrentThread.CurrentCulture = New CultureInfo("th-TH")
        End If
        ' The Try wraps every branch so that the Finally block can put the saved culture back even
        ' when a column is missing or a value fails to convert partway through.
        Try

        'Fixed Data Assignment'
        TaxIDCom = Trim(txtTaxIDCom.Text)
        ' The company id and branch come from the form's text boxes, trimmed of surrounding
        ' spaces, and are kept in form fields rather than in the detail arrays.
        BranchCom = Trim(txtBranchCom.Text)
        ' Every branch overwrites this length through its card-id check before reading it.
        COMTaxLen = Len(TaxIDCom)
        '-------------------------------------------------------------------------
        Select Case drWrite("MaritalID")
            ' MaritalID is mapped to a one-character status before any branch runs. Each branch
            ' writes FStatus into slot 5 first and then tests that slot to decide whether the
            ' spouse name fields are blanked, so this order matters. The codes map as 1 to "0", 2
            ' to "1", 3 to "2", and anything else to "0".
            Case 1
                FStatus = "0" 'Single
            Case 2
                FStatus = "1" 'Married
            Case 3
                FStatus = "2" 'Separate
            ' Any code outside 1 to 3 is treated like status "0", which means its spouse title and
            ' names are blanked later.
            Case Else
                FStatus = "0" 'Single
        End Select
        ' Branch for the chkExcel2561 layout. Titles and names are padded to fixed widths, and the
        ' child id slots keep their trimmed text instead of a number.
        If chkExcel2561.Checked = True Then

            '******* Start Assign data
            'Excle Field 1 Form Status 
            Tax91_61(5) = FStatus


            'Excle Field 2 หมายเลขประจำตัวเจ้าหน้าที่ภาษี จากบัตรประจำตัวประชาชน เฉพาะตัวเลข (หากเป็น passport  เอาเฉพาะตัวเลขไป ebevo )

            If chkna.Checked = True Then
                ' With chkna checked, a row whose ChkNation is True takes its number from TaxID.
                ' Otherwise, and whenever chkna is clear, IdentityID is used.
                If drWrite("ChkNation") = True Then
                    CardID = Trim(drWrite("TaxID") & "")
                Else
                    CardID = Trim(drWrite("IdentityID") & "")
                End If
            Else
                CardID = Trim(drWrite("IdentityID") & "")
            End If
            ' The id must be exactly 13 characters after trimming. Any other length, including the
            ' empty string that a null column yields through & "", triggers a warning naming
            ' EmpCode and is replaced by thirteen zeros, so the slot keeps its fixed width.
            COMTaxLen = Len(Trim(CardID))
            If COMTaxLen <> 13 Then
                ' MsgBox is modal, so processing waits at every employee with a bad id until the
                ' user clicks OK.
                MsgBox(EmpCode & "  :  เลขประจำตัวของผู้มีหน้าที่เสียภาษี ไม่ถูกต้อง ", MsgBoxStyle.OkOnly, "")
                CardID = "0000000000000"
            End If
            ' Slot numbers in these arrays do not follow the Excel field numbers in the comments.
            ' Field 1 goes to slot 5, field 2 to slot 1, the title to slot 2, the given name to
            ' slot 3 and the surname to slot 4.
            Tax91_61(1) = CardID

            'Excle Field 3 ลำดับที่ เรียงตามลำดับที่หัก ภงด 
            SEQ = Trim(Str(TranNo))
            ' Str puts a leading space before a non-negative number and Trim removes it, so this
            ' length counts only the digits and any sign.
            COMTaxLen = Len(SEQ)
            ' SEQ is made exactly five characters wide. For example, TranNo 42 gives "42", LENMOD
            ' is 5 - 2 = 3, and WriteZero(3) is put in front. A six-digit 123456 has LENMOD -1 and
            ' is cut to "12345".
            LENMOD = 5 - COMTaxLen
            If LENMOD >= 0 Then
                SEQ = WriteZero(LENMOD) & SEQ
            Else
                ' Cutting keeps the leftmost five characters, so the most significant digits
                ' survive and the trailing ones are lost.
                SEQ = Mid(SEQ, 1, 5)
            End If

            '--------------------------------------

            'Excle Field 4 คำนำหน้าชื่อ
            If drWrite("ChkNation") = True Then
                ' Rows flagged by ChkNation use the English title and the others use the Thai
                ' title. A null column becomes "" through the & "" concatenation before trimming,
                ' so an absent title pads out to 20 spaces.
                NT = Trim(drWrite("InitialE") & "") 'adjust 
                COMTaxLen = Len(NT)

            Else
                NT = Trim(drWrite("InitialT") & "")
                COMTaxLen = Len(NT)
            End If


            ' Titles are fixed at 20 characters. A 3-character title gets 17 trailing spaces, and
            ' a 25-character one keeps its first 20.
            LENMOD = 20 - COMTaxLen
            If LENMOD >= 0 Then
                NT = NT & Space(LENMOD)
            Else
                NT = Mid(NT, 1, 20)
            End If
            Tax91_61(2) = NT

            'Excle Field 5 คำนำหน้าชื่อคู่สมรส 
            If Tax91_61(5) = "0" Or Tax91_61(5) = "2" Then
                ' The spouse title is blanked for status "0" or "2" but still passes through the
                ' padding below, so those rows end up holding 20 spaces rather than an empty
                ' string.
                Tax91_61(8) = ""
            Else

                ' For status "1" the spouse title comes from InitialTSW whatever ChkNation says,
                ' unlike the employee's own title.
                Tax91_61(8) = Trim(drWrite("InitialTSW") & "")
            End If
            COMTaxLen = Len(Tax91_61(8))

            LENMOD = 20 - COMTaxLen
            If LENMOD >= 0 Then
                Tax91_61(8) = Tax91_61(8) & Space(LENMOD)

            Else
                Tax91_61(8) = Mid(Tax91_61(8), 1, 20)
            End If


            'Excle Field 6 ชื่อ
            If drWrite("ChkNation") = True Then
                ' The given name follows the same ChkNation choice as the title, English columns
                ' for flagged rows and Thai columns otherwise.
                FName = Trim(drWrite("FnameE") & "") 'adjust
                COMTaxLen = Len(FName)

            Else
                FName = Trim(drWrite("FnameT") & "")
                COMTaxLen = Len(FName)
            End If

            ' Names are fixed at 80 characters. A 12-character name gets 68 spaces appended, and a
            ' longer one keeps its first 80.
            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                FName = FName & Space(LENMOD)
            Else
                FName = Mid(FName, 1, 80)
            End If
            Tax91_61(3) = FName

            'Excle Field 7 ชื่อ คู่สมรส 
            If Tax91_61(5) = "0" Or Tax91_61(5) = "2" Then
                ' The spouse given name is blanked for status "0" or "2" and then padded to 80
                ' spaces, like the spouse title.
                Tax91_61(9) = ""
            Else

                Tax91_61(9) = Trim(drWrite("MateFname") & "")
            End If

            COMTaxLen = Len(Tax91_61(9))

            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                Tax91_61(9) = Tax91_61(9) & Space(LENMOD)
            Else
                Tax91_61(9) = Mid(Tax91_61(9), 1, 80)
            End If

            'Excle Field 8 สกุล
            If drWrite("ChkNation") = True Then
                ' The surname uses LnameE or LnameT by the same ChkNation test as the given name.
                LName = Trim(drWrite("LnameE") & "") 'adjust 
                COMTaxLen = Len(LName)

            Else
                LName = Trim(drWrite("LnameT") & "")
                COMTaxLen = Len(LName)
            End If

            ' The same 80-character rule applies here, so after this step slots 3 and 4 each hold
            ' exactly 80 characters in this branch.
            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                LName = LName & Space(LENMOD)
            Else
                LName = Mid(LName, 1, 80)
            End If
            Tax91_61(4) = LName

            'Excle Field 9 สกุล คู่สมรส
            If Tax91_61(5) = "0" Or Tax91_61(5) = "2" Then
                ' The spouse surname goes to slot 10 under the same blanking and 80-character
                ' padding as slot 9.
                Tax91_61(10) = ""
            Else

                Tax91_61(10) = Trim(drWrite("MateLname") & "")
            End If

            COMTaxLen = Len(Tax91_61(10))

            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                Tax91_61(10) = Tax91_61(10) & Space(LENMOD)
            Else
                Tax91_61(10) = Mid(Tax91_61(10), 1, 80)
            End If

            'Excle Field 10 งวดภาษีที่เดือน
            TaxMonth = Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")

            'Excle Field 11
            'Tax Year
            If ccmYear.Value.Year > 2500 Then
                ' TaxMonth above is the month list position plus one, left-padded with "0" to two
                ' characters: index 0 gives "01", and no selection (index -1) gives "0" and then
                ' "00". A year value above 2500 is kept as it is here.
                TaxYear = ccmYear.Value.Year
            Else
                ' Any year of 2500 or below gets 543 added, which moves a Gregorian year number
                ' into the Thai era used by the export.
                TaxYear = ccmYear.Value.Year + 543
            End If

            'Excle Field 12 Pay Date 
            PayDate = Format(dtpPayDate.Value, "ddMMyyyy")
            'Excle Field 13 Tax Rate

            TaxRate = "000"

            'Excle Field ที่ 14 - 15  สำหรับ Excel 2560 ไม่มีสถาณะภาพ รวมไว้ที่เดียวกัน
            'Excle Field 14 สถานะภาพ
            Select Case (drWrite("MaritalID"))
                ' PayDate above is day, month and four-digit year with no separators, rendered in
                ' the thread culture's calendar. The status is recomputed here with the same
                ' mapping as before the branch and written back to slot 5, so its value does not
                ' change.
                Case 1
                    FStatus = "0" 'Single
                Case 2
                    FStatus = "1" 'Married
                Case 3
                    FStatus = "2" 'Separate
                Case Else
                    FStatus = "0" 'Single
            End Select
            Tax91_61(5) = FStatus
            'Excle Field 15 สถานภาพคู่สมรส
            FStatusSW = 1
            ' The spouse status starts at 1, and only married rows (MaritalID 2) change it through
            ' WorkSpouseID and ChkMarried. Y with False gives 2, Y with True gives 3, N with False
            ' gives 6, and N with True gives 7. MaritalID 3 or any other code, and a married row
            ' whose WorkSpouseID is neither Y nor N, keep 1.
            If drWrite("MaritalID") = 1 Then
                FStatusSW = 1
            ElseIf drWrite("MaritalID") = 2 Then
                ' Under Option Compare Text a lower-case y or n in WorkSpouseID matches these
                ' tests as well.
                If drWrite("WorkSpouseID") = "Y" And drWrite("ChkMarried") = False Then
                    FStatusSW = 2
                ElseIf drWrite("WorkSpouseID") = "Y" And drWrite("ChkMarried") = True Then
                    FStatusSW = 3
                ElseIf (drWrite("WorkSpouseID") = "N" And drWrite("ChkMarried") = False) Then
                    FStatusSW = 6
                ElseIf (drWrite("WorkSpouseID") = "N" And drWrite("ChkMarried") = True) Then
                    FStatusSW = 7
                End If
            Else

            End If
            Tax91_61(6) = FStatusSW

            'Excle Field 16 เลขประจำตัวผู้เสียภาษีคู่สมรส
            Tax91_61(7) = Trim(drWrite("MateIdentity") & "")
            ' The spouse id is trimmed and must be 13 characters, otherwise it is replaced by
            ' thirteen zeros. The status test right after then empties it for status "0" or "2",
            ' so only married rows keep an id or the zero filler.
            COMTaxLen = Len(Tax91_61(7))

            If COMTaxLen <> 13 Then
                Tax91_61(7) = "0000000000000"
            End If
            ' Slot 5 holds a string but is compared here with the numbers 0 and 2, so VB compares
            ' them numerically; "0" and "2" match just as they do in the spouse-name tests.
            If Tax91_61(5) = 0 Or Tax91_61(5) = 2 Then

                Tax91_61(7) = ""
            End If


            'Excle Field 17 Total Income : จำนวนเงินได้ทั้งหมด ที่จ่าย  


            Tax91_61(11) = Val(dvTax91(0).Row("TaxSum") & "")


            'Excle Field 18 จำนวนเงินได้ของผู้มีหน้าที่เสียภาษี
            Tax91_61(12) = Val(dvTax91(0).Row("PersonMoney") & "")

            'Excle Field 19 เงินได้พึ่งประเมิน
            Tax91_61(13) = Val(dvTax91(0).Row("CPS2Person") & "")


            'Excle Field 20 เงินบริจาค
            Tax91_61(14) = Val(dvTax91(0).Row("SumTaxDonate") & "")
            'Excle Field 21 หักออกถ้าจ่าย
            Tax91_61(15) = Val(dvTax91(0).Row("TaxSumPayPast") & "")

            'Excle Filed 22 หักออกคำนวณออกภาษี 
            Tax91_61(16) = 0
            'Excle Field 23  หักเกินส่วน
            Tax91_61(17) = Math.Abs(dvTax91(0).Row("TaxSumPayPast") - dvTax91(0).Row("TaxPay"))


            'Excle Field 24 App 
            If Val(dvTax91(0).Row("TaxPay") & "") < Val(dvTax91(0).Row("TaxSumPayPast") & "") Then

                ' Field 23 above stores the absolute gap between TaxSumPayPast and TaxPay, and
                ' this flag records its direction: "1" when TaxPay is below TaxSumPayPast. For
                ' example, 5000 paid against a TaxPay of 3200 gives a gap of 1800 and "1".
                Tax91_61(18) = "1"
            Else
                ' Equal amounts, or a TaxPay above TaxSumPayPast, give 0. For example, 5000
                ' against 6000 gives a gap of 1000 and 0.
                Tax91_61(18) = 0
            End If
            'Excle Field 25 App  

            Tax91_61(19) = Val(dvTax91(0).Row("PayPFKPE") & "")
            'Excle Field 26 เงินได้รวม 
            Tax91_61(20) = Val(dvTax91(0).Row("SumTaxTotal1") & "")

            'Excle Field 27 ค่าลดหย่อย 
            Tax91_61(21) = Val(dvTax91(0).Row("Person") & "")
            'Excle Field 28
            Tax91_61(22) = Val(dvTax91(0).Row("PaySpouse") & "")
            'Excle Field 29 จำนวนบุตรที่ไม่ศึกษา
            Tax91_61(23) = Val(drWrite("ChildNoStudy") & "")

            'Excle Field 30 เลขบัตรประจำตัวบุตร
            Tax91_61(24) = Trim(drWrite("IdenNStu1") & "")
            ' Child ids stay as trimmed text in this branch, so leading zeros survive and an empty
            ' id stays "". The other branches pass them through Val and store numbers.
            Tax91_61(25) = Trim(drWrite("IdenNStu2") & "")
            Tax91_61(26) = Trim(drWrite("IdenNStu3") & "")
            'Excle Feild 31 ค่าลดหย่อนบุตร
            Tax91_61(27) = Val(dvTax91(0).Row("PayChildNStudy") & "")

            'Excle Field 32 จำนวนบุตรที่ศึกษา
            Tax91_61(28) = Val(drWrite("ChildStudy") & "")
            'Excle Field 33 เลขบัตรประจำตัวบุตร
            Tax91_61(29) = Trim(drWrite("IdenStu1") & "")
            Tax91_61(30) = Trim(drWrite("IdenStu2") & "")
            Tax91_61(31) = Trim(drWrite("IdenStu3") & "")

            'Excle Filed 34 ค่าลดหย่อยบุตรที่ศึกษา
            Tax91_61(32) = Val(dvTax91(0).Row("PayChildYStudy") & "")

            'Excle Field 35 เบี้ยประกันบิดา
            Tax91_61(33) = Val(dvTax91(0).Row("PayFatherPE") & "")
            ' A parent id is written only when the matching premium is non-zero. A zero premium
            ' leaves the id slot empty even if FatherIden is filled.
            If Tax91_61(33) = 0 Then
                Tax91_61(34) = ""
            Else
                Tax91_61(34) = Trim(drWrite("FatherIden") & "")
            End If

            'Excle Filed 36 เบี้ยประกันมารดา
            Tax91_61(35) = Val(dvTax91(0).Row("PayMatherPE") & "")
            ' The same rule applies to the mother: slot 36 takes MotherIden only when the premium
            ' in slot 35 is non-zero.
            If Tax91_61(35) = 0 Then
                Tax91_61(36) = ""
            Else
                Tax91_61(36) = Trim(drWrite("MotherIden") & "")

            End If
            'Excle Field 37 เบี้ยประกันบิดาคู่สมรส
            Tax91_61(37) = Val(dvTax91(0).Row("PayFatherSW") & "")
            ' The spouse's father uses SPFatherID, gated by the PayFatherSW amount in slot 37.
            If Tax91_61(37) = 0 Then
                Tax91_61(38) = ""
            Else
                Tax91_61(38) = Trim(drWrite("SPFatherID") & "")
            End If
            'Excel Field 39 เบี้ยประกันมารดาคู่สมรส
            Tax91_61(39) = Val(dvTax91(0).Row("PayMatherSW") & "")
            ' The spouse's mother uses SPMatherID, gated by the PayMatherSW amount in slot 39.
            If Tax91_61(39) = 0 Then
                Tax91_61(40) = ""
            Else
                Tax91_61(40) = Trim(drWrite("SPMatherID") & "")
            End If

            'Excle Field 40 กรมธรรมประกัน บิดาของผู้มีหน้าที่เสียภาษี
            Try
                ' Any exception raised while reading InsF or comparing it with True, such as a
                ' missing column or a value that cannot be read as a Boolean, is caught and leaves
                ' slot 41 empty instead of ending the whole call.
                If drWrite("InsF") = True Then

                    Tax91_61(41) = Trim(drWrite("FatherIden") & "")
                Else
                    Tax91_61(41) = ""
                End If
            Catch ex As Exception
                Tax91_61(41) = ""
            End Try

            'Excle Field 41 กรมธรรมประกัน มารดาผู้มีหน้าที่เสียภาษี
            Try
                ' The mother's policy flag InsM feeds slot 42 under the same catch-all rule. Slot
                ' 43 then adds InsAmtF and InsAmtM, so 10000 and 15000 give 25000, and a null
                ' amount counts as 0.
                If drWrite("InsM") = True Then

                    Tax91_61(42) = Trim(drWrite("MotherIden") & "")
                Else
                    Tax91_61(42) = ""
                End If
            Catch ex As Exception
                Tax91_61(42) = ""
            End Try
            'Excle Field 42 จำนวนเบี้ยประกันบิดา - มารดา
            Tax91_61(43) = Val(drWrite("InsAmtF") & "") + Val(drWrite("InsAmtM") & "")
            'Excle Field 43 กรมธรรมประกัน บิดา คู่สมรส
            Try
                ' The spouse parents' policy flags InsFSW and InsMSW fill slots 44 and 45 the same
                ' way, and their amounts InsAmtFSW and InsAmtMSW are summed into slot 46.
                If drWrite("InsFSW") = True Then

                    Tax91_61(44) = Trim(drWrite("SPFatherID") & "")
                Else
                    Tax91_61(44) = ""
                End If
            Catch ex As Exception
                Tax91_61(44) = ""
            End Try
            'Excle Field 44 กรมธรรมประกัน มารดา คู่สมรส
            Try
                If drWrite("InsMSW") = True Then

                    Tax91_61(45) = Trim(drWrite("SPMatherID") & "")
                Else
                    Tax91_61(45) = ""
                End If
            Catch ex As Exception
                Tax91_61(45) = ""
            End Try
            'Excle Field 45 จำนวนเบี้ยประกัน บิดา - มารดา คู่สมรส
            Tax91_61(46) = Val(drWrite("InsAmtFSW") & "") + Val(drWrite("InsAmtMSW") & "")


            'Excle Field 46 ประกันสังคม
            SumINSPar = dvTax91(0).Row("InsParent")
            ' Most amounts in this branch are read through Val(... & ""), which turns a null
            ' column into "" and then 0. Text such as "120abc" yields its leading number, 120.
            ' SumINSPar above is assigned directly without Val.
            Tax91_61(47) = Val(dvTax91(0).Row("PayInsurePE") & "")

            'Excle Field 47 ประกันชีวิต
            Tax91_61(48) = Val(dvTax91(0).Row("PayPensionIns") & "")
            'Excle Field 48 ประกันสุขภาพ
            Tax91_61(49) = Val(dvTax91(0).Row("PayInsureSW") & "")
            'Excle Filed 49 เงินกองทุนสำรองเลี้ยงชีพ  ของผู้มีหน้าที่เสียภาษี
            Tax91_61(50) = Val(dvTax91(0).Row("PayPFKHPE") & "")
            'Excle Field 50 เงินกองทุนสำรองเลี้ยงชีพ คู่สมรส
            Tax91_61(51) = Val(dvTax91(0).Row("PayRMFPE") & "")

            'Excle Field 51 เงินกองทุนรวมเพื่อการเลี้ยงชีพ 
            Tax91_61(52) = Val(dvTax91(0).Row("PayLTFPE") & "")
            'Excle Field 52 เงินกู้ยืมเพื่อการศึกษา
            Tax91_61(53) = Val(dvTax91(0).Row("PayInterestPE") & "")

            'Excle Field 53 ดอกเบี้ยเงินกู้อยอาศัย
            Tax91_61(54) = Val(dvTax91(0).Row("PaySocialPE") & "")


            'Excle Field 54 เบี้ยประกันสุขภาพ
            Tax91_61(55) = Val(dvTax91(0).Row("Tour") & "")
            'Excle Field ที่  55 รวมเบี้ยประกันสุขภาพ
            Tax91_61(56) = Val(dvTax91(0).Row("SumTaxKH") & "")


            'Excle Filed 56 รวมเงินใต้ รวมหักลดหย่อยทั้งหมด
            Tax91_61(57) = Val(dvTax91(0).Row("SumTaxTotal2") & "")

            'Excle Filed 57 รวมภาษีเงินได้
            Tax91_61(58) = Val(dvTax91(0).Row("SumTaxTotal3") & "")

            'Excle Filed 58 ภาษีเงินได้หัก ณ ที่จ่าย
            Tax91_61(59) = Val(dvTax91(0).Row("SumTaxStudy") & "")
            'Excle Filed 59 เงินภาษียกระดับ ภงด 50 เงินชำระค่าธรรมเนียม
            Tax91_61(60) = 0
            'Excle Filed 60 เงินภาษีรวม
            Tax91_61(61) = Val(dvTax91(0).Row("SumTaxTotal4") & "")
            'Excle Field 61 เบี้ยปรับ
            Tax91_61(62) = Val(dvTax91(0).Row("SumTaxTotal5") & "")
            'Excle Field 62 รวมเงินภาษีทั้งหมด
            Tax91_61(63) = Val(dvTax91(0).Row("TaxPay") & "")
            'Excle Field 63 เบี้ยสุขภาพ Jan
            Tax91_61(64) = Val(dvTax91(0).Row("Health") & "")
            'Excle Filed 64 เบี้ยประกัน 20 ปี 
            Tax91_61(65) = Val(dvTax91(0).Row("ANC") & "")
            'Excle Field 65 เบี้ยประกัน ทุพพลภาพ
            Tax91_61(66) = Val(dvTax91(0).Row("Confined") & "")
            ' The culture is reset at the end of each branch as well as in Finally.
            ' CultureInfo(Culture) rebuilds the saved name, so a run that never switched just sets
            ' the same culture again.
            CurrentThread.CurrentCulture = New CultureInfo(Culture)
        ElseIf chkExcel2563.Checked = True Then
            '---------------------------------------------------------------------------------------------
            '******* Start Assign data
            'Excle Field 1 Form Status 
            Tax91_61(5) = FStatus


            'Excle Field 2 หมายเลขประจำตัวเจ้าหน้าที่ภาษี จากบัตรประจำตัวประชาชน เฉพาะตัวเลข (หากเป็น passport  เอาเฉพาะตัวเลขไป ebevo )

            If chkna.Checked = True Then
                ' Branch for chkExcel2563. The card id, sequence, title and name steps repeat the
                ' chkExcel2561 rules, including the 20- and 80-character widths. The differences
                ' start at the spouse id.
                If drWrite("ChkNation") = True Then
                    CardID = Trim(drWrite("TaxID") & "")
                Else
                    CardID = Trim(drWrite("IdentityID") & "")
                End If
            Else
                CardID = Trim(drWrite("IdentityID") & "")
            End If
            COMTaxLen = Len(Trim(CardID))
            ' Any id that is not 13 characters long triggers the same warning and the same
            ' thirteen-zero filler as in the first branch.
            If COMTaxLen <> 13 Then
                MsgBox(EmpCode & "  :  เลขประจำตัวของผู้มีหน้าที่เสียภาษี ไม่ถูกต้อง ", MsgBoxStyle.OkOnly, "")
                CardID = "0000000000000"
            End If
            Tax91_61(1) = CardID

            'Excle Field 3 ลำดับที่ เรียงตามลำดับที่หัก ภงด 
            SEQ = Trim(Str(TranNo))
            COMTaxLen = Len(SEQ)
            LENMOD = 5 - COMTaxLen
            If LENMOD >= 0 Then
                ' The sequence is padded or cut to five characters exactly as in the first branch.
                SEQ = WriteZero(LENMOD) & SEQ
            Else
                SEQ = Mid(SEQ, 1, 5)
            End If

            '--------------------------------------
            'Excle Field 4 คำนำหน้าชื่อ
            If drWrite("ChkNation") = True Then
                NT = Trim(drWrite("InitialE") & "") 'adjust 
                COMTaxLen = Len(NT)

            Else
                NT = Trim(drWrite("InitialT") & "")
                COMTaxLen = Len(NT)
            End If


            ' Titles are padded or cut to 20 characters here as well.
            LENMOD = 20 - COMTaxLen
            If LENMOD >= 0 Then
                NT = NT & Space(LENMOD)
            Else
                NT = Mid(NT, 1, 20)
            End If
            Tax91_61(2) = NT
            'Excle Field 5 คำนำหน้าชื่อคู่สมรส 
            If Tax91_61(5) = "0" Or Tax91_61(5) = "2" Then
                ' The spouse title is blanked for status "0" or "2" and then padded to 20 spaces.
                Tax91_61(8) = ""
            Else

                Tax91_61(8) = Trim(drWrite("InitialTSW") & "")
            End If
            COMTaxLen = Len(Tax91_61(8))

            LENMOD = 20 - COMTaxLen
            If LENMOD >= 0 Then
                Tax91_61(8) = Tax91_61(8) & Space(LENMOD)

            Else
                Tax91_61(8) = Mid(Tax91_61(8), 1, 20)
            End If

            'Excle Field 6 ชื่อ
            If drWrite("ChkNation") = True Then
                FName = Trim(drWrite("FnameE") & "") 'adjust
                COMTaxLen = Len(FName)

            Else
                FName = Trim(drWrite("FnameT") & "")
                COMTaxLen = Len(FName)
            End If

            ' Given and family names keep the 80-character width in this branch.
            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                FName = FName & Space(LENMOD)
            Else
                FName = Mid(FName, 1, 80)
            End If
            Tax91_61(3) = FName

            'Excle Field 7 ชื่อ คู่สมรส 
            If Tax91_61(5) = "0" Or Tax91_61(5) = "2" Then
                Tax91_61(9) = ""
            Else

                Tax91_61(9) = Trim(drWrite("MateFname") & "")
            End If

            COMTaxLen = Len(Tax91_61(9))

            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                Tax91_61(9) = Tax91_61(9) & Space(LENMOD)
            Else
                Tax91_61(9) = Mid(Tax91_61(9), 1, 80)
            End If

            'Excle Field 8 สกุล
            If drWrite("ChkNation") = True Then
                LName = Trim(drWrite("LnameE") & "") 'adjust 
                COMTaxLen = Len(LName)

            Else
                LName = Trim(drWrite("LnameT") & "")
                COMTaxLen = Len(LName)
            End If

            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                LName = LName & Space(LENMOD)
            Else
                LName = Mid(LName, 1, 80)
            End If
            Tax91_61(4) = LName

            'Excle Field 9 สกุล คู่สมรส
            If Tax91_61(5) = "0" Or Tax91_61(5) = "2" Then
                Tax91_61(10) = ""
            Else

                Tax91_61(10) = Trim(drWrite("MateLname") & "")
            End If

            COMTaxLen = Len(Tax91_61(10))

            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                Tax91_61(10) = Tax91_61(10) & Space(LENMOD)
            Else
                Tax91_61(10) = Mid(Tax91_61(10), 1, 80)
            End If

            'Excle Field 10 งวดภาษีที่เดือน
            TaxMonth = Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")

            'Excle Field 11
            'Tax Year
            If ccmYear.Value.Year > 2500 Then
                ' The year is kept when above 2500; otherwise 543 is added, as in the first
                ' branch.
                TaxYear = ccmYear.Value.Year
            Else
                TaxYear = ccmYear.Value.Year + 543
            End If

            'Excle Field 12 Pay Date 
            PayDate = Format(dtpPayDate.Value, "ddMMyyyy")
            'Excle Field 13 Tax Rate

            TaxRate = "000"

            'Excle Field ที่ 14 - 15  สำหรับ Excel 2560 ไม่มีสถาณะภาพ รวมไว้ที่เดียวกัน
            'Excle Field 14 สถานะภาพ
            Select Case (drWrite("MaritalID"))
                Case 1
                    FStatus = "0" 'Single
                Case 2
                    FStatus = "1" 'Married
                Case 3
                    FStatus = "2" 'Separate
                Case Else
                    FStatus = "0" 'Single
            End Select
            Tax91_61(5) = FStatus
            'Excle Field 15 สถานภาพคู่สมรส
            FStatusSW = 1
            ' The spouse status codes match the first branch: 2, 3, 6 or 7 for married rows, and 1
            ' otherwise.
            If drWrite("MaritalID") = 1 Then
                FStatusSW = 1
            ElseIf drWrite("MaritalID") = 2 Then
                If drWrite("WorkSpouseID") = "Y" And drWrite("ChkMarried") = False Then
                    FStatusSW = 2
                ElseIf drWrite("WorkSpouseID") = "Y" And drWrite("ChkMarried") = True Then
                    FStatusSW = 3
                ElseIf (drWrite("WorkSpouseID") = "N" And drWrite("ChkMarried") = False) Then
                    FStatusSW = 6
                ElseIf (drWrite("WorkSpouseID") = "N" And drWrite("ChkMarried") = True) Then
                    FStatusSW = 7
                End If
            Else

            End If
            Tax91_61(6) = FStatusSW

            'Excle Field 16 เลขประจำตัวผู้เสียภาษีคู่สมรส
            Tax91_61(7) = drWrite("MateIdentity") & ""
            ' Unlike the first branch, the spouse id is not trimmed before the length test, so
            ' surrounding spaces count toward the 13 characters.
            COMTaxLen = Len(Tax91_61(7))

            If COMTaxLen <> 13 Then
                Tax91_61(7) = "0000000000000"
            End If
            If Tax91_61(5) = 0 Or Tax91_61(5) = 2 Then

                Tax91_61(7) = ""
            End If

            'Excle Field 17 Total Income : จำนวนเงินได้ทั้งหมด ที่จ่าย  


            Tax91_61(11) = Val(dvTax91(0).Row("TaxSum") & "")


            'Excle Field 18 จำนวนเงินได้ของผู้มีหน้าที่เสียภาษี
            Tax91_61(12) = Val(dvTax91(0).Row("PersonMoney") & "")

            'Excle Field 19 เงินได้พึ่งประเมิน
            Tax91_61(13) = Val(dvTax91(0).Row("CPS2Person") & "")


            'Excle Field 20 เงินบริจาค
            Tax91_61(14) = Val(dvTax91(0).Row("SumTaxDonate") & "")
            'Excle Field 21 หักออกถ้าจ่าย
            Tax91_61(15) = Val(dvTax91(0).Row("TaxSumPayPast") & "")

            'Excle Filed 22 หักออกคำนวณออกภาษี 
            Tax91_61(16) = 0
            'Excle Field 23  หักเกินส่วน
            Tax91_61(17) = Math.Abs(dvTax91(0).Row("TaxSumPayPast") - dvTax91(0).Row("TaxPay"))


            'Excle Field 24 App 
            If Val(dvTax91(0).Row("TaxPay") & "") < Val(dvTax91(0).Row("TaxSumPayPast") & "") Then
                ' The direction flag follows the same rule as before: "1" only when TaxPay is
                ' below TaxSumPayPast.
                Tax91_61(18) = "1"
            Else
                Tax91_61(18) = 0
            End If
            'Excle Field 25 App  

            Tax91_61(19) = dvTax91(0).Row("PayPFKPE")

            'Excle Field 26 เงินได้รวม 
            Tax91_61(20) = Val(dvTax91(0).Row("SumTaxTotal1") & "")

            'Excle Field 27 ค่าลดหย่อย 
            Tax91_61(21) = Val(dvTax91(0).Row("Person") & "")
            'Excle Field 28
            Tax91_61(22) = dvTax91(0).Row("PaySpouse")
            'Excle Field 29 จำนวนบุตรที่ไม่ศึกษา
            Tax91_61(23) = Val(drWrite("ChildNoStudy") & "")


            'Excle Field 30 เลขบัตรประจำตัวบุตร
            Tax91_61(24) = Val(drWrite("IdenNStu1") & "")
            ' Child ids go through Val here, so each is stored as a number. An empty or null id
            ' becomes 0, and leading zeros are dropped.
            Tax91_61(25) = Val(drWrite("IdenNStu2") & "")
            Tax91_61(26) = Val(drWrite("IdenNStu3") & "")

            'Excle Feild 31 ค่าลดหย่อนบุตร
            Tax91_61(27) = Val(dvTax91(0).Row("PayChildNStudy") & "")

            'Excle Field 32 จำนวนบุตรที่ศึกษา
            Tax91_61(28) = Val(drWrite("ChildStudy") & "")
            'Excle Field 33 เลขบัตรประจำตัวบุตร
            Tax91_61(29) = Val(drWrite("IdenStu1") & "")
            Tax91_61(30) = Val(drWrite("IdenStu2") & "")
            Tax91_61(31) = Val(drWrite("IdenStu3") & "")
            'Excle Filed 34 ค่าลดหย่อยบุตรที่ศึกษา
            Tax91_61(32) = Val(dvTax91(0).Row("PayChildYStudy") & "")

            'Excle Field 35 เบี้ยประกันบิดา
            Tax91_61(33) = dvTax91(0).Row("PayFatherPE")
            ' From here several amounts are copied straight from dvTax91(0).Row without Val. They
            ' keep the column's own type, and a null is not turned into 0 the way Val(... & "")
            ' would turn it.
            If Tax91_61(33) = 0 Then
                Tax91_61(34) = ""
            Else
                Tax91_61(34) = drWrite("FatherIden") & ""
            End If

            'Excle Filed 36 เบี้ยประกันมารดา
            Tax91_61(35) = dvTax91(0).Row("PayMatherPE")
            If Tax91_61(35) = 0 Then
                Tax91_61(36) = ""
            Else
                Tax91_61(36) = drWrite("MotherIden") & ""

            End If
            'Excle Field 37 เบี้ยประกันบิดาคู่สมรส
            Tax91_61(37) = dvTax91(0).Row("PayFatherSW")
            If Tax91_61(37) = 0 Then
                Tax91_61(38) = ""
            Else
                Tax91_61(38) = drWrite("SPFatherID") & ""
            End If
            'Excel Field 39 เบี้ยประกันมารดาคู่สมรส
            Tax91_61(39) = dvTax91(0).Row("PayMatherSW")
            If Tax91_61(39) = 0 Then
                Tax91_61(40) = ""
            Else
                Tax91_61(40) = drWrite("SPMatherID") & ""
            End If

            'Excle Field 40 กรมธรรมประกัน บิดาของผู้มีหน้าที่เสียภาษี
            Try
                ' The policy flags use the same catch-all pattern: any exception while reading or
                ' comparing leaves the id slot empty.
                If drWrite("InsF") = True Then

                    Tax91_61(41) = drWrite("FatherIden") & ""
                Else
                    Tax91_61(41) = ""
                End If
            Catch ex As Exception
                Tax91_61(41) = ""
            End Try

            'Excle Field 41 กรมธรรมประกัน มารดาผู้มีหน้าที่เสียภาษี
            Try
                If drWrite("InsM") = True Then

                    Tax91_61(42) = drWrite("MotherIden") & ""
                Else
                    Tax91_61(42) = ""
                End If
            Catch ex As Exception
                Tax91_61(42) = ""
            End Try
            'Excle Field 42 จำนวนเบี้ยประกันบิดา - มารดา
            Tax91_61(43) = Val(drWrite("InsAmtF") & "") + Val(drWrite("InsAmtM") & "")
            'Excle Field 43 กรมธรรมประกัน บิดา คู่สมรส
            Try
                If drWrite("InsFSW") = True Then

                    Tax91_61(44) = drWrite("SPFatherID") & ""
                Else
                    Tax91_61(44) = ""
                End If
            Catch ex As Exception
                Tax91_61(44) = ""
            End Try
            'Excle Field 44 กรมธรรมประกัน มารดา คู่สมรส
            Try
                If drWrite("InsMSW") = True Then

                    Tax91_61(45) = drWrite("SPMatherID") & ""
                Else
                    Tax91_61(45) = ""
                End If
            Catch ex As Exception
                Tax91_61(45) = ""
            End Try
            'Excle Field 45 จำนวนเบี้ยประกัน บิดา - มารดา คู่สมรส
            Tax91_61(46) = Val(drWrite("InsAmtFSW") & "") + Val(drWrite("InsAmtMSW") & "")


            'Excle Field 46 ประกันสังคม
            SumINSPar = dvTax91(0).Row("InsParent")
            ' In this branch and the chkExcel2564 branch, slot 52 reads PaySSFPE, whereas the
            ' chkExcel2561 branch and the Tax91 branch read PayLTFPE.
            Tax91_61(47) = dvTax91(0).Row("PayInsurePE")
            'Excle Field 47 ประกันชีวิต
            Tax91_61(48) = dvTax91(0).Row("PayPensionIns")
            'Excle Field 48 ประกันสุขภาพ
            Tax91_61(49) = dvTax91(0).Row("PayInsureSW")

            'Excle Filed 49 เงินกองทุนสำรองเลี้ยงชีพ  ของผู้มีหน้าที่เสียภาษี
            Tax91_61(50) = dvTax91(0).Row("PayPFKHPE")
            'Excle Field 50 เงินกองทุนสำรองเลี้ยงชีพ คู่สมรส
            Tax91_61(51) = dvTax91(0).Row("PayRMFPE")

            'Excle Field 51 เงินกองทุนรวมเพื่อการเลี้ยงชีพ 
            Tax91_61(52) = Val(dvTax91(0).Row("PaySSFPE") & "")

            'Excle Field 52 เงินกู้ยืมเพื่อการศึกษา
            Tax91_61(53) = dvTax91(0).Row("PayInterestPE")

            'Excle Field 53 ดอกเบี้ยเงินกู้อยอาศัย
            Tax91_61(54) = dvTax91(0).Row("PaySocialPE")
            'Excle Field 54 เบี้ยประกันสุขภาพ
            Tax91_61(55) = Val(dvTax91(0).Row("Tour") & "")
            'Excle Field ที่  55 รวมเบี้ยประกันสุขภาพ
            Tax91_61(56) = dvTax91(0).Row("SumTaxKH")


            'Excle Filed 56 รวมเงินใต้ รวมหักลดหย่อยทั้งหมด
            Tax91_61(57) = Val(dvTax91(0).Row("SumTaxTotal2") & "")

            'Excle Filed 57 รวมภาษีเงินได้
            Tax91_61(58) = Val(dvTax91(0).Row("SumTaxTotal3") & "")

            'Excle Filed 58 ภาษีเงินได้หัก ณ ที่จ่าย
            Tax91_61(59) = Val(dvTax91(0).Row("SumTaxStudy") & "")
            'Excle Filed 59 เงินภาษียกระดับ ภงด 50 เงินชำระค่าธรรมเนียม
            Tax91_61(60) = 0
            'Excle Filed 60 เงินภาษีรวม
            Tax91_61(61) = Val(dvTax91(0).Row("SumTaxTotal4") & "")
            'Excle Field 61 เบี้ยปรับ
            Tax91_61(62) = Val(dvTax91(0).Row("SumTaxTotal5") & "")
            'Excle Field 62 รวมเงินภาษีทั้งหมด
            Tax91_61(63) = Val(dvTax91(0).Row("TaxPay") & "")
            'Excle Field 63 เบี้ยสุขภาพ Jan
            Tax91_61(64) = Val(dvTax91(0).Row("Health") & "")
            'Excle Filed 64 เบี้ยประกัน 20 ปี 
            Tax91_61(65) = Val(dvTax91(0).Row("ANC") & "")
            'Excle Field 65 เบี้ยประกัน ทุพพลภาพ
            Tax91_61(66) = Val(dvTax91(0).Row("Confined") & "")
            ' The culture is restored here, and again by Finally.
            CurrentThread.CurrentCulture = New CultureInfo(Culture)
        ElseIf chkExcel2564.Checked = True Then
            '---------------------------------------------------------------------------------------------
            '******* Start Assign data
            'Excle Field 1 Form Status 
            Tax91_61(5) = FStatus


            'Excle Field 2 หมายเลขประจำตัวเจ้าหน้าที่ภาษี จากบัตรประจำตัวประชาชน เฉพาะตัวเลข (หากเป็น passport  เอาเฉพาะตัวเลขไป ebevo )

            If chkna.Checked = True Then
                ' Branch for chkExcel2564. The card id and sequence handling repeat the earlier
                ' rules.
                If drWrite("ChkNation") = True Then
                    CardID = Trim(drWrite("TaxID") & "")
                Else
                    CardID = Trim(drWrite("IdentityID") & "")
                End If
            Else
                CardID = Trim(drWrite("IdentityID") & "")
            End If
            COMTaxLen = Len(Trim(CardID))
            If COMTaxLen <> 13 Then
                MsgBox(EmpCode & "  :  เลขประจำตัวของผู้มีหน้าที่เสียภาษี ไม่ถูกต้อง ", MsgBoxStyle.OkOnly, "")
                CardID = "0000000000000"
            End If
            Tax91_61(1) = CardID

            'Excle Field 3 ลำดับที่ เรียงตามลำดับที่หัก ภงด 
            SEQ = Trim(Str(TranNo))
            COMTaxLen = Len(SEQ)
            LENMOD = 5 - COMTaxLen
            If LENMOD >= 0 Then
                SEQ = WriteZero(LENMOD) & SEQ
            Else
                SEQ = Mid(SEQ, 1, 5)
            End If

            '--------------------------------------
            'Excle Field 4 คำนำหน้าชื่อ
            If drWrite("ChkNation") = True Then
                NT = Trim(drWrite("InitialE") & "") 'adjust 
                COMTaxLen = Len(NT)

            Else
                NT = Trim(drWrite("InitialT") & "")
                COMTaxLen = Len(NT)
            End If


            ' In this branch the title and names are stored trimmed but never padded or cut, so
            ' their lengths vary and the lengths measured above are not applied to any width.
            Tax91_61(2) = NT
            'Excle Field 5 คำนำหน้าชื่อคู่สมรส 
            If Tax91_61(5) = "0" Or Tax91_61(5) = "2" Then
                ' With no padding step, the spouse fields blanked for status "0" or "2" stay truly
                ' empty strings in this branch.
                Tax91_61(8) = ""
            Else

                Tax91_61(8) = Trim(drWrite("InitialTSW") & "")
            End If

            'Excle Field 6 ชื่อ
            If drWrite("ChkNation") = True Then
                FName = Trim(drWrite("FnameE") & "") 'adjust
                COMTaxLen = Len(FName)

            Else
                FName = Trim(drWrite("FnameT") & "")
                COMTaxLen = Len(FName)
            End If


            Tax91_61(3) = FName

            'Excle Field 7 ชื่อ คู่สมรส 
            If Tax91_61(5) = "0" Or Tax91_61(5) = "2" Then
                Tax91_61(9) = ""
            Else

                ' For status "1" the spouse names come from MateFname and MateLname, trimmed only.
                Tax91_61(9) = Trim(drWrite("MateFname") & "")
            End If

            'Excle Field 8 สกุล
            If drWrite("ChkNation") = True Then
                LName = Trim(drWrite("LnameE") & "") 'adjust 
                COMTaxLen = Len(LName)

            Else
                LName = Trim(drWrite("LnameT") & "")
                COMTaxLen = Len(LName)
            End If


            Tax91_61(4) = LName

            'Excle Field 9 สกุล คู่สมรส
            If Tax91_61(5) = "0" Or Tax91_61(5) = "2" Then
                Tax91_61(10) = ""
            Else

                Tax91_61(10) = Trim(drWrite("MateLname") & "")
            End If

            'Excle Field 10 งวดภาษีที่เดือน
            TaxMonth = Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")

            'Excle Field 11
            'Tax Year
            If ccmYear.Value.Year > 2500 Then
                TaxYear = ccmYear.Value.Year
            Else
                TaxYear = ccmYear.Value.Year + 543
            End If

            'Excle Field 12 Pay Date 
            PayDate = Format(dtpPayDate.Value, "ddMMyyyy")
            'Excle Field 13 Tax Rate

            TaxRate = "000"

            'Excle Field ที่ 14 - 15  สำหรับ Excel 2560 ไม่มีสถาณะภาพ รวมไว้ที่เดียวกัน
            'Excle Field 14 สถานะภาพ
            Select Case (drWrite("MaritalID"))
                Case 1
                    FStatus = "0" 'Single
                Case 2
                    FStatus = "1" 'Married
                Case 3
                    FStatus = "2" 'Separate
                Case Else
                    FStatus = "0" 'Single
            End Select
            Tax91_61(5) = FStatus
            'Excle Field 15 สถานภาพคู่สมรส
            FStatusSW = 1
            If drWrite("MaritalID") = 1 Then
                FStatusSW = 1
            ElseIf drWrite("MaritalID") = 2 Then
                If drWrite("WorkSpouseID") = "Y" And drWrite("ChkMarried") = False Then
                    FStatusSW = 2
                ElseIf drWrite("WorkSpouseID") = "Y" And drWrite("ChkMarried") = True Then
                    ' This branch uses its own spouse code table: Y with False gives 2, Y with
                    ' True gives 4, N with False gives 3, and N with True gives 7. MaritalID
                    ' values other than 2, and unmatched flags, keep 1.
                    FStatusSW = 4
                ElseIf (drWrite("WorkSpouseID") = "N" And drWrite("ChkMarried") = False) Then
                    FStatusSW = 3
                ElseIf (drWrite("WorkSpouseID") = "N" And drWrite("ChkMarried") = True) Then
                    FStatusSW = 7
                End If
            Else

            End If
            Tax91_61(6) = FStatusSW

            'Excle Field 16 เลขประจำตัวผู้เสียภาษีคู่สมรส
            Tax91_61(7) = drWrite("MateIdentity") & ""
            ' Here an empty spouse id stays empty instead of becoming thirteen zeros. A non-empty
            ' id of the wrong length becomes zeros, and either way it is then cleared for status
            ' "0" or "2".
            If Tax91_61(7) <> "" Then
                COMTaxLen = Len(Tax91_61(7))
                If COMTaxLen <> 13 Then
                    Tax91_61(7) = "0000000000000"
                End If
                If Tax91_61(5) = 0 Or Tax91_61(5) = 2 Then

                    Tax91_61(7) = ""
                End If
            End If


            'Excle Field 17 Total Income : จำนวนเงินได้ทั้งหมด ที่จ่าย  


            Tax91_61(11) = Val(dvTax91(0).Row("TaxSum") & "")


            'Excle Field 18 จำนวนเงินได้ของผู้มีหน้าที่เสียภาษี
            Tax91_61(12) = Val(dvTax91(0).Row("PersonMoney") & "")

            'Excle Field 19 เงินได้พึ่งประเมิน
            Tax91_61(13) = Val(dvTax91(0).Row("CPS2Person") & "")


            'Excle Field 20 เงินบริจาค
            Tax91_61(14) = Val(dvTax91(0).Row("SumTaxDonate") & "")
            'Excle Field 21 หักออกถ้าจ่าย
            Tax91_61(15) = Val(dvTax91(0).Row("TaxSumPayPast") & "")

            'Excle Filed 22 หักออกคำนวณออกภาษี 
            Tax91_61(16) = 0
            'Excle Field 23  หักเกินส่วน
            Tax91_61(17) = Math.Abs(dvTax91(0).Row("TaxSumPayPast") - dvTax91(0).Row("TaxPay"))


            'Excle Field 24 App 
            If Val(dvTax91(0).Row("TaxPay") & "") < Val(dvTax91(0).Row("TaxSumPayPast") & "") Then
                ' The direction flag for the gap in slot 17 follows the same rule as the other
                ' branches.
                Tax91_61(18) = "1"
            Else
                Tax91_61(18) = 0
            End If
            'Excle Field 25 App  

            If dvTax91(0).Row("PayPFKHPE") > 10000 Then
                ' Slot 19 takes PayPFKPE only when PayPFKHPE is above 10000; at 10000 or below it
                ' gets an empty string. For example, PayPFKHPE 12000 copies PayPFKPE, and 10000
                ' gives "".
                Tax91_61(19) = dvTax91(0).Row("PayPFKPE")
            Else
                Tax91_61(19) = ""
            End If

            'Excle Field 26 เงินได้รวม 
            Tax91_61(20) = Val(dvTax91(0).Row("SumTaxTotal1") & "")

            'Excle Field 27 ค่าลดหย่อย 
            Tax91_61(21) = Val(dvTax91(0).Row("Person") & "")
            'Excle Field 28

            If drWrite("MaritalID") = 1 Then
                ' Single rows (MaritalID 1) get an empty spouse allowance and empty child id
                ' slots, while the child counts and child allowances are still copied.
                Tax91_61(22) = ""

                Tax91_61(23) = Val(drWrite("ChildNoStudy") & "")
                'Excle Field 30 เลขบัตรประจำตัวบุตร
                Tax91_61(24) = ""
                Tax91_61(25) = ""
                Tax91_61(26) = ""

                'Excle Feild 31 ค่าลดหย่อนบุตร
                Tax91_61(27) = Val(dvTax91(0).Row("PayChildNStudy") & "")

                'Excle Field 32 จำนวนบุตรที่ศึกษา
                Tax91_61(28) = Val(drWrite("ChildStudy") & "")
                'Excle Field 33 เลขบัตรประจำตัวบุตร
                Tax91_61(29) = ""
                Tax91_61(30) = ""
                Tax91_61(31) = ""

                'Excle Filed 34 ค่าลดหย่อยบุตรที่ศึกษา
                Tax91_61(32) = Val(dvTax91(0).Row("PayChildYStudy") & "")
            Else
                ' All other marital codes copy PaySpouse directly, without Val.
                Tax91_61(22) = dvTax91(0).Row("PaySpouse")
                'Excle Field 29 จำนวนบุตรที่ไม่ศึกษา
                Tax91_61(23) = Val(drWrite("ChildNoStudy") & "")


                'Excle Field 30 เลขบัตรประจำตัวบุตร
                If Val(drWrite("ChildNoStudy") & "") = 0 Then
                    ' The three ids for non-studying children are filled only when that count is
                    ' non-zero. A count of 0, or a null count that Val reads as 0, leaves all
                    ' three empty.
                    Tax91_61(24) = ""
                    Tax91_61(25) = ""
                    Tax91_61(26) = ""
                Else
                    'Excle Field 30 เลขบัตรประจำตัวบุตร
                    Tax91_61(24) = Val(drWrite("IdenNStu1") & "")
                    Tax91_61(25) = Val(drWrite("IdenNStu2") & "")
                    Tax91_61(26) = Val(drWrite("IdenNStu3") & "")

                End If

                'Excle Feild 31 ค่าลดหย่อนบุตร
                Tax91_61(27) = Val(dvTax91(0).Row("PayChildNStudy") & "")

                'Excle Field 32 จำนวนบุตรที่ศึกษา
                Tax91_61(28) = Val(drWrite("ChildStudy") & "")
                'Excle Field 33 เลขบัตรประจำตัวบุตร
                If Val(drWrite("ChildStudy") & "") = 0 Then
                    ' The ids for studying children follow the same rule, based on ChildStudy.
                    Tax91_61(29) = ""
                    Tax91_61(30) = ""
                    Tax91_61(31) = ""

                Else
                    'Excle Field 34 เลขบัตรประจำตัวบุตร
                    Tax91_61(29) = Val(drWrite("IdenStu1") & "")
                    Tax91_61(30) = Val(drWrite("IdenStu2") & "")
                    Tax91_61(31) = Val(drWrite("IdenStu3") & "")
                End If

                'Excle Filed 34 ค่าลดหย่อยบุตรที่ศึกษา
                Tax91_61(32) = Val(dvTax91(0).Row("PayChildYStudy") & "")
            End If

            'Excle Field 35 เบี้ยประกันบิดา
            Tax91_61(33) = dvTax91(0).Row("PayFatherPE")
            ' The parent and spouse-parent id slots are again gated by their non-zero premiums, as
            ' in the other branches.
            If Tax91_61(33) = 0 Then
                Tax91_61(34) = ""
            Else
                Tax91_61(34) = drWrite("FatherIden") & ""
            End If

            'Excle Filed 36 เบี้ยประกันมารดา
            Tax91_61(35) = dvTax91(0).Row("PayMatherPE")
            If Tax91_61(35) = 0 Then
                Tax91_61(36) = ""
            Else
                Tax91_61(36) = drWrite("MotherIden") & ""

            End If
            'Excle Field 37 เบี้ยประกันบิดาคู่สมรส
            Tax91_61(37) = dvTax91(0).Row("PayFatherSW")
            If Tax91_61(37) = 0 Then
                Tax91_61(38) = ""
            Else
                Tax91_61(38) = drWrite("SPFatherID") & ""
            End If
            'Excel Field 39 เบี้ยประกันมารดาคู่สมรส
            Tax91_61(39) = dvTax91(0).Row("PayMatherSW")
            If Tax91_61(39) = 0 Then
                Tax91_61(40) = ""
            Else
                Tax91_61(40) = drWrite("SPMatherID") & ""
            End If

            'Excle Field 40 กรมธรรมประกัน บิดาของผู้มีหน้าที่เสียภาษี
            Try
                ' The policy flags InsF, InsM, InsFSW and InsMSW keep the catch-all pattern that
                ' leaves a slot empty on any exception.
                If drWrite("InsF") = True Then

                    Tax91_61(41) = drWrite("FatherIden") & ""
                Else
                    Tax91_61(41) = ""
                End If
            Catch ex As Exception
                Tax91_61(41) = ""
            End Try

            'Excle Field 41 กรมธรรมประกัน มารดาผู้มีหน้าที่เสียภาษี
            Try
                If drWrite("InsM") = True Then
                    Tax91_61(42) = drWrite("MotherIden") & ""
                Else
                    Tax91_61(42) = ""
                End If
            Catch ex As Exception
                Tax91_61(42) = ""
            End Try
            'Excle Field 42 จำนวนเบี้ยประกันบิดา - มารดา
            Tax91_61(43) = Val(drWrite("InsAmtF") & "") + Val(drWrite("InsAmtM") & "")
            'Excle Field 43 กรมธรรมประกัน บิดา คู่สมรส
            Try
                If drWrite("InsFSW") = True Then

                    Tax91_61(44) = drWrite("SPFatherID") & ""
                Else
                    Tax91_61(44) = ""
                End If
            Catch ex As Exception
                Tax91_61(44) = ""
            End Try
            'Excle Field 44 กรมธรรมประกัน มารดา คู่สมรส
            Try
                If drWrite("InsMSW") = True Then

                    Tax91_61(45) = drWrite("SPMatherID") & ""
                Else
                    Tax91_61(45) = ""
                End If
            Catch ex As Exception
                Tax91_61(45) = ""
            End Try
            'Excle Field 45 จำนวนเบี้ยประกัน บิดา - มารดา คู่สมรส
            Tax91_61(46) = Val(drWrite("InsAmtFSW") & "") + Val(drWrite("InsAmtMSW") & "")


            'Excle Field 46 ประกันสังคม
            SumINSPar = dvTax91(0).Row("InsParent")
            Tax91_61(47) = dvTax91(0).Row("PayInsurePE")
            'Excle Field 47 ประกันชีวิต
            Tax91_61(48) = dvTax91(0).Row("PayPensionIns")
            'Excle Field 48 ประกันสุขภาพ
            If drWrite("MaritalID") = 1 Then
                ' Slot 49 (PayInsureSW) is blank for single rows and copied directly for every
                ' other marital code.
                Tax91_61(49) = ""
            Else
                Tax91_61(49) = dvTax91(0).Row("PayInsureSW")
            End If

            'Excle Filed 49 เงินกองทุนสำรองเลี้ยงชีพ  ของผู้มีหน้าที่เสียภาษี
            Tax91_61(50) = dvTax91(0).Row("PayPFKHPE")
            'Excle Field 50 เงินกองทุนสำรองเลี้ยงชีพ คู่สมรส
            Tax91_61(51) = dvTax91(0).Row("PayRMFPE")

            'Excle Field 51 เงินกองทุนรวมเพื่อการเลี้ยงชีพ 
            Tax91_61(52) = Val(dvTax91(0).Row("PaySSFPE") & "")

            'Excle Field 52 เงินกู้ยืมเพื่อการศึกษา
            Tax91_61(53) = dvTax91(0).Row("PayInterestPE")

            'Excle Field 53 ดอกเบี้ยเงินกู้อยอาศัย
            Tax91_61(54) = dvTax91(0).Row("PaySocialPE")


            'Excle Field 54 เบี้ยประกันสุขภาพ
            Tax91_61(55) = Val(dvTax91(0).Row("Tour") & "")
            'Excle Field ที่  55 รวมเบี้ยประกันสุขภาพ
            Tax91_61(56) = dvTax91(0).Row("SumTaxKH")


            'Excle Filed 56 รวมเงินใต้ รวมหักลดหย่อยทั้งหมด
            Tax91_61(57) = Val(dvTax91(0).Row("SumTaxTotal2") & "")

            'Excle Filed 57 รวมภาษีเงินได้
            Tax91_61(58) = Val(dvTax91(0).Row("SumTaxTotal3") & "")

            'Excle Filed 58 ภาษีเงินได้หัก ณ ที่จ่าย
            Tax91_61(59) = Val(dvTax91(0).Row("SumTaxStudy") & "")
            'Excle Filed 59 เงินภาษียกระดับ ภงด 50 เงินชำระค่าธรรมเนียม
            Tax91_61(60) = 0
            'Excle Filed 60 เงินภาษีรวม
            Tax91_61(61) = Val(dvTax91(0).Row("SumTaxTotal4") & "")
            'Excle Field 61 เบี้ยปรับ
            Tax91_61(62) = Val(dvTax91(0).Row("SumTaxTotal5") & "")
            'Excle Field 62 รวมเงินภาษีทั้งหมด
            Tax91_61(63) = Val(dvTax91(0).Row("TaxPay") & "")
            'Excle Field 63 เบี้ยสุขภาพ Jan
            Tax91_61(64) = Val(dvTax91(0).Row("Health") & "")
            'Excle Filed 64 เบี้ยประกัน 20 ปี 
            Tax91_61(65) = Val(dvTax91(0).Row("ANC") & "")
            'Excle Field 65 เบี้ยประกัน ทุพพลภาพ
            Tax91_61(66) = Val(dvTax91(0).Row("Confined") & "")
            ' The saved culture is restored at the end of this branch, and Finally repeats it.
            CurrentThread.CurrentCulture = New CultureInfo(Culture)

        Else
            '-------------------------------------------------------------------------
            'Excel 2562
            '******* Start Assign data

            'Excle Field 1 Form Status 
            Tax91(5) = FStatus


            'Excle Field 2 หมายเลขประจำตัวเจ้าหน้าที่ภาษี จากบัตรประจำตัวประชาชน เฉพาะตัวเลข (หากเป็น passport  เอาเฉพาะตัวเลขไป ebevo )

            If chkna.Checked = True Then
                ' Fallback when none of the three boxes is checked. The same steps fill the Tax91
                ' array instead of Tax91_61, with the 20- and 80-character padding of the first
                ' branch and the spouse id left untrimmed.
                If drWrite("ChkNation") = True Then
                    CardID = Trim(drWrite("TaxID") & "")
                Else
                    CardID = Trim(drWrite("IdentityID") & "")
                End If
            Else
                CardID = Trim(drWrite("IdentityID") & "")
            End If
            COMTaxLen = Len(Trim(CardID))
            ' An id of the wrong length triggers the same warning and thirteen-zero filler here.
            If COMTaxLen <> 13 Then
                MsgBox(EmpCode & "  :  เลขประจำตัวของผู้มีหน้าที่เสียภาษี ไม่ถูกต้อง ", MsgBoxStyle.OkOnly, "")
                CardID = "0000000000000"
            End If
            Tax91(1) = CardID

            'Excle Field 3 ลำดับที่ เรียงตามลำดับที่หัก ภงด 
            SEQ = Trim(Str(TranNo))
            COMTaxLen = Len(SEQ)
            LENMOD = 5 - COMTaxLen
            If LENMOD >= 0 Then
                SEQ = WriteZero(LENMOD) & SEQ
            Else
                SEQ = Mid(SEQ, 1, 5)
            End If

            '--------------------------------------
            'Excle Field 4 คำนำหน้าชื่อ
            If drWrite("ChkNation") = True Then
                NT = Trim(drWrite("InitialE") & "") 'adjust 
                COMTaxLen = Len(NT)

            Else
                NT = Trim(drWrite("InitialT") & "")
                COMTaxLen = Len(NT)
            End If


            ' The title width is 20 characters and the name widths below are 80, as in the first
            ' two branches.
            LENMOD = 20 - COMTaxLen
            If LENMOD >= 0 Then
                NT = NT & Space(LENMOD)
            Else
                NT = Mid(NT, 1, 20)
            End If
            Tax91(2) = NT
            'Excle Field 5 คำนำหน้าชื่อคู่สมรส 
            If Tax91(5) = "0" Or Tax91(5) = "2" Then
                Tax91(8) = ""
            Else

                Tax91(8) = Trim(drWrite("InitialTSW") & "")
            End If
            COMTaxLen = Len(Tax91(8))

            LENMOD = 20 - COMTaxLen
            If LENMOD >= 0 Then
                Tax91(8) = Tax91(8) & Space(LENMOD)

            Else
                Tax91(8) = Mid(Tax91(8), 1, 20)
            End If


            'Excle Field 6 ชื่อ
            If drWrite("ChkNation") = True Then
                FName = Trim(drWrite("FnameE") & "") 'adjust
                COMTaxLen = Len(FName)

            Else
                FName = Trim(drWrite("FnameT") & "")
                COMTaxLen = Len(FName)
            End If

            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                FName = FName & Space(LENMOD)
            Else
                FName = Mid(FName, 1, 80)
            End If
            Tax91(3) = FName

            'Excle Field 7 ชื่อ คู่สมรส 
            If Tax91(5) = "0" Or Tax91(5) = "2" Then
                Tax91(9) = ""
            Else

                Tax91(9) = Trim(drWrite("MateFname") & "")
            End If

            COMTaxLen = Len(Tax91(9))

            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                Tax91(9) = Tax91(9) & Space(LENMOD)
            Else
                Tax91(9) = Mid(Tax91(9), 1, 80)
            End If

            'Excle Field 8 สกุล
            If drWrite("ChkNation") = True Then
                LName = Trim(drWrite("LnameE") & "") 'adjust 
                COMTaxLen = Len(LName)

            Else
                LName = Trim(drWrite("LnameT") & "")
                COMTaxLen = Len(LName)
            End If

            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                LName = LName & Space(LENMOD)
            Else
                LName = Mid(LName, 1, 80)
            End If
            Tax91(4) = LName

            'Excle Field 9 สกุล คู่สมรส
            If Tax91(5) = "0" Or Tax91(5) = "2" Then
                Tax91(10) = ""
            Else

                Tax91(10) = Trim(drWrite("MateLname") & "")
            End If

            COMTaxLen = Len(Tax91(10))

            LENMOD = 80 - COMTaxLen
            If LENMOD >= 0 Then
                Tax91(10) = Tax91(10) & Space(LENMOD)
            Else
                Tax91(10) = Mid(Tax91(10), 1, 80)
            End If

            'Excle Field 10 งวดภาษีที่เดือน
            TaxMonth = Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")

            'Excle Field 11
            'Tax Year
            If ccmYear.Value.Year > 2500 Then
                TaxYear = ccmYear.Value.Year
            Else
                TaxYear = ccmYear.Value.Year + 543
            End If

            'Excle Field 12 Pay Date 
            PayDate = Format(dtpPayDate.Value, "ddMMyyyy")
            'Excle Field 13 Tax Rate

            TaxRate = "000"

            'Excle Field ที่ 14 - 15  สำหรับ Excel 2560 ไม่มีสถาณะภาพ รวมไว้ที่เดียวกัน
            'Excle Field 14 สถานะภาพ
            Select Case (drWrite("MaritalID"))
                Case 1
                    FStatus = "0" 'Single
                Case 2
                    FStatus = "1" 'Married
                Case 3
                    FStatus = "2" 'Separate
                Case Else
                    FStatus = "0" 'Single
            End Select
            Tax91(5) = FStatus
            'Excle Field 15 สถานภาพคู่สมรส
            FStatusSW = 1
            ' The spouse status codes here are 2, 3, 6 or 7 for married rows, and 1 otherwise,
            ' matching the first two branches.
            If drWrite("MaritalID") = 1 Then
                FStatusSW = 1
            ElseIf drWrite("MaritalID") = 2 Then
                If drWrite("WorkSpouseID") = "Y" And drWrite("ChkMarried") = False Then
                    FStatusSW = 2
                ElseIf drWrite("WorkSpouseID") = "Y" And drWrite("ChkMarried") = True Then
                    FStatusSW = 3
                ElseIf (drWrite("WorkSpouseID") = "N" And drWrite("ChkMarried") = False) Then
                    FStatusSW = 6
                ElseIf (drWrite("WorkSpouseID") = "N" And drWrite("ChkMarried") = True) Then
                    FStatusSW = 7
                End If
            Else

            End If
            Tax91(6) = FStatusSW

            'Excle Field 16 เลขประจำตัวผู้เสียภาษีคู่สมรส
            Tax91(7) = drWrite("MateIdentity") & ""
            COMTaxLen = Len(Tax91(7))

            If COMTaxLen <> 13 Then
                Tax91(7) = "0000000000000"
            End If
            ' The spouse id is cleared for status "0" or "2" after the length check, so only
            ' married rows keep it.
            If Tax91(5) = 0 Or Tax91(5) = 2 Then

                Tax91(7) = ""
            End If


            'Excle Field 17 Total Income : จำนวนเงินได้ทั้งหมด ที่จ่าย  


            Tax91(11) = Val(dvTax91(0).Row("TaxSum") & "")


            'Excle Field 18 จำนวนเงินได้ของผู้มีหน้าที่เสียภาษี
            Tax91(12) = Val(dvTax91(0).Row("PersonMoney") & "")

            'Excle Field 19 เงินได้พึ่งประเมิน
            Tax91(13) = Val(dvTax91(0).Row("CPS2Person") & "")


            'Excle Field 20 เงินบริจาค
            Tax91(14) = Val(dvTax91(0).Row("SumTaxDonate") & "")
            'Excle Field 21 หักออกถ้าจ่าย
            Tax91(15) = Val(dvTax91(0).Row("TaxSumPayPast") & "")

            'Excle Filed 22 หักออกคำนวณออกภาษี 
            Tax91(16) = 0
            'Excle Field 23  หักเกินส่วน
            Tax91(17) = Math.Abs(dvTax91(0).Row("TaxSumPayPast") - dvTax91(0).Row("TaxPay"))


            'Excle Field 24 App 
            If Val(dvTax91(0).Row("TaxPay") & "") < Val(dvTax91(0).Row("TaxSumPayPast") & "") Then
                ' "1" when TaxPay is below TaxSumPayPast, otherwise 0, as in the other layouts.
                Tax91(18) = "1"
            Else
                Tax91(18) = 0
            End If
            'Excle Field 25 App  

            Tax91(19) = dvTax91(0).Row("PayPFKPE")

            'Excle Field 26 เงินได้รวม 
            Tax91(20) = Val(dvTax91(0).Row("SumTaxTotal1") & "")

            'Excle Field 27 ค่าลดหย่อย 
            Tax91(21) = Val(dvTax91(0).Row("Person") & "")
            'Excle Field 28
            Tax91(22) = dvTax91(0).Row("PaySpouse")
            'Excle Field 29 จำนวนบุตร
            Tax91(23) = Val(drWrite("ChildNoStudy") & "") + Val(drWrite("ChildStudy") & "")
            'Excle Field 30 เลขบัตรประจำตัวบุตร
            Tax91(24) = Val(drWrite("IdenNStu1") & "")
            ' In this layout slot 23 holds the total child count, ChildNoStudy plus ChildStudy, so
            ' 1 + 2 gives 3, while slot 28 still holds the studying count alone.
            Tax91(25) = Val(drWrite("IdenNStu2") & "")
            Tax91(26) = Val(drWrite("IdenNStu3") & "")

            'Excle Feild 31 ค่าลดหย่อนบุตร
            Tax91(27) = dvTax91(0).Row("PayChildNStudy") + Val(dvTax91(0).Row("PayChildYStudy") & "")

            'Excle Field 32 จำนวนบุตรที่ศึกษา
            Tax91(28) = Val(drWrite("ChildStudy") & "")
            'Excle Field 33 เลขบัตรประจำตัวบุตร
            Tax91(29) = Val(drWrite("IdenStu1") & "")
            ' Slot 27 above sums both child allowances, PayChildNStudy read directly plus
            ' PayChildYStudy through Val; for example 30000 + 60000 gives 90000. Slot 32 repeats
            ' the studying part alone.
            Tax91(30) = Val(drWrite("IdenStu2") & "")
            Tax91(31) = Val(drWrite("IdenStu3") & "")

            'Excle Filed 34 ค่าลดหย่อยบุตรที่ศึกษา
            Tax91(32) = Val(dvTax91(0).Row("PayChildYStudy") & "")
            'Excle Field 35 เบี้ยประกันบิดา - มารดา
            Tax91(33) = dvTax91(0).Row("PayFatherPE")
            ' The parent id slots are filled only for non-zero premiums, as in the other branches.
            If Tax91(33) = 0 Then
                Tax91(34) = ""
            Else
                Tax91(34) = drWrite("FatherIden") & ""
            End If

            Tax91(35) = dvTax91(0).Row("PayMatherPE")
            If Tax91(35) = 0 Then
                Tax91(36) = ""
            Else
                Tax91(36) = drWrite("MotherIden") & ""

            End If

            Tax91(37) = dvTax91(0).Row("PayFatherSW")
            If Tax91(37) = 0 Then
                Tax91(38) = ""
            Else
                Tax91(38) = drWrite("SPFatherID") & ""
            End If
            Tax91(39) = dvTax91(0).Row("PayMatherSW")
            If Tax91(39) = 0 Then
                Tax91(40) = ""
            Else
                Tax91(40) = drWrite("SPMatherID") & ""
            End If


            ' An exception while reading a policy flag leaves its id slot empty instead of
            ' stopping the call.
            Try
                If drWrite("InsF") = True Then

                    Tax91(41) = drWrite("FatherIden") & ""
                Else
                    Tax91(41) = ""
                End If
            Catch ex As Exception
                Tax91(41) = ""
            End Try

            Try
                If drWrite("InsM") = True Then

                    Tax91(42) = drWrite("MotherIden") & ""
                Else
                    Tax91(42) = ""
                End If
            Catch ex As Exception
                Tax91(42) = ""
            End Try
            ' The parents' policy amounts are summed with Val, so a null amount counts as 0.
            Tax91(43) = Val(drWrite("InsAmtF") & "") + Val(drWrite("InsAmtM") & "")

            Try
                If drWrite("InsFSW") = True Then

                    Tax91(44) = drWrite("SPFatherID") & ""
                Else
                    Tax91(44) = ""
                End If
            Catch ex As Exception
                Tax91(44) = ""
            End Try
            Try
                If drWrite("InsMSW") = True Then

                    Tax91(45) = drWrite("SPMatherID") & ""
                Else
                    Tax91(45) = ""
                End If
            Catch ex As Exception
                Tax91(45) = ""
            End Try
            ' The spouse parents' policy amounts are summed the same way.
            Tax91(46) = Val(drWrite("InsAmtFSW") & "") + Val(drWrite("InsAmtMSW") & "")


            'Excle Field 46 ประกันสังคม
            SumINSPar = dvTax91(0).Row("InsParent")
            ' Slot 52 in this layout reads PayLTFPE, and slots 64 to 66, which the other branches
            ' fill from Health, ANC and Confined, are not set here.
            Tax91(47) = dvTax91(0).Row("PayInsurePE")
            'Excle Field 47 ประกันชีวิต
            Tax91(48) = dvTax91(0).Row("PayPensionIns")
            'Excle Field 48 ประกันสุขภาพ
            Tax91(49) = dvTax91(0).Row("PayInsureSW")
            'Excle Filed 49 เงินกองทุนสำรองเลี้ยงชีพ  ของผู้มีหน้าที่เสียภาษี
            Tax91(50) = dvTax91(0).Row("PayPFKHPE")
            'Excle Field 50 เงินกองทุนสำรองเลี้ยงชีพ คู่สมรส
            Tax91(51) = dvTax91(0).Row("PayRMFPE")

            'Excle Field 51 เงินกองทุนรวมเพื่อการเลี้ยงชีพ 
            Tax91(52) = dvTax91(0).Row("PayLTFPE")
            'Excle Field 52 เงินกู้ยืมเพื่อการศึกษา
            Tax91(53) = dvTax91(0).Row("PayInterestPE")

            'Excle Field 53 ดอกเบี้ยเงินกู้อยอาศัย
            Tax91(54) = dvTax91(0).Row("PaySocialPE")
            'Excle Field 54 เบี้ยประกันสุขภาพ
            Tax91(55) = Val(dvTax91(0).Row("Tour") & "")
            'Excle Field ที่  55 รวมเบี้ยประกันสุขภาพ
            Tax91(56) = dvTax91(0).Row("SumTaxKH")


            'Excle Filed 56 รวมเงินใต้ รวมหักลดหย่อยทั้งหมด
            Tax91(57) = Val(dvTax91(0).Row("SumTaxTotal2") & "")

            'Excle Filed 57 รวมภาษีเงินได้
            Tax91(58) = Val(dvTax91(0).Row("SumTaxTotal3") & "")

            'Excle Filed 58 ภาษีเงินได้หัก ณ ที่จ่าย
            Tax91(59) = Val(dvTax91(0).Row("SumTaxStudy") & "")
            'Excle Filed 59 เงินภาษียกระดับ ภงด 50 เงินชำระค่าธรรมเนียม
            Tax91(60) = 0
            'Excle Filed 60 เงินภาษีรวม
            Tax91(61) = Val(dvTax91(0).Row("SumTaxTotal4") & "")
            'Excle Field 61 เบี้ยปรับ
            Tax91(62) = Val(dvTax91(0).Row("SumTaxTotal5") & "")
            'Excle Field 62 รวมเงินภาษีทั้งหมด
            Tax91(63) = Val(dvTax91(0).Row("TaxPay") & "")


            ' The culture is restored at the end of this branch.
            CurrentThread.CurrentCulture = New CultureInfo(Culture)
        End If
        Finally
            ' Runs on every exit, normal or by exception, so the thread never keeps the th-TH
            ' culture this method switched to.
            CurrentThread.CurrentCulture = New CultureInfo(Culture)
        End Try
        '------------------------------------------------------------------------------------------
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax1.
    Dim BranchCom As String
    ''' <summary>
    ''' Taxpayer id chosen by the chkna and ChkNation rules; it is thirteen zeros whenever the
    ''' source id has any other length.
    ''' </summary>
    Dim CardID As String
    ''' <summary>
    ''' Title text from InitialE or InitialT. It is 20 characters wide except in the chkExcel2564
    ''' branch, where it is only trimmed.
    ''' </summary>
    Dim NT As String
    ''' <summary>
    ''' dtpPayDate formatted as ddMMyyyy under the thread culture in effect during the call.
    ''' </summary>
    Dim PayDate As String
    ''' <summary>
    ''' Trimmed text of txtTaxIDCom.
    ''' </summary>
    Dim TaxIDCom As String
    ''' <summary>
    ''' Two-character month, from "01" upward, or "00" when no month is selected.
    ''' </summary>
    Dim TaxMonth As String
    ''' <summary>
    ''' Every branch sets this to "000".
    ''' </summary>
    Dim TaxRate As String
    ''' <summary>
    ''' Year in the Thai era, stored as text after conversion from the integer year.
    ''' </summary>
    Dim TaxYear As String

    ''' <summary>
    ''' Marital status code "0", "1" or "2", set before the branches and again inside each one.
    ''' </summary>
    Dim FStatus As String
    ''' <summary>
    ''' Spouse status code. The values in use are 1, 2, 3, 6 and 7, plus 4 in the chkExcel2564
    ''' branch.
    ''' </summary>
    Dim FStatusSW As Integer
    ''' <summary>
    ''' Copied from InsParent directly, without Val.
    ''' </summary>
    Dim SumINSPar As Double
End Class
