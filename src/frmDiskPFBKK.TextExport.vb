' Exports a payroll run's provident-fund contributions to a text file, either as fixed-width
' records (WritetoText) or as a comma-separated header line followed by detail lines
' (WritetoTextNew). Both writers read totals from dsTotalEmpPF, dsTotalComPF and dsTotalEmp, and
' look up each person's amounts in dvEmpPF and dvComPF, overridden by FindPF. Each line is built
' from shared form fields that are read after the Prepare routines are called. SumOvrPF separately
' fills TotalEPF, TotalCPF and TotalCntPF. Option Compare Text makes string tests such as dCI =
' "en-US" and ChkCust = "tana" case-insensitive.
Option Compare Text

Imports System
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Text
Imports System.Globalization
Imports System.Threading
Imports System.Runtime.Remoting

Partial Public Class frmDiskPFBKK
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Dim PayDate As String
    Dim CompanyCode As String
    Dim EmpFName As String
    Dim EmpLName As String
    Dim EmpName As String
    Dim EmpTaxID As String
    ''' <summary>
    ''' Sum of the employee and company totals, used in the header line of WritetoTextNew.
    ''' </summary>
    Dim TotalPF As Double
    Dim TmpNoPay, EmpNT As String
    Dim EffDate, PFCode As String
    Dim dsTotalEmpPF As New DataSet, dsTotalComPF As New DataSet, dsTotalEmp As New DataSet
    ''' <summary>
    ''' Hold totals rounded to two decimals by Format "##.00" and converted back to Double.
    ''' </summary>
    Dim TotalEmpPF, TotalComPF As Double
    Dim TotalEmp As Integer
    ''' <summary>
    ''' Double rather than Integer because the count goes through the same "##.00" formatting as the
    ''' money totals.
    ''' </summary>
    Dim TotalEmpCount As Double
    Dim SDate, PFDate, TypeProcessSalary As String
    Dim PCode, PName, EmpType, PP As String
    ''' <summary>
    ''' Results of SumOvrPF; zero when its queries find no matching rows.
    ''' </summary>
    Dim TotalEPF, TotalCPF, TotalCntPF As Double
    Dim TmpYMP As String

    Friend WithEvents txtDrive As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' In WritetoText, when checked, picks the layout with two spaces in place of
    ''' TypeProcessSalary, plus a 13-wide tax ID for the "tana" customer.
    ''' </summary>
    Friend WithEvents textnew As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Runs three aggregate queries that share one person filter and stores their results in
    ''' TotalEPF, TotalCPF and TotalCntPF.
    ''' </summary>
    Private Sub SumOvrPF()
        Dim myData As New Mydata(adoConn)
        Dim dsTmp As New DataSet
        ' The filter text ends in " and ", so WhereUser must begin with a condition; TmpNoPay and
        ' TmpYMP are appended last and the subquery is closed after them.
        sqlStr = " select sum(EPF) as SumEPF  from PRT_TmpPF where Personid in" & _
                " (  SELECT DISTINCT PRT_Payment.PersonID FROM         PNT_Person INNER JOIN" & _
                "                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN" & _
                "                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                "                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" & _
                "                      PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID    where   PRT_DataPAy.chkPF  = 1 " & _
                " and (NoTawi50 = 0 or NoTawi50 is null )" & _
                " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                " and amount > 0 " & _
                " and  " & _
                WhereUser & _
                WhereCompany & _
                WhGroup & _
                TmpNoPay & TmpYMP & " )  "

        ' dsTmp is new, so on this first call the "PF" table does not exist yet and Clear throws;
        ' the empty Catch ignores that. Later calls remove the previous query's row before
        ' refilling.
        Try
            dsTmp.Tables("PF").Clear()
        Catch
        End Try
        myData.GetDataset(dsTmp, sqlStr, "PF")
        TotalEPF = 0
        ' SUM over no rows returns NULL; appending "" turns DBNull into an empty string, which Val
        ' reads as 0.
        If dsTmp.Tables("PF").Rows.Count > 0 Then TotalEPF = Val(dsTmp.Tables("PF").Rows(0)("SumEPF") & "")

        ' Same person filter as the EPF query, but summing the company column CPF from
        ' PRT_TmpPFCom.
        sqlStr = " select sum(CPF) as SumCPF  from PRT_TmpPFCom where Personid in" & _
                " (  Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN " & _
                " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   " & _
                " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" & _
                " PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID    " & _
                 " where   PRT_DataPAy.chkPF  = 1 " & _
                 " and (NoTawi50 = 0 or NoTawi50 is null )" & _
                 " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                " and amount > 0 " & _
                " and  " & _
                WhereUser & _
                WhereCompany & _
                WhGroup & _
                TmpNoPay & TmpYMP & " )  "

        Try
            dsTmp.Tables("PF").Clear()
        Catch
        End Try
        myData.GetDataset(dsTmp, sqlStr, "PF")
        TotalCPF = 0
        If dsTmp.Tables("PF").Rows.Count > 0 Then TotalCPF = Val(dsTmp.Tables("PF").Rows(0)("SumCPF") & "")

        ' Counts distinct persons in the employee table PRT_TmpPF only, under the same filter.
        sqlStr = " select Count(Distinct Personid) as CntPF  from PRT_TmpPF where Personid in" & _
                " (  Select DISTINCT PRT_Payment.PersonID FROM  PNT_Person INNER JOIN " & _
                " PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN   " & _
                " PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN" & _
                " PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN" & _
                " PRT_PFOvr ON PNT_Person.PersonID = PRT_PFOvr.PersonID    " & _
                 " where   PRT_DataPAy.chkPF  = 1 " & _
                 " and (NoTawi50 = 0 or NoTawi50 is null )" & _
                 " and (IncomeAuto = 'E8' or IncomeAuto = 'A22') " & _
                 " and amount > 0 " & _
                " and  " & _
                WhereUser & _
                WhereCompany & _
                WhGroup & _
                TmpNoPay & TmpYMP & " )  "

        Try
            dsTmp.Tables("PF").Clear()
        Catch
        End Try
        myData.GetDataset(dsTmp, sqlStr, "PF")
        TotalCntPF = 0
        ' COUNT returns 0 rather than NULL on no rows, so no DBNull guard is needed here.
        If dsTmp.Tables("PF").Rows.Count > 0 Then TotalCntPF = dsTmp.Tables("PF").Rows(0)("CntPF")

    End Sub

    Private Sub WritetoText(ByVal Tmpsql As String)
        Dim Rowdata As DataRow
        Dim sqlStr, sMsg, Msg, Email As String
        Dim myData As New Mydata(adoConn)
        Dim dsTmp As New DataSet
        Dim i As Integer
        Dim BranchName As String = ""
        ' Saved so the original culture can be restored on both the success and the failure path.
        Dim dCI As String = CultureInfo.CurrentCulture.Name
        Dim myWriter As StreamWriter = Nothing
        Try
            If dCI = "en-US" Then
                ' While th-TH is the thread culture, Format of dates and numbers below follows
                ' that culture's calendar and formats.
                Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
            End If

            Dim TodayFileName As String
            TodayFileName = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            ' False overwrites any existing file. Encoding.Default writes with the system's ANSI
            ' code page.
            myWriter = New StreamWriter(TodayFileName, False, System.Text.Encoding.Default)

            ' Called before the totals are read and before any line is written.
            getTempPF_Log()

            ' Passed unchanged to SaveLogPF for every person.
            BranchName = "ธนาคารกรุงเทพ"

            ' Rows(0) must exist; a missing row throws and ends in the Catch below. Example:
            ' 1234.567 formats to "1234.57" and is stored as 1234.57.
            TotalEmpPF = Format(Val(dsTotalEmpPF.Tables("TotalEmpPF").Rows(0)("TotalEmpPF")), "##.00")
            TotalComPF = Format(Val(dsTotalComPF.Tables("TotalComPF").Rows(0)("TotalComPF")), "##.00")
            TotalPF = TotalEmpPF + TotalComPF
            TotalEmpCount = Format(Val(dsTotalEmp.Tables("TotalEmp").Rows(0)("TotalEmp")), "##.00")

            For Each Rowdata In dsPersonCode.Tables("PersonCode").Rows

                If rbEmpCode.Checked = True Then
                    EmpCode = Rowdata("PersonCode") & ""
                Else
                    EmpCode = Rowdata("PFID") & ""
                End If

                EmpFName = Rowdata("FNameT") & ""
                EmpLName = Rowdata("LNameT") & ""
                EmpNT = Rowdata("InitialT") & ""

                SDate = Format(Rowdata("StartDate"), "dd/MMM/yyyy")
                ' Eight spaces keep the same width as a ddMMyyyy date, so later fields stay at
                ' fixed positions.
                If IsDBNull(Rowdata("StartDate")) = True Then
                    SDate = Space(8)
                Else
                    SDate = Format(Rowdata("StartDate"), "ddMMyyyy")
                End If

                If IsDBNull(Rowdata("PFDatestart")) = True Then
                    PFDate = Space(8)
                Else
                    PFDate = Format(Rowdata("PFDatestart"), "ddMMyyyy")
                End If

                EmpPF = 0
                ' Numeric PersonID is concatenated into the filter expression. EmpPF stays 0 when
                ' the view has no row for this person.
                dvEmpPF.RowFilter = "PersonID = " & Rowdata("PersonID") & " "
                If dvEmpPF.Count > 0 Then EmpPF = dvEmpPF(0).Row("SumPF")
                ' A positive FindPF result replaces the view's value. Zero or negative keeps the
                ' view's value.
                If FindPF(EmpPF, Rowdata("PersonID"), mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, Rowdata("PersonID"), mccBankName.Value, "E")
                Else
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & Rowdata("PersonID") & " "
                If dvComPF.Count > 0 Then ComPF = dvComPF(0).Row("ComPF")
                If dvComPF.Count > 0 Then ComPF = dvComPF(0).Row("ComPF")
                ' Same override rule for the company amount, with kind "C".
                If FindPF(EmpPF, Rowdata("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(EmpPF, Rowdata("PersonID"), mccBankName.Value, "C")
                Else
                End If

                TypeProcessSalary = Rowdata("TypeProcessSalary")

                ' Width 10 for the tax ID in the default layouts. The "tana" branch below
                ' recomputes it with width 13.
                EmpTaxID = AddBlank(10, Rowdata("TaxID") & "", "L")

                ' Called after the code, names, dates and amounts are set, and before the record
                ' is built from fields such as EmpName, EmpPFstr, ComPFstr, PFCode, CompanyCode,
                ' PCode and EffDate.
                PrepareDetailData()

                If textnew.Checked = True Then
                    ' Both branches write the same field order; the only difference is the 13-wide
                    ' tax ID for "tana".
                    If ChkCust = "tana" Then

                        EmpTaxID = AddBlank(13, Rowdata("TaxID"), "L")
                        sMsg = PFCode & _
                            CompanyCode & _
                        EmpCode & _
                        PCode & _
                        "N1" & _
                        EffDate & _
                        EmpName & _
                        Space(2) & _
                        SDate & _
                        PFDate & _
                        Space(89) & _
                        EmpTaxID & _
                        EmpPFstr & _
                        Space(1) & _
                        WriteZero(11) & _
                        Space(1) & _
                        ComPFstr & _
                        Space(1) & _
                        WriteZero(11) & Space(1) & Space(1) & Space(1) & Space(2)
                    Else
                        sMsg = PFCode & _
                        CompanyCode & _
                        EmpCode & _
                        PCode & _
                        "N1" & _
                        EffDate & _
                        EmpName & _
                        Space(2) & _
                        SDate & _
                        PFDate & _
                        Space(89) & _
                        EmpTaxID & _
                        EmpPFstr & _
                        Space(1) & _
                        WriteZero(11) & _
                        Space(1) & _
                        ComPFstr & _
                        Space(1) & _
                        WriteZero(11) & Space(1) & Space(1) & Space(1) & Space(2)
                    End If
                    myWriter.WriteLine(sMsg)
                Else
                    ' This layout puts TypeProcessSalary where the textnew layout has two spaces;
                    ' the other fields match.
                    sMsg = PFCode & _
                        CompanyCode & _
                        EmpCode & _
                        PCode & _
                        "N1" & _
                        EffDate & _
                        EmpName & _
                        TypeProcessSalary & _
                        SDate & _
                        PFDate & _
                        Space(89) & _
                        EmpTaxID & _
                        EmpPFstr & _
                        Space(1) & _
                        WriteZero(11) & _
                        Space(1) & _
                        ComPFstr & _
                        Space(1) & _
                        WriteZero(11) & Space(1) & Space(1) & Space(1) & Space(2)
                    myWriter.WriteLine(sMsg)
                End If

                ' Logged only after the person's line has been written.
                SaveLogPF(Rowdata("PersonID"), EmpCode, EmpPFstr, ComPFstr, BranchName)
            Next

            ' Culture is restored before closing, so the message box and later code run under the
            ' user's culture.
            Thread.CurrentThread.CurrentCulture = New CultureInfo(dCI)
            myWriter.Close()

            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")

        Catch ex As Exception
            ' Any failure, such as an unopenable path or a missing totals row, restores the
            ' culture and shows the error. Closing the writer flushes lines already written, so a
            ' partial file can remain.
            Thread.CurrentThread.CurrentCulture = New CultureInfo(dCI)
            MsgBox(Err.Description)
            If myWriter IsNot Nothing Then myWriter.Close()
        End Try

    End Sub

    Private Sub WritetoTextNew(ByVal Tmpsql As String)
        Dim sqlStr, sMsg, Msg, Emali, SFSBarnchName As String
        Dim myData As New Mydata(adoConn)
        Dim dsTmp As New DataSet
        Dim i As Integer
        Dim BranchName As String = ""

        ' Reset first, so a failure before the totals are read does not leave values from an
        ' earlier run.
        TotalEmpPF = 0
        TotalComPF = 0
        TotalPF = 0
        TotalEmpCount = 0
        Dim dCI As String = CultureInfo.CurrentCulture.Name
        Dim myWriter As StreamWriter = Nothing
        Try
            If dCI = "en-US" Then
                Thread.CurrentThread.CurrentCulture = New CultureInfo("th-TH")
            End If

            Dim Line1, Line2, Line3, Line4, Line5, Line6, TodayFileName As String
            TodayFileName = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            myWriter = New StreamWriter(TodayFileName, False, System.Text.Encoding.Default)

            getTempPF_Log()

            BranchName = "ธนาคารกรุงเทพ"

            ' DBNull means the SUM found no rows; the string "0.00" converts to 0 on assignment to
            ' the Double.
            If IsDBNull(dsTotalEmpPF.Tables("TotalEmpPF").Rows(0)("TotalEmpPF")) = False Then
                TotalEmpPF = Format(Val(dsTotalEmpPF.Tables("TotalEmpPF").Rows(0)("TotalEmpPF")), "##.00")
            Else
                TotalEmpPF = "0.00"
            End If
            If IsDBNull(dsTotalComPF.Tables("TotalComPF").Rows(0)("TotalComPF")) = False Then
                TotalComPF = Format(Val(dsTotalComPF.Tables("TotalComPF").Rows(0)("TotalComPF") & ""), "##.00")
            Else
                TotalComPF = "0.00"
            End If

            ' Example: 1200.25 + 1200.25 gives 2400.5, which the header shows as "2400.5" because
            ' the Double is concatenated without a format.
            TotalPF = TotalEmpPF + TotalComPF

            If IsDBNull(dsTotalEmp.Tables("TotalEmp").Rows(0)("TotalEmp")) = False Then
                TotalEmpCount = Format(Val(dsTotalEmp.Tables("TotalEmp").Rows(0)("TotalEmp") & ""), "##.00")
            Else
                TotalEmpCount = "0.00"
            End If

            ' Must run before the header, which reads PFCode, CompanyCode, EffDate, EmpType,
            ' PayDate and PP.
            PrepareHeadDatanew()

            ' Header record type "H4". EffDate appears twice. TotalEmpCount, e.g. 35 stored from
            ' "35.00", is concatenated as "35".
            sMsg = "H4,,,CB," & PFCode & "," & CompanyCode & "," & _
                 TotalEmpCount & "," & EffDate & "," & TotalPF & ",BBLAM," & _
                EmpType & "," & PayDate & "," & PP & "," & EffDate & ",,,,,ALL"
            myWriter.WriteLine(sMsg)

            For Each Rowdata As DataRow In dsPersonCode.Tables("PersonCode").Rows

                If rbEmpCode.Checked = True Then
                    EmpCode = Rowdata("PersonCode") & ""
                Else
                    EmpCode = Rowdata("PFID") & ""
                End If

                EmpFName = Rowdata("FNameT") & ""
                EmpLName = Rowdata("LNameT") & ""
                EmpNT = Rowdata("InitialT") & ""

                SDate = Format(Rowdata("StartDate"), "dd/MMM/yyyy")
                If IsDBNull(Rowdata("StartDate")) = True Then
                    SDate = Space(8)
                Else
                    SDate = Format(Rowdata("StartDate"), "ddMMyyyy")
                End If
                If IsDBNull(Rowdata("PFDatestart")) = True Then
                    PFDate = Space(8)
                Else
                    PFDate = Format(Rowdata("PFDatestart"), "ddMMyyyy")
                End If

                EmpPF = 0
                dvEmpPF.RowFilter = "PersonID = " & Rowdata("PersonID") & " "
                If dvEmpPF.Count > 0 Then EmpPF = dvEmpPF(0).Row("SumPF")
                If FindPF(EmpPF, Rowdata("PersonID"), mccBankName.Value, "E") > 0 Then
                    EmpPF = FindPF(EmpPF, Rowdata("PersonID"), mccBankName.Value, "E")
                Else
                End If

                ComPF = 0
                dvComPF.RowFilter = "PersonID = " & Rowdata("PersonID") & " "
                If dvComPF.Count > 0 Then ComPF = dvComPF(0).Row("ComPF")
                If dvComPF.Count > 0 Then ComPF = dvComPF(0).Row("ComPF")
                If FindPF(EmpPF, Rowdata("PersonID"), mccBankName.Value, "C") > 0 Then
                    ComPF = FindPF(EmpPF, Rowdata("PersonID"), mccBankName.Value, "C")
                Else
                End If

                TypeProcessSalary = Rowdata("TypeProcessSalary")

                ' Width 10 here, with no "tana" variant in this layout.
                EmpTaxID = AddBlank(10, Rowdata("TaxID"), "L")

                ' Called after this person's values are set and before the detail line is built
                ' from EmpPFstr, ComPFstr, PCode and PName.
                PrepareDetailDatanew()

                ' Detail record "D,EM" with the literal "100.00" before the two amounts. The run
                ' of trailing commas keeps the column count fixed.
                sMsg = "D,EM," & EmpCode & "," & EmpNT & "," & EmpFName & "," & _
                     EmpLName & ",,,,,,,,  ," & PCode & "," & PName & ",100.00," & EmpPFstr & "," & _
                     ComPFstr & ",,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,,"
                myWriter.WriteLine(sMsg)

                ' Logged per person, matching the lines written in the loop.
                SaveLogPF(Rowdata("PersonID"), EmpCode, EmpPFstr, ComPFstr, BranchName)

            Next

            Thread.CurrentThread.CurrentCulture = New CultureInfo(dCI)
            myWriter.Close()

            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")

        Catch ex As Exception
            ' Same recovery as WritetoText: restore the culture, show the error, and close the
            ' partial file.
            Thread.CurrentThread.CurrentCulture = New CultureInfo(dCI)
            MsgBox(Err.Description)
            If myWriter IsNot Nothing Then myWriter.Close()
        End Try

    End Sub

#End Region

End Class
