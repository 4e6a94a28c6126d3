' Drives a slip run for one person. processSlip creates a fresh tmp_paramiterSlip, loads person
' rows through GetPerson and calls HeadSlip. It continues to SalaryPerper only when
' tmp_HeadSlip.HColF1 is not empty. GetPerson shares sqlStr and the ds dataset with other callers,
' and clears its table before each reload. The public string and Double fields hold attendance,
' overtime, income, deduction, total and person or bank text, and start empty or zero. Option
' Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Partial Public Class C_Slip

    Dim da As New Mydata(adoConn)

    ''' <summary>
    ''' Kept for the life of the instance, so repeated GetPerson calls reuse and clear the same
    ''' GetPerson table instead of building a new one.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Replaced by a new instance at the start of every processSlip call, so nothing from an
    ''' earlier run survives in it.
    ''' </summary>
    Public tmp_paramiterSlip As C_slip_Paramiter
    ''' <summary>
    ''' Only read here, in processSlip's HColF1 check, which throws NullReferenceException if this
    ''' is still Nothing when that check runs.
    ''' </summary>
    Public tmp_HeadSlip As C_slip_Paramiter
    Dim tmpincomeAuto1 As String = ""
    Dim tmpincomeAuto2 As String = ""
    Dim tmpincomeAuto3 As String = ""
    Dim tmpincomeAuto4 As String = ""
    Dim tmpincomeAuto5 As String = ""
    Dim tmpincomeAuto6 As String = ""
    Dim tmpincomeAuto7 As String = ""
    Dim tmpincomeAuto8 As String = ""
    Dim tmpincomeAuto9 As String = ""
    Dim tmpincomeAuto10 As String = ""
    Dim tmpincomeAuto11 As String = ""
    Dim tmpincomeAuto12 As String = ""
    Dim tmpincomeAuto13 As String = ""
    Dim tmpincomeAuto14 As String = ""
    Dim tmpincomeAuto15 As String = ""
    Dim tmpincomeAuto16 As String = ""
    Dim tmpincomeAuto17 As String = ""
    Dim tmpincomeAuto18 As String = ""
    Dim tmpincomeAuto19 As String = ""
    Dim tmpincomeAuto20 As String = ""
    Dim tmpincomeAuto21 As String = ""
    Dim tmpincomeAuto22 As String = ""
    Dim tmpincomeAuto23 As String = ""
    Dim tmpincomeAuto24 As String = ""
    Dim tmpincomeAuto25 As String = ""
    Dim tmpincomeAuto26 As String = ""
    Dim tmpincomeAuto27 As String = ""
    Dim tmpincomeAuto28 As String = ""
    Dim tmpincomeAuto29 As String = ""
    Dim tmpincomeAuto30 As String = ""
    Dim tmpincomeAuto31 As String = ""
    Dim tmpincomeAuto32 As String = ""
    Dim tmpincomeAuto33 As String = ""
    Dim tmpincomeAuto34 As String = ""
    Dim tmpincomeAuto35 As String = ""
    Dim tmpincomeAuto36 As String = ""
    Dim tmpincomeAuto37 As String = ""
    Dim tmpincomeAuto38 As String = ""
    Dim tmpincomeAuto39 As String = ""
    Dim tmpincomeAuto40 As String = ""
    ''''''' Person
    Public TYY As String
    ''' <summary>
    ''' Inside processSlip these three fields are shadowed by parameters with the same names, so
    ''' calling processSlip does not set them, and SalaryPerper receives the parameter values
    ''' instead.
    ''' </summary>
    Public TMM As String
    Public TPP As String
    ''' <summary>
    ''' Attendance figures are kept as text that starts as "" rather than "0", so any code that
    ''' converts them to numbers must handle empty strings.
    ''' </summary>
    Public Workd As String = ""
    Public WorkH As String = ""
    Public WorkM As String = ""
    Public WorkHoliday As String = ""
    Public HolidayPay As String = ""
    Public HolidayNoPay As String = ""
    Public AbsentD As String = ""
    Public AbsentH As String = ""
    Public AbsentM As String = ""
    Public WorkDec As String = ""

    Public LeaveDD As String = ""
    Public LeaveDH As String = ""
    Public LeaveDM As String = ""
    Public LeaveID As String = ""
    Public LeaveIH As String = ""
    Public LeaveIM As String = ""
    Public EarlyH As String = ""
    Public EarlyM As String = ""
    Public LateH As String = ""
    Public LateM As String = ""

    ''' <summary>
    ''' Six overtime groups, each with H, M and B text values, all starting as "".
    ''' </summary>
    Public OT1H As String = ""
    Public OT1M As String = ""
    Public OT1B As String = ""
    Public OT2H As String = ""
    Public OT2M As String = ""
    Public OT2B As String = ""
    Public OT3H As String = ""
    Public OT3M As String = ""
    Public OT3B As String = ""
    Public OT4H As String = ""
    Public OT4M As String = ""
    Public OT4B As String = ""
    Public OT5H As String = ""
    Public OT5M As String = ""
    Public OT5B As String = ""
    Public OT6H As String = ""
    Public OT6M As String = ""
    Public OT6B As String = ""

    ''' <summary>
    ''' Twenty income amounts and, below, twenty deduction amounts, all Double and starting at 0
    ''' until a run fills them.
    ''' </summary>
    Public Income1 As Double = 0
    Public Income2 As Double = 0
    Public Income3 As Double = 0
    Public Income4 As Double = 0
    Public Income5 As Double = 0
    Public Income6 As Double = 0
    Public Income7 As Double = 0
    Public Income8 As Double = 0
    Public Income9 As Double = 0
    Public Income10 As Double = 0
    Public Income11 As Double = 0
    Public Income12 As Double = 0
    Public Income13 As Double = 0
    Public Income14 As Double = 0
    Public Income15 As Double = 0
    Public Income16 As Double = 0
    Public Income17 As Double = 0
    Public Income18 As Double = 0
    Public Income19 As Double = 0
    Public Income20 As Double = 0

    Public Deduct1 As Double = 0
    Public Deduct2 As Double = 0
    Public Deduct3 As Double = 0
    Public Deduct4 As Double = 0
    Public Deduct5 As Double = 0
    Public Deduct6 As Double = 0
    Public Deduct7 As Double = 0
    Public Deduct8 As Double = 0
    Public Deduct9 As Double = 0
    Public Deduct10 As Double = 0
    Public Deduct11 As Double = 0
    Public Deduct12 As Double = 0
    Public Deduct13 As Double = 0
    Public Deduct14 As Double = 0
    Public Deduct15 As Double = 0
    Public Deduct16 As Double = 0
    Public Deduct17 As Double = 0
    Public Deduct18 As Double = 0
    Public Deduct19 As Double = 0
    Public Deduct20 As Double = 0

    ''' <summary>
    ''' Totals and year-to-date amounts start at 0, so reading them before a run gives zero rather
    ''' than an error.
    ''' </summary>
    Public Sumin As Double = 0
    Public Sumde As Double = 0
    Public NetIncome As Double = 0
    Public Total_Incom As Double = 0
    Public Total_Deduct As Double = 0
    Public YTD_income As Double = 0
    Public YTD_TXT As Double = 0
    Public YTD_TXTCo As Double = 0
    Public YTD_Social As Double = 0
    Public YTD_SocialCo As Double = 0
    Public YTD_Provident_Fun As Double = 0
    Public YTD_Co_contribution As Double = 0
    ''' <summary>
    ''' Person, position, employment and bank text for the slip, all starting as "" so string use
    ''' never meets Nothing.
    ''' </summary>
    Public SlipPersoncode As String = ""
    Public SlipPersonInitialT As String = ""
    Public SlipPersonNameT As String = ""
    Public SlipPersonSurT As String = ""
    Public SlipPersonInitialE As String = ""
    Public SlipPersonNameE As String = ""
    Public SlipPersonSurE As String = ""

    Public SlipPersonCmb2T As String = ""
    Public SlipPersonCmb2E As String = ""
    Public SlipPersonPositionT As String = ""
    Public SlipPersonPositionE As String = ""
    Public SlipPersonEmpT As String = ""
    Public SlipPersonEmpE As String = ""
    Public SlipPersonAccno As String = ""
    Public SlipPersonBankNameT As String = ""
    Public SlipPersonBankNameE As String = ""

    ''' <summary>
    ''' The order matters because the HColF1 check reads tmp_HeadSlip after HeadSlip has run. The
    ''' salary step is reached only when that value is non-empty; otherwise the method returns with
    ''' only the new tmp_paramiterSlip and the reloaded person table changed.
    ''' </summary>
    Public Sub processSlip(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal PersonidWeb As Integer)
        tmp_paramiterSlip = New C_slip_Paramiter
        GetPerson(PersonidWeb)

        HeadSlip()
        ' In VB, Nothing = "" is True, so both Nothing and an empty HColF1 end the run here. For
        ' example, if HColF1 is "", SalaryPerper is never called.
        If tmp_HeadSlip.HColF1 = "" Then
            Exit Sub
        Else
            SalaryPerper(TYY, TMM, TPP, PersonidWeb)
        End If
    End Sub
    ''' <summary>
    ''' Declared without a return type, so it returns Object. Because nothing is assigned to the
    ''' result, it returns Nothing, and callers rely only on its side effect of filling ds.
    ''' </summary>
    Function GetPerson(ByVal Personid As Integer)
        ' The RIGHT OUTER JOINs run from bank, to pay data, to person, so every person row is kept
        ' even without pay or bank rows; AccountNO and the bank names are then NULL. The LEFT
        ' OUTER JOINs keep persons who lack a position, initial, employee type or Cmb1 to Cmb6
        ' entry. Rows are limited to CompanyID, ResignStatus = 1 and ChkDeletePerson = 1, with
        ' CompanyID concatenated into the text.
        sqlStr = " SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNM_Initial.InitialT , PNT_Person.FnameT , PNT_Person.LnameT , " _
             & "  PNM_Initial.InitialE , PNT_Person.FnameE , PNT_Person.LnameE AS NameE, PNM_Cmb1.Cmb1NameT, PNM_Cmb1.Cmb1NameE,    " _
             & " PNM_Cmb2.Cmb2NameT, PNM_Cmb2.Cmb2NameE, PNM_Cmb3.Cmb3NameT, PNM_Cmb3.Cmb3NameE, PNM_Cmb4.Cmb4NameT,  PNM_Cmb4.Cmb4NameE, PNM_Cmb5.Cmb5NameT, PNM_Cmb5.Cmb5NameE, PNM_Cmb6.Cmb6NameT, PNM_Cmb6.Cmb6NameE, PNM_Position.PositionNameT, PNM_Position.PositionNameE, PNM_EmpType.EmpTypeNameT, PNM_EmpType.EmpTypeNameE, PRT_DataPay.AccountNO, PRM_BankName.BankNameT, PRM_BankName.BankNameE " _
             & " FROM         PRM_BankName RIGHT OUTER JOIN      PRT_DataPay ON PRM_BankName.BankNameID = PRT_DataPay.BankNameID RIGHT OUTER JOIN      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN     " _
             & "  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        " _
             & " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " _
             & " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN   " _
             & " PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN        " _
             & "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN     " _
             & " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN   " _
             & " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN      " _
             & " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " _
             & " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID   " _
             & " where CompanyID =" & CompanyID & " and ResignStatus =1 and ChkDeletePerson =1 "

        ' On the first call the GetPerson table does not exist, so Tables returns Nothing and
        ' Clear throws. The empty Catch swallows that error. On later calls, this removes rows
        ' left over from the previous load.
        Try
            ds.Tables("GetPerson").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "GetPerson")

    End Function


End Class
