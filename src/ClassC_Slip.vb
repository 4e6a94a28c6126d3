' Produces pay slips for a chosen year, month and period, with a second entry point that also
' carries two T/F flags. Each entry point starts a fresh C_slip_Paramiter. It builds the slip
' header first only when Headcolumn is 0, then passes the period, person, filter SQL and pay date
' to the per-period salary routine. The class also holds parameter objects for tax 91 and tawi 50
' output, plus Mydata/DataSet pairs created against the shared adoConn. Option Compare Text makes
' every string comparison in this file case-insensitive.
Option Compare Text

Imports System.data.OleDb
Imports ClosedXML.Excel
Imports System.Net.Mail
Imports System.web
Imports CrystalDecisions.CrystalReports.Engine
Imports Janus.Windows.GridEX

Partial Public Class ClassC_Slip
    ''' <summary>
    ''' processSlip and processSlipPriviod take parameters with these same names, which shadow these
    ''' fields, so calling either method leaves the fields unchanged.
    ''' </summary>
    Public TYY As String
    Public TMM As String
    Public TPP As String
    Public PersonidWeb As Integer
    Public ReportWeb As Integer
    ' Extra filter InsertReportTax91 appends to its person query; empty means none.
    Public Wh As String = ""

    ''' <summary>
    ''' The Headcolumn parameter of both entry points shadows this field, so the header decision
    ''' depends only on the value passed in, never on this field.
    ''' </summary>
    Public Headcolumn As Integer = 0

    ''' <summary>
    ''' Both entry points assign a new instance here before doing anything else, so each slip run
    ''' starts from a fresh parameter object.
    ''' </summary>
    Public tmp_paramiterSlip As C_slip_Paramiter
    Public tmp_HeadSlip As C_slip_Paramiter
    Public tmp_paramiterTax91 As C_Tax91_Paramiter
    Public tmp_paramiterTawi50 As C_Tawi50_Paramiter

    Public taxpayer As String
    Public idcompany As Integer
    Dim tmpincomeAuto1 As String = ""
    Dim tmpincomeAuto2 As String = ""
    Dim tmpincomeAuto3 As String = ""
    Dim tmpincomeAuto4 As String = ""
    Dim tmpincomeAuto5 As String = ""
    Dim tmpincomeAuto6 As String = ""
    Dim tmpincomeAuto7 As String = ""
    Dim tmpincomeAuto8 As String = ""
    Dim tmpincomeAuto9 As String = ""
    Dim tmpincomeAuto10 As String = ""
    Dim tmpincomeAuto11 As String = ""
    Dim tmpincomeAuto12 As String = ""
    Dim tmpincomeAuto13 As String = ""
    Dim tmpincomeAuto14 As String = ""
    Dim tmpincomeAuto15 As String = ""
    Dim tmpincomeAuto16 As String = ""
    Dim tmpincomeAuto17 As String = ""
    Dim tmpincomeAuto18 As String = ""
    Dim tmpincomeAuto19 As String = ""
    Dim tmpincomeAuto20 As String = ""
    Dim tmpincomeAuto21 As String = ""
    Dim tmpincomeAuto22 As String = ""
    Dim tmpincomeAuto23 As String = ""
    Dim tmpincomeAuto24 As String = ""
    Dim tmpincomeAuto25 As String = ""
    Dim tmpincomeAuto26 As String = ""
    Dim tmpincomeAuto27 As String = ""
    Dim tmpincomeAuto28 As String = ""
    Dim tmpincomeAuto29 As String = ""
    Dim tmpincomeAuto30 As String = ""
    Dim tmpincomeAuto31 As String = ""
    Dim tmpincomeAuto32 As String = ""
    Dim tmpincomeAuto33 As String = ""
    Dim tmpincomeAuto34 As String = ""
    Dim tmpincomeAuto35 As String = ""
    Dim tmpincomeAuto36 As String = ""
    Dim tmpincomeAuto37 As String = ""
    Dim tmpincomeAuto38 As String = ""
    Dim tmpincomeAuto39 As String = ""
    Dim tmpincomeAuto40 As String = ""

    ''' <summary>
    ''' Every Mydata here is built in a field initializer with adoConn, so adoConn is read when a
    ''' ClassC_Slip instance is created, not when a method later runs.
    ''' </summary>
    Dim ds91 As New DataSet
    Dim da91 As New Mydata(adoConn)
    Dim EmpSumCPSReduce As Double
    Dim daSumCPS As New Mydata(adoConn)
    Dim dsSumCPS As New DataSet
    Dim daPayment As New Mydata(adoConn)
    Dim dsPaymnet As New DataSet
    Dim daSumIncTax As New Mydata(adoConn)
    Dim dsSumIncTax As New DataSet
    Dim daSumTax As New Mydata(adoConn)
    Dim dsSumTax As New DataSet
    Dim daSumSSF As New Mydata(adoConn)
    Dim dsSumSSF As New DataSet
    Dim daSumPF As New Mydata(adoConn)
    Dim dsSumPF As New DataSet
    Dim daConfigReportPR As New Mydata(adoConn)
    Dim dsConfigReportPR As New DataSet
    Dim daConfigIncomeTax As New Mydata(adoConn)
    Dim dsConfigIncomeTax As New DataSet
    Dim daSumIncComTax As New Mydata(adoConn)
    Dim dsSumIncComTax As New DataSet
    Dim daConfigReduce As New Mydata(adoConn)
    Dim dsConfigReduce As New DataSet
    Dim daPersoncode As New Mydata(adoConn)
    Dim dsPersoncode As New DataSet
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    Dim daLoad As New Mydata(adoConn)
    Dim dsLoad As New DataSet
    Public PersonMoney As Integer
    Public PaySpouse As Integer
    Public PayChildNStudy As Integer
    Public PayChildYStudy As Integer
    Public PayFatherPE As Integer
    Public PayMatherPE As Integer
    Public PayFatherSW As Integer
    Public PayMatherSW As Integer
    Public PayInsureSW As Integer
    Public PayInsurePE As Integer
    Public PayPFKHPE As Integer

    Public PayRMFPE As Integer
    Public PayLTFPE As Integer
    Public PayInterestPE As Integer
    Public PaySocialPE As Integer
    Public TaxSum As Integer
    Public SumTaxTotal1 As Integer
    Public SumTaxTotal2 As Integer
    Public SumTaxTotal3 As Integer
    Public SumTaxTotal4 As Integer
    Public SumTaxTotal5 As Integer

    Public Person As Integer
    Public SumTaxStudy As Integer
    Public SumTaxDonate As Integer
    Public TaxPay As Integer
    Public TaxSumPayPast As Integer
    Public TaxAll As Integer
    Public PayHome As Integer
    Public EmpSumCPS As Integer

    Public PayDisabled As Integer
    Public PayFirstHome As Integer
    Public PayHomeRepair As Integer
    Public PayCarRepair As Integer
    Dim SumK As Double
    Dim SumKH As Double
    Dim PayInsParent As Double

    Dim PayHandicap As Double
    Dim PayTour As Double
    Dim PayPensionIns As Double
    Dim SumTaxSport As Double
    Dim PayPFKPE As Double
    Dim PayOvrAge As Double
    Dim PayOvrAgeSW As Double
    Public sqlweb As String
    Dim drT As DataRow
    Dim ds_Web As New DataSet
    ''' <summary>
    ''' The Priviod parameter of processSlipPriviod shadows this field, so normalising the flag
    ''' there does not write to it.
    ''' </summary>
    Dim Priviod As String
    Dim CntOrd_N As Int32
    Dim exeTawiPerper As New connExecute("")
    Dim exeSumTawi As New connExecute("")
    Dim exeWeb As connExecute
    ''' <summary>
    ''' The header is built only when Headcolumn is 0; any other value skips straight to
    ''' SalaryPerper. Reportidweb is used only by the header step, so it has no effect when
    ''' Headcolumn is nonzero.
    ''' </summary>
    Sub processSlip(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal PersonidWeb As Integer, ByVal Reportidweb As Integer, ByVal Headcolumn As Integer, ByVal sqlweb As String, ByVal Paydate As Date)
        tmp_paramiterSlip = New C_slip_Paramiter

        If Headcolumn = 0 Then
            HeadSlip(Reportidweb, Headcolumn, sqlweb)
        End If
        SalaryPerper(TYY, TMM, TPP, PersonidWeb, sqlweb, Paydate)
    End Sub
    ''' <summary>
    ''' Works like processSlip but normalises the two flags before calling SalaryPerperPriviod; the
    ''' header step still runs first when Headcolumn is 0.
    ''' </summary>
    Sub processSlipPriviod(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal PersonidWeb As Integer, ByVal Reportidweb As Integer, ByVal Headcolumn As Integer, ByVal sqlweb As String, ByVal Paydate As Date, ByVal Priviod As String, ByVal Priviod_SP As String)
        tmp_paramiterSlip = New C_slip_Paramiter
        If Headcolumn = 0 Then
            HeadSlip(Reportidweb, Headcolumn, sqlweb)
        End If
        ' Under Option Compare Text a lowercase "t" also matches here and is rewritten to "T",
        ' while any other value, such as "x", becomes "F". As a result, SalaryPerperPriviod only
        ' ever receives "T" or "F".
        If Priviod = "T" Then
            Priviod = "T"
        Else
            Priviod = "F"
        End If
        ' Priviod_SP is normalised by the same rule, so a value of "t" becomes "T" and a value of
        ' "Y" becomes "F".
        If Priviod_SP = "T" Then
            Priviod_SP = "T"
        Else
            Priviod_SP = "F"
        End If
        SalaryPerperPriviod(TYY, TMM, TPP, PersonidWeb, sqlweb, Paydate, Priviod, Priviod_SP)

    End Sub
End Class
