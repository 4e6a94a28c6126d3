' Builds a two-language payslip (Thai and English) for one employee and pay period, then stores it
' encrypted against a row that must already exist, through the connection named by sqlweb. Incom
' runs four queries in turn on one DataSet: the period's payments, year-to-date totals, overtime
' hours, and the employee's code, name and department. Each result becomes newline-separated text
' in the public fields, where one line per item keeps the label and amount columns aligned. Those
' fields, with labels and values the caller sets beforehand, are copied into a one-row DataTable,
' written as XML with its schema and saved by an UPDATE. Option Compare Text makes string tests
' such as IncomeType = "A" case-insensitive.
Option Compare Text

Public Class C_ExportSlip
    ''' <summary>
    ''' One DataSet serves every query and every call on this instance, so its Payroll,
    ''' PRT_TimeSheet and PNT_Person tables persist between calls; that is why each query is
    ''' preceded by a Rows.Clear.
    ''' </summary>
    Dim ds_DataLoad As New DataSet
    Dim da_DataLoad As Mydata = New Mydata(adoConn)
    ''' <summary>
    ''' Output texts filled by Incom; each holds one line per slip item, joined with vbCrLf, so
    ''' paired fields such as IncomeT, IncomeE and AmountT must gain lines in step for the printed
    ''' columns to line up.
    ''' </summary>
    Public IncomeT As String
    Public IncomeE As String
    Public AmountT As String
    Public DeductT As String
    Public DeductE As String
    Public AmountD As String
    Public TotalAmountT As String
    Public TotalAmountE As String
    Public TotalT As String
    Public TotalE As String
    Public TotalAmount As String
    Public TotalOTT As String
    Public TotalOTE As String
    Public TotalAmountOT As String
    ''' <summary>
    ''' Overtime rate labels: Incom reads them into the OT captions and copies them to the output
    ''' row but never assigns them, so the caller must set them before calling.
    ''' </summary>
    Public OT1, OT2, OT3, OT4, OT5 As String
    Public PersonCodeT As String = "เลขประจำตัวพนักงาน"
    Public PersonCodeE As String = "Employee ID"
    Public PersonCode As String
    Public LNameT As String = "ชื่อ - สกุล"
    Public LNameE As String = "Name - Surname"
    Public NameT As String
    Public NameE As String
    Public LCmbT As String = "ฝ่าย/แผนก"
    Public LCmbE As String = "Devision/Department"
    Public CmbT As String
    Public CmbE As String
    Public LDateT As String = "วันที่"
    Public LDateE As String = "Date."
    Public DateT As String
    Public DateE As String
    ''' <summary>
    ''' Company and title labels, like DateT and DateE, have no initial value and are not reset by
    ''' Incom; they carry whatever the caller set last.
    ''' </summary>
    Public LCompanyT As String
    Public LCompanyE As String
    Public LTitelT As String
    Public LTitelE As String
    ''' <summary>
    ''' Gives back an empty string; the real result is the UPDATE at the end. Year, month and period
    ''' arrive as text and are padded through Val for the reading queries, e.g. month "3" becomes
    ''' "03", period "1" becomes "01".
    ''' </summary>
    Public Function Incom(ByVal PersonID As Double, ByVal TSYear As String, ByVal TSMonth As String, ByVal TSPeriod As String, ByVal ID_Company As String, ByVal sqlweb As String)
        Dim IncomeR As DataRow
        Dim SumIncome, SumDeduct As Double
        SumIncome = 0
        SumDeduct = 0
        Dim OT As Double
        ' Reset so a second call on the same instance starts from empty text instead of appending
        ' to the previous slip.
        IncomeT = ""
        IncomeE = ""
        AmountT = ""
        DeductT = ""
        DeductE = ""
        AmountD = ""
        TotalAmountT = ""
        TotalAmountE = ""
        TotalT = ""
        TotalE = ""
        TotalAmount = ""
        TotalOTT = ""
        TotalOTE = ""
        TotalAmountOT = ""
        PersonCode = ""
        NameT = ""
        NameE = ""
        CmbT = ""
        CmbE = ""
        Try
            ' On the first call the Payroll table does not exist yet, so Tables("Payroll") is
            ' Nothing; the exception is swallowed and the query below creates the table.
            ds_DataLoad.Tables("Payroll").Rows.Clear()
        Catch ex As Exception

        End Try
        Dim Tmp As String

        ' Only positive payments for the exact period are read, ordered by IncomeCode, so slip
        ' lines appear in code order.
        sqlStr = " SELECT  PRT_Payment.Amount, " _
                    & " PR_ConfigIncome.IncomeCode, " _
                    & " PR_ConfigIncome.IncomeType, " _
                    & " PR_ConfigIncome.IncomeID, " _
                    & " PRT_Payment.IncomeAuto," _
                    & " PR_ConfigIncome.IncomeNameT," _
                    & " PR_ConfigIncome.IncomeNameE " _
                    & " FROM    PRT_Payment INNER JOIN " _
                    & " PR_ConfigIncome ON " _
                    & " PRT_Payment.IncomeAuto = " _
                    & " PR_ConfigIncome.IncomeAuto " _
                    & " Where   PRT_Payment.Amount > 0 and (PR_ConfigIncome.ID_Company = " & Val(ID_Company) & " ) AND (PRT_Payment.PersonID = " & PersonID & ") AND (PRT_Payment.PayMonth = " _
                & "'" & Format(Val(TSMonth), "00") & "')" _
                & " AND (PRT_Payment.payPeriod = '" & Format(Val(TSPeriod), "00") & "')" _
                & " AND  (PRT_Payment.payYear = '" & Format(Val(TSYear), "0000") & "') " _
                & " Order by  PR_ConfigIncome.IncomeCode "


        da_DataLoad.GetDataset(ds_DataLoad, sqlStr, "Payroll")
        Incom = ""
        For Each IncomeR In ds_DataLoad.Tables("Payroll").Rows
            ' Appending "" turns a DBNull amount into "", which Val reads as 0, so such rows are
            ' skipped.
            If Val(IncomeR("Amount") & "") > 0 Then
                ' IncomeType A rows go to the income column, E rows to the deduction column, and
                ' the Z row with IncomeAuto A0 supplies net income; other types are ignored.
                If IncomeR("IncomeType") = "A" Then
                    Tmp = IncomeR("IncomeNameT") & ""
                    If IncomeT = "" Then
                        IncomeT = Tmp & vbCrLf
                    Else
                        IncomeT = IncomeT & Tmp & vbCrLf
                    End If
                    Tmp = IncomeR("IncomeNameE") & ""
                    If IncomeE = "" Then
                        IncomeE = Tmp & vbCrLf
                    Else
                        IncomeE = IncomeE & Tmp & vbCrLf
                    End If
                    ' The format has no zero before the point: 1234.5 prints "1,234.50" and 0.75
                    ' prints ".75".
                    Tmp = Format(Val(IncomeR("Amount") & ""), "##,###,###.00")
                    If AmountT = "" Then
                        AmountT = Tmp & vbCrLf
                    Else
                        AmountT = AmountT & Tmp & vbCrLf
                    End If
                    SumIncome += Val(IncomeR("Amount") & "")
                End If

                If IncomeR("IncomeType") = "E" Then
                    Tmp = IncomeR("IncomeNameT") & ""
                    If DeductT = "" Then
                        DeductT = Tmp & vbCrLf
                    Else
                        DeductT = DeductT & Tmp & vbCrLf
                    End If
                    Tmp = IncomeR("IncomeNameE") & ""
                    If DeductE = "" Then
                        DeductE = Tmp & vbCrLf
                    Else
                        DeductE = DeductE & Tmp & vbCrLf
                    End If
                    Tmp = Format(Val(IncomeR("Amount") & ""), "##,###,###.00")
                    If AmountD = "" Then
                        AmountD = Tmp & vbCrLf
                    Else
                        AmountD = AmountD & Tmp & vbCrLf
                    End If
                    SumDeduct += Val(IncomeR("Amount") & "")
                End If
                ' Net income is taken only from an A0 row; with none, both net income texts stay
                ' empty, and a later A0 row would overwrite an earlier one.
                If (IncomeR("IncomeType") = "Z") And (IncomeR("IncomeAuto") = "A0") Then
                    TotalAmountT = "เงินรับสุทธิ                                " & Format(Val(IncomeR("Amount") & ""), "##,###,###.00") & "     บาท "
                    TotalAmountE = "Net Income                           " & Format(Val(IncomeR("Amount") & ""), "##,###,###.00") & "     Baht "
                End If
            End If


        Next
        ' The rule line is appended even when no income rows were found, so the total lines always
        ' sit below a separator.
        IncomeT = IncomeT & "________________________" & vbCrLf & vbCrLf
        IncomeE = IncomeE & "________________________" & vbCrLf & vbCrLf
        AmountT = AmountT & "________________________ " & vbCrLf & vbCrLf
        Tmp = "รวมรายการได้ทั้งหมด"
        ' IncomeT already ends with the rule line here, so the Else branch is the one that runs;
        ' the same holds for the other total blocks below.
        If IncomeT = "" Then
            IncomeT = Tmp & vbCrLf
        Else
            IncomeT = IncomeT & Tmp & vbCrLf
        End If
        Tmp = "Total Income"
        If IncomeE = "" Then
            IncomeE = Tmp & vbCrLf
        Else
            IncomeE = IncomeE & Tmp & vbCrLf
        End If
        ' With no income rows SumIncome is 0, which this format prints as ".00".
        Tmp = Format(SumIncome, "##,###,###.00")
        If AmountT = "" Then
            AmountT = Tmp & vbCrLf
        Else
            AmountT = AmountT & Tmp & vbCrLf
        End If

        DeductT = DeductT & "________________________" & vbCrLf & vbCrLf
        DeductE = DeductE & "________________________" & vbCrLf & vbCrLf
        AmountD = AmountD & "__________________________ " & vbCrLf & vbCrLf
        Tmp = "รวมรายจ่ายทั้งหมด"
        If DeductT = "" Then
            DeductT = Tmp & vbCrLf
        Else
            DeductT = DeductT & Tmp & vbCrLf
        End If
        Tmp = "Total Deduct"
        If DeductE = "" Then
            DeductE = Tmp & vbCrLf
        Else
            DeductE = DeductE & Tmp & vbCrLf
        End If
        Tmp = Format(SumDeduct, "##,###,###.00")
        If AmountD = "" Then
            AmountD = Tmp & vbCrLf
        Else
            AmountD = AmountD & Tmp & vbCrLf
        End If

        TotalT = ""
        TotalE = ""
        TotalAmount = ""
        Try
            ds_DataLoad.Tables("Payroll").Rows.Clear()
        Catch ex As Exception

        End Try

        ' Year-to-date totals: each column sums IncomeTypeNum * Amount over the IncomeAuto codes
        ' it names, and a CASE with no match yields NULL, which SUM skips. PayMonth <= the padded
        ' month compares two-digit text, so "09" <= "10" holds and every period of the months up
        ' to TSMonth counts, unlike the single-period query above. Rows flagged with a non-zero
        ' NoTawi50 are left out, and YTDIncTax counts only rows whose incometax flag is 1.
        sqlStr = " SELECT  PRT_Payment.personid,ID_company,PayYear," _
                        & "sum((case incometax " _
          & " when '0' then 0 " _
        & " when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
          & " End ) ) as YTDIncTax, " _
    & " sum((case PRT_Payment.IncomeAuto when 'E5' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
    & " when 'E6' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
        sqlStr = sqlStr & " End  ) )as YTDTax, " _
    & " sum((case PRT_Payment.IncomeAuto when 'A0'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
    & " End  )) as YTDNetIncome," _
     & " sum((case PRT_Payment.IncomeAuto when 'E7' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
    & " End  )) as YTDSSF, " _
    & " sum((case PRT_Payment.IncomeAuto when 'E8'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
    & " End ) )as YTDPF, " _
    & " sum((case PRT_Payment.IncomeAuto when 'A20' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
    & " End ) )as YTDTaxC, " _
    & " sum((case PRT_Payment.IncomeAuto when 'A21' then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
    & " End ) )as YTDSSFC , " _
     & " sum((case PRT_Payment.IncomeAuto when 'A22'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount " _
    & " End ) )as YTDPFC " _
    & " FROM      PRT_Payment Left OUTER JOIN " _
    & " PR_ConfigIncome ON PRT_Payment.IncomeAuto =" _
    & " PR_ConfigIncome.IncomeAuto Left OUTER JOIN " _
    & "    vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND" _
    & " PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND" _
    & "     PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND" _
     & " PRT_Payment.PayYear = vWTimeSheet.TSYear " _
      & " Where (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) " _
        & "  and (PR_ConfigIncome.ID_Company = " & Val(ID_Company) & " ) AND (PRT_Payment.PersonID = " & PersonID & ") AND (PRT_Payment.PayMonth "
        sqlStr = sqlStr & " <= '" & Format(Val(TSMonth), "00") & "') " _
              & " AND  (PRT_Payment.payYear = '" & Format(Val(TSYear), "0000") & "') " _
              & " group by PRT_Payment.personid ,ID_company,PayYear"


        da_DataLoad.GetDataset(ds_DataLoad, sqlStr, "Payroll")

        ' The label order here, income, tax, provident fund, social security, matches the English
        ' labels and the order of the amounts built below.
        TotalT = "รายได้สะสม" & vbCrLf
        TotalT = TotalT & "ภาษีสะสม" & vbCrLf
        TotalT = TotalT & "กองทุนสะสม" & vbCrLf
        TotalT = TotalT & "ประกันสังคมสะสม" & vbCrLf

        TotalE = "Accumulate Income" & vbCrLf
        TotalE = TotalE & "Accumulate Tax" & vbCrLf
        TotalE = TotalE & "Accumulate Provident Fund" & vbCrLf
        TotalE = TotalE & "Accumulate Social Security Fund" & vbCrLf
        ' With no qualifying payment for this person and year the grouped query returns no row, so
        ' an empty row is added and every total prints as zero. A CASE with no match gives NULL, and
        ' Val(NULL & "") reads as 0.
        If ds_DataLoad.Tables("Payroll").Rows.Count = 0 Then
            ds_DataLoad.Tables("Payroll").Rows.Add(ds_DataLoad.Tables("Payroll").NewRow())
        End If
        ' A negative total is shown as its absolute value, e.g. -3500 is stored back as 3500 and
        ' prints as "3,500.00".
        If Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDIncTax") & "") < 0 Then
            ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDIncTax") = -1 * Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDIncTax") & "")
        End If
        If Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDTax") & "") < 0 Then
            ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDTax") = -1 * Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDTax") & "")
        End If
        If Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDPF") & "") < 0 Then
            ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDPF") = -1 * Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDPF") & "")
        End If
        If Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDSSF") & "") < 0 Then
            ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDSSF") = -1 * Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDSSF") & "")
        End If


        ' The "0" before the point keeps a leading digit, so a zero total prints "0.00", not ".00"
        ' as in the period totals.
        TotalAmount = Format(Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDIncTax") & ""), "##,###,##0.00") & vbCrLf
        TotalAmount = TotalAmount & Format(Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDTax") & ""), "##,###,##0.00") & vbCrLf
        TotalAmount = TotalAmount & Format(Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDPF") & ""), "##,###,##0.00") & vbCrLf
        TotalAmount = TotalAmount & Format(Val(ds_DataLoad.Tables("Payroll").Rows(0).Item("YTDSSF") & ""), "##,###,##0.00") & vbCrLf

        ' Five caption lines, one per overtime rate, line up with the five hour values in
        ' TotalAmountOT.
        TotalOTT = "โอที  " & OT1 & " เท่า" & vbCrLf
        TotalOTT = TotalOTT & "โอที  " & OT2 & " เท่า" & vbCrLf
        TotalOTT = TotalOTT & "โอที  " & OT3 & " เท่า" & vbCrLf
        TotalOTT = TotalOTT & "โอที  " & OT4 & " เท่า" & vbCrLf
        TotalOTT = TotalOTT & "โอที  " & OT5 & " เท่า" & vbCrLf

        TotalOTE = "OT  " & OT1 & " time" & vbCrLf
        TotalOTE = TotalOTE & "OT  " & OT2 & " times" & vbCrLf
        TotalOTE = TotalOTE & "OT  " & OT3 & " times" & vbCrLf
        TotalOTE = TotalOTE & "OT  " & OT4 & " times" & vbCrLf
        TotalOTE = TotalOTE & "OT  " & OT5 & " times" & vbCrLf

        Try
            ds_DataLoad.Tables("PRT_TimeSheet").Rows.Clear()
        Catch ex As Exception

        End Try

        ' Like the payment queries, these filters pad TSYear, TSMonth and TSPeriod before matching
        ' them against the stored text. SUM over no rows still
        ' returns one row of NULLs, so Rows(0) exists and each line prints "00:00".
        sqlStr = " Select SUM(OT1H) AS OH1, SUM(OT1M) AS OM1, SUM(OT2H) AS OH2," _
            & " SUM(OT2M) AS OM2, SUM(OT3H) AS OH3, SUM(OT3M) AS OM3, SUM(OT4H) AS OH4, SUM(OT4M) AS OM4, SUM(OT5H) AS OH5,  " _
            & " SUM(OT5M) AS OM5 " _
            & " From   PRT_TimeSheet Where   PersonID=" & PersonID & " and TSYear = '" _
                    & Format(Val(TSYear), "0000") & "'  and TSMonth ='" & Format(Val(TSMonth), "00") & "' and  TSPeriod='" & Format(Val(TSPeriod), "00") & "' "

        da_DataLoad.GetDataset(ds_DataLoad, sqlStr, "PRT_TimeSheet")
        OT = Val(ds_DataLoad.Tables("PRT_TimeSheet").Rows(0).Item("OM1") & "")
        ' Minutes beyond an hour roll into the hour count: OH1 = 3 and OM1 = 135 give 3 + 135 \ 60
        ' = 5 hours and 135 Mod 60 = 15 minutes, printed "05:15".
        TotalAmountOT = Format(Val(ds_DataLoad.Tables("PRT_TimeSheet").Rows(0).Item("OH1") & "") + (OT \ 60), "00") & ":" & Format(OT Mod 60, "00") & vbCrLf
        OT = Val(ds_DataLoad.Tables("PRT_TimeSheet").Rows(0).Item("OM2") & "")
        TotalAmountOT = TotalAmountOT & Format(Val(ds_DataLoad.Tables("PRT_TimeSheet").Rows(0).Item("OH2") & "") + (OT \ 60), "00") & ":" & Format(OT Mod 60, "00") & vbCrLf
        OT = Val(ds_DataLoad.Tables("PRT_TimeSheet").Rows(0).Item("OM3") & "")
        TotalAmountOT = TotalAmountOT & Format(Val(ds_DataLoad.Tables("PRT_TimeSheet").Rows(0).Item("OH3") & "") + (OT \ 60), "00") & ":" & Format(OT Mod 60, "00") & vbCrLf
        OT = Val(ds_DataLoad.Tables("PRT_TimeSheet").Rows(0).Item("OM4") & "")
        TotalAmountOT = TotalAmountOT & Format(Val(ds_DataLoad.Tables("PRT_TimeSheet").Rows(0).Item("OH4") & "") + (OT \ 60), "00") & ":" & Format(OT Mod 60, "00") & vbCrLf
        OT = Val(ds_DataLoad.Tables("PRT_TimeSheet").Rows(0).Item("OM5") & "")
        TotalAmountOT = TotalAmountOT & Format(Val(ds_DataLoad.Tables("PRT_TimeSheet").Rows(0).Item("OH5") & "") + (OT \ 60), "00") & ":" & Format(OT Mod 60, "00") & vbCrLf

        Try
            ds_DataLoad.Tables("PNT_Person").Rows.Clear()
        Catch ex As Exception

        End Try
        ' The inner joins drop a person without a matching Cmb1 or Cmb2 row; then Rows(0) below
        ' throws and nothing is saved.
        sqlStr = " SELECT   PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNM_Cmb1.Cmb1NameT, PNM_Cmb2.Cmb2NameT , PNM_Cmb1.Cmb1NameE, PNM_Cmb2.Cmb2NameE  " _
         & " FROM  PNT_Person INNER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  " _
            & " Where   PNT_Person.PersonID=" & PersonID & " "
        da_DataLoad.GetDataset(ds_DataLoad, sqlStr, "PNT_Person")


        PersonCode = ds_DataLoad.Tables("PNT_Person").Rows(0).Item("PersonCode") & ""

        ' First and last name are joined with two spaces and end with a trailing space.
        NameT = ds_DataLoad.Tables("PNT_Person").Rows(0).Item("FnameT") & "  " & ds_DataLoad.Tables("PNT_Person").Rows(0).Item("LnameT") & " "
        NameE = ds_DataLoad.Tables("PNT_Person").Rows(0).Item("FnameE") & "  " & ds_DataLoad.Tables("PNT_Person").Rows(0).Item("LnameE") & " "
        CmbT = ds_DataLoad.Tables("PNT_Person").Rows(0).Item("Cmb1NameT") & " / " & ds_DataLoad.Tables("PNT_Person").Rows(0).Item("Cmb2NameT") & " "
        CmbE = ds_DataLoad.Tables("PNT_Person").Rows(0).Item("Cmb1NameE") & " / " & ds_DataLoad.Tables("PNT_Person").Rows(0).Item("Cmb2NameE") & " "


        ' The column names repeat the field names exactly; whatever reads the stored XML finds the
        ' values under these names.
        Dim tmp_Table As New DataTable
        tmp_Table.TableName = "Data"
        tmp_Table.Columns.Add(New DataColumn("IncomeT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("IncomeE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("AmountT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("DeductT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("DeductE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("AmountD", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("TotalAmountT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("TotalAmountE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("TotalT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("TotalE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("TotalAmount", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("TotalOTT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("TotalOTE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("TotalAmountOT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("OT1", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("OT2", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("OT3", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("OT4", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("OT5", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("PersonCodeT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("PersonCodeE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("PersonCode", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("LNameT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("LNameE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("NameT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("NameE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("LCmbT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("LCmbE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("CmbT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("CmbE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("LDateT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("LDateE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("DateT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("DateE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("LCompanyT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("LCompanyE", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("LTitelT", GetType(String)))
        tmp_Table.Columns.Add(New DataColumn("LTitelE", GetType(String)))

        Dim Tmp_row = tmp_Table.NewRow
        Tmp_row("IncomeT") = IncomeT
        Tmp_row("IncomeE") = IncomeE
        Tmp_row("AmountT") = AmountT
        Tmp_row("DeductT") = DeductT
        Tmp_row("DeductE") = DeductE
        Tmp_row("AmountD") = AmountD
        Tmp_row("TotalAmountT") = TotalAmountT
        Tmp_row("TotalAmountE") = TotalAmountE
        Tmp_row("TotalT") = TotalT
        Tmp_row("TotalE") = TotalE
        Tmp_row("TotalAmount") = TotalAmount
        Tmp_row("TotalOTT") = TotalOTT
        Tmp_row("TotalOTE") = TotalOTE
        Tmp_row("TotalAmountOT") = TotalAmountOT
        Tmp_row("OT1") = OT1
        Tmp_row("OT2") = OT2
        Tmp_row("OT3") = OT3
        Tmp_row("OT4") = OT4
        Tmp_row("OT5") = OT5
        Tmp_row("PersonCodeT") = PersonCodeT
        Tmp_row("PersonCodeE") = PersonCodeE
        ' Five leading spaces are added to the code and both names only in the output row, not in
        ' the public fields.
        Tmp_row("PersonCode") = "     " & PersonCode
        Tmp_row("LNameT") = LNameT
        Tmp_row("LNameE") = LNameE
        Tmp_row("NameT") = "     " & NameT
        Tmp_row("NameE") = "     " & NameE
        Tmp_row("LCmbT") = LCmbT
        Tmp_row("LCmbE") = LCmbE
        Tmp_row("CmbT") = CmbT
        Tmp_row("CmbE") = CmbE
        Tmp_row("LDateT") = LDateT
        Tmp_row("LDateE") = LDateE
        Tmp_row("DateT") = DateT
        Tmp_row("DateE") = DateE
        Tmp_row("LCompanyT") = LCompanyT
        Tmp_row("LCompanyE") = LCompanyE
        Tmp_row("LTitelT") = LTitelT
        Tmp_row("LTitelE") = LTitelE
        tmp_Table.Rows.Add(Tmp_row)

        Dim memoryStream As New IO.MemoryStream()
        ' WriteSchema puts the column definitions into the XML, so the table can be rebuilt with
        ' the same columns when read back.
        tmp_Table.WriteXml(memoryStream, XmlWriteMode.WriteSchema)
        Dim xmlData As String
        ' Decoding the bytes as UTF-8 keeps the Thai text intact; single quotes are doubled below
        ' so the XML fits inside a SQL string literal.
        xmlData = System.Text.Encoding.UTF8.GetString(memoryStream.ToArray())

        cExecute = New connExecute(sqlweb)
        cExecute.BeginTransaction()
        ' EncryptByPassPhrase is the SQL Server function, so reading the data back needs
        ' DecryptByPassPhrase with the same pass phrase. Being an UPDATE, it changes nothing when
        ' no row matches. Its filters use TSYear, TSMonth and TSPeriod as passed, not padded, and
        ' CompanyID rather than the ID_Company parameter.
        cmdsqlStr = " Update EN_TmpPayrollSlip set Data_ = EncryptByPassPhrase('YOUR_PASSPHRASE','" & Replace(xmlData, "'", "''") & "')" _
                    & " Where Personid= " & PersonID & " and CompanyYear ='" & Replace(TSYear, "'", "''") _
                    & "' and CompanyMonth ='" & Replace(TSMonth, "'", "''") & "' and CompanyPeriod ='" & Replace(TSPeriod, "'", "''") & "' and ID_company=" & CompanyID

        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        ' The single update is committed before the connection object is dropped.
        cExecute.Commit()
        cExecute = Nothing

    End Function

End Class
