Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports System.Data.OleDb

Partial Public Class frmDiskBankRet
    Inherits System.Windows.Forms.Form

    Friend WithEvents Cal As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents cldSent As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents cmbInputType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOutputType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAdviceForm As System.Windows.Forms.ComboBox
    Friend WithEvents MccConfigReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Dim WhGroupNoCom As String
    Dim ComName() As String
    Dim ComID() As Integer
    Dim ComAcc() As String
    Dim ComAmount() As Double
    Dim ComBankcode() As String
    Dim ComBankNameType() As String
    Dim daOthcom As New Mydata(adoConn)
    Dim dsOthcom As New DataSet
    Dim daFormatBank As New Mydata(adoConn)
    Dim dsFormatBank As New DataSet
    Dim daRecordBank As New Mydata(adoConn)
    Dim dsRecordBank As New DataSet
    Dim daConfigReportPR As New Mydata(adoConn)
    Dim dsConfigReportPR As New DataSet

    Dim TmpAmount As Double
    Dim TM, TP, TY As String
    Private Sub GetSum()
        Dim daSum As New Mydata(adoConn)
        Dim dsSum As New DataSet
        Dim drSum As DataRow
        Dim Col As Integer

        sqlStr = "" & _
                " select sum(PRT_Payment.Amount) as SumAmount " & _
                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial   where" & _
                "    PNt_Person.PersonId = Prt_Payment.PersonId and  " & _
                "Pnt_Person.PersonId = PRT_DataPay.PersonID and   " & _
                "PRT_DataPay.BanknameID = PRM_BankName.BankNameID and  " & _
                "PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                "IncomeAuto = 'A0' and  " & _
                "Com_Company.ID_Company  = " & CompanyID & _
                "   and PR_ConfigCompany.id_company =  " & CompanyID & _
                " and PayPeriod = '" & TP & "' and PayTypeID = 'B'   and Amount > 0 and Paymonth = '" & _
                TM & "'  and PayYear = '" & TY & "'  " & WhGroup & _
                WhereCompany
        daSum.GetDataset(dsSum, sqlStr, "TSumAmount")
        TotalAmount = Val(daSum.DS_GetColum(Me, dsSum, "SumAmount", "TSumAmount") & "")
        dsSum.Clear()

        sqlStr = "select Count(PRT_Payment.PersonID) as SumEmp " & _
                " from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial   where" & _
                "    PNt_Person.PersonId = Prt_Payment.PersonId and  " & _
                "PNT_Person.CompanyID = PR_ConfigCompany.ID_company  and  " & _
                "Pnt_Person.PersonId = PRT_DataPay.PersonID and  " & _
                "Com_Company.ID_Company  = PNT_Person.CompanyID and   " & _
                "PRT_DataPay.BanknameID = PRM_BankName.BankNameID and  " & _
                "PNT_Person.InitialID = PNM_Initial.InitialID and  " & _
                "IncomeAuto = 'A0' and  " & _
                "Com_Company.ID_Company  = " & CompanyID & _
                "   and PR_ConfigCompany.id_company =  " & CompanyID & _
                " and PayPeriod = '" & TP & "' and PayTypeID = 'B'   and Amount > 0  and Paymonth = '" & _
                TM & "'  and PayYear = '" & TY & "'  " & WhGroup & _
                WhereCompany
        daSum.GetDataset(dsSum, sqlStr, "TSumEmp")
        TotalEmp = Val(daSum.DS_GetColum(Me, dsSum, "SumEmp", "TSumEmp") & "")
        dsSum.Clear()

        sqlStr = " SELECT     SUM(PRT_PaymentSite.Amount) AS SumAmount, PNT_Person.CompanyID, COM_Company.Company_NameT, PR_ConfigCompany.AccountCom, " & _
             "        PRM_BankName.BankNameCode , PRM_BankName.BankNameType " & _
            " FROM         COM_Company INNER JOIN  " & _
              "    PR_ConfigCompany ON COM_Company.ID_Company = PR_ConfigCompany.ID_Company INNER JOIN  " & _
              "                    PNT_Person INNER JOIN  " & _
              "                    PRT_PaymentSite ON PNT_Person.PersonID = PRT_PaymentSite.PersonID INNER JOIN " & _
              "    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                  "                    PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID INNER JOIN  " & _
                  "                    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID ON " & _
                  "COM_Company.ID_Company = PNT_Person.CompanyID INNER JOIN  " & _
                  "                    COM_Company COM_Company_1 ON " & _
                  "PRT_PaymentSite.CompanyID = COM_Company_1.ID_Company INNER JOIN  " & _
                  "                    PR_ConfigCompany PR_ConfigCompany_1 ON " & _
                  "COM_Company_1.ID_Company = PR_ConfigCompany_1.ID_Company" & _
            " where  " & _
                    "IncomeAuto = 'A0' and  " & _
                     "Com_Company.ID_Company  <> " & CompanyID & _
                    "   and PR_ConfigCompany.id_company <>  " & CompanyID & _
                    " and PayPeriod = '" & TP & _
                    "' and PayTypeID = 'B'   and Amount > 0 and Paymonth = '" & _
                    TM & "'  and PayYear = '" & TY & _
                    "'  " & _
                    WhGroupNoCom & _
                    "  and PRT_PaymentSite.CompanyID = " & CompanyID & _
           "  Group By Pnt_Person.companyid, COM_Company.Company_NameT , PR_ConfigCompany.AccountCom , BankNameCode , BankNameType "
        Try
            dsOthcom.Tables("OthCom").Clear()
        Catch ex As Exception

        End Try
        daOthcom.GetDataset(dsOthcom, sqlStr, "OthCom")


        Col = 0
        For Each drSum In dsOthcom.Tables("OthCom").Rows
            ComName(Col) = drSum("Company_NameT")
            ComID(Col) = drSum("CompanyID")
            ComAcc(Col) = drSum("AccountCom") & ""
            ComAmount(Col) = drSum("SumAmount")
            ComBankcode(Col) = drSum("BankNameCode") & ""
            ComBankNameType(Col) = drSum("BankNameType")
            TotalAmount += drSum("SumAmount")
            TotalEmp += 1
            Col += 1
        Next

    End Sub

    Public Function GetFCol(ByVal TmpF As String, ByVal TmpFE As String) As String

        Dim CH As Boolean
        TmpF = TmpF
        TmpFE = TmpFE

        CH = ((Trim(TmpF) <> "") And (Trim(TmpFE) <> ""))
        If CH = True Then
            Return TmpF & " , " & TmpFE
        Else
            CH = (Trim(TmpF) <> "")
            If CH = True Then
                Return TmpF
            Else
                Return TmpFE
            End If
        End If
    End Function

    Public Function GetCol() As String
        dsConfigReportPR.Clear()
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & MccConfigReport.Value & "  "
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            MsgBox("ตั้งค่ารายงานก่อน")
            Exit Function
        End If
        Dim dr1 As DataRow
        dr1 = dsConfigReportPR.Tables("ConfigReportPR").Rows(0)
        Return GetFCol(dr1("Column11field") & "", dr1("Column11fieldE") & "")
    End Function

    Public Function GetNetSalary() As Double
        Dim daSelAmount As New Mydata(adoConn)
        Dim dsSelAmount As New DataSet

        sqlStr = "select Sum(Amount * IncomeTypeNum) as SumAmount From  PR_ConfigIncome INNER JOIN " & _
    " PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto " & _
         " Where Personid = " & PersonID & " and PRT_Payment.IncomeAuto  in  ( " & TmpCol & " )" & _
        " and  PayPeriod = '" & TP & "' and Paymonth = '" & _
         TM & "'  and PayYear = '" & TY & "' and ID_Company = " & CompanyID & " "
        dsSelAmount.Clear()
        daSelAmount.GetDataset(dsSelAmount, sqlStr, "NetSalary")
        Return Val(daSelAmount.DS_GetColum(Me, dsSelAmount, "SumAmount", "NetSalary") & "")
    End Function
    Dim TmpCol As String
    Dim RecDate As String
    Private Sub GetLine()
        Dim drFormat As DataRow
        Dim TmpDataLong As Integer
        Dim TmpData As String
        Dim TmpTable As String
        Dim DataType As String
        Dim Fdecimal As String
        Dim FFormat As String
        Dim TypeYear As String
        Dim DataValidate As Object
        For Each drFormat In dsFormatBank.Tables("TFormatBank").Rows
            TmpDataLong = drFormat("FLenght")
            DataType = drFormat("DataType") & ""
            FFormat = Trim(drFormat("FFormat") & "")
            Fdecimal = Trim(drFormat("Fdecimal") & "")
            TypeYear = drFormat("TypeYear") & ""
            If drFormat("DataField") <> "-" Then
                If (drFormat("DataField") = "Amount") And (Trim(MccConfigReport.Text) <> "") Then
                    PersonID = drRecord("Personid")
                    TmpData = GetNetSalary()
                    TmpData = Mid(TmpData, 1, TmpDataLong)
                    TmpAmount = CDbl(TmpData)
                Else
                    TmpTable = drFormat("DataField")
                    TmpData = Trim(daRecordBank.DS_GetColum(Me, dsRecordBank, TmpTable, "TRecordBank") & "")
                    TmpData = Mid(TmpData, 1, TmpDataLong)
                    If drFormat("DataField") = "Amount" Then
                        TmpAmount = CDbl(TmpData)
                    End If

                End If
            End If


            If drFormat("DataVar") <> "-" Then
                DataValidate = daFormatBank.DS_GetColum(Me, dsFormatBank, "DataVar", "TFormatBank")
                If DataValidate = "SEQ" Then
                    TmpData = Trim(SEQ)
                ElseIf DataValidate = "PayDate" Then
                    Dim LocalNamePayDate As String

                    LocalNamePayDate = (System.Globalization.CultureInfo.CurrentCulture.Name)
                    If TypeYear = "C" Then
                        If LocalNamePayDate = "th-TH" Then

                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

                        End If
                    ElseIf LocalNamePayDate = "en-US" Then

                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                    End If
                    TmpData = Format(Cal.Value, daFormatBank.DS_GetColum(Me, dsFormatBank, "FFormat", "TFormatBank"))
                    TmpData = Format(Cal.Value, drFormat("FFormat"))

                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(LocalNamePayDate)

                ElseIf DataValidate = "RecDate" Then
                    Dim LocalNameRecDate As String

                    LocalNameRecDate = (System.Globalization.CultureInfo.CurrentCulture.Name)
                    If TypeYear = "C" Then
                        If LocalNameRecDate = "th-TH" Then

                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

                        End If
                    ElseIf LocalNameRecDate = "en-US" Then

                        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("th-TH")
                    End If
                    TmpData = Format(cldSent.Value, daFormatBank.DS_GetColum(Me, dsFormatBank, "FFormat", "TFormatBank"))
                    TmpData = Format(cldSent.Value, drFormat("FFormat"))

                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(LocalNameRecDate)
                ElseIf DataValidate = "Spaces" Then
                    TmpData = ""
                ElseIf DataValidate = "TotalEmp" Then
                    TmpData = Trim(TotalEmp)
                ElseIf DataValidate = "TotalAmount" Then
                    TmpData = Trim(TotalAmount)
                ElseIf DataValidate = "CompanyCode" Then
                    TmpData = CompanyCode
                ElseIf DataValidate = "BranchCode" Then
                    TmpData = BranchCode
                ElseIf DataValidate = "CodeSent" Then
                    If cldSent.Value <> Cal.Value Then
                        TmpData = "9"
                    Else
                        TmpData = " "
                    End If

                ElseIf DataValidate = "AccountCom" Then
                    TmpData = drRecord("AccountCom")
                    If Mid(TmpData, 1, 1) = "H" Then
                        TmpData = Mid(TmpData, 2, Len(TmpData))
                    End If
                ElseIf DataValidate = "BranchBankEmp" Then
                    TmpData = Mid(drRecord("AccountNo"), 1, 3)
                ElseIf DataValidate = "ReceiveAccount" Then
                    Dim bankCode
                    bankCode = drRecord("BankNameCode")
                    If bankCode = "028" Then
                        TmpData = Mid(drRecord("AccountNo"), 3, 5) & Mid(drRecord("AccountNo"), 9, 6)
                    ElseIf bankCode = "030" Then
                        TmpData = Mid(drRecord("AccountNo"), 5, Len(drRecord("AccountNo")))
                    ElseIf ((bankCode = "031") OrElse (bankCode = "008")) Then
                        TmpData = Mid(drRecord("AccountNo"), 2, Len(drRecord("AccountNo")))
                    Else
                        TmpData = drRecord("AccountNo")

                    End If

                ElseIf DataValidate = "ReceiveBranch" Then
                    If drRecord("BankNameType") = "T" Then
                        If drRecord("BankNameCode") = "012" Then
                            TmpData = "0" & Mid(drRecord("AccountNo"), 1, 3)
                        Else

                            TmpData = Mid(drRecord("AccountNo"), 1, 4)
                        End If
                    Else
                        TmpData = "0001"
                    End If
                ElseIf DataValidate = "InputType" Then
                    TmpData = Mid(cmbInputType.Text, 1, 1)

                ElseIf DataValidate = "OutputType" Then
                    TmpData = Mid(cmbOutputType.Text, 1, 1)
                ElseIf DataValidate = "AdviceForm" Then
                    TmpData = Mid(cmbAdviceForm.Text, 1, 1)

                End If
            End If

            If drFormat("DataFix") <> "-" Then
                TmpData = drFormat("DataFix") & ""
            End If
            If Fdecimal = "T" Then
                TmpData = CDbl(Format(Val(TmpData), "0.00")) * 100


            ElseIf ((drFormat("DataType") = "N") And (drFormat("FDot") = "Y")) Then
                TmpData = Format(Val(TmpData), "0.00")
            End If
            If DataType <> "D" Then
                Select Case FFormat
                    Case "0"
                        If (drFormat("Near") & "" = "L") Then
                            TmpData = Trim(TmpData) & WriteZero(TmpDataLong - Len(Trim(TmpData)))
                        ElseIf (drFormat("Near") & "" = "R") Then
                            TmpData = WriteZero(TmpDataLong - Len(Trim(TmpData))) & Trim(TmpData)
                        ElseIf Len(Trim(TmpData)) <> TmpDataLong Then
                            TmpData = Mid(TmpData, 1, drFormat("Near") - 1) & FFormat & Mid(TmpData, drFormat("Near"), Len(TmpData))
                        End If
                    Case ""
                        If (drFormat("Near") & "" = "L") Then
                            TmpData = Mid(TmpData & Space(TmpDataLong), 1, TmpDataLong)
                        ElseIf (drFormat("Near") & "" = "R") Then
                            TmpData = Space(Math.Max(0, TmpDataLong - Len(TmpData))) & TmpData
                        End If
                End Select
            End If

            Line = Line & TmpData & Trim(drFormat("FDelimitd") & "")

            daFormatBank.DS_MoveNext(Me, dsFormatBank, "TFormatBank")

        Next
        daFormatBank.DS_MoveFirst(Me, dsFormatBank, "TFormatBank")
    End Sub
    Dim PayDate As String
    Dim SEQ As Integer
    Dim TotalEmp As Integer
    Dim TotalAmount As Double
    Dim CompanyCode As String
    Dim BranchCode As String
    Dim CodeSent As String
    Dim BranchBankEmp As String
    Dim ReceiveAccount As String
    Dim ReceiveBranch As String
    Dim AccountCom As String
    Dim drRecord As DataRow
    Dim InputType As String
    Dim OutputType As String
    Dim AdviceForm As String
    Dim Line As String
    Dim PersonID As String

    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA.
    Public Function WriteZero(ByVal cnt As Integer)
        Dim Str As String = ""
        For i As Integer = 1 To cnt
            Str = Str & "0"
        Next
        Return Str
    End Function
End Class
