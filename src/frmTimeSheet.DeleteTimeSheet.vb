Option Compare Text
Partial Public Class frmTimeSheet
    Inherits System.Windows.Forms.Form

#Region "Delete TimeSheet"
    Private Sub DeleteTimeSheet()

        Dim i As Integer
        GridEX1.DataSource = Nothing
        WhGroup = ""
        Select Case CkValue
            Case 1
            Case 2
                If txtPerson1.Text <> "" And txtPerson2.Text <> "" Then
                    WhGroup = WhGroup & "and PNT_Person.PersonCode >= '" & Replace(txtPerson1.Text, "'", "''") & "' and PNT_Person.PersonCode <= '" & Replace(txtPerson2.Text, "'", "''") & "' "
                ElseIf txtEmp.Text <> "" Then
                    Dim strSplit() As String = txtEmp.Text.Split(",")
                    Dim StrEmp As String = ""
                    For i = 0 To strSplit.Length - 1
                        If StrEmp = "" Then StrEmp = "'" & Replace(strSplit(i), "'", "''") & "'" Else StrEmp = StrEmp & ",'" & Replace(strSplit(i), "'", "''") & "'"
                    Next
                    WhGroup = WhGroup & " and (PNT_Person.PersonCode in (" & StrEmp & "))"
                Else
                    Exit Sub
                End If
            Case 3
                If (Trim(cmbGroup.Text) <> "") Then
                    If (Trim(cmbLimit1.Text) = "") Or (Trim(cmbLimit2.Text) = "") Then Exit Sub
                    Select Case cmbGroup.Value
                        Case 1
                            WhGroup = WhGroup & " and cmb1Code >= '" & Replace(CStr(cmbLimit1.Value), "'", "''") & "' and cmb1Code <= '" & Replace(CStr(cmbLimit2.Value), "'", "''") & "'  "
                        Case 2
                            WhGroup = WhGroup & " and cmb2Code >= '" & Replace(CStr(cmbLimit1.Value), "'", "''") & "' and cmb2Code <= '" & Replace(CStr(cmbLimit2.Value), "'", "''") & "' "
                        Case 3
                            WhGroup = WhGroup & " and cmb3Code >= '" & Replace(CStr(cmbLimit1.Value), "'", "''") & "' and cmb3Code <= '" & Replace(CStr(cmbLimit2.Value), "'", "''") & "' "
                        Case 4
                            WhGroup = WhGroup & " and cmb4Code >= '" & Replace(CStr(cmbLimit1.Value), "'", "''") & "' and cmb4Code <= '" & Replace(CStr(cmbLimit2.Value), "'", "''") & "' "
                        Case 5
                            WhGroup = WhGroup & " and cmb5Code >= '" & Replace(CStr(cmbLimit1.Value), "'", "''") & "' and cmb5Code <= '" & Replace(CStr(cmbLimit2.Value), "'", "''") & "' "
                        Case 6
                            WhGroup = WhGroup & " and cmb6Code >= '" & Replace(CStr(cmbLimit1.Value), "'", "''") & "' and cmb6Code <= '" & Replace(CStr(cmbLimit2.Value), "'", "''") & "' "
                        Case 7
                            WhGroup = WhGroup & " and positioncode >= '" & Replace(CStr(cmbLimit1.Value), "'", "''") & "' and positioncode <= '" & Replace(CStr(cmbLimit2.Value), "'", "''") & "' "
                        Case 8
                            WhGroup = WhGroup & " and Levelcode >= '" & Replace(CStr(cmbLimit1.Value), "'", "''") & "' and Levelcode <= '" & Replace(CStr(cmbLimit2.Value), "'", "''") & "' "
                        Case 9
                            WhGroup = WhGroup & " and PNM_Contract.ContractID >= '" & Replace(CStr(cmbLimit1.Value), "'", "''") & "' and PNM_Contract.ContractID <= '" & Replace(CStr(cmbLimit2.Value), "'", "''") & "' "
                        Case 10
                            WhGroup = WhGroup & " and EmpTypeCode >= '" & Replace(CStr(cmbLimit1.Value), "'", "''") & "' and EmpTypeCode <= '" & Replace(CStr(cmbLimit2.Value), "'", "''") & "' "
                        Case 11
                            Dim PrT1 As String
                            Dim PrT2 As String
                            If cmbLimit1.Value = cmbLimit2.Value Then
                                If cmbLimit1.Value = 0 Then PrT1 = "D" Else PrT1 = "M"
                                WhGroup = WhGroup & " and PNT_Person.TypeProcessSalary = '" & PrT1 & "' "
                            Else
                                If cmbLimit1.Value = 0 Then PrT1 = "D" Else PrT1 = "M"
                                If cmbLimit2.Value = 0 Then PrT2 = "D" Else PrT2 = "M"
                                WhGroup = WhGroup & " and PNT_Person.TypeProcessSalary >= '" & PrT1 & "' and PNT_Person.TypeProcessSalary <= '" & PrT2 & "' "
                            End If
                    End Select
                End If
        End Select

        sqlStr = " And PersonID  in  " _
               & "(SELECT DISTINCT PNT_Person.PersonID FROM            PRT_DataPay INNER JOIN" _
               & "   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN" _
               & "     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN" _
               & "           COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN" _
               & "     PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryCode LEFT OUTER JOIN" _
               & "      PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN" _
               & "   PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN" _
               & "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN" _
               & "     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" _
               & "     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" _
               & "   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN" _
               & "    PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" _
               & "       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" _
               & "       PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" _
               & "       PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" _
               & "      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" _
               & "    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" _
               & "    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " _
               & " Where " & WhereUser & WhGroup & WhereCompany & " ) "
        sqlStr = "delete from PRT_TimeSheet  where PRT_TimeSheet.TSPeriod ='" & Replace(Trim(cmbPeriod.Text).PadLeft(2, "0"), "'", "''") & "' AND " _
        & "PRT_TimeSheet.TSMonth ='" & Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0") & "' AND " _
        & "PRT_TimeSheet.TSYear = '" & Replace(Trim(cmbYear.Text), "'", "''") & "' " & sqlStr & " "
        cmdExecute(sqlStr)
        MsgBox("ลบข้อมูลเรียบร้อย")
    End Sub
#End Region

End Class
