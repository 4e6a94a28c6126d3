' Builds the employee filter and the list of paid employees that this tax form works from. On load
' the form fills its employee-type grid and reads the company's tax ID. GetWhGroup turns the
' ticked grid rows and the group, person-code and bank choices into an SQL condition in the shared
' WhGroup. InsertTmpPayment then writes into PRT_TmpPayment each company person who has at least
' one PRT_Payment row matching the caller's condition. Option Compare Text makes the string
' comparisons here case-insensitive, including the Select Case on the group combo.
Option Compare Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Partial Public Class frmDiskTax1
    Inherits System.Windows.Forms.Form

    Dim TmpNation As String
    Dim da As New Mydata(adoConn)
    ''' <summary>
    ''' Holds the EmpType, Person and maxid tables, shared by the load handler and InsertTmpPayment.
    ''' </summary>
    Dim ds As New DataSet

    Friend WithEvents cmbLimit2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbLimit1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rdiPersonCode As System.Windows.Forms.RadioButton
    Friend WithEvents rdiGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPerson2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbPerson1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccBankName As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents rbNet As System.Windows.Forms.RadioButton
    Friend WithEvents XtraProgressBar1 As GotXtraCC.XtraProgressBar
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents chkSumTaxEmp As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Used for values placed inside SQL quotes: doubling each single quote keeps it in the
    ''' literal, so O'Neil becomes 'O''Neil'. Nothing and DBNull give an empty literal ''.
    ''' </summary>
    Private Function EscapeQuotes(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return Replace(CStr(value), "'", "''")
    End Function
    ''' <summary>
    ''' Returns cnt zeros, so 3 gives "000". With zero or a negative count the loop never runs and
    ''' the result is "".
    ''' </summary>
    Function WriteZero(ByVal cnt As Integer)
        Dim Str As String
        Str = ""
        For i As Integer = 1 To cnt
            Str = Str & "0"
        Next
        Return Str
    End Function
    ''' <summary>
    ''' Rebuilds WhGroup from scratch on each call. Every piece starts with "and", so the result can
    ''' follow an existing WHERE condition.
    ''' </summary>
    Private Sub GetWhGroup()
        WhGroup = ""
        Dim TmpGroup As String = ""
        Dim TmpCode As String = ""
        ' GetValue reads the current row, so the loop moves the grid's cursor and leaves it on the
        ' last row. Column 0 is the tick box and column 2 supplies the IDs. Ticking types 1 and 3
        ' gives ",1,3", which is trimmed to " and PNT_Person.EmpTypeID IN(1,3) ".
        GridEX1.MoveFirst()
        For i As Integer = 0 To GridEX1.RowCount - 1
            If GridEX1.GetValue(0) = True Then
                TmpCode = TmpCode & "," & GridEX1.GetValue(2)
                TmpGroup = TmpGroup & "," & GridEX1.GetValue(1)
            End If
            GridEX1.MoveNext()
        Next
        If (TmpCode <> "") Then
            TmpCode = TmpCode.Substring(1)
            WhGroup = WhGroup & " and PNT_Person.EmpTypeID IN(" & TmpCode & ") "
        End If

        ' The group number picks the column that is bounded by cmbLimit1 to cmbLimit2, with both
        ' ends included. Group "5" with limits A01 and A09 adds " and cmb5code >= 'A01' and
        ' cmb5code <= 'A09' ". A value with no matching Case adds nothing.
        If rdiGroup.Checked = True Then
            Select Case cmbGroup.Value
                Case "1"
                    WhGroup = WhGroup & " and cmb1Code >= '" & EscapeQuotes(cmbLimit1.Value) & "' and cmb1code <= '" & EscapeQuotes(cmbLimit2.Value) & "'  "
                Case "2"
                    WhGroup = WhGroup & " and cmb2code >= '" & EscapeQuotes(cmbLimit1.Value) & "' and cmb2code <= '" & EscapeQuotes(cmbLimit2.Value) & "' "
                Case "3"
                    WhGroup = WhGroup & " and cmb3code >= '" & EscapeQuotes(cmbLimit1.Value) & "' and cmb3code <= '" & EscapeQuotes(cmbLimit2.Value) & "' "
                Case "4"
                    WhGroup = WhGroup & " and cmb4code >= '" & EscapeQuotes(cmbLimit1.Value) & "' and cmb4code <= '" & EscapeQuotes(cmbLimit2.Value) & "' "
                Case "5"
                    WhGroup = WhGroup & " and cmb5code >= '" & EscapeQuotes(cmbLimit1.Value) & "' and cmb5code <= '" & EscapeQuotes(cmbLimit2.Value) & "' "
                Case "6"
                    WhGroup = WhGroup & " and cmb6code >= '" & EscapeQuotes(cmbLimit1.Value) & "' and cmb6code <= '" & EscapeQuotes(cmbLimit2.Value) & "' "
                Case "7"
                    WhGroup = WhGroup & " and Positioncode >= '" & EscapeQuotes(cmbLimit1.Value) & "' and Positioncode <= '" & EscapeQuotes(cmbLimit2.Value) & "' "
                Case "8"
                    WhGroup = WhGroup & " and Levelcode >= '" & EscapeQuotes(cmbLimit1.Value) & "' and Levelcode <= '" & EscapeQuotes(cmbLimit2.Value) & "' "
                Case "9"
                    WhGroup = WhGroup & " and ContractID >= '" & EscapeQuotes(cmbLimit1.Value) & "' and ContractID <= '" & EscapeQuotes(cmbLimit2.Value) & "' "
                Case "10"
                    WhGroup = WhGroup & " and Emptypecode >= '" & EscapeQuotes(cmbLimit1.Value) & "' and Emptypecode <= '" & EscapeQuotes(cmbLimit2.Value) & "' "
                Case "11"
                    WhGroup = WhGroup & " and TypeProcessSalaryCode >= '" & EscapeQuotes(cmbLimit1.Value) & "' and TypeProcessSalaryCode <= '" & EscapeQuotes(cmbLimit2.Value) & "' "
                Case "13"
                    WhGroup = WhGroup & " and PayTypeID >= '" & EscapeQuotes(cmbLimit1.Value) & "' and PayTypeID <= '" & EscapeQuotes(cmbLimit2.Value) & "' "

            End Select
        End If
        ' Person codes are bounded inclusively and compared as quoted strings.
        If rdiPersonCode.Checked = True Then
            WhGroup = WhGroup & "and PNT_Person.PersonCode>= '" & EscapeQuotes(cmbPerson1.Value) & "' and PNT_Person.PersonCode <='" & EscapeQuotes(cmbPerson2.Value) & "'  "
        End If
        ' Filters on the combo's displayed text, not its Value, and only when that text is not
        ' blank.
        If (Trim(mccBankName.Text) <> "") Then
            WhGroup = WhGroup & " and branchPFid = '" & Replace(mccBankName.Text, "'", "''") & "' "

        End If

        ' Appended verbatim after every other piece.
        WhGroup = WhGroup & TmpNation
    End Sub
    ''' <summary>
    ''' The EmpType table bound here is read by column position in GetWhGroup, so its column order
    ''' matters. The year picker defaults to the current date.
    ''' </summary>
    Private Sub frmDiskTax1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetMaster.GetEmpType(ds, da)
        GridEX1.DataSource = ds.Tables("EmpType")

        ccmYear.Value = Now

        ' The company's tax ID (as frmDiskTax3 loads it): chkType puts it in txtTaxIDCom for the
        ' disk layout, where the e-filing layout takes the EntityID instead.
        CompanyTaxID = QueryTable("SELECT TaxCom FROM PR_ConfigCompany where id_company = @c", "@c", CompanyID).Rows(0).Item("TaxCom") & ""
        txtTaxIDCom.Text = CompanyTaxID
    End Sub
    ''' <summary>
    ''' Tmpsql must end with a WHERE condition, because " and PersonID=…" is appended to it
    ''' directly. Each person costs one lookup query plus, if matched, one insert.
    ''' </summary>
    Sub InsertTmpPayment(ByVal Tmpsql As String, ByVal TmpP As String)
        Dim TmpDa As Mydata
        TmpDa = New Mydata(AdoConn)
        Dim ds3 As New DataSet
        Dim TmpProcessCnt As Double
        Dim TmpCntPerson As Integer
        Dim TmpWorkPeriodID As Integer
        Dim TmpProcessCode As Integer
        Dim aCnt(2) As Long
        aCnt(0) = 0
        aCnt(1) = 0
        aCnt(2) = 0

        ' On the first call the Person table does not exist yet, so the indexer returns Nothing.
        ' The resulting exception is swallowed, and the table is then created by the fill.
        Try
            ds.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        ' IdentityID is loaded only in the tax1a, summed, net mode, because only that branch
        ' inserts it as a second parameter.
        If ChkForm = "tax1a" And chkSumTaxEmp.Checked = True And rbNet.Checked = True Then
            sqlStr = "  SELECT   PersonID,IdentityID  FROM   PNT_Person  where companyid = " & CompanyID
            da.GetDataset(ds, sqlStr, "Person")
        Else
            sqlStr = "  SELECT   PersonID  FROM   PNT_Person  where companyid = " & CompanyID
            da.GetDataset(ds, sqlStr, "Person")

        End If
        aCnt(0) = ds.Tables("Person").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        TmpProcessCnt = 0
        ' One command with positional ? placeholders is prepared once and reused for every insert.
        ' Parameters must therefore be set in placeholder order.
        Dim oconExecute As connExecuteBut
        oconExecute = New connExecuteBut(0)
        If ChkForm = "tax1a" And chkSumTaxEmp.Checked = True And rbNet.Checked = True Then
            oconExecute.BeginTransaction()

            oconExecute.sqlStr = " Insert into PRT_TmpPayment (PersonID,IdentityID_Check) values(?,?)"
            oconExecute.cmdConnection()
            oconExecute.Transaction()
            For Each ROW As DataRow In ds.Tables("Person").Rows

                ' Emptied for each person so the row count reflects only that person's lookup.
                ' Before the first fill the table is missing and the error is swallowed.
                Try
                    ds.Tables("maxid").Clear()
                Catch ex As Exception
                End Try

                ' Top 1 only tests whether any matching payment exists; the person is inserted
                ' once, however many payments they have.
                sqlStr = "  SELECT Top 1 PRT_Payment.PersonID  FROM  PRT_Payment  " & Tmpsql & " and  PersonID=" & ROW("PersonID")
                da.GetDataset(ds, sqlStr, "maxid")
                If ds.Tables("maxid").Rows.Count > 0 Then
                    oconExecute.sqlParameter_Value("@P1", "NM", ROW("PersonID"))
                    oconExecute.sqlParameter_Value("@P2", "C", ROW("IdentityID"))
                    oconExecute.ExecuteNonQuery()
                End If
                aCnt(1) += 1
                TmpProcessCnt += 1
                ' The percentage is taken from processed over total, so 3 of 8 gives Int(37.5) =
                ' 37. Updates stop once the bar reaches its maximum. With no persons the loop
                ' never runs, so there is no division by zero.
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int((aCnt(1) / aCnt(0)) * 100)
                    XtraProgressBar1.TextBegin = " หาจำนวนคน........   " & TmpProcessCnt & " / " & ds.Tables("Person").Rows.Count & "    "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                ' Lets the progress bar repaint during the long loop. It also lets other form
                ' events run while the transaction is open.
                Application.DoEvents()
            Next
        Else
            oconExecute.BeginTransaction()

            oconExecute.sqlStr = " Insert into PRT_TmpPayment (PersonID) values(?)"
            oconExecute.cmdConnection()
            oconExecute.Transaction()
            For Each ROW As DataRow In ds.Tables("Person").Rows

                Try
                    ds.Tables("maxid").Clear()
                Catch ex As Exception
                End Try

                sqlStr = "  SELECT Top 1 PRT_Payment.PersonID  FROM  PRT_Payment  " & Tmpsql & " and  PersonID=" & ROW("PersonID")
                da.GetDataset(ds, sqlStr, "maxid")
                If ds.Tables("maxid").Rows.Count > 0 Then
                    oconExecute.sqlParameter_Value("@P1", "NM", ROW("PersonID"))
                    oconExecute.ExecuteNonQuery()
                End If
                aCnt(1) += 1
                TmpProcessCnt += 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int((aCnt(1) / aCnt(0)) * 100)
                    XtraProgressBar1.TextBegin = " หาจำนวนคน........   " & TmpProcessCnt & " / " & ds.Tables("Person").Rows.Count & "    "
                    XtraProgressBar1.BarPerformStep(False)
                End If
                Application.DoEvents()
            Next
        End If
        ' A single commit covers every insert from either branch, so the new rows are committed
        ' together after the loop ends.
        oconExecute.Commit()
        XtraProgressBar1.Visible = False

    End Sub
End Class
