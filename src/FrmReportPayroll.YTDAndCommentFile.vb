' Builds year-to-date payroll totals per person into the tmpSumYTD work table and keeps five
' report settings in a text file beside the program. calYTDSP_WD clears the company's earlier
' rows, loads matching person IDs into the shared dataset table FindP, then runs one aggregate
' query per person and copies its result row into tmpSumYTD, optionally ending with sumshare.
' LoadTxtP and SaveTxtP read and write the same five text boxes in the same line order. Option
' Compare Text makes string comparisons in this file case-insensitive, including ChkCust =
' "transition" and the ExecuteScalar test.
Option Compare Text

Imports PayrollNet.ModulClass
Imports PayrollNet.Module1
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports System.Globalization
Imports GotXtraCC
Imports System.Threading
Imports System.Text
Imports Microsoft.Office.Interop
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds tmpSumYTD for ComName from the year, month and period chosen in ccmYear, mccMonth
    ''' and ccmPeriod. TmpWh is pasted into the person query right after WhereUser and WhereCompany,
    ''' so it must be SQL text that fits there.
    ''' </summary>
    Private Sub calYTDSP_WD(ByVal TmpWh As String)
        cExecute = New connExecute("")
        Try
            ' The delete is committed in its own transaction before any insert, so the table holds
            ' no rows for this company until the loop below adds them back.
            cExecute.BeginTransaction()
            sql = "delete from tmpsumYTD where  ComName = '" & Replace(ComName, "'", "''") & "'"
            cExecute.sqlStr = sql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            ' After a failed delete the message is shown and the transaction rolled back, but the
            ' method does not stop; it goes on to insert new rows.
            cExecute.Rollback()
        End Try

        'ดึงยอดสะสม
        sqlStr = " Select PNT_Person.PersonID "
        sqlStr &= " FROM  PRT_DataPay INNER JOIN   PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID LEFT OUTER JOIN    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN     PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN     PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID "
        ' Persons come out in PersonID order, which is the order the loop processes them and the
        ' progress bar counts them.
        sqlStr &= " Where " & WhereUser & WhereCompany & " " & TmpWh & " Order by PNT_Person.PersonID"
        Try
            ' On the first call FindP does not exist yet, so ds.Tables returns Nothing and the
            ' resulting exception is swallowed here on purpose.
            ds.Tables("FindP").Clear()
        Catch ex As Exception

        End Try

        ' FindP is filled on the shared dataset, so it stays in ds after this method returns.
        da.GetDataset(ds, sqlStr, "FindP")

        ' A separate connExecute keeps the aggregate query and its parameters apart from the
        ' insert command held in cExecute.
        Dim conPCh = New connExecute("")

        ' Deduction codes E5 to E8 are multiplied by -1 so they total with the opposite sign. With
        ' IncomeTypeNum -1 and Amount 500, SumYTDTax gains 500. Month and period are padded to two
        ' characters so the text comparison orders them: "9" becomes "09", which sorts below "10".
        ' The time sheet joined is the chosen period's, so each person gets one row. The first three
        ' ? placeholders take that year, month and period; the last is filled for each person in the
        ' loop below.
        conPCh.sqlStr = " SELECT      PRT_Payment.personid,'" & Replace(ComName, "'", "''") & "' as ComName ,  sum((case incometax  when '0' then 0  when 1 then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as SumYTDInc, sum((case PRT_Payment.IncomeAuto when 'E5' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 when 'E6' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End  ) )as SumYTDTax, sum((case PRT_Payment.IncomeAuto when 'E7' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End  )) as SumYTDSSF, sum((case PRT_Payment.IncomeAuto when 'E8' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount *-1 End ) )as SumYTDPF, sum((case PRT_Payment.IncomeAuto when 'A22' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDPFCom , sum((case PRT_Payment.IncomeAuto when 'A1' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDA1 , sum((case PRT_Payment.IncomeAuto when 'A21' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount * 1 End ) )as SumYTDSSFCom, sum((case PRT_Payment.IncomeAuto when 'A20'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as SumYTDTaxCom , " & _
 " vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday,     vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, vWTimeSheet.AbsentM,  vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, vWTimeSheet.LeaveID,   vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM,  vWTimeSheet.LateH,      vWTimeSheet.LateM, vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, vWTimeSheet.OT2H, vWTimeSheet.OT2M,  vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, vWTimeSheet.OT4H, vWTimeSheet.OT4M,   vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,   vWTimeSheet.OT6B  FROM    PRT_Payment INNER JOIN  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND vWTimeSheet.TSYear = ? AND vWTimeSheet.TSMonth = ? AND vWTimeSheet.TSPeriod = ? WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND ((PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth < '" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "') or (PRT_Payment.PayYear = '" & ccmYear.Value.Year & "'  and  Prt_payment.PayMonth = '" & Trim(mccMonth.Value).Replace("'", "''").PadLeft(2, "0") & "' and  (Prt_payment.PayPeriod <= '" & Trim(ccmPeriod.Text).Replace("'", "''").PadLeft(2, "0") & "' or Prt_payment.PayPeriod = '11'))) AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND (PRT_Payment.PersonID = ? ) AND (PRT_Payment.Amount <> 0)  group by PRT_Payment.personid , vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday,     vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, vWTimeSheet.AbsentM,  vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, vWTimeSheet.LeaveID,   vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM,  vWTimeSheet.LateH,      vWTimeSheet.LateM, vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, vWTimeSheet.OT2H, vWTimeSheet.OT2M,  vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, vWTimeSheet.OT4H, vWTimeSheet.OT4M,   vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,   vWTimeSheet.OT6B ;"

        ' Parameters are bound in the order of the ? marks, so @p1 to @p3 must be set in this
        ' sequence. Month 3 becomes "03" here, matching the padded text compared in the WHERE
        ' clause.
        conPCh.cmdConnection()
        conPCh.sqlParameter_Value("@p1", "NV", CStr(ccmYear.Value.Year))
        conPCh.sqlParameter_Value("@p2", "NV", Trim(mccMonth.Value).PadLeft(2, "0"))
        conPCh.sqlParameter_Value("@p3", "NV", Trim(ccmPeriod.Text).PadLeft(2, "0"))

        ' The insert command is built once; each person only overwrites its 48 parameter values
        ' before executing it again.
        cExecute = New connExecute("")
        cmdsqlStr = " INSERT INTO tmpSumYTD(Personid,ComName,SumYTDInc,SumYTDTax,SumYTDSSF,SumYTDPF,SumYTDPFcom,SumYTDSSFcom,SumYTDA1,SumYTDTaxCom,Workd, WorkH, WorkM, WorkHoliday,  HolidayPay, HolidayNoPay, AbsentD, AbsentH, AbsentM,  WorkDec,  LeaveDD, LeaveDH, LeaveDM,LeaveID,   LeaveIH,LeaveIM, EarlyH, EarlyM,  LateH,  LateM, OT1H, OT1M, OT1B, OT2H, OT2M,  OT2B,OT3H, OT3M, OT3B, OT4H, OT4M, OT4B, OT5H, OT5M, OT5B, OT6H, OT6M,   OT6B) VALUES(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()

        ' i(0) holds the number of persons and i(1) the number handled so far; both feed the
        ' progress percentage.
        Dim i As Long() = New Long(2) {}
        i(0) = ds.Tables("FindP").Rows.Count
        i(1) = 0
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0

        ' A person with no qualifying payment rows gets no row in tmpSumYTD.
        For Each r As DataRow In ds.Tables("FindP").Rows
            conPCh.sqlParameter_Value("@p4", "NM", r("PersonID"))

            ' The aggregate query runs twice per person: once here to test whether it yields a
            ' value, and again as a reader below. Under Option Compare Text an empty or Nothing
            ' result compares equal to "", so that person is skipped.
            If conPCh.ExecuteScalar <> "" Then


                ' SingleRow is enough because the grouping yields one row per person for the
                ' chosen period.
                Using myReader As System.Data.Common.DbDataReader = conPCh.ExecuteReader(CommandBehavior.SingleRow)
                    If myReader.Read = True Then

                        ' Appending "" turns DBNull into an empty string and Val of that gives 0.
                        ' A person with payments but no time sheet row for the period therefore
                        ' gets 0 in every Work, Leave, Late and OT column. Money totals go in as
                        ' DO and counts as I.
                        cExecute.sqlParameter_Value("@p1", "NM", Val(myReader("PersonID") & ""))
                        cExecute.sqlParameter_Value("@p2", "NV", myReader("ComName") & "")
                        cExecute.sqlParameter_Value("@p3", "DO", Val(myReader("SumYTDInc") & ""))
                        cExecute.sqlParameter_Value("@p4", "DO", Val(myReader("SumYTDTax") & ""))
                        cExecute.sqlParameter_Value("@p5", "DO", Val(myReader("SumYTDSSF") & ""))
                        cExecute.sqlParameter_Value("@p6", "DO", Val(myReader("SumYTDPF") & ""))
                        cExecute.sqlParameter_Value("@p7", "DO", Val(myReader("SumYTDPFCom") & ""))
                        cExecute.sqlParameter_Value("@p8", "DO", Val(myReader("SumYTDSSFCom") & ""))
                        cExecute.sqlParameter_Value("@p9", "DO", Val(myReader("SumYTDA1") & ""))
                        cExecute.sqlParameter_Value("@p10", "DO", Val(myReader("SumYTDTaxCom") & ""))

                        ' Time sheet days, hours and minutes are stored as whole numbers; Val
                        ' drops nothing here because the view columns are read as text first.
                        cExecute.sqlParameter_Value("@p11", "I", Val(myReader("Workd") & ""))
                        cExecute.sqlParameter_Value("@p12", "I", Val(myReader("WorkH") & ""))
                        cExecute.sqlParameter_Value("@p13", "I", Val(myReader("WorkM") & ""))

                        cExecute.sqlParameter_Value("@p14", "I", Val(myReader("WorkHoliday") & ""))
                        cExecute.sqlParameter_Value("@p15", "I", Val(myReader("HolidayPay") & ""))
                        cExecute.sqlParameter_Value("@p16", "I", Val(myReader("HolidayNoPay") & ""))

                        cExecute.sqlParameter_Value("@p17", "I", Val(myReader("AbsentD") & ""))
                        cExecute.sqlParameter_Value("@p18", "I", Val(myReader("AbsentH") & ""))
                        cExecute.sqlParameter_Value("@p19", "I", Val(myReader("AbsentM") & ""))

                        cExecute.sqlParameter_Value("@p20", "I", Val(myReader("WorkDec") & ""))

                        cExecute.sqlParameter_Value("@p21", "I", Val(myReader("LeaveDD") & ""))
                        cExecute.sqlParameter_Value("@p22", "I", Val(myReader("LeaveDH") & ""))
                        cExecute.sqlParameter_Value("@p23", "I", Val(myReader("LeaveDM") & ""))
                        cExecute.sqlParameter_Value("@p24", "I", Val(myReader("LeaveID") & ""))
                        cExecute.sqlParameter_Value("@p25", "I", Val(myReader("LeaveIH") & ""))
                        cExecute.sqlParameter_Value("@p26", "I", Val(myReader("LeaveIM") & ""))


                        cExecute.sqlParameter_Value("@p27", "I", Val(myReader("EarlyH") & ""))
                        cExecute.sqlParameter_Value("@p28", "I", Val(myReader("EarlyM") & ""))

                        cExecute.sqlParameter_Value("@p29", "I", Val(myReader("LateH") & ""))
                        cExecute.sqlParameter_Value("@p30", "I", Val(myReader("LateM") & ""))

                        cExecute.sqlParameter_Value("@p31", "I", Val(myReader("OT1H") & ""))
                        cExecute.sqlParameter_Value("@p32", "I", Val(myReader("OT1M") & ""))
                        ' Each OT group stores hours and minutes as integers and its B value as a
                        ' double, the same pattern for OT1 to OT6.
                        cExecute.sqlParameter_Value("@p33", "DO", Val(myReader("OT1B") & ""))

                        cExecute.sqlParameter_Value("@p34", "I", Val(myReader("OT2H") & ""))
                        cExecute.sqlParameter_Value("@p35", "I", Val(myReader("OT2M") & ""))
                        cExecute.sqlParameter_Value("@p36", "DO", Val(myReader("OT2B") & ""))

                        cExecute.sqlParameter_Value("@p37", "I", Val(myReader("OT3H") & ""))
                        cExecute.sqlParameter_Value("@p38", "I", Val(myReader("OT3M") & ""))
                        cExecute.sqlParameter_Value("@p39", "DO", Val(myReader("OT3B") & ""))

                        cExecute.sqlParameter_Value("@p40", "I", Val(myReader("OT4H") & ""))
                        cExecute.sqlParameter_Value("@p41", "I", Val(myReader("OT4M") & ""))
                        cExecute.sqlParameter_Value("@p42", "DO", Val(myReader("OT4B") & ""))

                        cExecute.sqlParameter_Value("@p43", "I", Val(myReader("OT5H") & ""))
                        cExecute.sqlParameter_Value("@p44", "I", Val(myReader("OT5M") & ""))
                        cExecute.sqlParameter_Value("@p45", "DO", Val(myReader("OT5B") & ""))

                        cExecute.sqlParameter_Value("@p46", "I", Val(myReader("OT6H") & ""))
                        cExecute.sqlParameter_Value("@p47", "I", Val(myReader("OT6M") & ""))
                        cExecute.sqlParameter_Value("@p48", "DO", Val(myReader("OT6B") & ""))

                        ' If one person's insert fails, its message is shown and the loop moves on
                        ' to the next person.
                        Try
                            cExecute.ExecuteNonQuery("")
                        Catch ex As Exception
                            MessageBox.Show(ex.Message)

                        End Try

                    End If
                End Using
            End If

            ' DoEvents repaints the progress bar during the long loop, and it also lets other form
            ' events run before the next person.
            Application.DoEvents()
            i(1) += 1

            ' Once BarValue reaches BarMax the bar is no longer updated for the remaining persons.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' The value is the percentage handled, truncated: after 50 of 200 persons it is
                ' Int(50 / 200 * 100) = 25.
                XtraProgressBar1.BarValue = CInt(Int((i(1) / i(0) * 100)))
                XtraProgressBar1.TextBegin = ""
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next
        XtraProgressBar1.Visible = False


        ' The comparison ignores case, so "Transition" also triggers sumshare, which runs only
        ' after every person has been inserted.
        If ChkCust = "transition" Then

            sumshare(TmpWh)

        End If

    End Sub

    ''' <summary>
    ''' Fetches report data, sets the column headings, then exports. The culture is switched just
    ''' before SPCPDF, and the change stays on the UI thread after this handler returns, so later
    ''' formatting there also uses en-US.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        getreport()
        GetheadCollumn()
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        SPCPDF()

    End Sub

    Private Sub btntaxbonus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btntaxbonus.Click
        Dim frm As New frmBonusMoney
        ' TmpRenteren is set before the bonus form is shown; Show is non-modal, so this handler
        ' returns at once.
        TmpRenteren = "T"
        frm.Show()
    End Sub

    Private Sub chkYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkYear.CheckedChanged
        ' chkold is offered only while chkYear is ticked.
        If chkYear.Checked = True Then
            chkold.Visible = True
        Else

            chkold.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the five text boxes from PelberoComment.Txt in the application folder, one line each
    ''' in the order SaveTxtP writes them.
    ''' </summary>
    Public Sub LoadTxtP() 'หัวหน้าแผนก'
        ' A missing or unreadable file jumps to L0, where SaveTxtP creates it from the boxes'
        ' current text.
        On Error GoTo L0

        ' The file sits in the startup folder, so writing it needs write access there.
        Dim strPath As String : strPath = Application.StartupPath & "\" & "PelberoComment.Txt"
        Dim FS As New FileStream(strPath, FileMode.Open, FileAccess.Read)

        Dim sr As New StreamReader(FS)
        ' A file with fewer than five lines leaves the later boxes empty, since ReadLine returns
        ' Nothing and appending "" turns that into an empty string.
        txtDateApprove.Text = sr.ReadLine() & ""
        txtPayer.Text = sr.ReadLine() & ""
        txtPosition.Text = sr.ReadLine() & ""
        txtfeebonus.Text = sr.ReadLine() & ""
        txtpath.Text = sr.ReadLine() & ""

        sr.Close()
' On a normal read execution also falls through to this label, so the file is rewritten at once
' with the values just loaded.
L0:     SaveTxtP()
        Resume Next
    End Sub

    ''' <summary>
    ''' Overwrites PelberoComment.Txt with the five text boxes in the fixed line order LoadTxtP
    ''' expects. Reordering these writes would shift every value into the wrong box on the next
    ''' load.
    ''' </summary>
    Public Sub SaveTxtP()

        Try
            Dim Path As String = (Application.StartupPath & "\" & "PelberoComment.Txt")
            ' False means overwrite rather than append, and the text is written as UTF-8 so
            ' non-ASCII values survive a round trip.
            Dim sr As New StreamWriter(Path, False, Encoding.UTF8)

            sr.WriteLine(txtDateApprove.Text & "")
            sr.WriteLine(txtPayer.Text & "")
            sr.WriteLine(txtPosition.Text & "")
            sr.WriteLine(txtfeebonus.Text & "")
            sr.WriteLine(txtpath.Text & "")

            sr.Close()
        Catch e As Exception
            ' Any failure to open or write the file is reported in a message box and not passed to
            ' the caller.
            MsgBox("ไม่สามารถสร้าง Text File ได้")
        End Try

    End Sub

End Class
