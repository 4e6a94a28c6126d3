Option Compare Text


Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

#Region "InsertReportTaxAO"
    Sub InsertReportTaxAO()
        Dim Sup2 As String = ""
        Dim Sub2 As String = ""
        Dim Sel2 As String = ""

        Dim adoRecord As New Mydata(adoConn)
        Dim ds As New DataSet
        Dim adoRecordE As New Mydata(adoConn)
        Dim DS5 As New DataSet
        Dim Da5 As New Mydata(adoConn)
        Dim ds4 As New DataSet
        Dim Da4 As New Mydata(adoConn)
        Dim ds6 As New DataSet
        Dim Da3 As New Mydata(adoConn)
        Dim ds3 As New DataSet
        Dim Da2 As New Mydata(adoConn)
        Dim ds2 As New DataSet
        Dim r As DataRow
        Dim r3 As DataRow
        Dim r4 As DataRow
        Dim Dv3 As DataView
        Dim Dv2 As DataView

        Dim tmproperty(2) As Long

        'ลบตาราง temp
        cExecute = New connExecute
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax " & _
        " where personid in (select personid from PNT_Person where companyid = " & CompanyID & ") "
        With cExecute
            .sqlStr = cmdsqlStr
            .cmdConnection()
            .Transaction()
            .ExecuteNonQuery()
            .Commit()
        End With

        Dim Sup3 As String
        Dim RD As Double
        Dim IncTax As Double
        Dim dv4 As DataView
        Dim dv5 As DataView

        Sup3 = " And PRT_Payment.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID " & _
"FROM         PRT_DataPay INNER JOIN " & _
"                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
"   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
" COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
"    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
"  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
"       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
" PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
" PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
"    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
" PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
" PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
"    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
"  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
"  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
"Where  PRT_Datapay.ChkTax = 1  and  " & WhereUser & WhereCompany & Wh & " ) "


        If cmbOrd.Text <> "" Then
            Select Case cmbOrd.SelectedIndex
                Case 0
                    Sup2 = " Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    Sel2 = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  "
                    Sub2 = " Order by PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                Case 1
                    Sup2 = " Group by  IdentityID , PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    Sel2 = " sum(Amount) as AmountA  ,IdentityID ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Sub2 = " Order by  IdentityID , PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                Case 2
                    Sup2 = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    Sel2 = "sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code ,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Sub2 = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                Case 3
                    Sup2 = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    Sel2 = "sum(Amount) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Sub2 = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                Case 4
                    Sup2 = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    Sel2 = " sum(Amount) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Sub2 = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                Case 5
                    Sup2 = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    Sel2 = " sum(Amount) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Sub2 = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                Case 6
                    Sup2 = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    Sel2 = " sum(Amount) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Sub2 = " Order  by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                Case 7
                    Sup2 = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "
                    Sel2 = " sum(Amount) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID "
                    Sub2 = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID "

            End Select

            sqlstr = " SELECT " & Sel2 & _
            "   FROM         PRT_Payment INNER JOIN " & _
            "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
            "                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
            "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
            "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
            "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
            "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
            "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
            "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
            " where PR_ConfigIncome.ID_Company = " & CompanyID & _
            "   and PRT_payment.PayYear = '" & TYY & "' " & _
            " and (NoTawi50 = 0 or NoTawi50 is null ) and " & _
            "  (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
            "  or Prt_Payment.IncomeAuto =  'A19'  )) " & _
            " and IncomeType = 'A'  " & Sup3 & _
            "" & WhereCompany & Sup2 & Sub2
        Else
            Select Case Ord
                Case 1
                    sqlstr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  " & _
                        "FROM         PRT_Payment INNER JOIN " & _
                        "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                        "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID " & _
                        "INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                        "INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                        " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                        "     and PRT_payment.PayYear = '" & TYY & "' " & _
                        "and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                        "and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                        "  or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & Sup3 & WhereCompany & _
                        "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 2
                    sqlstr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  " & _
                        "FROM         PRT_Payment INNER JOIN " & _
                        "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                        "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID " & _
                        "INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                        "INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                        " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                        "      and PRT_payment.PayYear = '" & TYY & "' " & _
                          "  and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                        "and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                        "  or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & Sup3 & WhereCompany & _
                        "   Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 3
                    sqlstr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  " & _
                        "FROM         PRT_Payment INNER JOIN " & _
                        "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                        "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID " & _
                        "INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                        "INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                        " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                        "    and PRT_payment.PayYear = '" & TYY & "'" & _
                        "  and (NoTawi50 = 0 or NoTawi50 is null )  " & _
                        "and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                        "  or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & Sup3 & WhereCompany & _
                         "   Group by  PNM_Cmb2.Cmb2Code ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 4
                    sqlstr = " SELECT sum(Amount) as AmountA  , PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  " & _
                        "FROM         PRT_Payment INNER JOIN " & _
                        "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                        "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID " & _
                        "INNER JOIN " & _
                        " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                        "INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                        " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                        "     and PRT_payment.PayYear = '" & TYY & "'" & _
                        " and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                        "and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                        "  or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & Sup3 & WhereCompany & _
                        "   Group by  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
                Case 5
                    sqlstr = " SELECT sum(Amount) as AmountA  , IdentityID, PNT_Person.PersonCode ,IDAllwSect , PNT_Person.PersonID  " & _
                        "FROM         PRT_Payment INNER JOIN " & _
                        "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN " & _
                        "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID " & _
                        "INNER JOIN " & _
                        " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
                        "INNER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " & _
                    " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                        "      and PRT_payment.PayYear = '" & TYY & "'" & _
                        "    and (NoTawi50 = 0 or NoTawi50 is null )" & _
                        " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                        "  or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & Sup3 & _
                        "   Group by   IdentityID ,  PNT_Person.PersonCode , IDAllwSect , Pnt_Person.PersonID   " & TmpOrder
            End Select

        End If

        Try
            ds4.Tables("PaymentTaxA").Clear()
        Catch ex As Exception
        End Try
        Da5.GetDataset(ds4, sqlstr, "PaymentTaxA")

        '----------------รับจาก A -----------------------------
        Dv3 = New DataView(ds4.Tables("PaymentTaxA"))

        'ลดหย่อน เบี้ยประกันชีวิต เอาค่าที่มากที่สุดยอดสะสมไม่เกิน 100,000--------------
        sqlstr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  " & _
                            "FROM PRT_Payment INNER JOIN " & _
                            "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                            "where PR_ConfigIncome.ID_Company = " & CompanyID & _
                            "   and PRT_payment.PayYear = '" & TYY & "'" & _
                            "    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & _
                            Sup3 & _
                        " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
        Try
            ds3.Tables("PaymentTaxT1").Clear()
        Catch ex As Exception
        End Try

        Da3.GetDataset(ds3, sqlstr, "PaymentTaxT1")

        dv4 = New DataView(ds3.Tables("PaymentTaxT1"))

        'ลดหย่อน เบี้ยประกันสุขภาพ เอาค่าที่มากที่สุด  ยอดสะสมไม่เกิน 15000-----------------
        sqlstr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  " & _
                            "FROM PRT_Payment INNER JOIN " & _
                            "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                            "where PR_ConfigIncome.ID_Company = " & CompanyID & _
                            "   and PRT_payment.PayYear = '" & TYY & "'" & _
                            " and   PRT_Payment.IncomeAuto = 'E6' " & _
                            Sup3 & _
                        " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
        Try
            ds2.Tables("PaymentTaxT2").Clear()
        Catch ex As Exception
        End Try

        Da2.GetDataset(ds2, sqlstr, "PaymentTaxT2")

        dv5 = New DataView(ds2.Tables("PaymentTaxT2"))

        RD = 0
        IncTax = 0
        '-------------------------------------------------------------------------

        tmproperty(0) = 0
        tmproperty(1) = 0
        tmproperty(2) = 0

        tmproperty(0) = ds4.Tables("PaymentTaxA").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        For Each r In ds4.Tables("PaymentTaxA").Rows
            System.Windows.Forms.Application.DoEvents()

            tmproperty(1) = tmproperty(1) + 1

            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(tmproperty(1) / tmproperty(0) * 100)
                XtraProgressBar1.TextBegin = r("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep()
            End If

            RD = r("AmountA")

            If r("IDAllwSect") = "4010" Then

                sqlstr = "SELECT sum(Amount) as AmountComTax ,PersonID ,IDAllwSect  " & _
                            "FROM PRT_Payment INNER JOIN " & _
                            "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                            "where PR_ConfigIncome.ID_Company = " & CompanyID & _
                            " " & _
                            " and PRT_payment.PayYear = '" & TYY & "' " & _
                        " and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                          " and PRT_Payment.IncomeAuto = 'A20'" & _
                    " and PRT_Payment.PersonID = " & r("PersonID") & Sup3 & _
                        " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "

                Try
                    DS5.Tables("AmountComTax").Clear()
                Catch ex As Exception
                End Try

                adoRecordE.GetDataset(DS5, sqlstr, "AmountComTax")
                If DS5.Tables("AmountComTax").Rows.Count > 0 Then
                End If

            End If

            '------------รายได้บางชนิดที่เราไม่ต้อง การคำนวณภาษี-----------------
            sqlstr = "SELECT sum(Amount) as AmountE ,PersonID ,IDAllwSect  " & _
                            "FROM PRT_Payment INNER JOIN " & _
                            "PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto " & _
                            "where PR_ConfigIncome.ID_Company = " & CompanyID & _
                            " " & _
                            "    and PRT_payment.PayYear = '" & TYY & "'" & _
                        " and   ChkTax = 1  and (NoTawi50 = 0 or NoTawi50 is null )  " & _
                        " and IncomeType = 'E' " & _
                        "  and PRT_Payment.PersonID = " & r("PersonID") & Sup3 & _
                        " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "

            Try
                ds6.Tables("PaymentTaxE").Clear()
            Catch ex As Exception
            End Try
            Da4.GetDataset(ds6, sqlstr, "PaymentTaxE")

            '----------------รับจาก E -----------------------------
            Dv2 = New DataView(ds6.Tables("PaymentTaxE"))

            Dv2.RowFilter = "IDAllwSect = '" & r("IDAllwSect") & "' "

            If Dv2.Count <> 0 Then
                RD = RD - Val(Dv2.Item(0).Row("AmountE") & "")
            End If

            IncTax = 0

            If r("IDAllwSect") & "" = "4012" Then

                dv5.RowFilter = "PersonID= '" & r("PersonID") & "' "
                If dv5.Count <> 0 Then
                    IncTax = Val(dv5.Item(0).Row("IncTax") & "")
                End If

            Else
                dv4.RowFilter = "PersonID = '" & r("PersonID") & "' "
                If dv4.Count <> 0 Then
                    IncTax = Val(dv4.Item(0).Row("IncTax") & "")
                End If

            End If

            If r("IDAllwSect") = "4012" And RD = 0 Then

            Else

                cExecute = New connExecute
                With cExecute
                    .BeginTransaction()
                    Try
                        cmdsqlStr = "insert into PRT_TmpReportTax " & _
                        "(AllwType1A ,AllwType2A,AllwType3A,AllwType4A ," & _
                         "PersonID , IDAllwSect,IncTax ) " & _
                         "values( ?,?,?,?,?,?,?)  "
                        .sqlStr = cmdsqlStr
                        .cmdConnection()
                        .sqlParameter_Value("@p1", "DO", RD)
                        .sqlParameter_Value("@p2", "DO", 0)
                        .sqlParameter_Value("@p3", "DO", 0)
                        .sqlParameter_Value("@p4", "DO", 0)
                        .sqlParameter_Value("@p5", "NM", r("PersonID"))
                        .sqlParameter_Value("@p6", "NV", r("IDAllwSect"))
                        .sqlParameter_Value("@p7", "DO", IncTax)
                        .Transaction()
                        .ExecuteNonQuery()
                        .Commit()

                    Catch ex As Exception
                        .Rollback()
                        XtraProgressBar1.Visible = False
                        Throw
                    End Try
                End With

            End If
            RD = 0
        Next
        XtraProgressBar1.Visible = False
    End Sub
#End Region

End Class
