' Records an employee's special fixed-income adjustment in two history tables and a log file.
' InsertHistoryAllwance reads the employee's cached person row and any existing AmountFix row. It
' then writes one PRT_HistoryAllwance row holding both the new and the previous amount, dates and
' period flags. After that commit it calls SaveLogFile and then SavePRT_AmountFix_Log.
' SavePRT_AmountFix_Log reuses the form-level cExecute that InsertHistoryAllwance created, so it
' must run after that object exists.
Option Compare Text
Imports System.Data.SqlClient
Partial Public Class frmCalRentHouse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' บันทึกประวัติ รายได้สถานะพนักงาน
    ''' </summary>
    Private Sub InsertHistoryAllwance(ByVal PersonidHis As Integer, ByVal AmountfixHis As Double, ByVal Period As String)
        ' Previous adjustment amount, later passed to SaveLogFile as the old value; it stays 0
        ' when the employee has no AmountFix row.
        Dim perAmountMoney As Double = 0
        ' The ID is quoted in the filter, so PersonidHis = 42 gives " PersonID = '42' ". Only the
        ' first matching row (index 0) is used below.
        Dim DtDataPerson() As DataRow = dsdata.Tables("PersonData").Select(" PersonID = '" & PersonidHis & "' ")
        ' Previous adjustment, if any, from the ds AmountFix table rather than from dsdata.
        Dim DtAmountFix() As DataRow = ds.Tables("AmountFix").Select(" PersonID = '" & PersonidHis & "' ")
        ' Without a cached person row nothing is written, logged or shown.
        If DtDataPerson.Length <> 0 Then
            cExecute = New connExecute("")
            Try
                cExecute.BeginTransaction()

                ' The 35 column positions match @p1..@p35. BSalary through BStartDate snapshot the
                ' employee's current salary, org levels, position and type at the time of the
                ' change. The *Old columns hold the values from the AmountFix row.
                sql = "Insert Into PRT_HistoryAllwance( PersonID,RecDate,AmountAllw,UserID,BSalary,BCmb1NameT,BCmb2NameT,BCmb3NameT,BCmb4NameT,BCmb5NameT,BCmb6NameT,BPositionNameT,BEmpType,BTypeProcessSalary,PersonCode,BStartDate,BYrService,IncomeAuto,IncomeName,AmountAllwOld,SDDate,EDDate,SDDateOld,EDDateOld,CommentAllw,P1,P2,P3,P4,P5,P1Old,P2Old,P3Old,P4Old,P5Old) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,?,?,?,?,? )"
                cExecute.sqlStr = sql
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "NM", PersonidHis)
                cExecute.sqlParameter_Value("@p2", "D", Now.Date)
                cExecute.sqlParameter_Value("@p3", "DO", AmountfixHis)
                cExecute.sqlParameter_Value("@p4", "NV", UserName)

                ' BSalary,BCmb1NameT,BCmb2NameT,BCmb3NameT,BCmb4NameT,BCmb5NameT,BCmb6NameT,BPositionNameT,BEmpType,BTypeProcessSalary
                cExecute.sqlParameter_Value("@p5", "DO", Val(DtDataPerson(0)("Salary")))
                cExecute.sqlParameter_Value("@p6", "NV", DtDataPerson(0)("Cmb1NameT"))
                cExecute.sqlParameter_Value("@p7", "NV", DtDataPerson(0)("Cmb2NameT"))
                cExecute.sqlParameter_Value("@p8", "NV", DtDataPerson(0)("Cmb3NameT"))
                cExecute.sqlParameter_Value("@p9", "NV", DtDataPerson(0)("Cmb4NameT"))
                cExecute.sqlParameter_Value("@p10", "NV", DtDataPerson(0)("Cmb5NameT"))
                cExecute.sqlParameter_Value("@p11", "NV", DtDataPerson(0)("Cmb6NameT"))
                cExecute.sqlParameter_Value("@p12", "NV", DtDataPerson(0)("PositionNameT"))
                cExecute.sqlParameter_Value("@p13", "NV", DtDataPerson(0)("EmptypeNameT"))
                cExecute.sqlParameter_Value("@p14", "NV", DtDataPerson(0)("TypeprocesssalaryNameT"))

                cExecute.sqlParameter_Value("@p15", "NV", DtDataPerson(0)("Personcode"))
                cExecute.sqlParameter_Value("@p16", "D", DtDataPerson(0)("StartDate"))
                ' BYrService is always saved empty here.
                cExecute.sqlParameter_Value("@p17", "NV", "")
                ' IncomeAuto and IncomeName come from form fields set elsewhere (TmpRentH,
                ' IncomeNameT), not from the arguments.
                cExecute.sqlParameter_Value("@p18", "NV", TmpRentH)
                cExecute.sqlParameter_Value("@p19", "NV", IncomeNameT)

                ' ChangeDate,DateStart,DateEnd
                cExecute.sqlParameter_Value("@p21", "D", DtDataPerson(0)("ChangeDate"))
                ' An unset date control reports DBNull through BindableValue, so NULL is stored
                ' instead of reading Value.
                If IsDBNull(DateEnd.BindableValue) = True Then
                    cExecute.sqlParameter_Value("@p22", "D", DBNull.Value)
                Else
                    cExecute.sqlParameter_Value("@p22", "D", DateEnd.Value.Date)
                End If

                cExecute.sqlParameter_Value("@p25", "NV", "บันทึกการปรับรายได้ประจำ พิเศษ")

                ' Period selects which single P flag is 1; for example Period "3" gives P1..P5 =
                ' 0,0,1,0,0. A value outside "1".."5" adds none of @p26..@p30.
                Select Case Period
                    Case "1"
                        cExecute.sqlParameter_Value("@p26", "B", 1)
                        cExecute.sqlParameter_Value("@p27", "B", 0)
                        cExecute.sqlParameter_Value("@p28", "B", 0)
                        cExecute.sqlParameter_Value("@p29", "B", 0)
                        cExecute.sqlParameter_Value("@p30", "B", 0)
                    Case "2"
                        cExecute.sqlParameter_Value("@p26", "B", 0)
                        cExecute.sqlParameter_Value("@p27", "B", 1)
                        cExecute.sqlParameter_Value("@p28", "B", 0)
                        cExecute.sqlParameter_Value("@p29", "B", 0)
                        cExecute.sqlParameter_Value("@p30", "B", 0)
                    Case "3"
                        cExecute.sqlParameter_Value("@p26", "B", 0)
                        cExecute.sqlParameter_Value("@p27", "B", 0)
                        cExecute.sqlParameter_Value("@p28", "B", 1)
                        cExecute.sqlParameter_Value("@p29", "B", 0)
                        cExecute.sqlParameter_Value("@p30", "B", 0)
                    Case "4"
                        cExecute.sqlParameter_Value("@p26", "B", 0)
                        cExecute.sqlParameter_Value("@p27", "B", 0)
                        cExecute.sqlParameter_Value("@p28", "B", 0)
                        cExecute.sqlParameter_Value("@p29", "B", 1)
                        cExecute.sqlParameter_Value("@p30", "B", 0)
                    Case "5"
                        cExecute.sqlParameter_Value("@p26", "B", 0)
                        cExecute.sqlParameter_Value("@p27", "B", 0)
                        cExecute.sqlParameter_Value("@p28", "B", 0)
                        cExecute.sqlParameter_Value("@p29", "B", 0)
                        cExecute.sqlParameter_Value("@p30", "B", 1)
                End Select

                ' When an AmountFix row exists, its amount, dates and period flags become the
                ' "Old" columns. Otherwise they are 0, NULL and all-false.
                If DtAmountFix.Length <> 0 Then 'หาดูว่ามีการเพิ่ม รายได้ใน AmountFix หรือไม่
                    cExecute.sqlParameter_Value("@p20", "DO", Val(DtAmountFix(0)("AmountMoney"))) 'ยอดการปรับเดิม AmountfixHisOld
                    cExecute.sqlParameter_Value("@p23", "D", DtAmountFix(0)("DateStart")) 'วันที่เริ่ม กรณีปรับในงวดนั้น
                    cExecute.sqlParameter_Value("@p24", "D", DtAmountFix(0)("DateEnd")) 'วันที่สิ้น กรณีปรับในงวดนั้น
                    cExecute.sqlParameter_Value("@p31", "B", DtAmountFix(0)("Period1"))
                    cExecute.sqlParameter_Value("@p32", "B", DtAmountFix(0)("Period2"))
                    cExecute.sqlParameter_Value("@p33", "B", DtAmountFix(0)("Period3"))
                    cExecute.sqlParameter_Value("@p34", "B", DtAmountFix(0)("Period4"))
                    cExecute.sqlParameter_Value("@p35", "B", DtAmountFix(0)("Period5"))
                    ' Kept so the log entry below can show the change from the old amount to
                    ' AmountfixHis.
                    perAmountMoney = Val(DtAmountFix(0)("AmountMoney")) 'ยอดการปรับเดิม AmountfixHisOld
                Else
                    cExecute.sqlParameter_Value("@p20", "DO", 0.0)
                    cExecute.sqlParameter_Value("@p23", "D", DBNull.Value)
                    cExecute.sqlParameter_Value("@p24", "D", DBNull.Value)
                    cExecute.sqlParameter_Value("@p31", "B", 0)
                    cExecute.sqlParameter_Value("@p32", "B", 0)
                    cExecute.sqlParameter_Value("@p33", "B", 0)
                    cExecute.sqlParameter_Value("@p34", "B", 0)
                    cExecute.sqlParameter_Value("@p35", "B", 0)
                    perAmountMoney = 0.0 'ยอดการปรับเดิม AmountfixHisOld
                End If

                ' The insert runs and commits before the two log writes, so the history row stays
                ' saved even if a later step fails.
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
                cExecute.Commit()

                ' Personcode is trimmed for the log key. The log records old amount perAmountMoney
                ' and new amount AmountfixHis. SavePRT_AmountFix_Log follows with status "I"
                ' inside the same Try.
                SaveLogFile(Trim(DtDataPerson(0)("Personcode")), 0, "เพิ่มการปรับรายได้ประจำ พิเศษ " & IncomeNameT, Val(perAmountMoney), Val(AmountfixHis), "บันทึกการปรับรายได้ประจำ พิเศษ")

                ' บันทึก PRT_AmountFix_Log
                SavePRT_AmountFix_Log(PersonidHis, TmpRentH, Val(AmountfixHis), "I", Period, IncomeType)

            Catch ex As Exception
                ' The raw error text is shown first, then the transaction is rolled back, then the
                ' standard save-failed message appears.
                MessageBox.Show(ex.Message)
                ' Also reached when SaveLogFile or SavePRT_AmountFix_Log throws.
                cExecute.Rollback()
                App.msgBoxNew.msgSaveUnComplete()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes one PRT_AmountFix_Log row for the adjustment. It uses the existing cExecute without
    ''' creating or checking it, and it has no error handling of its own, so exceptions go to the
    ''' caller's Catch.
    ''' </summary>
    Private Sub SavePRT_AmountFix_Log(ByVal Personid As String, ByVal IncomeAuto As String, ByVal AmountMoney As String, ByVal status As String, ByVal Period As String, ByVal IncomeType As String)

        ' Starts a new transaction on the shared cExecute, separate from the one the caller
        ' already committed.
        cExecute.BeginTransaction()

        ' 17 positional values, matched in order by @p1..@p17.
        cmdsqlStr = "Insert Into PRT_AmountFix_Log (PersonID,IncomeAuto,AmountMoney,Period1,Period2,Period3,Period4,Period5,DateStart,DateEnd,PeriodMax,PeriodTotal,DateSave,Status,IncomeType,PersonEdit,ComName) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()

        ' Personid arrives as a String and is bound with the same "NM" type the caller uses for
        ' the integer ID.
        cExecute.sqlParameter_Value("@p1", "NM", Personid)
        cExecute.sqlParameter_Value("@p2", "NV", IncomeAuto)
        ' AmountMoney is a String here; the caller passes Val(AmountfixHis), which VB converts to
        ' text before this binds it as "DO".
        cExecute.sqlParameter_Value("@p3", "DO", AmountMoney)

        ' Same one-hot period mapping as in InsertHistoryAllwance; for example Period "5" sets
        ' only Period5.
        Select Case Period
            Case "1"
                cExecute.sqlParameter_Value("@p4", "B", 1)
                cExecute.sqlParameter_Value("@p5", "B" _
                                            , 0)
                cExecute.sqlParameter_Value("@p6", "B", 0)
                cExecute.sqlParameter_Value("@p7", "B", 0)
                cExecute.sqlParameter_Value("@p8", "B", 0)
            Case "2"
                cExecute.sqlParameter_Value("@p4", "B", 0)
                cExecute.sqlParameter_Value("@p5", "B", 1)
                cExecute.sqlParameter_Value("@p6", "B", 0)
                cExecute.sqlParameter_Value("@p7", "B", 0)
                cExecute.sqlParameter_Value("@p8", "B", 0)
            Case "3"
                cExecute.sqlParameter_Value("@p4", "B", 0)
                cExecute.sqlParameter_Value("@p5", "B", 0)
                cExecute.sqlParameter_Value("@p6", "B", 1)
                cExecute.sqlParameter_Value("@p7", "B", 0)
                cExecute.sqlParameter_Value("@p8", "B", 0)
            Case "4"
                cExecute.sqlParameter_Value("@p4", "B", 0)
                cExecute.sqlParameter_Value("@p5", "B", 0)
                cExecute.sqlParameter_Value("@p6", "B", 0)
                cExecute.sqlParameter_Value("@p7", "B", 1)
                cExecute.sqlParameter_Value("@p8", "B", 0)
            Case "5"
                cExecute.sqlParameter_Value("@p4", "B", 0)
                cExecute.sqlParameter_Value("@p5", "B", 0)
                cExecute.sqlParameter_Value("@p6", "B", 0)
                cExecute.sqlParameter_Value("@p7", "B", 0)
                cExecute.sqlParameter_Value("@p8", "B", 1)
        End Select

        ' DateStart and DateEnd come from the form's date controls, not from the AmountFix row,
        ' and are NULL when unset.
        If IsDBNull(DateStart.BindableValue) = True Then
            cExecute.sqlParameter_Value("@p9", "D", DBNull.Value)
        Else : cExecute.sqlParameter_Value("@p9", "D", DateStart.Value.Date)
        End If
        If IsDBNull(DateEnd.BindableValue) = True Then
            cExecute.sqlParameter_Value("@p10", "D", DBNull.Value)
        Else : cExecute.sqlParameter_Value("@p10", "D", DateEnd.Value.Date)
        End If
        ' PeriodMax takes the period number itself, for example "2" becomes 2, while PeriodTotal
        ' is fixed at 1 because a single period is recorded.
        cExecute.sqlParameter_Value("@p11", "I", Period) 'PeriodMax
        cExecute.sqlParameter_Value("@p12", "I", 1) 'PeriodTotal
        cExecute.sqlParameter_Value("@p13", "D", Now.Date) ' DateSave
        cExecute.sqlParameter_Value("@p14", "C", status) 'Status
        cExecute.sqlParameter_Value("@p15", "C", IncomeType) 'IncomeType
        cExecute.sqlParameter_Value("@p16", "NV", UserName)
        cExecute.sqlParameter_Value("@p17", "NV", ComName)

        ' Executes and commits the log row; Status and IncomeType are bound as "C", and PersonEdit
        ' and ComName record who saved it and from which computer.
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

    End Sub

End Class
