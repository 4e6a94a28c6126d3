' Exports one pipe-delimited text line per selected employee to a file chosen on the form.
' btnOK_Click sets the month, period and year fields and calls GetWhGroup to turn the grid and
' range selections into the SQL fragment WhGroup. It then loads the matching people into
' dsPersonCode and hands off to WriteToText. For each person, WriteToText reloads that person's
' PRT_TmpTax91 row and calls PrepareDetailData. It then joins Tax91(1..50) into a line. State
' passes between these steps through form fields (drWrite, IncomeCode, Payment, Tax91, TM/TP/TY),
' not parameters, so the call order matters. Option Compare Text makes every string "=" and Select
' Case test below case-insensitive.
Option Compare Text
Imports System.IO
Partial Public Class frmDiskTax92
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtDrive As System.Windows.Forms.TextBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents ccmYear As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents txtTaxIDCom As System.Windows.Forms.TextBox
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents ChkNoPay As System.Windows.Forms.CheckBox

    '------------------------------------------------------------------------------------------
    Private daTax91 As New Mydata(adoConn)
    Private dsTax91 As New DataSet
    Private dvTax91 As DataView
    '-----------------------------------------------------------------------------------------
    Private daPersonCode As New Mydata(adoConn)
    Private dsPersonCode As New DataSet
    '-------------------------------------------------
    Private dsEmpTaxCom As New DataSet
    Private dsEmpTaxCPS As New DataSet
    Private dsEmpTax As New DataSet
    '-----------------------------------------------------------------------------------------
    Private drWrite As DataRow
    ''' <summary>
    ''' TM, TP and TY hold the zero-padded month, padded period and four-digit year as strings.
    ''' btnOK_Click sets them before WriteToText runs.
    ''' </summary>
    Private TM As String
    Private TP As String
    Private TY As String
    Private SEQ As String
    Private Line As String
    ''' <summary>
    ''' Counts the lines actually written. It is raised once per person and lowered again when a
    ''' person's line is skipped.
    ''' </summary>
    Private TranNo As Integer
    Private EmpCode As String
    Private EmpTax As Double
    Private EmpTaxCPS As Double
    Private EmpTaxCom As Double
    Private TaxID As String
    Private IncomeCode As String
    Private Payment As String
    Private TmpNoPay As String

    ''' <summary>
    ''' Indexes 0 to 50 exist, but WriteToText joins only 1 to 50, so index 0 never reaches the
    ''' file.
    ''' </summary>
    Private Tax91(50) As String
    Private PersonMoney As Double
    ' #2
    Private PayChildYStudy As Double
    Private PayChildNStudy As Double
    ' #4
    Private PayFatherPE As Double
    Private PayMatherPE As Double
    Private PayFatherSW As Double
    Private PayMatherSW As Double

    Private PayInsurePE As Double
    Private PayInsureSW As Double

    Private PayPFKPE As Double
    Private PayPFKHPE As Double
    Private PayRMFPE As Double
    Private PayLTFPE As Double
    Private PayInterestPE As Double
    Private PaySocialPE As Double

    ' #3
    Private PaySpouse As Double

    Private SumTaxK As Double
    Private SumTaxKH As Double

    Private SumTaxTotal1 As Double
    Private SumTaxTotal2 As Double
    Private SumTaxTotal3 As Double
    Private SumTaxTotal4 As Double
    Private SumTaxTotal5 As Double

    Private SumTaxStudy As Double
    Private SumTaxDonate As Double

    Private TaxPay As Double
    Private TaxAll As Double
    Private TaxSum As Double
    Private TaxSumPayPast As Double

    Private Person As Double
    '------------------------------------------------------------------------------------------
    'ฟังก์ชันสำหรับ PADLEF  0 
    Function WriteZero(ByVal cnt As Integer)
        Dim ZeroStr As String = ""
        For i As Integer = 1 To cnt
            ZeroStr = ZeroStr & "0"
        Next
        Return ZeroStr
    End Function

    '-----------------------------------------------------------------------------------------
    Private Sub GetWhGroup()
        ' WhGroup is rebuilt from scratch on every call. Each fragment starts with "and" so
        ' btnOK_Click can append it directly after WhereUser.
        WhGroup = ""
        Dim strPerson As String = ""
        Dim strPersonCode As String = ""

        ' Walks the grid by moving its current row, so GetValue reads the row the loop has just
        ' moved to. Column 0 is the tick box and column 2 supplies the value placed in the IN
        ' list.
        GridEX1.MoveFirst()
        For i As Integer = 0 To GridEX1.RowCount - 1
            If GridEX1.GetValue(0) = True Then
                strPerson = strPerson & "," & GridEX1.GetValue(2)
                strPersonCode = strPersonCode & "," & GridEX1.GetValue(1)
            End If
            GridEX1.MoveNext()
        Next
        If strPerson <> "" Then
            ' Drops the leading comma left by the loop. For example, ticked rows with 3 and 5 give
            ' ",3,5", then "3,5", then " and PNT_Person.EmpTypeID IN(3,5) ". With nothing ticked,
            ' no EmpTypeID filter is added.
            strPerson = strPerson.Substring(1)
            WhGroup = WhGroup & " and PNT_Person.EmpTypeID IN(" & strPerson & ") "
        End If
        If rdiGroup.Checked = True Then
            ' The group selector value "1" to "6" chooses which cmbNcode column
            ' cmbLimit1..cmbLimit2 bounds, compared as quoted text. Any other value adds no group
            ' range.
            Select Case cmbGroup.Value
                Case "1"
                    WhGroup = WhGroup & " and cmb1Code >= '" & cmbLimit1.Value & "' and cmb1code <= '" & cmbLimit2.Value & "'  "
                Case "2"
                    WhGroup = WhGroup & " and cmb2code >= '" & cmbLimit1.Value & "' and cmb2code <= '" & cmbLimit2.Value & "' "
                Case "3"
                    WhGroup = WhGroup & " and cmb3code >= '" & cmbLimit1.Value & "' and cmb3code <= '" & cmbLimit2.Value & "' "
                Case "4"
                    WhGroup = WhGroup & " and cmb4code >= '" & cmbLimit1.Value & "' and cmb4code <= '" & cmbLimit2.Value & "' "
                Case "5"
                    WhGroup = WhGroup & " and cmb5code >= '" & cmbLimit1.Value & "' and cmb5code <= '" & cmbLimit2.Value & "' "
                Case "6"
                    WhGroup = WhGroup & " and cmb6code >= '" & cmbLimit1.Value & "' and cmb6code <= '" & cmbLimit2.Value & "' "
            End Select
        End If
        If rdiPersonCode.Checked = True Then
            ' PersonID bounds are inserted unquoted, so this range is compared numerically, unlike
            ' the quoted group codes.
            WhGroup = WhGroup & "and PNT_Person.PersonID >= " & cmbPerson1.Value & " and PNT_Person.PersonID <= " & cmbPerson2.Value & "  "
        End If
        If Trim(mccBankName.Text) <> "" Then
            ' Quotes in the bank name are doubled so the value stays a single SQL string literal.
            WhGroup = WhGroup & " and branchPFid = '" & Replace(mccBankName.Text, "'", "''") & "' "
        End If
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim EmpCount As Integer = 0
        Dim OtherCount As Integer = 0
        Dim PayPeriodCount As Integer = 0

        Line = ""
        Dim Tmpsql As String
        Dim PersonID As Integer

        '---------------------------------------------------

        Dim Period As String = ""

        ' SelectedIndex is zero-based, so the first month (index 0) becomes "01". With no
        ' selection (-1) the result is "00".
        TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(ccmYear.Value.Year)

        '----------------------------------------------------------------------------------

        TmpNoPay = ""
        ' Only sets the TmpNoPay field, which excludes pay type 'X'. It is not appended to the
        ' query built in this method.
        If ChkNoPay.Checked = True Then  '' แยกเงิน
            TmpNoPay = " and Prt_Datapay.PayTypeId <>  'X' "
        End If
        '---------------------------------------------------------------------------------------------------------

        GetWhGroup()
        ' GetWhGroup must run before the query is assembled because the query reads WhGroup.
        SEQ = 0

        ' Selects people flagged chktax = 1 who have a PRT_Payment row for year TY and no
        ' PRT_NoTax91 row for that year. It then applies WhereUser, WhGroup and WhereCompany in
        ' that order, and sorts by PersonCode. This order also becomes the order of lines in the
        ' file.
        sqlStr = " SELECT     PNT_Person.PersonCode, PNT_Person.PersonID, PNM_Initial.InitialT, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.TaxID," & _
                      "                       PNT_Person.IdentityID, PNT_Person.MateIdentity, PNT_Person.MateTax, PNT_Person.MateFname, PNT_Person.MateLname," & _
                      "                       PNM_Initial_1.InitialT AS InitialTSW ," & _
                      " PRT_DataPay.ChildStudy, PRT_DataPay.ChildNOStudy, PRT_DataPay.InsurePerson, PRT_DataPay.Interest," & _
                      "                       PRT_DataPay.Donate, PRT_DataPay.RMF, PRT_DataPay.LTF, PRT_DataPay.WorkSpouseID, PRT_DataPay.SpouseTaxTypeID, PRT_DataPay.Study," & _
                      "                       PRT_DataPay.FatherID, PRT_DataPay.ChkFather, PRT_DataPay.MatherID, PRT_DataPay.ChkMather, PRT_DataPay.SPFatherID," & _
                      "                       PRT_DataPay.SPChkFather, PRT_DataPay.SPMatherID, PRT_DataPay.SPChkMather, PRT_DataPay.OvrAge, PRT_DataPay.OvrAgeSW, PRT_DataPay.InsF, PRT_DataPay.InsM, PRT_DataPay.InsAmtF, PRT_DataPay.InsAmtM, PRT_DataPay.InsFSW, PRT_DataPay.InsMSW, PRT_DataPay.InsAmtFSW" & _
                      " , PRT_DataPay.InsAmtMSW, PNT_PersonDetail.MaritalID  FROM         PNT_Person INNER JOIN            PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN                       PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN                      PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Initial PNM_Initial_1 ON PNT_Person.MateInitial = PNM_Initial_1.InitialID  where PRT_DataPay.chktax  = 1  and PNT_Person.PersonID not   in (Select Personid From PRT_NoTax91 where tax91_year = '" & TY & "' )  and  Pnt_Person.Personid in (select PErsonid From PRT_Payment Where PayYear = '" & TY & "' )  and  " & WhereUser & WhGroup & WhereCompany & "   ORDER BY PNT_Person.PersonCode   "

        '------------------------------------------------
        Try
            ' On the first click the "PersonCode" table does not exist yet, so the indexer returns
            ' Nothing. The resulting exception is swallowed, and GetDataset then creates the
            ' table.
            dsPersonCode.Tables("PersonCode").Clear()
        Catch ex As Exception
        End Try
        daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")
        '--------------------------------------------------------
        sqlStr = ""
        WriteToText(sqlStr)
    End Sub


    Private Sub WriteToText(ByVal Tmpsql As String)
        Dim dvWrite As DataView
        Dim dvEmpTaxCom As DataView
        Dim dvEmpTaxCPS As DataView
        Dim I As Integer
        Dim StrPrint As String
        Dim strTest As String
        Dim Txt As String
        Dim fs As StreamWriter = Nothing
        Try
            ' Drive and file name are joined with no separator added, so txtDrive must end with
            ' one, e.g. "C:\" plus "tax.txt". The False argument overwrites any existing file.
            ' Encoding.Default writes in the system ANSI code page.
            Txt = Trim(txtDrive.Text) & Trim(txtFileName.Text)
            fs = New StreamWriter(Txt, False, System.Text.Encoding.Default)

            ' A company tax ID that is not exactly 10 characters only triggers a warning. The
            ' export still continues.
            If Len(Trim(txtTaxIDCom.Text)) <> 10 Then
                MsgBox(" เลขประจำตัวผู้เสียภาษีของผู้มีหน้าที่หักภาษี ไม่ถูกต้อง ", MsgBoxStyle.OkOnly, "")
            End If

            TranNo = 0
            '======================================================================================
            dvWrite = New DataView(dsEmpTax.Tables("EmpTax"))
            dvEmpTaxCPS = New DataView(dsEmpTaxCPS.Tables("EmpTaxCPS"))
            dvEmpTaxCom = New DataView(dsEmpTaxCom.Tables("EmpTaxCom"))
            '------------------------------------------------------------------
            For Each drWrite In dsPersonCode.Tables("PersonCode").Rows

                ' The three views are filtered to the current person. Only each view's first row
                ' (Item(0)) is used, so any extra rows for the same PersonID are ignored.
                dvWrite.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCPS.RowFilter = "PersonID = " & drWrite("PersonID") & " "
                dvEmpTaxCom.RowFilter = "PersonID = " & drWrite("PersonID") & " "

                ' drWrite is the form field, not a local, so PrepareDetailData can read the
                ' current person's row. Concatenating "" turns a DBNull code into an empty string.
                EmpCode = drWrite("PersonCode") & ""

                sqlStr = " SELECT     PersonID, TaxSum, SumTaxK, SumTaxTotal1, Person, SumTaxTotal2, SumTaxTotal3, SumTaxKH, SumTaxStudy, SumTaxTotal4, SumTaxDonate," & _
                              "                       SumTaxTotal5, TaxPay, PersonMoney, PaySpouse, PayChildNStudy, PayChildYStudy, PayFatherPE, PayMatherPE, PayInsurePE, PayPFKHPE," & _
                              "                       PayRMFPE, PayInterestPE, PayLTFPE, PaySocialPE, PayPFKPE, TaxSumPayPast, PayPeriod, PayMonth, PayYear, DifTax, PeriodTotal, TaxPeriod," & _
                              "                 TaxPayEmp , TaxAll, PayInsureSW, PayFatherSW, PayMatherSW, OvrAge, OvrAgeSW, InsParent" & _
                              "                 FROM PRT_TmpTax91           Where PersonID = " & drWrite("PersonID") & "    "

                '------------------------------------------------
                Try
                    ' Clears the previous person's rows so that Tax91 holds only this person after
                    ' GetDataset. On the first iteration the table is missing, and the exception
                    ' is ignored.
                    dsTax91.Tables("Tax91").Clear()
                Catch ex As Exception

                End Try
                '------------------------------------------------

                daTax91.GetDataset(dsTax91, sqlStr, "Tax91")
                dvTax91 = New DataView(dsTax91.Tables("Tax91"))
                ' The filter repeats the query's WHERE condition, so dvTax91 shows only this
                ' person's PRT_TmpTax91 rows.
                dvTax91.RowFilter = "PersonID = " & drWrite("PersonID") & "  "

                TranNo = TranNo + 1

                '----------------------------------------------------------------------------
                'ยอดยกมา
                If dvWrite.Count > 0 Then
                    EmpTax = 0
                    ' The brought-forward amount is the first matching SumTax. With no matching
                    ' row it stays 0.
                    EmpTax = dvWrite.Item(0).Row("SumTax")
                Else
                    EmpTax = 0
                End If

                If dvEmpTaxCPS.Count > 0 Then
                    EmpTaxCPS = 0
                    EmpTaxCPS = dvEmpTaxCPS.Item(0).Row("SumTax")
                Else
                    EmpTaxCPS = 0
                End If
                ' Must run after EmpCode, EmpTax, EmpTaxCPS and dvTax91 are set for this person.
                ' The lines below then read IncomeCode, Payment and Tax91 as it leaves them.
                Call PrepareDetailData()
                '----------------------------------------------------------------------------

                ' Write Comes Detail data
                If dvEmpTaxCom.Count > 0 Then
                    If IncomeCode = "1" Then
                        ' For income code "1", the company amount is added and the result is
                        ' reformatted to two decimals. For example, Payment "1000.00" plus 250.5
                        ' gives "1250.50".
                        Payment = Format(Val(Payment) + dvEmpTaxCom.Item(0).Row("SumTax"), "#0.00")
                    End If
                End If

                ' Persons with income code "3" and a Payment of exactly "0.00" get no line, and
                ' TranNo is lowered so it still counts only written lines.
                If IncomeCode = "3" And Payment = "0.00" Then
                    TranNo = TranNo - 1
                    StrPrint = ""
                Else
                    StrPrint = ""
                    ' Joins 50 fields with 49 "|" separators and no trailing separator, e.g.
                    ' "A|B|...|Z".
                    For I = 1 To 50
                        If I = 50 Then
                            StrPrint = StrPrint & Tax91(I)
                        Else
                            StrPrint = StrPrint & Tax91(I) & "|"
                        End If
                    Next I
                    fs.WriteLine(StrPrint)
                End If
            Next drWrite
            fs.Close()
            MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
        Catch ex As Exception
            ' Any exception ends the whole export at that person. Lines written before the failure
            ' stay in the file because Finally still closes the writer.
            MsgBox(Err.Description)
        Finally
            ' Closes the writer even when an exception skipped the Close inside Try. Calling Close
            ' again after a normal run does not throw.
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Sub
End Class
