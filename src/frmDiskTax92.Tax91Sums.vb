' Computes yearly income-tax totals per person from payroll payments, and lets the user load the
' people paid in a chosen period. Button1 stores the year picked in ccmYear in TYY and runs
' GetTax91. GetTax91 loads two config tables, then per-person yearly sums of taxable income, the
' A20 income, E5, E7 and E8 amounts, and then the people's deduction data, all for CompanyID. It
' then empties PRT_TmpTax91 before CalTax91 runs. Each loader clears its DataSet table before
' refilling it, so a second run starts without the first run's rows.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ModulClass
Imports ModulFunctions
Imports system.IO

Partial Public Class frmDiskTax92
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox

#Region "Variable Private"
    ''' <summary>
    ''' Filled by the person-code radio handler and bound to both person combo boxes.
    ''' </summary>
    Dim daPersonID As New Mydata(adoConn), dsPersonID As New DataSet
    Dim Wh As String

    ''' <summary>
    ''' One data helper and DataSet pair per yearly query; each pair is filled by its matching Get
    ''' method.
    ''' </summary>
    Dim daSumIncTax As New Mydata(adoConn), dsSumIncTax As New DataSet
    Dim daSumTax As New Mydata(adoConn), dsSumTax As New DataSet
    Dim daSumSSF As New Mydata(adoConn), dsSumSSF As New DataSet
    Dim daSumPF As New Mydata(adoConn), dsSumPF As New DataSet
    Dim daConfigReduce As New Mydata(adoConn), dsConfigReduce As New DataSet
    Dim daConfigIncomeTax As New Mydata(adoConn), dsConfigIncomeTax As New DataSet
    Dim daSumIncComTax As New Mydata(adoConn), dsSumIncComTax As New DataSet
#End Region

#Region "Variable Module"
    ''' <summary>
    ''' The tax year as text, for example "2008", quoted into every Payyear filter below.
    ''' </summary>
    Dim TYY As String
#End Region

    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If rdiPersonCode.Checked = True Then
            ' The month index is zero-based, so index 0 becomes "01" and index 11 becomes "12";
            ' the number is turned into text by Trim, then padded to two digits.
            TM = Microsoft.VisualBasic.Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"c)
            TP = Microsoft.VisualBasic.Trim(cmbPeriod.Text).PadLeft(2, "0"c)
            TY = Microsoft.VisualBasic.Trim(cmbYear.Text)
            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)
            ' With no payment rows, the combo boxes keep whatever data source they had before.
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then Return
            cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TM = Microsoft.VisualBasic.Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"c)
        TP = Microsoft.VisualBasic.Trim(cmbPeriod.Text).PadLeft(2, "0"c)
        TY = Microsoft.VisualBasic.Trim(cmbYear.Text)
        ' Frmpersontest gets the period through these shared values, so they are set before the
        ' dialog opens; ShowDialog blocks until it closes.
        PFMM = TM
        PFYY = TY
        PFPP = TP
        Dim dlg As New Frmpersontest
        dlg.ShowDialog()
    End Sub

    Private Sub frmDiskTax92_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Puts the company name back into the main window caption once this form closes.
        FMain.Text = ModuleNameCompany
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The year comes from the date picker ccmYear, not from cmbYear, which the period-based
        ' handlers use.
        TYY = ccmYear.Value.Year
        GetTax91()
        ' Shown only after GetTax91 has finished every step.
        MsgBox("ประมวลผลเรียบร้อย")
    End Sub
    Private Sub GetTax91()
        ' The config and sum datasets are all filled before the temp table is emptied and CalTax91
        ' is called.
        GetConfigReduce()
        GetConfigIncomeTax()
        GetSumIncTax()
        GetSumIncComTax()
        GetSumTax()
        GetSumSSF()
        GetSumPF()
        GetPersonPayment()
        cmdExecute("delete from PRT_TmpTax91")
        CalTax91()
    End Sub
    Private Sub GetConfigReduce()
        sqlStr = " Select * From PR_ConfigReduce Where ID_Company = " & CompanyID & " "
        Try
            ' On the first run the named table does not exist, so Tables returns Nothing and the
            ' exception from Clear is swallowed; on later runs this drops the old rows.
            dsConfigReduce.Tables("ConfigReduce").Clear()
        Catch ex As Exception
        End Try
        daConfigReduce.GetDataset(dsConfigReduce, sqlStr, "ConfigReduce")
    End Sub
    Private Sub GetConfigIncomeTax()
        sqlStr = " Select * From PR_ConfigTax Where ID_Company = " & CompanyID & " "
        Try
            dsConfigIncomeTax.Tables("ConfigIncomeTax").Clear()
        Catch ex As Exception
        End Try
        daConfigIncomeTax.GetDataset(dsConfigIncomeTax, sqlStr, "ConfigIncomeTax")
    End Sub
    Private Sub GetSumIncTax()
        ' Gives one row per PersonID; each amount is multiplied by its income type's
        ' IncomeTypeNum, so 1000 at 1 plus 200 at -1 sums to 800. Rows with ChkTax = 1 are
        ' included, A20 is included even without it, and A18 and A19 are always left out.
        sqlStr = " Select Sum(Amount * IncomeTypeNum ) as SumIncTax , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome " & _
                 "Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "' " & _
                 " and ( ChkTax = 1 or PRT_Payment.IncomeAuto = 'A20') and  PRT_Payment.IncomeAuto <> 'A18' and " & _
                 " PRT_Payment.IncomeAuto <> 'A19'  and id_company = " & CompanyID & _
                 " Group by PRT_Payment.PersonID "
        Try
            dsSumIncTax.Tables("SumIncTax").Clear()
        Catch ex As Exception
        End Try
        daSumIncTax.GetDataset(dsSumIncTax, sqlStr, "SumIncTax")
    End Sub
    Private Sub GetSumIncComTax()
        ' Sums only A20 amounts, unweighted, per person; the column is also named SumIncTax but
        ' lives in the SumIncComTax table.
        sqlStr = " Select Sum(Amount  ) as SumIncTax , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome " & _
                 "Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "' " & _
                 " and id_company = " & CompanyID & "and Prt_Payment.IncomeAuto = 'A20'  Group by PRT_Payment.PersonID "
        Try
            dsSumIncComTax.Tables("SumIncComTax").Clear()
        Catch ex As Exception
        End Try
        daSumIncComTax.GetDataset(dsSumIncComTax, sqlStr, "SumIncComTax")
    End Sub
    Private Sub GetSumTax()
        ' Per-person yearly total of E5 payments.
        sqlStr = " Select Sum(Amount  ) as SumTax , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome " & _
      "Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "' and PRT_Payment.IncomeAuto = 'E5'" & _
      " and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
        Try
            dsSumTax.Tables("SumTax").Clear()
        Catch ex As Exception
        End Try
        daSumTax.GetDataset(dsSumTax, sqlStr, "SumTax")
    End Sub
    Private Sub GetSumPF()
        ' Per-person yearly total of E8 payments.
        sqlStr = " Select Sum(Amount  ) as SumPF , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome " & _
         "Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "' " & _
        "and PRT_Payment.IncomeAuto = 'E8' and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
        Try
            dsSumPF.Tables("SumPF").Clear()
        Catch ex As Exception
        End Try
        daSumPF.GetDataset(dsSumPF, sqlStr, "SumPF")
    End Sub

    Private Sub GetSumSSF()
        ' Per-person yearly total of E7 payments.
        sqlStr = " Select Sum(Amount  ) as SumSSF , PRT_Payment.PersonID From Prt_Payment , PR_ConfigIncome " & _
     "Where Prt_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto and Payyear = '" & TYY & "'" & _
     "and PRT_Payment.IncomeAuto = 'E7' and id_company = " & CompanyID & " Group by PRT_Payment.PersonID "
        Try
            dsSumSSF.Tables("SumSSF").Clear()
        Catch ex As Exception
        End Try
        daSumSSF.GetDataset(dsSumSSF, sqlStr, "SumSSF")
    End Sub
    Private Sub GetPersonPayment()
        Dim WhereAll As String
        Dim WherePerson As String

        ' Subquery keeping only people whose PRT_DataPay row has ChkTax = 1, further narrowed by
        ' the user filter, the company filter and Wh, appended in that order.
        WherePerson = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkTax = 1  and " & _
            ModulClass.WhereUser & ModulClass.WhereCompany & Wh & " ) "
        ' DISTINCT collapses the many payment rows of the year into one row per person for each
        ' combination of selected deduction, spouse and parent columns. Person, payment, pay data,
        ' person detail, Cmb1 and Cmb2 are joined in the WHERE clause.
        sqlStr = " Select distinct Prt_Payment.PersonID ,  PRT_DataPay.TaxTypeID,PRT_DataPay.ChildStudy, " & _
         "                PRT_DataPay.ChildNOStudy,PRT_DataPay.InsurePerson,PRT_DataPay.Collect,PRT_DataPay.Comfort,PRT_DataPay.Interest,PRT_DataPay.Donate,PRT_DataPay.RMF,PRT_DataPay.LTF,PRT_DataPay.TaxMode," & _
  "PRT_DataPay.WorkSpouseID,PRT_DataPay.SpouseTaxTypeID,PRT_DataPay.SPInsure,PRT_DataPay.SPCollect,PRT_DataPay.SPComfort,PRT_DataPay.SPInterest,PRT_DataPay.SPDonate,PRT_DataPay.SPRMF,PRT_DataPay.SPLTF," & _
         "PRT_DataPay.SPTotalIncome,PRT_DataPay.SPSSF,PRT_DataPay.SPTax,PRT_DataPay.SPPF,PRT_DataPay.Study,PRT_DataPay.SPStudy,PRT_DataPay.FatherID,PRT_DataPay.ChkFather,PRT_DataPay.MatherID," & _
         "PRT_DataPay.ChkMather,PRT_DataPay.SPChkFather,PRT_DataPay.SPChkMather , MaritalID , OvrAge , OvrAgeSW , " & _
        "InsF , InsM , InsFSW ,InsMSW  , InsAmtF , InsAmtM , InsAmtFSW  , InsAmtMSW  " & _
          "From Pnt_Person , Prt_Payment , PRT_Datapay, PNT_PersonDetail , PNM_Cmb1 , PNM_Cmb2   Where pnt_Person.Cmb1ID = PNM_Cmb1.Cmb1ID and   pnt_Person.Cmb2ID = PNM_Cmb2.Cmb2ID and  Companyid  = " & CompanyID & _
         " and  Pnt_Person.Personid = Prt_Payment.PersonID and Pnt_Person.Personid = Prt_DataPay.PersonID and " & _
          "Pnt_Person.Personid = PNT_PersonDetail.PersonID and PayYear = '" & TYY & "'   " & WherePerson & WhereAll
        Try
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        ' The result goes into the PersonCode table, not into a dataset declared in this file.
        daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
    End Sub
    ''' <summary>
    ''' Resets the shared per-person tax accumulators and totals to zero, so amounts from one
    ''' computation do not carry into the next.
    ''' </summary>
    Private Sub ClearVariable()
        PersonMoney = 0
        PaySpouse = 0
        PayChildNStudy = 0
        PayChildYStudy = 0
        PayFatherPE = 0
        PayMatherPE = 0
        PayFatherSW = 0
        PayMatherSW = 0
        PayInsureSW = 0
        PayInsurePE = 0
        PayPFKHPE = 0
        PayRMFPE = 0
        PayLTFPE = 0
        PayInterestPE = 0
        PaySocialPE = 0
        TaxSum = 0
        SumTaxTotal1 = 0
        SumTaxTotal2 = 0
        SumTaxTotal3 = 0
        SumTaxTotal4 = 0
        SumTaxTotal5 = 0
        Person = 0
        SumTaxStudy = 0
        SumTaxDonate = 0
        TaxPay = 0
        TaxSumPayPast = 0
        TaxAll = 0
    End Sub
End Class
