' Computes each employee's annual income tax for one pay year and company, one person at a time,
' with every limit read from the first row of the ConfigReduce table. For each row of the
' PersonCode table it loads the person's declared deductions and sums the year's payments by
' income code. It then builds the expense deductions (SumK) and the allowances (SumKH), applies
' the percentage caps for study, sport and donations, and passes the net income to CalTax. The tax
' still due is that result minus the tax already recorded for the year, and the figures are left
' in form-level fields before SaveTax91 is called with the PersonID. Option Compare Text makes
' string tests such as WorkSpouseID = "Y" ignore letter case.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

#Region "คำนวณภาษี ม.91/ว"

    ''' <summary>
    ''' Needs TYY, CompanyID and dsConfigReduce to be filled before it is called: every query
    ''' filters on the first two, and every limit comes from Rows(0) of the third, which throws as
    ''' soon as a person is processed if that table has no rows.
    ''' </summary>
    Private Sub CalTax91_O()
        ' Reset for each person: Mo holds the year's taxable income, Nt the tax already recorded
        ' (code E5), NN the social security total (E7) and Pay the provident fund total (E8).
        Dim Mo, Nt, NN As Double
        Dim Pay As Double
        Dim NAll As Double
        Dim dtP, dtEmp As System.Data.DataRow
        Dim dvIncTax, dvIncComTax, dvSumTax, dvSumSSF, dvSumPF As System.Data.DataView
        ' Element 0 holds the number of persons and element 1 the number processed so far;
        ' together they drive the percentage shown on the progress bar.
        Dim PersonCounter(2) As Long

        dvIncTax = New System.Data.DataView(dsSumIncTax.Tables("SumIncTax"))
        dvIncComTax = New System.Data.DataView(dsSumIncComTax.Tables("SumIncComTax"))
        dvSumTax = New System.Data.DataView(dsSumTax.Tables("SumTax"))
        dvSumSSF = New System.Data.DataView(dsSumSSF.Tables("SumSSF"))
        dvSumPF = New System.Data.DataView(dsSumPF.Tables("SumPF"))
        PersonCounter(0) = 0
        PersonCounter(1) = 0
        PersonCounter(2) = 0

        PersonCounter(0) = dsPersoncode.Tables("PersonCode").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        XtraProgressBar1.Visible = True
        For Each dtP In dsPersoncode.Tables("PersonCode").Rows
            ' DoEvents lets the form repaint the progress bar and respond to input while this long
            ' loop runs on the UI thread.
            Application.DoEvents()

            PersonCounter(1) = PersonCounter(1) + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Int truncates the percentage done: with 8 persons, the 3rd gives Int(3 / 8 *
                ' 100) = Int(37.5) = 37. PersonCounter(0) can't be zero here because the loop body
                ' runs only when rows exist. Once BarValue reaches BarMax, neither the bar nor its
                ' caption is updated again.
                XtraProgressBar1.BarValue = Int(PersonCounter(1) / PersonCounter(0) * 100)
                XtraProgressBar1.TextBegin = dtP("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If
            'คำนวณภาษีฝ่ายกระทรวง 
            '*****เตรียมข้อมูล
            sqlStr = " SELECT DISTINCT             Pnt_Person.PersonID , PNT_Person.PersonCode, PRT_DataPay.TaxTypeID, PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy, PRT_DataPay.InsurePerson, PRT_DataPay.Collect, PRT_DataPay.Comfort, PRT_DataPay.Interest, PRT_DataPay.Donate, PRT_DataPay.RMF, PRT_DataPay.LTF, " & _
                        "          PRT_DataPay.TaxMode, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, PRT_DataPay.SPInsure, PRT_DataPay.SPCollect, " & _
                        "                      PRT_DataPay.SPComfort, PRT_DataPay.SPInterest, PRT_DataPay.SPDonate, PRT_DataPay.SPRMF, PRT_DataPay.SPLTF, " & _
                        "                      PRT_DataPay.SPTotalIncome, PRT_DataPay.SPSSF, PRT_DataPay.SPTax, PRT_DataPay.SPPF, PRT_DataPay.Study, PRT_DataPay.SPStudy, " & _
                        "                      PRT_DataPay.FatherID, PRT_DataPay.ChkFather, PRT_DataPay.MatherID, PRT_DataPay.ChkMather, PRT_DataPay.SPChkFather, " & _
                        "                      PRT_DataPay.SPChkMather, PNT_PersonDetail.MaritalID, PRT_DataPay.OvrAge, PRT_DataPay.OvrAgeSW, PRT_DataPay.InsF, PRT_DataPay.InsM, " & _
                        "                      PRT_DataPay.InsFSW, PRT_DataPay.InsMSW, PRT_DataPay.InsAmtF, PRT_DataPay.InsAmtM, PRT_DataPay.InsAmtFSW, PRT_DataPay.InsAmtMSW, " & _
                        "            PRT_DataPay.Sport, PRT_DataPay.Home, PRT_DataPay.HomeSP, PRT_DataPay.ChkMarried  , Handicap , Tour" & _
                        " FROM         PNT_Person INNER JOIN " & _
                        "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                        "                     PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID" & _
                        " where  pnt_person.personid = " & dtP("PersonID") & ""

            Try
                ' Clearing first stops the previous person's row from staying in the table whose
                ' Rows(0) is read below. On the first pass the table may not exist yet, and the
                ' resulting exception is ignored.
                ds91.Tables("PersonCode").Clear()
            Catch ex As Exception

            End Try

            da91.GetDataset(ds91, sqlStr, "PersonCode")
            ' A person with no matching PRT_DataPay and PNT_PersonDetail rows is skipped, so
            ' nothing is computed or saved for them. Only the first row is used even when the
            ' joins return several.
            If ds91.Tables("PersonCode").Rows.Count <> 0 Then
                dtEmp = ds91.Tables("PersonCode").Rows(0)


                Mo = 0
                Nt = 0
                NN = 0
                Pay = 0
                ' Called before each person's figures are built. The Pay fields that the branches
                ' below set only under some conditions otherwise keep whatever value they hold
                ' after this call.
                Call ClearVariable()

                '***เลือกรายได้ทั้งปีสำหรับคำนวณภาษีเท่านั้น IncomeTypeNum = 1
                '*** สำหรับเงินเดือน 2 เท่า
                sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumCPS , PRT_Payment.PersonID" & _
                                   " From Prt_Payment , PR_ConfigIncome" & _
                                   " Where prt_Payment.Personid = " & dtEmp("PersonID") & _
                                   " and Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "' " & _
                                   " and   PRT_Payment.IncomeAuto ='A19' " & _
                                   " and id_company = " & CompanyID & _
                                   " Group by PRT_Payment.PersonID "
                Try
                    dsSumCPS.Tables("SumCPS").Clear()
                Catch ex As Exception

                End Try
                daSumCPS.GetDataset(dsSumCPS, sqlStr, "SumCPS")

                EmpSumCPS = 0

                If dsSumCPS.Tables("SumCPS").Rows.Count = 0 Then
                    EmpSumCPS = 0
                Else
                    ' Concatenating with an empty string before Val turns a null sum into 0
                    ' instead of throwing. Code A19 is summed on its own because it is both added
                    ' to taxable income and, separately, taken as an expense deduction further
                    ' down.
                    EmpSumCPS = Val(dsSumCPS.Tables("SumCPS").Rows(0)("SumCPS") & "")
                End If

                '*** รวมรายได้อื่น ๆ ที่คำนวณภาษี
                sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumIncTax , PRT_Payment.PersonID" & _
                        " From Prt_Payment , PR_ConfigIncome" & _
                        " Where prt_Payment.Personid = " & dtEmp("PersonID") & _
                        " and Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "' " & _
                        " and ( ChkTax = 1 or PRT_Payment.IncomeAuto = 'A20')" & _
                        " and  PRT_Payment.IncomeAuto <> 'A18' " & _
                        " and  PRT_Payment.IncomeAuto <> 'A19' " & _
                        " and id_company = " & CompanyID & _
                        " Group by PRT_Payment.PersonID "

                Try
                    dsSumIncTax.Tables("SumIncTax").Clear()
                Catch ex As Exception

                End Try
                daSumIncTax.GetDataset(dsSumIncTax, sqlStr, "SumIncTax")
                If dsSumIncTax.Tables("SumIncTax").Rows.Count = 0 Then
                    Mo = 0 + EmpSumCPS
                Else
                    ' Taxable income is every amount flagged ChkTax = 1 plus code A20, each
                    ' weighted by its IncomeTypeNum, excluding A18 and A19, plus the A19 total
                    ' from above. Leaving A19 out of this query keeps it from being counted twice.
                    ' With no taxable rows, Mo is just EmpSumCPS.
                    Mo = Val(dsSumIncTax.Tables("SumIncTax").Rows(0)("SumIncTax") & "") + EmpSumCPS
                End If

                '* รวมภาษีที่คำนวณไว้แล้วปีนี้
                sqlStr = " Select Sum(Amount  ) as SumTax , PRT_Payment.PersonID" & _
                        " From Prt_Payment , PR_ConfigIncome" & _
                        " Where prt_payment.Personid = " & dtEmp("PersonID") & _
                        " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'" & _
                        " and PRT_Payment.IncomeAuto = 'E5'" & _
                        " and id_company = " & CompanyID & _
                        " Group by PRT_Payment.PersonID "

                Try
                    dsSumTax.Tables("SumTax").Clear()
                Catch ex As Exception

                End Try
                daSumTax.GetDataset(dsSumTax, sqlStr, "SumTax")
                If dsSumTax.Tables("SumTax").Rows.Count = 0 Then
                    Nt = 0
                Else
                    ' Nt, the tax already recorded this year, is subtracted from the computed tax
                    ' at the end to give the amount still due.
                    Nt = Val(dsSumTax.Tables("SumTax").Rows(0)("SumTax") & "")
                End If

                '*ประกันสังคม                
                sqlStr = " Select Sum(Amount  ) as SumSSF , PRT_Payment.PersonID" & _
                        " From Prt_Payment , PR_ConfigIncome" & _
                        " Where prt_payment.Personid = " & dtEmp("PersonID") & _
                        " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'" & _
                        "and PRT_Payment.IncomeAuto = 'E7'" & _
                        " and id_company = " & CompanyID & _
                        " Group by PRT_Payment.PersonID "

                Try
                    dsSumSSF.Tables("SumSSF").Clear()
                Catch ex As Exception

                End Try
                daSumSSF.GetDataset(dsSumSSF, sqlStr, "SumSSF")
                If dsSumSSF.Tables("SumSSF").Rows.Count = 0 Then
                    NN = 0
                Else
                    ' NN, the year's E7 total, is later taken in full as the social security
                    ' allowance PaySocialPE, with no cap applied in this routine.
                    NN = Val(dsSumSSF.Tables("SumSSF").Rows(0)("SumSSF") & "")
                End If
                '*กองทุน
                sqlStr = " Select Sum(Amount  ) as SumPF , PRT_Payment.PersonID" & _
                        " From Prt_Payment , PR_ConfigIncome" & _
                        " Where prt_payment.Personid = " & dtEmp("PersonID") & _
                        " and  Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'" & _
                        " and PRT_Payment.IncomeAuto = 'E8'" & _
                        " and id_company = " & CompanyID & _
                        " Group by PRT_Payment.PersonID "

                Try
                    dsSumPF.Tables("SumPF").Clear()
                Catch ex As Exception

                End Try
                daSumPF.GetDataset(dsSumPF, sqlStr, "SumPF")

                If dsSumPF.Tables("SumPF").Rows.Count = 0 Then
                    Pay = 0
                Else
                    ' Pay is split at ProvidentPay: the part up to that amount becomes the
                    ' allowance PayPFKHPE, and the part above it becomes the expense deduction
                    ' PayPFKPE.
                    Pay = Val(dsSumPF.Tables("SumPF").Rows(0)("SumPF") & "")
                End If
                '*********************************************************************************************
                'คำนวณเงินได้พึงประเมิน

                SumK = 0

                '1. คำนวณกองทุนสำรองเลี้ยงชีพ

                PayPFKPE = 0
                If Pay > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay")) Then
                    ' Only the excess over ProvidentPay counts here, capped at ProvidentMax. For
                    ' example, Pay 15000 with ProvidentPay 10000 gives 5000 here and 10000 as
                    ' PayPFKHPE later; Pay 8000 leaves this at 0 and makes PayPFKHPE 8000.
                    PayPFKPE = Pay - Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay"))
                    If PayPFKPE > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMax") & "") Then
                        PayPFKPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMax") & "")
                    End If
                End If
                ' A second cap of ProvidentMaxPay percent of Mo applies whichever branch ran
                ' above: with Mo 200000 and ProvidentMaxPay 15, the limit is 30000.
                If PayPFKPE > ((dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMaxPay") * Mo) / 100) Then
                    PayPFKPE = (dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentMaxPay") * Mo) / 100
                End If
                SumK = PayPFKPE

                '**2.1 คำนวณผู้ที่มีอายุ > 65
                PayOvrAge = 0
                PayOvrAgeSW = 0
                ' Each age flag is read inside Try, so a null or non-Boolean value leaves the
                ' deduction at 0 instead of stopping the loop. The person's flag and the spouse's
                ' flag both use the same OvrAge amount.
                Try
                    If dtEmp("OvrAge") = True Then
                        PayOvrAge = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("OvrAge") & "")
                    End If
                Catch ex As Exception
                    PayOvrAge = 0
                End Try
                Try
                    If dtEmp("OvrAgeSW") = True Then
                        PayOvrAgeSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("OvrAge") & "")
                    End If
                Catch ex As Exception
                    PayOvrAgeSW = 0
                End Try

                '*******ตรวจสอบการลาออกตลอดปี
                EmpSumCPSReduce = EmpSumCPS
                Try
                    ds.Tables("ChkOut").Clear()
                Catch ex As Exception

                End Try
                sqlStr = "Select  Out  from PRT_CompensateRecord Where Personid = " & dtEmp("PersonID") & _
                " and Out = 1  and CPSYear = '" & TYY & "'  "

                da.GetDataset(ds, sqlStr, "ChkOut")
                ' Any PRT_CompensateRecord row with Out = 1 for the year removes the A19 expense
                ' deduction, while EmpSumCPS itself stays in Mo.
                If ds.Tables("ChkOut").Rows.Count > 0 Then
                    If ds.Tables("ChkOut").Rows(0)("Out") & "" <> "" Then
                        EmpSumCPSReduce = 0
                    End If

                End If
                ' The remaining A19 deduction is capped at CPSOver: an A19 total of 400000 with
                ' CPSOver 300000 deducts 300000.
                If EmpSumCPSReduce > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("CPSOver") & "") Then
                    EmpSumCPSReduce = dsConfigReduce.Tables("ConfigReduce").Rows(0)("CPSOver")
                End If


                '2.2 รวมค่าใช้จ่ายที่หักออกจากเงินได้
                SumK = SumK + PayOvrAge + PayOvrAgeSW + EmpSumCPSReduce


                'คำนาณเงินได้หัก รวม
                SumKH = 0
                ' PersonMoney takes the config column Person and becomes the personal allowance in
                ' SumKH. It is a different value from the variable Person further down, which is
                ' capped by the config column PersonMoney.
                PersonMoney = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Person"))

                '1.ค่าลดหย่อนภรรยา
                If dtEmp("Maritalid") = 2 Then
                    '*2.1 ถ้าภรรยาเป็นคู่กันยื่นรวม
                    If dtEmp("WorkSpouseID") = "Y" And dtEmp("SpouseTaxTypeID") = "S" Then
                        ' Married (MaritalID 2), spouse working, SpouseTaxTypeID S: there is no
                        ' spouse allowance and both child allowances are halved. The parent and
                        ' spouse-insurance amounts are reset here, but the person's own parent
                        ' amounts are set again further down when ChkFather or ChkMather is
                        ' nonzero.
                        PaySpouse = 0
                        '*2.2  คำนวณค่าลดหย่อนบุตร
                        '**ไม่เรียน
                        PayChildNStudy = Val(dtEmp("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy")) / 2
                        '**เรียน
                        PayChildYStudy = Val(dtEmp("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy")) / 2

                        '*2.3  พ่อ  แม่
                        PayFatherPE = 0
                        PayMatherPE = 0

                        '*2.4 ประกันชีวิต
                        PayInsureSW = 0

                    End If

                    '*2.9  ถ้าภรรยาเป็นเบญจา
                    If dtEmp("WorkSpouseID") = "N" Then
                        '*2.6 คำนวณค่าลดหย่อนภรรยาถ้าทำงานไม่ได้
                        PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Spouse"))
                        '*2.7 คำนวณค่าลดหย่อนบุตร
                        '**ไม่เรียน
                        PayChildNStudy = Val(dtEmp("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                        '**เรียน
                        PayChildYStudy = Val(dtEmp("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                        '***คำนวณเพิ่มเติม ต้องให้อยู่ในฝ่ายสามีเท่านั้น
                        '*2.8 คำนวณค่าลดหย่อน บิดา  มารดา หายไป
                        If dtEmp("SPChkFather") <> 0 Then
                            ' In this branch, where the spouse does not work, each of the spouse's
                            ' parents counts at SPFamily. Each value is assigned only when its
                            ' flag is nonzero.
                            PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If
                        If dtEmp("SPChkMather") <> 0 Then
                            PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If

                        '*2.9 คำนวณประกันของสามี
                        If dtEmp("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse")) Then
                            ' The spouse's life insurance is capped at InsureSpouse: 15000
                            ' declared against a 10000 limit gives 10000.
                            PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse"))
                        Else
                            PayInsureSW = dtEmp("SPInsure")
                        End If

                    End If
                    '* คำนวณกรณีที่คู่สมรสทำงาน
                    '*3 ถ้าภรรยาเป็นคู่กันยื่นรวม
                    If dtEmp("WorkSpouseID") = "Y" And dtEmp("SpouseTaxTypeID") = "C" Then

                        '*3.6 คำนวณค่าลดหย่อนภรรยาถ้าทำงานไม่ได้
                        PaySpouse = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Spouse"))
                        '*3.7 คำนวณค่าลดหย่อนบุตร
                        '**ไม่เรียน
                        PayChildNStudy = Val(dtEmp("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                        '**เรียน
                        PayChildYStudy = Val(dtEmp("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                        '***คำนวณเพิ่มเติม ต้องให้อยู่ในฝ่ายสามีเท่านั้น
                        '*3.8 คำนวณค่าลดหย่อน บิดา  มารดา หายไป
                        If dtEmp("SPChkFather") <> 0 Then
                            ' A working spouse filing with code C gets the same full spouse,
                            ' child, spouse-parent and spouse-insurance amounts as the non-working
                            ' case above.
                            PayFatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If
                        If dtEmp("SPChkMather") <> 0 Then
                            PayMatherSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("SPFamily"))
                        End If

                        '*3.9 คำนวณประกันของสามี
                        If dtEmp("SPInsure") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse")) Then
                            PayInsureSW = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsureSpouse"))
                        Else
                            PayInsureSW = dtEmp("SPInsure")
                        End If


                    End If


                Else
                    ' Unmarried: no spouse allowance and full child allowances. The spouse-parent
                    ' and spouse-insurance values are not assigned on this path.
                    PaySpouse = 0
                    PayChildNStudy = Val(dtEmp("ChildNoStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildNStudy"))
                    '**เรียน
                    PayChildYStudy = Val(dtEmp("ChildStudy") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ChildYStudy"))
                End If

                '** ครอบครัว บิดา  มารดา
                If dtEmp("ChkFather") <> 0 Then
                    ' The person's own parents count on every marital path, each at the Family
                    ' amount.
                    PayFatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Family"))
                End If
                If dtEmp("ChkMather") <> 0 Then
                    PayMatherPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Family"))
                End If
                '** ประกัน
                If dtEmp("InsurePerson") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson")) Then
                    ' The person's own life insurance is capped at the config InsurePerson amount.
                    PayInsurePE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsurePerson"))
                Else
                    PayInsurePE = dtEmp("InsurePerson")
                End If
                '* ประกันบิดามารดา
                If dtEmp("MaritalID") = 2 Then
                    ' Parent insurance starts at 0 and adds each declared amount whose flag is
                    ' True. A null flag or amount throws inside its Try and adds nothing.
                    PayInsParent = 0

                    '* สามี
                    If dtEmp("WorkSpouseID") = "N" Or (dtEmp("WorkSpouseID") = "Y" And dtEmp("SpouseTaxTypeID") = "C") Then
                        ' When the spouse does not work or files with code C, the spouse's
                        ' parents' insurance is added to the person's own before the shared cap.
                        Try
                            If dtEmp("InsF") = True Then
                                PayInsParent = PayInsParent + dtEmp("InsAmtF")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try
                        '**มารดา
                        Try
                            If dtEmp("InsM") = True Then
                                PayInsParent = PayInsParent + dtEmp("InsAmtM")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try

                        '* ภรรยา
                        '**บิดา
                        Try
                            If dtEmp("InsFSW") = True Then
                                PayInsParent = PayInsParent + dtEmp("InsAmtFSW")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try
                        '**มารดา
                        Try
                            If dtEmp("InsMSW") = True Then
                                PayInsParent = PayInsParent + dtEmp("InsAmtMSW")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try
                        ' The combined parent insurance is capped once at InsParent, so 8000 of
                        ' the person's own plus 9000 of the spouse's against a 15000 limit gives
                        ' 15000.
                        If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent") Then
                            PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent")
                        End If
                    Else
                        '**บิดา
                        Try
                            ' Married with code S: only the person's own parents' insurance
                            ' counts.
                            If dtEmp("InsF") = True Then
                                PayInsParent = PayInsParent + dtEmp("InsAmtF")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try
                        '**มารดา
                        Try
                            If dtEmp("InsM") = True Then
                                PayInsParent = PayInsParent + dtEmp("InsAmtM")
                            End If
                        Catch ex As Exception
                            PayInsParent = PayInsParent + 0
                        End Try
                        If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent") Then
                            PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent")
                        End If
                    End If

                Else
                    ' Unmarried persons can claim only their own parents' insurance, under the
                    ' same InsParent cap.
                    PayInsParent = 0
                    '* สามี

                    '**บิดา
                    Try
                        If dtEmp("InsF") = True Then
                            PayInsParent = PayInsParent + dtEmp("InsAmtF")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0
                    End Try
                    '**มารดา
                    Try
                        If dtEmp("InsM") = True Then
                            PayInsParent = PayInsParent + dtEmp("InsAmtM")
                        End If
                    Catch ex As Exception
                        PayInsParent = PayInsParent + 0
                    End Try
                    If PayInsParent > dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent") Then
                        PayInsParent = dsConfigReduce.Tables("ConfigReduce").Rows(0)("InsParent")
                    End If
                End If


                '** กองทุน
                If Pay > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay")) Then
                    PayPFKHPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("ProvidentPay"))
                Else
                    ' When Pay does not exceed ProvidentPay, the whole amount becomes the
                    ' allowance.
                    PayPFKHPE = Pay
                End If
                '** RMF
                PayRMFPE = dtEmp("RMF")
                ' RMF is first capped at RMFPay percent of Mo. Only when it is under that cap is
                ' it also held so that RMF plus both provident parts stays within RMFMax.
                If dtEmp("RMF") > (dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFPay") * Mo) / 100 Then
                    PayRMFPE = (dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFPay") * Mo) / 100
                Else
                    NAll = dtEmp("RMF") + PayPFKPE + PayPFKHPE
                    If NAll > dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") Then
                        ' Example: RMFMax 500000, provident parts 60000 and 40000, and RMF 450000
                        ' give NAll 550000, so the RMF allowance becomes 400000.
                        PayRMFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("RMFMax") - PayPFKPE - PayPFKHPE
                    End If

                End If
                '* LTF
                If dtEmp("LTF") > (dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFPay") * Mo) / 100 Then
                    ' LTF is capped at LTFPay percent of Mo; when it is under that cap, it is
                    ' capped at the fixed LTFMax instead.
                    PayLTFPE = (dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFPay") * Mo) / 100
                Else
                    PayLTFPE = dtEmp("LTF")
                    If PayLTFPE > dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFMax") Then
                        PayLTFPE = dsConfigReduce.Tables("ConfigReduce").Rows(0)("LTFMax")
                    End If
                End If
                '*ดอกเบี้ยบ้าน
                If dtEmp("Interest") > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Interest")) Then
                    ' Home loan interest is capped at the config Interest amount.
                    PayInterestPE = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Interest"))
                Else
                    PayInterestPE = dtEmp("Interest")
                End If
                '** ประกันสังคม
                PaySocialPE = NN
                ' ค่าเช่าบ้าน
                PayHome = 0
                ' Home counts only when it is positive. Each case below caps it at the config Home
                ' amount, and for a married person any WorkSpouseID and SpouseTaxTypeID
                ' combination not handled below leaves it at 0.
                If dtEmp("MaritalID") = 2 Then
                    If (Val(dtEmp("Home") & "")) > 0 Then


                        '* สามี
                        '*2.1 ถ้าภรรยาเป็นคู่กันยื่นรวม
                        If dtEmp("WorkSpouseID") = "Y" And dtEmp("SpouseTaxTypeID") = "S" Then
                            ' With a working spouse filing S, ChkMarried True gives the full
                            ' capped amount. Otherwise half is taken against half the cap, so
                            ' 12000 with a 10000 cap gives the smaller of 6000 and 5000, which is
                            ' 5000.
                            If dtEmp("ChkMarried") = True Then
                                If (Val(dtEmp("Home") & "")) > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then

                                    PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                                Else
                                    PayHome = Val(dtEmp("Home") & "")
                                End If
                            Else
                                PayHome = Val(dtEmp("Home") & "") / 2
                                If PayHome > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") / 2 Then
                                    PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home")) / 2
                                End If
                            End If

                        End If

                        '*2.9 คำนวณประกันของสามี
                        '*************** เช่าบ้าน 2.9
                        If dtEmp("WorkSpouseID") = "Y" And dtEmp("SpouseTaxTypeID") = "C" Then

                            ' The other married combinations claim the full amount up to the cap.
                            If (Val(dtEmp("Home") & "")) > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then

                                PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                            Else
                                PayHome = Val(dtEmp("Home") & "")
                            End If
                        End If
                        '*************** 
                        '*พนักงานคนเดียว สามีทำงาน ภรรยาไม่ทำ 3.5
                        If dtEmp("WorkSpouseID") = "N" And dtEmp("SpouseTaxTypeID") = "C" Then

                            If (Val(dtEmp("Home") & "")) > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then

                                PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                            Else
                                PayHome = Val(dtEmp("Home") & "")
                            End If
                        End If

                        '*พนักงานคนเดียว สามีไม่ทำ ภรรยาทำ 3.6
                        If dtEmp("WorkSpouseID") = "N" And dtEmp("SpouseTaxTypeID") = "S" Then
                            If (dtEmp("Home")) > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                                PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                            Else
                                PayHome = Val(dtEmp("Home") & "")
                            End If
                        End If
                    End If
                Else
                    ' Unmarried persons claim the full amount up to the cap.
                    If (Val(dtEmp("Home") & "")) > 0 Then

                        If (Val(dtEmp("Home") & "")) > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "") Then
                            PayHome = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Home") & "")
                        Else
                            PayHome = Val(dtEmp("Home") & "")
                        End If
                    End If

                End If
                '* อุปการะคนพิการ
                If (Val(dtEmp("Handicap") & "")) > 0 Then
                    ' Handicap is multiplied by the config Handicap amount, with no overall cap; 0
                    ' or less gives nothing.
                    PayHandicap = Val(dtEmp("Handicap") & "") * Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("Handicap") & "")
                Else
                    PayHandicap = 0
                End If
                '* ค่าลดหย่อนเพื่อการท่องเที่ยวในประเทศ
                If (Val(dtEmp("tour") & "")) > 0 Then
                    ' The tour amount is capped at the config tour value; 0 or less gives nothing.
                    If (Val(dtEmp("tour") & "")) > Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("tour") & "") Then
                        PayTour = Val(dsConfigReduce.Tables("ConfigReduce").Rows(0)("tour") & "")
                    Else
                        PayTour = Val(dtEmp("tour") & "")
                    End If
                Else
                    PayTour = 0
                End If
                ' SumKH totals every allowance. The spouse-parent and spouse-insurance terms are
                ' included on all paths and hold whatever they last held when their branch did not
                ' run.
                SumKH = PersonMoney + PaySpouse + PayChildNStudy + PayChildYStudy + PayFatherPE + PayMatherPE + PayFatherSW + PayMatherSW + PayInsurePE + PayInsureSW + PayPFKHPE + PayRMFPE + PayLTFPE + PayInterestPE + PaySocialPE + PayInsParent + PayHome + PayHandicap + PayTour

                TaxSum = Mo


                ' Expense deductions come off first: Mo 600000 with SumK 20000 gives SumTaxTotal1
                ' 580000.
                SumTaxTotal1 = TaxSum - SumK

                ' A further deduction of PersonPercent percent of that figure is capped at the
                ' config PersonMoney. For example, 50 percent of 580000 is 290000, which a 100000
                ' cap cuts back, leaving SumTaxTotal2 at 480000.
                Person = (dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonPercent") * SumTaxTotal1) / 100
                If Person > dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney") Then
                    Person = dsConfigReduce.Tables("ConfigReduce").Rows(0)("PersonMoney")
                End If
                SumTaxTotal2 = SumTaxTotal1 - Person
                ' Allowances come off next. The result can go negative; the study, sport and
                ' donation steps then clamp their own amounts to 0.
                SumTaxTotal3 = SumTaxTotal2 - SumKH


                ' The study count times StudyPay is limited to StudyMax percent of SumTaxTotal3. A
                ' negative SumTaxTotal3 makes that limit negative, so the clamp to 0 follows.
                SumTaxStudy = dtEmp("Study") * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyPay")
                If SumTaxStudy > ((SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyMax")) / 100) Then
                    SumTaxStudy = (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("StudyMax")) / 100
                End If
                If SumTaxStudy < 0 Then SumTaxStudy = 0

                ' Sport works the same way against SportMax. Both limits use SumTaxTotal3, so
                ' neither reduces the other's limit.
                SumTaxSport = Val(dtEmp("Sport") & "") * dsConfigReduce.Tables("ConfigReduce").Rows(0)("SportPay")
                If SumTaxSport > ((SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("SportMax")) / 100) Then
                    SumTaxSport = (SumTaxTotal3 * dsConfigReduce.Tables("ConfigReduce").Rows(0)("SportMax")) / 100
                End If
                If SumTaxSport < 0 Then SumTaxSport = 0
                SumTaxTotal4 = SumTaxTotal3 - SumTaxStudy - SumTaxSport


                SumTaxDonate = Val(dtEmp("Donate") & "")
                ' Donations are limited to the config Donate percent of SumTaxTotal4. The
                ' comparison uses the absolute value but the assignment does not, so a negative
                ' SumTaxTotal4 gives a negative donation, which the next check resets to 0.
                If SumTaxDonate > Math.Abs((dsConfigReduce.Tables("ConfigReduce").Rows(0)("Donate") * SumTaxTotal4) / 100) Then
                    SumTaxDonate = (dsConfigReduce.Tables("ConfigReduce").Rows(0)("Donate") * SumTaxTotal4) / 100
                End If
                If SumTaxDonate < 0 Then SumTaxDonate = 0


                SumTaxTotal5 = SumTaxTotal4 - SumTaxDonate



                ' CalTax turns the net income into the annual tax. The donation comes off after
                ' study and sport, so its percentage limit uses the smaller base.
                TaxPay = CalTax(SumTaxTotal5)


                TaxSumPayPast = Nt

                ' TaxAll is the tax still owed after what was recorded this year. It is negative
                ' when more was recorded than CalTax returns.
                TaxAll = TaxPay - TaxSumPayPast


                ' SaveTax91 receives only the PersonID, so the results above reach it only through
                ' the form-level fields set in this loop.
                SaveTax91(dtEmp("PersonID"))
            End If
        Next

        ' Hidden once every person has been processed.
        XtraProgressBar1.Visible = False

    End Sub

#End Region


End Class
