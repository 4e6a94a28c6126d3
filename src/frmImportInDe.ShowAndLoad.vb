Option Compare Text

Partial Public Class frmImportInDe
    Inherits System.Windows.Forms.Form
    Dim ckSetFormat As Boolean
    Dim daInt As New Mydata(adoConn)
    Dim dsInt As New DataSet

    Private Sub ShowGrid()
        
    End Sub
    Private Sub cmbGroup_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGroup.DropDown
        cmbLimit1.Text = ""
        cmbLimit2.Text = ""
        cmbPerson1.Text = ""
        cmbPerson2.Text = ""
    End Sub

    Private Sub cmbPeriod_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.SelectedValueChanged

        If cmbPeriod.Text = "" Then
            Exit Sub
        End If

        Try
            ds.Tables("PersonAll").Clear()
        Catch ex As Exception

        End Try

        WhGroup = ""
        If cmbPeriod.Text = "01" Then
            WhGroup = "  PRT_DataPay.Period1 = 1 "
        ElseIf cmbPeriod.Text = "02" Then
            WhGroup = "  PRT_DataPay.Period2 = 1 "
        ElseIf cmbPeriod.Text = "03" Then
            WhGroup = "  PRT_DataPay.Period3 = 1"
        ElseIf cmbPeriod.Text = "04" Then
            WhGroup = " PRT_DataPay.Period4 = 1"
        ElseIf cmbPeriod.Text = "05" Then
            WhGroup = " PRT_DataPay.Period5 = 1 "

        Else
            WhGroup = " PRT_DataPay.PeriodSP = 1 "
        End If


        sqlStr = LoadSQLPayroll.sqlPersonAddPeriod & "Where " & WhGroup

        da.GetDataset(ds, sqlStr, "PersonAll")

        If ds.Tables("PersonAll").Rows.Count = 0 Then
            ccb1.IsNullDate = True
            ccb2.IsNullDate = True
            Exit Sub
        End If



        sqlStr = "SELECT     SetPeriodMonth, SetPeriodPeriod, SetPeriodYear, SetPeriodDateStart, SetPeriodDateEnd, ID_Company " & _
                 " FROM         PR_ConfigSetPeriod where id_company = " & CompanyID & " and SetPeriodMonth  = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "'" & _
                 "  and  SetPeriodPeriod = '" & Replace(cmbPeriod.Text, "'", "''") & "'" & _
                 " and  SetPeriodYear =  '" & ccmYear1.Value.Year & "'  "
        Try
            ds.Tables("ConfigPeriod").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "ConfigPeriod")

        If ds.Tables("ConfigPeriod").Rows.Count > 0 AndAlso IsDBNull(ds.Tables("ConfigPeriod").Rows(0)("SetPeriodDateStart")) = False Then
            ccb1.IsNullDate = False
            ccb2.IsNullDate = False
            ccb1.Value = ds.Tables("ConfigPeriod").Rows(0)("SetPeriodDateStart")
            ccb2.Value = ds.Tables("ConfigPeriod").Rows(0)("SetPeriodDateEnd")

        Else
            ccb1.IsNullDate = True
            ccb2.IsNullDate = True
        End If


    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click

        Dim sqlPerson As String
        If mccPaytypetana.Text = "" Then
            MsgBox("กรุณาเลือกรายการที่ต้อง", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If


        Try

        Catch ex As Exception

        End Try
        GridEX1.DataSource = Nothing


        WhGroup = ""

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

        Select Case CkValue

            Case 1

            Case 2
                If txtPerson1.Text <> "" And txtPerson2.Text <> "" Then
                    Dim personCode1 As Decimal
                    Dim personCode2 As Decimal
                    If Not Decimal.TryParse(Trim(txtPerson1.Text), System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, personCode1) OrElse _
                       Not Decimal.TryParse(Trim(txtPerson2.Text), System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, personCode2) Then
                        Exit Sub
                    End If
                    WhGroup = WhGroup & "and PNT_Person.PersonCode >= " & personCode1.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and PNT_Person.PersonCode <= " & personCode2.ToString(System.Globalization.CultureInfo.InvariantCulture) & " "
                End If
            Case 3
                If Trim(cmbGroup.Text) <> "" Then
                    If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
                        Exit Sub
                    End If
                    Select Case cmbGroup.Value

                        Case 1
                            WhGroup = WhGroup & " and cmb1Code >= '" & cmbLimit1.Value & "' and cmb1Code <= '" & cmbLimit2.Value & "'  "
                        Case 2
                            WhGroup = WhGroup & " and cmb2Code >= '" & cmbLimit1.Value & "' and cmb2Code <= '" & cmbLimit2.Value & "' "
                        Case 3
                            WhGroup = WhGroup & " and cmb3Code >= '" & cmbLimit1.Value & "' and cmb3Code <= '" & cmbLimit2.Value & "' "
                        Case 4
                            WhGroup = WhGroup & " and cmb4Code >= '" & cmbLimit1.Value & "' and cmb4Code <= '" & cmbLimit2.Value & "' "
                        Case 5
                            WhGroup = WhGroup & " and cmb5Code >= '" & cmbLimit1.Value & "' and cmb5Code <= '" & cmbLimit2.Value & "' "
                        Case 6
                            WhGroup = WhGroup & " and cmb6Code >= '" & cmbLimit1.Value & "' and cmb6Code <= '" & cmbLimit2.Value & "' "

                    End Select

                End If
        End Select

        sqlPerson = "   in  (" & _
                         "SELECT DISTINCT PNT_Person.PersonID " & _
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
                           "Where " & WhereUser & WhGroup & " ) "

        Try
            dsGrid.Tables("GridLoan").Clear()
        Catch ex As Exception

        End Try


        sqlStr = " SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, " & _
                      "                      PRT_TmpTranferInDeWeb.InDeAmount, PRT_TmpTranferInDeWeb.YY, PRT_TmpTranferInDeWeb.MM, PRT_TmpTranferInDeWeb.PP, " & _
                      "        PRT_TmpTranferInDeWeb.IndeDate FROM         PNT_Person INNER JOIN " & _
                      "                      PRT_TmpTranferInDeWeb ON PNT_Person.PersonID = PRT_TmpTranferInDeWeb.PersonID " & _
                      "Where  YY = " & ccmYear1.Value.Year & " and MM = '" & Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0") & "' and PP =  '" & Replace(cmbPeriod.Text, "'", "''") & "' " & _
                      " and Pnt_person.CompanyID = " & CompanyID & "  and PNT_Person.PersonID  " & sqlPerson

        If Lang = "E" Then
            GridEX1.RootTable.Columns(3).DataMember = "FnameE"
            GridEX1.RootTable.Columns(4).DataMember = "LnameE"
        End If

        daGrid.GetDataset(dsGrid, sqlStr, "GridLoan")

        GridEX1.SetDataBinding(dsGrid, "GridLoan")

    End Sub
    Private Sub ShowTimeSheet()
        GridEX1.DataSource = Nothing
        WhGroup = ""
        Select Case CkValue

            Case 1

            Case 2
                If cmbPerson1.Text <> "" And cmbPerson2.Text <> "" Then
                    WhGroup = WhGroup & "and PNT_Person.PersonID >= " & cmbPerson1.Value & " and PNT_Person.PersonID <= " & cmbPerson2.Value & " "
                End If
            Case 3
                If Trim(cmbGroup.Text) <> "" Then
                    If Trim(cmbLimit1.Text) = "" Or Trim(cmbLimit2.Text) = "" Then
                        Exit Sub
                    End If
                    Select Case cmbGroup.Value

                        Case 1
                            WhGroup = WhGroup & " and cmb1Code >= " & cmbLimit1.Value & " and cmb1Code <= " & cmbLimit2.Value & "  "
                        Case 2
                            WhGroup = WhGroup & " and cmb2Code >= " & cmbLimit1.Value & " and cmb2Code <= " & cmbLimit2.Value & " "
                        Case 3
                            WhGroup = WhGroup & " and cmb3Code >= " & cmbLimit1.Value & " and cmb3Code <= " & cmbLimit2.Value & " "
                        Case 4
                            WhGroup = WhGroup & " and cmb4Code >= " & cmbLimit1.Value & " and cmb4Code <= " & cmbLimit2.Value & " "
                        Case 5
                            WhGroup = WhGroup & " and cmb5Code >= " & cmbLimit1.Value & " and cmb5Code <= " & cmbLimit2.Value & " "
                        Case 6
                            WhGroup = WhGroup & " and cmb6Code >= " & cmbLimit1.Value & " and cmb6Code <= " & cmbLimit2.Value & " "

                    End Select
                End If
        End Select

        Dim sqlPerson As String
        sqlPerson = " And PNT_Person.PersonID  in  (" & _
                         "SELECT DISTINCT PNT_Person.PersonID " & _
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
                           "Where " & WhereUser & WhGroup & " ) "

    End Sub

    Private Sub GridEX1_EndCustomEdit(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.EndCustomEditEventArgs) Handles GridEX1.EndCustomEdit

    End Sub

    Private Sub GridEX1_InitCustomEdit(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.InitCustomEditEventArgs) Handles GridEX1.InitCustomEdit

    End Sub

    Private Sub rdiAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiAll.Click
        CkValue = 1
    End Sub

    Private Sub rdiPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiPerson.Click
        CkValue = 2
    End Sub

    Private Sub rdiGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiGroup.Click
        CkValue = 3
    End Sub

    Private Sub frmTimeSheet_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub
    Private Sub frmImportInDe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Dock = DockStyle.Fill
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & "[ Data from welfare ]"
        Else
            FMain.Text = ModuleNameCompany & "[ ข้อมูลจากระบบเงินกู้ ]"
        End If

        LoadCombo()
        ckSetFormat = False

        ToolsBarADE(tlbMenubar, mDBType.Edit_Exit, CkAdd(98), CkEdit(98), CkDel(98))

        rdiAll.Select()
        ccmYear1.Value = Now
        GetReceiveType()
        GetPayType()
        GetPayTypeTana()
        ccb1.IsNullDate = True
        ccb2.IsNullDate = True

        If Lang = "E" Then 'ต่างประเทศ
            SetCtrl(Me, GroupBox1, GroupBox2, GroupBox3, GroupBox4, GroupBox5)
            cmbMonth.Items(0) = "January"
            cmbMonth.Items(1) = "February"
            cmbMonth.Items(2) = "March"
            cmbMonth.Items(3) = "April"
            cmbMonth.Items(4) = "May"
            cmbMonth.Items(5) = "June"
            cmbMonth.Items(6) = "July"
            cmbMonth.Items(7) = "August"
            cmbMonth.Items(8) = "September"
            cmbMonth.Items(9) = "October"
            cmbMonth.Items(10) = "November"
            cmbMonth.Items(11) = "December"

            cmbGroup.DropDownList.DisplayMember = "tblLabele"


        End If
    End Sub
    Private Sub GetReceiveType()
        sql = "select * from PR_ConfigInCome where IncomeType='A' and IncomeShow=1 and IncomeCodeFix='1' and ID_Company=" & CompanyID & " Order by IncomeID"

        Try
            ds.Tables("ReceiveType").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sql, "ReceiveType")

        mccReceiveType.SetDataBinding(ds, "ReceiveType")

        sql = " select PR_ConfigInCome.* from PR_ConfigInCome , PR_ConfigLoan where PR_ConfigInCome.IncomeAuto =  PR_ConfigLoan.IncomeAutoInt  "


        Try
            dsInt.Tables("IntType").Clear()
        Catch ex As Exception

        End Try
        daInt.GetDataset(dsInt, sql, "IntType")

        mccInt.SetDataBinding(dsInt, "IntType")
    End Sub

    Private Sub GetPayType()
        sql = "select * from PR_ConfigInCome where IncomeType='E' and IncomeShow=1 and IncomeCodeFix='1' and  ID_Company=" & CompanyID & " Order by IncomeID"

        Try
            ds.Tables("PayType").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sql, "PayType")

        mccPayType.SetDataBinding(ds, "PayType")
    End Sub
    Private Sub GetPayTypeTana()
        sql = "SELECT PayTypeID   ,PayTypeNameT ,PayTypeNameE  FROM PRM_TanaPayType Order by PayTypeNameT "

        Try
            ds.Tables("PayTypetana").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sql, "PayTypetana")

        mccPaytypetana.SetDataBinding(ds, "PayTypetana")
    End Sub

End Class
