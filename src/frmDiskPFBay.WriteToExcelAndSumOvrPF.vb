' Exports provident fund contribution rows for each person in dsPersonCode to a new Excel workbook
' under a Thai header row, and totals employee contributions, company contributions and headcount
' from temporary PF tables. WriteToExcel takes each person row, looks up that person's sums
' through the dvEmpPF and dvComPF filters, and lets FindPF replace either sum when it returns a
' positive value. It then writes one sheet row per person and logs the row through SaveLogPF.
' SumOvrPF runs three aggregate queries with the same person filter and stores their results in
' the form fields TotalEPF, TotalCPF and TotalCntPF.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class frmDiskPFBay
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' SumOvrPF fills these fields. Each is reset to 0 before its query and stays 0 when the query
    ''' returns no row.
    ''' </summary>
    Dim TotalEPF, TotalCPF, TotalCntPF As Double

    Private Sub WriteToExcel()
        Dim xls As New Excel.Application
        Dim odr As DataRow
        Dim I As Integer
        Dim RowIndex As Integer
        Dim Range As Excel.Range
        Dim oXlWb As Excel.Workbook
        Dim oXlSheet As Excel.Worksheet
        Dim tmpStr As String
        Dim a As New Mydata(adoConn)
        Dim ds As New DataSet
        Dim TaxArr(2) As Long
        Dim BankStr As String = ""
        Dim curFormat As String

        Try

            curFormat = System.Globalization.CultureInfo.CurrentCulture.Name
            If curFormat = "th-TH" Then
                System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
            End If

            oXlWb = xls.Workbooks.Add
            oXlSheet = CType(oXlWb.Worksheets("sheet1"), Excel.Worksheet)

            RowIndex = 1
            I = 1
            ' Range.Cells indexes from the range's top-left cell, A1, and can reach cells outside
            ' A1:E5. That is why headers reach column 14 and data rows go past row 5.
            Range = oXlSheet.Range("A1", "E5")

            getTempPF_Log()
            BankStr = "ธนาคารกรุงศรีอยุธยา"

            Range.Cells(1, 1).value = "ลำดับที่"
            Range.Cells(1, 2).value = "ประเภทการเปลี่ยนแปลง"
            Range.Cells(1, 3).value = "รหัสแผนก"
            Range.Cells(1, 4).value = "รหัสสมาชิก"
            Range.Cells(1, 5).value = "คำนำหน้า"
            Range.Cells(1, 6).value = "ชื่อ"
            Range.Cells(1, 7).value = "นามสกุล"
            Range.Cells(1, 8).value = "ประเภทสมาชิก"
            Range.Cells(1, 9).value = "วันเดือนปีเกิด"
            Range.Cells(1, 10).value = "เลขที่บัตรประชาชน"
            Range.Cells(1, 11).value = "วันที่เข้าทำงาน"
            Range.Cells(1, 12).value = "วันที่เข้ากองทุน"
            Range.Cells(1, 13).value = "เงินสะสม"
            Range.Cells(1, 14).value = "เงินสมทบ"


            RowIndex = 1
            I = 1
            TaxArr(0) = 0
            TaxArr(1) = 0
            TaxArr(2) = 0

            TaxArr(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            Me.XtraProgressBar1.Visible = True
            Me.XtraProgressBar1.BarValue = 0
            For Each odr In dsPersonCode.Tables("PersonCode").Rows
                ' The header occupies row 1, so the first person lands on row 2 with sequence
                ' number RowIndex - 1 = 1.
                RowIndex += 1
                ' The option button chooses whether the member code column shows PersonCode or
                ' PFID.
                If rbEmpCode.Checked Then
                    ' Appending "" turns a DBNull column value into an empty string instead of
                    ' throwing.
                    EmpCode = odr("PersonCode") & ""
                Else
                    EmpCode = odr("PFID") & ""
                End If

                EmpFName = odr("FNameT") & ""
                EmpLName = odr("LNameT") & ""
                EmpNT = odr("InitialT") & ""
                IDIden = odr("IdentityID") & ""

                SDate = ConvertDateF(odr("StartDate"))
                BDate = ConvertDateF(odr("BirthDate"))

                ' PFDatestart may be null and then leaves its cell blank. StartDate and BirthDate
                ' go to ConvertDateF without a null check.
                If IsDBNull(odr("PFDatestart")) Then
                    PFDate = ""
                Else
                    PFDate = ConvertDateF(odr("PFDatestart"))
                End If

                EmpPF = 0
                ' The filter is rebuilt for every person from the raw PersonID value. Only the
                ' first matching row's SumPF is used, and EmpPF stays 0 when nothing matches.
                dvEmpPF.RowFilter = "PersonID = " & odr("PersonID") & " "
                If dvEmpPF.Count > 0 Then
                    EmpPF = dvEmpPF(0).Row("SumPF")
                End If

                ' FindPF receives the current amount, the person, the selected bank and "E" for
                ' the employee side. A positive result replaces the amount, otherwise the view's
                ' value stays.
                If FindPF(EmpPF, odr("PersonID"), Me.mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, odr("PersonID"), Me.mccBankName.Value, "E")
                Else
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & odr("PersonID") & " "
                If dvComPF.Count > 0 Then
                    ComPF = dvComPF(0).Row("ComPF")
                End If

                If FindPF(ComPF, odr("PersonID"), Me.mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(ComPF, odr("PersonID"), Me.mccBankName.Value, "C")
                Else
                End If

                ' Val followed by "0.00" gives two decimals, for example 1234.5 becomes "1234.50".
                ' Under the en-US switch the decimal separator is a point.
                EmpPFstr = Format(Val(EmpPF), "0.00")
                ComPFstr = Format(Val(ComPF), "0.00")
                ' A leading apostrophe makes Excel keep the value as text, so a code like "00123"
                ' keeps its leading zeros instead of becoming 123.
                Range.Cells(RowIndex, 1).value = "'" & CStr(RowIndex - 1)
                Range.Cells(RowIndex, 2).value = ""
                Range.Cells(RowIndex, 3).value = ""
                Range.Cells(RowIndex, 4).value = "'" & EmpCode
                Range.Cells(RowIndex, 5).value = EmpNT
                Range.Cells(RowIndex, 6).value = EmpFName
                Range.Cells(RowIndex, 7).value = EmpLName
                Range.Cells(RowIndex, 8).value = ""
                Range.Cells(RowIndex, 9).value = BDate
                Range.Cells(RowIndex, 10).value = "'" & IDIden
                Range.Cells(RowIndex, 11).value = SDate
                Range.Cells(RowIndex, 12).value = PFDate
                Range.Cells(RowIndex, 13).value = EmpPFstr
                Range.Cells(RowIndex, 14).value = ComPFstr
                ' Each written row is also logged with the person, the code, both formatted
                ' amounts and the bank text.
                SaveLogPF(odr("PersonID"), EmpCode, EmpPFstr, ComPFstr, BankStr)
            Next

            ' Excel is shown only after every row is written. On an exception the workbook is
            ' discarded without save prompts.
            xls.Visible = True
            Me.XtraProgressBar1.Visible = False
        Catch ex As Exception
            MsgBox(Err.Description)
            xls.DisplayAlerts = False
            xls.Quit()
        End Try


        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(curFormat)

    End Sub

    ''' <summary>
    ''' The three queries repeat one person subquery, so a change to the filter must be made in all
    ''' three.
    ''' </summary>
    Private Sub SumOvrPF()
        Dim a As New Mydata(adoConn)
        Dim ds As New DataSet

        ' Unlike the two queries below, this one also joins PRT_PFOvr, as a left join, so people
        ' with no PRT_PFOvr row count toward TotalEPF as they do below. The filter fragments follow " and ", so WhereUser
        ' must begin with a condition.
        sqlStr = " select sum(EPF) as SumEPF  from PRT_TmpPF where Personid in ( " & _
                 " SELECT DISTINCT PRT_Payment.PersonID FROM         PNT_Person INNER JOIN " & _
                 "                     PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                 "                     PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                 "                     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT JOIN " & _
                 "                     PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID    where  " & _
                 " PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null )" & _
                 " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                 " and amount > 0 " & _
                 " and  " & WhereUser & WhereCompany & WhGroup & _
                 TmpNoPay & TmpYMP & _
                 " )  "

        Try
            ' On the first call the fresh DataSet has no "PF" table, so Clear throws and the error
            ' is ignored. On later calls it removes the previous query's rows so that Rows(0)
            ' holds this query's result.
            ds.Tables("PF").Clear()
        Catch
        End Try

        a.GetDataset(ds, sqlStr, "PF")

        TotalEPF = 0
        If ds.Tables("PF").Rows.Count > 0 Then
            ' SUM returns NULL when no rows match. Appending "" turns DBNull into "", and Val of
            ' that gives 0.
            TotalEPF = Val(ds.Tables("PF").Rows(0).Item("SumEPF") & "")
        End If

        ' Company contributions come from PRT_TmpPFCom, filtered the same way as the employee sum
        ' but without the PRT_PFOvr join.
        sqlStr = " select sum(CPF) as SumCPF  from PRT_TmpPFCom where Personid in ( " & _
                 " Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN " & _
                 " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                 "   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                 "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID     where  " & _
                 " PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null )" & _
                 " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                 " and amount > 0 " & _
                 " and  " & WhereUser & WhereCompany & WhGroup & _
                  TmpNoPay & TmpYMP & _
                 " )  "


        Try
            ds.Tables("PF").Clear()
        Catch
        End Try

        a.GetDataset(ds, sqlStr, "PF")

        TotalCPF = 0
        If ds.Tables("PF").Rows.Count > 0 Then
            TotalCPF = Val(ds.Tables("PF").Rows(0).Item("SumCPF") & "")
        End If

        ' The count covers distinct persons that have any PRT_TmpPF row within the filter,
        ' whatever their EPF values.
        sqlStr = " select Count(Distinct Personid) as CntPF  from PRT_TmpPF where Personid in ( " & _
                 " Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN " & _
                 " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN " & _
                 "   PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN " & _
                 "PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID     where  " & _
                 " PRT_DataPAy.chkPF  = 1  and (NoTawi50 = 0 or NoTawi50 is null )" & _
                 " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                 " and amount > 0 " & _
                 " and  " & WhereUser & WhereCompany & WhGroup & _
                 TmpNoPay & TmpYMP & _
                " )  "


        Try
            ds.Tables("PF").Clear()
        Catch
        End Try


        a.GetDataset(ds, sqlStr, "PF")

        TotalCntPF = 0
        If ds.Tables("PF").Rows.Count > 0 Then
            ' COUNT always yields one non-null row, so the value is assigned directly without
            ' DBNull handling.
            TotalCntPF = ds.Tables("PF").Rows(0).Item("CntPF")
        End If

    End Sub

End Class
