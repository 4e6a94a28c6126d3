' Loads bonus candidates into GridEX1 and writes every grid row into the PNT_Bonus history table.
' LoadCombo fills the date picker with the distinct RecDate values in PRT_TmpBonus for the current
' company. Closing that picker fills the order list for the chosen date and calls LoadGrid when an
' order shows; changing the order also calls LoadGrid. LoadGrid picks its filter from CkStatus and
' binds the result to the grid, which SaveHistoryBonus then walks row by row. Option Compare Text
' makes the string "=" and Like tests here case-insensitive.
Option Compare Text

Imports System.Data

Imports System.Data.OleDb

Imports System


Imports System.Drawing.Color

Imports System.Drawing.SystemColors

Partial Public Class FrmBonusPm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil; prefixing "" turns Nothing into an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Replace("" & value, "'", "''")
    End Function

    ''' <summary>
    ''' Saves every grid row under the one receive date from CalendarCombo1. Each row gets its own
    ''' connExecute and transaction, so a failing row shows a message and the loop goes on with the
    ''' next row.
    ''' </summary>
    Private Sub SaveHistoryBonus()

        Dim RecDate As String
        Dim Salarynew As Double
        ' The text form is later turned back into a date, so the insert and the fallback update's
        ' where clause carry the same date value.
        RecDate = Format(CalendarCombo1.Value, "dd/MMM/yyyy")

        ' GetValue reads the grid's current row, so the cursor must start at the first row;
        ' RowCount iterations with one MoveNext each reach every row.
        GridEX1.MoveFirst()

        Dim i As Integer
        For i = 0 To GridEX1.RowCount - 1

            cExecute = New connExecute("")

            cExecute.BeginTransaction()

            Try

                ' Val reads the leading number and the format keeps at most two decimals, e.g.
                ' 1234.567 gives 1234.57 and an empty cell gives 0. The same figure goes into both
                ' NewBonus and AmountBonus.
                Salarynew = Format(Val(GridEX1.GetValue("AmountBonus")), "###0.##")

                ' PersonID goes in unquoted as a number; text values pass through SqlText and
                ' dates through ConvertDate.
                sqlStr = "Insert into PNT_Bonus ( PNT_Bonus.PersonID,PNT_Bonus.ReceiveDate,PNT_Bonus.NewBonus " & _
            " ,PNT_Bonus.AmountBonus,PNT_Bonus.UserID,PNT_Bonus.BSalary,PNT_Bonus.BCmb1NameT,PNT_Bonus.BCmb2NameT,PNT_Bonus.BCmb3NameT,PNT_Bonus.BCmb4NameT,PNT_Bonus.BCmb5NameT,PNT_Bonus.BCmb6NameT,PNT_Bonus.BPositionNameT,PNT_Bonus.BEmpType,PNT_Bonus.BTypeProcessSalary, " & _
            "  PNT_Bonus.PersonCode,BStartDate , BYrService  ) values  (" & GridEX1.GetValue("PersonID") & "  ," & _
            "'" & ConvertDate(CDate(RecDate)) & "' ,  " & _
             Salarynew & "  ,  " & Salarynew & " , '" & SqlText(UserID) & "' , '" & SqlText(GridEX1.GetValue("Salary")) & "'  , '" & SqlText(GridEX1.GetValue("Cmb1NameT")) & "'  , '" & _
             SqlText(GridEX1.GetValue("Cmb2NameT")) & "'  , '" & SqlText(GridEX1.GetValue("Cmb3NameT")) & "'  , '" & SqlText(GridEX1.GetValue("Cmb4NameT")) & "',   '" & SqlText(GridEX1.GetValue("Cmb5NameT")) & "',   '" & _
             SqlText(GridEX1.GetValue("Cmb6NameT")) & "',   '" & SqlText(GridEX1.GetValue("PositionNameT")) & "'  , '" & SqlText(GridEX1.GetValue("EmpTypeNameT")) & "',  '" & _
              SqlText(GridEX1.GetValue("TypeProcessSalary")) & "'  , '" & _
             SqlText(GridEX1.GetValue("PersonCode")) & "' , '" & _
             ConvertDate(GridEX1.GetValue("StartDate")) & "'  , '" & _
             SqlText(GridEX1.GetValue("Yr")) & "')  "

                ' The update in the handler below repeats this same four-call sequence on the same
                ' connExecute.
                cExecute.sqlStr = sqlStr

                cExecute.cmdConnection()

                cExecute.Transaction()

                cExecute.ExecuteNonQuery("")

                cExecute.Commit()

            Catch ex As Exception

                ' Any error message containing "unique", in any letter case, is taken to mean a
                ' row already exists for this PersonID and ReceiveDate, so that row is overwritten
                ' instead.
                If ex.Message Like "*unique*" Then
                    Try
                    ' Sets the same values as the insert, except PersonID and ReceiveDate, which
                    ' form the where clause.
                    sqlStr = "Update  PNT_Bonus set PNT_Bonus.NewBonus = " & Salarynew & " ,PNT_Bonus.AmountBonus =  " & Salarynew & " ,PNT_Bonus.UserID =  '" & SqlText(UserID) & "'," & _
                     "PNT_Bonus.BSalary = '" & SqlText(GridEX1.GetValue("Salary")) & "' ,PNT_Bonus.BCmb1NameT =   '" & SqlText(GridEX1.GetValue("Cmb1NameT")) & "' ,PNT_Bonus.BCmb2NameT =  '" & _
                     SqlText(GridEX1.GetValue("Cmb2NameT")) & "' ,PNT_Bonus.BCmb3NameT = '" & SqlText(GridEX1.GetValue("Cmb3NameT")) & "' ,PNT_Bonus.BCmb4NameT = '" & SqlText(GridEX1.GetValue("Cmb4NameT")) & "' ,PNT_Bonus.BCmb5NameT  = '" & _
                     SqlText(GridEX1.GetValue("Cmb5NameT")) & "'  ,PNT_Bonus.BCmb6NameT = '" & SqlText(GridEX1.GetValue("Cmb6NameT")) & "'  ,PNT_Bonus.BPositionNameT = '" & _
                     SqlText(GridEX1.GetValue("PositionNameT")) & "'   ,PNT_Bonus.BEmpType =  '" & SqlText(GridEX1.GetValue("EmpTypeNameT")) & _
                    "' ,PNT_Bonus.BTypeProcessSalary =  '" & SqlText(GridEX1.GetValue("TypeProcessSalary")) & "'  ,   PNT_Bonus.PersonCode = '" & _
                     SqlText(GridEX1.GetValue("PersonCode")) & "'  ,BStartDate =  '" & _
                     ConvertDate(GridEX1.GetValue("StartDate")) & "' , BYrService =  '" & _
                     SqlText(GridEX1.GetValue("Yr")) & "' where PersonID = " & _
                    GridEX1.GetValue("PersonID") & "  and   PNT_Bonus.ReceiveDate = '" & _
                     ConvertDate(CDate(RecDate)) & "'  "

                    cExecute.sqlStr = sqlStr

                    cExecute.cmdConnection()

                    cExecute.Transaction()

                    cExecute.ExecuteNonQuery("")

                    cExecute.Commit()

                    Catch ex2 As Exception
                        ' A failed update is only reported; the loop still moves to the next row.
                        MsgBox(ex2.Message, , "ERROR")
                    End Try

                Else

                    ' Any other insert error is reported and the row is skipped.
                    MsgBox(ex.Message, , "ERROR")

                End If

            End Try

            GridEX1.MoveNext()

        Next

    End Sub


    ''' <summary>
    ''' After a date is picked, reloads the orders for that date and, when an order shows, the grid
    ''' and its total. An empty value leaves everything unchanged.
    ''' </summary>
    Private Sub mccRecDate_CloseUp(ByVal sender As Object, ByVal e As EventArgs) Handles mccRecDate.CloseUp
        If Trim(mccRecDate.Value) & "" = "" Then Exit Sub

        ' Formatting and parsing the value again drops any time of day, so it matches stored
        ' RecDate values.
        mccRecDate.Value = CDate(Format(mccRecDate.Value, "dd/MMM/yyyy"))

        ' Clearing the order first means LoadGrid below runs only if the rebound list actually
        ' puts a value into the text.
        mccOrd.Text = ""

        Try

            ' The first time through the table may not exist yet in ds, so the error from Clear is
            ' ignored.
            ds.Tables("Ord").Clear()

        Catch ex As Exception

        End Try

        ' Lists the orders for the chosen date, limited to persons of the current company.
        sqlStr = "Select distinct Ord  from PRT_TmpBonus where personid in (select personid from pnt_person where companyID = " & _
        CompanyID & "  ) and RecDate = '" & _
        ConvertDate(CDate(mccRecDate.Value)) & "' Order by Ord "

        da.GetDataset(ds, sqlStr, "Ord")

        mccOrd.SetDataBinding(ds, "Ord")
        If mccOrd.Text <> "" Then LoadGrid()
        ' Sums the grid's AmountBonus column with thousands separators and two decimals, e.g.
        ' 12345.6 shows as 12,345.60.
        txtTotalBonus.Text = Format(GridEX1.GetTotal(GridEX1.RootTable.Columns("AmountBonus"), Janus.Windows.GridEX.AggregateFunction.Sum), "#,###.00")


    End Sub

    ''' <summary>
    ''' Fills the date picker from PRT_TmpBonus, limited to persons of the current company; the same
    ''' ignore-if-missing clear is used before refilling.
    ''' </summary>
    Private Sub LoadCombo()

        Try

            ds.Tables("RecDate").Clear()

        Catch ex As Exception

        End Try

        sqlStr = "Select distinct  RecDate   from PRT_TmpBonus  where personid in (select personid from pnt_person where companyID = " & _
        CompanyID & " ) Order by RecDate "

        da.GetDataset(ds, sqlStr, "RecDate")

        mccRecDate.SetDataBinding(ds, "RecDate")

    End Sub


    ''' <summary>
    ''' Reloads the grid when the order changes. It does nothing when both pickers are empty or when
    ''' only an order is set; in edit mode ("E") it shows a message and stops if no date text is
    ''' present.
    ''' </summary>
    Private Sub mccOrd_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mccOrd.ValueChanged

        If Trim(mccOrd.Value) & "" = "" And Trim(mccRecDate.Value) & "" = "" Then

            Exit Sub

        End If

        If Trim(mccRecDate.Value) & "" = "" And Trim(mccOrd.Value) & "" <> "" Then Exit Sub

        If CkStatus = "E" And ((mccRecDate).Text = "") Then

            MsgBox("ระบุวันที่", , "")
            Exit Sub

        End If

        LoadGrid()

        txtTotalBonus.Text = Format(GridEX1.GetTotal(GridEX1.RootTable.Columns("AmountBonus"), Janus.Windows.GridEX.AggregateFunction.Sum), "#,###.00")


        ' After a load, the payroll button and GroupBox4 are enabled; Button5 is enabled only
        ' while chksav is not "Y".
        btnToPayroll.Enabled = True

        If chksav <> "Y" Then Button5.Enabled = True
        GroupBox4.Enabled = True

    End Sub
    ''' <summary>
    ''' Builds the grid query from CkStatus, Lang and adoConn, refills the "BOnus" table of
    ''' dsConfigBonus and binds the grid to it.
    ''' </summary>
    Private Sub LoadGrid()

        ' Today's date is the end point passed to date1 with StartDate to produce the Yr column.
        Dim Ky As Date = Date.Today
        Dim Ckwhere As String
        Dim RecDate As String

        Dim Wh_High As String
        Dim tbWhere As String
        Dim selectCmd As String

        ' RecDate here is today, used only as the date of the temp rows that mode "A" inserts.
        RecDate = Format(Now, "dd/MMM/yyyy")
        ' Subquery that keeps only persons who have PRT_DataPay rows and satisfy WhereUser.
        Wh_High = " And PNT_Person.PersonID  in  (" & _
        "SELECT DISTINCT PNT_Person.PersonID " & _
        "FROM  PRT_DataPay INNER JOIN " & _
        "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN " & _
        "  PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
        "  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
        "   PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
        " PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
        "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
        "  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
        "  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN " & _
        "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
        "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
        "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
        "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN " & _
        "  PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
        "  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where " & WhereUser & tbWhere & " ) "

        ' With adoConn = 1 the date1 function is called with the dbo schema and extra PRT_Tmpbonus
        ' columns are selected; the other branch calls date1 unqualified and leaves those columns
        ' out.
        If adoConn = 1 Then
            selectCmd = " SELECT   distinct    PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.StartDate,  PNT_Person.Salary, Amount as Bonusrate,Amount,  AmountBonus, dbo.date1(PNT_Person.StartDate, '" & ConvertDate(Ky) & "') AS Yr, PRT_DataPay.MonthProcess, PNT_Person.TypeProcessSalary, PNM_Cmb1.Cmb1NameT,  PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, PNM_Position.PositionNameT, PNM_EmpType.EmpTypeNameT  ,PNT_Person.PersonID, PRT_Pbonus.Unit, PRT_Pbonus.Grade ,PRT_Pbonus.Score_,PRT_Tmpbonus.workday,PRT_Tmpbonus.GradePlanA,PRT_Tmpbonus.GradePlanB,PRT_Tmpbonus.increaseA,PRT_Tmpbonus.increaseB,PRT_Tmpbonus.TotalA,PRT_Tmpbonus.TotalB"
        Else
            selectCmd = " SELECT   distinct   PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.StartDate,  PNT_Person.Salary, Amount as Bonusrate, Amount, AmountBonus, date1(PNT_Person.StartDate, '" & ConvertDate(Ky) & "') AS Yr, PRT_DataPay.MonthProcess, PNT_Person.TypeProcessSalary, PNM_Cmb1.Cmb1NameT,  PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, PNM_Position.PositionNameT, PNM_EmpType.EmpTypeNameT  ,PNT_Person.PersonID, PRT_Pbonus.Unit, PRT_Pbonus.Grade "
        End If


        Select Case CkStatus

            Case "A"

                ' Mode "A" first inserts one temp row for each person matching the user, company
                ' and status filters, with today's date, order 999 and a zero amount; the grid
                ' then shows order 999 rows for any date.
                sqlStr = "insert into prt_tmpbonus (personid , RecDate, Ord  , AmountBonus) Select Personid  , '" & ConvertDate(CDate(RecDate)) & "'  as RecDate , 999 as ord ,0 as AmountBonus From Pnt_Person Where " & WhereUser & WhereCompany & WherePersonStatus1

                cmdExecute(sqlStr)

                Ckwhere = " and ord = 999 "

            Case "E"

                ' Val gives 0 for empty order text, so an empty order matches only order 0 rows.
                Ckwhere = " and RecDate  = '" & ConvertDate(CDate(mccRecDate.Value)) & "' and ord = " & Val(mccOrd.Text) & " "
            Case ""

                ' With no status and no date, no temp-row filter is added and the select is
                ' replaced by one with zero Amount and AmountBonus, no Bonusrate, and Yr measured
                ' to EndDatePeriod.
                If (mccRecDate).Text = "" Then
                    Ckwhere = ""

                    If adoConn = 1 Then
                        selectCmd = " SELECT   distinct    PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.StartDate, dbo.date1(PNT_Person.StartDate, '" & ConvertDate(EndDatePeriod.Date) & "') AS Yr, PNT_Person.Salary,  0 as Amount , 0 as AmountBonus, PRT_DataPay.MonthProcess, PNT_Person.TypeProcessSalary, PNM_Cmb1.Cmb1NameT,  PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, PNM_Position.PositionNameT, PNM_EmpType.EmpTypeNameT  ,PNT_Person.PersonID, PRT_Pbonus.Unit, PRT_Pbonus.Grade "
                    Else
                        selectCmd = " SELECT   distinct    PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.StartDate, date1(PNT_Person.StartDate, '" & ConvertDate(EndDatePeriod.Date) & "') AS Yr, PNT_Person.Salary,0 as Amount ,   0 as AmountBonus, PRT_DataPay.MonthProcess, PNT_Person.TypeProcessSalary, PNM_Cmb1.Cmb1NameT,  PNM_Cmb2.Cmb2NameT, PNM_Cmb3.Cmb3NameT, PNM_Cmb4.Cmb4NameT, PNM_Cmb5.Cmb5NameT, PNM_Cmb6.Cmb6NameT, PNM_Position.PositionNameT, PNM_EmpType.EmpTypeNameT  ,PNT_Person.PersonID, PRT_Pbonus.Unit, PRT_Pbonus.Grade "
                    End If
                Else

                    Ckwhere = " and RecDate  = '" & ConvertDate(CDate(mccRecDate.Value)) & "' and ord = " & Val(mccOrd.Text) & " "

                End If

        End Select

        ' The English branch adds the English name and position columns and points grid columns 1
        ' to 3 at them.
        If Lang = "E" Then

            SetCtrl(Me, GroupBox1, gbBonus, GroupBox2, GroupBox3)
            sqlStr = selectCmd & " , PNT_Person.FnameE, PNT_Person.LnameE,PNM_Position.PositionNameE  " & "FROM  PNT_Person INNER JOIN " & _
                          "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN " & _
            "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
            "  PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
            "   PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
            "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
            "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
            " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
            "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
            "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
            "  PRT_TmpBonus ON PNT_Person.PersonID = PRT_TmpBonus.PersonID INNER JOIN PRT_Pbonus ON PNT_Person.PersonID = PRT_Pbonus.PersonID   Where Companyid = " & CompanyID & "    " & WherePersonStatus1 & Wh_High & Ckwhere & _
             " Order By PersonCode"

            GridEX1.RootTable.Columns(1).DataMember = "Fnamee"
            GridEX1.RootTable.Columns(2).DataMember = "Lnamee"
            GridEX1.RootTable.Columns(3).DataMember = "PositionNameE"

        Else

            ' Both branches need a PRT_DataPay row and a PRT_Pbonus row (inner joins), so persons
            ' lacking either never appear in the grid.
            sqlStr = selectCmd & " FROM  PNT_Person INNER JOIN " & _
                                      "   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN " & _
                        "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
            " PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
            "  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
            "   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN " & _
            "  PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
            " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN " & _
            "  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN " & _
            "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
            "  PRT_TmpBonus ON PNT_Person.PersonID = PRT_TmpBonus.PersonID INNER JOIN PRT_Pbonus ON PNT_Person.PersonID = PRT_Pbonus.PersonID   Where Companyid = " & CompanyID & "    " & WherePersonStatus1 & Wh_High & Ckwhere & _
             " Order By PersonCode"


        End If

        Try

            dsConfigBonus.Tables("BOnus").Clear()

        Catch ex As Exception

        End Try

        ' The table was cleared just before, so the grid shows only this query's rows.
        daConfigBonus.GetDataset(dsConfigBonus, sqlStr, "BOnus")

        GridEX1.SetDataBinding(dsConfigBonus, "BOnus")
    End Sub

End Class
