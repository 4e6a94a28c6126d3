Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Sub InsertPayrollReport1()
        Dim daPR As New Mydata(adoConn)
        Dim dsPR As New DataSet
        Dim drPR As DataRow
        dsConfigReportPR.Clear()
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Sub
        End If
        drConfigReportPR = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        GetConfigReport()
        Try
            CreateDataTable()
        Catch ex As Exception
        End Try
        sqlStr = "SELECT DISTINCT PRT_Payment.PersonID " & _
        " FROM         PRT_DataPay INNER JOIN " & _
        "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
        "  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
        "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " & _
        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN " & _
        "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN " & _
        "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN " & _
        "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN " & _
        "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID INNER JOIN " & _
        "  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  where " & _
        " " & WhereUser & WhereCompany & WhYMPPayment & Wh & " Order By PRT_Payment.PersonID "
        daPR.GetDataset(dsPR, sqlStr, "PersonID")
        Dim I(2) As Long
        I(0) = 0
        I(1) = 0
        I(2) = 0
        I(0) = dsPR.Tables("PersonID").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        For Each drPR In dsPR.Tables("PersonID").Rows
            Application.DoEvents()
            I(1) += 1
            If Me.XtraProgressBar1.BarValue < Me.XtraProgressBar1.BarMax Then
                Me.XtraProgressBar1.BarValue = Int(I(1) / I(0) * 100)
                Me.XtraProgressBar1.BarPerformStep(False)
            End If
            dr = dtPayment.NewRow
            dr("PersonID") = drPR("PersonID")
            dr("PRYear") = TYY
            dr("PRMonth") = TMM
            dr("PRPeriod") = TPP
            dr("Col101") = GetAmount(drConfigReportPR("Column11field") & "", drConfigReportPR("Column11fieldE") & "", drPR("PersonID"))
            dr("Col102") = GetAmount(drConfigReportPR("Column12field") & "", drConfigReportPR("Column12fieldE") & "", drPR("PersonID"))
            dr("Col103") = GetAmount(drConfigReportPR("Column13field") & "", drConfigReportPR("Column13fieldE") & "", drPR("PersonID"))
            dr("Col104") = GetAmount(drConfigReportPR("Column14field") & "", drConfigReportPR("Column14fieldE") & "", drPR("PersonID"))
            dr("Col105") = GetAmount(drConfigReportPR("Column15field") & "", drConfigReportPR("Column15fieldE") & "", drPR("PersonID"))
            dr("Col106") = GetAmount(drConfigReportPR("Column16field") & "", drConfigReportPR("Column16fieldE") & "", drPR("PersonID"))
            dr("Col107") = GetAmount(drConfigReportPR("Column17field") & "", drConfigReportPR("Column17fieldE") & "", drPR("PersonID"))
            dr("Col108") = GetAmount(drConfigReportPR("Column18field") & "", drConfigReportPR("Column18fieldE") & "", drPR("PersonID"))
            dr("Col109") = GetAmount(drConfigReportPR("Column19field") & "", drConfigReportPR("Column19fieldE") & "", drPR("PersonID"))
            dr("Col110") = GetAmount(drConfigReportPR("Column110field") & "", drConfigReportPR("Column110fieldE") & "", drPR("PersonID"))
            dr("Col111") = GetAmount(drConfigReportPR("Column111field") & "", drConfigReportPR("Column111fieldE") & "", drPR("PersonID"))
            dr("Col112") = GetAmount(drConfigReportPR("Column112field") & "", drConfigReportPR("Column112fieldE") & "", drPR("PersonID"))
            dr("Col113") = GetAmount(drConfigReportPR("Column113field") & "", drConfigReportPR("Column113fieldE") & "", drPR("PersonID"))
            dr("Col114") = GetAmount(drConfigReportPR("Column114field") & "", drConfigReportPR("Column114fieldE") & "", drPR("PersonID"))
            dr("Col115") = GetAmount(drConfigReportPR("Column115field") & "", drConfigReportPR("Column115fieldE") & "", drPR("PersonID"))
            dr("Col116") = GetAmount(drConfigReportPR("Column116field") & "", drConfigReportPR("Column116fieldE") & "", drPR("PersonID"))
            dr("Col117") = GetAmount(drConfigReportPR("Column117field") & "", drConfigReportPR("Column117fieldE") & "", drPR("PersonID"))
            dr("Col118") = GetAmount(drConfigReportPR("Column118field") & "", drConfigReportPR("Column118fieldE") & "", drPR("PersonID"))
            dr("Col119") = GetAmount(drConfigReportPR("Column119field") & "", drConfigReportPR("Column119fieldE") & "", drPR("PersonID"))
            dr("Col120") = GetAmount(drConfigReportPR("Column120field") & "", drConfigReportPR("Column120fieldE") & "", drPR("PersonID"))
            dr("Col201") = GetAmount(drConfigReportPR("Column21field") & "", drConfigReportPR("Column21fieldE") & "", drPR("PersonID"))
            dr("Col202") = GetAmount(drConfigReportPR("Column22field") & "", drConfigReportPR("Column22fieldE") & "", drPR("PersonID"))
            dr("Col203") = GetAmount(drConfigReportPR("Column23field") & "", drConfigReportPR("Column23fieldE") & "", drPR("PersonID"))
            dr("Col204") = GetAmount(drConfigReportPR("Column24field") & "", drConfigReportPR("Column24fieldE") & "", drPR("PersonID"))
            dr("Col205") = GetAmount(drConfigReportPR("Column25field") & "", drConfigReportPR("Column25fieldE") & "", drPR("PersonID"))
            dr("Col206") = GetAmount(drConfigReportPR("Column26field") & "", drConfigReportPR("Column26fieldE") & "", drPR("PersonID"))
            dr("Col207") = GetAmount(drConfigReportPR("Column27field") & "", drConfigReportPR("Column27fieldE") & "", drPR("PersonID"))
            dr("Col208") = GetAmount(drConfigReportPR("Column28field") & "", drConfigReportPR("Column28fieldE") & "", drPR("PersonID"))
            dr("Col209") = GetAmount(drConfigReportPR("Column29field") & "", drConfigReportPR("Column29fieldE") & "", drPR("PersonID"))
            dr("Col210") = GetAmount(drConfigReportPR("Column210field") & "", drConfigReportPR("Column210fieldE") & "", drPR("PersonID"))
            dr("Col211") = GetAmount(drConfigReportPR("Column211field") & "", drConfigReportPR("Column211fieldE") & "", drPR("PersonID"))
            dr("Col212") = GetAmount(drConfigReportPR("Column212field") & "", drConfigReportPR("Column212fieldE") & "", drPR("PersonID"))
            dr("Col213") = GetAmount(drConfigReportPR("Column213field") & "", drConfigReportPR("Column213fieldE") & "", drPR("PersonID"))
            dr("Col214") = GetAmount(drConfigReportPR("Column214field") & "", drConfigReportPR("Column214fieldE") & "", drPR("PersonID"))
            dr("Col215") = GetAmount(drConfigReportPR("Column215field") & "", drConfigReportPR("Column215fieldE") & "", drPR("PersonID"))
            dr("Col216") = GetAmount(drConfigReportPR("Column216field") & "", drConfigReportPR("Column216fieldE") & "", drPR("PersonID"))
            dr("Col217") = GetAmount(drConfigReportPR("Column217field") & "", drConfigReportPR("Column217fieldE") & "", drPR("PersonID"))
            dr("Col218") = GetAmount(drConfigReportPR("Column218field") & "", drConfigReportPR("Column218fieldE") & "", drPR("PersonID"))
            dr("Col219") = GetAmount(drConfigReportPR("Column219field") & "", drConfigReportPR("Column219fieldE") & "", drPR("PersonID"))
            dr("Col220") = GetAmount(drConfigReportPR("Column220field") & "", drConfigReportPR("Column220fieldE") & "", drPR("PersonID"))
            dr("YTDTax") = GetAmount2("E5", "E5", drPR("PersonID"))
            dr("YTDSSF") = GetAmount2("E7", "E7", drPR("PersonID"))
            dr("YTDPF") = GetAmount2("E8", "E8", drPR("PersonID"))
            dr("YTDPFC") = GetAmount2("A22", "A22", drPR("PersonID"))
            dr("YTDIncTax") = GetAmount3("", "", drPR("PersonID"))
            dr("WorkD") = GetTimeSheet("", "", drPR("PersonID"), "WorkD")
            dr("WorkD") += GetTimeSheet("", "", drPR("PersonID"), "HolidayPay")
            dr("WorkH") = GetTimeSheet("", "", drPR("PersonID"), "WorkH")
            dr("WorkM") = GetTimeSheet("", "", drPR("PersonID"), "WorkM")
            dr("OT1H") = GetTimeSheet("", "", drPR("PersonID"), "OT1H")
            dr("OT1M") = GetTimeSheet("", "", drPR("PersonID"), "OT1M")
            dr("OT2H") = GetTimeSheet("", "", drPR("PersonID"), "OT2H")
            dr("OT2M") = GetTimeSheet("", "", drPR("PersonID"), "OT2M")
            dr("OT3H") = GetTimeSheet("", "", drPR("PersonID"), "OT3H")
            dr("OT3M") = GetTimeSheet("", "", drPR("PersonID"), "OT3M")
            dr("OT4H") = GetTimeSheet("", "", drPR("PersonID"), "OT4H")
            dr("OT4M") = GetTimeSheet("", "", drPR("PersonID"), "OT4M")
            dr("OT5H") = GetTimeSheet("", "", drPR("PersonID"), "OT5H")
            dr("OT5M") = GetTimeSheet("", "", drPR("PersonID"), "OT5M")
            dr("OT6H") = GetTimeSheet("", "", drPR("PersonID"), "OT6H")
            dr("OT6M") = GetTimeSheet("", "", drPR("PersonID"), "OT6M")
            dr("ABD") = GetTimeSheet("", "", drPR("PersonID"), "AbsentD")
            dr("ABH") = GetTimeSheet("", "", drPR("PersonID"), "AbsentH")
            dr("ABM") = GetTimeSheet("", "", drPR("PersonID"), "AbsentM")
            dr("LED") = GetTimeSheet("", "", drPR("PersonID"), "LeaveDD")
            dr("LEH") = GetTimeSheet("", "", drPR("PersonID"), "LeaveDH")
            dr("LEM") = GetTimeSheet("", "", drPR("PersonID"), "LeaveDM")
            dr("LAH") = GetTimeSheet("", "", drPR("PersonID"), "LateH")
            dr("LAM") = GetTimeSheet("", "", drPR("PersonID"), "LateM")
            dr("ERH") = GetTimeSheet("", "", drPR("PersonID"), "EarlyH")
            dr("ERM") = GetTimeSheet("", "", drPR("PersonID"), "EarlyM")
            dtPayment.Rows.Add(dr)
        Next
        XtraProgressBar1.Visible = False
    End Sub

End Class
