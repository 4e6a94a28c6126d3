Option Compare Text

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    Private _Group(3) As String
    Private _NGroup(3) As Integer
    Private _SGroup(3) As Integer
    Private _TorE As String

    Public WithEvents cry1 As AxCrystal.AxCrystalReport

    Sub Group_(ByVal fr As Object)
        fr._ReportFile.DataDefinition.FormulaFields("_Group1").Text = _Group(1)
        fr._ReportFile.DataDefinition.FormulaFields("_Group2").Text = _Group(2)
        fr._ReportFile.DataDefinition.FormulaFields("_Group3").Text = _Group(3)

        fr._ReportFile.DataDefinition.FormulaFields("_SGroup2").Text = _SGroup(2)
        fr._ReportFile.DataDefinition.FormulaFields("_SGroup3").Text = _SGroup(3)

        fr._ReportFile.DataDefinition.FormulaFields("_NGroup1").Text = _NGroup(1)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup2").Text = _NGroup(2)
        fr._ReportFile.DataDefinition.FormulaFields("_NGroup3").Text = _NGroup(3)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim FrmG As New FrmGroupReport
        FrmG.ShowDialog()
        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
    End Sub

    Sub _GGroup()

        cry1.Formulas(3) = "_Group1 ='' & " & _Group(1)
        If _Group(2) = "" Then
            cry1.Formulas(4) = "_Group2 ='' & " & _Group(1)
            cry1.Formulas(5) = "_Group3 ='' & " & _Group(1)
        Else
            cry1.Formulas(4) = "_Group2 ='' & " & _Group(2)
            If _Group(3) = "" Then
                cry1.Formulas(5) = "_Group3 ='' & " & _Group(2)
            Else
                cry1.Formulas(5) = "_Group3 ='' & " & _Group(3)
            End If

        End If

        cry1.Formulas(6) = "_SGroup2=" & _SGroup(2)
        cry1.Formulas(7) = "_SGroup3 =" & _SGroup(3)

        cry1.Formulas(8) = "_NGroup1 =" & _NGroup(1)
        cry1.Formulas(9) = "_NGroup2 =" & _NGroup(2)
        cry1.Formulas(10) = "_NGroup3 =" & _NGroup(3)
        cry1.Formulas(11) = "Lang= '" & _TorE & "'"

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If Val(mccMonth.Value) = 0 Then
            MsgBox("ระบุเดือนที่ต้องการ")
            Exit Sub
        End If
        If InputBox("ใส่ Password ", "รหัสผ่าน") = UserPWS Then
            If MsgBox("ต้องการ Update ChkSSF ?? เดือน  " & mccMonth.Text, vbYesNo) = vbYes Then
                Wh = _Wh()
                If Wh <> "" Then
                    sqlStr = "Update Prt_Payment set ChkSSF = 1 FROM     PRT_Payment INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto RIGHT OUTER JOIN      PNM_Cmb3 RIGHT OUTER JOIN   PNM_Level RIGHT OUTER JOIN  PNT_Person ON PNM_Level.LevelID = PNT_Person.LevelID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID ON PNM_Cmb3.Cmb3ID = PNT_Person.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  where PR_ConfigIncome.id_company = " & CompanyID & Wh & "  and PR_ConfigIncome.incomeSSF = 1   and PRT_Payment.Paymonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and PRT_Payment.payyear = '" & ccmYear.Value.Year & "'  "
                    cmdExecute(sqlStr)

                    sqlStr = "Update Prt_Payment set ChkSSF = 0 FROM     PRT_Payment INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto RIGHT OUTER JOIN      PNM_Cmb3 RIGHT OUTER JOIN   PNM_Level RIGHT OUTER JOIN  PNT_Person ON PNM_Level.LevelID = PNT_Person.LevelID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID ON PNM_Cmb3.Cmb3ID = PNT_Person.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  where PR_ConfigIncome.id_company = " & CompanyID & Wh & "  and PR_ConfigIncome.incomeSSF = 0   and PRT_Payment.Paymonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and PRT_Payment.payyear = '" & ccmYear.Value.Year & "'  "
                    cmdExecute(sqlStr)
                Else
                    sqlStr = "Update Prt_Payment set ChkSSF = 1 FROM  PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  where id_company = " & CompanyID & "  and incomeSSF = 1   and Paymonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and payyear = '" & ccmYear.Value.Year & "'  "
                    cmdExecute(sqlStr)

                    sqlStr = "Update Prt_Payment set ChkSSF = 0 FROM  PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  where id_company = " & CompanyID & "  and incomeSSF = 0   and Paymonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and payyear = '" & ccmYear.Value.Year & "'  "
                    cmdExecute(sqlStr)
                End If

                MsgBox("เสร็จเรียบร้อย ")
            End If
        Else
            MsgBox("รหัสไม่ถูกต้อง")
        End If
    End Sub

    Private Sub chkTax_Click(sender As Object, e As EventArgs) Handles chkTax.Click
        If Val(mccMonth.Value) = 0 Then
            MsgBox("ระบุเดือนที่ต้องการ")
            Exit Sub
        End If
        If InputBox("ใส่ Password ", "รหัสผ่าน") = UserPWS Then
            If MsgBox("ต้องการ Update ChkTax ?? เดือน  " & mccMonth.Text, vbYesNo) = vbYes Then
                Wh = _Wh()
                If Wh <> "" Then
                    sqlStr = "Update Prt_Payment set ChkTax = 1 FROM     PRT_Payment INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto RIGHT OUTER JOIN      PNM_Cmb3 RIGHT OUTER JOIN   PNM_Level RIGHT OUTER JOIN  PNT_Person ON PNM_Level.LevelID = PNT_Person.LevelID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID ON PNM_Cmb3.Cmb3ID = PNT_Person.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  where PR_ConfigIncome.id_company = " & CompanyID & Wh & "  and PR_ConfigIncome.incometax = 1   and PRT_Payment.Paymonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and PRT_Payment.payyear = '" & ccmYear.Value.Year & "'  "
                    cmdExecute(sqlStr)

                    sqlStr = "Update Prt_Payment set ChkTax = 0 FROM     PRT_Payment INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto RIGHT OUTER JOIN      PNM_Cmb3 RIGHT OUTER JOIN   PNM_Level RIGHT OUTER JOIN  PNT_Person ON PNM_Level.LevelID = PNT_Person.LevelID LEFT OUTER JOIN       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN   PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID ON PNM_Cmb3.Cmb3ID = PNT_Person.Cmb3ID LEFT OUTER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN     PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID  where PR_ConfigIncome.id_company = " & CompanyID & Wh & "  and PR_ConfigIncome.incometax = 0   and PRT_Payment.Paymonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and PRT_Payment.payyear = '" & ccmYear.Value.Year & "'  "
                    cmdExecute(sqlStr)
                Else
                    sqlStr = "Update Prt_Payment set ChkTax = 1 FROM  PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  where id_company = " & CompanyID & "  and incometax = 1   and Paymonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and payyear = '" & ccmYear.Value.Year & "'  "
                    cmdExecute(sqlStr)
                    sqlStr = "Update Prt_Payment set ChkTax = 0 FROM  PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  where id_company = " & CompanyID & "  and incometax = 0   and Paymonth = '" & Trim(mccMonth.Value).PadLeft(2, "0"c) & "' and payyear = '" & ccmYear.Value.Year & "'  "
                    cmdExecute(sqlStr)
                End If

                MsgBox("เสร็จเรียบร้อย ")
            End If
        Else
            MsgBox("รหัสไม่ถูกต้อง")
        End If
    End Sub


End Class
