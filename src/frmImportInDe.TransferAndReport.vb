Option Compare Text
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Globalization
Partial Public Class frmImportInDe
    Inherits System.Windows.Forms.Form

    Friend WithEvents mccReceiveType As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim sqlwhere As String
        If mccPayType.Text = "" And mccReceiveType.Text = "" Then
            MsgBox("เลือกรายการหักที่ต้องการโอนข้อมูล ")
            Exit Sub
        End If
        If MsgBox("ต้องการโอนข้อมูลรายหักการเบิกผ่าน Web ไปยัง รายการหัก " & mccPayType.Text, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Exit Sub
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
            Case 1  ' รายบุคคล
            Case 2  ' รายช่วง
                If txtPerson1.Text <> "" And txtPerson2.Text <> "" Then
                    Dim Person1 As Decimal
                    Dim Person2 As Decimal
                    If Not Decimal.TryParse(txtPerson1.Text, NumberStyles.Number, CultureInfo.InvariantCulture, Person1) Or _
                       Not Decimal.TryParse(txtPerson2.Text, NumberStyles.Number, CultureInfo.InvariantCulture, Person2) Then
                        Exit Sub
                    End If
                    WhGroup &= "and PNT_Person.PersonCode >= " & Person1.ToString(CultureInfo.InvariantCulture) & " and PNT_Person.PersonCode <= " & Person2.ToString(CultureInfo.InvariantCulture) & " "
                End If
            Case 3

                If Trim(cmbGroup.Text) <> "" Then
                    If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
                        Exit Sub
                    End If
                    Select Case cmbGroup.Value
                        Case 1
                            WhGroup &= " and cmb1Code >= '" & cmbLimit1.Value & "' and cmb1Code <= '" & cmbLimit2.Value & "'  "
                        Case 2
                            WhGroup &= " and cmb2Code >= '" & cmbLimit1.Value & "' and cmb2Code <= '" & cmbLimit2.Value & "' "
                        Case 3
                            WhGroup &= " and cmb3Code >= '" & cmbLimit1.Value & "' and cmb3Code <= '" & cmbLimit2.Value & "' "
                        Case 4
                            WhGroup &= " and cmb4Code >= '" & cmbLimit1.Value & "' and cmb4Code <= '" & cmbLimit2.Value & "' "
                        Case 5
                            WhGroup &= " and cmb5Code >= '" & cmbLimit1.Value & "' and cmb5Code <= '" & cmbLimit2.Value & "' "
                        Case 6
                            WhGroup &= " and cmb6Code >= '" & cmbLimit1.Value & "' and cmb6Code <= '" & cmbLimit2.Value & "' "
                    End Select
                End If
        End Select

        sqlwhere = "   in  " & _
        " (SELECT DISTINCT PNT_Person.PersonID " & _
        "FROM         PRT_DataPay INNER JOIN " & _
        "                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
        "    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
        " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
        "     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
        "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
        "        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
        " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
        " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
        "     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
        " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
        " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
        "     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
        "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
        "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & WhGroup & WhereCompany & " ) "


        Dim PayID As String
        Dim PeriodText As String = cmbPeriod.Text.Replace("'", "''")

        If mccPayType.Text = "" Then
            PayID = mccReceiveType.Value
        Else
            PayID = mccPayType.Value
        End If

        sqlStr = "Insert into PRT_Amount ( PersonID, AmountPeriod, AmountMonth, AmountYear, IncomeAuto, AmountMoney ) " & _
        "SELECT     PersonID,  PP as AmountPeriod , MM as AmountMonth ,   YY as AmountYear , '" & PayID & "' as  IncomeAuto, " & _
        "InDeAmount  as AmountMoney FROM  PRT_TmpTranferInDeWeb  where  YY = '" & ccmYear1.Value.Year & "' and MM = '" & Trim(Str(Me.cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
        "' and PP =  '" & PeriodText & "'  and not exists (Select 1 From PRT_Amount Where PRT_Amount.PersonID = PRT_TmpTranferInDeWeb.PersonID and PRT_Amount.AmountPeriod = PRT_TmpTranferInDeWeb.PP and PRT_Amount.AmountMonth = PRT_TmpTranferInDeWeb.MM and PRT_Amount.AmountYear = PRT_TmpTranferInDeWeb.YY and PRT_Amount.IncomeAuto = '" & PayID & "' ) and PRT_TmpTranferInDeWeb.PersonId " & sqlwhere

        Call cmdExecute(sqlStr)

        If ErrDes = "" Then
            sqlStr = "update PRT_Amount set  AmountMoney = InDeAmount" & " From " & _
            "PRT_Amount , PRT_TmpTranferInDeWeb Where " & _
            "   PRT_TmpTranferInDeWeb.PersonID = PRT_Amount.PersonID AND YY = PRT_Amount.AmountYear AND  MM = PRT_Amount.AmountMonth AND PP  = PRT_Amount.AmountPeriod" & _
            " and  YY = '" & ccmYear1.Value.Year & "' and MM = '" & Trim(Str(Me.cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
            "' and PP =  '" & PeriodText & _
            "' and PRT_Amount.IncomeAuto  = '" & PayID & _
            "' and PRT_TmpTranferInDeWeb.PersonId In (Select PersonID From PRT_Amount Where AmountPeriod =   '" & PeriodText & "' and  AmountMonth =  '" & Trim(Str(Me.cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & _
            "'  and  AmountYear = " & ccmYear1.Value.Year & _
            " and   IncomeAuto  = '" & PayID & "' ) and PRT_TmpTranferInDeWeb.Personid  " & sqlwhere

            Call cmdExecute(sqlStr)
        End If

        MsgBox("บันทึกเรียบร้อย")

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim rpt As New FrmReportPayroll
        rpt.rpt_Name = Report_Name.รายงานตรวจสอบเงินกู้
        rpt.CkIncome = mccPayType.Value
        rpt.Y = ccmYear1.Value.Year
        rpt.M = Trim(Str(Me.cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        rpt.P = cmbPeriod.Text
        rpt.IncomeName = mccPayType.Text
        rpt.ShowDialog()
        rpt.Dispose()

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub mccReceiveType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccReceiveType.Click

    End Sub
    Private Sub mccReceiveType_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccReceiveType.CloseUp
        mccPayType.Text = ""
    End Sub
    Private Sub mccPayType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccPayType.Click

    End Sub
    Private Sub mccPayType_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles mccPayType.CloseUp

        mccReceiveType.Text = ""

    End Sub

    Private Sub mccPaytypetana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccPaytypetana.Click

    End Sub

End Class
