Option Compare Text

Imports System.Data.SqlClient
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Dim CoPerson As Integer
    Dim Startdate As String

    Sub ChkCMB(ByVal CMB_ As String, ByVal CMBCode_ As String, ByVal CMBID_ As String, ByVal Wh As String, ByRef CMB As String)


        Dim s As Integer
        Dim dr As DataRow

        CMB = ""
        Wh = Wh.Replace("and", "")
        sqlStr = "  SELECT * From " & CMB_ & " where " & Wh

        Try
            ds.Tables("PNM_CMB").Clear()

        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PNM_CMB")
        s = 0
        For Each dr In ds.Tables("PNM_CMB").Rows

            If s = 0 Then
                CMB = CMB & dr(CMBID_)
            Else
                CMB = CMB & "," & dr(CMBID_)
            End If


            s = s + 1
        Next
        If s = 0 Then CMB = "NULL"

    End Sub

    Sub CountPerson(ByVal TmpWh As String, ByVal TmpBranchPFID As String)

        If chkmonth.Checked = True Then

            If chkPersonOut.Checked = True Then

                sqlStr = " select distinct  PRT_Payment.PersonID " & _
                                " FROM         PRT_DataPay INNER JOIN" & _
                                 "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                                 "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                                 "                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                                 "                      PRT_TmpPF ON PRT_Payment.PersonID = PRT_TmpPF.PersonID LEFT OUTER JOIN" & _
                                 "                      PRT_TmpPFCom ON PRT_Payment.PersonID = PRT_TmpPFCom.PersonID LEFT OUTER JOIN" & _
                                 "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                                 "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                                 "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN" & _
                                 "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                                 "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                                " Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID

            Else

                sqlStr = " select distinct  PRT_Payment.PersonID " & _
                               " FROM         PRT_DataPay INNER JOIN" & _
                                "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                                 "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN" & _
                                  "                       COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" & _
                                 "                      PRT_TmpPF ON PRT_Payment.PersonID = PRT_TmpPF.PersonID LEFT OUTER JOIN" & _
                                 "                      PRT_TmpPFCom ON PRT_Payment.PersonID = PRT_TmpPFCom.PersonID LEFT OUTER JOIN" & _
                                 "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                                 "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                                 "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN" & _
                                 "                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                                 "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                 "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                               " Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and prt_payment.amount <> 0  and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID

            End If


        Else

            If chkPersonOut.Checked = True Then
                sqlStr = " select distinct  PRT_Payment.PersonID " & _
                              " FROM     PRT_DataPay INNER JOIN" & _
                              " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                              "    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                              "   PRT_PFRenvenexP ON PRT_Payment.PersonID = PRT_PFRenvenexP.PersonID LEFT OUTER JOIN" & _
                              "    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                              "     PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN" & _
                              "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                              "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                              "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                              "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                              "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                              " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN" & _
                              "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                              "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                              "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                              "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                              "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                              " Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID

            Else

                sqlStr = " select distinct  PRT_Payment.PersonID " & _
                                " FROM     PRT_DataPay INNER JOIN" & _
                                " PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" & _
                                "    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID LEFT OUTER JOIN" & _
                                "   PRT_PFRenvenexP ON PRT_Payment.PersonID = PRT_PFRenvenexP.PersonID LEFT OUTER JOIN" & _
                                "    PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                                "     PRM_BranchPF ON PRT_DataPay.BranchPFID = PRM_BranchPF.BranchPFID LEFT OUTER JOIN" & _
                                "    PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                                "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                                "   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                                "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                                "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" & _
                                " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN" & _
                                "   PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
                                "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                                "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                                "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                                "   PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID" & _
                                " Where   " & WhereUser & WhereCompany & "  and PRT_DataPay.chkpf = 1 and (prt_payment.incomeauto = 'E8' or prt_payment.incomeauto = 'A22' ) and prt_payment.amount <> 0  and (NoTawi50 = 0 or NoTawi50 is null )   and PRT_Payment.PayMonth='" & Trim(mccMonth.Value).PadLeft(2, "0") & "'  and PRT_Payment.PayYear='" & ccmYear.Value.Year & "'  " & TmpWh & TmpBranchPFID

            End If

        End If


        Try
            ds.Tables("CountPerson").Clear()

        Catch ex As Exception
        End Try

        da.GetDataset(ds, sqlStr, "CountPerson")


        CoPerson = ds.Tables("CountPerson").Rows.Count


    End Sub

    Sub getPFTis()

        sqlStr = "  Select * from PRM_PFRenvenex" & _
                 " where PFRenvenex_ID" & _
                 " in( SELECT DISTINCT   PRT_PFRenvenexP.PFRenvenex1_ID " & _
                 " FROM      PRT_PFRenvenexP " & _
                 "  WHERE PRT_PFRenvenexP.PFRenvenex1_P <> 0 AND PRT_PFRenvenexP.PFRenvenex_Year = '" & TYY & "' and PFRenvenex_Month ='" & TMM & "' and PFRenvenex_Period ='" & TPP & "' ) " & _
                 " Order by PRM_PFRenvenex.PFRenvenex_ID "


        Try
            ds.Tables("PFRenvenex_1").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PFRenvenex_1")


        sqlStr = "  Select * from PRM_PFRenvenex" & _
                 " where PFRenvenex_ID" & _
                 " in( SELECT DISTINCT   PRT_PFRenvenexP.PFRenvenex2_ID " & _
                 " FROM      PRT_PFRenvenexP " & _
                 "  WHERE PRT_PFRenvenexP.PFRenvenex2_P <> 0 AND PRT_PFRenvenexP.PFRenvenex_Year = '" & TYY & "' and PFRenvenex_Month ='" & TMM & "' and PFRenvenex_Period ='" & TPP & "' ) " & _
                 " Order by PRM_PFRenvenex.PFRenvenex_ID "


        Try
            ds.Tables("PFRenvenex_2").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PFRenvenex_2")

        sqlStr = "  Select * from PRM_PFRenvenex" & _
                 " where PFRenvenex_ID" & _
                 " in( SELECT DISTINCT   PRT_PFRenvenexP.PFRenvenex3_ID " & _
                 " FROM      PRT_PFRenvenexP " & _
                 "  WHERE PRT_PFRenvenexP.PFRenvenex3_P <> 0 AND PRT_PFRenvenexP.PFRenvenex_Year = '" & TYY & "' and PFRenvenex_Month ='" & TMM & "' and PFRenvenex_Period ='" & TPP & "' ) " & _
                 " Order by PRM_PFRenvenex.PFRenvenex_ID "


        Try
            ds.Tables("PFRenvenex_3").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PFRenvenex_3")

        sqlStr = "  Select * from PRM_PFRenvenex" & _
                 " where PFRenvenex_ID" & _
                 " in( SELECT DISTINCT   PRT_PFRenvenexP.PFRenvenex4_ID " & _
                 " FROM      PRT_PFRenvenexP " & _
                 "  WHERE PRT_PFRenvenexP.PFRenvenex4_P <> 0 AND PRT_PFRenvenexP.PFRenvenex_Year = '" & TYY & "' and PFRenvenex_Month ='" & TMM & "' and PFRenvenex_Period ='" & TPP & "' ) " & _
                 " Order by PRM_PFRenvenex.PFRenvenex_ID "

        Try
            ds.Tables("PFRenvenex_4").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PFRenvenex_4")

        sqlStr = "  Select * from PRM_PFRenvenex" & _
               " where PFRenvenex_ID" & _
               " in( SELECT DISTINCT   PRT_PFRenvenexP.PFRenvenex5_ID " & _
               " FROM      PRT_PFRenvenexP " & _
               "  WHERE PRT_PFRenvenexP.PFRenvenex5_P <> 0 AND PRT_PFRenvenexP.PFRenvenex_Year = '" & TYY & "' and PFRenvenex_Month ='" & TMM & "' and PFRenvenex_Period ='" & TPP & "' ) " & _
               " Order by PRM_PFRenvenex.PFRenvenex_ID "


        Try
            ds.Tables("PFRenvenex_5").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "PFRenvenex_5")

    End Sub

    Private Sub GetPeriod_Ci(ByRef Startdate As String, ByRef Enddate As String)

        sqlStr = "SELECT  *" & _
                   " FROM  PR_ConfigSetPeriod" & _
                   " Where SetPeriodYear  = '" & ccmYear.Value.Year & "' and SetPeriodMonth ='" & Trim(mccMonth.Value).PadLeft(2, "0") & "' and ID_Company = " & CompanyID & " and SetPeriodSpecial = 0  order by SetPeriodPeriod "



        Try
            ds.Tables("Period").Clear()

        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Period")

        Startdate = ds.Tables("Period").Rows(0).Item("SetPeriodDateStart")

        Enddate = ds.Tables("Period").Rows(ds.Tables("Period").Rows.Count - 1).Item("SetPeriodDateEnd")

    End Sub

    Public Function GetFileReportSlip() As String
        Select Case PaperSize
            Case "0"
                CkFormSlip = "N1"
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip1new.rpt "
                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip1Fnew.rpt "
                End If

            Case "1"
                CkFormSlip = "N2"
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2new.rpt "
                    ' The customer-specific slip is used only when ChkCust matches this code and
                    ' ChkModify is ticked. Otherwise the standard Slip2 path set just above
                    ' stands. Under Option Compare Text the ChkCust match ignores case.
                    If ChkCust = "zendatro" Then
                        If ChkModify.Checked = True Then
                            GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2_zendatro.rpt"
                        End If
                    End If

                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2Fnew.rpt "
                    If ChkCust = "zendatro" Then
                        If ChkModify.Checked = True Then
                            GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip2F_zendatro.rpt"
                        End If
                    End If

                End If
            Case "2"
                CkFormSlip = "N3"
                If NColumn = 0 Then
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip3new.rpt "
                Else
                    GetFileReportSlip = Application.StartupPath & "\ReportPayroll\Slip3Fnew.rpt "
                End If
            Case "3"
                CkFormSlip = "SP"
                ' The multi-column special slip is used only if its file exists under StartupPath.
                ' Otherwise both column settings fall back to SlipSpecnew.rpt, so a missing file
                ' does not leave the path empty.
                If System.IO.File.Exists(Application.StartupPath & "\ReportPayroll\SlipSpecnewF.rpt") Then
                    If NColumn = 0 Then
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                    Else
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnewF.rpt "
                    End If
                Else
                    If NColumn = 0 Then
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                    Else
                        GetFileReportSlip = Application.StartupPath & "\ReportPayroll\SlipSpecnew.rpt "
                    End If
                End If
        End Select
    End Function
    Private Sub GetHCol()
        ' The slot is 69 plus the heading number, so HCol101 goes to slot 70 and HCol120 to slot
        ' 89. Source fields are not zero-padded: heading 1 reads Column11NameT, but heading 10
        ' reads Column110NameT.
        cry1.set_Formulas(70, "HCol101 = '" & drConfigReportPR("Column11NameT") & "'")
        cry1.set_Formulas(71, "HCol102 = '" & drConfigReportPR("Column12NameT") & "'")
        cry1.set_Formulas(72, "HCol103 = '" & drConfigReportPR("Column13NameT") & "'")
        cry1.set_Formulas(73, "HCol104 = '" & drConfigReportPR("Column14NameT") & "'")
        cry1.set_Formulas(74, "HCol105 = '" & drConfigReportPR("Column15NameT") & "'")
        cry1.set_Formulas(75, "HCol106 = '" & drConfigReportPR("Column16NameT") & "'")
        cry1.set_Formulas(76, "HCol107 = '" & drConfigReportPR("Column17NameT") & "'")
        cry1.set_Formulas(77, "HCol108 = '" & drConfigReportPR("Column18NameT") & "'")
        cry1.set_Formulas(78, "HCol109 = '" & drConfigReportPR("Column19NameT") & "'")
        cry1.set_Formulas(79, "HCol110 = '" & drConfigReportPR("Column110NameT") & "'")
        cry1.set_Formulas(80, "HCol111 = '" & drConfigReportPR("Column111NameT") & "'")
        cry1.set_Formulas(81, "HCol112 = '" & drConfigReportPR("Column112NameT") & "'")
        cry1.set_Formulas(82, "HCol113 = '" & drConfigReportPR("Column113NameT") & "'")
        cry1.set_Formulas(83, "HCol114 = '" & drConfigReportPR("Column114NameT") & "'")
        cry1.set_Formulas(84, "HCol115 = '" & drConfigReportPR("Column115NameT") & "'")
        cry1.set_Formulas(85, "HCol116 = '" & drConfigReportPR("Column116NameT") & "'")
        cry1.set_Formulas(86, "HCol117 = '" & drConfigReportPR("Column117NameT") & "'")
        cry1.set_Formulas(87, "HCol118 = '" & drConfigReportPR("Column118NameT") & "'")
        cry1.set_Formulas(88, "HCol119 = '" & drConfigReportPR("Column119NameT") & "'")
        cry1.set_Formulas(89, "HCol120 = '" & drConfigReportPR("Column120NameT") & "'")
        ' The second group starts at slot 90 (89 plus the heading number), right after the first
        ' group's last slot. Shifting either range would make the two groups overwrite each
        ' other's headings.
        cry1.set_Formulas(90, "HCol201 = '" & drConfigReportPR("Column21NameT") & "'")
        cry1.set_Formulas(91, "HCol202 = '" & drConfigReportPR("Column22NameT") & "'")
        cry1.set_Formulas(92, "HCol203 = '" & drConfigReportPR("Column23NameT") & "'")
        cry1.set_Formulas(93, "HCol204 = '" & drConfigReportPR("Column24NameT") & "'")
        cry1.set_Formulas(94, "HCol205 = '" & drConfigReportPR("Column25NameT") & "'")
        cry1.set_Formulas(95, "HCol206 = '" & drConfigReportPR("Column26NameT") & "'")
        cry1.set_Formulas(96, "HCol207 = '" & drConfigReportPR("Column27NameT") & "'")
        cry1.set_Formulas(97, "HCol208 = '" & drConfigReportPR("Column28NameT") & "'")
        cry1.set_Formulas(98, "HCol209 = '" & drConfigReportPR("Column29NameT") & "'")
        cry1.set_Formulas(99, "HCol210 = '" & drConfigReportPR("Column210NameT") & "'")
        cry1.set_Formulas(100, "HCol211 = '" & drConfigReportPR("Column211NameT") & "'")
        cry1.set_Formulas(101, "HCol212 = '" & drConfigReportPR("Column212NameT") & "'")
        cry1.set_Formulas(102, "HCol213 = '" & drConfigReportPR("Column213NameT") & "'")
        cry1.set_Formulas(103, "HCol214 = '" & drConfigReportPR("Column214NameT") & "'")
        cry1.set_Formulas(104, "HCol215 = '" & drConfigReportPR("Column215NameT") & "'")
        cry1.set_Formulas(105, "HCol216 = '" & drConfigReportPR("Column216NameT") & "'")
        cry1.set_Formulas(106, "HCol217 = '" & drConfigReportPR("Column217NameT") & "'")
        cry1.set_Formulas(107, "HCol218 = '" & drConfigReportPR("Column218NameT") & "'")
        cry1.set_Formulas(108, "HCol219 = '" & drConfigReportPR("Column219NameT") & "'")
        cry1.set_Formulas(109, "HCol220 = '" & drConfigReportPR("Column220NameT") & "'")

    End Sub
    Function ChangeMonthNameL(ByVal TmpMonth As Object, ByVal TorE As String) As String
        If TorE = "E" Then Return ChangeMonthName(TmpMonth)
        Return New System.Globalization.CultureInfo("th-TH").DateTimeFormat.GetMonthName(CInt(Val(TmpMonth & "")))
    End Function
    Public TmpIDShow As Boolean
    Public TmpComCode_tis As String
    Dim TmpLangP As String
    Dim EndDate As String

    Public TmpPFNameRpt As String
End Class
