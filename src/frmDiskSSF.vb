' Works out the payment total and employee headcount for a chosen pay period, month and year,
' limited by the filters picked on this form. GetWhGroup turns the group range, person-code range,
' bank text and TmpNation into a SQL fragment in the shared WhGroup. GetSum puts WhGroup,
' WhereUser and WhereCompany inside a subquery and runs a sum query and then a count query. So
' GetWhGroup, and the setting of TM, TP and TY, must come before GetSum, or stale filters are
' used. Option Compare Text makes string comparisons here, including the Select Case on
' cmbGroup.Value, ignore case.
Option Compare Text
Partial Public Class frmDiskSSF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SQL text that GetWhGroup always appends as the last part of WhGroup.
    ''' </summary>
    Dim TmpNation As String
    ''' <summary>
    ''' Running headcount: GetSum adds to it and does not reset it, so repeated calls keep adding
    ''' up.
    ''' </summary>
    Dim TTSSFCount As Double
    Dim TM As String
    Dim TP As String
    Dim TY As String
    Dim TotalAmount As Double
    Dim PayPeriod As String
    ''' <summary>
    ''' Holds the count as text; Val's Double is turned into a string here and back into a number
    ''' when added to TTSSFCount.
    ''' </summary>
    Dim TotalEmp As String
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Builds a string of cnt zeros, so cnt 3 gives "000"; for cnt of 0 or less the loop never runs
    ''' and an empty string comes back.
    ''' </summary>
    Public Function WriteZero(ByVal cnt As Integer) As Object
        Dim zeros As String = ""
        Dim i As Integer
        For i = 1 To cnt
            zeros = zeros & "0"
        Next
        Return zeros
    End Function

    ''' <summary>
    ''' Appending "" turns Nothing into an empty string, and each single quote is doubled so the
    ''' value can go inside a quoted SQL literal: O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlValue(ByVal value As Object) As String
        Return CStr(value & "").Replace("'", "''")
    End Function

    Private Sub GetWhGroup()
        ' Starts empty each time, so filters from an earlier call never carry over.
        WhGroup = ""
        If Me.rdiGroup.Checked = True Then
            ' Each group choice maps to one column, and the two limit combos give an inclusive
            ' range compared as quoted text; a value outside "1" to "11" adds no group filter.
            Select Case cmbGroup.Value
                Case "1"
                    WhGroup = WhGroup & " and cmb1Code >= " & "'" & SqlValue(cmbLimit1.Value) & "'" & " and cmb1code <= " & "'" & SqlValue(cmbLimit2.Value) & "'" & "  "
                Case "2"
                    WhGroup = WhGroup & " and cmb2code >= " & "'" & SqlValue(cmbLimit1.Value) & "'" & " and cmb2code <= " & "'" & SqlValue(cmbLimit2.Value) & "'" & " "
                Case "3"
                    WhGroup = WhGroup & " and cmb3code >= " & "'" & SqlValue(cmbLimit1.Value) & "'" & " and cmb3code <= " & "'" & SqlValue(cmbLimit2.Value) & "'" & " "
                Case "4"
                    WhGroup = WhGroup & " and cmb4code >= " & "'" & SqlValue(cmbLimit1.Value) & "'" & " and cmb4code <= " & "'" & SqlValue(cmbLimit2.Value) & "'" & " "
                Case "5"
                    WhGroup = WhGroup & " and cmb5code >= " & "'" & SqlValue(cmbLimit1.Value) & "'" & " and cmb5code <= " & "'" & SqlValue(cmbLimit2.Value) & "'" & " "
                Case "6"
                    WhGroup = WhGroup & " and cmb6code >= " & "'" & SqlValue(cmbLimit1.Value) & "'" & " and cmb6code <= " & "'" & SqlValue(cmbLimit2.Value) & "'" & " "
                Case "7"
                    WhGroup = WhGroup & " and positioncode >= " & "'" & SqlValue(cmbLimit1.Value) & "'" & " and positioncode <= " & "'" & SqlValue(cmbLimit2.Value) & "'" & " "
                Case "8"
                    WhGroup = WhGroup & " and Levelcode >= " & "'" & SqlValue(cmbLimit1.Value) & "'" & " and Levelcode <= " & "'" & SqlValue(cmbLimit2.Value) & "'" & " "
                Case "9"
                    WhGroup = WhGroup & " and ContractID >= " & "'" & SqlValue(cmbLimit1.Value) & "'" & " and ContractID <= " & "'" & SqlValue(cmbLimit2.Value) & "'" & " "
                Case "10"
                    WhGroup = WhGroup & " and EmpTypeCode >= " & "'" & SqlValue(cmbLimit1.Value) & "'" & " and EmpTypeCode <= " & "'" & SqlValue(cmbLimit2.Value) & "'" & " "
                Case "11"
                    WhGroup = WhGroup & " and TypeProcessSalaryCode >= " & "'" & SqlValue(cmbLimit1.Value) & "'" & " and TypeProcessSalaryCode <= " & "'" & SqlValue(cmbLimit2.Value) & "'" & " "
            End Select

        End If
        ' A person-code range is added as well as, not instead of, any group range when its radio
        ' button is checked.
        If Me.rdiPersonCode.Checked = True Then
            WhGroup = WhGroup & "and PNT_Person.PersonCode >= " & "'" & SqlValue(cmbPerson1.Value) & "'" & " and PNT_Person.PersonCode <= " & "'" & SqlValue(cmbPerson2.Value) & "'" & "  "
        End If

        ' The bank filter is added only when the combo holds non-blank text, and that text is
        ' compared with branchPFid.
        If Trim(mccBankName.Text) <> "" Then
            WhGroup = WhGroup & " and branchPFid = " & "'" & SqlValue(mccBankName.Text) & "'" & " "
        End If
        WhGroup = WhGroup & TmpNation
    End Sub

    Private Sub GetSum()

        Dim rsTemp As New Mydata(adoConn)
        Dim dstemp As New DataSet

        Dim DispositionNation As String
        Dim DispositionSalary As String
        ' Leaves out people already marked with ChkSSF = 1 in PRT_ChkPayment for the same month
        ' and year.
        DispositionNation = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = " & "'" & TM & "'" & " and PYear = " & "'" & TY & "'" & " and ChkSSF = 1) "
        ' Keeps only people who have a PRT_DataPay row with ChkSSF = 1 and who pass the user,
        ' company and WhGroup filters.
        DispositionSalary = " And Pnt_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM      PRT_DataPay INNER JOIN    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkSSF = 1  and  " & WhereUser & WhereCompany & WhGroup & " ) "

        ' Only IncomeAuto 'A0' payments for the period TP, month TM and year TY are summed.
        sqlStr = " select sum(PRT_Payment.Amount) as SumAmount  " _
                    & "from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial   " _
                    & "where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  " _
                    & "and  Pnt_Person.PersonId = PRT_DataPay.PersonID and  Com_Company.ID_Company  = PNT_Person.CompanyID and   PRT_DataPay.BanknameID = PRM_BankName.BankNameID " _
                    & "and  PNT_Person.InitialID = PNM_Initial.InitialID and  IncomeAuto = 'A0' and PayPeriod = '" & TP & "'" & " and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  " & DispositionSalary & DispositionNation
        rsTemp.GetDataset(dstemp, sqlStr, "TSumAmount")
        ' If the sum comes back empty, as when no rows match, Val of the text gives 0.
        TotalAmount = Val(rsTemp.DS_GetColum(Me, dstemp, "SumAmount", "TSumAmount") & "")
        ' The dataset is cleared so it can be reused for the count query below.
        dstemp.Clear()

        ' Uses the same FROM and WHERE as the sum, so the total and the headcount describe the
        ' same set of payment rows.
        sqlStr = "select Count(PRT_Payment.PersonID) as SumEmp  " _
                    & "from PNt_Person , PRT_Payment , PRT_DataPay, PR_ConfigCompany ,Com_Company  , PRM_BankName , PNM_Initial   " _
                    & "where    PNt_Person.PersonId = Prt_Payment.PersonId and  PNT_Person.CompanyID = PR_ConfigCompany.ID_company  " _
                    & "and  Pnt_Person.PersonId = PRT_DataPay.PersonID and  Com_Company.ID_Company  = PNT_Person.CompanyID and   PRT_DataPay.BanknameID = PRM_BankName.BankNameID " _
                    & "and  PNT_Person.InitialID = PNM_Initial.InitialID and  IncomeAuto = 'A0' and PayPeriod = '" & TP & "'" & " and Paymonth = '" & TM & "'  and PayYear = '" & TY & "'  " & DispositionSalary & DispositionNation
        rsTemp.GetDataset(dstemp, sqlStr, "TSumEmp")
        TotalEmp = Val(rsTemp.DS_GetColum(Me, dstemp, "SumEmp", "TSumEmp") & "")
        ' If the count is 12 and TTSSFCount was 30, TotalEmp becomes "12" and TTSSFCount becomes
        ' 42.
        TTSSFCount = TTSSFCount + TotalEmp
        dstemp.Clear()

    End Sub

End Class
