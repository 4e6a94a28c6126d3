Option Compare Text
Imports System.Data.SqlClient
Imports System.Globalization
Partial Public Class frmTranserLoan
    Inherits System.Windows.Forms.Form

    Private Function PersonCodeLiteral(ByVal text As String, ByRef literal As String) As Boolean
        Dim code As Decimal
        If Not Decimal.TryParse(text, NumberStyles.AllowLeadingWhite Or NumberStyles.AllowTrailingWhite Or NumberStyles.AllowLeadingSign Or NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, code) Then
            Return False
        End If
        literal = code.ToString(CultureInfo.InvariantCulture)
        Return True
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim WhPerson As String
        If mccPayType.Text = "" Then
            MsgBox("เลือกรายการหักที่ต้องการโอนข้อมูล ")
            Exit Sub
        End If
        If Not chkNetLoan.Checked Then
            If chkInt.Checked Then
                If Trim(mccInt.Text) = "" Then
                    MsgBox("เลือกรายการหัก (ดอกเบี้ย) ที่ต้องการโอนข้อมูล ")
                    Exit Sub
                End If
            End If
        End If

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

                If txtPerson1.Text <> "" And txtPerson2.Text <> "" Then
                    Dim personFrom As String = ""
                    Dim personTo As String = ""
                    If Not PersonCodeLiteral(txtPerson1.Text, personFrom) Or Not PersonCodeLiteral(txtPerson2.Text, personTo) Then
                        MsgBox("รหัสพนักงานไม่ถูกต้อง")
                        Exit Sub
                    End If
                    WhGroup = WhGroup & "and PNT_Person.PersonCode >= " & personFrom & " and PNT_Person.PersonCode <= " & personTo & " "
                End If
            Case 3

                If Trim(cmbGroup.Text) <> "" Then
                    If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
                        Exit Sub
                    ElseIf cmbGroup.Value = 1 Then
                        WhGroup = WhGroup & " and cmb1Code >= '" & cmbLimit1.Value & "' and cmb1Code <= '" & cmbLimit2.Value & "'  "
                    ElseIf cmbGroup.Value = 2 Then
                        WhGroup = WhGroup & " and cmb2Code >= '" & cmbLimit1.Value & "' and cmb2Code <= '" & cmbLimit2.Value & "' "
                    ElseIf cmbGroup.Value = 3 Then
                        WhGroup = WhGroup & " and cmb3Code >= '" & cmbLimit1.Value & "' and cmb3Code <= '" & cmbLimit2.Value & "' "
                    ElseIf cmbGroup.Value = 4 Then
                        WhGroup = WhGroup & " and cmb4Code >= '" & cmbLimit1.Value & "' and cmb4Code <= '" & cmbLimit2.Value & "' "
                    ElseIf cmbGroup.Value = 5 Then
                        WhGroup = WhGroup & " and cmb5Code >= '" & cmbLimit1.Value & "' and cmb5Code <= '" & cmbLimit2.Value & "' "
                    ElseIf cmbGroup.Value = 6 Then
                        WhGroup = WhGroup & " and cmb6Code >= '" & cmbLimit1.Value & "' and cmb6Code <= '" & cmbLimit2.Value & "' "
                    End If
                End If
        End Select
        WhPerson = "   in  " & _
    "(SELECT DISTINCT PNT_Person.PersonID FROM " & _
    "        PRT_DataPay INNER JOIN " & _
    "                     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
    "   PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" & _
    "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
    "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" & _
    "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
    "        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
    " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
    " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
    "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
    "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
    "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
    "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
    "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
    "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID" & _
    " Where " & WhereUser & WhGroup & WhereCompany & WherePersonStatus1 & _
               " ) "

        If ChkCust = "ssup" Then
            If chkNetLoan.Checked Then
                sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) " & _
                        "SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear , " & _
                        " IncomeAuto, PayLoan as AmountMoney FROM  PRT_TmpLoan  " & _
                        "where PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                         "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                        "' and LPeriod =  '" & cmbPeriod.Text & _
                                                        "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                        "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                              "  and  AmountYear = '" & ccmYear1.Value.Year & "' and   IncomeAuto  = '" & mccPayType.Value & "' )   and PRT_TmpLoan.PersonId " & WhPerson
                cmdExecute(sqlStr)
                If ErrDes <> "" Then
                    MsgBox(ErrDes)
                End If
                sqlStr = "update PRT_Amount set  AmountMoney = PayLoan From PRT_Amount , PRT_TmpLoan Where  " & _
                         "  PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND " & _
                         " PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod " & _
                         " and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                          "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                         "' and LPeriod =  '" & cmbPeriod.Text & _
                        "' and PRT_Amount.IncomeAuto  = '" & mccPayType.Value & _
                                                         "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                         "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                               "  and  AmountYear = " & ccmYear1.Value.Year & " and   IncomeAuto  = '" & mccPayType.Value & "' ) and PRT_TmpLoan.Personid  " & WhPerson
                cmdExecute(sqlStr)
                If ErrDes <> "" Then
                    MsgBox(ErrDes)
                End If
            Else
                If chkInt.Checked Or Trim(mccInt.Text) = "" Then

                    sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) " & _
                            "SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear , " & _
                            " IncomeAuto, PayLoan as AmountMoney FROM  PRT_TmpLoan  " & _
                            "where PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                             "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                            "' and LPeriod =  '" & cmbPeriod.Text & _
                                                            "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                            "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                  "  and  AmountYear = '" & ccmYear1.Value.Year & "' and   IncomeAuto  = '" & mccPayType.Value & "' )   and PRT_TmpLoan.PersonId " & WhPerson
                    cmdExecute(sqlStr)
                    If ErrDes <> "" Then
                        MsgBox(ErrDes)
                    End If

                    If Trim(mccInt.Text) <> "" Then
                        sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) " & _
                                "SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear , " & _
                                " IncomeAutoInt, 0  as AmountMoney FROM  PRT_TmpLoan  " & _
                                "where PayCharge >= 0 and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                                 "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                                "' and LPeriod =  '" & cmbPeriod.Text & _
                                                                "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                                "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                      "  and  AmountYear = '" & ccmYear1.Value.Year & "' and   IncomeAuto  = '" & mccInt.Value & "' )   and PRT_TmpLoan.PersonId " & WhPerson
                        cmdExecute(sqlStr)
                        If ErrDes <> "" Then
                            MsgBox(ErrDes)
                        End If
                    End If
                Else
                    sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) " & _
                            "SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear , " & _
                            " IncomeAuto, PayAmount as AmountMoney FROM  PRT_TmpLoan  " & _
                            "where PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                             "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                            "' and LPeriod =  '" & cmbPeriod.Text & _
                                                            "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                            "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                  "  and  AmountYear = '" & ccmYear1.Value.Year & "' and   IncomeAuto  = '" & mccPayType.Value & "' )   and PRT_TmpLoan.PersonId " & WhPerson
                    cmdExecute(sqlStr)
                    If ErrDes <> "" Then
                        MsgBox(ErrDes)
                    End If

                    sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) " & _
                            "SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear , " & _
                            " IncomeAutoInt, PayCharge  as AmountMoney FROM  PRT_TmpLoan  " & _
                            "where PayCharge >= 0 and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                             "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                            "' and LPeriod =  '" & cmbPeriod.Text & _
                                                            "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                            "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                  "  and  AmountYear = '" & ccmYear1.Value.Year & "' and   IncomeAuto  = '" & mccInt.Value & "' )   and PRT_TmpLoan.PersonId " & WhPerson
                    cmdExecute(sqlStr)
                    If ErrDes <> "" Then
                        MsgBox(ErrDes)
                    End If
                End If


                If chkInt.Checked Then
                    sqlStr = "update PRT_Amount set  AmountMoney = PayLoan From PRT_Amount , PRT_TmpLoan Where  " & _
                         "  PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND " & _
                         " PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod " & _
                         " and PRT_Amount.IncomeAuto  = '" & mccPayType.Value & "' and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                          "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                         "' and LPeriod =  '" & cmbPeriod.Text & _
                        "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                         "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                               "  and  AmountYear = " & ccmYear1.Value.Year & " and   IncomeAuto  = '" & mccPayType.Value & "' ) and PRT_TmpLoan.Personid  " & WhPerson
                    cmdExecute(sqlStr)
                    sqlStr = "update PRT_Amount set  AmountMoney = 0 From PRT_Amount , PRT_TmpLoan Where  " & _
                         "  PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND " & _
                         " PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod " & _
                         "  and PRT_Amount.IncomeAuto = '" & mccInt.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                          "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                         "' and LPeriod =  '" & cmbPeriod.Text & _
                        "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                         "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                               "  and  AmountYear = " & ccmYear1.Value.Year & " and   IncomeAuto  = '" & mccInt.Value & "' ) and PRT_TmpLoan.Personid  " & WhPerson
                    cmdExecute(sqlStr)
                Else
                    sqlStr = "update PRT_Amount set  AmountPeriod = LPeriod , AmountMonth =  LMonth , AmountYear = LYear ," & _
                             " PRT_Amount.IncomeAuto = PRT_TmpLoan.IncomeAuto ," & _
                             " AmountMoney = PayAmount From PRT_Amount , PRT_TmpLoan Where  " & _
                             "  PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND " & _
                             " PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod " & _
                             "AND     PRT_TmpLoan.IncomeAuto = PRT_Amount.IncomeAuto " & _
                             " and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                              "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                             "' and LPeriod =  '" & cmbPeriod.Text & _
                                                             "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                             "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                   "  and  AmountYear = " & ccmYear1.Value.Year & " and   IncomeAuto  = '" & mccPayType.Value & "' ) and PRT_TmpLoan.Personid  " & WhPerson
                    cmdExecute(sqlStr)
                    sqlStr = "update PRT_Amount set  AmountMoney = PayCharge From PRT_Amount , PRT_TmpLoan Where  " & _
                             "  PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND " & _
                             " PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod " & _
                             "  and PRT_Amount.IncomeAuto = '" & mccInt.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                              "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                             "' and LPeriod =  '" & cmbPeriod.Text & _
                                                             "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                             "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                   "  and  AmountYear = " & ccmYear1.Value.Year & " and   IncomeAuto  = '" & mccInt.Value & "' ) and PRT_TmpLoan.Personid  " & WhPerson
                    cmdExecute(sqlStr)

                End If

            End If

        Else
            If chkNetLoan.Checked Then
                sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) " & _
                       "SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear , " & _
                       " IncomeAuto, PayAmount as AmountMoney FROM  PRT_TmpLoan  " & _
                         "where PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                             "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                            "' and LPeriod =  '" & cmbPeriod.Text & _
                                                            "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                            "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                  "  and  AmountYear = '" & ccmYear1.Value.Year & "' and   IncomeAuto  = '" & mccPayType.Value & "' )   and PRT_TmpLoan.PersonId " & WhPerson
                cmdExecute(sqlStr)
                If ErrDes <> "" Then
                    MsgBox(ErrDes)
                End If
                sqlStr = "update PRT_Amount set  AmountMoney = PayAmount From PRT_Amount , PRT_TmpLoan Where  " & _
                         "  PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND " & _
                         " PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod " & _
                         " and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                          "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                         "' and LPeriod =  '" & cmbPeriod.Text & _
                        "' and PRT_Amount.IncomeAuto  = '" & mccPayType.Value & _
                                                         "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                         "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                               "  and  AmountYear = " & ccmYear1.Value.Year & " and   IncomeAuto  = '" & mccPayType.Value & "' ) and PRT_TmpLoan.Personid  " & WhPerson
                cmdExecute(sqlStr)
                If ErrDes <> "" Then
                    MsgBox(ErrDes)
                End If
            Else
                If chkInt.Checked Or Trim(mccInt.Text) = "" Then

                    sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) " & _
                           "SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear , " & _
                           " IncomeAuto, PayAmount as AmountMoney FROM  PRT_TmpLoan  " & _
                             "where PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                                 "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                                "' and LPeriod =  '" & cmbPeriod.Text & _
                                                                "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                                "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                      "  and  AmountYear = '" & ccmYear1.Value.Year & "' and   IncomeAuto  = '" & mccPayType.Value & "' )   and PRT_TmpLoan.PersonId " & WhPerson
                    cmdExecute(sqlStr)
                    If ErrDes <> "" Then
                        MsgBox(ErrDes)
                    End If

                    If Trim(mccInt.Text) <> "" Then

                        sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) " & _
                                "SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear , " & _
                                " IncomeAutoInt, 0  as AmountMoney FROM  PRT_TmpLoan  " & _
                                "where PayCharge >= 0 and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                                 "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                                "' and LPeriod =  '" & cmbPeriod.Text & _
                                                                "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                                "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                      "  and  AmountYear = '" & ccmYear1.Value.Year & "' and   IncomeAuto  = '" & mccInt.Value & "' )   and PRT_TmpLoan.PersonId " & WhPerson
                        cmdExecute(sqlStr)
                        If ErrDes <> "" Then
                            MsgBox(ErrDes)
                        End If
                    End If
                Else

                    sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) " & _
                            "SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear , " & _
                            " IncomeAuto, PayLoan as AmountMoney FROM  PRT_TmpLoan  " & _
                            "where PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                             "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                            "' and LPeriod =  '" & cmbPeriod.Text & _
                                                            "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                            "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                  "  and  AmountYear = '" & ccmYear1.Value.Year & "' and   IncomeAuto  = '" & mccPayType.Value & "' )   and PRT_TmpLoan.PersonId " & WhPerson
                    cmdExecute(sqlStr)
                    If ErrDes <> "" Then
                        MsgBox(ErrDes)
                    End If

                    sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) " & _
                            "SELECT     PersonID,  LPeriod as AmountPeriod , LMonth as AmountMonth ,   LYear as AmountYear , " & _
                            " IncomeAutoInt, PayCharge  as AmountMoney FROM  PRT_TmpLoan  " & _
                            "where PayCharge >= 0 and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                             "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                            "' and LPeriod =  '" & cmbPeriod.Text & _
                                                            "' and PersonId Not In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                            "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                  "  and  AmountYear = '" & ccmYear1.Value.Year & "' and   IncomeAuto  = '" & mccInt.Value & "' )   and PRT_TmpLoan.PersonId " & WhPerson
                    cmdExecute(sqlStr)
                    If ErrDes <> "" Then
                        MsgBox(ErrDes)
                    End If
                End If
                If chkInt.Checked Or Trim(mccInt.Text) = "" Then
                    sqlStr = "update PRT_Amount set  AmountMoney = PayAmount From PRT_Amount , PRT_TmpLoan Where  " & _
                         "  PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND " & _
                         " PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod " & _
                         " and PRT_Amount.IncomeAuto  = '" & mccPayType.Value & "' and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                          "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                         "' and LPeriod =  '" & cmbPeriod.Text & _
                        "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                         "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                               "  and  AmountYear = " & ccmYear1.Value.Year & " and   IncomeAuto  = '" & mccPayType.Value & "' ) and PRT_TmpLoan.Personid  " & WhPerson
                    cmdExecute(sqlStr)
                    sqlStr = "update PRT_Amount set  AmountMoney = 0 From PRT_Amount , PRT_TmpLoan Where  " & _
                         "  PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND " & _
                         " PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod " & _
                         "  and PRT_Amount.IncomeAuto = '" & mccInt.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                          "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                         "' and LPeriod =  '" & cmbPeriod.Text & _
                        "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                         "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                               "  and  AmountYear = " & ccmYear1.Value.Year & " and   IncomeAuto  = '" & mccInt.Value & "' ) and PRT_TmpLoan.Personid  " & WhPerson
                    cmdExecute(sqlStr)
                Else
                    sqlStr = "update PRT_Amount set  AmountPeriod = LPeriod , AmountMonth =  LMonth , AmountYear = LYear ," & _
                             " PRT_Amount.IncomeAuto = PRT_TmpLoan.IncomeAuto ," & _
                             " AmountMoney = PayLoan From PRT_Amount , PRT_TmpLoan Where  " & _
                             "  PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND " & _
                             " PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod " & _
                             "AND     PRT_TmpLoan.IncomeAuto = PRT_Amount.IncomeAuto " & _
                             " and PRT_TmpLoan.IncomeAuto = '" & mccPayType.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                              "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                             "' and LPeriod =  '" & cmbPeriod.Text & _
                                                             "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                             "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                    "  and  AmountYear = " & ccmYear1.Value.Year & " and   IncomeAuto  = '" & mccPayType.Value & "' ) and PRT_TmpLoan.Personid  " & WhPerson
                    cmdExecute(sqlStr)
                    sqlStr = "update PRT_Amount set  AmountMoney = PayCharge From PRT_Amount , PRT_TmpLoan Where  " & _
                             "  PRT_TmpLoan.PersonID = PRT_Amount.PersonID AND PRT_TmpLoan.LYear = PRT_Amount.AmountYear AND " & _
                             " PRT_TmpLoan.LMonth = PRT_Amount.AmountMonth AND PRT_TmpLoan.LPeriod = PRT_Amount.AmountPeriod " & _
                             "  and PRT_Amount.IncomeAuto = '" & mccInt.Value & "' and LYear = '" & ccmYear1.Value.Year & _
                                                              "' and LMonth = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
                                                             "' and LPeriod =  '" & cmbPeriod.Text & _
                                                             "' and PRT_TmpLoan.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & cmbPeriod.Text & _
                                                             "' and  AmountMonth =  '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                                                                    "  and  AmountYear = " & ccmYear1.Value.Year & " and   IncomeAuto  = '" & mccInt.Value & "' ) and PRT_TmpLoan.Personid  " & WhPerson
                    cmdExecute(sqlStr)
                End If

            End If
        End If
        If ErrDes <> "" Then
            MsgBox(ErrDes)
            Exit Sub
        Else
            MsgBox("บันทึกเรียบร้อย")
        End If

        sqlStr = "Update WFP_PersonLoanDetail set StatusPayComplete = 1 from WFP_PersonLoanDetail  , WFP_PersonLoan " & _
                  "  WHERE   WFP_PersonLoanDetail.PersonLoan_ID =  WFP_PersonLoan.PersonLoan_ID  " & _
                  "and StatuspayPeriod = 0 and WFP_PersonLoanDetail.PayDate >= '" & ConvertDate(ccb1.Value) & "' " & _
                  "  and WFP_PersonLoanDetail.PayDate <= '" & ConvertDate(ccb2.Value) & "' " & _
                   "  And WFP_PersonLoan.Person_ID  " & WhPerson

        cmdExecute(sqlStr)
        If ErrDes <> "" Then
            MsgBox(ErrDes)
        End If

        sqlStr = "Update WFP_PersonLoan set StatusLoan_Pay  = 1 from WFP_PersonLoanDetail  , WFP_PersonLoan " & _
                  "  WHERE   WFP_PersonLoanDetail.PersonLoan_ID =  WFP_PersonLoan.PersonLoan_ID  " & _
                  "and PayRemain = 0  and WFP_PersonLoanDetail.PayDate >= '" & ConvertDate(ccb1.Value) & "' " & _
                  "  and WFP_PersonLoanDetail.PayDate <= '" & ConvertDate(ccb2.Value) & "' " & _
                   "  And WFP_PersonLoan.Person_ID  " & WhPerson
        cmdExecute(sqlStr)
        If ErrDes <> "" Then
            MsgBox(ErrDes)
        End If
    End Sub


End Class
