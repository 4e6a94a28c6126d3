' Fills the form's pickers and builds the list of employees that a tax file will cover. Load fills
' the employee types, the year, the tax branches and the company's tax ID. Changing the month
' reloads the person range. InsertTmpPayment copies into PRT_TmpPayment the ID of each company
' person who has a payment matching the caller's SQL, inside one transaction. The da and ds fields
' are shared across these methods, and each result table is kept in ds under its own name.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Partial Public Class frmDiskTax1_TELRELOR
    Inherits System.Windows.Forms.Form

    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet

    ''' <summary>
    ''' Fills what the file buttons read: the employee-type list, the year, the tax branches and the
    ''' company's 13-digit EntityID, which this e-filing layout writes as the payer's tax ID (as
    ''' frmDiskTax1 does in its Internet layout).
    ''' </summary>
    Private Sub frmDiskTax1_TELRELOR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetMaster.GetEmpType(ds, da)
        GridEX1.DataSource = ds.Tables("EmpType")

        ccmYear.Value = Now

        GetPersonMaster.GetBranchTaxadd(ds, da)
        MultiColumnCombo1.DataSource = ds.Tables("BranchTaxadd")

        ' Rows(0) expects a config row for CompanyID, and appending "" turns a null EntityID into
        ' an empty string.
        txtTaxIDCom.Text = QueryTable("Select EntityID FROM PR_ConfigCompany where ID_Company = @c", "@c", CompanyID).Rows(0)("EntityID") & ""
    End Sub

    ''' <summary>
    ''' Fills the person range with the employees paid in the chosen month of ccmYear's year, as
    ''' frmDiskTax1 does.
    ''' </summary>
    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged
        ' SelectedIndex starts at zero, so March (index 2) becomes "03" to match the two-digit
        ' PayMonth.
        cmbPerson1.DataSource = QueryTable("select Distinct PRT_Payment.PersonID, PersonCode, FNameT, LNameT from ( PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID ) INNER JOIN PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID where " & WhereUser & WhereCompany & " and PayMonth = @m and PayYear = @y", "@m", Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0"), "@y", Trim(ccmYear.Value.Year))
        ' Both range combos are bound to the same table, so they list the same people.
        cmbPerson2.DataSource = cmbPerson1.DataSource
    End Sub

#Region "InsertTmpPayment"
    Sub InsertTmpPayment(ByVal Tmpsql As String, ByVal TmpP As String)
        Dim daLocal As New Mydata(adoConn)
        Dim dr As DataRow
        Dim dsLocal As New DataSet
        Dim i As Double
        Dim A As Integer
        Dim iCountCal(2) As Long
        iCountCal(0) = 0 : iCountCal(1) = 0 : iCountCal(2) = 0
        Try
            ' On the first call the table does not exist yet, so the failed Clear is ignored and
            ' GetDataset creates the table.
            ds.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "  SELECT   PersonID  FROM   PNT_Person  where companyid = " & CompanyID
        da.GetDataset(ds, sqlStr, "Person")
        iCountCal(0) = ds.Tables("Person").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0 : i = 0
        Dim UpdateCommand As New connExecuteBut(0)
        UpdateCommand.BeginTransaction()
        UpdateCommand.sqlStr = " Insert into PRT_TmpPayment (PersonID) values(?)"
        UpdateCommand.cmdConnection()
        UpdateCommand.Transaction()
        For Each dr In ds.Tables("Person").Rows
            Try
                ds.Tables("maxid").Clear()
            Catch ex As Exception
            End Try
            ' Tmpsql must continue the FROM with a WHERE clause, because " and PersonID=" is
            ' appended to it, and Top 1 only tests whether a match exists.
            sqlStr = "  SELECT Top 1 PRT_Payment.PersonID  FROM  PRT_Payment  " & Tmpsql & " and  PersonID=" & dr("PersonID")
            da.GetDataset(ds, sqlStr, "maxid")
            If ds.Tables("maxid").Rows.Count > 0 Then
                UpdateCommand.sqlParameter_Value("@P1", "NM", dr("PersonID"))
                UpdateCommand.ExecuteNonQuery()
            End If
            iCountCal(1) = iCountCal(1) + 1
            i = i + 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' Shows the percentage of people checked, so 50 of 200 rows gives 25.
                XtraProgressBar1.BarValue = Int((iCountCal(1) / iCountCal(0)) * 100)
                XtraProgressBar1.TextBegin = " หาจำนวนคน........   " & i & " / " & ds.Tables("Person").Rows.Count & "    "
                XtraProgressBar1.BarPerformStep(False)
            End If
            ' Lets the form repaint and the bar move while the loop runs.
            Application.DoEvents()
        Next
        ' All inserts are committed together at the end.
        UpdateCommand.Commit()
        XtraProgressBar1.Visible = False
    End Sub
#End Region
End Class
