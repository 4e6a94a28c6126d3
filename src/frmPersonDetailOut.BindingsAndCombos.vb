' Binds the person-detail controls of this form to data sets, fills their lookup lists and sets
' the flags that are read from the database rather than bound. SetDataBindingsDetail first calls
' ClearBindingsDetail, then ties each detail control to a column of table LoadDetail in
' dsLoadDetail, so the controls follow the current row of that table. Two parent identity boxes
' are tied to table Load in dsLoad instead. ShowCheck runs one joined query for the current
' PersonID and copies its flags and amounts into unbound check boxes, radio buttons and text
' boxes. LoadCombo calls Get methods that each have GetPersonMaster fill a named table in the
' shared ds through da, then set that table as the DataSource of a combo or a GridEX1 drop-down.
Option Compare Text
Imports Tiger.Report
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmPersonDetailOut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clearing first is required because Windows Forms throws an ArgumentException when a second
    ''' binding is added to a control property that is already bound, so a second call would fail
    ''' without it. Each path such as "LoadDetail.PayTypeID" names a table in the data set and one
    ''' of its columns, so the control shows and edits that column of the table's current row.
    ''' </summary>
    Private Sub SetDataBindingsDetail()

        Call ClearBindingsDetail()
        cmbPayType.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.PayTypeID")
        cmbBankName.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BankNameID")
        txtAccountNO.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.AccountNO")
        cmbBranchBank.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BranchBankID")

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
        txtPF_ERate.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.PFPay")
        txtPF_CRate.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.PFCPay")
        dtpStart.DataBindings.Add("bindablevalue", dsLoadDetail, "LoadDetail.PFDateStart")
        dptExit.DataBindings.Add("bindablevalue", dsLoadDetail, "LoadDetail.PFDateExit")
        cmbBranchProvident.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BranchPFID")

        txtDateM.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.MonthProcess")
        txtHourM.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.HourMProcess")

        txtChidstu.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ChildStudy")
        txtChildNstu.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ChildNOStudy")
        txtDonate.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Donate")
        txtCollect.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Collect")
        txtComfort.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Comfort")
        txtInsurePerson.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.InsurePerson")
        txtInterest.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Interest")
        txtRMF.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.RMF")
        txtLTF.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.LTF")
        txtStudy.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Study")

        ' The parent identity boxes read table Load of dsLoad, so they follow the current Load
        ' row, while their check boxes and the spouse parent fields below stay on LoadDetail.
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

        mccCostCenter.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.CostCenterID")
        txtDateMOT.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.MonthProcessOT")
        txtHourMOT.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.HourMProcessOT")

        txtHome.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Home")
        txtHomeSp.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.HomeSp")
        txtHandicap.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.handicap")
        txtTour.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.tour")
        txtPensionIns.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.EmpPensionIns")

        MultiColumnCombo1.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BranchTaxID")
        txtPrepaidNo.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.PrepaidNo")
        chk20.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.Chk20")
        chkDisabled.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.Disabled")
        txtFirstHome.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.FirstHome")

        txtHomeRepair.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.HomeRepair")
        txtCarRepair.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.CarRepair")
        Chk95.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.ChkTax95")


    End Sub
    ''' <summary>
    ''' Fills the controls that SetDataBindingsDetail leaves unbound: tax mode, salary process type,
    ''' provident-fund calculation choices, over-age, insurance, TaxEmp3, ChkOvrPF and married
    ''' flags, and four insurance amounts. The values come from one row of PNT_Person joined to
    ''' PRT_DataPay on PersonID, and the form fields sqlStr, TmpData and CkType are overwritten
    ''' along the way.
    ''' </summary>
    Private Sub ShowCheck()
        Dim Mydata As New Mydata(adoConn)
        Dim dsTmp As New DataSet

        Dim empPfCal As String
        Dim comPfCal As String
        ' The form-level flag ckLoad makes this skip one call: when it holds "Load" it is switched
        ' to "NOLoad" and nothing is read, so only the next call queries the database.
        If ckLoad = "Load" Then
            ckLoad = "NOLoad"
        Else
            ' The PersonID that daLoad.DS_GetColum returns for table Load is appended to the WHERE
            ' clause with no quotes around it; a PersonID of 125 gives "where PNT_Person.PersonId
            ' = 125 ".
            sqlStr = "Select     PNT_Person.TypeProcessSalary, PRT_DataPay.TaxMode, PRT_DataPay.PFEmpCal, PRT_DataPay.PFComCal  " & _
              ", OvrAge   , OvrAgeSW  , InsF  , InsM ,InsAmtF , InsAmtM   , InsFSW  , InsMSW ,InsAmtFSW , InsAmtMSW  ,ChkOvrPF ,TaxEmp3 , Home,HomeSP, ChkMarried " & _
              " FROM         PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID" & _
              " where PNT_Person.PersonId = " & daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load") & " "

            ' dsTmp was just created, so it has no Tmp table yet; the exception raised by clearing
            ' it is caught and ignored.
            Try
                dsTmp.Tables("Tmp").Clear()
            Catch ex As Exception

            End Try

            Mydata.GetDataset(dsTmp, sqlStr, "Tmp")
            ' When the person has no PRT_DataPay row the inner join returns nothing and the method
            ' returns here, so every unbound control keeps the values shown for the previous
            ' person.
            If dsTmp.Tables("Tmp").Rows.Count = 0 Then Exit Sub

            ' Null is tested first because comparing DBNull with True under late binding throws an
            ' InvalidCastException; a null flag and a False flag both leave the box unchecked. The
            ' same three-way pattern repeats for each Boolean column below.
            If IsDBNull(dsTmp.Tables("Tmp").Rows(0)("TaxEmp3")) Then
                chkTax3.Checked = False
            ElseIf dsTmp.Tables("Tmp").Rows(0)("TaxEmp3") = True Then
                chkTax3.Checked = True
            Else
                chkTax3.Checked = False
            End If
            ' Because of Option Compare Text, a mode of "c" also selects rdiTaxModeC, and any
            ' other value, such as "P" or "X", selects rdiTaxModeP.
            TmpData = dsTmp.Tables("Tmp").Rows(0)("TaxMode")
            CkType = dsTmp.Tables("Tmp").Rows(0)("TypeProcessSalary")

            If TmpData = "C" Then
                rdiTaxModeC.Checked = True
            Else
                rdiTaxModeP.Checked = True
            End If


            ' A salary process type of "D" (or "d") selects item 0 of cmbSalary; any other value
            ' selects item 1.
            If CkType = "D" Then
                cmbSalary.SelectedIndex = 0
            Else
                cmbSalary.SelectedIndex = 1
            End If

            ' Appending "" turns a null field into an empty string. empPfCal holds PFEmpCal
            ' (employee) and comPfCal holds PFComCal (company).
            empPfCal = dsTmp.Tables("Tmp").Rows(0)("PFEmpCal") & ""
            comPfCal = dsTmp.Tables("Tmp").Rows(0)("PFComCal") & ""

            ' An empty value, including a null column, leaves both radio buttons as they were; "Y"
            ' or "y" selects rbPF_ECalYr and any other text, such as "E", selects rbPF_ECalEach.
            ' PFComCal below follows the same rule with the rbPF_CCal buttons.
            If Not (empPfCal = "") Then
                TmpData = empPfCal
                If TmpData = "Y" Then
                    rbPF_ECalYr.Checked = True
                Else

                    rbPF_ECalEach.Checked = True
                End If
            End If

            If Not (comPfCal = "") Then
                TmpData = comPfCal
                If TmpData = "Y" Then
                    rbPF_CCalYr.Checked = True
                Else

                    rbPF_CCalEach.Checked = True
                End If
            End If

            If IsDBNull(dsTmp.Tables("Tmp").Rows(0)("OvrAge")) Then
                chkOVR65.Checked = False
            ElseIf dsTmp.Tables("Tmp").Rows(0)("OvrAge") = True Then
                chkOVR65.Checked = True
            Else
                chkOVR65.Checked = False
            End If

            If IsDBNull(dsTmp.Tables("Tmp").Rows(0)("OvrAgeSW")) Then
                chkOVR65SW.Checked = False
            ElseIf dsTmp.Tables("Tmp").Rows(0)("OvrAgeSW") = True Then
                chkOVR65SW.Checked = True
            Else
                chkOVR65SW.Checked = False
            End If

            If IsDBNull(dsTmp.Tables("Tmp").Rows(0)("InsF")) Then
                chkInsF.Checked = False
            ElseIf dsTmp.Tables("Tmp").Rows(0)("InsF") = True Then
                chkInsF.Checked = True
            Else
                chkInsF.Checked = False
            End If

            If IsDBNull(dsTmp.Tables("Tmp").Rows(0)("InsM")) Then
                chkInsM.Checked = False
            ElseIf dsTmp.Tables("Tmp").Rows(0)("InsM") = True Then
                chkInsM.Checked = True
            Else
                chkInsM.Checked = False
            End If
            If IsDBNull(dsTmp.Tables("Tmp").Rows(0)("InsFSW")) Then
                chkInsFSW.Checked = False
            ElseIf dsTmp.Tables("Tmp").Rows(0)("InsFSW") = True Then
                chkInsFSW.Checked = True
            Else
                chkInsFSW.Checked = False
            End If
            If IsDBNull(dsTmp.Tables("Tmp").Rows(0)("InsMSW")) Then
                chkInsMSW.Checked = False
            ElseIf dsTmp.Tables("Tmp").Rows(0)("InsMSW") = True Then
                chkInsMSW.Checked = True
            Else
                chkInsMSW.Checked = False
            End If



            ' Val reads the field text as a number and stops at the first character it cannot
            ' read, so a null amount (empty after & "") shows as 0, "1500.50" shows as 1500.5 and
            ' "12abc" as 12.
            txtInsAmtF.Text = Val(dsTmp.Tables("Tmp").Rows(0)("InsAmtF") & "")
            txtInsAmtM.Text = Val(dsTmp.Tables("Tmp").Rows(0)("InsAmtM") & "")
            txtInsAmtFSW.Text = Val(dsTmp.Tables("Tmp").Rows(0)("InsAmtFSW") & "")
            txtInsAmtMSW.Text = Val(dsTmp.Tables("Tmp").Rows(0)("InsAmtMSW") & "")

            ' Here a null ChkOvrPF makes the comparison throw, and the Catch turns that into an
            ' unchecked box, the same result the IsDBNull tests give above.
            Try
                If dsTmp.Tables("Tmp").Rows(0)("ChkOvrPF") = True Then
                    chkOvrPF.Checked = True
                Else
                    chkOvrPF.Checked = False
                End If
            Catch ex As Exception
                chkOvrPF.Checked = False
            End Try
            Try
                ' The query selects ChkMarried while this reads chkMarried; DataRow lookup by
                ' column name ignores case when no two columns differ only by case, so both name
                ' the same column.
                If dsTmp.Tables("Tmp").Rows(0)("chkMarried") = True Then
                    chkMarried.Checked = True
                Else
                    chkMarried.Checked = False
                End If
            Catch ex As Exception
                chkMarried.Checked = False
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Removes the bindings of the person header controls (code, card, names, initial, positions,
    ''' the six mccCmb combos, IDs and dates) so they can be bound again without a duplicate-binding
    ''' error.
    ''' </summary>
    Private Sub ClearBinding()
        mccEmpType.DataBindings.Clear()
        txtPersonID.DataBindings.Clear()
        txtPersonCode.DataBindings.Clear()
        txtPersonCardID.DataBindings.Clear()
        mccInitial.DataBindings.Clear()
        txtFNameT.DataBindings.Clear()
        txtLNameT.DataBindings.Clear()
        txtFNameE.DataBindings.Clear()
        txtLNameE.DataBindings.Clear()
        mccCmb1.DataBindings.Clear()
        mccCmb2.DataBindings.Clear()
        mccCmb3.DataBindings.Clear()
        mccCmb4.DataBindings.Clear()
        mccCmb5.DataBindings.Clear()
        mccCmb6.DataBindings.Clear()
        mccPosition.DataBindings.Clear()
        mccMaritalID.DataBindings.Clear()
        dtpStartDate.DataBindings.Clear()
        dtpPassDate.DataBindings.Clear()
        txtIdentityID.DataBindings.Clear()
        txtTaxID.DataBindings.Clear()
        txtSSFID.DataBindings.Clear()
        txtPFID.DataBindings.Clear()
        dtpOut.DataBindings.Clear()
    End Sub
    ''' <summary>
    ''' Every control bound in SetDataBindingsDetail is cleared here, including txtFather and
    ''' txtMather, which are bound to dsLoad. A control added there must also be added here, or the
    ''' next call to SetDataBindingsDetail will bind the same property twice and throw.
    ''' </summary>
    Private Sub ClearBindingsDetail()
        cmbPayType.DataBindings.Clear()
        cmbBankName.DataBindings.Clear()
        txtAccountNO.DataBindings.Clear()
        cmbBranchBank.DataBindings.Clear()

        chkPeriod1.DataBindings.Clear()
        chkPeriod2.DataBindings.Clear()
        chkPeriod3.DataBindings.Clear()
        chkPeriod4.DataBindings.Clear()
        ChkPeriod5.DataBindings.Clear()
        chkPeriodSP.DataBindings.Clear()

        chkTax.DataBindings.Clear()
        cmbTaxType.DataBindings.Clear()
        txtTaxFix.DataBindings.Clear()
        txtTaxPer.DataBindings.Clear()
        txtOT6.DataBindings.Clear()

        chkSSF.DataBindings.Clear()
        cmbBranchSSF.DataBindings.Clear()

        chkPF.DataBindings.Clear()
        txtPF_ERate.DataBindings.Clear()
        txtPF_CRate.DataBindings.Clear()
        dtpStart.DataBindings.Clear()
        dptExit.DataBindings.Clear()
        cmbBranchProvident.DataBindings.Clear()

        txtChidstu.DataBindings.Clear()
        txtChildNstu.DataBindings.Clear()
        txtInsurePerson.DataBindings.Clear()
        txtCollect.DataBindings.Clear()
        txtComfort.DataBindings.Clear()
        txtInterest.DataBindings.Clear()
        txtDonate.DataBindings.Clear()
        txtRMF.DataBindings.Clear()
        txtLTF.DataBindings.Clear()
        txtFather.DataBindings.Clear()
        txtMather.DataBindings.Clear()
        txtStudy.DataBindings.Clear()
        chkFather.DataBindings.Clear()
        chkMather.DataBindings.Clear()

        txtHome.DataBindings.Clear()
        txtHomeSp.DataBindings.Clear()
        cmbSpouseWS.DataBindings.Clear()
        cmbTaxTypeSP.DataBindings.Clear()
        txtSPInsure.DataBindings.Clear()
        txtSPCollect.DataBindings.Clear()
        txtSPComfort.DataBindings.Clear()
        txtSPInterest.DataBindings.Clear()
        txtSPDonate.DataBindings.Clear()
        txtSPRMF.DataBindings.Clear()
        txtSPLTF.DataBindings.Clear()
        txtSPTotalIncome.DataBindings.Clear()
        txtSPSSF.DataBindings.Clear()
        txtSPTax.DataBindings.Clear()
        txtSPPF.DataBindings.Clear()
        txtSPFather.DataBindings.Clear()
        txtSPMather.DataBindings.Clear()
        txtSPStudy.DataBindings.Clear()

        chkSPFather.DataBindings.Clear()
        chkSPMather.DataBindings.Clear()

        txtDateM.DataBindings.Clear()
        txtHourM.DataBindings.Clear()
        mccCostCenter.DataBindings.Clear()
        txtDateMOT.DataBindings.Clear()
        txtHourMOT.DataBindings.Clear()
        txtHandicap.DataBindings.Clear()
        txtPensionIns.DataBindings.Clear()
        MultiColumnCombo1.DataBindings.Clear()
        txtPrepaidNo.DataBindings.Clear()
        chk20.DataBindings.Clear()
        chkDisabled.DataBindings.Clear()
        txtFirstHome.DataBindings.Clear()
        txtHomeRepair.DataBindings.Clear()
        txtCarRepair.DataBindings.Clear()
        txtTour.DataBindings.Clear()
        Chk95.DataBindings.Clear()

    End Sub

#Region " Load Combo "

    ''' <summary>
    ''' Puts the InitialE value of table Initial for the initial chosen in mccInitial into lblIntE.
    ''' A null selection, a value equal to Nothing, no matching row, or a null InitialE all blank
    ''' the label. Table Initial is filled by GetInitial, so LoadCombo must run first or
    ''' ds.Tables("Initial") is Nothing.
    ''' </summary>
    Private Sub ShowIntEng()
        If IsDBNull(mccInitial.Value) Then
            lblIntE.Text = ""
            Return
        End If
        If mccInitial.Value = Nothing Then
            lblIntE.Text = ""
            Return
        End If
        Dim dr() As DataRow
        ' The ID is placed inside single quotes in the filter, so a selected value of 3 becomes
        ' InitialID = '3'.
        dr = ds.Tables("Initial").Select("InitialID = '" & mccInitial.Value & "'")
        If dr.Length > 0 Then
            ' If the matching row has a null InitialE, the label is cleared.
            If Not IsDBNull(dr(0)("InitialE")) Then
                lblIntE.Text = dr(0)("InitialE")
            Else
                lblIntE.Text = ""
            End If
        Else
            lblIntE.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' All lists are written into the shared ds through da, one Get method per list. GetInitial
    ''' only loads table Initial for ShowIntEng and sets no DataSource.
    ''' </summary>
    Private Sub LoadCombo()
        GetInitialStatus()
        GetInitial()
        GetCmb1()
        GetCmb2()
        GetCmb3()
        GetCmb4()
        GetCmb5()
        GetCmb6()
        GetBranchSSF()
        GetBranchPF()
        GetBranchBank()
        GetBankName()
        GetTaxType()
        GetPayType()
        GetWorkSpouse()
        GetSpouseTaxType()
        GetPosition()
        GetMaritalID()
        GetEmpTypeID()
        GetCostCenter()
        GetBranchTaxadd()

    End Sub
    ''' <summary>
    ''' Same steps as GetEmpType: fills table EmpType and shows it in mccEmpType; LoadCombo calls
    ''' this one.
    ''' </summary>
    Private Sub GetEmpTypeID()

        Call GetPersonMaster.GetEmpType(ds, da)
        mccEmpType.DataSource = ds.Tables("EmpType")

    End Sub
    Private Sub GetInitialStatus()

        Call GetPersonMaster.GetInitialStatus(ds, da)
        mccInitial.DataSource = ds.Tables("InitialStatus")
    End Sub
    ''' <summary>
    ''' Loads table Initial without attaching it to a control; ShowIntEng searches it with
    ''' DataTable.Select.
    ''' </summary>
    Private Sub GetInitial()

        Call GetPersonMaster.GetInitial(ds, da)

    End Sub
    ''' <summary>
    ''' Besides the mccPosition list, a second table, Position_Code, feeds GridEX1 drop-down 7.
    ''' Drop-downs 7 to 13 are addressed by position (7 for Position_Code, 8 to 13 for Cmb1_Code to
    ''' Cmb6_Code), so reordering the grid's drop-downs would attach these lists to the wrong ones.
    ''' </summary>
    Private Sub GetPosition()

        Call GetPersonMaster.GetPosition(ds, da)
        mccPosition.DataSource = ds.Tables("Position")

        Call GetPersonMaster.GetPosition_Code(ds, da)
        GridEX1.DropDowns(7).DataSource = ds.Tables("Position_Code")
    End Sub
    Private Sub GetEmpType()

        Call GetPersonMaster.GetEmpType(ds, da)
        mccEmpType.DataSource = ds.Tables("EmpType")
    End Sub

    Private Sub GetCostCenter()

        Call GetPersonMaster.GetCostCenter(ds, da)
        mccCostCenter.DataSource = ds.Tables("CostCenter")
    End Sub
    Private Sub GetMaritalID()

        Call GetPersonMaster.GetMarital(ds, da)
        mccMaritalID.DataSource = ds.Tables("Marital")
    End Sub
    ''' <summary>
    ''' Each GetCmb method fills two tables: CmbN for the form's mccCmbN combo and CmbN_Code for
    ''' GridEX1 drop-down N+7, so Cmb1 here goes to drop-down 8.
    ''' </summary>
    Private Sub GetCmb1()

        Call GetPersonMaster.GetCmb1(ds, da)
        mccCmb1.DataSource = ds.Tables("Cmb1")
        Call GetPersonMaster.GetCmb1_Code(ds, da)
        GridEX1.DropDowns(8).DataSource = ds.Tables("Cmb1_Code")
    End Sub
    Private Sub GetCmb2()

        Call GetPersonMaster.GetCmb2(ds, da)
        mccCmb2.DataSource = ds.Tables("Cmb2")
        Call GetPersonMaster.GetCmb2_Code(ds, da)
        GridEX1.DropDowns(9).DataSource = ds.Tables("Cmb2_Code")
    End Sub
    Private Sub GetCmb3()

        Call GetPersonMaster.GetCmb3(ds, da)
        mccCmb3.DataSource = ds.Tables("Cmb3")
        Call GetPersonMaster.GetCmb3_Code(ds, da)
        GridEX1.DropDowns(10).DataSource = ds.Tables("Cmb3_Code")
    End Sub
    Private Sub GetCmb4()

        Call GetPersonMaster.GetCmb4(ds, da)
        mccCmb4.DataSource = ds.Tables("Cmb4")
        Call GetPersonMaster.GetCmb4_Code(ds, da)
        GridEX1.DropDowns(11).DataSource = ds.Tables("Cmb4_Code")
    End Sub
    Private Sub GetCmb5()

        Call GetPersonMaster.GetCmb5(ds, da)
        mccCmb5.DataSource = ds.Tables("Cmb5")
        Call GetPersonMaster.GetCmb5_Code(ds, da)
        GridEX1.DropDowns(12).DataSource = ds.Tables("Cmb5_Code")
    End Sub
    Private Sub GetCmb6()

        Call GetPersonMaster.GetCmb6(ds, da)
        mccCmb6.DataSource = ds.Tables("Cmb6")
        Call GetPersonMaster.GetCmb6_Code(ds, da)
        GridEX1.DropDowns(13).DataSource = ds.Tables("Cmb6_Code")
    End Sub
    ''' <summary>
    ''' Every combo filled from here to GetSpouseTaxType, except cmbBranchTax, has its Value bound
    ''' to an ID column of LoadDetail in SetDataBindingsDetail, for example cmbBranchSSF to
    ''' BranchSSFID.
    ''' </summary>
    Private Sub GetBranchSSF()

        Call GetPersonMaster.GetBranchSSF(ds, da)
        cmbBranchSSF.DataSource = ds.Tables("BranchSSF")
    End Sub

    ''' <summary>
    ''' Fills table BranchTax for cmbBranchTax, which is a separate table from BranchTaxadd, the one
    ''' GetBranchTaxadd loads.
    ''' </summary>
    Private Sub GetcmbBranchTax()

        Call GetPersonMaster.GetBranchTax(ds, da)
        cmbBranchTax.DataSource = ds.Tables("BranchTax")
    End Sub

    ''' <summary>
    ''' MultiColumnCombo1's Value is bound to LoadDetail.BranchTaxID, so this list supplies the tax
    ''' branch choices for the detail row.
    ''' </summary>
    Private Sub GetBranchTaxadd()

        Call GetPersonMaster.GetBranchTaxadd(ds, da)
        MultiColumnCombo1.DataSource = ds.Tables("BranchTaxadd")

    End Sub
    Private Sub GetBranchPF()

        Call GetPersonMaster.GetBranchPF(ds, da)
        cmbBranchProvident.DataSource = ds.Tables("BranchPF")
    End Sub
    Private Sub GetBranchBank()

        Call GetPersonMaster.GetBranchBank(ds, da)
        cmbBranchBank.DataSource = ds.Tables("BranchBank")
    End Sub
    Private Sub GetBankName()

        Call GetPersonMaster.GetBankName(ds, da)
        cmbBankName.DataSource = ds.Tables("BankName")
    End Sub
    Private Sub GetTaxType()

        Call GetPersonMaster.GetTaxType(ds, da)
        cmbTaxType.DataSource = ds.Tables("TaxType")
    End Sub
    Private Sub GetPayType()

        Call GetPersonMaster.GetPayType(ds, da)
        cmbPayType.DataSource = ds.Tables("PayType")
    End Sub
    Private Sub GetWorkSpouse()

        Call GetPersonMaster.GetWorkSpouse(ds, da)
        cmbSpouseWS.DataSource = ds.Tables("WorkSpouse")
    End Sub
    ''' <summary>
    ''' Fills SpouseTaxType for cmbTaxTypeSP, bound to LoadDetail.SpouseTaxTypeID; it is kept apart
    ''' from table TaxType, which feeds cmbTaxType.
    ''' </summary>
    Private Sub GetSpouseTaxType()

        Call GetPersonMaster.GetSpouseTaxType(ds, da)
        cmbTaxTypeSP.DataSource = ds.Tables("SpouseTaxType")
    End Sub

#End Region

End Class
