' Binds the person-detail form's controls to columns of the LoadDetail table in dsLoadDetail. Two
' identity boxes are bound to the Load table in dsLoad instead, and one currency picker to
' LoadCasino. SetDataBindingsDetail clears earlier bindings, adds a fixed core set plus groups
' chosen by the ChkCust string, sets the enabled state of the two tax-amount boxes from the first
' row, and ends by calling LoadIdenchild. Option Compare Text makes the ChkCust tests and the
' TaxTypeID checks case-insensitive, so "Transition" matches "transition". SetDataBindingsCasino
' follows the same clear-then-bind order for its single binding.
Option Compare Text

Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form

#Region "DataBinding"


    ''' <summary>
    ''' Each control property can hold only one binding, so the ChkCust groups below are arranged so
    ''' that no customer value binds the same property twice.
    ''' </summary>
    Private Sub SetDataBindingsDetail()
        '======================LoadDEtail=============================
        ClearBindingsDetail()

        ' A data member such as "LoadDetail.PayTypeID" names the table and then the column. Every
        ' control bound to dsLoadDetail with "LoadDetail" therefore shares one CurrencyManager
        ' from the form's BindingContext and shows the same current row.
        cmbPayType.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.PayTypeID")
        cmbBankName.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BankNameID")
        txtAccountNO.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.AccountNO")
        cmbBranchBank.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BranchBankID")

        ' Binding looks up the property name without regard to case, so "checked" binds the same
        ' Checked property as the lines below.
        chkPeriod1.DataBindings.Add("checked", dsLoadDetail, "LoadDetail.Period1")
        chkPeriod2.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.Period2")
        chkPeriod3.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.Period3")
        chkPeriod4.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.Period4")
        ChkPeriod5.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.Period5")
        chkPeriodSP.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.PeriodSP")
        chkTax.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.ChkTax")
        cmbTaxType.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.TaxTypeID")
        txtTaxFix.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.TaxFix")
        txtTaxPer.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.TaxPer")

        txtOT6.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.OT6")
        chkSSF.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.ChkSSF")
        cmbBranchSSF.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BranchSSFID")
        chkPF.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.ChkPF")

        ' The "transition" group binds both share rates, both baht amounts and ShareDate. The
        ' "zalnorex" and "sm" groups bind subsets of these same controls, and since the three
        ' values differ, none of these controls is bound twice.
        If ChkCust = "transition" Then
            txtShare_ERate.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ShareEPer")
            txtShare_CRate.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ShareCPer")

            txtShare_EBaht.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ShareEBaht")
            txtShare_CBaht.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ShareCBaht")
            CalendarCombo2.DataBindings.Add("bindablevalue", dsLoadDetail, "LoadDetail.ShareDate")
        End If
        ' The "zalnorex" group also binds chkSaving to chksaving_a and ShareDateE to
        ' CalendarCombo3. It leaves the two baht boxes unbound.
        If ChkCust = "zalnorex" Then
            chksaving_a.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.chkSaving")
            txtShare_ERate.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ShareEPer")
            txtShare_CRate.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ShareCPer")
            CalendarCombo2.DataBindings.Add("bindablevalue", dsLoadDetail, "LoadDetail.ShareDate")
            CalendarCombo3.DataBindings.Add("bindablevalue", dsLoadDetail, "LoadDetail.ShareDateE")
        End If
        ' The "sm" group binds only the two share rates.
        If ChkCust = "sm" Then
            txtShare_ERate.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ShareEPer")
            txtShare_CRate.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ShareCPer")
        End If
        txtPF_ERateNew.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.PFPay")
        txtPF_CRateNew.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.PFCPay")

        ' The date pickers bind through their "bindablevalue" property rather than Text or Value,
        ' and the CalendarCombo bindings in this method do the same.
        dtpStart.DataBindings.Add("bindablevalue", dsLoadDetail, "LoadDetail.PFDateStart")
        dptExit.DataBindings.Add("bindablevalue", dsLoadDetail, "LoadDetail.PFDateExit")

        cmbBranchProvident.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BranchPFID")
        ' For "evrevel", MonthProcess is shown through a Binding with FormatString "##.##". If the
        ' column holds a number, 12 displays as "12" and 0.5 as ".5", because # digits drop a
        ' leading zero and an empty fraction. Every other customer value gets the raw text.
        If ChkCust = "evrevel" Then
            Dim Texts As New Binding("Text", dsLoadDetail, "LoadDetail.MonthProcess")
            Texts.FormatString = "##.##"
            Texts.FormattingEnabled = True
            txtDateM.DataBindings.Add(Texts)
        Else
            txtDateM.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.MonthProcess")
        End If

        txtHourM.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.HourMProcess")
        txtChidstu.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ChildStudy")
        txtChildNstu.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ChildNOStudy")
        txtDonate.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Donate")
        txtCollect.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Collect")
        txtComfort.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Comfort")
        txtInsurePerson.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.InsurePerson")
        txtInterest.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Interest")
        txtRMF.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.RMF")
        txtStudy.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Study")
        ' txtFather and txtMather read from dsLoad's Load table, so they follow that data set's
        ' own current row. Their check boxes on the following lines stay on LoadDetail.
        txtFather.DataBindings.Add("Text", dsLoad, "Load.FatherIden")
        chkFather.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.ChkFather")
        txtMather.DataBindings.Add("Text", dsLoad, "Load.MotherIden")
        chkMather.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.ChkMather")
        cmbSpouseWS.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.WorkSpouseID")
        cmbTaxTypeSP.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.SpouseTaxTypeID")
        txtSPDonate.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPDonate")
        txtSPCollect.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPCollect")
        txtSPComfort.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPComfort")
        txtSPInsure.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPInsure")
        txtSPInterest.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPInterest")
        txtSPRMF.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPRMF")
        txtSPLTF.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPLTF")
        txtSPStudy.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPStudy")

        txtSPFather.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPFatherID")
        chkSPFather.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.SPChkFather")
        txtSPMather.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPMatherID")
        chkSPMather.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.SPChkMather")

        txtSPTotalIncome.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPTotalIncome")
        txtSPSSF.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPSSF")
        txtSPTax.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPTax")
        txtSPPF.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPPF")
        ' The cost center and the OT month and hour fields are bound for every ChkCust value.
        mccCostCenter.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.CostCenterID")
        txtDateMOT.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.MonthProcessOT")
        txtHourMOT.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.HourMProcessOT")
        txtHandicap.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.handicap")
        txtTour.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.tour")
        txtPensionIns.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.EmpPensionIns")

        MultiColumnCombo1.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BranchTaxID")
        CalendarCombo1.DataBindings.Add("bindablevalue", dsLoadDetail, "LoadDetail.StarTagePF")

        ' Enabled is set once here from row 0 of LoadDetail, and moving to another row does not
        ' change it. With no rows, both boxes keep their current state. For example, "V" enables
        ' only txtTaxFix, "P" enables only txtTaxPer, and any other value disables both; "v"
        ' counts as "V".
        If dsLoadDetail.Tables("LoadDetail").Rows.Count <> 0 Then

            If dsLoadDetail.Tables("LoadDetail").Rows(0)("TaxTypeID") = "V" Then
                txtTaxFix.Enabled = True
            Else
                txtTaxFix.Enabled = False
            End If
            If dsLoadDetail.Tables("LoadDetail").Rows(0)("TaxTypeID") = "P" Then
                txtTaxPer.Enabled = True
            Else
                txtTaxPer.Enabled = False
            End If
        End If
        ' For "valvinia", PFMoney and PFCMoney go to the plain TextBox1 and TextBox2.
        If ChkCust = "valvinia" Then
            TextBox1.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.PFMoney")
            TextBox2.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.PFCMoney")
        End If

        ' Chk20 is bound for every customer value, unlike the chkTaxPWCIAS binding that follows
        ' it.
        chk20.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.Chk20")
        ' chkTaxPWCIAS is bound again in the "brasafen" group below. The two conditions share no
        ' ChkCust value, so the property is bound at most once.
        If ChkCust = "dorbenorIAS" Then
            chkTaxPWCIAS.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.ChkTaxpwcIAS")
        End If

        ' The prepaid number is bound for every ChkCust value.
        txtPrepaidNo.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.PrepaidNo")

        ' "telleFen" appears here and in the saving-rate branch below. Both branches run for it,
        ' but they bind different controls.
        If ChkCust = "elnevio" Or ChkCust = "telleFen" Or ChkCust = "elvivik" Then
            txtAccountNO2.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.AccountNO2")
        End If
        ' "elvivik" gets both the second account number above and a second bank name, while
        ' "elnevio" and "telleFen" get only the account number.
        If ChkCust = "elvivik" Then
            cmbBankName2.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BankNameID2")
        End If

        ' Disabled and FirstHome are bound for every ChkCust value.
        chkDisabled.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.Disabled")
        txtFirstHome.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.FirstHome")

        ' The "garrivex" branch binds the employee rate and check box only. The "telleFen"/"galvevex"
        ' branch below also binds the company rate, and the two conditions must not overlap.
        If ChkCust = "garrivex" Then
            txtrateempB.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Saving")
            cksaving.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.chkSaving")
        End If
        If ChkCust = "telleFen" Or ChkCust = "galvevex" Then
            txtrateempB.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Saving")
            cksaving.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.chkSaving")
            txtratecomB.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Savingcom")
        End If
        ' The tax-95 flag, the six child identity numbers, the festival fields and Shopping are
        ' bound for every customer.
        Chk95.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.ChkTax95")
        txtIdenStu1.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenStu1")
        txtIdenStu2.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenStu2")
        txtIdenStu3.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenStu3")

        txtIdenNStu1.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenNStu1")
        txtIdenNStu2.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenNStu2")
        txtIdenNStu3.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenNStu3")

        txtFirstHomeNew.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.FirstHomeNew")
        txtfes.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Festival")
        txtfes_1.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Festival_1")
        txtfes_2.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Festival_2")
        txtShopping.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Shopping")
        ' This branch and the "dorbenorIAS" one both bind chkTaxPWCIAS.Checked. Adding a ChkCust
        ' value to both conditions would bind it twice and throw.
        If ChkCust = "brasafen" Or ChkCust = "solrador" Or ChkCust = "caldalix" Or ChkCust = "draravio" Then
            chkTaxPWCIAS.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.ChkTaxpwcIAS")
            txtMT.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Monthtax")
        End If
        ' The source bank and source account are bound for every ChkCust value, unlike the
        ' customer-specific fields around them.
        mccBankSouce.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BankNameSouceID")
        AccSouce.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.AccountNOSouce")
        ' For "cyrirel", PromppayTel is bound to chkppt.
        If ChkCust = "cyrirel" Then
            chkppt.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.PromppayTel")
        End If
        txtANC.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ANC")
        txtConfined.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Confined")
        txtHealth.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Health")
        txtTour_se.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.tour_Secondary")
        ' The SSF pay amount and PFSavingnation are bound for every customer value.
        txtSSF.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SSFPay")
        txtPFSavingnation.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.PFSavingnation")
        If ChkCust = "torvevio" Then
            ' chkDup here and chktopup below both bind the chkdupacc column under different
            ' ChkCust values, so one column drives whichever check box that customer's layout
            ' uses.
            chkDup.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.chkdupacc")
        End If
        If ChkCust = "selraria" Then
            ' For "selraria", SalaryCodeID is bound to mccSalarycode.
            mccSalarycode.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.SalaryCodeID")
        End If
        If ChkCust = "zaltanix" Then
            chktopup.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.chkdupacc")
        End If

        ' LoadIdenchild runs last, after every binding for the current ChkCust is in place.
        LoadIdenchild()
    End Sub

#End Region


    ''' <summary>
    ''' Clears and then binds the currency picker to LoadCasino.CurrencyID. The order matters for
    ''' the same reason as in SetDataBindingsDetail, since a second Add on Value would throw.
    ''' </summary>
    Private Sub SetDataBindingsCasino()
        ClearBindingsCasino()
        MMCurrancy.DataBindings.Add("Value", dsLoadCasino, "LoadCasino.CurrencyID")
    End Sub
End Class
