' Builds the filters for one pay month and year (and optionally one pay period), runs a set of
' queries into datasets held in form fields, and then passes control to an export routine. The OK
' button sets ChkBtn to "Normal" and calls GetBay, which checks the month and year and builds the
' TmpYMP, TmpNoPay and TmpNew fragments. It then calls GetWhGroup so that WhGroup is ready before
' any query is built. GetBay loads the person list, the per-person sums and the grand totals,
' wraps the two sum tables in DataViews, and picks SumOvrPF, an Excel writer or a text writer from
' the check boxes. Option Compare Text makes string comparisons in this file case-insensitive,
' such as the ChkBtn = "New" test.
Option Compare Text

Partial Public Class frmDiskPFBay
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When checked, the person list is ordered by PRT_Payment.PersonID. Otherwise the list also
    ''' selects PFID and is ordered by it.
    ''' </summary>
    Friend WithEvents rbEmpCode As System.Windows.Forms.RadioButton
    Friend WithEvents ChkNoPay As System.Windows.Forms.CheckBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' When checked, anyone listed in PRT_PFOvr is left out of the sum and total queries only, and
    ''' SumOvrPF runs after loading. These people still appear in the person list.
    ''' </summary>
    Friend WithEvents chkOvrPF As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Selects the newer export path, where Chkexcel then chooses Excel output over WritetoTextnew.
    ''' </summary>
    Friend WithEvents ChkNew As System.Windows.Forms.CheckBox
    Friend WithEvents Chkexcel As System.Windows.Forms.CheckBox
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar

    ''' <summary>
    ''' Holds the month/year filter fragment, plus a PayPeriod condition unless chkAll is checked.
    ''' It is rebuilt on every run.
    ''' </summary>
    Private TmpYMP As String
    ''' <summary>
    ''' Each Mydata/DataSet pair holds one query's result under a fixed table name (PersonCode,
    ''' EmpPF, ComPF, TotalEmpPF, TotalComPF, TotalEmp). The same pair is reused on every run after
    ''' its table is cleared.
    ''' </summary>
    Private daPersonCode As New Mydata(adoConn)
    Private dsPersonCode As New DataSet
    Private daEmpPF As New Mydata(adoConn)
    Private dsEmpPF As New DataSet
    Private daComPF As New Mydata(adoConn)
    Private dsComPF As New DataSet
    Private Line As String
    ''' <summary>
    ''' Reset to 0 at the start of every run that passes validation.
    ''' </summary>
    Private SEQ As Integer
    Private CompanyCode As String
    Private EmpPF As Double
    Private ComPF As Double
    Private TmpNoPay As String
    Private PayYear As String
    Private PayMonth As String
    Private daTotalEmpPF As New Mydata(adoConn)
    Private dsTotalEmpPF As New DataSet
    Private daTotalComPF As New Mydata(adoConn)
    Private dsTotalComPF As New DataSet
    Private daTotalEmp As New Mydata(adoConn)
    Private dsTotalEmp As New DataSet
    Private TotalEmpPF As Double
    Private TotalComPF As Double
    Private TotalEmp As Integer
    ''' <summary>
    ''' Rebuilt over the freshly loaded EmpPF and ComPF tables after each successful load.
    ''' </summary>
    Private dvEmpPF As DataView
    Private dvComPF As DataView
    ''' <summary>
    ''' Becomes True when WriteToExcel throws, and nothing in this class sets it back. After that,
    ''' later runs skip WriteToExcel and go straight to WriteToExcel_Oppenoff.
    ''' </summary>
    Private ckExcel As Boolean

    ''' <summary>
    ''' Builds a string of cnt zero characters by appending one at a time, so cnt = 3 gives "000". A
    ''' cnt of 0 or less skips the loop and gives "".
    ''' </summary>
    Public Function WriteZero(ByVal cnt As Integer)
        Dim TmpZero As String = ""
        Dim i As Integer
        For i = 1 To cnt
            TmpZero = TmpZero + "0"
        Next
        Return TmpZero
    End Function


    ''' <summary>
    ''' Rebuilds WhGroup from scratch as a chain of " and ..." conditions. Each condition is an
    ''' inclusive range between two combo values on one column, quoted with SqlQuote so the database
    ''' compares it as text. The group range, the person range and the bank filter can all apply
    ''' together.
    ''' </summary>
    Private Sub GetWhGroup()
        WhGroup = ""
        If rdiGroup.Checked Then
            ' The cmbGroup value picks the column: "1" to "6" map to cmb1Code to cmb6Code, and "7"
            ' to "11" map to the position, level, contract, employee-type and salary-process
            ' columns. Any other value adds nothing.
            Select Case cmbGroup.Value
                Case "1"
                    WhGroup = WhGroup & " and cmb1Code >= '" & _
                          SqlQuote(cmbLimit1.Value) & "' and cmb1Code  <= '" & SqlQuote(cmbLimit2.Value) & "'  "
                Case "2"
                    WhGroup = WhGroup & " and cmb2Code >= '" & _
                          SqlQuote(cmbLimit1.Value) & "' and cmb2Code  <= '" & SqlQuote(cmbLimit2.Value) & "' "
                Case "3"
                    WhGroup = WhGroup & " and cmb3Code  >= '" & _
                          SqlQuote(cmbLimit1.Value) & "' and cmb3Code  <= '" & SqlQuote(cmbLimit2.Value) & "' "
                Case "4"
                    WhGroup = WhGroup & " and cmb4Code  >= '" & _
                          SqlQuote(cmbLimit1.Value) & "' and cmb4Code  <= '" & SqlQuote(cmbLimit2.Value) & "' "
                Case "5"
                    WhGroup = WhGroup & " and cmb5Code >= '" & _
                          SqlQuote(cmbLimit1.Value) & "' and cmb5Code  <= '" & SqlQuote(cmbLimit2.Value) & "' "
                Case "6"
                    WhGroup = WhGroup & " and cmb6Code >= '" & _
                          SqlQuote(cmbLimit1.Value) & "' and cmb6Code  <= '" & SqlQuote(cmbLimit2.Value) & "' "
                Case "7"
                    WhGroup = WhGroup & " and PositionCode >= '" & _
                          SqlQuote(cmbLimit1.Value) & "' and PositionCode  <= '" & SqlQuote(cmbLimit2.Value) & "' "
                Case "8"
                    WhGroup = WhGroup & " and LevelCode >= '" & _
                          SqlQuote(cmbLimit1.Value) & "' and LevelCode  <= '" & SqlQuote(cmbLimit2.Value) & "' "
                Case "9"
                    WhGroup = WhGroup & " and ContractT >= '" & _
                          SqlQuote(cmbLimit1.Value) & "' and ContractT  <= '" & SqlQuote(cmbLimit2.Value) & "' "
                Case "10"
                    WhGroup = WhGroup & " and EmpTypeCode >= '" & _
                          SqlQuote(cmbLimit1.Value) & "' and EmpTypeCode  <= '" & SqlQuote(cmbLimit2.Value) & "' "
                Case "11"
                    WhGroup = WhGroup & " and TypeProcessSalaryCode >= '" & _
                          SqlQuote(cmbLimit1.Value) & "' and TypeProcessSalaryCode  <= '" & SqlQuote(cmbLimit2.Value) & "' "
            End Select
        End If
        ' Applies independently of the group range, so both conditions can restrict the same
        ' query.
        If rdiPersonCode.Checked Then
            WhGroup = WhGroup & "and PNT_Person.PersonCode >= '" & _
                      SqlQuote(cmbPerson1.Value) & "' and PNT_Person.PersonCode <= '" & SqlQuote(cmbPerson2.Value) & "'  "
        End If
        ' The filter is added only when the box text is not blank, but the value compared against
        ' branchPFid is mccBankName.Value, not its text.
        If Trim(mccBankName.Text) <> "" Then
            WhGroup = WhGroup & " and PRT_Datapay.branchPFid = '" & _
            SqlQuote(mccBankName.Value) & "' "
        End If
    End Sub
    Private Sub GetSum()
    End Sub

    ''' <summary>
    ''' Setting ChkBtn to "Normal" keeps GetBay from adding the PRT_NewPF restriction, which is
    ''' added only when ChkBtn equals "New".
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ChkBtn = "Normal"
        GetBay()
    End Sub
    Private Sub GetBay()
        Dim CntEmp As Integer
        Dim CntPers As Integer
        Dim j As Integer
        Dim Personnelcode As String

        Dim str As String = ""
        ' The str fragment is appended only to the sum, total and count queries below, never to
        ' the person list query.
        If chkOvrPF.Checked Then
            str = " and  PRT_Payment.Personid not in ( Select Distinct Personid From PRT_PFOvr)  "
        End If

        TmpYMP = ""
        CntEmp = 0
        CntPers = 0
        j = 0
        Line = ""
        Personnelcode = ""

        ' The month is checked first, then the year. Either one being blank shows a message and
        ' leaves before any query runs. The period is not checked.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + Tmsg.เดือน + " " + _
                            Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            Exit Sub
        ElseIf cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล + "  " + Tmsg.ปี + " " + _
                            Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            Exit Sub
        Else
            ' The month comes from the list position, not the text, so the third entry (index 2)
            ' gives "03". The period text is padded the same way, so "1" becomes "01".
            TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")

            TY = Trim(cmbYear.Text)

            ' With chkAll checked, every pay period of the month is included because no PayPeriod
            ' condition is added.
            If chkAll.Checked = True Then

                TmpYMP = " and PayMonth = '" & TM & _
                                        "' " & _
                                        "and PayYear = '" & SqlQuote(TY) & _
                                        "' "
            Else
                TmpYMP = " and PayMonth = '" & TM & _
                                        "' " & _
                                        "and PayYear = '" & SqlQuote(TY) & _
                                        "' and PayPeriod = '" & SqlQuote(TP) & _
                                        "' "
            End If
            TmpNoPay = ""

            ' When checked, pay rows whose PayTypeID is 'X' are excluded.
            If ChkNoPay.Checked = True Then
                TmpNoPay = " And PRT_DataPay.PayTypeID <> 'X' "
            End If

            Dim TmpNew As String = ""
            If ChkBtn = "New" Then
                TmpNew = " and Pnt_Person.PersonID  in (Select PersonID From PRT_NewPF) "
            End If

            ' Must run before any sqlStr below is built, because every query concatenates the
            ' current WhGroup.
            GetWhGroup()

            ' CompanyCode and BranchCode are captured from the text boxes here, once per run,
            ' before export.
            SEQ = 0
            CompanyCode = Trim(txtComCode.Text)
            BranchCode = Trim(txtBranchCode.Text)
            ' Both person queries accept IncomeAuto 'E8' or 'A22' rows with a positive amount. A
            ' person with either kind of row is listed once because of DISTINCT.
            If rbEmpCode.Checked Then
                sqlStr = " SELECT DISTINCT PRT_Payment.PersonID, " & _
                        "PNT_Person.PersonCode, " & _
                        "PNT_Person.FnameT, " & _
                        "PNT_Person.LnameT, " & _
                        "PNM_Initial.InitialT , " & _
                        "StartDate , " & _
                        "PFDateStart , " & _
                        "BirthDate , " & _
                        "IdentityID " & _
                        "FROM  PNT_Person " & _
                        "INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & _
                        "INNER JOIN    PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID " & _
                        "INNER JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID     where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0  and  " + WhereUser + WhereCompany + WhGroup + TmpNoPay + TmpYMP + TmpNew + _
                            " Order by PRT_Payment.PersonID "

                ' Clearing is wrapped in Try because the named table does not exist before the
                ' first load. DataTableCollection then returns Nothing, and the resulting
                ' exception is ignored.
                Try
                    dsPersonCode.Tables("PersonCode").Clear()
                Catch ex As Exception
                End Try
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
            Else
                sqlStr = " SELECT DISTINCT PNT_Person.PFID, PNT_Person.PersonID,PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNM_Initial.InitialT,StartDate , PFDateStart  , BirthDate , IdentityID " & _
                                  "FROM         PNT_Person INNER JOIN                       PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID     where   PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E8' or IncomeAuto = 'A22')  and amount > 0 and  " + WhereUser + WhereCompany + WhGroup + TmpNoPay + TmpYMP + TmpNew + _
                                  " Order by PNT_Person.PFID  "

                Try
                    dsPersonCode.Tables("PersonCode").Clear()
                Catch ex As Exception
                End Try
                daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
            End If

            ' Sums the 'E8' amounts per PersonID as SumPF. A listed person who has only 'A22'
            ' rows, or who is excluded by str, has no row here.
            sqlStr = " Select PRT_Payment.Personid , " & _
                           "Sum(Amount ) as SumPF " & _
                           "   FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " + WhereUser + WhereCompany + WhGroup + TmpNoPay + TmpYMP + TmpNew + str + _
                           " Group by PRT_Payment.PersonID "
            Try
                dsEmpPF.Tables("EmpPF").Clear()
            Catch ex As Exception
            End Try
            daEmpPF.GetDataset(dsEmpPF, sqlStr, "EmpPF")

            ' Same shape as the EmpPF query, but it sums 'A22' amounts as ComPF.
            sqlStr = " Select PRT_Payment.Personid , " & _
                       "Sum(Amount) as ComPF " & _
                       "   FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " + WhereUser + WhereCompany + WhGroup + TmpNoPay + TmpYMP + TmpNew + str + _
                       " Group by PRT_Payment.PersonID "
            Try
                dsComPF.Tables("ComPF").Clear()
            Catch ex As Exception
            End Try
            daComPF.GetDataset(dsComPF, sqlStr, "ComPF")

            ' The grand total of every matching 'E8' amount, using the same filters as the
            ' per-person sum.
            sqlStr = " Select Sum(Amount ) as TotalEmpPF" & _
                     " FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where  PRT_DataPAy.ChkPF =1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " + WhereUser + WhereCompany + WhGroup + TmpNoPay + TmpYMP + TmpNew + str
            Try
                dsTotalEmpPF.Tables("TotalEmpPF").Clear()
            Catch ex As Exception
            End Try
            daTotalEmpPF.GetDataset(dsTotalEmpPF, sqlStr, "TotalEmpPF")

            ' The grand total of 'A22' amounts, filtered like the ComPF query.
            sqlStr = " Select Sum(Amount) as TotalComPF " & _
                     " FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID        where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'A22' )  and amount > 0 and  " + WhereUser + WhereCompany + WhGroup + TmpNoPay + TmpYMP + TmpNew + str
            Try
                dsTotalComPF.Tables("TotalComPF").Clear()
            Catch ex As Exception
            End Try
            daTotalComPF.GetDataset(dsTotalComPF, sqlStr, "TotalComPF")

            ' Counts distinct people who have a positive 'E8' row under the same filters.
            sqlStr = " Select Count(distinct pnt_person.Personid) as TotalEmp " & _
                     "  FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID        where  PRT_DataPAy.chkPF = 1 and (NoTawi50 = 0 or NoTawi50 is null )  and (IncomeAuto = 'E8' )  and amount > 0 and  " + WhereUser + WhereCompany + WhGroup + TmpNoPay + TmpYMP + TmpNew + str + " "
            Try
                dsTotalEmp.Tables("TotalEmp").Clear()
            Catch ex As Exception
            End Try
            daTotalEmp.GetDataset(dsTotalEmp, sqlStr, "TotalEmp")
            ' If either the count result or the person list has no rows, a message is shown and no
            ' export or SumOvrPF call happens.
            If dsTotalEmp.Tables("TotalEmp").Rows.Count = 0 OrElse dsPersonCode.Tables("PersonCode").Rows.Count = 0 Then
                MsgBox("ไม่มีข้อมูลเงินกองทุนสำรองเลี้ยงชีพ")
                Exit Sub
            Else
                ' sqlStr is emptied here, so both text writers receive an empty string as their
                ' argument.
                sqlStr = ""
                dvEmpPF = New DataView(dsEmpPF.Tables("EmpPF"))
                dvComPF = New DataView(dsComPF.Tables("ComPF"))

                ' Runs only after the DataViews exist, so it sees the views over the just-loaded
                ' sums.
                If chkOvrPF.Checked = True Then
                    SumOvrPF()
                End If

                ' ChkNew with Chkexcel shows the progress bar reset to 0 and tries WriteToExcel
                ' unless an earlier run failed. An exception thrown during that attempt sets
                ' ckExcel, and WriteToExcel_Oppenoff then runs in the same click. ChkNew alone
                ' calls WritetoTextnew, and otherwise WritetoText runs.
                If ChkNew.Checked = True Then
                    If Chkexcel.Checked = True Then
                        XtraProgressBar1.Visible = True
                        XtraProgressBar1.BarValue = 0
                        Try
                            If ckExcel = False Then
                                WriteToExcel()
                            End If
                        Catch ex As Exception
                            ckExcel = True
                        End Try
                        If ckExcel = True Then
                            WriteToExcel_Oppenoff()
                        End If
                    Else
                        WritetoTextnew(sqlStr)
                    End If
                Else
                    WritetoText(sqlStr)
                End If
            End If
        End If


    End Sub

End Class
