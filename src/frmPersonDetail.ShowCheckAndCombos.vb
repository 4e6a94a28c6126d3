' Option Compare Text makes every = and <> on strings here case-insensitive, so "c", "load" or
' "VALVINIA" match the same as upper- or lower-case literals. The file fills one person's tax,
' provident-fund, insurance and share settings from a joined query into check boxes, radio buttons
' and text boxes. It also clears data bindings from header and detail controls, part of that list
' depending on ChkCust. And it loads lookup tables into the shared ds through GetPersonMaster,
' then attaches them to combos and GridEX1 dropdowns. ShowIntEng reads the "Initial" table that
' GetInitial fills, so LoadCombo must run before ShowIntEng gives a label.
Option Compare Text
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Partial Public Class frmPersonDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ShowCheck reads one row for the current PersonID and copies each field into its control.
    ''' Every read has its own fallback, so one bad column does not stop the rest from loading.
    ''' </summary>
    Private Sub ShowCheck()
        Dim empPfCal, comPfCal As String
        ' DsTmp is new on each call, so nothing carries over from the previous person's query.
        Dim DataTmp As Mydata = New Mydata(adoConn)
        Dim DsTmp As DataSet = New DataSet
        ' The first call after ckLoad is set to "Load" only flips the flag to "NOLoad" and fills
        ' nothing. Every later call does the work.
        If ckLoad = "Load" Then
            ckLoad = "NOLoad"
        Else
            'แสดงค่าจากการคำนวณ ภาษี
            sqlStr = "Select     PNT_Person.TypeProcessSalary, PRT_DataPay.TaxMode, PRT_DataPay.PFEmpCal, PRT_DataPay.PFComCal  , OvrAge   , OvrAgeSW  , InsF  , InsM ,InsAmtF , InsAmtM   , InsFSW  , InsMSW ,InsAmtFSW , InsAmtMSW  ,ChkOvrPF ,TaxEmp3 , Home,HomeSP, ChkMarried , ShareType , ShareEBaht , ShareCBaht , ShareEPer , ShareCPer  FROM         PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID where PNT_Person.PersonId = " & Val(daLoad.DS_GetColum(Me, dsLoad, "PersonID", "Load") & "") & " "
            ' The query is an inner join on PersonID, so a person without a PRT_DataPay row also
            ' returns no row and takes the empty-row path. In a fresh DsTmp there is no Tmp table
            ' yet, so the Clear below fails and the empty Catch lets it pass.
            Try
                DsTmp.Tables("Tmp").Clear()

            Catch ex As Exception

            End Try
            ' PersonID passes through Val, so an empty or non-numeric id becomes 0 and the query
            ' matches no row. An empty row is then added so the reads below get their unset values.
            DataTmp.GetDataset(DsTmp, sqlStr, "Tmp")
            If DsTmp.Tables("Tmp").Rows.Count = 0 Then DsTmp.Tables("Tmp").Rows.Add(DsTmp.Tables("Tmp").NewRow())

            Try
                ' Each flag block sets the box to False on DBNull and also in Catch. Catch covers
                ' any value that can't be compared with True.
                If IsDBNull(DsTmp.Tables("Tmp").Rows(0)("TaxEmp3")) Then
                    chkTax3.Checked = False
                Else
                    If DsTmp.Tables("Tmp").Rows(0)("TaxEmp3") = True Then
                        chkTax3.Checked = True
                    Else
                        chkTax3.Checked = False
                    End If
                End If
            Catch ex As Exception
                chkTax3.Checked = False
            End Try

            Try

                ' TaxMode falls back to "P" when the read fails, for example when it is null.
                TmpData = DsTmp.Tables("Tmp").Rows(0)("TaxMode")
            Catch
                TmpData = "P"
            End Try
            Try

                ' CkType falls back to "M" when the read fails. Like TmpData, it is written to
                ' state kept outside this method.
                CkType = DsTmp.Tables("Tmp").Rows(0)("TypeProcessSalary")
            Catch
                CkType = "M"
            End Try

            Try
                ' Any TaxMode other than "C", including "P" and the fallback, selects rdiTaxModeP.
                If TmpData = "C" Then
                    rdiTaxModeC.Checked = True
                Else
                    rdiTaxModeP.Checked = True
                End If
            Catch
                rdiTaxModeP.Checked = True
            End Try

            Try

                ' "D" selects cmbSalary's first item, and every other value, including the "M"
                ' fallback, selects the second. The two indexes rely on the order of the combo's
                ' items.
                If CkType = "D" Then
                    cmbSalary.SelectedIndex = 0
                Else
                    cmbSalary.SelectedIndex = 1
                End If
            Catch
                cmbSalary.SelectedIndex = 1
            End Try
            ' These two reads are outside any Try; a row always exists at this point. & ""
            ' turns DBNull into "", which means unset.
            empPfCal = DsTmp.Tables("Tmp").Rows(0)("PFEmpCal") & ""
            comPfCal = DsTmp.Tables("Tmp").Rows(0)("PFComCal") & ""
            ' For valvinia there are three choices: "Y", "M" (RadioButton1 and RadioButton2), and
            ' anything else. Other installations only tell "Y" from anything else.
            If ChkCust = "valvinia" Then
                ' When the field is empty, no radio button is set, so the group keeps whatever it
                ' showed before this call.
                If empPfCal <> "" Then
                    ' TmpData is reused as scratch here. Its TaxMode value was already used above
                    ' and is overwritten.
                    TmpData = empPfCal
                    If TmpData = "Y" Then
                        rbPF_ECalYr.Checked = True
                    ElseIf TmpData = "M" Then
                        RadioButton1.Checked = True

                    Else
                        ' Any value other than "Y" or "M", for example "E", selects rbPF_ECalEach.
                        rbPF_ECalEach.Checked = True
                    End If
                End If
                If comPfCal <> "" Then
                    TmpData = comPfCal
                    If TmpData = "Y" Then
                        rbPF_CCalYr.Checked = True
                    ElseIf TmpData = "M" Then
                        RadioButton2.Checked = True

                    Else
                        rbPF_CCalEach.Checked = True
                    End If
                End If
            Else
                ' Here "M" has no radio of its own, so it falls into the Else and selects the
                ' per-period button, the same as any other non-"Y" value.
                If empPfCal <> "" Then
                    TmpData = empPfCal
                    If TmpData = "Y" Then
                        rbPF_ECalYr.Checked = True
                    Else
                        rbPF_ECalEach.Checked = True
                    End If
                End If
                If comPfCal <> "" Then
                    TmpData = comPfCal
                    If TmpData = "Y" Then
                        rbPF_CCalYr.Checked = True
                    Else
                        rbPF_CCalEach.Checked = True
                    End If
                End If

            End If
            Try
                ' OvrAge and OvrAgeSW follow the same DBNull-then-True pattern as TaxEmp3, with
                ' the Catch unchecking the box.
                If IsDBNull(DsTmp.Tables("Tmp").Rows(0)("OvrAge")) Then
                    chkOVR65.Checked = False
                Else
                    If DsTmp.Tables("Tmp").Rows(0)("OvrAge") = True Then
                        chkOVR65.Checked = True
                    Else
                        chkOVR65.Checked = False
                    End If
                End If
            Catch ex As Exception
                chkOVR65.Checked = False
            End Try

            Try
                If IsDBNull(DsTmp.Tables("Tmp").Rows(0)("OvrAgeSW")) Then
                    chkOVR65SW.Checked = False
                Else
                    If DsTmp.Tables("Tmp").Rows(0)("OvrAgeSW") = True Then
                        chkOVR65SW.Checked = True
                    Else
                        chkOVR65SW.Checked = False
                    End If
                End If
            Catch ex As Exception
                chkOVR65SW.Checked = False
            End Try


            Try
                ' The four insurance flags, InsF, InsM, InsFSW and InsMSW, each drive their own
                ' box the same way. They do not depend on one another.
                If IsDBNull(DsTmp.Tables("Tmp").Rows(0)("InsF")) Then
                    chkInsF.Checked = False
                Else
                    If DsTmp.Tables("Tmp").Rows(0)("InsF") = True Then
                        chkInsF.Checked = True
                    Else
                        chkInsF.Checked = False
                    End If
                End If
            Catch ex As Exception
                chkInsF.Checked = False
            End Try

            Try
                If IsDBNull(DsTmp.Tables("Tmp").Rows(0)("InsM")) Then
                    chkInsM.Checked = False
                Else
                    If DsTmp.Tables("Tmp").Rows(0)("InsM") = True Then
                        chkInsM.Checked = True
                    Else
                        chkInsM.Checked = False
                    End If
                End If
            Catch ex As Exception
                chkInsM.Checked = False
            End Try


            Try
                If IsDBNull(DsTmp.Tables("Tmp").Rows(0)("InsFSW")) Then
                    chkInsFSW.Checked = False
                Else
                    If DsTmp.Tables("Tmp").Rows(0)("InsFSW") = True Then
                        chkInsFSW.Checked = True
                    Else
                        chkInsFSW.Checked = False
                    End If
                End If
            Catch ex As Exception
                chkInsFSW.Checked = False
            End Try
            Try
                If IsDBNull(DsTmp.Tables("Tmp").Rows(0)("InsMSW")) Then
                    chkInsMSW.Checked = False
                Else
                    If DsTmp.Tables("Tmp").Rows(0)("InsMSW") = True Then
                        chkInsMSW.Checked = True
                    Else
                        chkInsMSW.Checked = False
                    End If
                End If
            Catch ex As Exception
                chkInsMSW.Checked = False
            End Try

            ' Val turns the amount into a number before it is shown. A null amount gives "" and so
            ' "0", "1500.50" shows as "1500.5", and "12abc" stops at the first non-digit and shows
            ' "12".
            txtInsAmtF.Text = Val(DsTmp.Tables("Tmp").Rows(0)("InsAmtF") & "")
            txtInsAmtM.Text = Val(DsTmp.Tables("Tmp").Rows(0)("InsAmtM") & "")
            txtInsAmtFSW.Text = Val(DsTmp.Tables("Tmp").Rows(0)("InsAmtFSW") & "")
            txtInsAmtMSW.Text = Val(DsTmp.Tables("Tmp").Rows(0)("InsAmtMSW") & "")


            Try
                ' Unlike the blocks above, there is no IsDBNull check here. A null ChkOvrPF fails
                ' the late-bound comparison with True, and the Catch unchecks the box.
                If DsTmp.Tables("Tmp").Rows(0)("ChkOvrPF") = True Then
                    chkOvrPF.Checked = True
                Else
                    chkOvrPF.Checked = False
                End If
            Catch ex As Exception
                chkOvrPF.Checked = False
            End Try

            '-------------------------------------------
            Try
                ' The column is named "chkMarried" here but "ChkMarried" in the SELECT. DataRow
                ' lookup by name falls back to a case-insensitive match, so it still finds the
                ' column.
                If DsTmp.Tables("Tmp").Rows(0)("chkMarried") = True Then
                    chkMarried.Checked = True
                Else
                    chkMarried.Checked = False
                End If
            Catch ex As Exception
                chkMarried.Checked = False
            End Try
            '--------------Transtion-----------
            If ChkCust = "transition" Then
                ' This block runs for one ChkCust value only. A null ShareType clears both radio
                ' buttons and leaves the four share text boxes as they were.
                If Not IsDBNull(DsTmp.Tables("Tmp").Rows(0)("ShareType")) Then
                    ' "B" selects RadioButton3. Any other non-null ShareType selects RadioButton4,
                    ' and the four amounts are filled with the same Val formatting as the
                    ' insurance amounts.
                    If DsTmp.Tables("Tmp").Rows(0)("ShareType") = "B" Then
                        RadioButton3.Checked = True
                    Else
                        RadioButton4.Checked = True
                    End If
                    txtShare_EBaht.Text = Val(DsTmp.Tables("Tmp").Rows(0)("ShareEBaht") & "")
                    txtShare_CBaht.Text = Val(DsTmp.Tables("Tmp").Rows(0)("ShareCBaht") & "")
                    txtShare_ERate.Text = Val(DsTmp.Tables("Tmp").Rows(0)("ShareEPer") & "")
                    txtShare_CRate.Text = Val(DsTmp.Tables("Tmp").Rows(0)("ShareCPer") & "")
                Else
                    RadioButton3.Checked = False
                    RadioButton4.Checked = False
                End If
            End If
            '-----------------------------------

        End If

    End Sub
    ''' <summary>
    ''' Removes the bindings from the person header controls. WinForms rejects a second binding to
    ''' the same property of a control, so clearing first lets the controls be bound again.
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

    End Sub
    ''' <summary>
    ''' Removes the bindings from the pay, tax, provident-fund, spouse and allowance controls. Some
    ''' controls are cleared only under particular ChkCust values. Two lines reset a control's value
    ''' rather than its bindings.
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
        txtShare_ERate.DataBindings.Clear()
        txtShare_CRate.DataBindings.Clear()
        txtShare_EBaht.DataBindings.Clear()
        txtShare_CBaht.DataBindings.Clear()
        CalendarCombo2.DataBindings.Clear()
        txtPF_ERateNew.DataBindings.Clear()
        txtPF_CRateNew.DataBindings.Clear()
        dtpStart.DataBindings.Clear()
        dptExit.DataBindings.Clear()
        CalendarCombo1.DataBindings.Clear()
        cmbBranchProvident.DataBindings.Clear()

        txtChidstu.DataBindings.Clear()
        txtChildNstu.DataBindings.Clear()
        txtInsurePerson.DataBindings.Clear()
        txtCollect.DataBindings.Clear()
        txtComfort.DataBindings.Clear()
        txtInterest.DataBindings.Clear()
        txtDonate.DataBindings.Clear()
        txtRMF.DataBindings.Clear()
        txtFather.DataBindings.Clear()
        txtMather.DataBindings.Clear()
        txtStudy.DataBindings.Clear()
        chkFather.DataBindings.Clear()
        chkMather.DataBindings.Clear()
        ' This line resets the box's value instead of its bindings. ShowCheck sets chkMarried from
        ' the query rather than through a binding.
        chkMarried.Checked = False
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

        txtTour.DataBindings.Clear()
        txtPensionIns.DataBindings.Clear()
        MultiColumnCombo1.DataBindings.Clear()
        If ChkCust = "valvinia" Then
            TextBox1.DataBindings.Clear()
            TextBox2.DataBindings.Clear()
        End If
        chk20.DataBindings.Clear()
        If ChkCust = "dorbenorIAS" Then
            chkTaxPWCIAS.DataBindings.Clear()
        End If

        txtPrepaidNo.DataBindings.Clear()

        ' txtAccountNO2 is cleared in two separate blocks, so three ChkCust values reach it.
        If ChkCust = "elnevio" Or ChkCust = "telleFen" Then

            txtAccountNO2.DataBindings.Clear()
        End If
        If ChkCust = "elvivik" Then
            txtAccountNO2.DataBindings.Clear()
            cmbBankName2.DataBindings.Clear()
        End If
        chkDisabled.DataBindings.Clear()
        txtFirstHome.DataBindings.Clear()
        ' cksaving and txtrateempB are cleared under three ChkCust values across this block and
        ' the next. txtratecomB is cleared only under the next block's two values.
        If ChkCust = "garrivex" Then
            txtrateempB.DataBindings.Clear()
            cksaving.DataBindings.Clear()
        End If
        If ChkCust = "telleFen" Or ChkCust = "galvevex" Then
            txtrateempB.DataBindings.Clear()
            txtratecomB.DataBindings.Clear()
            cksaving.DataBindings.Clear()
        End If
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


        ' chkTaxPWCIAS is also cleared in the earlier single-value block, so five ChkCust values
        ' reach it in all.
        If ChkCust = "brasafen" Or ChkCust = "solrador" Or ChkCust = "caldalix" Or ChkCust = "draravio" Then

            chkTaxPWCIAS.DataBindings.Clear()
            txtMT.DataBindings.Clear()
        End If
        mccBankSouce.DataBindings.Clear()
        AccSouce.DataBindings.Clear()
        If ChkCust = "cyrirel" Then
            chkppt.DataBindings.Clear()
        End If
        txtANC.DataBindings.Clear()
        txtConfined.DataBindings.Clear()
        txtHealth.DataBindings.Clear()
        txtPFSavingnation.DataBindings.Clear()
        If ChkCust = "torvevio" Then
            chkDup.DataBindings.Clear()
        End If

        If ChkCust = "selraria" Then
            mccSalarycode.DataBindings.Clear()
        End If
        txtTour_se.DataBindings.Clear()
        txtSSF.DataBindings.Clear()
        ' After its bindings were removed above, this empties the text that the last binding left
        ' in txtPFSavingnation.
        txtPFSavingnation.Clear()

        If ChkCust = "zalnorex" Then
            CalendarCombo3.DataBindings.Clear()
            chksaving_a.DataBindings.Clear()
        End If
        If ChkCust = "zaltanix" Then chktopup.DataBindings.Clear()

        '--------------------------------------------------------

    End Sub
    ''' <summary>
    ''' Clears the one binding on MMCurrancy. LoadCombo gives that control's source, through
    ''' GetCurrency, only under one ChkCust value.
    ''' </summary>
    Private Sub ClearBindingsCasino()
        MMCurrancy.DataBindings.Clear()
    End Sub
    ''' <summary>
    ''' Shows the English form of the chosen initial by looking up mccInitial.Value in
    ''' ds.Tables("Initial"). It relies on GetInitial having filled that table.
    ''' </summary>
    Private Sub ShowIntEng()
        Dim Row() As DataRow
        ' Under late binding, comparing with Nothing also treats 0 and "" as empty, so those
        ' values blank the label as well.
        If IsDBNull(mccInitial.Value) Then
            lblIntE.Text = ""
        ElseIf mccInitial.Value = Nothing Then
            lblIntE.Text = ""
        Else

            ' The value is quoted into a DataTable filter, so a value of 3 gives InitialID = '3'.
            ' The first matching row is used.
            Row = ds.Tables("Initial").Select("InitialID = '" & mccInitial.Value & "'")

            If Row.Length > 0 Then
                ' A null InitialE blanks lblIntE.
                If Not IsDBNull(Row(0)("InitialE")) Then
                    lblIntE.Text = Row(0)("InitialE")
                Else
                    lblIntE.Text = ""
                End If
            Else
                lblIntE.Text = ""
            End If

        End If

    End Sub
    ''' <summary>
    ''' Every helper fills a named table in the shared ds through the shared da, then points a
    ''' control at it. GetInitialStatus must come before GetInitial, and GetCurrency and
    ''' GetSalaryCode run only for their ChkCust values.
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

        If ChkCust = "casino" Then
            GetCurrency()
        End If
        If ChkCust = "selraria" Then
            GetSalaryCode()
        End If

    End Sub
    ''' <summary>
    ''' Fills the "EmpType" table and makes it the source of mccEmpType. GetEmpType has the same
    ''' body.
    ''' </summary>
    Private Sub GetEmpTypeID()
        GetPersonMaster.GetEmpType(ds, da)
        mccEmpType.DataSource = ds.Tables("EmpType")


    End Sub
    Private Sub GetInitialStatus()
        GetPersonMaster.GetInitialStatus(ds, da)
        mccInitial.DataSource = ds.Tables("InitialStatus")
    End Sub
    ''' <summary>
    ''' Only loads the "Initial" table without binding it to a control. ShowIntEng uses that table
    ''' for its lookup.
    ''' </summary>
    Private Sub GetInitial()
        GetPersonMaster.GetInitial(ds, da)
    End Sub
    ''' <summary>
    ''' Loads two tables: "Position" for mccPosition and "Position_Code" for GridEX1 dropdown 7.
    ''' Dropdowns are chosen by position, so the index must match the grid's layout.
    ''' </summary>
    Private Sub GetPosition()
        GetPersonMaster.GetPosition(ds, da)
        mccPosition.DataSource = ds.Tables("Position")
        GetPersonMaster.GetPosition_Code(ds, da)
        GridEX1.DropDowns(7).DataSource = ds.Tables("Position_Code")

    End Sub
    Private Sub GetEmpType()
        GetPersonMaster.GetEmpType(ds, da)
        mccEmpType.DataSource = ds.Tables("EmpType")


    End Sub
    Private Sub GetCostCenter()
        GetPersonMaster.GetCostCenter(ds, da)
        mccCostCenter.DataSource = ds.Tables("CostCenter")


    End Sub
    Private Sub GetMaritalID()
        GetPersonMaster.GetMarital(ds, da)
        mccMaritalID.DataSource = ds.Tables("Marital")


    End Sub

    ''' <summary>
    ''' Like GetPosition, this gives a combo its table and puts a "_Code" table into a GridEX1
    ''' dropdown by index. The indexes run 8, 9, 10 and 11 for Cmb1 to Cmb4.
    ''' </summary>
    Private Sub GetCmb1()
        GetPersonMaster.GetCmb1(ds, da)
        mccCmb1.DataSource = ds.Tables("Cmb1")
        GetPersonMaster.GetCmb1_Code(ds, da)
        GridEX1.DropDowns(8).DataSource = ds.Tables("Cmb1_Code")

    End Sub
    Private Sub GetCmb2()

        GetPersonMaster.GetCmb2(ds, da)
        mccCmb2.DataSource = ds.Tables("Cmb2")
        GetPersonMaster.GetCmb2_Code(ds, da)
        GridEX1.DropDowns(9).DataSource = ds.Tables("Cmb2_Code")

    End Sub

    Private Sub GetCmb3()

        GetPersonMaster.GetCmb3(ds, da)
        mccCmb3.DataSource = ds.Tables("Cmb3")
        GetPersonMaster.GetCmb3_Code(ds, da)
        GridEX1.DropDowns(10).DataSource = ds.Tables("Cmb3_Code")
    End Sub
    Private Sub GetCmb4()

        GetPersonMaster.GetCmb4(ds, da)
        mccCmb4.DataSource = ds.Tables("Cmb4")
        GetPersonMaster.GetCmb4_Code(ds, da)
        GridEX1.DropDowns(11).DataSource = ds.Tables("Cmb4_Code")

    End Sub
End Class
