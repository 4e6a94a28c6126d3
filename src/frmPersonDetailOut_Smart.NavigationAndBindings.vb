' Loads, binds and refreshes a person's payroll record on this form. LoadNavigation fills the
' shared dsLoad "Load" table with the filtered person list and binds GridEX1 to it.
' SetDataBindings ties the header controls to that table, so they follow the same current row as
' the grid. LoadNavigationDetail, LoadMarital and SetDataBindingsDetail reload the pay, marital
' and deduction data for the PersonID shown in txtPersonID, so txtPersonID must already show the
' current person before they run. ShowOther recomputes the fixed-income grid and salary totals for
' that person, and LoadIdenchild enables one child-ID slot per child counted.
Option Compare Text
Imports System.Windows.Forms
Imports PayrollNet.ModulClass
Imports System.Data.SqlClient
Imports Janus.Windows.UI
Imports Janus.Windows.EditControls
Imports Janus.Windows.GridEX
Imports Janus.Windows.GridEX.EditControls
Imports System.Drawing.Brushes
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Partial Public Class frmPersonDetailOut_Smart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the spouse fields and the fixed-income grid for the current person, then totals fixed
    ''' income plus base salary.
    ''' </summary>
    Sub ShowOther()
        ' With no person rows, there is no position to index, and Rows(Position) below would
        ' throw.
        If dsLoad.Tables("Load").Rows.Count = 0 Then Exit Sub

        ' The current row index comes from the form's BindingContext for dsLoad/"Load", the same
        ' position the bound controls use. Appending "" turns a DBNull column into empty text
        ' instead of throwing on the string assignment.
        txtFNameSW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position).Item("MateFname") & ""
        txtLNameSW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position).Item("MateLname") & ""
        txtIdentitySW.Text = dsLoad.Tables("Load").Rows(Me.BindingContext(dsLoad, "Load").Position).Item("MateIdentity") & ""

        ' Val reads the leading number of the bound salary text, and the format pads to two
        ' integer digits. For example, "15000" becomes "15,000.00", "5" becomes "05.00" and an
        ' empty box becomes "00.00".
        txtSalary2.Text = Format(Val(txtSalary.Text), "##,#00.00")

        ' Each fixed amount is multiplied by the income's IncomeTypeNum before it reaches the
        ' grid, so the grid total below includes that factor. Rows are limited to the current
        ' company and to the person in txtPersonID, with an empty ID giving 0.
        sqlStr = "  SELECT     PR_ConfigIncome.IncomeType, PR_ConfigIncome.IncomeCode, PR_ConfigIncome.IncomeNameT,PR_ConfigIncome.IncomeNameT, " & _
        "(PRT_AmountFix.AmountMoney * IncomeTypeNum ) as AmountMoney , Period1 , Period2 , Period3 , Period4 ,Period5  " & _
        "FROM PR_ConfigIncome INNER JOIN " & _
        "                      PRT_AmountFix ON PR_ConfigIncome.IncomeAuto = PRT_AmountFix.IncomeAuto  where id_company = " & CompanyID & _
        " and PersonID = " & Val(txtPersonID.Text) & " "
        Try
            ' The table does not exist before the first load, so the exception is swallowed. Later
            ' calls empty it so the refill does not start from the previous person's rows.
            ds.Tables("AmountFix").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "AmountFix")

        GridFix.SetDataBinding(ds, "AmountFix")
        ' Sums grid column index 5 and adds the salary. For example, fixed amounts of 1,000 and
        ' 500 with a salary of 15000 give "16,500.00". If the grid's column order changes, index 5
        ' must still point at the amount column.
        txtTotalSalary.Text = Format(GridFix.GetTotal(GridFix.RootTable.Columns(5), AggregateFunction.Sum) + Val(txtSalary.Text), "##,#00.00")

    End Sub
    ''' <summary>
    ''' Builds the person list that drives navigation. personpic is returned as null here; the
    ''' picture is loaded per person by ShowPic in LoadNavigationDetail.
    ''' </summary>
    Sub LoadNavigation()
        ' The two queries return the same columns; only the grid's name columns change with the
        ' language.
        If Lang = "E" Then
            ' WhereUser, WhereCompany, WherePersonStatus0 and WhereChkDelete1 are joined with no
            ' separators, so each fragment must supply its own spacing and AND connectors.
            ' Ordering by PersonCode sets the navigation order.
            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , PNT_Person.PersonCode,PNT_Person.PersonCardID, " & _
                     "PNT_Person.InitialID,PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, " & _
                     "PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, " & _
                     "PNT_Person.IdentityID, PNT_Person.StartDate, PNT_Person.PassDate, PNT_Person.TaxID, " & _
                     "PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID , MateFname, MateLname , MateInitial , MateIdentity ,FatherIden , MotherIden ,EndDate " & _
                     "FROM PNT_Person  " & _
                     "where " & WhereUser & WhereCompany & WherePersonStatus0 & WhereChkDelete1 & " order by Pnt_Person.Personcode"
            ' In English mode, grid columns 3 and 4 show the English first and last names instead
            ' of whatever members they are otherwise bound to.
            GridEX1.RootTable.Columns(3).DataMember = "FnameE"
            GridEX1.RootTable.Columns(4).DataMember = "LnameE"
        Else
            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , PNT_Person.PersonCode,PNT_Person.PersonCardID, " & _
                     "PNT_Person.InitialID,PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, " & _
                     "PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, " & _
                     "PNT_Person.IdentityID, PNT_Person.StartDate, PNT_Person.PassDate, PNT_Person.TaxID, " & _
                     "PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID , MateFname, MateLname , MateInitial , MateIdentity ,FatherIden , MotherIden ,EndDate " & _
                     " FROM PNT_Person  " & _
                     "where " & WhereUser & WhereCompany & WherePersonStatus0 & WhereChkDelete1 & " order by Pnt_Person.Personcode"

        End If
        ' This refills dsLoad "Load", the table that SetDataBindings and ShowOther read through
        ' the same BindingContext.
        daLoad.GetDataset(dsLoad, sqlStr, "Load")
        GridEX1.SetDataBinding(dsLoad, "Load")

    End Sub
    ''' <summary>
    ''' Reloads the PRT_DataPay rows for the person in txtPersonID into dsLoadDetail, which
    ''' SetDataBindingsDetail binds to, then shows that person's picture.
    ''' </summary>
    Sub LoadNavigationDetail()
        Try
            ' The swallowed exception covers the first call, before the LoadDetail table exists.
            dsLoadDetail.Tables("LoadDetail").Clear()
        Catch ex As Exception

        End Try

        ' The filter branch is chosen by whether the ID box is non-empty. With no ID, the query
        ' asks for PersonID 0, so the query shape stays the same.
        If Trim(txtPersonID.Text <> "") Then
            sqlStr = "select * from PRT_DataPay where PersonID= " & Val(txtPersonID.Text) & "  "
        Else
            sqlStr = "select * from PRT_DataPay where PersonID= 0  "
        End If
        daLoadDetail.GetDataset(dsLoadDetail, sqlStr, "LoadDetail")

        ' Val of an empty ID gives 0, so ShowPic is still called when no person is selected.
        ShowPic(Val(txtPersonID.Text))
    End Sub
    ''' <summary>
    ''' Loads the marital status joined from PNT_PersonDetail for the current person and rebinds
    ''' mccMaritalID to it.
    ''' </summary>
    Sub LoadMarital()
        Try
            dsMarital.Tables("Marital").Clear()
        Catch ex As Exception

        End Try
        ' Unlike the numeric filters elsewhere, the ID goes in as a quoted string, with embedded
        ' quotes doubled.
        If Trim(txtPersonID.Text <> "") Then
            sqlStr = "select PNM_Marital.*  " & _
        "from PNM_Marital INNER JOIN " & _
                              "PNT_PersonDetail ON PNM_Marital.MaritalID =PNT_PersonDetail.MaritalID " & _
        "where PersonID='" & Replace(txtPersonID.Text, "'", "''") & "' "
        Else
            sqlStr = "select PNM_Marital.*  " & _
        "from PNM_Marital INNER JOIN " & _
                              "PNT_PersonDetail ON PNM_Marital.MaritalID =PNT_PersonDetail.MaritalID " & _
        "where PersonID= 0 "
        End If

        daMarital.GetDataset(dsMarital, sqlStr, "Marital")

        ' WinForms refuses a second binding on a property that is already bound, so the old Value
        ' binding is removed before the new one is added on each call.
        mccMaritalID.DataBindings.Clear()
        mccMaritalID.DataBindings.Add("Value", dsMarital, "Marital.MaritalID")
    End Sub

    ''' <summary>
    ''' Binds the person header controls to columns of dsLoad "Load". All of them share one data
    ''' source and member, so they move together with the grid's current row.
    ''' </summary>
    Private Sub SetDataBindings()

        ' Every Add below would fail if its property were still bound, so the earlier bindings
        ' must be gone before this point.
        ClearBinding()

        mccEmpType.DataBindings.Add("Value", dsLoad, "Load.EmpTypeID")
        txtPersonID.DataBindings.Add("Text", dsLoad, "Load.PersonID")
        txtPersonCode.DataBindings.Add("Text", dsLoad, "Load.PersonCode")
        txtPersonCardID.DataBindings.Add("Text", dsLoad, "Load.PersonCardID")
        mccInitial.DataBindings.Add("Value", dsLoad, "Load.InitialID")
        txtFNameT.DataBindings.Add("Text", dsLoad, "Load.FNameT")
        Me.txtLNameT.DataBindings.Add("Text", dsLoad, "Load.LNameT")
        txtFNameE.DataBindings.Add("Text", dsLoad, "Load.FNameE")
        txtLNameE.DataBindings.Add("Text", dsLoad, "Load.LNameE")
        mccCmb1.DataBindings.Add("Value", dsLoad, "Load.Cmb1ID")
        mccCmb2.DataBindings.Add("Value", dsLoad, "Load.Cmb2ID")
        mccCmb3.DataBindings.Add("Value", dsLoad, "Load.Cmb3ID")
        mccCmb4.DataBindings.Add("Value", dsLoad, "Load.Cmb4ID")
        mccCmb5.DataBindings.Add("Value", dsLoad, "Load.Cmb5ID")
        mccCmb6.DataBindings.Add("Value", dsLoad, "Load.Cmb6ID")
        mccPosition.DataBindings.Add("Value", dsLoad, "Load.PositionID")
        chkNation.DataBindings.Add("Checked", dsLoad, "Load.chkNation")

        ' WinForms resolves a bound property name without regard to case, which is why
        ' "bindablevalue" and "checked" on chkPeriod1 still find their properties.
        dtpStartDate.DataBindings.Add("bindablevalue", dsLoad, "Load.StartDate")
        dtpPassDate.DataBindings.Add("bindablevalue", dsLoad, "Load.PassDate")
        dtpOut.DataBindings.Add("bindablevalue", dsLoad, "Load.EndDate")

        txtIdentityID.DataBindings.Add("Text", dsLoad, "Load.IdentityID")
        txtTaxID.DataBindings.Add("Text", dsLoad, "Load.TaxID")
        txtSSFID.DataBindings.Add("Text", dsLoad, "Load.SSFID")
        txtPFID.DataBindings.Add("Text", dsLoad, "Load.PFID")
        txtSalary.DataBindings.Add("Text", dsLoad, "Load.Salary")
        ' The spouse fields are bound here, and ShowOther also writes them directly from the
        ' current row.
        txtFNameSW.DataBindings.Add("Text", dsLoad, "Load.MateFname")
        txtLNameSW.DataBindings.Add("Text", dsLoad, "Load.MateLname")
        txtIdentitySW.DataBindings.Add("Text", dsLoad, "Load.MateIdentity")

    End Sub

    ''' <summary>
    ''' Binds the pay, tax, deduction and spouse controls to dsLoadDetail "LoadDetail".
    ''' LoadNavigationDetail must therefore have filled that table for the current person first.
    ''' </summary>
    Private Sub SetDataBindingsDetail()

        ClearBindingsDetail()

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


        Me.txtDateM.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.MonthProcess")
        Me.txtHourM.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.HourMProcess")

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

        ' The father and mother ID boxes read dsLoad "Load" while their check boxes read
        ' LoadDetail, so each pair follows two different current rows: the grid position and the
        ' detail table's position.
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
        ' The spouse's parent IDs, unlike the person's own, come from the detail table.
        txtSPFather.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPFatherID")
        chkSPFather.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.SPChkFather")
        txtSPMather.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPMatherID")
        chkSPMather.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.SPChkMather")
        txtSPTotalIncome.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPTotalIncome")
        txtSPSSF.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPSSF")
        txtSPTax.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPTax")
        txtSPPF.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SPPF")

        mccCostCenter.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.CostCenterID")

        Me.txtDateMOT.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.MonthProcessOT")
        Me.txtHourMOT.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.HourMProcessOT")

        Me.txtHome.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Home")
        Me.txtHomeSp.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.HomeSp")

        Me.txtHandicap.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.handicap")
        Me.txtTour.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.tour")
        Me.txtPensionIns.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.EmpPensionIns")

        Me.MultiColumnCombo1.DataBindings.Add("Value", dsLoadDetail, "LoadDetail.BranchTaxID")

        Me.txtPrepaidNo.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.PrepaidNo")
        Me.chk20.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.Chk20")
        Me.chkDisabled.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.Disabled")

        Me.txtFirstHome.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.FirstHome")
        Me.txtHomeRepair.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.HomeRepair")
        Me.txtCarRepair.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.CarRepair")
        Me.Chk95.DataBindings.Add("Checked", dsLoadDetail, "LoadDetail.ChkTax95")

        Me.txtIdenStu1.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenStu1")
        Me.txtIdenStu2.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenStu2")
        Me.txtIdenStu3.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenStu3")

        Me.txtIdenNStu1.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenNStu1")
        Me.txtIdenNStu2.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenNStu2")
        Me.txtIdenNStu3.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.IdenNStu3")

        Me.txtFirstHomeNew.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.FirstHomeNew")

        Me.txtfes.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Festival")
        Me.txtfes_1.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Festival_1")
        Me.txtfes_2.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Festival_2")

        Me.txtShopping.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Shopping")
        Me.txtANC.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.ANC")
        Me.txtConfined.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Confined")
        Me.txtHealth.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.Health")
        Me.txtTour_se.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.tour_Secondary")
        Me.txtSSF.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.SSFPay")
        Me.txtPFSavingnation.DataBindings.Add("Text", dsLoadDetail, "LoadDetail.PFSavingnation")

        ' Runs after the child counts are bound, so the enabled state of the child-ID slots
        ' matches the counts just shown.
        LoadIdenchild()



    End Sub

    ''' <summary>
    ''' Runs on every key release, so the slots follow the count while it is typed. Typing "1" then
    ''' "2" makes "12", which falls to Case Else and clears all three studying-child IDs.
    ''' </summary>
    Private Sub txtChidstu_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtChidstu.KeyUp
        LoadIdenchild()
    End Sub

    Private Sub txtChildNstu_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtChildNstu.KeyUp
        LoadIdenchild()
    End Sub
    ''' <summary>
    ''' Enables one ID box and button per child for counts "1" to "3" for both the studying and
    ''' not-studying groups. Slots beyond the count are emptied and disabled. The match is on the
    ''' exact text, so "0", an empty box, "4" or " 1" all take Case Else.
    ''' </summary>
    Sub LoadIdenchild()
        ' For example, a count of "2" enables slots 1 and 2 and empties and disables slot 3. Slot
        ' 1's existing text is kept in cases "1" to "3".
        Select Case txtChidstu.Text
            Case "1"
                txtIdenStu1.Enabled = True
                btnChild1.Enabled = True
                txtIdenStu2.Text = ""
                txtIdenStu2.Enabled = False
                btnChild2.Enabled = False
                txtIdenStu3.Text = ""
                txtIdenStu3.Enabled = False
                btnChild3.Enabled = False

            Case "2"
                txtIdenStu1.Enabled = True
                txtIdenStu2.Enabled = True
                btnChild1.Enabled = True
                btnChild2.Enabled = True
                txtIdenStu3.Text = ""
                txtIdenStu3.Enabled = False
                btnChild3.Enabled = False

            ' With three children every slot is enabled and no text is cleared.
            Case "3"
                txtIdenStu1.Enabled = True
                btnChild1.Enabled = True
                btnChild2.Enabled = True
                btnChild3.Enabled = True
                txtIdenStu2.Enabled = True
                txtIdenStu3.Enabled = True

            ' With any count other than 1 to 3, no ID may stay in a disabled slot, so all three
            ' are emptied.
            Case Else
                txtIdenStu1.Text = ""
                txtIdenStu1.Enabled = False
                btnChild1.Enabled = False
                txtIdenStu2.Text = ""
                txtIdenStu2.Enabled = False
                btnChild2.Enabled = False
                txtIdenStu3.Text = ""
                txtIdenStu3.Enabled = False
                btnChild3.Enabled = False
        End Select
        ' The not-studying group follows the same rules with its own boxes and buttons,
        ' independent of the studying count above.
        Select Case txtChildNstu.Text
            Case "1"
                txtIdenNStu1.Enabled = True
                btnChildN1.Enabled = True
                txtIdenNStu2.Text = ""
                txtIdenNStu2.Enabled = False
                btnChildN2.Enabled = False
                txtIdenNStu3.Text = ""
                txtIdenNStu3.Enabled = False
                btnChildN3.Enabled = False

            Case "2"
                txtIdenNStu1.Enabled = True
                txtIdenNStu2.Enabled = True
                btnChildN1.Enabled = True
                btnChildN2.Enabled = True
                txtIdenNStu3.Text = ""
                txtIdenNStu3.Enabled = False
                btnChildN3.Enabled = False

            Case "3"
                txtIdenNStu1.Enabled = True
                txtIdenNStu2.Enabled = True
                txtIdenNStu3.Enabled = True
                btnChildN1.Enabled = True
                btnChildN2.Enabled = True
                btnChildN3.Enabled = True

            ' As above, counts outside 1 to 3 clear and disable all three not-studying slots.
            Case Else
                txtIdenNStu1.Text = ""
                txtIdenNStu1.Enabled = False
                btnChildN1.Enabled = False
                txtIdenNStu2.Text = ""
                txtIdenNStu2.Enabled = False
                btnChildN2.Enabled = False
                txtIdenNStu3.Text = ""
                txtIdenNStu3.Enabled = False
                btnChildN3.Enabled = False
        End Select
    End Sub
End Class
