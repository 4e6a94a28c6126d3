' Builds SELECT statements as plain strings for period, loan, guarantor, rate and personnel
' tables, and does not run them. Each Load_ function joins a fixed query text to a fragment from
' the caller, stores the result in SqlQuery and returns it. The caller's fragment is pasted in as
' given, so it must already be valid SQL for the spot where it lands.
Option Compare Text
Option Strict Off
Imports VB = Microsoft.VisualBasic

Public Class Cls_SelectQuery
    
    ''' <summary>
    ''' Every Load_ function overwrites this field before returning it, so it holds only the most
    ''' recently built query.
    ''' </summary>
    Private SqlQuery As String

    Public Function Load_PeriodDate(ByVal wh As String) As String
        ' wh follows the table name with only a space between them, so it should be empty or begin
        ' with a clause such as Where or Order By.
        SqlQuery = "Select * From WFP_PeriodDate " + wh
        Return SqlQuery
    End Function
    Public Function Load_LoanDescription(ByVal wh As String) As String
        ' The text after IN comes from WFType, so WFType must supply a parenthesized list or
        ' subquery for the statement to be valid.
        SqlQuery = "Select * From WFM_Loan where Loan_Code in " + WFType
        Return SqlQuery
    End Function
    Public Function Load_PersonType_Rate(ByVal wh As String) As String
        SqlQuery = "Select * From WFM_PersonType_Rate " + wh
        Return SqlQuery
    End Function
    Public Function Load_EmpType(ByVal wh As String) As String
        SqlQuery = "Select * From PNM_EmpType " + wh
        Return SqlQuery
    End Function

    'Load_TimeSetPayment

    Public Function Load_TimeSetPayment(ByVal wh As String) As String
        SqlQuery = "Select * From TAM_SetPayment " + wh
        Return SqlQuery
    End Function
    'Function นี้เอาไว้ load ช่วงเวลาจ่ายของพนักงาน เช่น วันที่ 1-15 วันที่16-สิ้นเดือน
    Public Function Load_PayrollConfigPeriod(ByVal wh As String) As String
        SqlQuery = "Select * From PR_ConfigSetPeriod " + wh
        Return SqlQuery
    End Function
    'เอาไว้เรียก พนักงาน
    Public Function Load_Person(ByVal whStr As String) As String

        ' Where is always emitted, so WhereUser, WhereCompany, WherePersonStatus1 and whStr
        ' together must form one complete condition. whStr is appended last with no separator
        ' added, so it needs its own leading space and connector.
        SqlQuery = "Select PersonID ,PersonCode ,(FNameT +'  ' +LNameT) As PersonDesc1  " & _
                    ",(PersonCode +'  ' +FNameT +'  ' +LNameT) As PersonDetail " & _
                    ",EmpTypeID  ,FNameT ,LNameT ,StartDate ,Salary  " & _
                    " From PNT_Person" & _
                    " Where " & WhereUser & WhereCompany & WherePersonStatus1 & _
                    whStr

        Return SqlQuery
    End Function
    'เอาไว้เรียก พนักงาน ในถังไม้ ที่ไม่ต้อง join และ จัดวาง
    Public Function Load_PersonTree(ByVal wh As String) As String
        ' wh sits between FROM and GROUP BY, so it may hold joins or a Where clause but no
        ' grouping or ordering. Grouping on every plain column returns each person once, and
        ' PersonDesc is built only from grouped columns. Rows come back ordered by PersonCode.
        SqlQuery = "SELECT PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID " & _
 " ,( PNT_Person.PersonCode + '  ' + PNT_Person.FNameT + '  ' +  PNT_Person.LNameT) As PersonDesc " & _
 " , PNT_Person.FnameT, PNT_Person.LnameT,PNT_Person.FnameE, PNT_Person.LnameE " & _
 " , PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID , PNT_Person.Cmb4ID" & _
 ", PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID ,PNT_Person.JGID " & _
 " FROM  PNT_Person  " & _
wh & _
" GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.PersonCardID, " & _
"PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, " & _
"PNT_Person.PositionID, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, " & _
"PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.cmb6ID, PNT_Person.SexID,PNT_Person.JGID Order by PNT_Person.PersonCode"

        Return SqlQuery
    End Function
    Public Function Load_PersonLoanMaster(ByVal wh As String) As String
        SqlQuery = "Select * From WFP_PersonLoan " + wh
        Return SqlQuery
    End Function

    Public Function Load_PersonLoanDetail(ByVal wh As String) As String
        SqlQuery = "Select * From WFP_PersonLoanDetail " + wh
        Return SqlQuery
    End Function

    Public Function Load_Guarantor(ByVal wh As String) As String
        SqlQuery = "Select * From WFP_Guarantor " + wh
        Return SqlQuery
    End Function

    Public Function Load_LoanHistory(ByVal wh As String) As String

        ' The inner join returns only loans whose Loan_ID matches a WFM_Loan row. wh is appended
        ' after the join, so it can add a Where or Order By.
        SqlQuery = "Select WFP_PersonLoan.Person_ID " & _
                         ",WFP_PersonLoan.PersonLoan_ID " & _
                         ",WFP_PersonLoan.LoanReceive_Date " & _
                         ",WFP_PersonLoan.LoanApprove_Date  " & _
                      ", WFM_Loan.Loan_Code " & _
                      ",WFM_Loan.Loan_Description  " & _
                        "From WFP_PersonLoan " & _
                        "Inner Join WFM_Loan On WFP_PersonLoan.Loan_ID = WFM_Loan.Loan_ID " + wh
        Return SqlQuery
    End Function

    Public Function Load_GuarantorCondition(ByVal wh As String) As String
        SqlQuery = " Select * From WFM_GuarantorCondition " & wh
        Return SqlQuery
    End Function

    Public Function Load_Transport(ByVal wh As String) As String
        SqlQuery = " Select * From WFM_TransportRate " & wh
        Return SqlQuery
    End Function

End Class
