' Loads one company's tax-band row and deduction row into two datasets, binds them to the form's
' text boxes, and writes them back from the toolbar. On load the form queries both tables. If the
' company has no tax row yet, it inserts default rows into both tables and queries again, and only
' then adds the bindings. The editable areas start disabled: the Add button enables them and sets
' ChkSave, Save pushes pending edits into the rows and updates both tables, and Cancel discards
' edits and locks the form again. Option Compare Text makes every string comparison in this file
' ignore case, including the Lang, ChkCust, ChkSave and password checks.
Option Compare Text
Partial Public Class frmConfigTax
    Inherits System.Windows.Forms.Form

    Private Sub frmConfigTax_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Dock = DockStyle.Fill

        ' Only when Lang is "E" are the group boxes and tab pages passed to App.SetCtrl and the
        ' two labels given fixed texts. Every other Lang value keeps the designer texts.
        If Lang = "E" Then
            App.SetCtrl(Me, GroupBox1, GroupBox2, GroupBox3, GroupBox4, GroupBox5, TabControl1, TabPage1, TabPage2, TabPage3)
            Label67.Text = "Deduction for actual domestic travel expenses but not more than"
            Label73.Text = ""
        End If

        Call LoadNavigation()
        ' Only the Tax row count decides whether defaults are written. If BootData fails it shows
        ' its error, and the second load still finds no Tax row.
        If dsTax.Tables("Tax").Rows.Count = 0 Then
            Call BootData()
            Call LoadNavigation()
        End If

        ' Bindings are added once, after the data is loaded. Adding a second "Text" binding to the
        ' same box would throw, so this must not run again on the same form.
        SetDataBindings()

        ' The form opens read-only. Toolbar case 2 enables these three areas and case 5 disables
        ' them again.
        GroupBox1.Enabled = False
        GroupBox3.Enabled = False
        TabPage1.Enabled = False

        ' Types 2 and 3 use the toolbar routine without the CkAdd/CkEdit/CkDel arguments. Every
        ' other value passes entry 8 of each array.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            Call ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
        Else
            Call ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(8), CkEdit(8), CkDel(8))
        End If

        ' For these two ChkCust values the form hides unused tax bands and fields. The first value
        ' keeps bands 1–5 and renames Label39. The second keeps only bands 1–2.
        If ChkCust = "blue delta freight" Or ChkCust = "meridian optics" Then
            If ChkCust = "meridian optics" Then
                Label39.Text = "Tax Compensate"
                TextBox1.Visible = False
                TextBox3.Visible = False
                TextBox4.Visible = False
                TextBox14.Visible = False
                TextBox20.Visible = False
                txtFN6.Visible = False
                txtTN6.Visible = False
                txtPN6.Visible = False
                txtTax6.Visible = False
                txtTaxStep6.Visible = False
                txtFN7.Visible = False
                txtTN7.Visible = False
                txtPN7.Visible = False
                txtTax7.Visible = False
                txtTaxStep7.Visible = False
                txtFN8.Visible = False
                txtTN8.Visible = False
                txtPN8.Visible = False
                txtTax8.Visible = False
                txtTaxStep8.Visible = False
                txtFN9.Visible = False
                txtTN9.Visible = False
                txtPN9.Visible = False
                txtTax9.Visible = False
                txtTaxStep9.Visible = False
                txtFN10.Visible = False
                txtTN10.Visible = False
                txtPN10.Visible = False
                txtTax10.Visible = False
                txtTaxStep10.Visible = False

                ' Tab pages are taken out of the TabControl's collection because setting Visible
                ' on a TabPage does not hide its tab.
                TabControl1.Controls.Remove(TabPage2)
                TabControl1.Controls.Remove(TabPage3)

            Else

                TextBox1.Visible = False
                TextBox3.Visible = False
                TextBox4.Visible = False
                TextBox5.Visible = False
                TextBox6.Visible = False
                TextBox7.Visible = False
                TextBox14.Visible = False
                TextBox20.Visible = False
                txtFN3.Visible = False
                txtTN3.Visible = False
                txtPN3.Visible = False
                txtTax3.Visible = False
                txtTaxStep3.Visible = False
                txtFN4.Visible = False
                txtTN4.Visible = False
                txtPN4.Visible = False
                txtTax4.Visible = False
                txtTaxStep4.Visible = False
                txtFN5.Visible = False
                txtTN5.Visible = False
                txtPN5.Visible = False
                txtTax5.Visible = False
                txtTaxStep5.Visible = False
                txtFN6.Visible = False
                txtTN6.Visible = False
                txtPN6.Visible = False
                txtTax6.Visible = False
                txtTaxStep6.Visible = False
                txtFN7.Visible = False
                txtTN7.Visible = False
                txtPN7.Visible = False
                txtTax7.Visible = False
                txtTaxStep7.Visible = False
                txtFN8.Visible = False
                txtTN8.Visible = False
                txtPN8.Visible = False
                txtTax8.Visible = False
                txtTaxStep8.Visible = False
                txtFN9.Visible = False
                txtTN9.Visible = False
                txtPN9.Visible = False
                txtTax9.Visible = False
                txtTaxStep9.Visible = False
                txtFN10.Visible = False
                txtTN10.Visible = False
                txtPN10.Visible = False
                txtTax10.Visible = False
                txtTaxStep10.Visible = False

                TabControl1.Controls.Remove(TabPage2)
                TabControl1.Controls.Remove(TabPage3)

            End If
        End If
        ' These positions apply to every customer. They are set last, so they override the
        ' designer layout and whatever the branches above changed.
        Label88.Location = New System.Drawing.Point(5, 213)
        Label88.Size = New System.Drawing.Size(129, 15)

        txtSSFPay.Location = New System.Drawing.Point(252, 210)
        txtSSFPay.Size = New System.Drawing.Size(104, 21)

        txtSSFMax.Location = New System.Drawing.Point(566, 207)
        txtSSFMax.Size = New System.Drawing.Size(103, 21)


    End Sub
    ''' <summary>
    ''' Tax is loaded before Reduce. Form load calls this a second time after BootData to pick up
    ''' the inserted rows.
    ''' </summary>
    Private Sub LoadNavigation()
        Call LoadTax()
        Call LoadReduce()
    End Sub
    Private Sub LoadTax()
        ' Single quotes in the trimmed CompanyID are doubled so the value stays inside the SQL
        ' string literal. LoadReduce builds its filter the same way.
        sqlStr = "select * from PR_ConfigTax where ID_Company='" & Replace(Trim(CompanyID), "'", "''") & "'"
        Call daTax.GetDataset(dsTax, sqlStr, "Tax")
    End Sub
    Private Sub LoadReduce()
        sqlStr = "select * from PR_ConfigReduce where ID_Company='" & Replace(Trim(CompanyID), "'", "''") & "'"
        Call daReduce.GetDataset(dsReduce, sqlStr, "Reduce")
    End Sub
    ''' <summary>
    ''' Inserts one default row into PR_ConfigTax and one into PR_ConfigReduce for CompanyID. Each
    ''' row uses its own connExecute and transaction, and each is committed on its own.
    ''' </summary>
    Private Sub BootData()
        cExecute = New connExecute("")
        'PR_ConfigTax
        cExecute.BeginTransaction()
        ' The "?" placeholders are filled by position, so parameters must be added in exactly the
        ' order of this column list. The @p names only label them.
        cmdsqlStr = "Insert Into PR_ConfigTax (ID_Company,TaxF1,TaxT1,TaxP1,Tax1,TaxStep1,TaxF2,TaxT2,TaxP2,Tax2,TaxStep2,TaxF3,TaxT3,TaxP3,Tax3,TaxStep3,TaxF4,TaxT4,TaxP4,Tax4,TaxStep4,TaxF5,TaxT5,TaxP5,Tax5,TaxStep5,TaxF6,TaxT6,TaxP6,Tax6,TaxStep6,TaxF7,TaxT7,TaxP7,Tax7,TaxStep7,TaxF8,TaxT8,TaxP8,Tax8,TaxStep8,TaxF9,TaxT9,TaxP9,Tax9,TaxStep9,TaxF10,TaxT10,TaxP10,Tax10,TaxStep10) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        ' Type codes are given in placeholder order: NM for the company ID, then DO codes for the
        ' numeric columns.
        cExecute.sqlParameter("NM;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO")
        Try
            cExecute.parameter("@p1", Trim(CompanyID & ""))
            ' Each band takes five values in column order TaxF, TaxT, TaxP, Tax, TaxStep. Band 1
            ' is 0 to 80000 with TaxP 80000 and Tax 0, so its TaxStep is 0.
            cExecute.parameter("@p2", 0)
            cExecute.parameter("@p3", 80000)
            cExecute.parameter("@p4", 80000)
            cExecute.parameter("@p5", 0)
            cExecute.parameter("@p6", 0)

            cExecute.parameter("@p7", 80001)
            cExecute.parameter("@p8", 150000)
            cExecute.parameter("@p9", 70000)
            cExecute.parameter("@p10", 0)
            cExecute.parameter("@p11", 0)

            cExecute.parameter("@p12", 150001)
            cExecute.parameter("@p13", 300000)
            cExecute.parameter("@p14", 150000)
            ' Band 3 shows the pattern: TaxP is this band's TaxT minus the previous TaxT (300000 −
            ' 150000 = 150000), and TaxStep is TaxP × Tax / 100 (150000 × 5 / 100 = 7500).
            cExecute.parameter("@p15", 5)
            cExecute.parameter("@p16", 7500)

            cExecute.parameter("@p17", 300001)
            cExecute.parameter("@p18", 500000)
            cExecute.parameter("@p19", 200000)
            cExecute.parameter("@p20", 10)
            cExecute.parameter("@p21", 20000)
            cExecute.parameter("@p22", 500001)
            cExecute.parameter("@p23", 750000)
            cExecute.parameter("@p24", 250000)
            cExecute.parameter("@p25", 15)
            cExecute.parameter("@p26", 37500)

            cExecute.parameter("@p27", 750001)
            cExecute.parameter("@p28", 1000000)
            cExecute.parameter("@p29", 250000)
            cExecute.parameter("@p30", 20)
            cExecute.parameter("@p31", 50000)
            cExecute.parameter("@p32", 1000001)
            cExecute.parameter("@p33", 2000000)
            cExecute.parameter("@p34", 1000000)
            cExecute.parameter("@p35", 25)
            cExecute.parameter("@p36", 250000)

            cExecute.parameter("@p37", 2000001)
            cExecute.parameter("@p38", 4000000)
            cExecute.parameter("@p39", 2000000)
            cExecute.parameter("@p40", 30)
            cExecute.parameter("@p41", 600000)
            ' Band 9 follows the same rule: 100000000 − 4000000 = 96000000, and 96000000 × 35 /
            ' 100 = 33600000.
            cExecute.parameter("@p42", 4000001)
            cExecute.parameter("@p43", 100000000)
            cExecute.parameter("@p44", 96000000)
            cExecute.parameter("@p45", 35)
            cExecute.parameter("@p46", 33600000)

            ' Band 10 is written as all zeros.
            cExecute.parameter("@p47", 0) 'F10
            cExecute.parameter("@p48", 0) 'T10
            cExecute.parameter("@p49", 0) 'P10
            cExecute.parameter("@p50", 0) 'Tax10
            cExecute.parameter("@p51", 0) 'TaxStep10
            ' The tax row is committed here, before the deduction insert begins, so a later
            ' failure cannot undo it.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()


            'PR_ConfigReduce (ID_Company,PersonPercent,PersonMoney,Donate,ProvidentPay,ProvidentMax,ProvidentMaxPay,Collect,Comfort,Person,Spouse,Child,ChildNStudy,ChildYStudy,Family,SPFamily,InsurePerson,InsureSpouse,PF,RMFPay,RMFMax,LTFPay,LTFMax,Interest,SocialPay,SocialMax,StudyPay,StudyMax,OvrAge,InsParent)
            cmdsqlStr = "Insert Into PR_ConfigReduce (ID_Company,PersonPercent,PersonMoney,Donate,ProvidentPay,ProvidentMax,ProvidentMaxPay,Collect,Comfort,Person,Spouse,Child,ChildNStudy,ChildYStudy,Family,SPFamily,InsurePerson,InsureSpouse,PF,RMFPay,RMFMax,LTFPay,LTFMax,Interest,SocialPay,SocialMax,StudyPay,StudyMax,OvrAge,InsParent ,SportPay , SportMax ,Home,handicap , Tour,CPSOver,PensionInsRate,PensionInsNotOver,Disabled,SSFPay,SSFMax) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,?,?,?,?,?,?,?,?,? )"
            'DB
            cExecute = New connExecute("")
            ' A fresh connExecute is created for the second insert, so cExecute now refers to this
            ' one.
            cExecute.BeginTransaction()
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            'Parameter
            cExecute.sqlParameter("NM;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO;DO")
            ' Values map to columns by position. For example, @p2 = 40 goes to PersonPercent, @p3
            ' = 60000 to PersonMoney and @p10 = 30000 to Person.
            cExecute.parameter("@p1", Trim(CompanyID & ""))
            cExecute.parameter("@p2", 40)
            cExecute.parameter("@p3", 60000)

            cExecute.parameter("@p4", 10)
            cExecute.parameter("@p5", 10000)
            cExecute.parameter("@p6", 490000)
            cExecute.parameter("@p7", 15)

            cExecute.parameter("@p8", 10000)
            cExecute.parameter("@p9", 10000)
            cExecute.parameter("@p10", 30000)
            cExecute.parameter("@p11", 30000)

            cExecute.parameter("@p12", 3)
            cExecute.parameter("@p13", 15000)
            cExecute.parameter("@p14", 17000)
            cExecute.parameter("@p15", 30000)
            cExecute.parameter("@p16", 30000)
            cExecute.parameter("@p17", 100000)
            cExecute.parameter("@p18", 10000)
            cExecute.parameter("@p19", 10000)
            cExecute.parameter("@p20", 30)
            cExecute.parameter("@p21", 500000)

            ' (ID_Company,PersonPercent,PersonMoney,Donate,ProvidentPay,ProvidentMax,ProvidentMaxPay,Collect,Comfort,Person,Spouse,Child,ChildNStudy,ChildYStudy,Family,SPFamily,InsurePerson,InsureSpouse,PF,RMFPay,RMFMax,LTFPay,LTFMax,Interest,SocialPay,SocialMax,StudyPay,StudyMax,OvrAge,InsParent ,SportPay , SportMax ,Home,handicap , Tour,CPSOver,PensionInsRate,PensionInsNotOver,Disabled,SSFPay,SSFMax)

            cExecute.parameter("@p22", 0)
            cExecute.parameter("@p23", 0)
            cExecute.parameter("@p24", 100000)
            cExecute.parameter("@p25", 5)
            cExecute.parameter("@p26", 9000)
            cExecute.parameter("@p27", 2)
            cExecute.parameter("@p28", 10)
            cExecute.parameter("@p29", 190000)
            cExecute.parameter("@p30", 15000)
            ' By position, 1.5 lands in SportPay and the following 20 in SportMax.
            cExecute.parameter("@p31", 1.5)
            cExecute.parameter("@p32", 20)
            cExecute.parameter("@p33", 300000)
            cExecute.parameter("@p34", 60000)
            cExecute.parameter("@p35", 15000)
            cExecute.parameter("@p36", 300000)
            cExecute.parameter("@p37", 15)
            cExecute.parameter("@p38", 200000)
            cExecute.parameter("@p39", 190000)
            cExecute.parameter("@p40", 30)
            cExecute.parameter("@p41", 200000)
            ' @p40 = 30 and @p41 = 200000 fill SSFPay and SSFMax, the last two columns in the
            ' list.
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            ' Rollback acts on whichever connExecute cExecute points to when the error occurs.
            ' After the first commit, that is the deduction insert only.
            cExecute.Rollback()
            MessageBox.Show(Msg(6), Msg(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Binds each text box's Text to a column of the single loaded row. The data member has the
    ''' form "Table.Column", so each box shares the currency manager returned by
    ''' BindingContext(dsTax, "Tax") or BindingContext(dsReduce, "Reduce"). Save and Cancel rely on
    ''' that manager.
    ''' </summary>
    Private Sub SetDataBindings()
        '-----Tab(1)--------
        txtFN1.DataBindings.Add("Text", dsTax, "Tax.TaxF1")
        txtTN1.DataBindings.Add("Text", dsTax, "Tax.TaxT1")
        txtPN1.DataBindings.Add("Text", dsTax, "Tax.TaxP1")
        txtTax1.DataBindings.Add("Text", dsTax, "Tax.Tax1")
        txtTaxStep1.DataBindings.Add("Text", dsTax, "Tax.TaxStep1")

        ' Every band from 1 to 10 is bound, including the bands hidden for some ChkCust values.
        ' Hidden boxes still carry their row values.
        txtFN2.DataBindings.Add("Text", dsTax, "Tax.TaxF2")
        txtTN2.DataBindings.Add("Text", dsTax, "Tax.TaxT2")
        txtPN2.DataBindings.Add("Text", dsTax, "Tax.TaxP2")
        txtTax2.DataBindings.Add("Text", dsTax, "Tax.Tax2")
        txtTaxStep2.DataBindings.Add("Text", dsTax, "Tax.TaxStep2")

        txtFN3.DataBindings.Add("Text", dsTax, "Tax.TaxF3")
        txtTN3.DataBindings.Add("Text", dsTax, "Tax.TaxT3")
        txtPN3.DataBindings.Add("Text", dsTax, "Tax.TaxP3")
        txtTax3.DataBindings.Add("Text", dsTax, "Tax.Tax3")
        txtTaxStep3.DataBindings.Add("Text", dsTax, "Tax.TaxStep3")

        txtFN4.DataBindings.Add("Text", dsTax, "Tax.TaxF4")
        txtTN4.DataBindings.Add("Text", dsTax, "Tax.TaxT4")
        txtPN4.DataBindings.Add("Text", dsTax, "Tax.TaxP4")
        txtTax4.DataBindings.Add("Text", dsTax, "Tax.Tax4")
        txtTaxStep4.DataBindings.Add("Text", dsTax, "Tax.TaxStep4")

        txtFN5.DataBindings.Add("Text", dsTax, "Tax.TaxF5")
        txtTN5.DataBindings.Add("Text", dsTax, "Tax.TaxT5")
        txtPN5.DataBindings.Add("Text", dsTax, "Tax.TaxP5")
        txtTax5.DataBindings.Add("Text", dsTax, "Tax.Tax5")
        txtTaxStep5.DataBindings.Add("Text", dsTax, "Tax.TaxStep5")

        txtFN6.DataBindings.Add("Text", dsTax, "Tax.TaxF6")
        txtTN6.DataBindings.Add("Text", dsTax, "Tax.TaxT6")
        txtPN6.DataBindings.Add("Text", dsTax, "Tax.TaxP6")
        txtTax6.DataBindings.Add("Text", dsTax, "Tax.Tax6")
        txtTaxStep6.DataBindings.Add("Text", dsTax, "Tax.TaxStep6")

        txtFN7.DataBindings.Add("Text", dsTax, "Tax.TaxF7")
        txtTN7.DataBindings.Add("Text", dsTax, "Tax.TaxT7")
        txtPN7.DataBindings.Add("Text", dsTax, "Tax.TaxP7")
        txtTax7.DataBindings.Add("Text", dsTax, "Tax.Tax7")
        txtTaxStep7.DataBindings.Add("Text", dsTax, "Tax.TaxStep7")

        txtFN8.DataBindings.Add("Text", dsTax, "Tax.TaxF8")
        txtTN8.DataBindings.Add("Text", dsTax, "Tax.TaxT8")
        txtPN8.DataBindings.Add("Text", dsTax, "Tax.TaxP8")
        txtTax8.DataBindings.Add("Text", dsTax, "Tax.Tax8")
        txtTaxStep8.DataBindings.Add("Text", dsTax, "Tax.TaxStep8")

        txtFN9.DataBindings.Add("Text", dsTax, "Tax.TaxF9")
        txtTN9.DataBindings.Add("Text", dsTax, "Tax.TaxT9")
        txtPN9.DataBindings.Add("Text", dsTax, "Tax.TaxP9")
        txtTax9.DataBindings.Add("Text", dsTax, "Tax.Tax9")
        txtTaxStep9.DataBindings.Add("Text", dsTax, "Tax.TaxStep9")

        txtFN10.DataBindings.Add("Text", dsTax, "Tax.TaxF10")
        txtTN10.DataBindings.Add("Text", dsTax, "Tax.TaxT10")
        txtPN10.DataBindings.Add("Text", dsTax, "Tax.TaxP10")
        txtTax10.DataBindings.Add("Text", dsTax, "Tax.Tax10")
        txtTaxStep10.DataBindings.Add("Text", dsTax, "Tax.TaxStep10")

        '------------------------------------------------------------------
        txtPersonPercent.DataBindings.Add("Text", dsReduce, "Reduce.PersonPercent")
        txtPersonMoney.DataBindings.Add("Text", dsReduce, "Reduce.PersonMoney")
        txtDonate.DataBindings.Add("Text", dsReduce, "Reduce.Donate")
        txtProvidentPay.DataBindings.Add("Text", dsReduce, "Reduce.ProvidentPay")
        txtProvidentMax.DataBindings.Add("Text", dsReduce, "Reduce.ProvidentMax")
        txtProvidentMaxPay.DataBindings.Add("Text", dsReduce, "Reduce.ProvidentMaxPay")
        txtCollect.DataBindings.Add("Text", dsReduce, "Reduce.Collect")
        txtComfort.DataBindings.Add("Text", dsReduce, "Reduce.Comfort")

        txtPerson.DataBindings.Add("Text", dsReduce, "Reduce.Person")
        txtSpouse.DataBindings.Add("Text", dsReduce, "Reduce.Spouse")
        txtChild.DataBindings.Add("Text", dsReduce, "Reduce.Child")
        txtChildYStudy.DataBindings.Add("Text", dsReduce, "Reduce.ChildYStudy")
        txtChildNStudy.DataBindings.Add("Text", dsReduce, "Reduce.ChildNStudy")
        txtFamily.DataBindings.Add("Text", dsReduce, "Reduce.Family")
        txtSPFamily.DataBindings.Add("Text", dsReduce, "Reduce.SPFamily")
        txtInsurePerson.DataBindings.Add("Text", dsReduce, "Reduce.InsurePerson")
        txtInsureSpouse.DataBindings.Add("Text", dsReduce, "Reduce.InsureSpouse")
        txtPF.DataBindings.Add("Text", dsReduce, "Reduce.PF")
        txtRMFPay.DataBindings.Add("Text", dsReduce, "Reduce.RMFPay")
        txtRMFMax.DataBindings.Add("Text", dsReduce, "Reduce.RMFMax")
        txtLTFPay.DataBindings.Add("Text", dsReduce, "Reduce.LTFPay")
        txtLTFMax.DataBindings.Add("Text", dsReduce, "Reduce.LTFMax")
        txtInterest.DataBindings.Add("Text", dsReduce, "Reduce.Interest")
        txtSocialPay.DataBindings.Add("Text", dsReduce, "Reduce.SocialPay")
        txtSocialMax.DataBindings.Add("Text", dsReduce, "Reduce.SocialMax")
        txtStudyPay.DataBindings.Add("Text", dsReduce, "Reduce.StudyPay")
        txtStudyMax.DataBindings.Add("Text", dsReduce, "Reduce.StudyMax")
        txtOvrAge.DataBindings.Add("Text", dsReduce, "Reduce.OvrAge")
        txtInsParent.DataBindings.Add("Text", dsReduce, "Reduce.InsParent")
        txtSport.DataBindings.Add("Text", dsReduce, "Reduce.SportPay")
        txtSportMax.DataBindings.Add("Text", dsReduce, "Reduce.SportMax")
        txtHome.DataBindings.Add("Text", dsReduce, "Reduce.Home")

        txtCPS.DataBindings.Add("Text", dsReduce, "Reduce.CPSOver")
        txthandicap.DataBindings.Add("Text", dsReduce, "Reduce.handicap")
        txtTour.DataBindings.Add("Text", dsReduce, "Reduce.tour")
        txtPensionInsRate.DataBindings.Add("Text", dsReduce, "Reduce.PensionInsRate")
        txtPensionInsNOver.DataBindings.Add("Text", dsReduce, "Reduce.PensionInsNotOver")
        txtDisabled.DataBindings.Add("Text", dsReduce, "Reduce.Disabled")
        txtSSFPay.DataBindings.Add("Text", dsReduce, "Reduce.SSFPay")
        txtSSFMax.DataBindings.Add("Text", dsReduce, "Reduce.SSFMax")
        ' PFSavingnation and HealthMax are bound here but are not among the columns BootData
        ' inserts.
        txtOom.DataBindings.Add("Text", dsReduce, "Reduce.PFSavingnation")
        txtHealthMax.DataBindings.Add("Text", dsReduce, "Reduce.HealthMax")

    End Sub

    ''' <summary>
    ''' Dispatches toolbar clicks by button position.
    ''' </summary>
    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' IndexOf is zero-based, so adding 1 gives one-based case numbers. The first button is
        ' case 1 and Buttons(16) is case 17.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            ' Cases 1 and 3 do nothing.
            Case 1
            Case 2 'ADD
                ' Despite its ADD label, this case only switches the toolbar to its save/cancel
                ' state and unlocks the existing row for editing. No row is added.
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(tlbMenubar, mDBType.Save_Cancel)
                Else
                    Call ToolsBarADE(tlbMenubar, mDBType.Save_Cancel, CkAdd(8), CkEdit(8), CkDel(8))
                End If

                ' Buttons(16) is the button handled by case 17, the copy action. It is enabled
                ' during editing unless Ck_TypeProgram_Eco is 3.
                If Ck_TypeProgram_Eco = 3 Then
                    tlbMenubar.Buttons(16).Enabled = False
                Else
                    tlbMenubar.Buttons(16).Enabled = True
                End If

                GroupBox1.Enabled = True
                GroupBox3.Enabled = True
                TabPage1.Enabled = True
                ' Setting "Edit" re-arms Save after a completed save.
                ChkSave = "Edit"
            Case 3 'EDIT
            Case 4 'SAVE
                ' Once a save has set "Complete", further Save clicks do nothing until case 2 runs
                ' again.
                If ChkSave = "Complete" Then
                    Exit Sub
                End If
                Try
                    ' EndCurrentEdit pushes any pending text-box value into the DataRow before
                    ' Update reads it. Tax is written before Reduce, so if the Reduce update
                    ' fails, the Tax update has already been sent.
                    Me.BindingContext(dsTax, "Tax").EndCurrentEdit()
                    daTax.Update(dsTax, "Tax")
                    Me.BindingContext(dsReduce, "Reduce").EndCurrentEdit()
                    daReduce.Update(dsReduce, "Reduce")
                    ' With type 3 the flag is left unchanged, so Save can be pressed again without
                    ' pressing Add first.
                    If Ck_TypeProgram_Eco = 3 Then
                    Else
                        ChkSave = "Complete"
                    End If
                    MessageBox.Show(Msg(3), Msg(1))
                Catch ex As Exception
                    MessageBox.Show(Msg(4), Msg(2), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 5 'Cancel
                ' CancelCurrentEdit drops the pending edit, then RejectChanges reverts the dataset
                ' rows to their last accepted values.
                Me.BindingContext(dsTax, "Tax").CancelCurrentEdit()
                dsTax.RejectChanges()
                Me.BindingContext(dsReduce, "Reduce").CancelCurrentEdit()
                dsReduce.RejectChanges()
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
                Else
                    Call ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(8), CkEdit(8), CkDel(8))
                End If
                ' The copy button is disabled on every cancel, whatever Ck_TypeProgram_Eco is.
                tlbMenubar.Buttons(16).Enabled = False
                GroupBox1.Enabled = False
                TabPage1.Enabled = False
                GroupBox3.Enabled = False
            ' Case 13 closes the form. Button positions not listed here do nothing.
            Case 13 'Exit
                Me.Close()
            ' The copy panel opens only if the InputBox text equals UserPWS, compared without
            ' case. Cancelling the InputBox returns an empty string.
            Case 17
                'CopyData
                If InputBox("ใส่ Password ", "รหัสผ่าน") = UserPWS Then
                    Me.gbCopy.Visible = True
                    Me.gbCopy.Enabled = True
                    Try
                        Try
                            ' The inner Try skips the clear when the COM_Company table does not
                            ' exist yet, as on the first open. On later opens it removes rows from
                            ' the earlier load.
                            ds_conFig.Tables("COM_Company").Clear()
                        Catch ex As Exception

                        End Try
                        ' Lists every company except the current one, so the current company is
                        ' not offered as a copy target.
                        sqlStr = "SELECT ID_Company,Company_Code, Company_NameT, Company_NameE  FROM COM_Company  where id_company <> '" & Replace(CStr(CompanyID), "'", "''") & "' "
                        da_conFig.GetDataset(ds_conFig, sqlStr, "COM_Company")
                        Me.GridEX4.DataSource = ds_conFig.Tables("COM_Company")
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If

        End Select
    End Sub

    Private Sub frmConfigTax_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' On close, the main form's caption is reset to ModuleNameCompany.
        FMain.Text = ModuleNameCompany
    End Sub
End Class
