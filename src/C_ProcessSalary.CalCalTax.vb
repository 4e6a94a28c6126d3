' Loads one person's tax-deduction and spouse data with a single joined query and copies each
' column into class-level fields of C_ProcessSalary. It then picks a child-allowance routine
' (Cal_ChildSide or Cal_ChildSum) from the marital and spouse codes and ends with Cal_TaxPart. The
' fields must be filled before those calls run. C_Salary.V_PersonID selects the person, and
' C_Salary.V_PayInsureSP and V_PaySpouse are set on the way out. Option Compare Text makes the
' "Y", "C" and "S" comparisons below case-insensitive.
Option Compare Text
Imports VB = Microsoft.VisualBasic
Partial Public Class C_ProcessSalary

    Public Function Cal_CalTax()

        Dim db As New Mydata(adoConn)

        Dim dsReduce As New DataSet
        Try
            dsReduce.Clear()
        Catch ex As Exception

        End Try

        ' The join adds MaritalID from PNT_PersonDetail to every PRT_DataPay column. Single quotes
        ' in the person ID are doubled so the ID stays one SQL string literal. The result lands in
        ' the table "Reduce".
        sqlStr = "select  PRT_DataPay.*,PNT_PersonDetail.MaritalID from PRT_DataPay Inner Join PNT_PersonDetail ON PRT_DataPay.PersoniD=PNT_PersonDetail.PersonID where PNT_PersonDetail.PersonID='" & Replace(CStr(C_Salary.V_PersonID), "'", "''") & "'"
        db.GetDataset(dsReduce, sqlStr, "Reduce")

        'ค่าลดหย่อน

        ChildYStudy = Val(dsReduce.Tables("Reduce").Rows(0)("ChildStudy") & "")  'ลูกเรียนในประเทศ
        ChildNStudy = Val(dsReduce.Tables("Reduce").Rows(0)("ChildNOStudy") & "")  'ลูกเรียนต่างประเทศ
        Donate = Val(dsReduce.Tables("Reduce").Rows(0)("Donate") & "") 'เงินบริจาค
        Collect = Val(dsReduce.Tables("Reduce").Rows(0)("Collect") & "") 'ประกันสังคม
        Comfort = Val(dsReduce.Tables("Reduce").Rows(0)("Comfort") & "") 'อุปการะ
        InsurePerson = Val(dsReduce.Tables("Reduce").Rows(0)("InsurePerson") & "") 'ประกันชีวิต
        Interest = Val(dsReduce.Tables("Reduce").Rows(0)("Interest") & "") 'ดอกเบี้ยจากที่อยู่อาศัย
        RMF = Val(dsReduce.Tables("Reduce").Rows(0)("RMF") & "") 'RMF
        LTF = Val(dsReduce.Tables("Reduce").Rows(0)("LTF") & "") 'LTF
        Study = Val(dsReduce.Tables("Reduce").Rows(0)("Study") & "") 'Study 
        Sport = 0
        ' ChkFather and ChkMather, and the spouse versions below, are assigned directly with no
        ' NULL check, unlike ChkMarried and the other flags further down.
        Father = dsReduce.Tables("Reduce").Rows(0)("ChkFather")
        Mather = dsReduce.Tables("Reduce").Rows(0)("ChkMather")
        '------------------------------------------------------------------Spouse------------------------------------
        SPDonate = Val(dsReduce.Tables("Reduce").Rows(0)("SPDonate") & "") 'เงินบริจาค
        SPCollect = Val(dsReduce.Tables("Reduce").Rows(0)("SPCollect") & "") 'ประกันสังคม
        SPComfort = Val(dsReduce.Tables("Reduce").Rows(0)("SPComfort") & "") 'อุปการะ
        SPInsure = Val(dsReduce.Tables("Reduce").Rows(0)("SPInsure") & "") 'ประกันชีวิต
        SPInterest = 0
        SPRMF = Val(dsReduce.Tables("Reduce").Rows(0)("SPRMF") & "") 'RMF
        SPLTF = Val(dsReduce.Tables("Reduce").Rows(0)("SPLTF") & "") 'LTF
        SPStudy = Val(dsReduce.Tables("Reduce").Rows(0)("SPStudy") & "") 'Study 
        SPSport = 0
        SPFather = dsReduce.Tables("Reduce").Rows(0)("SPChkFather")
        SPMather = dsReduce.Tables("Reduce").Rows(0)("SPChkMather")
        '----------------------------------------------------------------------------------------------------------------
        Home = 0
        HomeSp = 0
        ' The nullable boolean columns from here on default to False when NULL and otherwise take
        ' the stored value.
        If IsDBNull(dsReduce.Tables("Reduce").Rows(0)("ChkMarried")) = True Then

            ChkMarried = False
        Else
            ChkMarried = dsReduce.Tables("Reduce").Rows(0)("ChkMarried")
        End If

        Handicap = Val(dsReduce.Tables("Reduce").Rows(0)("Handicap") & "")
        Tour = Val(dsReduce.Tables("Reduce").Rows(0)("Tour") & "") 'ท่องเที่ยว
        EmpPensionIns = Val(dsReduce.Tables("Reduce").Rows(0)("EmpPensionIns") & "") 'บำนาญ 

        ' Spouse income, SSF, tax and PF are copied only when MaritalID is 2, WorkSpouseID is "Y"
        ' and SpouseTaxTypeID is "C". For example, MaritalID 2 with WorkSpouseID "N" falls to the
        ' Else and zeroes all four. Both tests on the ElseIf line are always evaluated, since And
        ' does not short-circuit.
        If Val(dsReduce.Tables("Reduce").Rows(0)("MaritalID") & "") <> 2 Then
            TotalIncome = 0
            SPSSF = 0
            SPTax = 0
            SPPF = 0

        ElseIf dsReduce.Tables("Reduce").Rows(0)("WorkSpouseID") = "Y" And dsReduce.Tables("Reduce").Rows(0)("SpouseTaxTypeID") = "C" Then
            TotalIncome = dsReduce.Tables("Reduce").Rows(0)("SpTotalIncome")
            SPSSF = dsReduce.Tables("Reduce").Rows(0)("SPSSF")
            SPTax = dsReduce.Tables("Reduce").Rows(0)("SPTax")
            SPPF = dsReduce.Tables("Reduce").Rows(0)("SPPF")
        Else
            TotalIncome = 0
            SPSSF = 0
            SPTax = 0
            SPPF = 0
        End If

        ' The raw marital code and spouse work and tax-type codes are kept in fields, alongside
        ' the numeric deduction values.
        StatusFamily = Val(dsReduce.Tables("Reduce").Rows(0)("MaritalID") & "")
        SPInc = dsReduce.Tables("Reduce").Rows(0)("WorkSpouseID")
        SPTaxType = dsReduce.Tables("Reduce").Rows(0)("SpouseTaxTypeID")

        If IsDBNull(dsReduce.Tables("Reduce").Rows(0)("OvrAge")) = True Then
            OvrAge = False
        Else
            OvrAge = dsReduce.Tables("Reduce").Rows(0)("OvrAge")
        End If

        If IsDBNull(dsReduce.Tables("Reduce").Rows(0)("OvrAgeSW")) = True Then
            OvrAgeSW = False
        Else
            OvrAgeSW = dsReduce.Tables("Reduce").Rows(0)("OvrAgeSW")
        End If

        If IsDBNull(dsReduce.Tables("Reduce").Rows(0)("InsF")) = True Then
            InsF = False
        Else
            InsF = dsReduce.Tables("Reduce").Rows(0)("InsF")
        End If

        If IsDBNull(dsReduce.Tables("Reduce").Rows(0)("InsM")) = True Then
            InsM = False
        Else
            InsM = dsReduce.Tables("Reduce").Rows(0)("InsM")
        End If

        If IsDBNull(dsReduce.Tables("Reduce").Rows(0)("InsFSW")) = True Then
            InsFSW = False
        Else
            InsFSW = dsReduce.Tables("Reduce").Rows(0)("InsFSW")
        End If

        If IsDBNull(dsReduce.Tables("Reduce").Rows(0)("InsMSW")) = True Then
            InsMSW = False
        Else
            InsMSW = dsReduce.Tables("Reduce").Rows(0)("InsMSW")
        End If

        ' Parents' insurance amounts for the person and spouse become 0 when NULL.
        InsAmtF = Val(dsReduce.Tables("Reduce").Rows(0)("InsAmtF") & "")
        InsAmtM = Val(dsReduce.Tables("Reduce").Rows(0)("InsAmtM") & "")
        InsAmtFSW = Val(dsReduce.Tables("Reduce").Rows(0)("InsAmtFSW") & "")
        InsAmtMSW = Val(dsReduce.Tables("Reduce").Rows(0)("InsAmtMSW") & "")

        If IsDBNull(dsReduce.Tables("Reduce").Rows(0)("Disabled")) = True Then
            Disabled = False
        Else
            Disabled = dsReduce.Tables("Reduce").Rows(0)("Disabled")
        End If

        ''------------------------------------------------------------------------------------------------------------------

        FirstHome = 0
        FirstHomeNew = Val(dsReduce.Tables("Reduce").Rows(0)("FirstHomeNew") & "")
        HomeRepair = 0
        CarRepair = 0
        ANC = Val(dsReduce.Tables("Reduce").Rows(0)("ANC") & "")
        Confined = Val(dsReduce.Tables("Reduce").Rows(0)("Confined") & "")
        Health = Val(dsReduce.Tables("Reduce").Rows(0)("Health") & "") 'ประกันสุขภาพ
        Festival = Val(dsReduce.Tables("Reduce").Rows(0)("Festival") & "") 'ประเพณี+กีฬา
        Festival_1 = Val(dsReduce.Tables("Reduce").Rows(0)("Festival_1") & "") 'ประเพณี
        Festival_2 = Val(dsReduce.Tables("Reduce").Rows(0)("Festival_2") & "") 'กีฬา
        Shopping = Val(dsReduce.Tables("Reduce").Rows(0)("Shopping") & "") 'ชอปปิง
        Tour_Secondary = Val(dsReduce.Tables("Reduce").Rows(0)("tour_Secondary") & "") 'ท่องเที่ยว Secondary
        ' SPLTF and LTF, read earlier, are overwritten with 0 here, so anything after this line
        ' sees zero for both.
        SPLTF = 0
        LTF = 0
        SSF_Pro = Val(dsReduce.Tables("Reduce").Rows(0)("SSFPay") & "")
        PFSavingnation = Val(dsReduce.Tables("Reduce").Rows(0)("PFSavingnation") & "") 'กบข
        ' With MaritalID 2 and a working spouse, type "S" runs Cal_ChildSide with spouse payouts
        ' zeroed, and any other type runs Cal_ChildSum with spouse insurance kept. With MaritalID
        ' 2 and a non-working spouse, type "C" runs Cal_ChildSum with spouse insurance and
        ' anything else runs Cal_ChildSide. In every branch Cal_TaxPart runs last.
        If Val(dsReduce.Tables("Reduce").Rows(0)("MaritalID") & "") = 2 Then
            If dsReduce.Tables("Reduce").Rows(0)("WorkSpouseID") = "Y" Then
                If dsReduce.Tables("Reduce").Rows(0)("SpouseTaxTypeID") = "S" Then
                    Cal_ChildSide()
                    C_Salary.V_PayInsureSP = 0
                    C_Salary.V_PaySpouse = 0

                    Cal_TaxPart()
                Else
                    Cal_ChildSum()
                    ' V_PayInsureSP takes the spouse's insurance, while V_PaySpouse keeps whatever
                    ' value it already held.
                    C_Salary.V_PayInsureSP = SPInsure
                    C_Salary.V_PaySpouse = C_Salary.V_PaySpouse

                    Cal_TaxPart()
                End If
            ElseIf dsReduce.Tables("Reduce").Rows(0)("SpouseTaxTypeID") = "C" Then

                C_Salary.V_PayInsureSP = SPInsure
                C_Salary.V_PaySpouse = C_Salary.V_PaySpouse

                Cal_ChildSum()
                Cal_TaxPart()

            Else
                Cal_ChildSide()
                C_Salary.V_PayInsureSP = 0
                C_Salary.V_PaySpouse = 0

                Cal_TaxPart()
            End If

        Else
            ' Any MaritalID other than 2, including a NULL that Val turns into 0, uses
            ' Cal_ChildSum with both spouse payouts set to 0.
            Cal_ChildSum()
            C_Salary.V_PayInsureSP = 0
            C_Salary.V_PaySpouse = 0
            Cal_TaxPart()

        End If

    End Function

End Class
