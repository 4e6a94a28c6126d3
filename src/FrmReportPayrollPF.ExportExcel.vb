Option Compare Text

#Region "Imports"

Imports System.Drawing.Printing
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Threading
Imports Janus.Windows.GridEX
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Globalization
Imports AxCrystal
Imports CrystalDecisions.CrystalReports.Engine

#End Region


#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
Partial Public Class FrmReportPayrollPF
    Inherits System.Windows.Forms.Form


#Region "Declare Variable"
    Dim ReportNameT As String
    Dim ReportNameE As String
    Dim WhYMPTimeSheet As String




    Dim NameSP1 As String
    Dim NameSP2 As String
    Dim NameSP3 As String
    Dim ColPayment As String()



#End Region

    Friend WithEvents ck_Detail As System.Windows.Forms.CheckBox
    Friend WithEvents rdoTorE As System.Windows.Forms.RadioButton
    Friend WithEvents cknewp3 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp2 As System.Windows.Forms.CheckBox
    Friend WithEvents cknewp1 As System.Windows.Forms.CheckBox
    Friend WithEvents calenPayDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ccmYear2 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents ChkYearAll As System.Windows.Forms.CheckBox
    Friend WithEvents MccInDe As Janus.Windows.GridEX.EditControls.MultiColumnCombo

#Region "Excel"

    Private Sub ExportExcel()

        Dim dataset5 As New DataSet
        Dim da5 As New Mydata(adoConn)

        Dim dsMaster As New DataSet
        Dim dt As New Mydata(adoConn)

        Dim drMaster, drdata As DataRow

        Dim NonZero As String

        Dim DetailID As Integer

        Dim _FmYMPaymentFr As String, _FmYMPaymentTo As String
        Dim _FmYMTimeSheetFr As String, _FmYMTimeSheetTo As String

        Dim whLocal As String

        Dim YMPayment As String

        Dim _PeriodNoZero As String

        Dim SMonth As String

        Dim _NoNagotive As String

        Dim GroupOrderby1 As String

        Dim _Lang As String

        If chkNoZero.Checked = True Then
            _PeriodNoZero = " and amount <> 0 "
        Else
            _PeriodNoZero = ""
        End If

        If chkN.Checked = True Then
            _NoNagotive = " and amount < 0 "
        Else
            _NoNagotive = ""
        End If

        If Trim(mcc_GroupReport.Text) = "" Then
            MsgBox("เลือกรูปแบบการจัดกลุ่มรายงาน", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If

        fr1._ReportFile = New ReportClass

        _Lang = Lang

        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TYY = Year(ccmYear.Value)
        TPP = ccmPeriod.Text


        If ChkYearAll.Checked = True Then
            SMonth = TYY
        ElseIf chkmonth.Checked = True Then
            SMonth = TYY & TMM
        Else
            SMonth = TYY & TMM & TPP
        End If


        Dim TMM2 As String
        Dim TYY2 As String
        Dim TPP2 As String
        Dim SMonth2 As String


        TMM2 = Trim(MccMonth2.Value).PadLeft(2, "0")
        TYY2 = Year(ccmYear2.Value)
        TPP2 = cmbPeriod2.Text

        If ChkYearAll.Checked = True Then
            SMonth2 = TYY2
        ElseIf chkmonth.Checked = True Then
            SMonth2 = TYY2 & TMM2
        Else
            SMonth2 = TYY2 & TMM2 & TPP2
        End If


        Me.WhYMPPayment = " and PRT_Payment.PayPeriod='" _
            & TPP & "'  and PRT_Payment.PayMonth='" _
            & TMM & "'  and PRT_Payment.PayYear='" _
            & TYY & "'"


        Me.WhYMPTimeSheet = " and PRT_TimeSheet.tsPeriod='" _
            & TPP & "'  and PRT_TimeSheet.TSMonth='" _
            & TMM & "'  and PRT_TimeSheet.TSYear='" _
            & TYY & "'"

        Wh = _Wh()

        Dim _Detail As Integer


        If ck_Detail.Checked = True Then
            _Detail = 1
        Else
            _Detail = 2
        End If


        If rdoTorE.Checked = True Then
            _TorE = "T"
        Else
            _TorE = "E"
        End If


        If rpt_Name = Module1.Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
            CmbTable = "T"
        Else
            CmbTable = "C"
        End If

        _Group(1) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group1"))
        _Group(2) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group2"))
        _Group(3) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group3"))

        If cknewp1.Checked = True Then
            _NGroup(1) = 2
        Else
            _NGroup(1) = 1
        End If
        If cknewp2.Checked = True Then
            _NGroup(2) = 2
        Else
            _NGroup(2) = 1
        End If
        If cknewp3.Checked = True Then
            _NGroup(3) = 2
        Else
            _NGroup(3) = 1
        End If

        If _Group(2) = "" Then
            _SGroup(2) = 2
        Else
            _SGroup(2) = 1
        End If

        If _Group(3) = "" Then
            _SGroup(3) = 2
        Else
            _SGroup(3) = 1
        End If

        GroupOrderby(1) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group1"))
        GroupOrderby(2) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group2"))
        GroupOrderby(3) = _getGroupOrderby(mcc_GroupReport.DropDownList.GetValue("Group3"))

        GroupOrderby1 = GroupOrderby(1)

        If GroupOrderby(2) <> "" Then
            GroupOrderby1 = GroupOrderby1 & "," & GroupOrderby(2) & ""

        End If
        If GroupOrderby(3) <> "" Then

            GroupOrderby1 = GroupOrderby1 & "," & GroupOrderby(3) & ""
        End If
        GroupOrderby1 = GroupOrderby1.TrimStart(","c)

        If GroupOrderby1 <> "" Then
            GroupOrderby(1) = " Order by  " & GroupOrderby1 & ", PersonCode"
        Else
            GroupOrderby(1) = " Order by   PersonCode "
        End If


        If MccMonth2.Text <> "" Then
            YMPayment = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & Year(ccmYear.Value) & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & Year(ccmYear.Value) & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
        Else

            If chkmonth.Checked = True Then
                YMPayment = "  and PRT_Payment.PayMonth='" _
                & Trim(mccMonth.Value).PadLeft(2, "0") _
                & "'  and PRT_Payment.PayYear='" _
                & Year(ccmYear.Value) _
                & "'  "

            Else
                YMPayment = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & Year(ccmYear.Value) & "'  "
            End If
        End If

        dsConfigReportPR.Clear()

        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "

        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try


        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        Else
            drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        End If


        sqlStr = " select distinct PNT_Person.Personid  " _
        & "FROM         PRT_DataPay INNER JOIN" _
        & "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
         & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
          & "     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
           & "     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" _
           & "   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" _
           & "   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" _
           & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
           & "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
           & "                    PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" _
           & "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
           & "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
         & "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
          & "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
          & "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
          & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" _
          & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " _
           & "Where " & WhereUser & WhereCompany & YMPayment _
             & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " _
             & _PeriodNoZero _
             & _NoNagotive _
             & GroupOrderby(1)

        Try
            dsMaster.Tables("PersonCode").Clear()
        Catch ex As Exception

        End Try

        dt.GetDataset(dsMaster, sqlStr, "PersonCode")


        sqlStr = " select PRT_Payment.*  " _
        & "FROM         PRT_DataPay INNER JOIN" _
        & "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
         & "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" _
          & "     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
           & "     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN" _
           & "   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" _
           & "   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" _
           & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
           & "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
           & "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" _
           & "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
           & "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
         & "     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
          & "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
          & "    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
          & "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" _
          & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " _
           & "Where " & WhereUser & WhereCompany & YMPayment _
         & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " _
         & _PeriodNoZero _
         & _NoNagotive _
         & GroupOrderby(1)

        Try
            dataset5.Tables("Excel").Clear()
        Catch ex As Exception

        End Try

        da5.GetDataset(dataset5, sqlStr, "Excel")

        Dim _datavi As New System.Data.DataView(dataset5.Tables("Excel"))
        For Each drMaster In dsMaster.Tables("PersonCode").Rows
            _datavi.RowFilter = "PersonID = '" & drMaster("PersonID") & "' and IncomeAuto = " & drConfigReportPR("Column11field") & "" & "  "

        Next

        Dim OrderCultureName As String
        OrderCultureName = CultureInfo.CurrentCulture.Name

        If Lang = "E" Or _TorE = "E" Then
            If OrderCultureName = "th-TH" Then
                Thread.CurrentThread.CurrentCulture = _
                    New CultureInfo("en-US")
            End If
        Else
            If OrderCultureName = "en-US" Then
                Thread.CurrentThread.CurrentCulture = _
                   New CultureInfo("th-TH")
            End If
        End If


        If Lang = "E" Or _TorE = "E" Then
            SMonth2 = "PayDate " & Format(calenPayDate.Value, "dd/MMM/yyyy") & ""

        Else

            If Trim(MccMonth2.Text) = "" Then

                SMonth2 = " เดือน " & mccMonth.Text & "  " _
                & Year(ccmYear.Value) & "  ( วันที่จ่าย  " _
                & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "

            Else


                SMonth2 = " เดือน " & mccMonth.Text & "   -  " _
                & MccMonth2.Text & "  " _
                & Year(ccmYear.Value) & "  ( วันที่จ่าย  " _
                & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "

            End If

        End If

        Thread.CurrentThread.CurrentCulture = _
  New CultureInfo(OrderCultureName)


        If Lang = "E" Or _TorE = "E" Then
            ReportNameT = ReportNameE & " " & SMonth2
        Else
            ReportNameT = drConfigReportPR("ReportNameT") & " " & SMonth2
        End If

        cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "

        If Lang = "E" Or _TorE = "E" Then
            cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
        Else
            cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
        End If

        cry1.Formulas(120) = "YMP = '" & SMonth & "'"
        cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
        cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
        cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
        cry1.Formulas(124) = "Lang = '" & _TorE & "'"

        _GGroup()

    End Sub

#End Region


#Disable Warning BC42105
    Private Sub GetColExcel()

        dsConfigReportPR.Clear()

        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "

        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try


        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        Else
            drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        End If

        GetConfigReport()

        ColPayment(1) = drConfigReportPR("Column11field") & ""

    End Sub

    Sub GetComboInDeReport()
        Dim da As New Mydata(adoConn)
        Dim ds As New DataSet

        ds.Clear()

        sqlStr = "Select IncomeAuto, IncomeNameT " _
        & ", IncomeNameE " _
        & ", Id_Company " _
        & "From PR_ConfigIncome " _
        & "Where id_Company = " & CompanyID _
        & " and IncomeCodeFix = '1' " _
        & "Order By IncomeType " _
        & " , IncomeAuto "

        da.GetDataset(ds, sqlStr, "MccInDe")

        MccInDe.SetDataBinding(ds, "MccInDe")

    End Sub

    Function HeadDate(ByVal ALLMonth As String) As String
        Dim TYY1 As String
        If Lang = "T" Or _TorE = "T" Then
            TYY1 = Val(TYY) + 543
            If ALLMonth = "A" Then
                Return ("เดือน " & ConvM(TMM, "T") _
                    & TYY1)
            Else
                Return ("เดือน " & ConvM(TMM, "T") _
                    & "  " & "งวด " & TPP & "  " _
                    & TYY1)
            End If
        Else
            If ALLMonth = "A" Then
                Return (ConvM(TMM, "E") _
                     & TYY)
            Else
                Return (ConvM(TMM, "E") _
                   & "  " & TPP & "  ,  " & TYY)
            End If
        End If

    End Function

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayroll, FrmReportPayrollDiff.
    Function ConvM(ByVal m1 As Int32, ByVal L As String) As String

        If L = "T" Then
            Select Case m1
                Case 1
                    Return "มกราคม"
                Case 2
                    Return "กุมภาพันธ์"
                Case 3
                    Return "มีนาคม"
                Case 4
                    Return "เมษายน"
                Case 5
                    Return "พฤษภาคม"
                Case 6
                    Return "มิถุนายน"
                Case 7
                    Return "กรกฏาคม"
                Case 8
                    Return "สิงหาคม"
                Case 9
                    Return "กันยายน"
                Case 10
                    Return "ตุลาคม"
                Case 11
                    Return "พฤศจิกายน"
                Case 12
                    Return "ธันวาคม"
            End Select
        Else
            Select Case m1
                Case 1
                    Return "January"
                Case 2
                    Return "February"
                Case 3
                    Return "March"
                Case 4
                    Return "April"
                Case 5
                    Return "May"
                Case 6
                    Return "June"
                Case 7
                    Return "July"
                Case 8
                    Return "August"
                Case 9
                    Return "September"
                Case 10
                    Return "October"
                Case 11
                    Return "November"
                Case 12
                    Return "December"
            End Select

        End If

    End Function
    Public Sub GetConfigReport()

        PaperSize = drConfigReportPR("PeperType") & ""
        NColumn = drConfigReportPR("nLine") & ""
        ReportNameT = drConfigReportPR("ReportNameT") & ""
        ReportNameE = drConfigReportPR("ReportNameE") & ""
        ReportType = drConfigReportPR("ReportType") & ""
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from FrmReportPayrollPerInout.
    Dim NColumn As Integer

    Private PaperSize As String
End Class
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
