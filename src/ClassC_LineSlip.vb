' Builds payslip data for one person and one pay year, month and period. A company's slip layout
' is turned into SUM(CASE) SQL fragments, and one grouped query per person fills public fields
' with column totals, timesheet texts and year-to-date sums. Report methods then write those
' fields as one row into a report table. Callers load a layout with getconfigSlip or a variant,
' then run getlabel and AddData, before SlipLine or the report methods. All queries share ds_tr
' and dsConfigReportPR, so the tables one method fills, such as Person and ConfigReportPR, are
' what later methods read. Option Compare Text makes every string comparison in the class ignore
' case.
Option Compare Text

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


''' <summary>
''' One instance keeps the loaded layout and the last person's figures in its public fields.
''' Processing a second person overwrites the figures, but the captions, OT headings and SQL
''' fragments from AddData stay in place. So one AddData call can serve many persons of the same
''' company and period.
''' </summary>
Public Class ClassC_LineSlip

    ''' <summary>
    ''' Holds the named tables the slip methods fill: Person, tblLabel, configcompany, paydate,
    ''' DatailSlip, SumYTD and Ckpayment. Each method empties its table before refilling it. A table
    ''' therefore reflects the latest method that used it, not necessarily the one that created it.
    ''' </summary>
    Dim ds_tr As New DataSet
    ''' <summary>
    ''' GetDataset on this object fills a table of ds_tr by name; every method except the layout
    ''' loaders and Load_PayrollProcess goes through it.
    ''' </summary>
    Dim da_tr As New Mydata(adoConn)
    ''' <summary>
    ''' A separate DataSet and adapter keep the layout row apart from ds_tr. Refilling Person or
    ''' DatailSlip then never disturbs the ConfigReportPR table that AddData reads by row 0.
    ''' </summary>
    Dim daConfigReportPR As New Mydata(adoConn)
    Dim dsConfigReportPR As New DataSet
    ''' <summary>
    ''' Used only by Load_PayrollProcess for its Incom, Dedect and NET tables, so the text summary
    ''' never touches tables the slip methods depend on.
    ''' </summary>
    Dim ds_DataLoad As New DataSet
    Dim da_DataLoad As New Mydata(adoConn)


    ''' <summary>
    ''' Per-column layout state, used at indices 1 to 40: 1-20 are the first column group and 21-40
    ''' the second. HCol holds captions and HColF the comma-separated income codes from the layout.
    ''' tmpincomeAuto holds the SQL select item that getstringincome builds from each list.
    ''' </summary>
    Public HCol(40), HColF(40), tmpincomeAuto(40) As String
    Public txtCompany As String = ""
    ''' <summary>
    ''' Heading captions set by AddData; the matching plain-named fields hold the person's values.
    ''' </summary>
    Public HPersonCode As String = ""
    Public HNameP As String = ""
    ''' <summary>
    ''' Filled by GetPerson. Each becomes an empty string when that lookup fails or finds no row, so
    ''' a caller never sees the previous person's name after a failed lookup.
    ''' </summary>
    Public PersonCode As String = ""
    Public NameP As String = ""
    ''' <summary>
    ''' Caption taken from tblLabel by row position in AddData, or the Cmb2 caption of the person
    ''' from GetPerson.
    ''' </summary>
    Public HCmb1 As String = ""
    Public Cmb2Name As String = ""
    ''' <summary>
    ''' Copies of the year, month and period that AddData was last called with.
    ''' </summary>
    Public MM As String = ""
    Public YYY As String = ""
    Public PP As String = ""
    ''' <summary>
    ''' Set by setpaydate from the company's period setup; it may keep a value from an earlier
    ''' period when the setup row is missing.
    ''' </summary>
    Public PayDate As String = ""
    Public Acc As String = ""
    ''' <summary>
    ''' OT headings and OT texts, used at indices 1 to 6. HOT comes from configcompany, and OT is
    ''' built as 'hours : minutes' from the timesheet columns by GetDatailSlip.
    ''' </summary>
    Public HOT(6), OT(6) As String
    ''' <summary>
    ''' Work, absence, leave, late and early texts built by GetDatailSlip. The days-based ones read
    ''' like '1 - 2 : 15' for days - hours : minutes; late and early read like '0 : 20'.
    ''' </summary>
    Public SumWork As String = ""
    Public AB As String = ""
    Public LA As String = ""
    Public LE As String = ""
    Public ER As String = ""
    ''' <summary>
    ''' Column totals for the current person. Col1_(1..20) takes Column1-20 and Col2_(1..20) takes
    ''' Column21-40 of the slip query. SumIn and SumDe are their sums, and SumNet is the A0 total.
    ''' </summary>
    Public Col1_(20), Col2_(20), SumIn, SumDe, SumNet As Double
    ''' <summary>
    ''' Year-to-date sums from GetSumYTD or GetSumYTDnoEn. Clr zeroes them, so they are zero
    ''' whenever the YTD query found nothing.
    ''' </summary>
    Public YTDPF, YTDPFC, YTDTax, YTDTaxC, YTDSSF, YTDSSFC, YTDInc As Double

    ''' <summary>
    ''' Format pattern for amounts in Tmp_Message. 1234.5 prints as 1234.50, and 0.5 prints as .50
    ''' because # shows no leading zero.
    ''' </summary>
    Dim CkDigi As String = "#.00"
    ''' <summary>
    ''' Text built by Load_PayrollProcess, one vbCr-separated line per amount, meant to be read
    ''' after that call returns.
    ''' </summary>
    Public Tmp_Message As String = ""


    ''' <summary>
    ''' Doubles each single quote so a text value can sit inside a '...' SQL literal; for example
    ''' a'b becomes a''b. The Integer ids are concatenated unquoted and do not pass through here.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Fills every field a line slip shows for one person. GetPerson must come first, because
    ''' GetDatailSlip reads TypeProcessSalary from the Person row it loads. GetSumYTD must come
    ''' after GetDatailSlip, whose Clr would otherwise zero the YTD fields it sets. AddData must
    ''' already have built tmpincomeAuto, or GetDatailSlip throws.
    ''' </summary>
    Public Sub SlipLine(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal Personid As Integer, ByVal IDCompany As Integer)

        Call GetPerson(Personid)

        ' An exception here reaches the caller, and GetSumYTD is then not run.
        Call GetDatailSlip(TYY, TMM, TPP, Personid, IDCompany)

        Call GetSumYTD(TYY, TMM, TPP, Personid, IDCompany)

    End Sub

    ''' <summary>
    ''' Renders one person's period as text in Tmp_Message. Each positive earning (IncomeType A) and
    ''' each positive deduction (IncomeType E) becomes a 'name = amount' line, with dashes between
    ''' the groups. Then come the earning total, the deduction total and the A0 net amount, each
    ''' only when non-zero. Earnings 15000 and 500 with a deduction of 750 give totals of 15500.00
    ''' and 750.00. Amount is read as stored, without decryption.
    ''' </summary>
    Public Sub Load_PayrollProcess(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal Personid As Integer, ByVal IDCompany As Integer)

        Dim sumAmt_A As Double = 0
        Dim sumAmt_E As Double = 0
        Dim SumNetIncome As Double = 0

        ' Reset so text from a previous person is not carried over; every later step appends with
        ' &.
        Tmp_Message = ""
        ' On the first call the Incom table does not exist yet. Tables("Incom") is then Nothing,
        ' and the resulting null reference is swallowed by the empty Catch.
        Try
            ds_DataLoad.Tables("Incom").Rows.Clear()
        Catch ex As Exception

        End Try
        ' Earnings for this company, person and period, ordered by IncomeID so the lines print in
        ' configured order. The month, period and year strings go through SqlText.
        sqlStr = " SELECT   PRT_Payment.Amount,  PR_ConfigIncome.IncomeCode,  PR_ConfigIncome.IncomeType,  PR_ConfigIncome.IncomeID, " & _
                 " PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeNameT, PR_ConfigIncome.IncomeNameE " & _
                 " FROM    PRT_Payment INNER JOIN " & _
                 " PR_ConfigIncome ON  PRT_Payment.IncomeAuto =  PR_ConfigIncome.IncomeAuto " & _
                 " Where PR_ConfigIncome.IncomeType='A' " & _
                 " and (PR_ConfigIncome.ID_Company = " & IDCompany & " ) AND (PRT_Payment.PersonID = " & Personid & ") AND (PRT_Payment.PayMonth = '" & SqlText(TMM) & "') " & _
                 "AND (PRT_Payment.payPeriod = '" & SqlText(TPP) & "') AND  (PRT_Payment.payYear = '" & SqlText(TYY) & "') " & _
                 "   Order by  PR_ConfigIncome.IncomeID   "

        da_DataLoad.GetDataset(ds_DataLoad, sqlStr, "Incom")

        ' Rows come back in IncomeID order; a person with no earnings rows adds no lines and
        ' leaves sumAmt_A at 0.
        For Each Item As DataRow In ds_DataLoad.Tables("Incom").Rows

            ' Val of the value & "" turns DBNull into 0, so null, zero and negative amounts print
            ' no line and are left out of the total.
            If Val(Item("Amount") & "") > 0 Then
                ' Each line ends with vbCr alone, and the amount uses CkDigi, e.g. 15000 prints as
                ' 15000.00.
                Tmp_Message = Tmp_Message & Item("IncomeNameT") & " = " & Format(Item("Amount"), CkDigi) & vbCr
                sumAmt_A = sumAmt_A + Val(Item("Amount") & "")
            End If

        Next

        Try
            ds_DataLoad.Tables("Dedect").Rows.Clear()
        Catch ex As Exception

        End Try
        ' Same query as above with IncomeType E, giving the deduction lines.
        sqlStr = " SELECT   PRT_Payment.Amount,  PR_ConfigIncome.IncomeCode,  PR_ConfigIncome.IncomeType,  PR_ConfigIncome.IncomeID, " & _
                 " PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeNameT, PR_ConfigIncome.IncomeNameE " & _
                 " FROM    PRT_Payment INNER JOIN " & _
                 " PR_ConfigIncome ON  PRT_Payment.IncomeAuto =  PR_ConfigIncome.IncomeAuto " & _
                 " Where PR_ConfigIncome.IncomeType='E' " & _
                 " and (PR_ConfigIncome.ID_Company = " & IDCompany & " ) AND (PRT_Payment.PersonID = " & Personid & ") AND (PRT_Payment.PayMonth = '" & SqlText(TMM) & "') " & _
                 "AND (PRT_Payment.payPeriod = '" & SqlText(TPP) & "') AND  (PRT_Payment.payYear = '" & SqlText(TYY) & "') " & _
                 "   Order by  PR_ConfigIncome.IncomeID   "

        da_DataLoad.GetDataset(ds_DataLoad, sqlStr, "Dedect")

        ' The separator is written even when no deduction lines follow.
        Tmp_Message = Tmp_Message & "------------------------" & vbCr
        For Each Item As DataRow In ds_DataLoad.Tables("Dedect").Rows

            If Val(Item("Amount") & "") > 0 Then
                Tmp_Message = Tmp_Message & Item("IncomeNameT") & " = " & Format(Item("Amount"), CkDigi) & vbCr
                sumAmt_E = sumAmt_E + Val(Item("Amount") & "")
            End If

        Next

        Try
            ds_DataLoad.Tables("NET").Rows.Clear()
        Catch ex As Exception

        End Try
        ' Only the A0 code is taken, whatever its IncomeType. The first row becomes the net
        ' amount, and it is 0 when there is none.
        sqlStr = " SELECT   PRT_Payment.Amount,  PR_ConfigIncome.IncomeCode,  PR_ConfigIncome.IncomeType,  PR_ConfigIncome.IncomeID, " & _
                 " PRT_Payment.IncomeAuto, PR_ConfigIncome.IncomeNameT, PR_ConfigIncome.IncomeNameE " & _
                 " FROM    PRT_Payment INNER JOIN " & _
                 " PR_ConfigIncome ON  PRT_Payment.IncomeAuto =  PR_ConfigIncome.IncomeAuto " & _
                 " Where PR_ConfigIncome.IncomeAuto='A0' " & _
                 " and (PR_ConfigIncome.ID_Company = " & IDCompany & " ) AND (PRT_Payment.PersonID = " & Personid & ") AND (PRT_Payment.PayMonth = '" & SqlText(TMM) & "') " & _
                 "AND (PRT_Payment.payPeriod = '" & SqlText(TPP) & "') AND  (PRT_Payment.payYear = '" & SqlText(TYY) & "') " & _
                 "   Order by  PR_ConfigIncome.IncomeID   "

        da_DataLoad.GetDataset(ds_DataLoad, sqlStr, "NET")

        ' With no A0 row SumNetIncome stays 0, and the net line below is left out.
        If ds_DataLoad.Tables("NET").Rows.Count > 0 Then
            SumNetIncome = Val(ds_DataLoad.Tables("NET").Rows(0).Item("Amount") & "")
        End If

        Tmp_Message = Tmp_Message & "------------------------" & vbCr
        ' A total of 0 prints nothing, so a person with no positive earnings gets no earnings
        ' total line.
        If sumAmt_A <> 0 Then
            Tmp_Message = Tmp_Message & "รวมรายการได้ = " & Format(sumAmt_A, CkDigi) & vbCr
        End If

        If sumAmt_E <> 0 Then
            Tmp_Message = Tmp_Message & "รวมรายการหัก = " & Format(sumAmt_E, CkDigi) & vbCr
        End If

        If SumNetIncome <> 0 Then
            Tmp_Message = Tmp_Message & "รายได้สุทธิ = " & Format(SumNetIncome, CkDigi) & vbCr
        End If

    End Sub

    ''' <summary>
    ''' Loads code, Thai name, Cmb2 caption and account number for one person. The row stays in
    ''' ds_tr's Person table, whose TypeProcessSalary column GetDatailSlip reads next. All joins are
    ''' inner, so a person lacking a DataPay row or any lookup row returns nothing. Rows(0) then
    ''' throws, and the Catch blanks all four fields.
    ''' </summary>
    Public Sub GetPerson(ByVal Personid As Integer)

        Try
            ds_tr.Tables("Person").Clear()
        Catch ex As Exception

        End Try

        Try
            ' Names are built in SQL as initial + first + last. Under SQL Server's default null
            ' concatenation a NULL part makes the whole name NULL, and & "" below turns that into
            ' an empty string.
            sqlStr = "  SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNM_Initial.InitialT + ' ' + PNT_Person.FnameT + '  ' + PNT_Person.LnameT AS NameT, " & _
                               " PNM_Initial.InitialE + ' ' + PNT_Person.FnameE + '  ' + PNT_Person.LnameE AS NameE, PNM_Cmb1.Cmb1NameT AS CMD1_T, " & _
                               " PNM_Cmb1.Cmb1NameE AS CMD1_E, PNM_Cmb2.Cmb2NameT AS CMD2_T, PNM_Cmb2.Cmb2NameE AS CMD2_E," & _
                               "PRT_DataPay.AccountNO, PNT_Person.TypeProcessSalary " & _
                          "  FROM     PNM_Cmb1 INNER JOIN " & _
                          " PNT_Person ON PNM_Cmb1.Cmb1ID = PNT_Person.Cmb1ID INNER JOIN " & _
                          "   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN " & _
                          "   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN " & _
                          "  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID " & _
                         "   Where   PNT_Person.PersonID = " & Personid

            da_tr.GetDataset(ds_tr, sqlStr, "Person")

            ' Rows(0) throws when the joins found nothing; the Catch below then gives all four
            ' fields empty strings.
            PersonCode = ds_tr.Tables("Person").Rows(0).Item("PersonCode") & ""
            NameP = ds_tr.Tables("Person").Rows(0).Item("NameT") & ""
            Cmb2Name = ds_tr.Tables("Person").Rows(0).Item("CMD2_T") & ""
            Acc = ds_tr.Tables("Person").Rows(0).Item("AccountNO") & ""

        Catch ex As Exception
            ' A failed lookup still leaves the Person table in whatever state GetDataset left it,
            ' so GetDatailSlip may find no row there.
            PersonCode = ""
            NameP = ""
            Cmb2Name = ""
            Acc = ""
        End Try

    End Sub

    ''' <summary>
    ''' Loads every label row and this company's configcompany row. AddData reads tblLabel by row
    ''' position (1 or 2) and configcompany columns OT1 to OT5, so this must run before AddData.
    ''' </summary>
    Public Sub getlabel(ByVal IDCompany As Integer)

        Try
            ds_tr.Tables("tblLabel").Clear()
        Catch ex As Exception

        End Try
        ' Not filtered by company; AddData picks rows only by their position in the result.
        sqlStr = " select * from ADM_tblLabel"
        da_tr.GetDataset(ds_tr, sqlStr, "tblLabel")

        Try
            ds_tr.Tables("configcompany").Clear()
        Catch ex As Exception

        End Try
        sqlStr = " select * from PR_configcompany where ID_company=" & IDCompany
        da_tr.GetDataset(ds_tr, sqlStr, "configcompany")
    End Sub

    ''' <summary>
    ''' Loads the 'SlipLine' layout for the company into ConfigReportPR, replacing any layout loaded
    ''' before. AddData reads Rows(0) of that table without a check, so a company without this row
    ''' makes AddData throw.
    ''' </summary>
    Public Sub getconfigSlip(ByVal IDCompany As Integer)

        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportCode = 'SlipLine' " & _
            " and Companyid=" & IDCompany

        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

    End Sub


    ''' <summary>
    ''' Sets PayDate from the company's period setup row for the given year, month and period.
    ''' </summary>
    Public Sub setpaydate(ByVal IDCompany As Integer, ByVal TYY As String, ByVal TMM As String, ByVal TPP As String)
        Try
            ds_tr.Tables("paydate").Clear()
        Catch ex As Exception

        End Try

        ' The period values are quoted text; the company id is numeric.
        sqlStr = " select * from PR_ConfigSetPeriod where ID_Company =  " & IDCompany & " and SetPeriodYear = '" & SqlText(TYY) & "'  and  SetPeriodMonth = '" & SqlText(TMM) & "' and  SetPeriodPeriod = '" & SqlText(TPP) & "'"
        da_tr.GetDataset(ds_tr, sqlStr, "paydate")
        Try
            ' With no row PayDate keeps its previous value, which may belong to an earlier period.
            If ds_tr.Tables("paydate").Rows.Count <> 0 Then
                ' A NULL date cannot be converted to String and throws; the Catch below then sets
                ' PayDate to an empty string.
                PayDate = ds_tr.Tables("paydate").Rows(0).Item("SetPeriodDatePay")
            End If
        Catch ex As Exception
            PayDate = ""
        End Try
    End Sub

    ''' <summary>
    ''' Prepares the layout state: captions, OT headings, the 40 column captions in the Lang
    ''' language, the 40 income-code lists, and finally the SQL fragments via getstringincome. It
    ''' needs tblLabel and configcompany from getlabel and a ConfigReportPR row from a layout
    ''' loader. With no layout row, reading HCol throws IndexOutOfRange after tmpincomeAuto has
    ''' already been cleared.
    ''' </summary>
    Public Sub AddData(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal IDCompany As Integer)

        'Lang
        If ChkCust = "quavibex" Or ChkCust = "renrilio" Then
            Try
                ' For two ChkCust values the English text of label row 2 is used; other customers
                ' get the Thai text of row 1. A missing row or a NULL value falls into the Catch
                ' and gives an empty caption.
                HCmb1 = ds_tr.Tables("tblLabel").Rows(2).Item("tblLabelE")
            Catch ex As Exception
                HCmb1 = ""
            End Try
        Else
            Try
                HCmb1 = ds_tr.Tables("tblLabel").Rows(1).Item("tblLabelT")
            Catch ex As Exception
                HCmb1 = ""
            End Try
        End If

        ' These two headings are fixed Thai text and do not depend on Lang.
        HPersonCode = "รหัสพนักงาน"
        HNameP = "ชื่อ-สกุล"

        MM = TMM
        YYY = TYY
        PP = TPP

        ' Refreshes PayDate for the same period.
        Call setpaydate(IDCompany, TYY, TMM, TPP)


        'Get Config For Column

        Dim i As Integer

        ' All six are blanked first, so OT texts left from a previous call do not survive into
        ' this layout.
        For i = 1 To 6
            HOT(i) = ""
            OT(i) = ""
        Next

        Try
            ' The heading is 'OT' plus the configured value, e.g. 1.5 gives 'OT1.5'. A NULL value
            ' adds nothing and leaves 'OT'. Only five headings come from configuration; the sixth
            ' is fixed.
            HOT(1) = "OT" & ds_tr.Tables("configcompany").Rows(0).Item("OT1")
            HOT(2) = "OT" & ds_tr.Tables("configcompany").Rows(0).Item("OT2")
            HOT(3) = "OT" & ds_tr.Tables("configcompany").Rows(0).Item("OT3")
            HOT(4) = "OT" & ds_tr.Tables("configcompany").Rows(0).Item("OT4")
            HOT(5) = "OT" & ds_tr.Tables("configcompany").Rows(0).Item("OT5")
            HOT(6) = "OT6"
        Catch ex As Exception

            ' Reached when configcompany has no row, so Rows(0) throws, or when getlabel never
            ' loaded the table.
            HOT(1) = "OT1"
            HOT(2) = "OT2"
            HOT(3) = "OT3"
            HOT(4) = "OT4"
            HOT(5) = "OT5"
            HOT(6) = "OT6"

        End Try

        ' tmpincomeAuto must be cleared before getstringincome, which only appends. Without this
        ' step a second AddData would repeat every fragment and produce duplicate Column aliases
        ' in the slip query.
        For i = 1 To 40
            HCol(i) = ""
            HColF(i) = ""
            tmpincomeAuto(i) = ""
        Next

        'Find Report
        If Lang = "E" Then
            ' Layout column names follow Column1n and Column2n with n from 1 to 20. First-group
            ' column 10 is therefore Column110NameE, and second-group column 10 is Column210NameE.
            ' Trim and & "" turn NULL into an empty caption.
            HCol(1) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column11NameE") & "")
            HCol(2) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column12NameE") & "")
            HCol(3) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column13NameE") & "")
            HCol(4) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column14NameE") & "")
            HCol(5) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column15NameE") & "")
            HCol(6) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column16NameE") & "")
            HCol(7) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column17NameE") & "")
            HCol(8) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column18NameE") & "")
            HCol(9) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column19NameE") & "")
            HCol(10) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column110NameE") & "")
            HCol(11) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column111NameE") & "")
            HCol(12) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column112NameE") & "")
            HCol(13) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column113NameE") & "")
            HCol(14) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column114NameE") & "")
            HCol(15) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column115NameE") & "")
            HCol(16) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column116NameE") & "")
            HCol(17) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column117NameE") & "")
            HCol(18) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column118NameE") & "")
            HCol(19) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column119NameE") & "")
            HCol(20) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column120NameE") & "")

            HCol(21) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column21NameE") & "")
            HCol(22) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column22NameE") & "")
            HCol(23) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column23NameE") & "")
            HCol(24) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column24NameE") & "")
            HCol(25) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column25NameE") & "")
            HCol(26) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column26NameE") & "")
            HCol(27) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column27NameE") & "")
            HCol(28) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column28NameE") & "")
            HCol(29) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column29NameE") & "")
            HCol(30) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column210NameE") & "")
            HCol(31) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column211NameE") & "")
            HCol(32) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column212NameE") & "")
            HCol(33) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column213NameE") & "")
            HCol(34) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column214NameE") & "")
            HCol(35) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column215NameE") & "")
            HCol(36) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column216NameE") & "")
            HCol(37) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column217NameE") & "")
            HCol(38) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column218NameE") & "")
            HCol(39) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column219NameE") & "")
            HCol(40) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column220NameE") & "")

        Else

            ' The Thai captions use the same naming with the NameT suffix; any Lang other than E,
            ' in any case, lands here.
            HCol(1) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column11NameT") & "")
            HCol(2) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column12NameT") & "")
            HCol(3) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column13NameT") & "")
            HCol(4) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column14NameT") & "")
            HCol(5) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column15NameT") & "")
            HCol(6) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column16NameT") & "")
            HCol(7) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column17NameT") & "")
            HCol(8) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column18NameT") & "")
            HCol(9) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column19NameT") & "")
            HCol(10) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column110NameT") & "")
            HCol(11) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column111NameT") & "")
            HCol(12) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column112NameT") & "")
            HCol(13) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column113NameT") & "")
            HCol(14) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column114NameT") & "")
            HCol(15) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column115NameT") & "")
            HCol(16) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column116NameT") & "")
            HCol(17) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column117NameT") & "")
            HCol(18) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column118NameT") & "")
            HCol(19) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column119NameT") & "")
            HCol(20) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column120NameT") & "")

            HCol(21) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column21NameT") & "")
            HCol(22) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column22NameT") & "")
            HCol(23) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column23NameT") & "")
            HCol(24) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column24NameT") & "")
            HCol(25) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column25NameT") & "")
            HCol(26) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column26NameT") & "")
            HCol(27) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column27NameT") & "")
            HCol(28) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column28NameT") & "")
            HCol(29) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column29NameT") & "")
            HCol(30) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column210NameT") & "")
            HCol(31) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column211NameT") & "")
            HCol(32) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column212NameT") & "")
            HCol(33) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column213NameT") & "")
            HCol(34) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column214NameT") & "")
            HCol(35) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column215NameT") & "")
            HCol(36) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column216NameT") & "")
            HCol(37) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column217NameT") & "")
            HCol(38) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column218NameT") & "")
            HCol(39) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column219NameT") & "")
            HCol(40) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column220NameT") & "")


        End If

        ' For ReportType 1 with PeperType 0 or 1, first-group columns 17 to 20 take their codes
        ' from the FieldE columns instead of Field. Every other layout reads all 20 from Field.
        ' The second group always reads FieldE. A NULL value becomes an empty list, which
        ' getstringincome turns into a constant 0 column.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("ReportType") = 1 And (dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 0 Or dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("PeperType") = 1) Then

            For i = 1 To 16

                ' 'Column1' & i & 'Field' gives Column11Field for i = 1 and Column116Field for i =
                ' 16.
                HColF(i) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column1" & i & "Field") & "")

            Next

            HColF(17) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column117FieldE") & "")
            HColF(18) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column118FieldE") & "")
            HColF(19) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column119FieldE") & "")
            HColF(20) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column120FieldE") & "")


            For i = 1 To 20
                ' Second-group lists land at indices 21 to 40, e.g. i = 3 reads Column23FieldE
                ' into HColF(23).
                HColF(20 + i) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column2" & i & "FieldE") & "")
            Next

        Else

            For i = 1 To 20
                HColF(i) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column1" & i & "Field") & "")
            Next

            For i = 1 To 20
                HColF(20 + i) = Trim(dsConfigReportPR.Tables("ConfigReportPR").Rows(0).Item("Column2" & i & "FieldE") & "")
            Next

        End If

        ' Runs last, because the fragments depend on every HColF entry set above.
        getstringincome()

    End Sub

    ''' <summary>
    ''' Turns each HColF list into one select item aliased ColumnN. A list of k codes yields a CASE
    ''' with k WHEN branches, each adding IncomeTypeNum * Amount. For HColF(5) = 'A1','A2' the
    ''' result is sum((case PRT_Payment.IncomeAuto when 'A1' then ... when 'A2' then ... End)) as
    ''' Column5 ,. The codes are pasted as written, so each must already be a quoted SQL literal.
    ''' Every fragment ends with a comma, which GetDatailSlip relies on.
    ''' </summary>
    Public Sub getstringincome()


        For i = 1 To 40

            Try
                If HColF(i) <> "" Then
                    ' C runs one past the last index. C = 0 opens the CASE with the first code, 1
                    ' to k-1 add WHEN branches, and C = k only closes it, so Split(...)(C) is
                    ' never read at index k. With a single code, C = 0 opens and C = 1 closes.
                    For C = 0 To HColF(i).Split(",").Length
                        If C = 0 And C = HColF(i).Split(",").Length Then
                            tmpincomeAuto(i) = tmpincomeAuto(i) & "  sum((case PRT_Payment.IncomeAuto when " & HColF(i).Split(",")(C) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  ) )as Column" & i & " ,"
                        ElseIf C = 0 Then
                            tmpincomeAuto(i) = tmpincomeAuto(i) & "  sum((case PRT_Payment.IncomeAuto when " & HColF(i).Split(",")(C) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                        ElseIf C = HColF(i).Split(",").Length Then
                            tmpincomeAuto(i) = tmpincomeAuto(i) & "  End  ) )as Column" & i & " ,"
                        Else
                            tmpincomeAuto(i) = tmpincomeAuto(i) & " when  " & HColF(i).Split(",")(C) & "  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount "
                        End If
                    Next

                Else
                    ' An empty list still yields a constant 0 column, so every alias from Column1
                    ' to Column40 exists in the slip query's result.
                    tmpincomeAuto(i) = tmpincomeAuto(i) & "  0 as Column" & i & " ,"
                End If
            Catch ex As Exception
                tmpincomeAuto(i) = tmpincomeAuto(i) & "  0 as Column" & i & " ,"

            End Try

        Next

    End Sub


    ''' <summary>
    ''' Needs tmpincomeAuto built by AddData and a Person row with TypeProcessSalary. Without the
    ''' Column aliases, the reads below throw, and the Catch resets through Clr and passes the error on.
    ''' </summary>
    Public Sub GetDatailSlip(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal personid As Integer, ByVal IDCompany As Integer)

        ' Clr runs first so that a person with no slip row keeps zero amounts and default texts
        ' instead of the previous person's.
        Clr()
        ' Clr leaves SumWork untouched, so it is blanked here.
        SumWork = ""

        Try
            ' Empties the previous person's slip row; on the very first call the table is Nothing,
            ' and the error is swallowed.
            ds_tr.Tables("DatailSlip").Clear()
        Catch ex As Exception

        End Try

        Try

            ' Returns one grouped row per person and period. The YTD-named items total fixed codes
            ' for this period only: E5 and E6 together, then A0, E7, E8, A20, A21 and A22.
            ' YTDIncTax sums rows flagged incometax 1. Then come the 40 layout fragments and the
            ' timesheet columns. The comma ending the last fragment separates it from
            ' vWTimeSheet.Workd. Payments flagged NoTawi50 = 1 are left out, and the timesheet
            ' join is a left join, so a period without a timesheet still returns amounts with NULL
            ' time columns.
            sqlStr = " SELECT      PRT_Payment.personid,ID_company,PayYear,PayMonth ,PayPeriod, " & _
                     " sum((case incometax  when '0' then 0  when 1  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) ) as YTDIncTax, " & _
                     "sum((case PRT_Payment.IncomeAuto when 'E5'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  " & _
                     "when 'E6'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  " & _
                     "End  ) )as YTDTax, " & _
                     " sum((case PRT_Payment.IncomeAuto when 'A0'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDNetIncome, " & _
                     " sum((case PRT_Payment.IncomeAuto when 'E7'  then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End  )) as YTDSSF, " & _
                     " sum((case PRT_Payment.IncomeAuto when 'E8'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPF, " & _
                     "  sum((case PRT_Payment.IncomeAuto when 'A20'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDTaxC, " & _
                     "  sum((case PRT_Payment.IncomeAuto when 'A21'    then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDSSFC , " & _
                     " sum((case PRT_Payment.IncomeAuto when 'A22'   then PR_ConfigIncome.IncomeTypeNum * PRT_Payment.Amount  End ) )as YTDPFC, " & _
                     tmpincomeAuto(1) & tmpincomeAuto(2) & tmpincomeAuto(3) & tmpincomeAuto(4) & tmpincomeAuto(5) & _
                     tmpincomeAuto(6) & tmpincomeAuto(7) & tmpincomeAuto(8) & tmpincomeAuto(9) & tmpincomeAuto(10) & _
                     tmpincomeAuto(11) & tmpincomeAuto(12) & tmpincomeAuto(13) & tmpincomeAuto(14) & tmpincomeAuto(15) & _
                     tmpincomeAuto(16) & tmpincomeAuto(17) & tmpincomeAuto(18) & tmpincomeAuto(19) & tmpincomeAuto(20) & _
                     tmpincomeAuto(21) & tmpincomeAuto(22) & tmpincomeAuto(23) & tmpincomeAuto(24) & tmpincomeAuto(25) & _
                     tmpincomeAuto(26) & tmpincomeAuto(27) & tmpincomeAuto(28) & tmpincomeAuto(29) & tmpincomeAuto(30) & _
                     tmpincomeAuto(31) & tmpincomeAuto(32) & tmpincomeAuto(33) & tmpincomeAuto(34) & tmpincomeAuto(35) & _
                     tmpincomeAuto(36) & tmpincomeAuto(37) & tmpincomeAuto(38) & tmpincomeAuto(39) & tmpincomeAuto(40) & _
                     " vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday, " & _
                    "    vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, vWTimeSheet.AbsentM,  " & _
                     "vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, vWTimeSheet.LeaveID,   " & _
                     "vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM,  vWTimeSheet.LateH, " & _
                     "     vWTimeSheet.LateM, vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, vWTimeSheet.OT2H, vWTimeSheet.OT2M,  " & _
                     "vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, vWTimeSheet.OT4H, vWTimeSheet.OT4M,  " & _
                     " vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,  " & _
                     " vWTimeSheet.OT6B , " & _
                     "PNT_Person.TypeProcessSalary  " & _
                     "FROM       PRT_Payment INNER JOIN " & _
                     " PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN " & _
                     "  PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto LEFT OUTER JOIN " & _
                     "vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND  " & _
                     " PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear " & _
                     " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = '" & SqlText(TYY) & "' " & _
                     " and  PRT_Payment.PayMonth = '" & SqlText(TMM) & "' and  PRT_Payment.PayPeriod = '" & SqlText(TPP) & "'  )  " & _
                     " AND (PR_ConfigIncome.ID_Company = " & IDCompany & " ) AND (PRT_Payment.PersonID = " & personid & " )  " & _
                     " group by PRT_Payment.personid ,ID_company,PayYear,PayMonth ,PayPeriod, " & _
                     "vWTimeSheet.Workd, vWTimeSheet.WorkH, vWTimeSheet.WorkM, vWTimeSheet.WorkHoliday, " & _
                    "    vWTimeSheet.HolidayPay, vWTimeSheet.HolidayNoPay, vWTimeSheet.AbsentD, vWTimeSheet.AbsentH, vWTimeSheet.AbsentM,  " & _
                     "vWTimeSheet.WorkDec,  vWTimeSheet.LeaveDD,  vWTimeSheet.LeaveDH, vWTimeSheet.LeaveDM, vWTimeSheet.LeaveID,   " & _
                     "vWTimeSheet.LeaveIH, vWTimeSheet.LeaveIM, vWTimeSheet.EarlyH, vWTimeSheet.EarlyM,  vWTimeSheet.LateH, " & _
                     "     vWTimeSheet.LateM, vWTimeSheet.OT1H, vWTimeSheet.OT1M, vWTimeSheet.OT1B, vWTimeSheet.OT2H, vWTimeSheet.OT2M,  " & _
                     "vWTimeSheet.OT2B, vWTimeSheet.OT3H, vWTimeSheet.OT3M, vWTimeSheet.OT3B, vWTimeSheet.OT4H, vWTimeSheet.OT4M,  " & _
                     " vWTimeSheet.OT4B, vWTimeSheet.OT5H, vWTimeSheet.OT5M, vWTimeSheet.OT5B, vWTimeSheet.OT6H, vWTimeSheet.OT6M,  " & _
                     " vWTimeSheet.OT6B ,PNT_Person.TypeProcessSalary "

            ' If a fragment is malformed the query fails here, and the Catch below handles it.
            da_tr.GetDataset(ds_tr, sqlStr, "DatailSlip")

            ' With no payment rows for the period, the values set by Clr stay and SumWork stays
            ' empty.
            If ds_tr.Tables("DatailSlip").Rows.Count > 0 Then


                ' A TypeProcessSalary of 'D' (any case) adds paid holidays into the day count.
                ' Workd 20, HolidayPay 2, WorkH 3 and WorkM 30 give '22 - 3 : 30'. This reads the
                ' Person table, not DatailSlip, so the Person row must belong to the same person.
                If ds_tr.Tables("Person").Rows(0).Item("TypeProcessSalary") & "" = "D" Then

                    SumWork = Val(ds_tr.Tables("DatailSlip").Rows(0).Item("Workd") & "") + Val(ds_tr.Tables("DatailSlip").Rows(0).Item("HolidayPay") & "") & _
                    " - " & Val(ds_tr.Tables("DatailSlip").Rows(0).Item("WorkH") & "") & " : " & Val(ds_tr.Tables("DatailSlip").Rows(0).Item("WorkM") & "")

                Else
                    ' Other types show the worked days first and the holidays in brackets, with
                    ' paid and worked holidays added together. Workd 20, HolidayPay 2, WorkHoliday
                    ' 1, WorkH 3 and WorkM 30 give '20(3) - 3 : 30'. The + binds tighter than &,
                    ' so the bracket holds a sum.
                    SumWork = Val(ds_tr.Tables("DatailSlip").Rows(0).Item("Workd") & "") & "(" & _
                    Val(ds_tr.Tables("DatailSlip").Rows(0).Item("HolidayPay") & "") + Val(ds_tr.Tables("DatailSlip").Rows(0).Item("WorkHoliday") & "") & ")" & _
                    " - " & Val(ds_tr.Tables("DatailSlip").Rows(0).Item("WorkH") & "") & " : " & Val(ds_tr.Tables("DatailSlip").Rows(0).Item("WorkM") & "")
                End If

                ' Val drops padding and turns NULL into 0. Absence reads like '1 - 2 : 5' rather
                ' than Clr's '0-00:00' form.
                AB = Val(ds_tr.Tables("DatailSlip").Rows(0).Item("AbsentD") & "") & " - " & Val(ds_tr.Tables("DatailSlip").Rows(0).Item("AbsentH") & "") & " : " & Val(ds_tr.Tables("DatailSlip").Rows(0).Item("AbsentM") & "")
                LA = Val(ds_tr.Tables("DatailSlip").Rows(0).Item("LeaveDD") & "") & " - " & Val(ds_tr.Tables("DatailSlip").Rows(0).Item("LeaveDH") & "") & " : " & Val(ds_tr.Tables("DatailSlip").Rows(0).Item("LeaveDM") & "")

                ' Late and early are hours : minutes only, e.g. LateH 0 and LateM 20 give '0 :
                ' 20'.
                LE = Val(ds_tr.Tables("DatailSlip").Rows(0).Item("LateH") & "") & " : " & Val(ds_tr.Tables("DatailSlip").Rows(0).Item("LateM") & "")
                ER = Val(ds_tr.Tables("DatailSlip").Rows(0).Item("EarlyH") & "") & " : " & Val(ds_tr.Tables("DatailSlip").Rows(0).Item("EarlyM") & "")

                ' Builds OT1 to OT6 as 'hours : minutes' from the OTnH and OTnM columns, e.g. OT2H
                ' 4 and OT2M 15 give '4 : 15'.
                For i = 1 To 6
                    OT(i) = Val(ds_tr.Tables("DatailSlip").Rows(0).Item("OT" & i & "H") & "") & " : " & Val(ds_tr.Tables("DatailSlip").Rows(0).Item("OT" & i & "M") & "")
                Next

                ' Column i feeds Col1_(i), and Column 20+i feeds Col2_(i). A NULL sum, from a list
                ' whose codes had no payments, becomes 0. A missing alias throws here, which the
                ' Catch handles.
                For i = 1 To 20
                    Col1_(i) = Val(ds_tr.Tables("DatailSlip").Rows(0).Item("Column" & i) & "")
                    Col2_(i) = Val(ds_tr.Tables("DatailSlip").Rows(0).Item("Column" & (20 + i)) & "")
                Next

                ' SumIn and SumDe are plain sums of the two groups, e.g. 15000, 500 and eighteen
                ' zeros give 15500. Whatever sign IncomeTypeNum gave each amount is kept.
                SumIn = 0
                For i = 1 To 20
                    SumIn = SumIn + Col1_(i)
                Next

                SumDe = 0
                For i = 1 To 20
                    SumDe = SumDe + Col2_(i)
                Next

                ' SumNet is the A0 total read from the database; it is not computed as SumIn minus
                ' SumDe.
                SumNet = Val(ds_tr.Tables("DatailSlip").Rows(0).Item("YTDNetIncome") & "")

            End If

        Catch ex As Exception
            ' On any failure every amount is zeroed again and the error goes to the caller.
            Clr()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Resets the slip figures to their empty-slip defaults. Time texts get the padded form and OT
    ''' texts the string '0'. Column totals, sums and all seven YTD fields become 0. Captions,
    ''' person fields, SumWork and tmpincomeAuto are left untouched.
    ''' </summary>
    Public Sub Clr()
        AB = "0-00:00"
        LA = "0-00:00"
        LE = "00:00"
        ER = "00:00"
        ' OT is a String array, so 0 is stored as the text '0' and is written that way into the
        ' report tables.
        OT(1) = 0
        OT(2) = 0
        OT(3) = 0
        OT(4) = 0
        OT(5) = 0
        OT(6) = 0

        For i = 1 To 20
            Col1_(i) = 0
            Col2_(i) = 0
        Next
        SumIn = 0
        SumDe = 0
        SumNet = 0

        ' Zeroing the YTD fields here means every GetDatailSlip call also wipes them, so a YTD
        ' method must run after it.
        YTDPF = 0
        YTDPFC = 0
        YTDSSF = 0
        YTDSSFC = 0
        YTDTax = 0
        YTDTaxC = 0

        YTDInc = 0

    End Sub

    ''' <summary>
    ''' Year-to-date counterpart of GetSumYTD that sums Amount as stored instead of decrypting it.
    ''' Any error, including a failed query, is swallowed by the empty Catch. The YTD fields then
    ''' keep their earlier values, which are zero when GetDatailSlip ran just before.
    ''' </summary>
    Public Sub GetSumYTDnoEn(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal personid As Integer, ByVal IDCompany As Integer)

        Try
            ' Empties the SumYTD table shared with GetSumYTD; the error raised when it does not
            ' exist yet is swallowed.
            ds_tr.Tables("SumYTD").Clear()
        Catch ex As Exception

        End Try

        Try

            ' Covers every pay period of the months up to and including TMM in year TYY; TPP plays
            ' no part. PayMonth is compared as text, which matches calendar order only when all
            ' months have the same width. '09' <= '10' holds, but with TMM '9' the month '10' also
            ' passes, since '10' < '9' as text.
            sqlStr = " SELECT      PRT_Payment.personid,ID_company,PayYear, " & _
                     " sum((case incometax  when '0' then 0  when 1  then PR_ConfigIncome.IncomeTypeNum * " & _
                     "PRT_Payment.Amount   End  ) ) as YTDIncTax, " & _
                     "sum((case PRT_Payment.IncomeAuto when 'E5'   then PR_ConfigIncome.IncomeTypeNum *  " & _
                     "PRT_Payment.Amount   when 'E6'   then PR_ConfigIncome.IncomeTypeNum *  " & _
                     "PRT_Payment.Amount    End  ) )as YTDTax, " & _
                     " sum((case PRT_Payment.IncomeAuto when 'A0'  then PR_ConfigIncome.IncomeTypeNum *  " & _
                     "PRT_Payment.Amount End )) as YTDNetIncome, " & _
                     " sum((case PRT_Payment.IncomeAuto when 'E7'  then PR_ConfigIncome.IncomeTypeNum *" & _
                     " PRT_Payment.Amount End )) as YTDSSF, " & _
                     " sum((case PRT_Payment.IncomeAuto when 'E8'   then PR_ConfigIncome.IncomeTypeNum *  " & _
                     "PRT_Payment.Amount End ) )as YTDPF, " & _
                     "  sum((case PRT_Payment.IncomeAuto when 'A20'   then PR_ConfigIncome.IncomeTypeNum *  " & _
                     "PRT_Payment.Amount End ) )as YTDTaxC, " & _
                     "  sum((case PRT_Payment.IncomeAuto when 'A21'    then PR_ConfigIncome.IncomeTypeNum *  " & _
                     "PRT_Payment.Amount   End ) )as YTDSSFC , " & _
                     " sum((case PRT_Payment.IncomeAuto when 'A22'   then PR_ConfigIncome.IncomeTypeNum *  " & _
                     "PRT_Payment.Amount   End ) )as YTDPFC " & _
                     " FROM      PRT_Payment Left OUTER JOIN  PR_ConfigIncome" & _
                     " ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN    " & _
                     " vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND    " & _
                     " PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear " & _
                     " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = '" & SqlText(TYY) & "' " & _
                     ")  AND (PRT_Payment.PayMonth <= '" & SqlText(TMM) & "' )  " & _
                     " AND (PR_ConfigIncome.ID_Company = " & IDCompany & " ) AND (PRT_Payment.PersonID = " & personid & " )  " & _
                     " group by PRT_Payment.personid ,ID_company,PayYear"


            da_tr.GetDataset(ds_tr, sqlStr, "SumYTD")

            ' With no matching rows the YTD fields stay as they were.
            If ds_tr.Tables("SumYTD").Rows.Count > 0 Then

                YTDPF = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDPF") & "")
                YTDPFC = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDPFC") & "")
                YTDSSF = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDSSF") & "")
                YTDSSFC = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDSSFC") & "")
                YTDTax = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDTax") & "")
                YTDTaxC = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDTaxC") & "")
                ' YTDInc adds the A20 total to the taxable income total. With IncomeTypeNum 1,
                ' taxable rows of 10000 and 2000 plus an A20 amount of 300 give 12300.
                YTDInc = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDIncTax") & "") + Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDTaxC") & "")

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Totals from January up to month TMM of year TYY, with Amount decrypted by
    ''' DECRYPTBYPASSPHRASE. Errors reach the caller and the YTD fields keep their earlier values.
    ''' </summary>
    Public Sub GetSumYTD(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, ByVal personid As Integer, ByVal IDCompany As Integer)

        Try
            ' SumYTD is shared with GetSumYTDnoEn, so whichever ran last owns its rows.
            ds_tr.Tables("SumYTD").Clear()
        Catch ex As Exception

        End Try

        Try

            ' Computes the same sums as the YTD items of the slip query, but across the year so
            ' far. Each Amount is decrypted with DECRYPTBYPASSPHRASE, turned into varchar(200) and
            ' converted by SQL Server when multiplied by IncomeTypeNum. A value that fails to
            ' decrypt comes back NULL, and so does a CASE with no matching WHEN. SUM skips both,
            ' so such rows add nothing to the totals.
            sqlStr = " SELECT      PRT_Payment.personid,ID_company,PayYear, " & _
                     " sum((case incometax  when '0' then 0  when 1  then PR_ConfigIncome.IncomeTypeNum * convert(varchar(200), DECRYPTBYPASSPHRASE ('<passphrase>',Amount) )   " & _
                     " End  ) ) as YTDIncTax, " & _
                     "sum((case PRT_Payment.IncomeAuto when 'E5'   then PR_ConfigIncome.IncomeTypeNum *  convert(varchar(200), DECRYPTBYPASSPHRASE ('<passphrase>',Amount) )  " & _
                     " when 'E6'   then PR_ConfigIncome.IncomeTypeNum *  convert(varchar(200), DECRYPTBYPASSPHRASE ('<passphrase>',Amount) )  " & _
                     "  " & _
                     "  End  ) )as YTDTax, " & _
                     " sum((case PRT_Payment.IncomeAuto when 'A0'  then PR_ConfigIncome.IncomeTypeNum *  convert(varchar(200), DECRYPTBYPASSPHRASE ('<passphrase>',Amount) )    " & _
                     " End )) as YTDNetIncome, " & _
                     " sum((case PRT_Payment.IncomeAuto when 'E7'  then PR_ConfigIncome.IncomeTypeNum * convert(varchar(200), DECRYPTBYPASSPHRASE ('<passphrase>',Amount) )    " & _
                     " End )) as YTDSSF, " & _
                     " sum((case PRT_Payment.IncomeAuto when 'E8'   then PR_ConfigIncome.IncomeTypeNum *  convert(varchar(200), DECRYPTBYPASSPHRASE ('<passphrase>',Amount) )    " & _
                     " End ) )as YTDPF, " & _
                     "  sum((case PRT_Payment.IncomeAuto when 'A20'   then PR_ConfigIncome.IncomeTypeNum *  convert(varchar(200), DECRYPTBYPASSPHRASE ('<passphrase>',Amount) )   " & _
                     " End ) )as YTDTaxC, " & _
                     "  sum((case PRT_Payment.IncomeAuto when 'A21'    then PR_ConfigIncome.IncomeTypeNum *  convert(varchar(200), DECRYPTBYPASSPHRASE ('<passphrase>',Amount) )   " & _
                     " End ) )as YTDSSFC , " & _
                     " sum((case PRT_Payment.IncomeAuto when 'A22'   then PR_ConfigIncome.IncomeTypeNum *  convert(varchar(200), DECRYPTBYPASSPHRASE ('<passphrase>',Amount) )   " & _
                     " End ) )as YTDPFC " & _
                     " FROM      PRT_Payment Left OUTER JOIN  PR_ConfigIncome" & _
                     " ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto Left OUTER JOIN    " & _
                     " vWTimeSheet ON PRT_Payment.PersonID = vWTimeSheet.PersonID AND PRT_Payment.PayPeriod = vWTimeSheet.TSPeriod AND    " & _
                     " PRT_Payment.PayMonth = vWTimeSheet.TSMonth AND PRT_Payment.PayYear = vWTimeSheet.TSYear " & _
                     " WHERE   (PRT_Payment.NoTawi50 = 0 OR  PRT_Payment.NoTawi50 IS NULL) AND (PRT_Payment.PayYear = '" & SqlText(TYY) & "' )  AND (PRT_Payment.PayMonth <= '" & SqlText(TMM) & "' )  " & _
                     " AND (PR_ConfigIncome.ID_Company = " & IDCompany & " ) AND (PRT_Payment.PersonID = " & personid & " )  " & _
                     " group by PRT_Payment.personid ,ID_company,PayYear"


            da_tr.GetDataset(ds_tr, sqlStr, "SumYTD")

            ' With no matching payment rows the fields stay as they were. After GetDatailSlip has
            ' run, as in SlipLine and SlipNewVersion, that means zero.
            If ds_tr.Tables("SumYTD").Rows.Count > 0 Then

                YTDPF = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDPF") & "")
                YTDPFC = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDPFC") & "")
                YTDSSF = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDSSF") & "")
                YTDSSFC = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDSSFC") & "")
                YTDTax = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDTax") & "")
                YTDTaxC = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDTaxC") & "")
                ' Same rule as in GetSumYTDnoEn: YTDInc is the taxable income total plus the A20
                ' total.
                YTDInc = Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDIncTax") & "") + Val(ds_tr.Tables("SumYTD").Rows(0).Item("YTDTaxC") & "")

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads the layout by ReportID instead of ReportCode into the same ConfigReportPR table,
    ''' replacing whatever layout was loaded. It returns True only when no row matched, so True
    ''' signals a missing layout and AddData must not follow. False means row 0 is ready for
    ''' AddData.
    ''' </summary>
    Public Function getconfigSlipNewVersion(ByVal IDCompany As Integer, ByVal ReportID As Integer) As Boolean
        getconfigSlipNewVersion = False

        ' ReportID and IDCompany are Integers and go into the SQL unquoted.
        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportID = " & ReportID & " and Companyid=" & IDCompany

        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        ' Only the empty case is flagged; several matching rows also return False, and AddData
        ' then reads the first of them.
        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            getconfigSlipNewVersion = True
        End If

    End Function

    ''' <summary>
    ''' Loads the 'SlipAllLang' layout into ConfigReportPR, replacing any other layout. As with
    ''' getconfigSlipNewVersion, True means no row was found and False means AddData can run.
    ''' </summary>
    Public Function getconfigSlipAll_Lang(ByVal IDCompany As Integer) As Boolean
        getconfigSlipAll_Lang = False

        sqlStr = "Select * From PRT_ConfigPayrollReport where ReportCode = 'SlipAllLang' " & _
            " and Companyid=" & IDCompany

        Try
            dsConfigReportPR.Tables("ConfigReportPR").Clear()
        Catch ex As Exception

        End Try
        daConfigReportPR.GetDataset(dsConfigReportPR, sqlStr, "ConfigReportPR")

        If dsConfigReportPR.Tables("ConfigReportPR").Rows.Count = 0 Then
            getconfigSlipAll_Lang = True
        End If

    End Function

    ''' <summary>
    ''' Writes one encrypted row into PRT_TmpPayrollReport for a person who has payments in the
    ''' period. AddData must have run first, or GetDatailSlip raises an error. No earlier row for the
    ''' same person and period is deleted here.
    ''' </summary>
    Public Sub Payrollreport(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, _
                             ByVal Personid As Integer, ByVal IDCompany As Integer, ByVal Com_name As String, ByVal tmpGroup As String, ByVal ReportID As Integer)

        Try
            ds_tr.Tables("Ckpayment").Clear()
        Catch ex As Exception

        End Try

        ' Looks for at least one payment row for this person and period, in any company.
        sqlStr = " select  distinct Personid from PRT_Payment Where PRT_Payment.PayYear = '" & SqlText(TYY) & "'  and  " & _
                 "PRT_Payment.PayMonth = '" & SqlText(TMM) & "' and  PRT_Payment.PayPeriod = '" & SqlText(TPP) & "' and  PRT_Payment.PersonID = " & Personid

        da_tr.GetDataset(ds_tr, sqlStr, "Ckpayment")

        ' A person with no payments in the period is skipped quietly, and no report row is
        ' written.
        If ds_tr.Tables("Ckpayment").Rows.Count = 0 Then
            Exit Sub
        End If

        ' tmpGroup is pasted before PNT_Person.PersonCode, so it must end with a comma and provide
        ' columns named G1, G2 and G3. The G reads sit inside the Try below, so a missing one
        ' rolls the insert back instead of raising.
        Dim tmp_sql As String = " SELECT Cmb1NameT,Cmb2NameT,Cmb3NameT,Cmb4NameT,Cmb5NameT,Cmb6NameT,PositionNameT, " & tmpGroup & " PNT_Person.PersonCode , " & _
                                " PNM_Initial.InitialT + ' ' +  PNT_Person.FnameT + ' ' +  PNT_Person.LnameT AS NNameT ," & _
                                " PNT_Person.PersonID  ,PNM_Initial.InitialE + ' '+ PNT_Person.FnameE + ' ' + PNT_Person.LnameE as NNameE , " & _
                                " PNM_Position.PositionNameE     ,PRT_DataPay.AccountNO, PNT_Person.TypeProcessSalary  "

        ' All joins are inner: Sex, Position, the six Cmb lookups, Initial and DataPay. A person
        ' lacking any of them returns no row and is skipped at the check below.
        Dim tmp_Frm As String = " FROM  PNT_Person INNER JOIN " & _
                                 "PNM_Sex ON  PNT_Person.SexID =  PNM_Sex.SexID INNER JOIN " & _
                                 " PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID INNER JOIN " & _
                                 " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                                 "PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID INNER JOIN " & _
                                 "PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
                                 "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
                                 "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
                                 "PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID INNER JOIN " & _
                                 " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID    INNER JOIN  " & _
                                 " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID "


        Try
            ds_tr.Tables("Person").Clear()
        Catch ex As Exception

        End Try

        ' This replaces any Person row GetPerson loaded. TypeProcessSalary is selected because
        ' GetDatailSlip reads it from this table.
        sqlStr = tmp_sql & tmp_Frm & " Where   PNT_Person.PersonID = " & Personid

        da_tr.GetDataset(ds_tr, sqlStr, "Person")


        If ds_tr.Tables("Person").Rows.Count = 0 Then
            Exit Sub
        End If

        With ds_tr.Tables("Person").Rows(0)


            ' Runs outside the Try, so its exceptions reach the caller and nothing is inserted.
            Call GetDatailSlip(TYY, TMM, TPP, Personid, IDCompany)

            ' A new connExecute is made for each row. The calls below run in the same sequence in
            ' every insert of this class: BeginTransaction, set the SQL, cmdConnection, bind,
            ' Transaction, ExecuteNonQuery, Commit.
            cExecute = New connExecute("")
            Try

                cExecute.BeginTransaction()

                ' The statement has 70 positional markers: five plain keys, 40 amounts wrapped in
                ' EncryptByPassPhrase so they are stored encrypted, and 25 plain text values. The
                ' markers are positional, so @P1 to @P70 must be added in column order.
                cmdsqlStr = " insert into  PRT_TmpPayrollReport (Com_Name,PersonID,PersonCode,ID_PayrollReport,PersonName, " & _
                            "Col101, Col102, Col103, Col104, Col105, Col106, Col107, Col108, Col109, Col110, Col111, Col112, Col113, " & _
                            "Col114, Col115, Col116, Col117, Col118, Col119, Col120   , " & _
                            "Col201, Col202, Col203, Col204, Col205, Col206, Col207, Col208, Col209, Col210, Col211, Col212, Col213, " & _
                            "Col214, Col215, Col216, Col217, Col218, Col219, Col220 ," & _
                            "OT1, OT2, OT3, OT4, OT5, OT6, SumWork, AB, LA, LE, ER ,G1,G2,G3 ,CM1,CM2,CM3,CM4,CM5,CM6,typeEmp,Position,CompanyYear,CompanyMonth,CompanyPeriod" & _
                            ")" & _
                            " values(?,?,?,?,? ," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?) ," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?)," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?) ," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?) ," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?)," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?)," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?)," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?) ," & _
                            "?,?,?,?,?,?,?,?,?,?,?,?,?,? ,?,?,?,?,? ,?,?,?,?,?,?) "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                ' P1 to P5 fill Com_Name, PersonID, PersonCode, ID_PayrollReport and PersonName;
                ' ReportID goes into ID_PayrollReport.
                cExecute.sqlParameter_Value("@P1", "NV", Com_name)
                cExecute.sqlParameter_Value("@P2", "NM", Personid)
                cExecute.sqlParameter_Value("@P3", "NV", .Item("PersonCode"))
                cExecute.sqlParameter_Value("@P4", "NM", ReportID)
                cExecute.sqlParameter_Value("@P5", "NV", .Item("NNameT") & "")

                ' Col1_(i) binds to @P6-@P25 (Col101-Col120), and Col2_(i) binds to @P26-@P45
                ' (Col201-Col220). For i = 1 that gives @P6 and @P26.
                For i = 1 To 20
                    cExecute.sqlParameter_Value("@P" & (5 + i), "C", Val(Col1_(i) & ""))
                    cExecute.sqlParameter_Value("@P" & (25 + i), "C", Val(Col2_(i) & ""))
                Next

                ' P46 to P56 carry the timesheet texts GetDatailSlip just built, or Clr's defaults
                ' when the period had no slip row.
                cExecute.sqlParameter_Value("@P46", "NV", OT(1) & "")
                cExecute.sqlParameter_Value("@P47", "NV", OT(2) & "")
                cExecute.sqlParameter_Value("@P48", "NV", OT(3) & "")
                cExecute.sqlParameter_Value("@P49", "NV", OT(4) & "")
                cExecute.sqlParameter_Value("@P50", "NV", OT(5) & "")
                cExecute.sqlParameter_Value("@P51", "NV", OT(6) & "")
                cExecute.sqlParameter_Value("@P52", "NV", SumWork & "")
                cExecute.sqlParameter_Value("@P53", "NV", AB & "")
                cExecute.sqlParameter_Value("@P54", "NV", LA & "")
                cExecute.sqlParameter_Value("@P55", "NV", LE & "")
                cExecute.sqlParameter_Value("@P56", "NV", ER & "")
                cExecute.sqlParameter_Value("@P57", "NV", .Item("G1") & "")
                cExecute.sqlParameter_Value("@P58", "NV", .Item("G2") & "")
                cExecute.sqlParameter_Value("@P59", "NV", .Item("G3") & "")
                cExecute.sqlParameter_Value("@P60", "NV", .Item("Cmb1NameT") & "")
                cExecute.sqlParameter_Value("@P61", "NV", .Item("Cmb2NameT") & "")
                cExecute.sqlParameter_Value("@P62", "NV", .Item("Cmb3NameT") & "")
                cExecute.sqlParameter_Value("@P63", "NV", .Item("Cmb4NameT") & "")
                cExecute.sqlParameter_Value("@P64", "NV", .Item("Cmb5NameT") & "")
                cExecute.sqlParameter_Value("@P65", "NV", .Item("Cmb6NameT") & "")
                ' typeEmp is always written as an empty string.
                cExecute.sqlParameter_Value("@P66", "NV", "")
                cExecute.sqlParameter_Value("@P67", "NV", .Item("PositionNameT") & "")
                ' Year, month and period are stored with the row as CompanyYear, CompanyMonth and
                ' CompanyPeriod.
                cExecute.sqlParameter_Value("@P68", "C", TYY & "")
                cExecute.sqlParameter_Value("@P69", "C", TMM & "")
                cExecute.sqlParameter_Value("@P70", "C", TPP & "")

                cExecute.Transaction()

                cExecute.ExecuteNonQuery("")

                ' Commit only after the insert succeeds; nothing else is written in this
                ' transaction.
                cExecute.Commit()

            Catch ex As Exception
                ' Any failure while binding or inserting is rolled back and swallowed. The caller
                ' sees no error, and the row is simply absent.
                cExecute.Rollback()
            End Try
        End With


    End Sub

    ''' <summary>
    ''' Rewrites one person's slip row in PRT_TmpPayrollSlip. It first deletes any row for the same
    ''' company name, person, period and slip ID, and commits that delete. Then, if the person has
    ''' payments and a Person row, it computes the slip and YTD figures and inserts a new row. The
    ''' amounts, totals and YTD sums are encrypted. Because the delete commits on its own, a person
    ''' with no payments, or a later failure, leaves no row for the period.
    ''' </summary>
    Public Sub SlipNewVersion(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, _
                            ByVal Personid As Integer, ByVal IDCompany As Integer, ByVal Com_name As String, ByVal tmpGroup As String, ByVal ReportID As Integer)


        ' The delete runs outside any Try, so an error here reaches the caller before any lookup
        ' happens.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()

        ' The six markers match @P1 to @P6 in order, and ReportID is compared with ID_Slip.
        cmdsqlStr = "Delete From PRT_TmpPayrollSlip  Where Com_name = ? and PersonID = ?" & _
                    " and CompanyYear = ?  and  CompanyMonth = ? and  CompanyPeriod = ? and  ID_Slip = ?"


        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.sqlParameter_Value("@P1", "NV", Com_name)
        cExecute.sqlParameter_Value("@P2", "NM", Personid)
        cExecute.sqlParameter_Value("@P3", "C", TYY & "")
        cExecute.sqlParameter_Value("@P4", "C", TMM & "")
        cExecute.sqlParameter_Value("@P5", "C", TPP & "")
        cExecute.sqlParameter_Value("@P6", "NM", ReportID)
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        ' Committed before the payment check, so the old row is gone even when no new one is
        ' written.
        cExecute.Commit()

        Try
            ds_tr.Tables("Ckpayment").Clear()
        Catch ex As Exception

        End Try


        sqlStr = " select  distinct Personid from PRT_Payment Where PRT_Payment.PayYear = '" & SqlText(TYY) & "'  and  " & _
                 "Prt_payment.PayMonth = '" & SqlText(TMM) & "' and  Prt_payment.PayPeriod = '" & SqlText(TPP) & "' and  Prt_payment.PersonID = " & Personid

        da_tr.GetDataset(ds_tr, sqlStr, "Ckpayment")

        ' No payments means the method ends with the old row already deleted and no replacement.
        If ds_tr.Tables("Ckpayment").Rows.Count = 0 Then
            Exit Sub
        End If

        Dim tmp_sql As String = " SELECT Cmb1NameT,Cmb2NameT,Cmb3NameT,Cmb4NameT,Cmb5NameT,Cmb6NameT,PositionNameT, " & tmpGroup & " PNT_Person.PersonCode , " & _
                                " PNM_Initial.InitialT + ' ' +  PNT_Person.FnameT + ' ' +  PNT_Person.LnameT AS NNameT ," & _
                                " PNT_Person.PersonID  ,PNM_Initial.InitialE + ' '+ PNT_Person.FnameE + ' ' + PNT_Person.LnameE as NNameE , " & _
                                " PNM_Position.PositionNameE     ,PRT_DataPay.AccountNO, PNT_Person.TypeProcessSalary  "

        Dim tmp_Frm As String = " FROM  PNT_Person INNER JOIN " & _
                                 "PNM_Sex ON  PNT_Person.SexID =  PNM_Sex.SexID INNER JOIN " & _
                                 " PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID INNER JOIN " & _
                                 " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                                 "PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID INNER JOIN " & _
                                 "PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
                                 "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
                                 "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
                                 "PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID INNER JOIN " & _
                                 " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID    INNER JOIN  " & _
                                 " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID "


        Try
            ds_tr.Tables("Person").Clear()
        Catch ex As Exception

        End Try

        sqlStr = tmp_sql & tmp_Frm & " Where   PNT_Person.PersonID = " & Personid

        da_tr.GetDataset(ds_tr, sqlStr, "Person")


        ' A person missing any inner-joined lookup also ends here with no row.
        If ds_tr.Tables("Person").Rows.Count = 0 Then
            Exit Sub
        End If

        With ds_tr.Tables("Person").Rows(0)


            ' Fills the column totals, sums and timesheet texts, reading TypeProcessSalary from
            ' the Person row just loaded.
            Call GetDatailSlip(TYY, TMM, TPP, Personid, IDCompany)

            ' Must follow GetDatailSlip, whose Clr zeroes the YTD fields. GetSumYTD rethrows, so a
            ' failed YTD query also reaches the caller, and no insert happens.
            Call GetSumYTD(TYY, TMM, TPP, Personid, IDCompany)


            cExecute = New connExecute("")
            Try

                cExecute.BeginTransaction()

                ' The statement has 80 markers: the same 70 as Payrollreport plus SumIn to YTDInc,
                ' with those ten numbers encrypted as well. The ten are bound as @P52 to @P61, so
                ' every later parameter number is 10 higher than in Payrollreport.
                cmdsqlStr = " insert into  PRT_TmpPayrollSlip (Com_Name,PersonID,PersonCode,ID_Slip,PersonName, " & _
                            "Col101, Col102, Col103, Col104, Col105, Col106, Col107, Col108, Col109, Col110, Col111, Col112, Col113, " & _
                            "Col114, Col115, Col116, Col117, Col118, Col119, Col120   , " & _
                            "Col201, Col202, Col203, Col204, Col205, Col206, Col207, Col208, Col209, Col210, Col211, Col212, Col213, " & _
                            "Col214, Col215, Col216, Col217, Col218, Col219, Col220 ," & _
                            "OT1, OT2, OT3, OT4, OT5, OT6, SumIn, SumDe, SumNet, YTDPF, YTDPFC, YTDSSF, YTDSSFC, YTDTax, YTDTaxC, YTDInc, " & _
                            "SumWork, AB, LA, LE, ER ,G1,G2,G3 ,CM1,CM2,CM3,CM4,CM5,CM6,typeEmp,Position,CompanyYear,CompanyMonth,CompanyPeriod" & _
                            ")" & _
                            " values(?,?,?,?,? ," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?) ," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?)," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?) ," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?) ," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?)," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?)," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?)," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?) ," & _
                            "?,?,?,?,?,?," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?)," & _
                            "EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?),EncryptByPassPhrase('<passphrase>',?)," & _
                            "?,?,?,?,?,?,?,? ,?,?,?,?,? ,?,?,?,?,?,?) "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                cExecute.sqlParameter_Value("@P1", "NV", Com_name)
                cExecute.sqlParameter_Value("@P2", "NM", Personid)
                cExecute.sqlParameter_Value("@P3", "NV", .Item("PersonCode"))
                cExecute.sqlParameter_Value("@P4", "NM", ReportID)
                cExecute.sqlParameter_Value("@P5", "NV", .Item("NNameT") & "")

                For i = 1 To 20
                    cExecute.sqlParameter_Value("@P" & (5 + i), "C", Val(Col1_(i) & ""))
                    cExecute.sqlParameter_Value("@P" & (25 + i), "C", Val(Col2_(i) & ""))
                Next

                cExecute.sqlParameter_Value("@P46", "NV", OT(1) & "")
                cExecute.sqlParameter_Value("@P47", "NV", OT(2) & "")
                cExecute.sqlParameter_Value("@P48", "NV", OT(3) & "")
                cExecute.sqlParameter_Value("@P49", "NV", OT(4) & "")
                cExecute.sqlParameter_Value("@P50", "NV", OT(5) & "")
                cExecute.sqlParameter_Value("@P51", "NV", OT(6) & "")
                ' SumIn, SumDe and SumNet come from GetDatailSlip; the seven YTD values come from
                ' GetSumYTD.
                cExecute.sqlParameter_Value("@P52", "C", Val(SumIn & ""))
                cExecute.sqlParameter_Value("@P53", "C", Val(SumDe & ""))
                cExecute.sqlParameter_Value("@P54", "C", Val(SumNet & ""))
                cExecute.sqlParameter_Value("@P55", "C", Val(YTDPF & ""))
                cExecute.sqlParameter_Value("@P56", "C", Val(YTDPFC & ""))
                cExecute.sqlParameter_Value("@P57", "C", Val(YTDSSF & ""))
                cExecute.sqlParameter_Value("@P58", "C", Val(YTDSSFC & ""))
                cExecute.sqlParameter_Value("@P59", "C", Val(YTDTax & ""))
                cExecute.sqlParameter_Value("@P60", "C", Val(YTDTaxC & ""))
                cExecute.sqlParameter_Value("@P61", "C", Val(YTDInc & ""))
                cExecute.sqlParameter_Value("@P62", "NV", SumWork & "")
                cExecute.sqlParameter_Value("@P63", "NV", AB & "")
                cExecute.sqlParameter_Value("@P64", "NV", LA & "")
                cExecute.sqlParameter_Value("@P65", "NV", LE & "")
                cExecute.sqlParameter_Value("@P66", "NV", ER & "")
                cExecute.sqlParameter_Value("@P67", "NV", .Item("G1") & "")
                cExecute.sqlParameter_Value("@P68", "NV", .Item("G2") & "")
                cExecute.sqlParameter_Value("@P69", "NV", .Item("G3") & "")
                cExecute.sqlParameter_Value("@P70", "NV", .Item("Cmb1NameT") & "")
                cExecute.sqlParameter_Value("@P71", "NV", .Item("Cmb2NameT") & "")
                cExecute.sqlParameter_Value("@P72", "NV", .Item("Cmb3NameT") & "")
                cExecute.sqlParameter_Value("@P73", "NV", .Item("Cmb4NameT") & "")
                cExecute.sqlParameter_Value("@P74", "NV", .Item("Cmb5NameT") & "")
                cExecute.sqlParameter_Value("@P75", "NV", .Item("Cmb6NameT") & "")
                ' typeEmp is written empty here too.
                cExecute.sqlParameter_Value("@P76", "NV", "")
                cExecute.sqlParameter_Value("@P77", "NV", .Item("PositionNameT") & "")
                cExecute.sqlParameter_Value("@P78", "C", TYY & "")
                cExecute.sqlParameter_Value("@P79", "C", TMM & "")
                cExecute.sqlParameter_Value("@P80", "C", TPP & "")

                cExecute.Transaction()

                cExecute.ExecuteNonQuery("")

                cExecute.Commit()

            Catch ex As Exception
                ' As in Payrollreport, an insert failure is rolled back and swallowed. Since the
                ' delete already committed, the person then has no slip row for the period.
                cExecute.Rollback()
            End Try
        End With


    End Sub

    ''' <summary>
    ''' Inserts one unencrypted row into PRT_TmpSlip3_AllLang with English captions. Only persons
    ''' with payments and a non-zero ID_SlipLang in PRM_SlipPersonType get a row. GetSumYTDnoEn
    ''' supplies the YTD figures from plain amounts and swallows YTD errors rather than stopping the
    ''' insert. No earlier row for the same person is deleted here.
    ''' </summary>
    Public Sub Slip_AllLang(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, _
                            ByVal Personid As Integer, ByVal IDCompany As Integer, ByVal Com_name As String, ByVal tmpGroup As String)

        Try
            ds_tr.Tables("Ckpayment").Clear()
        Catch ex As Exception

        End Try


        ' Same payment check as the other report methods: any payment row for this person and
        ' period, in any company.
        sqlStr = " select  distinct Personid from PRT_Payment Where PRT_Payment.PayYear = '" & SqlText(TYY) & "'  and  " & _
                 "Prt_payment.PayMonth = '" & SqlText(TMM) & "' and  Prt_payment.PayPeriod = '" & SqlText(TPP) & "' and  Prt_payment.PersonID = " & Personid

        da_tr.GetDataset(ds_tr, sqlStr, "Ckpayment")

        If ds_tr.Tables("Ckpayment").Rows.Count = 0 Then
            Exit Sub
        End If

        ' The extra inner join on PRM_SlipPersonType means a person without a slip-language row
        ' gets no Person row and is skipped.
        Dim tmp_sqlE As String = " SELECT Cmb1NameE,Cmb2NameE,Cmb3NameE,Cmb4NameE,Cmb5NameE,Cmb6NameE,PositionNameE, " & tmpGroup & " PNT_Person.PersonCode , " & _
                                " PNM_Initial.InitialT + ' ' +  PNT_Person.FnameT + ' ' +  PNT_Person.LnameT AS NNameT ," & _
                                " PNT_Person.PersonID  ,PNM_Initial.InitialE + ' '+ PNT_Person.FnameE + ' ' + PNT_Person.LnameE as NNameE , " & _
                                " PNM_Position.PositionNameE     ,PRM_SlipPersonType.ID_SlipLang ,PRT_DataPay.AccountNO, PNT_Person.TypeProcessSalary  "

        Dim tmp_FrmE As String = " FROM  PNT_Person INNER JOIN " & _
                                 "PNM_Sex ON  PNT_Person.SexID =  PNM_Sex.SexID INNER JOIN " & _
                                 " PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID INNER JOIN " & _
                                 " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                                 "PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID INNER JOIN " & _
                                 "PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
                                 "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
                                 "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
                                 "PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID INNER JOIN " & _
                                 " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID    INNER JOIN  " & _
                                 " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID  INNER JOIN  " & _
                                 " PRM_SlipPersonType ON  PNT_Person.PersonID = PRM_SlipPersonType.PersonID "

        ' The select list and FROM clause for this branch, which adds NNameO and Cmb2NameT.
        Dim tmp_sqlO As String = " SELECT Cmb1NameE,Cmb2NameE,Cmb3NameE,Cmb4NameE,Cmb5NameE,Cmb6NameE,PositionNameE,Cmb2NameT, " & tmpGroup & " PNT_Person.PersonCode , " & _
                               " PNM_Initial.InitialT + ' ' +  PNT_Person.FnameT + ' ' +  PNT_Person.LnameT AS NNameT ," & _
                               " PNM_Initial.InitialNameOther + ' ' +  PNT_PersonOther.FName + ' ' +  PNT_PersonOther.LName AS NNameO ," & _
                               " PNT_Person.PersonID  ,PNM_Initial.InitialE + ' '+ PNT_Person.FnameE + ' ' + PNT_Person.LnameE as NNameE , " & _
                               " PNM_Position.PositionNameE     ,PRM_SlipPersonType.ID_SlipLang ,PRT_DataPay.AccountNO, PNT_Person.TypeProcessSalary  "

        Dim tmp_FrmO As String = " FROM  PNT_Person INNER JOIN " & _
                                 "PNM_Sex ON  PNT_Person.SexID =  PNM_Sex.SexID INNER JOIN " & _
                                 " PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID INNER JOIN " & _
                                 " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                                 "PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID INNER JOIN " & _
                                 "PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
                                 "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
                                 "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
                                 "PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID INNER JOIN " & _
                                 " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID    INNER JOIN  " & _
                                 " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID  INNER JOIN  " & _
                                 " PRM_SlipPersonType ON  PNT_Person.PersonID = PRM_SlipPersonType.PersonID  LEFT OUTER JOIN " & _
                                 " PNT_PersonOther ON PNT_Person.PersonID = PNT_PersonOther.PersonID "


        Try
            ds_tr.Tables("Person").Clear()
        Catch ex As Exception

        End Try


        ' For two ChkCust values the query adds the other-language name and the Thai Cmb2 caption.
        ' The same test chooses PersonName and CM2 below, so all three tests must stay in step, or
        ' the reads of NNameO and Cmb2NameT fail.
        If ChkCust = "soldato" Or ChkCust = "renrilio" Then
            sqlStr = tmp_sqlO & tmp_FrmO & " Where   PNT_Person.PersonID = " & Personid
            da_tr.GetDataset(ds_tr, sqlStr, "Person")
        Else
            sqlStr = tmp_sqlE & tmp_FrmE & " Where   PNT_Person.PersonID = " & Personid
            da_tr.GetDataset(ds_tr, sqlStr, "Person")
        End If


        ' No Person row means no payments lookup data or no slip-language row, so nothing is
        ' inserted.
        If ds_tr.Tables("Person").Rows.Count = 0 Then
            Exit Sub
        End If

        With ds_tr.Tables("Person").Rows(0)

            ' A slip language of 0 means this person gets no all-language slip, and the method
            ' ends without writing.
            If Val(.Item("ID_SlipLang")) = 0 Then
                Exit Sub
            End If

            ' GetDatailSlip runs outside the Try, so its errors reach the caller.
            Call GetDatailSlip(TYY, TMM, TPP, Personid, IDCompany)

            ' Runs after GetDatailSlip for the same reason as in SlipLine: Clr would otherwise
            ' wipe the YTD values.
            Call GetSumYTDnoEn(TYY, TMM, TPP, Personid, IDCompany)

            cExecute = New connExecute("")
            Try

                cExecute.BeginTransaction()

                ' All 78 markers are plain, so amounts, totals and YTD sums are stored without
                ' encryption. The columns end with AccountNO instead of the period columns, so
                ' this table does not record year, month or period.
                cmdsqlStr = " insert into  PRT_TmpSlip3_AllLang (Com_Name,PersonID,PersonCode,ID_SlipLang,PersonName, " & _
                            "Col101, Col102, Col103, Col104, Col105, Col106, Col107, Col108, Col109, Col110, Col111, Col112, Col113, " & _
                            "Col114, Col115, Col116, Col117, Col118, Col119, Col120   , " & _
                            "Col201, Col202, Col203, Col204, Col205, Col206, Col207, Col208, Col209, Col210, Col211, Col212, Col213, " & _
                            "Col214, Col215, Col216, Col217, Col218, Col219, Col220 ," & _
                            "OT1, OT2, OT3, OT4, OT5, OT6, SumIn, SumDe, SumNet, YTDPF, YTDPFC, YTDSSF, YTDSSFC, YTDTax, YTDTaxC, YTDInc, " & _
                            "SumWork, AB, LA, LE, ER ,G1,G2,G3 ,CM1,CM2,CM3,CM4,CM5,CM6,typeEmp,Position,AccountNO" & _
                            ")" & _
                            " values(?,?,?,?,? ,?,?,?,?,? ,?,?,?,?,?,?,?,?,?,? ,?,?,?,?,? ,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,?,?,?,?,? ,?,?,?,?) "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                cExecute.sqlParameter_Value("@P1", "NV", Com_name)
                cExecute.sqlParameter_Value("@P2", "NM", Personid)
                cExecute.sqlParameter_Value("@P3", "NV", .Item("PersonCode"))
                ' The slip language id takes the place that the report id holds in the other
                ' report tables.
                cExecute.sqlParameter_Value("@P4", "NM", Val(.Item("ID_SlipLang")))

                If ChkCust = "soldato" Or ChkCust = "renrilio" Then
                    ' NNameO comes from a left join. When PNT_PersonOther has no row, the
                    ' concatenation is NULL under the default setting, and & "" stores an empty
                    ' name.
                    cExecute.sqlParameter_Value("@P5", "NV", .Item("NNameO") & "")
                Else
                    cExecute.sqlParameter_Value("@P5", "NV", .Item("NNameE") & "")
                End If

                ' Amounts are bound with type 'F' rather than 'C', and the marker positions match
                ' Payrollreport: @P6-@P25 and @P26-@P45.
                For i = 1 To 20
                    cExecute.sqlParameter_Value("@P" & (5 + i), "F", Val(Col1_(i) & ""))
                    cExecute.sqlParameter_Value("@P" & (25 + i), "F", Val(Col2_(i) & ""))
                Next

                cExecute.sqlParameter_Value("@P46", "NV", OT(1) & "")
                cExecute.sqlParameter_Value("@P47", "NV", OT(2) & "")
                cExecute.sqlParameter_Value("@P48", "NV", OT(3) & "")
                cExecute.sqlParameter_Value("@P49", "NV", OT(4) & "")
                cExecute.sqlParameter_Value("@P50", "NV", OT(5) & "")
                cExecute.sqlParameter_Value("@P51", "NV", OT(6) & "")
                ' P52 to P61 carry the totals and YTD sums in the same order as in SlipNewVersion.
                cExecute.sqlParameter_Value("@P52", "F", Val(SumIn & ""))
                cExecute.sqlParameter_Value("@P53", "F", Val(SumDe & ""))
                cExecute.sqlParameter_Value("@P54", "F", Val(SumNet & ""))
                cExecute.sqlParameter_Value("@P55", "F", Val(YTDPF & ""))
                cExecute.sqlParameter_Value("@P56", "F", Val(YTDPFC & ""))
                cExecute.sqlParameter_Value("@P57", "F", Val(YTDSSF & ""))
                cExecute.sqlParameter_Value("@P58", "F", Val(YTDSSFC & ""))
                cExecute.sqlParameter_Value("@P59", "F", Val(YTDTax & ""))
                cExecute.sqlParameter_Value("@P60", "F", Val(YTDTaxC & ""))
                cExecute.sqlParameter_Value("@P61", "F", Val(YTDInc & ""))
                cExecute.sqlParameter_Value("@P62", "NV", SumWork & "")
                cExecute.sqlParameter_Value("@P63", "NV", AB & "")
                cExecute.sqlParameter_Value("@P64", "NV", LA & "")
                cExecute.sqlParameter_Value("@P65", "NV", LE & "")
                cExecute.sqlParameter_Value("@P66", "NV", ER & "")
                cExecute.sqlParameter_Value("@P67", "NV", .Item("G1") & "")
                cExecute.sqlParameter_Value("@P68", "NV", .Item("G2") & "")
                cExecute.sqlParameter_Value("@P69", "NV", .Item("G3") & "")
                cExecute.sqlParameter_Value("@P70", "NV", .Item("Cmb1NameE") & "")

                If ChkCust = "soldato" Or ChkCust = "renrilio" Then
                    ' The Thai Cmb2 caption is used for the same two ChkCust values that selected
                    ' tmp_sqlO; only that query selects Cmb2NameT.
                    cExecute.sqlParameter_Value("@P71", "NV", .Item("Cmb2NameT") & "")
                Else
                    cExecute.sqlParameter_Value("@P71", "NV", .Item("Cmb2NameE") & "")
                End If

                cExecute.sqlParameter_Value("@P72", "NV", .Item("Cmb3NameE") & "")
                cExecute.sqlParameter_Value("@P73", "NV", .Item("Cmb4NameE") & "")
                cExecute.sqlParameter_Value("@P74", "NV", .Item("Cmb5NameE") & "")
                cExecute.sqlParameter_Value("@P75", "NV", .Item("Cmb6NameE") & "")
                cExecute.sqlParameter_Value("@P76", "NV", "")
                cExecute.sqlParameter_Value("@P77", "NV", .Item("PositionNameE") & "")
                ' Of the four report inserts, only this one stores AccountNO.
                cExecute.sqlParameter_Value("@P78", "NV", .Item("AccountNO") & "")

                cExecute.Transaction()

                cExecute.ExecuteNonQuery("")

                cExecute.Commit()

            Catch ex As Exception
                ' An insert failure is rolled back and swallowed, so the caller sees no error.
                cExecute.Rollback()
            End Try
        End With


    End Sub

    ''' <summary>
    ''' Follows the same flow as Payrollreport but writes to PRT_TmpPayrollReportNoEn. All 70 values
    ''' are plain parameters, with amounts bound as type 'DO'. GetDatailSlip errors reach the
    ''' caller, insert errors are rolled back and swallowed, and no earlier row is deleted.
    ''' </summary>
    Public Sub PayrollreportNoEN(ByVal TYY As String, ByVal TMM As String, ByVal TPP As String, _
                             ByVal Personid As Integer, ByVal IDCompany As Integer, ByVal Com_name As String, ByVal tmpGroup As String, ByVal ReportID As Integer)

        Try
            ds_tr.Tables("Ckpayment").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " select  distinct Personid from PRT_Payment Where PRT_Payment.PayYear = '" & SqlText(TYY) & "'  and  " & _
                 "PRT_Payment.PayMonth = '" & SqlText(TMM) & "' and  PRT_Payment.PayPeriod = '" & SqlText(TPP) & "' and  PRT_Payment.PersonID = " & Personid

        da_tr.GetDataset(ds_tr, sqlStr, "Ckpayment")

        ' A person with no payments in the period is skipped quietly.
        If ds_tr.Tables("Ckpayment").Rows.Count = 0 Then
            Exit Sub
        End If

        ' tmpGroup must end with a comma and provide G1, G2 and G3, as in Payrollreport.
        Dim tmp_sql As String = " SELECT Cmb1NameT,Cmb2NameT,Cmb3NameT,Cmb4NameT,Cmb5NameT,Cmb6NameT,PositionNameT, " & tmpGroup & " PNT_Person.PersonCode , " & _
                                " PNM_Initial.InitialT + ' ' +  PNT_Person.FnameT + ' ' +  PNT_Person.LnameT AS NNameT ," & _
                                " PNT_Person.PersonID  ,PNM_Initial.InitialE + ' '+ PNT_Person.FnameE + ' ' + PNT_Person.LnameE as NNameE , " & _
                                " PNM_Position.PositionNameE     ,PRT_DataPay.AccountNO, PNT_Person.TypeProcessSalary  "

        Dim tmp_Frm As String = " FROM  PNT_Person INNER JOIN " & _
                                 "PNM_Sex ON  PNT_Person.SexID =  PNM_Sex.SexID INNER JOIN " & _
                                 " PNM_Position ON  PNT_Person.PositionID =  PNM_Position.PositionID INNER JOIN " & _
                                 " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN " & _
                                 "PNM_Cmb2 ON  PNT_Person.Cmb2ID =  PNM_Cmb2.Cmb2ID INNER JOIN " & _
                                 "PNM_Cmb3 ON  PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN " & _
                                 "PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN " & _
                                 "PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN " & _
                                 "PNM_Cmb6 ON PNT_Person.cmb6ID =PNM_Cmb6.cmb6ID INNER JOIN " & _
                                 " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID    INNER JOIN  " & _
                                 " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID "


        Try
            ds_tr.Tables("Person").Clear()
        Catch ex As Exception

        End Try

        sqlStr = tmp_sql & tmp_Frm & " Where   PNT_Person.PersonID = " & Personid

        da_tr.GetDataset(ds_tr, sqlStr, "Person")


        ' A person missing any inner-joined lookup row ends here with no insert.
        If ds_tr.Tables("Person").Rows.Count = 0 Then
            Exit Sub
        End If

        With ds_tr.Tables("Person").Rows(0)

            ' Fills the column totals and timesheet texts for this person; no YTD method runs
            ' here, since this table has no YTD columns.
            Call GetDatailSlip(TYY, TMM, TPP, Personid, IDCompany)

            cExecute = New connExecute("")
            Try

                cExecute.BeginTransaction()

                ' The 70 columns match Payrollreport's, but the markers are plain, so the amounts
                ' are stored unencrypted. The @P numbers must still follow column order.
                cmdsqlStr = " insert into  PRT_TmpPayrollReportNoEn (Com_Name,PersonID,PersonCode,ID_PayrollReport,PersonName, " & _
                            "Col101, Col102, Col103, Col104, Col105, Col106, Col107, Col108, Col109, Col110, Col111, Col112, Col113, " & _
                            "Col114, Col115, Col116, Col117, Col118, Col119, Col120   , " & _
                            "Col201, Col202, Col203, Col204, Col205, Col206, Col207, Col208, Col209, Col210, Col211, Col212, Col213, " & _
                            "Col214, Col215, Col216, Col217, Col218, Col219, Col220 ," & _
                            "OT1, OT2, OT3, OT4, OT5, OT6, SumWork, AB, LA, LE, ER ,G1,G2,G3 ,CM1,CM2,CM3,CM4,CM5,CM6,typeEmp,Position,CompanyYear,CompanyMonth,CompanyPeriod" & _
                            ")" & _
                            " values(?,?,?,?,? ,?,?,?,?,? ,?,?,?,?,?,?,?,?,?,? ,?,?,?,?,? ,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,?,?,?,?,?,?,?,?,?,?,?,?,?,? ,?,?,?,?,? ,?,?,?,?,?,?) "
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()

                cExecute.sqlParameter_Value("@P1", "NV", Com_name)
                cExecute.sqlParameter_Value("@P2", "NM", Personid)
                cExecute.sqlParameter_Value("@P3", "NV", .Item("PersonCode"))
                cExecute.sqlParameter_Value("@P4", "NM", ReportID)
                cExecute.sqlParameter_Value("@P5", "NV", .Item("NNameT") & "")

                For i = 1 To 20
                    ' Col1_(i) binds to @P6-@P25 and Col2_(i) to @P26-@P45, as in the other
                    ' inserts.
                    cExecute.sqlParameter_Value("@P" & (5 + i), "DO", Val(Col1_(i) & ""))
                    cExecute.sqlParameter_Value("@P" & (25 + i), "DO", Val(Col2_(i) & ""))
                Next

                cExecute.sqlParameter_Value("@P46", "NV", OT(1) & "")
                cExecute.sqlParameter_Value("@P47", "NV", OT(2) & "")
                cExecute.sqlParameter_Value("@P48", "NV", OT(3) & "")
                cExecute.sqlParameter_Value("@P49", "NV", OT(4) & "")
                cExecute.sqlParameter_Value("@P50", "NV", OT(5) & "")
                cExecute.sqlParameter_Value("@P51", "NV", OT(6) & "")
                cExecute.sqlParameter_Value("@P52", "NV", SumWork & "")
                cExecute.sqlParameter_Value("@P53", "NV", AB & "")
                cExecute.sqlParameter_Value("@P54", "NV", LA & "")
                cExecute.sqlParameter_Value("@P55", "NV", LE & "")
                cExecute.sqlParameter_Value("@P56", "NV", ER & "")
                cExecute.sqlParameter_Value("@P57", "NV", .Item("G1") & "")
                cExecute.sqlParameter_Value("@P58", "NV", .Item("G2") & "")
                cExecute.sqlParameter_Value("@P59", "NV", .Item("G3") & "")
                cExecute.sqlParameter_Value("@P60", "NV", .Item("Cmb1NameT") & "")
                cExecute.sqlParameter_Value("@P61", "NV", .Item("Cmb2NameT") & "")
                cExecute.sqlParameter_Value("@P62", "NV", .Item("Cmb3NameT") & "")
                cExecute.sqlParameter_Value("@P63", "NV", .Item("Cmb4NameT") & "")
                cExecute.sqlParameter_Value("@P64", "NV", .Item("Cmb5NameT") & "")
                cExecute.sqlParameter_Value("@P65", "NV", .Item("Cmb6NameT") & "")
                cExecute.sqlParameter_Value("@P66", "NV", "")
                cExecute.sqlParameter_Value("@P67", "NV", .Item("PositionNameT") & "")
                ' Year, month and period are stored as CompanyYear, CompanyMonth and
                ' CompanyPeriod.
                cExecute.sqlParameter_Value("@P68", "C", TYY & "")
                cExecute.sqlParameter_Value("@P69", "C", TMM & "")
                cExecute.sqlParameter_Value("@P70", "C", TPP & "")

                cExecute.Transaction()

                cExecute.ExecuteNonQuery("")

                cExecute.Commit()

            Catch ex As Exception
                ' Rolls back and swallows any insert error, leaving no row and no signal to the
                ' caller.
                cExecute.Rollback()
            End Try
        End With


    End Sub


End Class
