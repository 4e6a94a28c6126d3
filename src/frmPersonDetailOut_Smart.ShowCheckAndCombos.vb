' Fills and resets the person-detail form's controls for the current employee. ShowCheck reads one
' joined PNT_Person/PRT_DataPay row and sets the tax, provident-fund, insurance and over-age
' checks from it. ClearBinding and ClearBindingsDetail detach every control from its data source,
' tab by tab. LoadCombo fills the shared DataSet ds through GetPersonMaster and points each combo
' or GridEX1 dropdown at its table, which ShowIntEng later searches for the English initial.
' SetLabel picks the captions by Lang. Under Option Compare Text, String comparisons such as
' TmpData = "C" ignore case, so "c" and "y" match as well.
Option Compare Text

Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Imports System.Globalization.CultureInfo
Imports ClosedXML.Excel
Imports ClosedXML

Imports Janus.Windows.GridEX
Imports System.Data.OleDb

Partial Public Class frmPersonDetailOut_Smart
    Inherits System.Windows.Forms.Form

#Region " Load Emp "

    ''' <summary>
    ''' Skipped once: while ckLoad is "Load" the call only flips it to "NOLoad" and touches no
    ''' control, so every later call runs the query and refreshes the checks.
    ''' </summary>
    Private Sub ShowCheck()
        Dim mydata As Mydata = New Mydata(adoConn)
        Dim ds_Tmp As New DataSet()
        Dim tmpPF_E As String
        Dim tmpPF_C As String
        If ckLoad = "Load" Then
            ckLoad = "NOLoad"
        Else
            ' The PersonID comes from dsLoad through Val and CLng, so a blank or non-numeric value
            ' becomes 0 and the query runs for PersonId = 0. For example, "1234" gives where
            ' PNT_Person.PersonId = 1234.
            sqlStr = "Select " & _
                    "    PNT_Person.TypeProcessSalary, " & _
                    "    PRT_DataPay.TaxMode, " & _
                    "    PRT_DataPay.PFEmpCal, " & _
                    "    PRT_DataPay.PFComCal  , " & _
                    "    OvrAge   , " & _
                    "    OvrAgeSW  , " & _
                    "    InsF  , " & _
                    "    InsM ,  " & _
                    "    InsAmtF , " & _
                    "    InsAmtM   , " & _
                    "    InsFSW  , " & _
                    "    InsMSW ,  " & _
                    "    InsAmtFSW , " & _
                    "    InsAmtMSW  ,  " & _
                    "    ChkOvrPF , " & _
                    "    TaxEmp3 , " & _
                    "    Home, HomeSP, " & _
                    "    ChkMarried  " & _
                    "FROM         PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & _
                    "where PNT_Person.PersonId = " & CLng(Val(daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load") & "")) & " "

            ' Tables("Tmp") is Nothing when the DataSet has no such table yet, and the exception
            ' that Clear then raises is ignored.
            Try
                ds_Tmp.Tables("Tmp").Clear()
            Catch ex As Exception

            End Try
            ' The rest of the method reads the result from the table named "Tmp", so that name
            ' must match the one passed here.
            mydata.GetDataset(ds_Tmp, sqlStr, "Tmp")

            ' Only the first returned row is read. When the join returns no row for this
            ' employee, the checks are left as they are.
            If ds_Tmp.Tables("Tmp").Rows.Count = 0 Then Exit Sub
            ' A NULL TaxEmp3 and a False value both leave chkTax3 unchecked; only True checks it.
            If IsDBNull(ds_Tmp.Tables("Tmp").Rows(0)("TaxEmp3")) Then
                chkTax3.Checked = False
            Else
                If ds_Tmp.Tables("Tmp").Rows(0)("TaxEmp3") = True Then
                    chkTax3.Checked = True
                Else
                    chkTax3.Checked = False
                End If
            End If

            ' TmpData and CkType are form-level fields, so they keep the last person's tax mode
            ' and salary type after this method returns.
            TmpData = ds_Tmp.Tables("Tmp").Rows(0)("TaxMode")
            CkType = ds_Tmp.Tables("Tmp").Rows(0)("TypeProcessSalary")


            ' Only "C" selects rdiTaxModeC; every other value, blank included, selects
            ' rdiTaxModeP.
            If TmpData = "C" Then
                rdiTaxModeC.Checked = True
            Else
                rdiTaxModeP.Checked = True
            End If

            ' "D" selects the first salary entry; any other TypeProcessSalary selects the second,
            ' so cmbSalary needs at least two items.
            If CkType = "D" Then
                cmbSalary.SelectedIndex = 0
            Else
                cmbSalary.SelectedIndex = 1
            End If

            ' Appending "" turns a NULL column into an empty string, which the If tests below use
            ' to leave the PF radio buttons as they were.
            tmpPF_E = ds_Tmp.Tables("Tmp").Rows(0)("PFEmpCal") & ""
            tmpPF_C = ds_Tmp.Tables("Tmp").Rows(0)("PFComCal") & ""

            ' "Y" selects rbPF_ECalYr; any other non-blank value selects rbPF_ECalEach.
            If tmpPF_E <> "" Then
                TmpData = tmpPF_E
                If TmpData = "Y" Then
                    rbPF_ECalYr.Checked = True
                Else
                    rbPF_ECalEach.Checked = True
                End If
            End If

            ' The same rule for the company side: "Y" selects rbPF_CCalYr, any other non-blank
            ' value selects rbPF_CCalEach, blank changes nothing.
            If tmpPF_C <> "" Then
                TmpData = tmpPF_C
                If TmpData = "Y" Then
                    rbPF_CCalYr.Checked = True
                Else
                    rbPF_CCalEach.Checked = True
                End If
            End If

            ' These six flag columns follow one pattern: NULL or False leaves the box unchecked,
            ' and True checks it.
            If IsDBNull(ds_Tmp.Tables("Tmp").Rows(0)("OvrAge")) Then
                chkOVR65.Checked = False
            Else
                If ds_Tmp.Tables("Tmp").Rows(0)("OvrAge") = True Then
                    chkOVR65.Checked = True
                Else
                    chkOVR65.Checked = False
                End If
            End If

            If IsDBNull(ds_Tmp.Tables("Tmp").Rows(0)("OvrAgeSW")) Then
                chkOVR65SW.Checked = False
            Else
                If ds_Tmp.Tables("Tmp").Rows(0)("OvrAgeSW") = True Then
                    chkOVR65SW.Checked = True
                Else
                    chkOVR65SW.Checked = False
                End If
            End If

            If IsDBNull(ds_Tmp.Tables("Tmp").Rows(0)("InsF")) Then
                chkInsF.Checked = False
            Else
                If ds_Tmp.Tables("Tmp").Rows(0)("InsF") = True Then
                    chkInsF.Checked = True
                Else
                    chkInsF.Checked = False
                End If
            End If

            If IsDBNull(ds_Tmp.Tables("Tmp").Rows(0)("InsM")) Then
                chkInsM.Checked = False
            Else
                If ds_Tmp.Tables("Tmp").Rows(0)("InsM") = True Then
                    chkInsM.Checked = True
                Else
                    chkInsM.Checked = False
                End If
            End If

            If IsDBNull(ds_Tmp.Tables("Tmp").Rows(0)("InsFSW")) Then
                chkInsFSW.Checked = False
            Else
                If ds_Tmp.Tables("Tmp").Rows(0)("InsFSW") = True Then
                    chkInsFSW.Checked = True
                Else
                    chkInsFSW.Checked = False
                End If
            End If

            If IsDBNull(ds_Tmp.Tables("Tmp").Rows(0)("InsMSW")) Then
                chkInsMSW.Checked = False
            Else
                If ds_Tmp.Tables("Tmp").Rows(0)("InsMSW") = True Then
                    chkInsMSW.Checked = True
                Else
                    chkInsMSW.Checked = False
                End If
            End If

            ' Val yields 0 for NULL or non-numeric text, and the Double is written back as text.
            ' For example, "1500.50" shows as "1500.5" and NULL shows as "0".
            txtInsAmtF.Text = Val(ds_Tmp.Tables("Tmp").Rows(0)("InsAmtF") & "")
            txtInsAmtM.Text = Val(ds_Tmp.Tables("Tmp").Rows(0)("InsAmtM") & "")
            txtInsAmtFSW.Text = Val(ds_Tmp.Tables("Tmp").Rows(0)("InsAmtFSW") & "")
            txtInsAmtMSW.Text = Val(ds_Tmp.Tables("Tmp").Rows(0)("InsAmtMSW") & "")

            ' There is no DBNull test here. Comparing a NULL to True throws, and the Catch
            ' unchecks the box, so NULL still ends up unchecked.
            Try
                If ds_Tmp.Tables("Tmp").Rows(0)("ChkOvrPF") = True Then
                    chkOvrPF.Checked = True
                Else
                    chkOvrPF.Checked = False
                End If
            Catch ex As Exception
                chkOvrPF.Checked = False
            End Try
            ' The query returns the column as ChkMarried. The DataRow lookup still finds it under
            ' "chkMarried" because column names match without regard to case when only one column
            ' fits.
            Try
                If ds_Tmp.Tables("Tmp").Rows(0)("chkMarried") = True Then
                    chkMarried.Checked = True
                Else
                    chkMarried.Checked = False
                End If
            Catch ex As Exception
                chkMarried.Checked = False
            End Try
        End If
    End Sub

#End Region

#Region " ClearBinding "

    ''' <summary>
    ''' Removes the bindings of the person-page controls. Any control that is bound again later must
    ''' first lose its old binding, because WinForms throws when two bindings in a collection target
    ''' the same property.
    ''' </summary>
    Private Sub ClearBinding()
        'หน้า Person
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
    ''' Detaches the detail, deduction, spouse and OT tab controls in the same way. Unbinding leaves
    ''' each control showing its last value.
    ''' </summary>
    Private Sub ClearBindingsDetail()
        'หน้า DetailEmp 
        cmbPayType.DataBindings.Clear()
        cmbBankName.DataBindings.Clear()
        txtAccountNO.DataBindings.Clear()

        cmbBranchBank.DataBindings.Clear()

        chkPeriod1.DataBindings.Clear()
        chkPeriod2.DataBindings.Clear()
        chkPeriod3.DataBindings.Clear()
        chkPeriod4.DataBindings.Clear()
        chkPeriod5.DataBindings.Clear()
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

        'หน้าลดหย่อน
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

        'หน้า คู่สมรส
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

        'หน้า OT,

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
        txtIdenStu1.DataBindings.Clear()
        txtIdenStu2.DataBindings.Clear()
        txtIdenStu3.DataBindings.Clear()
        txtIdenNStu1.DataBindings.Clear()
        txtIdenNStu2.DataBindings.Clear()
        txtIdenNStu3.DataBindings.Clear()
        txtFirstHomeNew.DataBindings.Clear()
        txtfes.DataBindings.Clear()
        txtfes_1.DataBindings.Clear()
        txtfes_2.DataBindings.Clear()
        txtShopping.DataBindings.Clear()
        txtANC.DataBindings.Clear()
        txtConfined.DataBindings.Clear()
        txtHealth.DataBindings.Clear()
        txtPFSavingnation.DataBindings.Clear()
        txtTour_se.DataBindings.Clear()
        txtSSF.DataBindings.Clear()

        ' Of all the controls unbound above, only txtPFSavingnation also has its text emptied, so
        ' the previous person's value does not stay on screen there.
        txtPFSavingnation.Clear()

    End Sub

#End Region

#Region " Show Intial E "
    ''' <summary>
    ''' Shows the English initial that matches mccInitial's value, taken from the "Initial" table
    ''' that GetInitial loads, so LoadCombo must have run first. DBNull, Nothing, an empty string or
    ''' a value with no matching row all clear the label.
    ''' </summary>
    Private Sub ShowIntEng()
        Dim fr() As DataRow
        If IsDBNull(mccInitial.Value) Then
            Me.lblIntE.Text = ""
        Else
            If mccInitial.Value = Nothing Then
                Me.lblIntE.Text = ""
            Else
                ' The value is quoted in the filter, so a value of 3 becomes InitialID = '3', and
                ' the first matching row is used.
                fr = ds.Tables("Initial").Select("InitialID = '" & mccInitial.Value & "'")
                If fr.Length > 0 Then
                    ' When the matching row has a NULL InitialE, the label is cleared.
                    If Not IsDBNull(fr(0)("InitialE")) Then
                        Me.lblIntE.Text = fr(0)("InitialE")
                    Else
                        Me.lblIntE.Text = ""
                    End If
                Else
                    Me.lblIntE.Text = ""
                End If

            End If
        End If
    End Sub
#End Region

#Region "Load Data ComboBox "

    ''' <summary>
    ''' Loads every lookup table into ds and binds it to its control. The call order only matters
    ''' for the pairs inside each helper, where the _Code table is loaded just before it is assigned
    ''' to its GridEX1 dropdown.
    ''' </summary>
    Private Sub LoadCombo()
        GetInitialStatus()
        ' Loads "Initial" without binding it; ShowIntEng reads it directly from ds.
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


        'เพิ่มใหม่คู่สมรส 
        GetWorkSpouse()
        GetSpouseTaxType()

        GetPosition()
        GetMaritalID()

        GetEmpTypeID()

        GetCostCenter()
        GetBranchTaxadd()
    End Sub

    ''' <summary>
    ''' Loads the "EmpType" table into ds and binds mccEmpType to it. GetEmpType below does the
    ''' same.
    ''' </summary>
    Private Sub GetEmpTypeID()
        Call GetPersonMaster.GetEmpType(ds, da)
        mccEmpType.DataSource = ds.Tables("EmpType")
    End Sub

    Private Sub GetInitialStatus()
        Call GetPersonMaster.GetInitialStatus(ds, da)
        mccInitial.DataSource = ds.Tables("InitialStatus")
    End Sub

    Private Sub GetInitial()
        Call GetPersonMaster.GetInitial(ds, da)
    End Sub


    ''' <summary>
    ''' Besides mccPosition, the code table feeds GridEX1 dropdown 7. The six custom combos continue
    ''' this series at 8 to 13, so the grid's dropdown order must match these indexes.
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
    ''' Binds mccCmb1 to "Cmb1" and GridEX1 dropdown 8 to "Cmb1_Code". GetCmb2 to GetCmb6 repeat
    ''' this with dropdowns 9 to 13.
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

    Private Sub GetBranchSSF()
        Call GetPersonMaster.GetBranchSSF(ds, da)
        cmbBranchSSF.DataSource = ds.Tables("BranchSSF")
    End Sub

    ''' <summary>
    ''' Binds cmbBranchTax to "BranchTax". This is the only loader here that LoadCombo does not
    ''' call.
    ''' </summary>
    Private Sub GetcmbBranchTax()
        Call GetPersonMaster.GetBranchTax(ds, da)
        cmbBranchTax.DataSource = ds.Tables("BranchTax")
    End Sub

    ''' <summary>
    ''' The "BranchTaxadd" table fills MultiColumnCombo1, which ClearBindingsDetail also unbinds.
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

    'เริ่มต้นเพิ่ม combo สามี /ภรรยาแก้ไขใหม่
    Private Sub GetWorkSpouse()
        Call GetPersonMaster.GetWorkSpouse(ds, da)
        cmbSpouseWS.DataSource = ds.Tables("WorkSpouse")
    End Sub

    Private Sub GetSpouseTaxType()
        Call GetPersonMaster.GetSpouseTaxType(ds, da)
        cmbTaxTypeSP.DataSource = ds.Tables("SpouseTaxType")
    End Sub
    '----------------------
#End Region

#Region " Label Lang E "

    ''' <summary>
    ''' A Lang of exactly "E", or "e" under text comparison, uses the LabelE captions. Any other
    ''' value uses LabelT. Index k of either array names tblLabel(k+1), context-menu item k+2 and
    ''' combo mccCmb(k+1). Menu item 0 is not touched, and item 1 gets the fixed position caption.
    ''' </summary>
    Private Sub SetLabel()
        Dim dd As GridEXDropDown
        If Lang = "E" Then

            tblLabel1.Text = LabelE(0)
            tblLabel2.Text = LabelE(1)
            tblLabel3.Text = LabelE(2)
            tblLabel4.Text = LabelE(3)
            tblLabel5.Text = LabelE(4)
            tblLabel6.Text = LabelE(5)

            ContextMenu1.MenuItems(1).Text = "Position"

            ContextMenu1.MenuItems(2).Text = LabelE(0)
            ContextMenu1.MenuItems(3).Text = LabelE(1)
            ContextMenu1.MenuItems(4).Text = LabelE(2)
            ContextMenu1.MenuItems(5).Text = LabelE(3)
            ContextMenu1.MenuItems(6).Text = LabelE(4)
            ContextMenu1.MenuItems(7).Text = LabelE(5)


            ' Each custom combo's dropdown must have at least three columns: code, Thai name and
            ' English name. For a label X the English captions become "CodeX", "X(thai)" and
            ' "X(Eng)", with no space after Code. Setting dd to Nothing only drops the local
            ' reference before the next combo.
            dd = mccCmb1.DropDownList
            dd.Columns(0).Caption = "Code" & LabelE(0)
            dd.Columns(1).Caption = LabelE(0) & "(thai)"
            dd.Columns(2).Caption = LabelE(0) & "(Eng)"
            dd = Nothing

            dd = mccCmb2.DropDownList
            dd.Columns(0).Caption = "Code" & LabelE(1)
            dd.Columns(1).Caption = LabelE(1) & "(thai)"
            dd.Columns(2).Caption = LabelE(1) & "(Eng)"
            dd = Nothing

            dd = mccCmb3.DropDownList
            dd.Columns(0).Caption = "Code" & LabelE(2)
            dd.Columns(1).Caption = LabelE(2) & "(thai)"
            dd.Columns(2).Caption = LabelE(2) & "(Eng)"
            dd = Nothing

            dd = mccCmb4.DropDownList
            dd.Columns(0).Caption = "Code" & LabelE(3)
            dd.Columns(1).Caption = LabelE(3) & "(thai)"
            dd.Columns(2).Caption = LabelE(3) & "(Eng)"
            dd = Nothing

            dd = mccCmb5.DropDownList
            dd.Columns(0).Caption = "Code" & LabelE(4)
            dd.Columns(1).Caption = LabelE(4) & "(thai)"
            dd.Columns(2).Caption = LabelE(4) & "(Eng)"
            dd = Nothing

            dd = mccCmb6.DropDownList
            dd.Columns(0).Caption = "Code" & LabelE(5)
            dd.Columns(1).Caption = LabelE(5) & "(thai)"
            dd.Columns(2).Caption = LabelE(5) & "(Eng)"
            dd = Nothing
        Else
            tblLabel1.Text = LabelT(0)
            tblLabel2.Text = LabelT(1)
            tblLabel3.Text = LabelT(2)
            tblLabel4.Text = LabelT(3)
            tblLabel5.Text = LabelT(4)
            tblLabel6.Text = LabelT(5)

            ContextMenu1.MenuItems(1).Text = "ตำแหน่ง"

            ContextMenu1.MenuItems(2).Text = LabelT(0)
            ContextMenu1.MenuItems(3).Text = LabelT(1)
            ContextMenu1.MenuItems(4).Text = LabelT(2)
            ContextMenu1.MenuItems(5).Text = LabelT(3)
            ContextMenu1.MenuItems(6).Text = LabelT(4)
            ContextMenu1.MenuItems(7).Text = LabelT(5)

            ' Thai branch with the same column layout and the same index mapping as the English
            ' one, using the LabelT texts.
            dd = mccCmb1.DropDownList
            dd.Columns(0).Caption = "รหัส" & LabelT(0)
            dd.Columns(1).Caption = LabelT(0) & "(ไทย)"
            dd.Columns(2).Caption = LabelT(0) & "(อังกฤษ)"
            dd = Nothing

            dd = mccCmb2.DropDownList
            dd.Columns(0).Caption = "รหัส" & LabelT(1)
            dd.Columns(1).Caption = LabelT(1) & "(ไทย)"
            dd.Columns(2).Caption = LabelT(1) & "(อังกฤษ)"
            dd = Nothing

            dd = mccCmb3.DropDownList
            dd.Columns(0).Caption = "รหัส" & LabelT(2)
            dd.Columns(1).Caption = LabelT(2) & "(ไทย)"
            dd.Columns(2).Caption = LabelT(2) & "(อังกฤษ)"
            dd = Nothing

            dd = mccCmb4.DropDownList
            dd.Columns(0).Caption = "รหัส" & LabelT(3)
            dd.Columns(1).Caption = LabelT(3) & "(ไทย)"
            dd.Columns(2).Caption = LabelT(3) & "(อังกฤษ)"
            dd = Nothing

            dd = mccCmb5.DropDownList
            dd.Columns(0).Caption = "รหัส" & LabelT(4)
            dd.Columns(1).Caption = LabelT(4) & "(ไทย)"
            dd.Columns(2).Caption = LabelT(4) & "(อังกฤษ)"
            dd = Nothing

            dd = mccCmb6.DropDownList
            dd.Columns(0).Caption = "รหัส" & LabelT(5)
            dd.Columns(1).Caption = LabelT(5) & "(ไทย)"
            dd.Columns(2).Caption = LabelT(5) & "(อังกฤษ)"
            dd = Nothing

        End If
    End Sub

#End Region


End Class
