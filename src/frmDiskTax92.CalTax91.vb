' Computes a tax figure for each row of the PersonCode table and hands each result to SaveTax91.
' For each person, DataViews over the summary datasets supply taxable income, tax already paid,
' social security and provident fund totals, and the limits come from the first row of
' ConfigReduce. Deductions are subtracted in a fixed chain (SumK, the percentage expense, SumKH,
' study, donation) before CalTax runs on what remains. Most results live in form-level fields that
' are overwritten for every person, so SaveTax91 is called inside the loop once they are all set.
' Under Option Compare Text, string tests such as WorkSpouseID = "n" ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Public Class frmDiskTax92
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Items taken off income before the percentage expense: the provident fund excess over
    ''' ProvidentPay, plus the OvrAge amounts.
    ''' </summary>
    Dim SumK As Double
    ''' <summary>
    ''' Total of the allowances subtracted after the percentage expense (personal, spouse, children,
    ''' parents, insurance, funds, interest, social security).
    ''' </summary>
    Dim SumKH As Double

    ''' <summary>
    ''' OvrAge allowance for the person; stays 0 unless the OvrAge flag is True.
    ''' </summary>
    Private PayOvrAge As Double
    ''' <summary>
    ''' The same OvrAge allowance, driven by the OvrAgeSW flag.
    ''' </summary>
    Private PayOvrAgeSW As Double
    ''' <summary>
    ''' Parents' insurance premiums, summed and capped at InsParent.
    ''' </summary>
    Private PayInsParent As Double


    Private Sub CalTax91()
        ' The views are built once and only their RowFilter changes per person. Only the first
        ' matching row is read, so any further rows for the same PersonID are ignored.
        Dim dvSumIncTax As DataView = New DataView(dsSumIncTax.Tables("SumIncTax"))
        Dim dvSumIncComTax As DataView = New DataView(dsSumIncComTax.Tables("SumIncComTax"))
        Dim dvSumTax As DataView = New DataView(dsSumTax.Tables("SumTax"))
        Dim dvSumSSF As DataView = New DataView(dsSumSSF.Tables("SumSSF"))
        Dim dvSumPF As DataView = New DataView(dsSumPF.Tables("SumPF"))

        ' Every limit is read from ConfigReduce row 0, so that table needs at least one row or
        ' each access throws.
        For Each drPerson As DataRow In dsPersonCode.Tables("PersonCode").Rows

            Dim SumIncTax As Double = 0
            Dim SumTax As Double = 0
            Dim SumSSF As Double = 0
            Dim SumPF As Double = 0

            ' Runs before any field is assigned for this person, so fields that this pass skips on
            ' some branches keep whatever ClearVariable leaves.
            Call ClearVariable()
            ' The filter compares PersonID to a bare value, so IDs must be numeric. With no match,
            ' SumIncTax stays 0.
            dvSumIncTax.RowFilter = "PersonID = " & drPerson.Item("PersonID") & " "

            If dvSumIncTax.Count > 0 Then
                ' Appending "" turns a DBNull into text, so Val gives 0 instead of throwing.
                SumIncTax = Val(dvSumIncTax.Item(0).Row.Item("SumIncTax") & "")
            End If

            dvSumIncComTax.RowFilter = "PersonID = " & drPerson.Item("PersonID") & " "

            dvSumTax.RowFilter = "PersonID = " & drPerson.Item("PersonID") & " "

            If dvSumTax.Count > 0 Then
                SumTax = Val(dvSumTax.Item(0).Row.Item("SumTax") & "")
            End If

            dvSumSSF.RowFilter = "PersonID = " & drPerson.Item("PersonID") & " "
            ' The spouse's contribution is added only when the person has an SSF row of their own.
            If dvSumSSF.Count > 0 Then
                SumSSF = Val(dvSumSSF.Item(0).Row.Item("SumSSF") & "")

                If drPerson.Item("MaritalID") = 2 Then
                    If drPerson.Item("WorkSpouseID") = "N" Or (drPerson.Item("WorkSpouseID") = "Y" And drPerson.Item("SpouseTaxTypeID") = "C") Then
                        ' Adds the spouse's SSF capped at SocialMax. Example: SPSSF 12000 with
                        ' SocialMax 9000 adds 9000, while SPSSF 5000 adds 5000.
                        If Val(drPerson.Item("SPSSF") & "") >= Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SocialMax")) Then
                            SumSSF += Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SocialMax"))
                        Else
                            SumSSF += Val(drPerson.Item("SPSSF") & "")
                        End If
                    End If
                End If

            End If

            dvSumPF.RowFilter = "PersonID = " & drPerson.Item("PersonID") & " "
            If dvSumPF.Count > 0 Then
                SumPF = Val(dvSumPF.Item(0).Row.Item("SumPF") & "")
            End If

            ' Splits the provident fund: the part above ProvidentPay goes into SumK, and the first
            ' ProvidentPay goes into SumKH further down as PayPFKHPE.
            SumK = 0
            PayPFKPE = 0
            If SumPF > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay")) Then
                PayPFKPE = SumPF - Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay"))
                If PayPFKPE > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMax")) Then
                    PayPFKPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMax"))
                End If
            End If

            ' A second cap of ProvidentMaxPay percent of income. Example: SumPF 15000 and
            ' ProvidentPay 10000 give 5000; with ProvidentMaxPay 15 and SumIncTax 20000 the cap is
            ' 3000, so PayPFKPE ends at 3000.
            If PayPFKPE > dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMaxPay") * SumIncTax / 100 Then
                PayPFKPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMaxPay") * SumIncTax / 100
            End If

            'เพิ่มอายุ 60 ขึ้นไป
            SumK = PayPFKPE

            PayOvrAge = 0
            PayOvrAgeSW = 0
            ' Each flag adds the same OvrAge amount, so both True doubles it.
            If drPerson.Item("OvrAge") = True Then
                PayOvrAge = dsConfigReduce.Tables("ConfigReduce").Rows(0)("OvrAge")
            End If
            If drPerson.Item("OvrAgeSW") = True Then
                PayOvrAgeSW = dsConfigReduce.Tables("ConfigReduce").Rows(0)("OvrAge")
            End If
            SumK = SumK + PayOvrAge + PayOvrAgeSW

            ' หักค่าลดหย่อน
            SumKH = 0

            'เงินส่วนตัว
            PersonMoney = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Person"))

            'เงินคู่สมรส
            If drPerson.Item("Maritalid") = 2 Then
                'ถ้าคู่สามีเป็นพนง
                'ถ้าเลือกแยกกันยื่นภาษี
                If drPerson.Item("WorkSpouseID") = "Y" And drPerson.Item("SpouseTaxTypeID") = "S" Then
                    ' Separate filing with a working spouse gives no spouse allowance and half of
                    ' each child allowance. PayFatherPE and PayMatherPE are set again below when
                    ' ChkFather or ChkMather is nonzero, so their zero holds only otherwise.
                    PaySpouse = 0
                    PayChildNStudy = Val(drPerson.Item("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy")) / 2
                    PayChildYStudy = Val(drPerson.Item("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy")) / 2

                    PayFatherPE = 0
                    PayMatherPE = 0
                    PayInsureSW = 0
                End If
                ' ถ้าคู่สามีไม่ทำงาน หรือ ถ้าเลือกรวมกันยื่น
                If drPerson.Item("WorkSpouseID") = "N" Then

                    ' The N branch and the Y/C branch assign the same values. A WorkSpouseID and
                    ' SpouseTaxTypeID pair matching none of the three tests assigns none of these
                    ' fields here.
                    PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Spouse"))
                    PayChildNStudy = Val(drPerson.Item("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                    PayChildYStudy = Val(drPerson.Item("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))

                    ' PayFatherSW and PayMatherSW are assigned in this method only here and in the
                    ' Y/C branch, and only when the flag is nonzero.
                    If drPerson.Item("SPChkFather") <> 0 Then
                        PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                    End If
                    If drPerson.Item("SPChkMather") <> 0 Then
                        PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                    End If

                    ' Spouse insurance is capped at InsureSpouse. These comparisons are late-bound
                    ' with no Val, so they depend on the column holding a number.
                    If drPerson.Item("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse")) Then
                        PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse"))
                    Else
                        PayInsureSW = drPerson.Item("SPInsure")
                    End If
                End If

                'ถ้าคู่สามีเป็นพนง
                If drPerson.Item("WorkSpouseID") = "Y" And drPerson.Item("SpouseTaxTypeID") = "C" Then
                    PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Spouse"))
                    PayChildNStudy = Val(drPerson.Item("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                    PayChildYStudy = Val(drPerson.Item("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))

                    If drPerson.Item("SPChkFather") <> 0 Then
                        PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                    End If
                    If drPerson.Item("SPChkMather") <> 0 Then
                        PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                    End If

                    If drPerson.Item("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse")) Then
                        PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse"))
                    Else
                        PayInsureSW = drPerson.Item("SPInsure")
                    End If
                End If

            Else
                'โสด
                PaySpouse = 0
                ' Without MaritalID 2, the spouse allowance is 0 and children get the full rate.
                PayChildNStudy = Val(drPerson.Item("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                PayChildYStudy = Val(drPerson.Item("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
            End If
            'เบี้ยประกันชีวิตบิดา-มารดา
            If drPerson.Item("ChkFather") <> 0 Then
                ' Each parent flag adds the fixed Family amount, not a premium.
                PayFatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Family"))
            End If

            If drPerson.Item("ChkMather") <> 0 Then
                PayMatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Family"))
            End If

            'เบี้ยประกันชีวิต

            If drPerson.Item("InsurePerson") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson")) Then
                ' The person's own insurance is capped at the InsurePerson limit.
                PayInsurePE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson"))
            Else
                PayInsurePE = drPerson.Item("InsurePerson")
            End If

            ' PayInsParent is reset to 0 on both branches before summing, so earlier people's
            ' values never carry over.
            If drPerson.Item("MaritalID") = 2 Then
                PayInsParent = 0
                ' The spouse's parents' premiums count only when the spouse does not work or the
                ' couple files jointly. Example: 8000, 6000 and 3000 sum to 17000, and the total
                ' is then capped at InsParent.
                If drPerson.Item("WorkSpouseID") = "N" Or (drPerson.Item("WorkSpouseID") = "Y" And drPerson.Item("SpouseTaxTypeID") = "C") Then
                    If drPerson.Item("InsF") = True Then
                        PayInsParent += drPerson.Item("InsAmtF")
                    End If
                    If drPerson.Item("InsM") = True Then
                        PayInsParent += drPerson.Item("InsAmtM")
                    End If
                    If drPerson.Item("InsFSW") = True Then
                        PayInsParent += drPerson.Item("InsAmtFSW")
                    End If
                    If drPerson.Item("InsMSW") = True Then
                        PayInsParent += drPerson.Item("InsAmtMSW")
                    End If
                    If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent") Then
                        PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent")
                    End If

                Else
                    If drPerson.Item("InsF") = True Then
                        PayInsParent += drPerson.Item("InsAmtF")
                    End If
                    If drPerson.Item("InsM") = True Then
                        PayInsParent += drPerson.Item("InsAmtM")
                    End If
                    If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent") Then
                        PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent")
                    End If

                End If
            Else
                ' Same as the separate-filing branch: only the person's own parents, capped at
                ' InsParent.
                PayInsParent = 0
                If drPerson.Item("InsF") = True Then
                    PayInsParent += drPerson.Item("InsAmtF")
                End If
                If drPerson.Item("InsM") = True Then
                    PayInsParent += drPerson.Item("InsAmtM")
                End If
                If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent") Then
                    PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent")
                End If
            End If

            'กองทุนสำรองเงินเลี้ยงชีพ
            If SumPF > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay")) Then
                ' The first ProvidentPay of the fund, or all of it when smaller, is the SumKH part
                ' of the split made above.
                PayPFKHPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay"))
            Else
                PayPFKHPE = SumPF
            End If
            ' Starts from the declared RMF. The first branch caps it at RMFPay percent of
            ' SumIncTax and skips the RMFMax check.
            PayRMFPE = drPerson.Item("RMF")
            If drPerson.Item("RMF") > dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFPay") * SumIncTax / 100 Then
                PayRMFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFPay") * SumIncTax / 100
            Else
                ' RMF plus both provident portions is checked against RMFMax. When the total is
                ' over, the RMF allowance becomes the room left under RMFMax (never below 0); the
                ' provident amounts are left unchanged.
                Dim SumAll As Double = drPerson.Item("RMF") + PayPFKPE + PayPFKHPE

                If SumAll > dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") Then
                    ' Example: RMF 450000 with PayPFKPE 60000 and PayPFKHPE 40000 gives SumAll
                    ' 550000. Against an RMFMax of 500000, PayRMFPE becomes 400000.
                    PayRMFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") - PayPFKPE - PayPFKHPE
                    If PayRMFPE < 0 Then
                        PayRMFPE = 0
                    End If
                End If
            End If

            ' Over the LTFPay percent, the percentage cap is used and LTFMax is not checked.
            ' Otherwise the declared LTF is capped at LTFMax.
            If drPerson.Item("LTF") > dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFPay") * SumIncTax / 100 Then
                PayLTFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFPay") * SumIncTax / 100
            Else
                PayLTFPE = drPerson.Item("LTF")
                If PayLTFPE > dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFMax") Then
                    PayLTFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFMax")
                End If
            End If

            ' Interest is capped at the configured Interest amount.
            If drPerson.Item("Interest") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Interest")) Then
                PayInterestPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Interest"))
            Else
                PayInterestPE = drPerson.Item("Interest")
            End If

            ' Includes the spouse's capped SSF when it was added above.
            PaySocialPE = SumSSF

            ' PayFatherSW and PayMatherSW enter the sum even on branches that did not assign them.
            SumKH = PersonMoney + PaySpouse + PayChildNStudy + PayChildYStudy _
             + PayFatherPE + PayMatherPE + PayFatherSW + PayMatherSW _
             + PayInsurePE + PayInsureSW + PayPFKHPE _
             + PayRMFPE + PayLTFPE + PayInterestPE _
             + PaySocialPE + PayInsParent

            ' Income less SumK gives SumTaxTotal1, the base for the percentage expense.
            TaxSum = SumIncTax

            SumTaxTotal1 = TaxSum - SumK

            ' Expense is PersonPercent of SumTaxTotal1, capped at PersonMoney. Example: 40 percent
            ' of 200000 gives 80000, and a PersonMoney of 60000 leaves 60000.
            Person = (dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonPercent") * SumTaxTotal1 / 100)
            If Person > dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney") Then
                Person = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney")
            End If

            ' Each later cap is computed on the total left after the step before it, so reordering
            ' these subtractions changes the result.
            SumTaxTotal2 = (SumTaxTotal1 - Person)
            SumTaxTotal3 = (SumTaxTotal2 - SumKH)
            SumTaxStudy = drPerson.Item("Study") * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyPay")

            'ถ้าค่าเล่าเรียนบุตร > 10% ตามเพดาน
            If SumTaxStudy > (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyMax")) / 100 Then
                ' Study allowance is Study times StudyPay, capped at StudyMax percent of
                ' SumTaxTotal3.
                SumTaxStudy = (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyMax")) / 100
            End If

            SumTaxTotal4 = (SumTaxTotal3 - SumTaxStudy)

            SumTaxDonate = Val(drPerson.Item("Donate") & "")
            ' The test uses the absolute value of Donate percent of SumTaxTotal4, but the value
            ' assigned is the signed product.
            If SumTaxDonate > Math.Abs((dsConfigReduce.Tables("ConfigReduce").Rows(0)("Donate") * SumTaxTotal4 / 100)) Then
                SumTaxDonate = (dsConfigReduce.Tables("ConfigReduce").Rows(0)("Donate") * SumTaxTotal4 / 100)
            End If

            SumTaxTotal5 = (SumTaxTotal4 - SumTaxDonate)

            ' Tax is computed on the final net figure. TaxAll subtracts tax already paid (SumTax),
            ' so it goes negative when more was paid. Example: 12000 due and 15000 paid gives
            ' -3000.
            TaxPay = CalTax(SumTaxTotal5)
            TaxSumPayPast = SumTax
            TaxAll = TaxPay - TaxSumPayPast

            ' Called once per person after every field above is set, before the next iteration
            ' overwrites them.
            SaveTax91(drPerson.Item("PersonID"))

        Next
    End Sub


End Class
