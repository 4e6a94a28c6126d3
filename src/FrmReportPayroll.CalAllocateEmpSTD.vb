' Rebuilds one employee's payroll allocation row in tmpExcelPelbezo, as part of FrmReportPayroll.
' calAllocate_EmpSTD reads the year, month and period from the form's controls into the shared
' TYY, TMM and TPP fields. It deletes the matching row in its own transaction, then sums the
' employee's payments for that period into one result row. That row is inserted together with the
' department, cost, type and division values the method was given. The shared cExecute connection
' handles both the delete and the insert, and the income columns come from the tmpincomeAuto_1 to
' tmpincomeAuto_40 string fragments.
Imports Janus.Windows.GridEX
Imports System.Drawing.Printing
Imports System.Math
Imports CrystalDecisions.Shared

Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds one employee's tmpExcelPelbezo row for a single department, cost centre and type.
    ''' Rows for other departments or cost centres of the same employee and period are kept.
    ''' </summary>
    Sub calAllocate_EmpSTD(ByVal PersonIDNip As Integer, _
                        ByVal DepID As Integer, ByVal DepCode As String, _
                        ByVal CostID As Integer, ByVal CostCode As String, _
                        ByVal PercentCost As Double, ByVal TypeB As Boolean, _
                        ByVal PercentType As Double, ByVal DivID As Integer, ByVal DivCode As String)
        Dim TypeID As Boolean = True
        Dim conExce As connExecute
        Dim datatmp As String = ""
        Dim typeidtmp As Integer = 0
        ' The month and period are trimmed and left-padded to two characters, so a month of 3
        ' becomes "03". The delete below recomputes the same values straight from the controls.
        TYY = ccmYear.Value.Year
        TMM = Trim(mccMonth.Value).PadLeft(2, "0")
        TPP = Trim(ccmPeriod.Text).PadLeft(2, "0")
        ' TypeID serves only as the True case label, so TypeB False maps to type 1 "SGA" and TypeB
        ' True maps to type 2 "COGS".
        Select Case TypeB
            Case False
                typeidtmp = 1
                datatmp = "SGA"

            Case TypeID
                typeidtmp = 2
                datatmp = "COGS"
        End Select

        ' cExecute is assigned here and reused after the commit to run the insert, so this
        ' connection object outlives the delete block.
        cExecute = New connExecute("")
        Try
            cExecute.BeginTransaction()

            ''ลบค่าที่ save ไว้เพื่อที่จะ save ค่าใหม่ลง
            sql = "delete from tmpExcelPelbezo where Personid = " & PersonIDNip & " and  Payyear='" & ccmYear.Value.Year & "' and Paymonth='" & Replace(Trim(mccMonth.Value).PadLeft(2, "0"), "'", "''") & "' and Payperiod= '" & Replace(Trim(ccmPeriod.Text).PadLeft(2, "0"), "'", "''") & "' and DepID=" & DepID & " and CostID=" & CostID & " and TypeID=" & typeidtmp
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

        Catch ex As Exception
            ' A failed delete is reported and rolled back, but execution still continues to the
            ' query and insert below.
            MessageBox.Show(ex.Message)
            cExecute.Rollback()

        End Try
        conExce = New connExecute("")

        With conExce
            ' Sums the employee's payments for the period, skipping rows whose NoTawi50 is set to
            ' a nonzero value. Grouping by person, company and period yields at most one row for
            ' this PersonIDNip. YTDNetIncome adds up the A0 amounts multiplied by IncomeTypeNum.
            ' ComName has its quotes doubled, so A'B becomes A''B. The appended fragments must
            ' provide the Column1 to Column39 aliases that are read below.
            .sqlStr = " SELECT      PRT_Payment.personid,'" & Replace(ComName, "'", "''") & "' as ComName ,ID_company,PayYear,PayMonth ,PayPeriod, " & _
             " sum((case PRT_Payment.IncomeAuto when 'A0'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome, " & _
            tmpincomeAuto_1 & tmpincomeAuto_2 & tmpincomeAuto_3 & tmpincomeAuto_4 & tmpincomeAuto_5 & _
             tmpincomeAuto_6 & tmpincomeAuto_7 & tmpincomeAuto_8 & tmpincomeAuto_9 & tmpincomeAuto_10 & _
             tmpincomeAuto_11 & tmpincomeAuto_12 & tmpincomeAuto_13 & tmpincomeAuto_14 & tmpincomeAuto_15 & _
             tmpincomeAuto_16 & tmpincomeAuto_17 & tmpincomeAuto_18 & tmpincomeAuto_19 & tmpincomeAuto_20 & _
             tmpincomeAuto_21 & tmpincomeAuto_22 & tmpincomeAuto_23 & tmpincomeAuto_24 & tmpincomeAuto_25 & _
             tmpincomeAuto_26 & tmpincomeAuto_27 & tmpincomeAuto_28 & tmpincomeAuto_29 & tmpincomeAuto_30 & _
              tmpincomeAuto_31 & tmpincomeAuto_32 & tmpincomeAuto_33 & tmpincomeAuto_34 & tmpincomeAuto_35 & _
              tmpincomeAuto_36 & tmpincomeAuto_37 & tmpincomeAuto_38 & tmpincomeAuto_39 & tmpincomeAuto_40 & _
               " FROM      PRT_Payment Left OUTER JOIN " & _
                            " PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN " & _
                            "    vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND " & _
                            "    PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear  WHERE   " & _
                            "(PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND " & _
                            "(PRT_Payment.PayYear = '" & Replace(TYY, "'", "''") & "'  and  Prt_payment.PayMonth = '" & Replace(TMM, "'", "''") & "' and  Prt_payment.PayPeriod = '" & Replace(TPP, "'", "''") & "'  )  " & _
                            " AND (PR_ConfigIncome.ID_Company = " & CompanyID & " ) AND (PRT_Payment.PersonID = " & PersonIDNip & " )  " & _
                            " group by PRT_Payment.personid ,ID_company,PayYear,PayMonth ,PayPeriod ;"

            ' If the last appended fragment ends with a comma, the text contains ", FROM". This
            ' swaps it for "  FROM" so the select list ends without a trailing comma.
            .sqlStr = .sqlStr.Replace(", FROM", "  FROM")
            .cmdConnection()
        End With
        ' The 58 unnamed placeholders are filled in the order the values are added below. So @p1
        ' to @p58 must keep the same order as the column list.
        cmdsqlStr = " INSERT INTO tmpExcelPelbezo(Payyear,Paymonth,Payperiod,PersonID,CompanyID,DepID,DepCode,CostID,CostCode,PercentCost,TypeID,TypeCode,PercentType," & _
                   "Column1,Column2,Column3,Column4,Column5,Column6,Column7,Column8,Column9,Column10,Column11,Column12,Column13,Column14,Column15,Column16,Column17,Column18,Column19,Column20," & _
                   "Column21,Column22,Column23,Column24,Column25,Column26,Column27,Column28,Column29,Column30,Column31,Column32,Column33,Column34,Column35,Column36,Column37,Column38,Column39,Column40,username,comname,DateSave,DivID,DivCode) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"

        cExecute.sqlStr = cmdsqlStr

        cExecute.cmdConnection()
        ' SingleRow fits the grouped query. When the employee has no payments in the period, no
        ' row is read and nothing is inserted. The earlier delete then leaves no allocation row
        ' for this key.
        Using rdr As System.Data.Common.DbDataReader = conExce.ExecuteReader(CommandBehavior.SingleRow)
            If rdr.Read = True Then
                cExecute.sqlParameter_Value("@p1", "C", TYY)
                cExecute.sqlParameter_Value("@p2", "C", TMM)
                cExecute.sqlParameter_Value("@p3", "C", TPP)
                cExecute.sqlParameter_Value("@p4", "NM", PersonIDNip)
                cExecute.sqlParameter_Value("@p5", "NM", CompanyID)
                cExecute.sqlParameter_Value("@p6", "NM", DepID)
                cExecute.sqlParameter_Value("@p7", "C", DepCode)
                cExecute.sqlParameter_Value("@p8", "NM", CostID)
                cExecute.sqlParameter_Value("@p9", "C", CostCode)
                ' PercentCost and PercentType are stored as given. The sums in Column1 to Column39
                ' are not scaled by them here.
                cExecute.sqlParameter_Value("@p10", "DO", PercentCost)
                cExecute.sqlParameter_Value("@p11", "NM", typeidtmp)
                cExecute.sqlParameter_Value("@p12", "C", datatmp)
                cExecute.sqlParameter_Value("@p13", "DO", PercentType)

                ' Appending "" turns a DBNull sum into an empty string, which Val reads as 0. A
                ' value of "1250.5" becomes 1250.5.
                cExecute.sqlParameter_Value("@p14", "DO", Val(rdr("Column1") & ""))
                cExecute.sqlParameter_Value("@p15", "DO", Val(rdr("Column2") & ""))
                cExecute.sqlParameter_Value("@p16", "DO", Val(rdr("Column3") & ""))
                cExecute.sqlParameter_Value("@p17", "DO", Val(rdr("Column4") & ""))
                cExecute.sqlParameter_Value("@p18", "DO", Val(rdr("Column5") & ""))
                cExecute.sqlParameter_Value("@p19", "DO", Val(rdr("Column6") & ""))
                cExecute.sqlParameter_Value("@p20", "DO", Val(rdr("Column7") & ""))
                cExecute.sqlParameter_Value("@p21", "DO", Val(rdr("Column8") & ""))
                cExecute.sqlParameter_Value("@p22", "DO", Val(rdr("Column9") & ""))
                cExecute.sqlParameter_Value("@p23", "DO", Val(rdr("Column10") & ""))
                cExecute.sqlParameter_Value("@p24", "DO", Val(rdr("Column11") & ""))
                cExecute.sqlParameter_Value("@p25", "DO", Val(rdr("Column12") & ""))
                cExecute.sqlParameter_Value("@p26", "DO", Val(rdr("Column13") & ""))
                cExecute.sqlParameter_Value("@p27", "DO", Val(rdr("Column14") & ""))
                cExecute.sqlParameter_Value("@p28", "DO", Val(rdr("Column15") & ""))
                cExecute.sqlParameter_Value("@p29", "DO", Val(rdr("Column16") & ""))
                cExecute.sqlParameter_Value("@p30", "DO", Val(rdr("Column17") & ""))
                cExecute.sqlParameter_Value("@p31", "DO", Val(rdr("Column18") & ""))
                cExecute.sqlParameter_Value("@p32", "DO", Val(rdr("Column19") & ""))
                ' Column20 is written as 0 instead of being read from the query, and Column40 at
                ' @p53 is handled the same way.
                cExecute.sqlParameter_Value("@p33", "DO", 0)
                cExecute.sqlParameter_Value("@p34", "DO", Val(rdr("Column21") & ""))
                cExecute.sqlParameter_Value("@p35", "DO", Val(rdr("Column22") & ""))
                cExecute.sqlParameter_Value("@p36", "DO", Val(rdr("Column23") & ""))
                cExecute.sqlParameter_Value("@p37", "DO", Val(rdr("Column24") & ""))
                cExecute.sqlParameter_Value("@p38", "DO", Val(rdr("Column25") & ""))
                cExecute.sqlParameter_Value("@p39", "DO", Val(rdr("Column26") & ""))
                cExecute.sqlParameter_Value("@p40", "DO", Val(rdr("Column27") & ""))
                cExecute.sqlParameter_Value("@p41", "DO", Val(rdr("Column28") & ""))
                cExecute.sqlParameter_Value("@p42", "DO", Val(rdr("Column29") & ""))
                cExecute.sqlParameter_Value("@p43", "DO", Val(rdr("Column30") & ""))
                cExecute.sqlParameter_Value("@p44", "DO", Val(rdr("Column31") & ""))
                cExecute.sqlParameter_Value("@p45", "DO", Val(rdr("Column32") & ""))
                cExecute.sqlParameter_Value("@p46", "DO", Val(rdr("Column33") & ""))
                cExecute.sqlParameter_Value("@p47", "DO", Val(rdr("Column34") & ""))
                cExecute.sqlParameter_Value("@p48", "DO", Val(rdr("Column35") & ""))
                cExecute.sqlParameter_Value("@p49", "DO", Val(rdr("Column36") & ""))
                cExecute.sqlParameter_Value("@p50", "DO", Val(rdr("Column37") & ""))
                cExecute.sqlParameter_Value("@p51", "DO", Val(rdr("Column38") & ""))
                cExecute.sqlParameter_Value("@p52", "DO", Val(rdr("Column39") & ""))
                cExecute.sqlParameter_Value("@p53", "DO", 0)

                cExecute.sqlParameter_Value("@p54", "NV", UserName)
                cExecute.sqlParameter_Value("@p55", "NV", ComName)
                ' Now.Date stores the day of saving with its time part set to midnight.
                cExecute.sqlParameter_Value("@p56", "D", Now.Date)

                cExecute.sqlParameter_Value("@p57", "NM", DivID)
                cExecute.sqlParameter_Value("@p58", "C", DivCode)

                ' An insert failure is only shown in a message box. No exception reaches the
                ' caller, which carries on.
                Try
                    cExecute.ExecuteNonQuery("")
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            End If
        End Using
        ' DoEvents lets the form process its pending window messages before returning.
        Application.DoEvents()
        Exit Sub

    End Sub


End Class
