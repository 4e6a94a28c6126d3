' Prepares the lookup lists and the SQL filter condition for a report form, loading pay periods,
' loan types and the Evm_Year, Evm_Month, Evm_setevolution and EVP_MainEvolution lookups into
' combo boxes and grids. NewTable must run first: it creates the TmpSelect filter table and,
' through col_Name, the Tcol list of twelve filterable fields, whose SQL pieces are kept in S_W by
' field number. When a value drop-down opens, get_Col uses S_W to query that field's distinct
' codes and names, and caches each result in ds_Table with ck as the loaded flag. _Wh and Ckcol
' then turn the TmpSelect rows into one SQL condition. Option Compare Text makes string
' comparisons here, such as the ChkCust test, case-insensitive.
Option Compare Text

Partial Public Class FrmReportPayroll1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A second copy of the pay periods, filled only in the tyt branch of Period and shown in
    ''' GridEX3.
    ''' </summary>
    Dim daPP As Mydata
    Dim dsPP As DataSet
    Dim da As Mydata
    Dim ds As DataSet
    Dim LoadTableMaster As ConnLoadTableMaster
    Dim ds_Table As DataSet
    Dim da_Table As Mydata
    Dim dr As DataRow
    ''' <summary>
    ''' Holds the TmpSelect filter rows and the Tcol field list, so it must be assigned before
    ''' NewTable runs.
    ''' </summary>
    Public ds_ As DataSet
    ''' <summary>
    ''' ck(n) becomes True once field n's values are cached in ds_Table as "DataLoad" &amp; n, so it
    ''' needs room for indexes 1 to 12.
    ''' </summary>
    Public ck() As Boolean
    ''' <summary>
    ''' S_W(n, k) per field number n: k = 0 is the name expression, k = 2 the literal delimiter and
    ''' k = 4 the code expression used in both lookups and filters.
    ''' </summary>
    Dim S_W(,) As String
    ''' <summary>
    ''' Receives the Begin value of the last non-range row that Ckcol processed.
    ''' </summary>
    Dim CkGroup As String
    Dim i As Integer

    Friend WithEvents mcc_GroupReport As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents ccmPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents gexLoanDetail As Janus.Windows.GridEX.GridEX
    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents cmbPeriod2 As System.Windows.Forms.ComboBox
    Friend WithEvents GridEX3 As Janus.Windows.GridEX.GridEX
    Friend WithEvents mccLoanType As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccYear As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccMountEvp As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccEvolution As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents mccMev_No As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    ''' <summary>
    ''' Blanks Crystal formula slots 22 through 190 inclusive and leaves lower slots as they are.
    ''' </summary>
    Private Sub ClearFormula()
        For i As Integer = 22 To 190
            cry1.Formulas(i) = ""
        Next
    End Sub

    ''' <summary>
    ''' Registers one field: TmpFid and TmpFName become a Tcol row, with ColumnCode left empty, and
    ''' TOrd selects the S_W row that gets S1 to S4 in slots 0 to 3 and TmpFCode in slot 4. Every
    ''' caller passes the same number for TmpFid and TOrd, so the P_ID picked in the grid is also
    ''' the S_W index.
    ''' </summary>
    Sub Col_NameDetail(ByVal TmpFid As String, ByVal TmpFName As String, ByVal TmpFCode As String, ByVal S1 As String, ByVal S2 As String, ByVal S3 As String, ByVal S4 As String, ByVal TOrd As Integer)
        Dim T As New DataTable, r As DataRow
        r = ds_.Tables("Tcol").NewRow
        r("P_ID") = TmpFid
        r("ColumnName") = TmpFName
        ds_.Tables("Tcol").Rows.Add(r)
        S_W(TOrd, 0) = S1
        S_W(TOrd, 1) = S2
        S_W(TOrd, 2) = S3
        S_W(TOrd, 3) = S4
        S_W(TOrd, 4) = TmpFCode
    End Sub
    Sub col_Name()
        Dim r As DataRow
        Dim T As New DataTable
        T.TableName = "Tcol"
        T.Columns.Add(New DataColumn("P_ID", GetType(Int64)))
        T.Columns.Add(New DataColumn("ColumnCode", GetType(String)))
        T.Columns.Add(New DataColumn("ColumnName", GetType(String)))
        ds_.Tables.Add(T)

        ' Field 1 uses PersonCode as both code and name, so its drop-down shows the code twice.
        ' The single quote in slot 2 makes Ckcol write its values as quoted literals.
        Col_NameDetail(1, "รหัสพนักงาน" _
        , " PNT_Person.PersonCode " _
        , " PNT_Person.PersonCode " _
        , " PNT_Person " _
        , "'" _
        , "" _
        , 1)

        ' Fields 2 to 7 take their captions from LabelT(0) to LabelT(5) and pair each PNM_Cmb code
        ' column with its NameT column.
        Col_NameDetail(2, LabelT(0) _
        , " PNM_Cmb1.Cmb1Code " _
        , " PNM_Cmb1.Cmb1NameT " _
        , "" _
        , "'" _
        , "" _
        , 2)

        Col_NameDetail(3, LabelT(1) _
                , " PNM_Cmb2.Cmb2Code " _
                , " PNM_Cmb2.Cmb2NameT " _
                , "" _
                , "'" _
                , "" _
                , 3)
        Col_NameDetail(4, LabelT(2) _
                , " PNM_Cmb3.Cmb3Code " _
                , " PNM_Cmb3.Cmb3NameT " _
                , "" _
                , "'" _
                , "" _
                , 4)
        Col_NameDetail(5, LabelT(3) _
                , " PNM_Cmb4.Cmb4Code " _
                , " PNM_Cmb4.Cmb4NameT " _
                , "" _
                , "'" _
                , "" _
                , 5)
        Col_NameDetail(6, LabelT(4) _
                , " PNM_Cmb5.Cmb5Code " _
                , " PNM_Cmb5.Cmb5NameT " _
                , "" _
                , "'" _
                , "" _
                , 6)
        Col_NameDetail(7, LabelT(5) _
               , " PNM_Cmb6.Cmb6Code " _
                , " PNM_Cmb6.Cmb6NameT " _
               , "" _
                , "'" _
               , "" _
               , 7)
        Col_NameDetail(8, "ตำแหน่ง" _
               , " PNM_Position.PositionCode " _
              , " PNM_Position.PositionNameT " _
               , "" _
              , "'" _
               , "" _
               , 8)
        Col_NameDetail(9, "ชื่อธนาคาร" _
       , " PRM_BankName.BankNameCode " _
      , " PRM_BankName.BankNameT " _
       , "" _
      , "'" _
       , "" _
       , 9)

        Col_NameDetail(10, "ประเภทพนักงาน" _
       , " PNM_EmpType.EmpTypeCode " _
      , " PNM_EmpType.EmpTypeNameT " _
       , "" _
      , "'" _
       , "" _
       , 10)

        Col_NameDetail(11, "ประเภทการจ่ายเงิน" _
       , " PRM_PayType.PayTypeID " _
      , " PRM_PayType.PayTypeNameT " _
       , "" _
      , "'" _
       , "" _
       , 11)
        Col_NameDetail(12, "กลุ่มค่าใช้จ่าย" _
     , " PRM_CostCenter.CostcenterCode " _
    , " PRM_CostCenter.CostCenterNameT " _
     , "" _
    , "'" _
     , "" _
     , 12)



        ' Drop-down 0 lists Tcol, and that list is where the user picks a field number for a
        ' filter row.
        CType(gexLoanDetail.DropDowns(0), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_, "Tcol")

    End Sub
    ''' <summary>
    ''' Adding TmpSelect and then Tcol to ds_ throws if either table already exists, so this runs
    ''' once for each ds_. P_ID counts up from 1, which makes the first row added equal to 1.
    ''' </summary>
    Sub NewTable()

        Dim T As New DataTable
        T.TableName = "TmpSelect"
        T.Columns.Add(New DataColumn("P_ID", GetType(Int64)))
        T.Columns(0).AutoIncrement = True
        T.Columns(0).AutoIncrementStep = 1
        T.Columns(0).AutoIncrementSeed = 1

        ' Col is the field number, Select1 joins a row to the previous ones, Select2 replaces the
        ' default equals operator, and Begin and End hold the compared values.
        T.Columns.Add(New DataColumn("Col", GetType(Int64)))
        T.Columns.Add(New DataColumn("Select1", GetType(String)))
        T.Columns.Add(New DataColumn("Select2", GetType(String)))
        T.Columns.Add(New DataColumn("Begin", GetType(String)))
        T.Columns.Add(New DataColumn("End", GetType(String)))


        ds_.Tables.Add(T)
        gexLoanDetail.SetDataBinding(ds_, "TmpSelect")
        col_Name()

    End Sub

    ''' <summary>
    ''' Loads value lists for the current row's field just before the drop-down of grid column 2 or
    ''' 3 opens.
    ''' </summary>
    Private Sub gexLoanDetail_DropDown(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles gexLoanDetail.DropDown

        ' Without a field number in the row's first grid column there is nothing to look up.
        If Trim(gexLoanDetail.GetValue(0) & "") = "" Then Exit Sub

        Select Case e.Column.Index
            Case 2, 3
                get_Col(gexLoanDetail.GetValue(0))
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Binds both value drop-downs to the distinct codes and names of field i, querying the
    ''' database only the first time that field is used.
    ''' </summary>
    Sub get_Col(ByVal i As Integer)
        ' The inner join keeps only persons with PRT_DataPay rows. The left joins keep those
        ' persons even when a lookup row is missing.
        Dim TmpFrom As String = "      PNT_Person INNER JOIN   " & _
                           "                           PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN" & _
                           "                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN" & _
                           "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN" & _
                           "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN" & _
                           "                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN" & _
                           "                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN" & _
                           "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN" & _
                           "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN" & _
                           "                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN" & _
                           "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN" & _
                           "                      PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN" & _
                           "                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "

        ' Narrows the values to the WhereUser condition and the current CompanyID.
        Dim TmpWhere As String = " Where  " & WhereUser & " and  pnt_person.CompanyID = " & CompanyID & " "

        If ck(i) = False Then
            ' For i = 2 this selects Distinct PNM_Cmb1.Cmb1Code as TCode and PNM_Cmb1.Cmb1NameT as
            ' Tname, ordered by Cmb1Code, into table DataLoad2.
            sqlStr = "SELECT Distinct " & S_W(i, 4) & "  as TCode ,  " & S_W(i, 0) & " as Tname FROM  " & TmpFrom & " " & TmpWhere & "   order by  " & S_W(i, 4)
            da_Table.GetDataset(ds_Table, sqlStr, "DataLoad" & i)
            ' Bindings are cleared before rebinding because both drop-downs may still point at
            ' another field's table.
            CType(gexLoanDetail.DropDowns(1), Janus.Windows.GridEX.GridEX).DataBindings.Clear()
            CType(gexLoanDetail.DropDowns(1), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)
            CType(gexLoanDetail.DropDowns(2), Janus.Windows.GridEX.GridEX).DataBindings.Clear()
            CType(gexLoanDetail.DropDowns(2), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)
            ck(i) = True
        Else
            ' The cached table is reused as it stands, so its values are not reloaded while ck(i)
            ' stays True.
            CType(gexLoanDetail.DropDowns(1), Janus.Windows.GridEX.GridEX).DataBindings.Clear()
            CType(gexLoanDetail.DropDowns(1), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)
            CType(gexLoanDetail.DropDowns(2), Janus.Windows.GridEX.GridEX).DataBindings.Clear()
            CType(gexLoanDetail.DropDowns(2), Janus.Windows.GridEX.GridEX).SetDataBinding(ds_Table, "DataLoad" & i)
        End If
    End Sub

    ''' <summary>
    ''' Example: a row with col 2 and Begin A01, then a row with Select1 "or", col 8, Begin P1 and
    ''' End P3, gives " and ( PNM_Cmb1.Cmb1Code  = 'A01' or  PNM_Position.PositionCode  Between 'P1'
    ''' And  'P3' )".
    ''' </summary>
    Function _Wh() As String
        Dim S As String = "", TxtReturn As String
        Dim dr As DataRow

        For Each dr In ds_.Tables("TmpSelect").Rows
            ' Row P_ID 1 always starts the condition again, and its Select1 is ignored.
            If dr("P_ID") = 1 Then
                TxtReturn = S_W(dr("col"), 4) & Ckcol(dr)
            ElseIf TxtReturn = "" Then
                TxtReturn = S_W(dr("col"), 4) & Ckcol(dr)
            Else
                ' An empty Select1 joins the row with "and".
                If dr("Select1") & "" = "" Then
                    TxtReturn = TxtReturn & "  and  " & S_W(dr("col"), 4) & Ckcol(dr)
                Else
                    TxtReturn = TxtReturn & " " & dr("Select1") & " " & S_W(dr("col"), 4) & Ckcol(dr)
                End If

            End If
        Next
        ' With no rows the result is "", so nothing is added to the caller's WHERE.
        If TxtReturn <> "" Then S = " and ( " & TxtReturn & " )"
        Return S
    End Function

    ''' <summary>
    ''' Builds the comparison for one row, wrapping each value in the field's delimiter from S_W
    ''' slot 2.
    ''' </summary>
    Function Ckcol(ByVal dr As DataRow) As String
        ' A range needs both Begin and End. An End without a Begin falls to the single-value
        ' branch, which compares against an empty Begin.
        If dr("Begin") & "" <> "" And dr("End") & "" <> "" Then
            Ckcol = " Between " & S_W(dr("col"), 2) & LiteralText(dr("Begin"), S_W(dr("col"), 2)) & S_W(dr("col"), 2) & " And  " & S_W(dr("col"), 2) & LiteralText(dr("End"), S_W(dr("col"), 2)) & S_W(dr("col"), 2)
        Else
            ' When Select2 is filled, its text is used as the operator in place of " = ".
            If dr("Select2") & "" = "" Then
                Ckcol = " = " & S_W(dr("col"), 2) & LiteralText(dr("Begin"), S_W(dr("col"), 2)) & S_W(dr("col"), 2)
                CkGroup = dr("Begin") & ""
            Else
                Ckcol = dr("Select2") & " " & S_W(dr("col"), 2) & LiteralText(dr("Begin"), S_W(dr("col"), 2)) & S_W(dr("col"), 2)
                CkGroup = dr("Begin") & ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Doubles every delimiter inside the value, so O'Neil with "'" becomes O''Neil. Null becomes
    ''' an empty string, and an empty delimiter leaves the text unchanged.
    ''' </summary>
    Private Function LiteralText(ByVal value As Object, ByVal delim As String) As String
        Dim s As String = value & ""
        If delim <> "" Then s = s.Replace(delim, delim & delim)
        Return s
    End Function
    ''' <summary>
    ''' Fills the group-report combo and selects the ID_GroupReport of the first row.
    ''' </summary>
    Sub Load_DataSelect()

        LoadTableMaster.PRM_GroupReport(ds_Table, da_Table)
        mcc_GroupReport.SetDataBinding(ds_Table, "PRM_GroupReport")
        ' With no group-report rows, Rows(0) throws, and the combo is left without a value.
        Try
            mcc_GroupReport.Value = ds_Table.Tables("PRM_GroupReport").Rows(0)("ID_GroupReport")
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Lists every pay period in both period combos. For the tyt customer it also shows the periods
    ''' in GridEX3.
    ''' </summary>
    Private Sub Period()
        Dim i As Integer = 0
        ComboPayroll.GetPeriod(ds, da)

        For i = 0 To ds.Tables("Period").Rows.Count - 1
            ' Both combos are inserted at the same index, so a period sits at the same position in
            ' each.
            ccmPeriod.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
            cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i)("SetPeriodPeriod"))
        Next

        ' Because of Option Compare Text, "TYT" and "tyt" both match here.
        If ChkCust = "tyt" Then
            ComboPayroll.GetPeriod(dsPP, daPP)
            GridEX3.DataSource = dsPP.Tables("Period")
        End If

    End Sub
    Private Sub LoadLoanType()
        sqlStr = "Select * from WFM_Loan Order by Loan_Code"
        Try
            ' On the first call the table does not exist yet, so Tables returns Nothing and the
            ' resulting exception is swallowed. Later calls clear the table before it is reloaded.
            ds.Tables("LoanType").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "LoanType")

        mccLoanType.SetDataBinding(ds, "LoanType")

    End Sub
    ''' <summary>
    ''' Reloads the whole Evm_Year table into mccYear, using the same clear-then-fill pattern as
    ''' LoadLoanType.
    ''' </summary>
    Public Sub Evm_Year()
        Try
            ds.Tables("Evm_Year").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " select * from Evm_Year"
        da.GetDataset(ds, sqlStr, "Evm_Year")
        mccYear.SetDataBinding(ds, "Evm_Year")
    End Sub
    ''' <summary>
    ''' Reloads the whole Evm_Month table into mccMountEvp.
    ''' </summary>
    Public Sub Evm_Month()
        Try
            ds.Tables("Evm_Month").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " select * from Evm_Month"
        da.GetDataset(ds, sqlStr, "Evm_Month")
        mccMountEvp.SetDataBinding(ds, "Evm_Month")
    End Sub
    ''' <summary>
    ''' Loads only the set_id, set_name, DateF and DateE columns into mccEvolution.
    ''' </summary>
    Public Sub Evm_SetEvolution()
        Try
            ds.Tables("Evm_setevolution").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " select set_id,set_name,DateF,DateE from Evm_setevolution"
        da.GetDataset(ds, sqlStr, "Evm_setevolution")
        mccEvolution.SetDataBinding(ds, "Evm_setevolution")

    End Sub
    ''' <summary>
    ''' Distinct gives each mev_no once. This query goes through sql, not sqlStr.
    ''' </summary>
    Public Sub Getmev_no()
        Try
            ds.Tables("Getmev_no").Clear()
        Catch ex As Exception

        End Try
        sql = " select distinct mev_no from EVP_MainEvolution "
        da.GetDataset(ds, sql, "Getmev_no")
        mccMev_No.SetDataBinding(ds, "Getmev_no")
    End Sub
End Class
