Option Compare Text
#Region "Imports"
Imports Tiger.Report
Imports CrystalDecisions.Shared
Imports System.Globalization

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions

#End Region
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

#Region "Report"


    Private Sub ExportExcel()
        Dim ds As New DataSet
        Dim daperson As New Mydata(adoConn) ' เรียก รหัสและคนในระบบ
        Dim dsPerson As New DataSet

        Dim Da As New Mydata(adoConn) 'เรียกจำนวนเงินทั้งหมด
        Dim ds1 As New DataSet
        Dim sqlFilt As String
        Dim dvPerson As DataView
        Dim drp As DataRow
        Dim TM, Ty, Wt, l_lang, Period, Wfilterdata, WF, Wfilterdata2, Wh1, WH2, WS As String
        Dim LPeriod1, lPeriod2 As String
        Dim DC As Integer
        Try
            Dim A1 As String
            Dim A2 As String
            If chkNoZero.Checked = True Then
                A1 = " and amount <> 0 "
            Else
                A1 = ""
            End If
            If chkN.Checked = True Then
                A2 = " and amount < 0 "
            Else
                A2 = ""
            End If

            If (Trim(mcc_GroupReport.Text)) = "" Then
                MsgBox("เลือกรูปแบบการจัดกลุ่มรายงาน", MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
            fr1._ReportFile = New ReportDocument
            l_lang = Lang
            'เตรียมเดือน ปี
            TMM = (Trim(mccMonth.Value)).PadLeft(2, "0")
            TYY = CType(ccmYear.Value.Year, String)
            TPP = (ccmPeriod.Text)
            Dim Str As String
            If ChkYearAll.Checked = True Then
                Str = TYY
            Else
                If Me.chkmonth.Checked = True Then
                    Str = TYY & TMM
                Else
                    Str = TYY & TMM & TPP
                End If
            End If
            'เตรียมเดือน ปี
            Dim TMM2 As String
            Dim TYY2 As String
            Dim TPP2 As String
            TMM2 = (Trim(MccMonth2.Value)).PadLeft(2, "0")
            TYY2 = CType(ccmYear2.Value.Year, String)
            TPP2 = (cmbPeriod2.Text)
            Dim Str2 As String

            If ChkYearAll.Checked = True Then
                Str2 = TYY2
            Else
                If chkmonth.Checked = True Then
                    Str2 = TYY2 & TMM2
                Else
                    Str2 = TYY2 & TMM2 & TPP2
                End If
            End If
            WhYMPPayment = " and PRT_Payment.PayPeriod='" & TPP.Replace("'", "''") & "'  and PRT_Payment.PayMonth='" & TMM & "'  and PRT_Payment.PayYear='" & TYY & "'"
            WhYMPTimeSheet = " and PRT_TimeSheet.tsPeriod='" & TPP.Replace("'", "''") & "'  and PRT_TimeSheet.TSMonth='" & TMM & "'  and PRT_TimeSheet.TSYear='" & TYY & "'"

            Wh = _Wh()
            If Me.ck_Detail.Checked = True Then
                DC = 1
            Else
                DC = 2
            End If
            If Me.rdoTorE.Checked = True Then
                _TorE = "T"
            Else
                _TorE = "E"
            End If
            If rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเองเปรียบเทียบ Then
                CmbTable = "T"
            Else
                CmbTable = "C"
            End If
            _Group(1) = _getGroupFomulareport(CType(Me.mcc_GroupReport.DropDownList.GetValue("Group1"), String))
            _Group(2) = _getGroupFomulareport(CType(Me.mcc_GroupReport.DropDownList.GetValue("Group2"), String))
            _Group(3) = _getGroupFomulareport(CType(Me.mcc_GroupReport.DropDownList.GetValue("Group3"), String))
            If Me.cknewp1.Checked = True Then
                _NGroup(1) = 2
            Else
                _NGroup(1) = 1
            End If
            If Me.cknewp2.Checked = True Then
                _NGroup(2) = 2
            Else
                _NGroup(2) = 1
            End If
            If Me.cknewp3.Checked = True Then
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
            GroupOrderby(1) = _getGroupOrderby(CType(Me.mcc_GroupReport.DropDownList.GetValue("Group1"), String))
            GroupOrderby(2) = _getGroupOrderby(CType(Me.mcc_GroupReport.DropDownList.GetValue("Group2"), String))
            GroupOrderby(3) = _getGroupOrderby(CType(Me.mcc_GroupReport.DropDownList.GetValue("Group3"), String))
            Dim Orber As String
            Dim Wo As String
            Orber = GroupOrderby(1)
            If GroupOrderby(2) <> "" Then
                Orber = Orber & "," & GroupOrderby(2) & ""
            End If
            If GroupOrderby(3) <> "" Then
                Orber = Orber & "," & GroupOrderby(3) & ""
            End If
            Orber = Orber.TrimStart(","c)
            If Orber <> "" Then
                GroupOrderby(1) = " Order by  " & Orber & ", PersonCode"
            Else
                GroupOrderby(1) = " Order by   PersonCode "
            End If
            If (MccMonth2.Text) <> "" Then
                Wo = " and  PRT_Payment.PayYear + PRT_Payment.PayMonth   >=  '" & ccmYear.Value.Year & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear + PRT_Payment.PayMonth  <=  '" & ccmYear.Value.Year & Trim(MccMonth2.Value).PadLeft(2, "0") & "' "
            Else
                If chkmonth.Checked = True Then
                    Wo = "  and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
                Else
                    Wo = " and PRT_Payment.PayPeriod='" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "'   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  "
                End If
            End If
            dsConfigReportPR.Clear()
            sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Me.MccConfigReport.Value & "  "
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
            'find person
            sqlStr = " select distinct PNT_Person.Personid " & " FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & "LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                    PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    " & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & Wo & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & A1 & A2 & GroupOrderby(1)
            Try
                ds.Tables("PersonCode").Clear()
            Catch ex As Exception
            End Try
            daperson.GetDataset(ds, sqlStr, "PersonCode")

            sqlStr = " select PRT_Payment.* " & " FROM         PRT_DataPay INNER JOIN     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN   COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID " & "LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN    " & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhereCompany & Wo & "  and Pr_ConfigIncome.ID_Company  = " & CompanyID & " " & A1 & A2 & GroupOrderby(1)
            Try
                ds1.Tables("Excel").Clear()
            Catch ex As Exception

            End Try
            Da.GetDataset(ds1, sqlStr, "Excel")
            dvPerson = New DataView(ds1.Tables("Excel"))
            For Each drp In ds.Tables("PersonCode").Rows
                dvPerson.RowFilter = "PersonID = " & "'" & drp("PersonID") & "' and IncomeAuto = " & drConfigReportPR("Column11field") & "" & "  "
                ' find lang current now
                Dim curLang As String = System.Globalization.CultureInfo.CurrentCulture.Name
                If (Lang = "E" Or _TorE = "E") Then
                    If curLang = "th-TH" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                    End If
                Else
                    If curLang = "en-US" Then
                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                    End If
                End If

                If (Lang = "E" Or _TorE = "E") Then
                    Period = "PayDate " & Format(calenPayDate.Value, "dd/MMM/yyyy")
                Else
                    If Trim(MccMonth2.Text) = "" Then
                        Period = " เดือน " & mccMonth.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "
                    Else
                        Period = " เดือน " & mccMonth.Text & "   -  " & MccMonth2.Text & "  " & Year(ccmYear.Value) & "  ( วันที่จ่าย  " & Format(calenPayDate.Value, "dd/MMM/yyyy") & " ) "

                    End If
                End If
                ' restore lang
                System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(curLang)

                If (Lang = "E" Or _TorE = "E") Then
                    ReportNameT = ReportNameE & " " & Period
                Else
                    ReportNameT = drConfigReportPR("ReportNameT") & " " & Period
                End If
                cry1.Formulas(1) = "TXT_ReportName =  '" & ReportNameT & "' "
                If (Lang = "E" Or _TorE = "E") Then
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameE & "'"
                Else
                    cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"
                End If
                cry1.Formulas(120) = "YMP = '" & Str & "'"
                cry1.Formulas(121) = "HR1 = '" & NameSP1 & "'"
                cry1.Formulas(122) = "HR2 = '" & NameSP2 & "'"
                cry1.Formulas(123) = "HR3 = '" & NameSP3 & "'"
                cry1.Formulas(124) = "Lang = '" & Lang & "'"

                _GGroup()
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub GetColExcel()

        dsConfigReportPR.Clear()
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & Me.MccConfigReport.Value & "  "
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
        Call GetConfigReport()
        ColPayment(1) = drConfigReportPR("Column11field") & ""
    End Sub

    Public Sub GetComboInDeReport()
        Dim Da1 As New Mydata(adoConn)
        Dim ds As New DataSet
        ds.Clear()
        sqlStr = "Select IncomeAuto, IncomeNameT , IncomeNameE , Id_Company From PR_ConfigIncome " & _
        "Where id_Company = " & CompanyID & " and IncomeCodeFix = '1' Order By IncomeType  , IncomeAuto "
        Da1.GetDataset(ds, sqlStr, "MccInDe")
        MccInDe.SetDataBinding(ds, "MccInDe")
    End Sub

    Public Function HeadDate(ByVal ALLMonth As String) As String
        If Lang = "T" Then
            Dim ty As String = CStr(Val(TYY) + 543)
            If ALLMonth = "A" Then
                Return "เดือน " & ConvM(CInt(TMM), "T") & ty
            Else
                Return "เดือน " & ConvM(CInt(TMM), "T") & "  งวด " & TPP & "  " & ty
            End If

        Else
            If ALLMonth = "A" Then
                Return (ConvM(CInt(TMM), "E") & TYY)
            Else
                Return (ConvM(CInt(TMM), "E") & "  " & TPP & "  ," & "  " & TYY)
            End If

        End If
    End Function
    Public Function FindReportISO(ByVal TmpRpt As String) As String
        Dim da As New Mydata(adoConn)
        Dim ds As New DataSet

        sqlStr = " Select * from PRT_ISOReport " & _
                 "where ReportT = '" & Replace(TmpRpt, "'", "''") & "' "
        Try
            ds.Tables("RPT").Clear()
        Catch
        End Try
        da.GetDataset(ds, sqlStr, "RPT")
        If ds.Tables("RPT").Rows.Count > 0 Then
            Return Trim(ds.Tables("RPT").Rows(0)("ISONo") & " ")
        Else
            Return ""
        End If
    End Function
    Public Function FindReportNo(ByVal TmpRpt As String) As String
        Dim da As New Mydata(adoConn)
        Dim ds As New DataSet

        sqlStr = " Select * from PRT_ISOReport " & _
                 "where ReportT = '" & Replace(TmpRpt, "'", "''") & "' "
        Try
            ds.Tables("RPT").Clear()
        Catch
        End Try
        da.GetDataset(ds, sqlStr, "RPT")
        If ds.Tables("RPT").Rows.Count > 0 Then
            Return (ds.Tables("RPT").Rows(0)("ReportNo") & "")
        Else
            Return ""
        End If
    End Function

    Private Sub ChkPeriod()
        Dim k As Integer
        PeriodStr = ""
        GridEX3.MoveFirst()
        For k = 0 To GridEX3.RowCount - 1
            If GridEX3.GetValue(0) = True Then
                PeriodStr = PeriodStr & "," & "'" & GridEX3.GetValue(1) & "'"
            End If
            GridEX3.MoveNext()
        Next


        If (ChkCust = "rex" Or ChkCust = "garlarex") And (rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง Or rpt_Name = Report_Name.รายงานการจ่ายเงินเดือนสร้างเอง_สรุปสิ้นปี) Then

        Else
            If PeriodStr = "" Then
                MsgBox("ระบุงงวดการจ่ายเงิน ", MsgBoxStyle.Information, "")
                Exit Sub
            End If
        End If
        If PeriodStr <> "" Then
            PeriodStr = PeriodStr.Substring(1)
        End If
    End Sub
#End Region

End Class
