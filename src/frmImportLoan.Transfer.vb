Option Compare Text

Imports System.Data.SqlClient
Imports Janus.Windows.GridEX
Imports Microsoft.Office.Interop
Imports ClosedXML.Excel
Imports Tiger.Report
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmImportLoan
    Inherits System.Windows.Forms.Form

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        If mccPayType.Text = "" Then
            MsgBox("เลือกรายการหักที่ต้องการโอนข้อมูล ")
            Exit Sub
        End If
        If chkNetLoan.Checked = False Then
            If chkInt.Checked = True Then
                If Trim(mccInt.Text) = "" Then
                    MsgBox("เลือกรายการหัก (ดอกเบี้ย) ที่ต้องการโอนข้อมูล ")
                    Exit Sub
                End If
            End If
        End If

        Dim Ckstr As String

        WhGroup = ""
        If cmbPeriod.Text = "01" Then
            WhGroup = " and PRT_DataPay.Period1 = 1"
        ElseIf cmbPeriod.Text = "02" Then
            WhGroup = " and PRT_DataPay.Period2 = 1"
        ElseIf cmbPeriod.Text = "03" Then
            WhGroup = " and PRT_DataPay.Period3 = 1"
        ElseIf cmbPeriod.Text = "04" Then
            WhGroup = "and PRT_DataPay.Period4 = 1"
        ElseIf cmbPeriod.Text = "05" Then
            WhGroup = "and PRT_DataPay.Period5 = 1"
        Else
            WhGroup = "and PRT_DataPay.PeriodSP = 1 "
        End If

        Select Case CkValue
            Case 1
            Case 2

                If (txtPerson1.Text <> "") And (txtPerson2.Text <> "") Then

                    If Not IsDigitsOnly(Trim(txtPerson1.Text)) Or Not IsDigitsOnly(Trim(txtPerson2.Text)) Then
                        Exit Sub
                    End If

                    WhGroup = WhGroup + "and PNT_Person.PersonCode >= " & Trim(txtPerson1.Text) & " and PNT_Person.PersonCode <= " & Trim(txtPerson2.Text) & " "

                End If

            Case 3
                If (Trim(cmbGroup.Text) <> "") Then
                    If (Trim(cmbLimit1.Text) = "") Or (Trim(cmbLimit2.Text) = "") Then
                        Exit Sub
                    End If

                    Select Case cmbGroup.Value

                        Case 1
                            WhGroup = WhGroup + " and cmb1Code >= " & cmbLimit1.Value & " and cmb1Code <= " & cmbLimit2.Value & "  "
                        Case 2
                            WhGroup = WhGroup + " and cmb2Code >= " & cmbLimit1.Value & " and cmb2Code <= " & cmbLimit2.Value & " "
                        Case 3
                            WhGroup = WhGroup + " and cmb3Code >= " & cmbLimit1.Value & " and cmb3Code <= " & cmbLimit2.Value & " "
                        Case 4
                            WhGroup = WhGroup + " and cmb4Code >= " & cmbLimit1.Value & " and cmb4Code <= " & cmbLimit2.Value & " "
                        Case 5
                            WhGroup = WhGroup + " and cmb5Code >= " & cmbLimit1.Value & " and cmb5Code <= " & cmbLimit2.Value & " "
                        Case 6
                            WhGroup = WhGroup + " and cmb6Code >= " & cmbLimit1.Value & " and cmb6Code <= " & cmbLimit2.Value & " "
                    End Select
                End If


        End Select

        Ckstr = "   in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & (WhereUser & WhGroup & WhereCompany) & " ) "


        If chkNetLoan.Checked = True Then

            sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear ,  IncomeAuto, PayAmount as AmountMoney FROM  PRT_TmpLoan " & _
                        " where PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & (ccmYear1.Value.Year) & "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and LPeriod =  '" & cmbPeriod.Text & "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'  and  AmountYear = '" & (ccmYear1.Value.Year) & "' and   IncomeAuto  = '" & mccPayType.Value & "' )   and PRT_TmpLoan.PersonId " & Ckstr


            Call cmdExecute(sqlStr)

            If ErrDes <> "" Then
                MsgBox(ErrDes)
            End If

            sqlStr = "update PRT_Amount set  AmountMoney = PayAmount From PRT_Amount , PRT_TmpLoan Where    PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND  PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod  and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & (ccmYear1.Value.Year) & "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and LPeriod =  '" & cmbPeriod.Text & "' and PRT_Amount.IncomeAuto  = '" & mccPayType.Value & "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'  and  AmountYear = " & (ccmYear1.Value.Year) & " and   IncomeAuto  = '" & mccPayType.Value & "' ) and PRT_TmpLoan.Personid  " & Ckstr
            Call cmdExecute(sqlStr)
            If ErrDes <> "" Then
                MsgBox(ErrDes)
            End If

        Else

            If chkInt.Checked = True Or Trim(mccInt.Text) = "" Then

                sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear ,  IncomeAuto, PayAmount as AmountMoney FROM  PRT_TmpLoan " & _
                            " where PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & (ccmYear1.Value.Year) & "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and LPeriod =  '" & cmbPeriod.Text & "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'  and  AmountYear = '" & (ccmYear1.Value.Year) & "' and   IncomeAuto  = '" & mccPayType.Value & "' )   and PRT_TmpLoan.PersonId " & Ckstr

                Call cmdExecute(sqlStr)

                If ErrDes <> "" Then
                    MsgBox(ErrDes)
                End If
                If Trim(mccInt.Text) = "" Then

                Else

                    sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear ,  IncomeAutoInt, 0  as AmountMoney FROM  PRT_TmpLoan " & _
                               " where PayCharge >= 0 and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & (ccmYear1.Value.Year) & "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and LPeriod =  '" & cmbPeriod.Text & "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'  and  AmountYear = '" & (ccmYear1.Value.Year) & "' and   IncomeAuto  = '" & mccInt.Value & "' )   and PRT_TmpLoan.PersonId " & Ckstr

                    Call cmdExecute(sqlStr)

                    If ErrDes <> "" Then
                        MsgBox(ErrDes)
                    End If
                End If
            Else

                sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear ,  IncomeAuto, PayLoan as AmountMoney FROM  PRT_TmpLoan " & _
                            " where PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & (ccmYear1.Value.Year) & "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and LPeriod =  '" & cmbPeriod.Text & "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'  and  AmountYear = '" & (ccmYear1.Value.Year) & "' and   IncomeAuto  = '" & mccPayType.Value & "' )   and PRT_TmpLoan.PersonId " & Ckstr


                Call cmdExecute(sqlStr)

                If ErrDes <> "" Then
                    MsgBox(ErrDes)
                End If

                sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear ,  IncomeAutoInt, PayCharge  as AmountMoney FROM  PRT_TmpLoan " & _
                            " where PayCharge >= 0 and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & (ccmYear1.Value.Year) & "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and LPeriod =  '" & cmbPeriod.Text & "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'  and  AmountYear = '" & (ccmYear1.Value.Year) & "' and   IncomeAuto  = '" & mccInt.Value & "' )   and PRT_TmpLoan.PersonId " & Ckstr

                Call cmdExecute(sqlStr)

                If ErrDes <> "" Then
                    MsgBox(ErrDes)
                End If
            End If

            If chkInt.Checked = True Or Trim(mccInt.Text) = "" Then
                sqlStr = "update PRT_Amount set  AmountMoney = PayAmount From PRT_Amount , PRT_TmpLoan Where    PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND  PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod  and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & (ccmYear1.Value.Year) & "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and LPeriod =  '" & cmbPeriod.Text & "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'  and  AmountYear = " & (ccmYear1.Value.Year) & " and   IncomeAuto  = '" & mccPayType.Value & "' ) and PRT_TmpLoan.Personid  " & Ckstr

                Call cmdExecute(sqlStr)

                sqlStr = "update PRT_Amount set  AmountMoney = 0 From PRT_Amount , PRT_TmpLoan Where    PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND  PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod   and PRT_Amount.IncomeAuto = '" & mccInt.Value & "' and LYear = '" & (ccmYear1.Value.Year) & "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and LPeriod =  '" & cmbPeriod.Text & "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'  and  AmountYear = " & (ccmYear1.Value.Year) & " and   IncomeAuto  = '" & mccInt.Value & "' ) and PRT_TmpLoan.Personid  " & Ckstr

                Call cmdExecute(sqlStr)
            Else

                sqlStr = "update PRT_Amount set  AmountPeriod = LPeriod , AmountMonth =  LMonth , AmountYear = LYear , PRT_Amount.IncomeAuto = PRT_TmpLoan.IncomeAuto , AmountMoney = PayLoan From PRT_Amount , PRT_TmpLoan Where    PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND  PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod AND     PRT_TmpLoan.IncomeAuto = PRT_Amount.IncomeAuto  and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & (ccmYear1.Value.Year) & "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and LPeriod =  '" & cmbPeriod.Text & "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'  and  AmountYear = " & (ccmYear1.Value.Year) & " and   IncomeAuto  = '" & mccPayType.Value & "' ) and PRT_TmpLoan.Personid  " & Ckstr

                Call cmdExecute(sqlStr)

                sqlStr = "update PRT_Amount set  AmountMoney = PayCharge From PRT_Amount , PRT_TmpLoan Where    PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND  PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod   and PRT_Amount.IncomeAuto = '" & mccInt.Value & "' and LYear = '" & (ccmYear1.Value.Year) & "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and LPeriod =  '" & cmbPeriod.Text & "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'  and  AmountYear = " & (ccmYear1.Value.Year) & " and   IncomeAuto  = '" & mccInt.Value & "' ) and PRT_TmpLoan.Personid  " & Ckstr

                Call cmdExecute(sqlStr)
            End If

        End If


        If ErrDes <> "" Then
            MsgBox(ErrDes)
            Exit Sub
        Else
            MsgBox("บันทึกเรียบร้อย")
        End If

        sqlStr = "Update WFP_PersonLoanDetail set StatusPayComplete = 1 from WFP_PersonLoanDetail  , WFP_PersonLoan   WHERE   WFP_PersonLoanDetail.PersonLoan_ID =  WFP_PersonLoan.PersonLoan_ID  and StatuspayPeriod = 0 and WFP_PersonLoanDetail.PayDate >= '" & ConvertDate(ccb1.Value) & "'   and WFP_PersonLoanDetail.PayDate <= '" & ConvertDate(ccb2.Value) & "'   And WFP_PersonLoan.Person_ID  " & Ckstr

        Call cmdExecute(sqlStr)
        If ErrDes <> "" Then
            MsgBox(ErrDes)
        End If

        sqlStr = "Update WFP_PersonLoan set StatusLoan_Pay  = 1 from WFP_PersonLoanDetail  , WFP_PersonLoan   WHERE   WFP_PersonLoanDetail.PersonLoan_ID =  WFP_PersonLoan.PersonLoan_ID  and PayRemain = 0  and WFP_PersonLoanDetail.PayDate >= '" & ConvertDate(ccb1.Value) & "'   and WFP_PersonLoanDetail.PayDate <= '" & ConvertDate(ccb2.Value) & "'   And WFP_PersonLoan.Person_ID  " & Ckstr

        Call cmdExecute(sqlStr)
        If ErrDes <> "" Then
            MsgBox(ErrDes)
        End If

    End Sub

    Private Function IsDigitsOnly(ByVal s As String) As Boolean
        If String.IsNullOrEmpty(s) Then
            Return False
        End If
        For Each c As Char In s
            If c < "0"c Or c > "9"c Then
                Return False
            End If
        Next
        Return True
    End Function
End Class
