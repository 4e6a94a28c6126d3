Option Compare Text
Partial Public Class frmCheckIncomeAfterALL
    Inherits System.Windows.Forms.Form
    Dim TMM As String
    Dim TMM2 As String
    Dim TPP As String
    Dim TPP2 As String
    Dim TYY As String
    Dim TYY2 As String
    Dim TmpWH As String
    Dim WhereYMP As String
    Dim daLoad As New Mydata(adoConn)
    Dim dsLoad As New DataSet

    Public Sub ShowData()
        Dim SQLPayLoad As String
        Dim TmpWH1, TmpWH2 As String
        Dim objgroupID, objgroupID2 As Object
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf cmbDetail.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.รายการ & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Dim DataView As New DataView
            Try
                dsLoad.Tables("Load").Clear()
            Catch ex As Exception
            End Try
            If cmbYear_TO.Text <> "" Then
                TYY = Trim(cmbYear.Text)
                TMM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
                TPP = Trim(cmbPeriod.Text).PadLeft(2, "0")
                TYY2 = Trim(cmbYear_TO.Text)
                TMM2 = Trim(CStr(cmbMonth_TO.SelectedIndex + 1)).PadLeft(2, "0")
                TPP2 = Trim(cmbPeriod_To.Text).PadLeft(2, "0")
                WhereYMP = " and (PRT_Payment.PayYear + PRT_Payment.PayMonth + PRT_Payment.PayPeriod  >= '" & Replace(TYY & TMM & TPP, "'", "''") & "' " & _
                        " and PRT_Payment.PayYear + PRT_Payment.PayMonth + PRT_Payment.PayPeriod   <= '" & Replace(TYY2 & TMM2 & TPP2, "'", "''") & "')"
            Else
                TYY = Trim(cmbYear.Text)
                TMM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
                TPP = Trim(cmbPeriod.Text).PadLeft(2, "0")
                WhereYMP = " and  PRT_Payment.PayPeriod ='" & Replace(TPP, "'", "''") & "' AND PRT_Payment.PayMonth ='" & Replace(TMM, "'", "''") & "' AND PRT_Payment.PayYear = '" & Replace(TYY, "'", "''") & "'"
            End If

            WhGroup = ""
            If cmbPeriod.Text = "01" Then
                WhGroup = " and PRT_DataPay.Period1 = 1 "
            ElseIf cmbPeriod.Text = "02" Then
                WhGroup = " and PRT_DataPay.Period2 = 1 "
            ElseIf cmbPeriod.Text = "03" Then
                WhGroup = " and PRT_DataPay.Period3 = 1"
            ElseIf cmbPeriod.Text = "04" Then
                WhGroup = "and PRT_DataPay.Period4 = 1"
            ElseIf cmbPeriod.Text = "05" Then
                WhGroup = "and PRT_DataPay.Period5 = 1 "
            Else
                WhGroup = "and PRT_DataPay.PeriodSP = 1 "

            End If
            If Trim(cmbGroup.Text) <> "" Then
                If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
                    Exit Sub
                End If
                objgroupID = cmbGroup.Value

                If objgroupID = 1 Then
                    TmpWH1 = " and cmb1Code >= '" & cmbLimit1.Value & "' and cmb1Code <= '" & cmbLimit2.Value & "'  "
                ElseIf objgroupID = 2 Then
                    TmpWH1 = " and cmb2Code >= '" & cmbLimit1.Value & "' and cmb2Code <= '" & cmbLimit2.Value & "' "
                ElseIf objgroupID = 3 Then
                    TmpWH1 = " and cmb3Code  >= '" & cmbLimit1.Value & "' and cmb3Code <= '" & cmbLimit2.Value & "' "
                ElseIf objgroupID = 4 Then
                    TmpWH1 = " and cmb4Code >= '" & cmbLimit1.Value & "' and cmb4Code <= '" & cmbLimit2.Value & "' "
                ElseIf objgroupID = 5 Then
                    TmpWH1 = " and cmb5Code  >= '" & cmbLimit1.Value & "' and cmb5Code <= '" & cmbLimit2.Value & "' "
                ElseIf objgroupID = 6 Then
                    TmpWH1 = " and cmb6Code >= '" & cmbLimit1.Value & "' and cmb6Code <= '" & cmbLimit2.Value & "' "
                ElseIf objgroupID = 7 Then
                    TmpWH1 = " and PositionCode >= '" & cmbLimit1.Value & "' and PositionCode  <= '" & cmbLimit2.Value & "' "
                ElseIf objgroupID = 8 Then
                    TmpWH1 = " and LevelCode >= '" & cmbLimit1.Value & "' and LevelCode  <= '" & cmbLimit2.Value & "' "
                ElseIf objgroupID = 9 Then
                    TmpWH1 = " and PNM_Contract.ContractID >= '" & cmbLimit1.Value & "' and PNM_Contract.ContractID  <= '" & cmbLimit2.Value & "' "
                ElseIf objgroupID = 10 Then
                    TmpWH1 = " and EmptypeCode >= '" & cmbLimit1.Value & "' and EmptypeCode  <= '" & cmbLimit2.Value & "' "
                ElseIf objgroupID = 11 Then
                    TmpWH1 = " and TypeProcesssalaryName >= '" & cmbLimit1.Value & "' and TypeProcesssalaryName  <= '" & cmbLimit2.Value & "' "
                End If
            End If
            TmpWH2 = ""
            If Trim(cmbGroup2.Text) <> "" Then
                If Trim(cmbLimit21.Text) = "" Or Trim(cmbLimit22.Text) = "" Then
                    Exit Sub
                End If
                objgroupID2 = cmbGroup2.Value
                If objgroupID2 = 1 Then
                    TmpWH2 = " and cmb1Code >= '" & cmbLimit21.Value & "' and cmb1Code <= '" & cmbLimit22.Value & "'  "
                ElseIf objgroupID2 = 2 Then
                    TmpWH2 = " and cmb2Code >= '" & cmbLimit21.Value & "' and cmb2Code <= '" & cmbLimit22.Value & "' "
                ElseIf objgroupID2 = 3 Then
                    TmpWH2 = " and cmb3Code  >= '" & cmbLimit21.Value & "' and cmb3Code <= '" & cmbLimit22.Value & "' "
                ElseIf objgroupID2 = 4 Then
                    TmpWH2 = " and cmb4Code >= '" & cmbLimit21.Value & "' and cmb4Code <= '" & cmbLimit22.Value & "' "
                ElseIf objgroupID2 = 5 Then
                    TmpWH2 = " and cmb5Code  >= '" & cmbLimit21.Value & "' and cmb5Code <= '" & cmbLimit22.Value & "' "
                ElseIf objgroupID2 = 6 Then
                    TmpWH2 = " and cmb6Code >= '" & cmbLimit21.Value & "' and cmb6Code <= '" & cmbLimit22.Value & "' "
                ElseIf objgroupID2 = 7 Then
                    TmpWH2 = " and PositionCode >= '" & cmbLimit21.Value & "' and PositionCode  <= '" & cmbLimit22.Value & "' "
                ElseIf objgroupID2 = 8 Then
                    TmpWH2 = " and LevelCode >= '" & cmbLimit21.Value & "' and LevelCode  <= '" & cmbLimit22.Value & "' "
                ElseIf objgroupID2 = 9 Then
                    TmpWH2 = " and PNM_Contract.ContractID >= '" & cmbLimit21.Value & "' and PNM_Contract.ContractID  <= '" & cmbLimit22.Value & "' "
                ElseIf objgroupID2 = 10 Then
                    TmpWH2 = " and EmptypeCode >= '" & cmbLimit21.Value & "' and EmptypeCode  <= '" & cmbLimit22.Value & "' "
                ElseIf objgroupID2 = 11 Then
                    TmpWH2 = " and TypeProcesssalaryName >= '" & cmbLimit21.Value & "' and TypeProcesssalaryName <= '" & cmbLimit22.Value & "' "
                End If
            End If
            TmpWH = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM  PRT_DataPay INNER JOIN " & _
                     "     PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN   " & _
                     " PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN     " & _
                     " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN   " & _
                     " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN    " & _
                     " PNM_Contract ON PNT_Person.ContractID = PNM_Contract.ContractID LEFT OUTER JOIN     " & _
                     " PNM_TypeProcessSalary ON PNT_Person.TypeProcessSalary = PNM_TypeProcessSalary.TypeProcessSalaryName LEFT OUTER JOIN " & _
                     "     PNM_Level ON PNT_Person.LevelID = PNM_Level.LevelID LEFT OUTER JOIN   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN     " & _
                     " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    " & _
                     " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN    " & _
                     " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN  " & _
                     "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " & _
                     " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN   " & _
                     "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    " & _
                     "   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
                     "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
                     "Where " & WhereUser & TmpWH1 & TmpWH2 & " ) "
            If cmbPerson1.Text <> "" And cmbPerson2.Text <> "" Then
                WhGroup = WhGroup + "and PNT_Person.PersonCode >= '" & Trim(cmbPerson1.Text).Replace("'", "''") & "' and PNT_Person.PersonCode <= '" & Trim(cmbPerson2.Text).Replace("'", "''") & "'  "

            End If
            GridEX1.DataSource = Nothing
            If cmbYear_TO.Text <> "" Then
                If chkresign.Checked Then
                    SQLPayLoad = " SELECT 1 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_Guarantee_meena.Guarantee_bring,Sum(PRT_Payment.Amount) as Amount  FROM  PNT_Person INNER JOIN      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID RIGHT OUTER JOIN           PRT_Guarantee_meena ON PRT_DataPay.PersonID = PRT_Guarantee_meena.PersonID LEFT OUTER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   " & _
                              "WHERE  " & WhereUser & WhereCompany & WhereYMP & " and PRT_Payment.IncomeAuto='" & cmbDetail.Value & "' " & WhGroup & TmpWH & _
                              " Group by PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_Guarantee_meena.Guarantee_bring "

                Else
                    SQLPayLoad = " SELECT 1 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_Guarantee_meena.Guarantee_bring,Sum(PRT_Payment.Amount) as Amount  FROM  PNT_Person INNER JOIN      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID RIGHT OUTER JOIN           PRT_Guarantee_meena ON PRT_DataPay.PersonID = PRT_Guarantee_meena.PersonID LEFT OUTER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   " & _
                                   "WHERE  " & WhereUser & WhereCompany & WherePersonStatus1 & WhereYMP & " and PRT_Payment.IncomeAuto='" & cmbDetail.Value & "' " & WhGroup & TmpWH & _
                                   " Group by PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_Guarantee_meena.Guarantee_bring "
                End If
            Else
                If chkresign.Checked Then
                    SQLPayLoad = " SELECT 1 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_Guarantee_meena.Guarantee_bring,PRT_Payment.Amount FROM PNT_Person INNER JOIN      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID RIGHT OUTER JOIN           PRT_Guarantee_meena ON PRT_DataPay.PersonID = PRT_Guarantee_meena.PersonID LEFT OUTER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   " & _
                                  "WHERE  " & WhereUser & WhereCompany & WhereYMP & " and PRT_Payment.IncomeAuto='" & cmbDetail.Value & "' " & WhGroup & TmpWH
                Else
                    SQLPayLoad = " SELECT 1 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_Guarantee_meena.Guarantee_bring,PRT_Payment.Amount FROM PNT_Person INNER JOIN      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID RIGHT OUTER JOIN           PRT_Guarantee_meena ON PRT_DataPay.PersonID = PRT_Guarantee_meena.PersonID LEFT OUTER JOIN      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID   " & _
                                  "WHERE  " & WhereUser & WhereCompany & WherePersonStatus1 & WhereYMP & " and PRT_Payment.IncomeAuto='" & cmbDetail.Value & "' " & WhGroup & TmpWH
                End If
            End If
            daLoad.GetDataset(dsLoad, SQLPayLoad, "Load")
            GridEX1.SetDataBinding(dsLoad, "Load")
            txtInDeName.Text = cmbDetail.Text
            txtSum.Text = Format(GridEX1.GetTotal(GridEX1.RootTable.Columns(4), Janus.Windows.GridEX.AggregateFunction.Sum), "##,#00.00")


        End If
    End Sub

End Class
