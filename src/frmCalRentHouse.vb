' Works out a house-rent amount for people whose salary changed between StartRec and EndRec and
' stores it in PRT_TmpRentHouse, flagged with one of five pay periods. getwhere builds the shared
' scope filter that GetData, GetCheck and GetdataAfter append to their queries. GetData fills the
' GetPerson table, and GetDataRentHouse then walks its rows: for each person, sumPaymentRentHome
' computes a clamped amount, and insert or update writes it in a transaction of its own. GetCheck
' runs first so the user is warned when rows for the range already carry StatusS 1. The period
' checkboxes keep at most one period chosen, and that choice steers every query and write.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Public Class frmCalRentHouse
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Scope condition built by getwhere. It is appended after sqlwhere in each list query and must
    ''' start with " and " or be blank.
    ''' </summary>
    Dim Wh As String

    ''' <summary>
    ''' Adapter used only by sumPaymentRentHome to fill the RentHome table.
    ''' </summary>
    Dim da As Mydata
    ''' <summary>
    ''' Shared DataSet holding the GetPerson, GetckPerson and RentHome tables, created in the Load
    ''' handler.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Row variable of the processing loop in GetDataRentHouse, reused across iterations.
    ''' </summary>
    Dim dr As DataRow
    ''' <summary>
    ''' Starts with " Where ", so every condition added after it must begin with " and ".
    ''' </summary>
    Dim sqlwhere As String
    ''' <summary>
    ''' Adapter that fills GetPerson and GetckPerson.
    ''' </summary>
    Dim daPerson As Mydata
    ''' <summary>
    ''' IncomeAuto of the rent item, read at load. insert stores it, and update matches on it.
    ''' </summary>
    Dim TmpRentH As String

    ''' <summary>
    ''' Grid bound to GetPerson, rebound after a list reload or a processing run.
    ''' </summary>
    Friend WithEvents gexBeforeProcess As Janus.Windows.GridEX.GridEX
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    ''' <summary>
    ''' xgp1 and xgp2 are shown only while a processing run is in progress.
    ''' </summary>
    Friend WithEvents xgp2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents xgp1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XpGradientPanel2 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents ChkPeriod5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPeriod1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPeriod3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPeriod4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkPeriod2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' StartRec and EndRec bound every date condition in the queries and are stored as DateStart
    ''' and DateEnd.
    ''' </summary>
    Friend WithEvents EndRec As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents StartRec As Janus.Windows.CalendarCombo.CalendarCombo
    ''' <summary>
    ''' In this form, DateStart and DateEnd are only reset to today by Button3.
    ''' </summary>
    Friend WithEvents DateEnd As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents DateStart As Janus.Windows.CalendarCombo.CalendarCombo

#Region "ดึงข้อมูลบุคลากรที่ได้รับค่าเช่าบ้านตามช่วงวันที่ต้องการ"
    ''' <summary>
    ''' Needs GetPerson filled by GetData first, because it reads Cmb3ID and ChangeDate from those
    ''' rows; Button1 runs the two in that order. The first write failure hides the progress panels,
    ''' shows the error and stops, and rows committed for earlier people stay.
    ''' </summary>
    Public Sub GetDataRentHouse()
        Dim sumAmountRentH As Double
        getwhere()

        Dim sqlN As String
        ' Limits the check to rows with StatusS = 1. insert and update here only ever write 0, so
        ' any row GetckPerson returns was marked by something other than this form.
        sqlN = " and (StatusS = 1) "
        Call GetCheck(sqlN)

        If ds.Tables("GetckPerson").Rows.Count <> 0 Then
            Dim MsgDPay As Boolean
            ' The message says rent for the range has already been processed and sent to payroll.
            ' MsgDPay is True when the user answers No, so the run continues only on Yes.
            MsgDPay = MessageBox.Show("มีการประมวลผลค่าเช่าบ้านและโอนข้อมูลส่งระบบเงินเดือนตามช่วงที่กำหนดแล้ว " & " " & "คุณยังต้องการประมวลผลใหม่ใช่หรือไม่", "แจ้งเตือน", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No
            If MsgDPay = True Then
                Exit Sub
            End If
        End If

        ' iCount(0) holds the total number of people and iCount(1) the number processed so far;
        ' together they drive the progress bar.
        Dim iCount(2) As Long
        iCount(0) = 0
        iCount(1) = 0
        iCount(2) = 0
        XtraProgressBar1.BarValue = 0
        iCount(0) = ds.Tables("GetPerson").Rows.Count

        xgp1.Visible = True
        xgp2.Visible = True

        Dim CExec As connExecute
        CExec = New connExecute("")
        Dim PeriodRun As String


        ' Builds the existence lookup for the checked period's flag column and the DateSave
        ' window. The two ? marks take the PersonID and 1. DateSave is stored from the salary
        ' ChangeDate, which GetData already limited to the same StartRec–EndRec range, so rows
        ' written by this run fall inside the window.
        If chkPeriod1.Checked = True Then
            CExec.sqlStr = "select * from PRT_TmpRentHouse " & _
            " Where PersonID=? " & _
            " and Period1=?" & _
            " and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"

            PeriodRun = "1"
        ElseIf chkPeriod2.Checked = True Then
            CExec.sqlStr = "select * from PRT_TmpRentHouse " & _
            " Where PersonID=? " & _
            " and Period2=?" & _
            " and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"

            PeriodRun = "2"
        ElseIf chkPeriod3.Checked = True Then
            CExec.sqlStr = "select * from PRT_TmpRentHouse " & _
            " Where PersonID=? " & _
            " and Period3=?" & _
            " and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"

            PeriodRun = "3"
        ElseIf chkPeriod4.Checked = True Then
            CExec.sqlStr = "select * from PRT_TmpRentHouse " & _
            " Where PersonID=? " & _
            " and Period4=?" & _
            " and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"

            PeriodRun = "4"
        ElseIf ChkPeriod5.Checked = True Then
            CExec.sqlStr = "select * from PRT_TmpRentHouse " & _
            " Where PersonID=? " & _
            " and Period5=?" & _
            " and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"

            PeriodRun = "5"

        End If
        ' The command is prepared once; inside the loop only the two parameter values are set
        ' again for each person.
        CExec.cmdConnection()

        For Each dr In ds.Tables("GetPerson").Rows

            ' The amount comes back through the ByRef argument sumAmountRentH.
            Call sumPaymentRentHome(CInt(dr!PersonID), CInt(dr!Cmb3ID), sumAmountRentH)

            CExec.sqlParameter_Value("@p1", "NM", dr!PersonID)
            CExec.sqlParameter_Value("@p2", "B", 1)

            Try
                ' An empty scalar means no stored row for this person and period, so a new row is
                ' inserted; any other result rewrites the existing row.
                If CExec.ExecuteScalar = "" Then
                    Call insert(CInt(dr!PersonID), sumAmountRentH, PeriodRun, CDate(dr!ChangeDate))
                Else
                    Call update(CInt(dr!PersonID), sumAmountRentH, PeriodRun, CDate(dr!ChangeDate))
                End If
            Catch ex As Exception
                xgp1.Visible = False
                xgp2.Visible = False
                MsgBox(Err.Description)
                Exit Sub
            End Try

            ' DoEvents lets the form repaint the bar between people.
            Application.DoEvents()
            iCount(1) = iCount(1) + 1

            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then

                ' Percent of people done, truncated. For example, 3 of 12 gives Int(25) = 25, and
                ' the last person gives 100.
                XtraProgressBar1.BarValue = Int(iCount(1) / iCount(0) * 100)
                XtraProgressBar1.TextBegin = "กำลังประมวลผลค่าเช่าบ้าน ..."
                XtraProgressBar1.BarPerformStep(False)
            End If

        Next dr

        MessageBox.Show("ประมวลผลสำเร็จ", "ข้อความ")

        xgp1.Visible = False
        xgp2.Visible = False
        XpGradientPanel2.Visible = False

        ' Reloads the list so the grid shows the AmountMoney just stored.
        Call GetData()
        gexBeforeProcess.SetDataBinding(ds, "GetPerson")
    End Sub
#End Region
    ''' <summary>
    ''' Computes NewSalary × PercentCal / 100 from the person's salary change in range and the rate
    ''' row joined on the person's Cmb3ID, then clamps it. For example, a salary of 20000 at 5
    ''' percent gives 1000; with a minimum of 1500 and a maximum of 3000, the result is 1500.
    ''' </summary>
    Public Sub sumPaymentRentHome(ByVal GetPersonID As Integer, ByVal GetCmb3ID As Integer, ByRef AmountRentHome As Double)
        Dim MaxAmountRentHome As Double = 0
        Dim MinAmountRentHome As Double = 0

        sqlStr = "select  (PNT_ChangeSalary.NewSalary * PRT_FixRentHouse.PercentCal)/100 AS CalRentHouse ,PRT_FixRentHouse.MinimumAmount, PRT_FixRentHouse.MaximumAmount "
        sqlStr &= " FROM        PNT_Person LEFT OUTER JOIN  PNT_ChangeSalary ON PNT_Person.PersonID = PNT_ChangeSalary.PersonID LEFT OUTER JOIN  PRT_FixRentHouse ON  PNT_Person.Cmb3ID = PRT_FixRentHouse.CMB3ID "
        sqlStr &= " where PNT_Person.Personid =" & GetPersonID & " and  ( ChangeDate  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"

        Try
            ' On the first call the table is not in the DataSet yet, so Tables returns Nothing and
            ' Clear throws. The empty Catch lets the fill create the table.
            ds.Tables("RentHome").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "RentHome")
        ' Only the first returned row is read. Appending "" turns DBNull into an empty string,
        ' which Val reads as 0; a null MaximumAmount therefore becomes 0, and the max step then
        ' lowers any positive amount to 0.
        AmountRentHome = Val(ds.Tables("RentHome").Rows(0)("CalRentHouse") & "")
        MinAmountRentHome = Val(ds.Tables("RentHome").Rows(0)("MinimumAmount") & "")
        MaxAmountRentHome = Val(ds.Tables("RentHome").Rows(0)("MaximumAmount") & "")
        ' The minimum is applied before the maximum, so when the minimum exceeds the maximum, the
        ' maximum decides.
        If AmountRentHome < MinAmountRentHome Then
            AmountRentHome = MinAmountRentHome
        End If
        If AmountRentHome > MaxAmountRentHome Then
            AmountRentHome = MaxAmountRentHome
        End If

    End Sub

#Region "บันทึกค่าเช่าบ้าน"
    ''' <summary>
    ''' Inserts a row with IncomeAuto from TmpRentH, DateSave from the salary change date, five
    ''' period flags, PeriodMax holding the period number, PeriodTotal 1, the StartRec and EndRec
    ''' dates, and StatusS 0. Values are added in the same order as the 14 ? marks they fill.
    ''' </summary>
    Public Sub insert(ByVal PersonIDSun As Integer, ByVal AmountRentHome As Double, ByVal Period As String, ByVal changedate As Date)
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = "Insert into PRT_TmpRentHouse(PersonID,IncomeAuto,AmountMoney,DateSave,Period1,Period2,Period3,Period4,Period5,PeriodMax,PeriodTotal,DateStart,DateEnd,StatusS) " & _
            "values(?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()
            cExecute.sqlParameter_Value("@p1", "NM", PersonIDSun)
            cExecute.sqlParameter_Value("@p2", "NV", TmpRentH)
            cExecute.sqlParameter_Value("@p3", "DO", AmountRentHome)
            cExecute.sqlParameter_Value("@p4", "D", changedate)

            ' Sets exactly one flag. For example, Period "3" gives Period1..Period5 = 0, 0, 1, 0,
            ' 0; a value outside "1" to "5" sets none of them.
            Select Case Period
                Case "1"
                    cExecute.sqlParameter_Value("@p5", "B", 1)
                    cExecute.sqlParameter_Value("@p6", "B", 0)
                    cExecute.sqlParameter_Value("@p7", "B", 0)
                    cExecute.sqlParameter_Value("@p8", "B", 0)
                    cExecute.sqlParameter_Value("@p9", "B", 0)
                Case "2"
                    cExecute.sqlParameter_Value("@p5", "B", 0)
                    cExecute.sqlParameter_Value("@p6", "B", 1)
                    cExecute.sqlParameter_Value("@p7", "B", 0)
                    cExecute.sqlParameter_Value("@p8", "B", 0)
                    cExecute.sqlParameter_Value("@p9", "B", 0)
                Case "3"
                    cExecute.sqlParameter_Value("@p5", "B", 0)
                    cExecute.sqlParameter_Value("@p6", "B", 0)
                    cExecute.sqlParameter_Value("@p7", "B", 1)
                    cExecute.sqlParameter_Value("@p8", "B", 0)
                    cExecute.sqlParameter_Value("@p9", "B", 0)
                Case "4"
                    cExecute.sqlParameter_Value("@p5", "B", 0)
                    cExecute.sqlParameter_Value("@p6", "B", 0)
                    cExecute.sqlParameter_Value("@p7", "B", 0)
                    cExecute.sqlParameter_Value("@p8", "B", 1)
                    cExecute.sqlParameter_Value("@p9", "B", 0)
                Case "5"
                    cExecute.sqlParameter_Value("@p5", "B", 0)
                    cExecute.sqlParameter_Value("@p6", "B", 0)
                    cExecute.sqlParameter_Value("@p7", "B", 0)
                    cExecute.sqlParameter_Value("@p8", "B", 0)
                    cExecute.sqlParameter_Value("@p9", "B", 1)

            End Select

            ' PeriodMax stores the period number itself, for example 3 for period 3.
            cExecute.sqlParameter_Value("@p10", "NM", Period)
            cExecute.sqlParameter_Value("@p11", "NM", 1)
            cExecute.sqlParameter_Value("@p12", "D", StartRec.Value.Date)
            cExecute.sqlParameter_Value("@p13", "D", EndRec.Value.Date)
            cExecute.sqlParameter_Value("@p14", "B", 0)
            cExecute.Transaction()
            'execute query
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Rewrites the person's row for the TmpRentH item with the same fields insert sets. PersonID
    ''' is placed in the SQL text, while IncomeAuto is the thirteenth ? mark, so its value is added
    ''' last.
    ''' </summary>
    Public Sub update(ByVal PersonIDSun As Integer, ByVal Amount5PerSave As Double, ByVal Period As String, ByVal changedate As Date)
        Try
            cExecute = New connExecute("")
            cExecute.BeginTransaction()
            cmdsqlStr = "Update PRT_TmpRentHouse set AmountMoney=?  ,DateSave=? , Period1=? , Period2=? , Period3=? , Period4=? , Period5=? , PeriodMax=?, PeriodTotal=?, DateStart=?, DateEnd=?, StatusS=?  where PersonID=" & PersonIDSun & " and IncomeAuto=?"
            cExecute.sqlStr = cmdsqlStr
            cExecute.cmdConnection()

            cExecute.sqlParameter_Value("@p1", "DO", Amount5PerSave)
            cExecute.sqlParameter_Value("@p2", "D", changedate)

            Select Case Period
                Case "1"
                    cExecute.sqlParameter_Value("@p3", "B", 1)
                    cExecute.sqlParameter_Value("@p4", "B", 0)
                    cExecute.sqlParameter_Value("@p5", "B", 0)
                    cExecute.sqlParameter_Value("@p6", "B", 0)
                    cExecute.sqlParameter_Value("@p7", "B", 0)
                Case "2"
                    cExecute.sqlParameter_Value("@p3", "B", 0)
                    cExecute.sqlParameter_Value("@p4", "B", 1)
                    cExecute.sqlParameter_Value("@p5", "B", 0)
                    cExecute.sqlParameter_Value("@p6", "B", 0)
                    cExecute.sqlParameter_Value("@p7", "B", 0)
                Case "3"
                    cExecute.sqlParameter_Value("@p3", "B", 0)
                    cExecute.sqlParameter_Value("@p4", "B", 0)
                    cExecute.sqlParameter_Value("@p5", "B", 1)
                    cExecute.sqlParameter_Value("@p6", "B", 0)
                    cExecute.sqlParameter_Value("@p7", "B", 0)
                Case "4"
                    cExecute.sqlParameter_Value("@p3", "B", 0)
                    cExecute.sqlParameter_Value("@p4", "B", 0)
                    cExecute.sqlParameter_Value("@p5", "B", 0)
                    cExecute.sqlParameter_Value("@p6", "B", 1)
                    cExecute.sqlParameter_Value("@p7", "B", 0)
                Case "5"
                    cExecute.sqlParameter_Value("@p3", "B", 0)
                    cExecute.sqlParameter_Value("@p4", "B", 0)
                    cExecute.sqlParameter_Value("@p5", "B", 0)
                    cExecute.sqlParameter_Value("@p6", "B", 0)
                    cExecute.sqlParameter_Value("@p7", "B", 1)

            End Select

            cExecute.sqlParameter_Value("@p8", "NM", Period)
            cExecute.sqlParameter_Value("@p9", "NM", 1)
            cExecute.sqlParameter_Value("@p10", "D", StartRec.Value.Date)
            cExecute.sqlParameter_Value("@p11", "D", EndRec.Value.Date)
            cExecute.sqlParameter_Value("@p12", "B", 0)
            cExecute.sqlParameter_Value("@p13", "NV", TmpRentH)
            cExecute.Transaction()
            'execute query
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()

        Catch ex As Exception
            ' A failed update is rolled back and the error is passed on to the caller.
            cExecute.Rollback()
            Throw
        End Try
    End Sub

#Region "ส่วนของการค้นหา"
    ''' <summary>
    ''' Shows the second panel with both of its date pickers set to today.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        XpGradientPanel2.Visible = True
        DateStart.Value = Now.Date
        DateEnd.Value = Now.Date
    End Sub

    ''' <summary>
    ''' Fills GetckPerson with people in scope who have PRT_DataPay rows flagged for the checked
    ''' period with a DateSave inside StartRec–EndRec, narrowed further by StatusWh.
    ''' GetDataRentHouse only tests whether it has rows. With no period checked, sqlCheck stays
    ''' Nothing, which concatenates as an empty string, so no period or date condition is added.
    ''' </summary>
    Public Sub GetCheck(ByVal StatusWh As String)
        Dim sqlCheck As String

        If chkPeriod1.Checked = True Then
            sqlCheck &= " and  PRT_DataPay.Period1=1 and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        End If
        If chkPeriod2.Checked = True Then
            sqlCheck &= " and  PRT_DataPay.Period2=1 and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        End If
        If chkPeriod3.Checked = True Then
            sqlCheck &= " and  PRT_DataPay.Period3=1 and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        End If
        If chkPeriod4.Checked = True Then
            sqlCheck &= " and  PRT_DataPay.Period4=1 and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        End If
        If ChkPeriod5.Checked = True Then
            sqlCheck &= " and  PRT_DataPay.Period5=1 and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        End If

        ''ค้นหาหสบุคลากรที่้ถูกคำนวนสรุปเบี้ยเลี้ยงในเดือนนั้นๆ/ปีนั้นๆเพื่อนำไปเช็คก่อนว่าคนใดถูกทำรายการแล้วบ้าง เราจะ select ขอบเขตของคนออกมาก่อน
        sqlStr = "select distinct PNT_Person.PersonID,PersonCode,FnameT,LnameT,InitialT+' '+FnameT+'   '+LnameT as nname,resignstatus ,AmountMoney,StatusS"
        sqlStr &= " from PNT_Person"
        sqlStr &= " Left JOIN PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
        sqlStr &= " Left JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
        sqlStr &= " Left JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
        sqlStr &= " Left JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
        sqlStr &= " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
        sqlStr &= " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
        sqlStr &= " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "
        sqlStr &= " Left JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID"
        sqlStr &= " Left Join PRT_TmpRentHouse on PNT_Person.PersonID = PRT_TmpRentHouse.PersonID"
        sqlStr &= " INNER JOIN PRT_DataPay ON PNT_Person.PersonID =PRT_DataPay.PersonID "
        ' The order matters: sqlwhere supplies the Where, and Wh, StatusWh and WhGroup each add "
        ' and " conditions after it.
        sqlStr = sqlStr & sqlwhere & Wh & StatusWh & WhGroup

        sqlStr &= sqlCheck

        sqlStr = sqlStr & " order by PNT_Person.PersonCode"
        Try
            ' Clear throws while the table does not exist yet; the fill below then creates it.
            ds.Tables("GetckPerson").Clear()
        Catch ex As Exception

        End Try
        daPerson.GetDataset(ds, sqlStr, "GetckPerson")
    End Sub

    ''' <summary>
    ''' Runs the same query as GetCheck but fills GetPerson. Its rows lack the Cmb3ID and ChangeDate
    ''' columns that GetDataRentHouse reads, so GetData has to refill GetPerson before processing.
    ''' </summary>
    Public Sub GetdataAfter(ByVal StatusWh As String)
        Dim sqlCheck As String


        If chkPeriod1.Checked = True Then
            sqlCheck &= " and  PRT_DataPay.Period1=1 and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        End If
        If chkPeriod2.Checked = True Then
            sqlCheck &= " and  PRT_DataPay.Period2=1 and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        End If
        If chkPeriod3.Checked = True Then
            sqlCheck &= " and  PRT_DataPay.Period3=1 and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        End If
        If chkPeriod4.Checked = True Then
            sqlCheck &= " and  PRT_DataPay.Period4=1 and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        End If
        If ChkPeriod5.Checked = True Then
            sqlCheck &= " and  PRT_DataPay.Period5=1 and  ( DateSave  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        End If

        ''ค้นหาหสบุคลากรที่้ถูกคำนวนสรุปเบี้ยเลี้ยงในเดือนนั้นๆ/ปีนั้นๆเพื่อนำไปเช็คก่อนว่าคนใดถูกทำรายการแล้วบ้าง เราจะ select ขอบเขตของคนออกมาก่อน
        sqlStr = "select distinct PNT_Person.PersonID,PersonCode,FnameT,LnameT,InitialT+' '+FnameT+'   '+LnameT as nname,resignstatus ,AmountMoney,StatusS"
        sqlStr &= " from PNT_Person"
        sqlStr &= " Left JOIN PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID "
        sqlStr &= " Left JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID "
        sqlStr &= " Left JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID "
        sqlStr &= " Left JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID "
        sqlStr &= " Left JOIN PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
        sqlStr &= " Left JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID "
        sqlStr &= " Left JOIN PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID "
        sqlStr &= " Left JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID"
        sqlStr &= " Left Join PRT_TmpRentHouse on PNT_Person.PersonID = PRT_TmpRentHouse.PersonID"
        sqlStr &= " INNER JOIN PRT_DataPay ON PNT_Person.PersonID =PRT_DataPay.PersonID "
        sqlStr = sqlStr & sqlwhere & Wh & StatusWh & WhGroup

        sqlStr &= sqlCheck

        sqlStr = sqlStr & " order by PNT_Person.PersonCode"
        Try
            ds.Tables("GetPerson").Clear()
        Catch ex As Exception

        End Try
        daPerson.GetDataset(ds, sqlStr, "GetPerson")
    End Sub
#End Region

    ''' <summary>
    ''' Reloads the person list for the current scope and dates and binds the grid to it.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        GetData()
        gexBeforeProcess.SetDataBinding(ds, "GetPerson")
    End Sub

#Region "เลือกงวดที่เหมาะสม"

    ''' <summary>
    ''' Checking one period clears the others. Clearing them raises their own handlers, which do
    ''' nothing because those boxes are then unchecked. At most one period stays checked, possibly
    ''' none.
    ''' </summary>
    Private Sub chkPeriod1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPeriod1.CheckedChanged
        If chkPeriod1.Checked = True Then
            chkPeriod2.Checked = False
            chkPeriod3.Checked = False
            chkPeriod4.Checked = False
            ChkPeriod5.Checked = False
        End If
    End Sub

    Private Sub chkPeriod2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPeriod2.CheckedChanged
        If chkPeriod2.Checked = True Then
            chkPeriod1.Checked = False
            chkPeriod3.Checked = False
            chkPeriod4.Checked = False
            ChkPeriod5.Checked = False
        End If
    End Sub

    Private Sub chkPeriod3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPeriod3.CheckedChanged
        If chkPeriod3.Checked = True Then
            chkPeriod1.Checked = False
            chkPeriod2.Checked = False
            chkPeriod4.Checked = False
            ChkPeriod5.Checked = False
        End If
    End Sub

    Private Sub chkPeriod4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPeriod4.CheckedChanged
        If chkPeriod4.Checked = True Then
            chkPeriod1.Checked = False
            chkPeriod2.Checked = False
            chkPeriod3.Checked = False
            ChkPeriod5.Checked = False
        End If
    End Sub

    Private Sub chkPeriod5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPeriod5.CheckedChanged
        If ChkPeriod5.Checked = True Then
            chkPeriod1.Checked = False
            chkPeriod2.Checked = False
            chkPeriod3.Checked = False
            chkPeriod4.Checked = False
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Makes the DataSet and the adapters the list, the check and the calculation fill.
    ''' </summary>
    Private Sub frmCalRentHouse_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Places the form at the top-left of its container.
        Me.Left = 0
        Me.Top = 0
        ds = New DataSet
        da = New Mydata(adoConn)
        daPerson = New Mydata(adoConn)
        ' The house-rent item is the income item of the company's rent rates (PRT_FixRentHouse).
        Dim t As DataTable = QueryTable("SELECT IncomeAuto FROM PRT_FixRentHouse WHERE ID_Company = @c", "@c", CompanyID)
        ' When the company has no rate row, TmpRentH keeps its current value, which is Nothing at
        ' first.
        If t IsNot Nothing AndAlso t.Rows.Count > 0 Then TmpRentH = t.Rows(0)("IncomeAuto") & ""
    End Sub

    ' ประมวลผล: the list of the people whose salary changed in the range, then their rent.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GetData()
        GetDataRentHouse()
    End Sub

    ''' <summary>
    ''' Loads into GetPerson the people in scope whose salary changed between StartRec and
    ''' EndRec, with the Cmb3ID and ChangeDate the processing reads and the amount already
    ''' worked out for them.
    ''' </summary>
    Private Sub GetData()
        ' Rebuilds sqlwhere, Wh and WhGroup from the current controls before they are concatenated
        ' below.
        getwhere()
        sqlStr = "select distinct PNT_Person.PersonID,PersonCode,FnameT,LnameT,InitialT+' '+FnameT+'   '+LnameT as nname,PNT_Person.Cmb3ID,PNT_ChangeSalary.ChangeDate,PNT_ChangeSalary.NewSalary,AmountMoney,StatusS"
        sqlStr &= " from PNT_Person"
        sqlStr &= " Left JOIN PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID"
        sqlStr &= " INNER JOIN PNT_ChangeSalary ON PNT_Person.PersonID = PNT_ChangeSalary.PersonID"
        sqlStr &= " Left Join PRT_TmpRentHouse on PNT_Person.PersonID = PRT_TmpRentHouse.PersonID"
        sqlStr = sqlStr & sqlwhere & Wh & WhGroup
        ' The INNER JOIN keeps only people with a salary change, and this condition limits those
        ' changes to the range. A person with two changes in range appears twice, because
        ' ChangeDate and NewSalary are part of the distinct list.
        sqlStr &= " and ( ChangeDate  Between '" & ConvertDate(StartRec.Value) & "' And  '" & ConvertDate(EndRec.Value) & "' )"
        sqlStr = sqlStr & " order by PNT_Person.PersonCode"
        Try
            ds.Tables("GetPerson").Clear()
        Catch ex As Exception
        End Try
        daPerson.GetDataset(ds, sqlStr, "GetPerson")
    End Sub

    ''' <summary>
    ''' Builds the shared filter: sqlwhere holds the user, company and active-person conditions,
    ''' Wh the scope chosen in GroupBox3 (all, a unit range or a code range). WhGroup, which the
    ''' queries append after Wh, is the program-wide group filter other screens set: it is emptied.
    ''' </summary>
    Private Sub getwhere()
        sqlwhere = " Where " & WhereUser & " and PNT_Person.Resignstatus=1 and PNT_Person.ChkDeletePerson=1 and (PNT_Person.CompanyID IN(" & CompanyID & "))"
        Wh = " "
        ' WhGroup is emptied so a group filter left by another screen does not narrow these
        ' queries.
        WhGroup = ""
        ' Builds a range on the Cmb column named by the chosen group. For example, group 3 from 5
        ' to 9 gives " and (PNT_Person.Cmb3ID between 5 and 9) ". A group value of 0 or blank
        ' leaves Wh as a single space.
        If rdb_Cm1.Checked = True AndAlso Val(mcc_SelectGroup.Value & "") > 0 Then
            Wh = " and (PNT_Person.Cmb" & mcc_SelectGroup.Value & "ID between " & Val(mccS_Cm1.Value & "") & " and " & Val(mccE_Cm1.Value & "") & ") "
        End If
        ' This check runs second, so the code range replaces a unit range. Single quotes are
        ' doubled before the codes go into the SQL text, so A'B becomes A''B.
        If rdb_IDEmp.Checked = True Then
            Wh = " and (PNT_Person.PersonCode between '" & Trim(mccS_Emp.Text & "").Replace("'", "''") & "' and '" & Trim(mccE_Emp.Text & "").Replace("'", "''") & "')  "
        End If
    End Sub
End Class
