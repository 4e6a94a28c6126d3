Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Preview (ภาพก่อนพิมพ์) of the report chosen in rpt_Name, as the sibling report screens do it:
    ''' the period, nationality, section and grouping are read from the form, the routine that fills
    ''' the report's work table runs (PRT_TmpReportTax, PRT_TmpReportSSF, PRT_TmpTax91), and the
    ''' report gets its file, formulas and GetQuery's text. The PND.1 and PND.1A work tables are
    ''' what Export Excel reads, so that button is enabled once they are filled.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim RptFile As String = ""
            Dim YYY As String

            ' Year and month as the work-table routines read them: month 3 is "03", an unchosen
            ' month "00" (a whole year).
            TYY = ccmYear.Value.Year
            TMM = Trim(mccMonth.Value & "").PadLeft(2, "0")
            TPP = Trim(ccmPeriod.Text)

            If rdoThai.Checked = True Then
                _TorE = "T"
            Else
                _TorE = "E"
            End If

            Wh = _Wh()

            ' Thai only keeps ChkNation 0 or null and foreign only 1, as on the tax file screens.
            TmpNation = ""
            If chkThai.Checked = True And chkNation.Checked = False Then
                TmpNation = " and ( ChkNation = 0  or ChkNation is null ) "
            End If
            If chkThai.Checked = False And chkNation.Checked = True Then
                TmpNation = " and ( ChkNation =1   ) "
            End If

            TmpAllwSect = ""
            If MccAllwSect.Visible = True And Trim(MccAllwSect.Text) <> "" Then
                TmpAllwSect = " and IDAllwSect = '" & Replace(MccAllwSect.Value & "", "'", "''") & "' "
            End If

            ' Grouping levels, from the row chosen in the grouping list (none when it is empty).
            If Trim(mcc_GroupReport.Text) <> "" Then
                For i As Integer = 1 To 3
                    _Group(i) = _getGroupFomulareport(mcc_GroupReport.DropDownList.GetValue("Group" & i) & "")
                Next
                _NGroup(1) = IIf(cknewp1.Checked, 2, 1)
                _NGroup(2) = IIf(cknewp2.Checked, 2, 1)
                _NGroup(3) = IIf(cknewp3.Checked, 2, 1)
                _SGroup(2) = IIf(_Group(2) = "", 2, 1)
                _SGroup(3) = IIf(_Group(3) = "", 2, 1)
                _GGroup()
            End If

            ' The Buddhist year the forms print, e.g. 2026 becomes 2569.
            YYY = TYY
            If Val(YYY) < 2500 Then YYY = Val(YYY) + 543

            cry1.Connect = "dsn=SyrilioSybase;uid=" & TUID & ";pwd=" & TPW

            Select Case rpt_Name
                Case Report_Name.รายงานภงด1
                    If chkOldReport.Checked Then
                        InsertReportTaxReportOld()
                    Else
                        InsertReportTax()
                    End If
                    If rb1.Checked Then
                        RptFile = IIf(rdoThai.Checked, "FTax1.rpt", "FTax1_E.rpt")
                    Else
                        RptFile = "Tax1.rpt"
                    End If
                    Button5.Enabled = True
                Case Report_Name.รายงานภงด1ยื่นเพิ่มเติม
                    If chkOldReport.Checked Then
                        InsertReportTaxAddOld()
                    Else
                        InsertReportTaxAdd()
                    End If
                    RptFile = "Tax1Add.rpt"
                Case Report_Name.รายงานภงด1ก
                    If chkOldReport.Checked Then
                        InsertReportTaxAReportOld()
                    Else
                        InsertReportTaxA()
                    End If
                    RptFile = "Tax1A.rpt"
                    Button5.Enabled = True
                Case Report_Name.รายงานภงด3
                    If chkOldReport.Checked Then
                        InsertReportTax3ReportOld()
                    Else
                        InsertReportTax3()
                    End If
                    RptFile = "Tax3.rpt"
                Case Report_Name.รายงานภงด3ก
                    InsertReportTax3AReportOld()
                    RptFile = "Tax3A.rpt"
                Case Report_Name.รายงานภงด91
                    GetTax91()
                    RptFile = "Tax91.rpt"
                Case Report_Name.รายงาน50ทวิ
                    ' The customers' own layouts, as the mailed certificates choose them.
                    Select Case ChkCust
                        Case "dalvavan"
                            RptFile = IIf(rdoThai.Checked, "Tawi50_dalvavan.rpt", "Tawi50E_dalvavan.rpt")
                        Case "dorridor", "zapper", "alnovio"
                            RptFile = "Tawi50_" & LCase(ChkCust) & ".rpt"
                        Case Else
                            RptFile = "Tawi50.rpt"
                    End Select
                Case Report_Name.รายงาน50ทวิภงด3
                    RptFile = "Tawi50PND3.rpt"
                Case Report_Name.รายงาน95
                    RptFile = "Tax95.rpt"
                Case Report_Name.รายงานประกันสังคม, Report_Name.รายงานหนังสือรับรองหักเงินสมทบ
                    InsertReportSSF()
                    If rpt_Name = Report_Name.รายงานหนังสือรับรองหักเงินสมทบ Then
                        RptFile = "SSFCertificate.rpt"
                    ElseIf rb1.Checked Then
                        RptFile = IIf(rdoThai.Checked, "FSSF110.rpt", "FSSF110_E.rpt")
                    Else
                        RptFile = "SSF110.rpt"
                    End If
                Case Report_Name.รายงานหนังสือรับรองหักเงินสมทบรายละเอียด
                    RptFile = "SSFCertificateDetail.rpt"
                Case Report_Name.รายงานแบบคำนวณค่าจ้างกท20ก
                    RptFile = "KT20A.rpt"
                Case Report_Name.รายงานแบบคำนวณค่าจ้างกท20ข
                    RptFile = "KT20B.rpt"
            End Select

            cry1.Formulas(1) = "TXT_ReportName = '" & Replace(Me.Text, "'", "''") & "'"
            cry1.Formulas(2) = "TXT_Company = '" & Replace(IIf(_TorE = "T", CompanyNameT, CompanyNameE) & "", "'", "''") & "'"
            cry1.Formulas(12) = "PYear = '" & YYY & "'"
            cry1.Formulas(13) = "TM = " & Val(TMM)
            cry1.Formulas(14) = "Payer = '" & Replace(txtPayer.Text, "'", "''") & "'"
            cry1.Formulas(15) = "SPosition = '" & Replace(txtPosition.Text, "'", "''") & "'"
            cry1.Formulas(16) = "PDay = #" & Format(ccbPay.Value, "yyyy/MM/dd") & "#"
            cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\" & RptFile & " "
            cry1.SQLQuery = GetQuery(rpt_Name, Wh)

            ' Action = 1 runs the report, so it comes after the file, formulas and query.
            cry1.Action = 1
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
