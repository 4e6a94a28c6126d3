' Fills named tables in a caller's DataSet with lookup lists. Some lists are built in code, such
' as labels, month names, period numbers, years and query operators. The rest are copied from the
' database table of the same name through the late-bound GetDataset method of da_Table. Every
' function first tries to clear its target table, ignoring the error raised when the table is
' absent, then calls FileSystem.Reset, refills the table and returns the same DataSet it was
' given. The functions rely on shared values: sqlStr, LabelT (after GetLabelName), CompanyID,
' Lang, ChkCust and the program-type flags. Option Compare Text makes the string tests on Lang and
' ChkCust case-insensitive.
Option Compare Text

Public Class ConnLoadTableMaster

#Region "Define 1.ADM_GroupUser, 2.PNM_Province"

    ''' <summary>
    ''' Builds six rows numbered 1 to 6 whose text comes from the first six entries of LabelT. When
    ''' the DataSet already holds a TAM_SelectGroup table, the new dt is thrown away and rows go
    ''' into the existing table, so that table must already have ID and P_Name columns.
    ''' </summary>
    Shared Function TAM_SelectGroup(ByVal ds_Table As DataSet) As DataSet
        Dim dtr As DataRow
        Dim dt As New DataTable

        ' GetLabelName must run before P_Name is built, so the array picks up the current LabelT
        ' values rather than whatever a previous call left there.
        Call GetLabelName()

        Dim P_Name() As String = {LabelT(0), LabelT(1), LabelT(2), LabelT(3), LabelT(4), LabelT(5)}

        ' Create a new table with append column  
        dt.TableName = "TAM_SelectGroup"
        dt.Columns.Add(New DataColumn("ID", GetType(Integer)))
        dt.Columns.Add(New DataColumn("P_Name", GetType(String)))

        ' The table is added only once. A second call on the same DataSet reuses the table
        ' named TAM_SelectGroup that already exists.
        If Not ds_Table.Tables.Contains("TAM_SelectGroup") Then ds_Table.Tables.Add(dt)

        ' Clear and FileSystem.Reset share one Try, so if Clear throws, Reset is skipped as well.
        ' FileSystem.Reset closes every file opened through the Visual Basic FileOpen functions,
        ' not just files tied to this table.
        Try

            'Delete All Data on Dataset
            ds_Table.Tables("TAM_SelectGroup").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        ' Row i takes P_Name(i - 1). For example, ID 3 gets LabelT(2).
        For i As Integer = 1 To 6

            dtr = ds_Table.Tables("TAM_SelectGroup").NewRow()

            dtr("ID") = i
            dtr("P_Name") = P_Name(i - 1)


            'Add row to the datatable  
            ds_Table.Tables("TAM_SelectGroup").Rows.Add(dtr)

        Next
        Return ds_Table
    End Function


    ''' <summary>
    ''' Clearing first keeps rows from a previous load from being kept alongside the new ones. On a
    ''' first call the table may not exist yet, so Clear throws and the error is ignored. Because
    ''' da_Table is typed Object, GetDataset is resolved at run time, and an object without that
    ''' method fails only when the call is made.
    ''' </summary>
    Shared Function ADM_GroupUser(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            'Delete All Data on Dataset
            ds_Table.Tables("ADM_GroupUser").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        ' sqlStr is shared, so after this call it still holds this query until another function
        ' overwrites it.
        sqlStr = "select *  from ADM_GroupUser"
        da_Table.GetDataset(ds_Table, sqlStr, "ADM_GroupUser")

        Return ds_Table
    End Function

    ''' <summary>
    ''' Same clear-then-load sequence as ADM_GroupUser, applied to PNM_Province.
    ''' </summary>
    Shared Function PNM_Province(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PNM_Province").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        sqlStr = "select *  from PNM_Province"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Province")

        Return ds_Table
    End Function

    ''' <summary>
    ''' Same sequence for PNM_Amphur; the target table name and the source table name are the same
    ''' string.
    ''' </summary>
    Shared Function PNM_Amphur(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PNM_Amphur").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        sqlStr = "select *  from PNM_Amphur"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Amphur")

        Return ds_Table
    End Function

    ''' <summary>
    ''' Same sequence for PNM_District.
    ''' </summary>
    Shared Function PNM_District(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PNM_District").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        sqlStr = "select *  from PNM_District"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_District")

        Return ds_Table
    End Function


    ''' <summary>
    ''' PNM_Cmb1 through PNM_Cmb6 all repeat this sequence, each loading every row of its own table
    ''' into a DataSet table of the same name.
    ''' </summary>
    Shared Function PNM_Cmb1(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PNM_Cmb1").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        sqlStr = "select *  from PNM_Cmb1"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb1")

        Return ds_Table
    End Function

    Shared Function PNM_Cmb2(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PNM_Cmb2").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        sqlStr = "select *  from PNM_Cmb2"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb2")

        Return ds_Table
    End Function

    Shared Function PNM_Cmb3(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PNM_Cmb3").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        sqlStr = "select *  from PNM_Cmb3"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb3")

        Return ds_Table
    End Function

    Shared Function PNM_Cmb4(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PNM_Cmb4").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        sqlStr = "select *  from PNM_Cmb4"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb4")

        Return ds_Table
    End Function

    Shared Function PNM_Cmb5(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PNM_Cmb5").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        sqlStr = "select *  from PNM_Cmb5"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb5")

        Return ds_Table
    End Function

    ''' <summary>
    ''' Last of the six combo loaders; like the others, it applies no filter or ordering.
    ''' </summary>
    Shared Function PNM_Cmb6(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PNM_Cmb6").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        sqlStr = "select *  from PNM_Cmb6"
        da_Table.GetDataset(ds_Table, sqlStr, "PNM_Cmb6")

        Return ds_Table
    End Function
#End Region

#Region "Other Table"
    ''' <summary>
    ''' Loads the report groups for the current CompanyID, then fills P_Name on each row with one
    ''' readable line built from the Group1, Group2 and Group3 columns.
    ''' </summary>
    Shared Function PRM_GroupReport(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Dim dtr As DataRow
        Dim dt As New DataTable
        Dim sp(), P_Name() As String

        ' Create a new table with append column 
        Try
            dt.TableName = "PRM_GroupReport"
            dt.Columns.Add(New DataColumn("P_Name", GetType(String)))
            ' When the table already exists, Add throws and the catch below swallows it, so the
            ' existing table and its columns stay in place.
            ds_Table.Tables.Add(dt)
        Catch ex As Exception

        End Try

        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PRM_GroupReport").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        ' CompanyID is joined into the SQL text directly, so it must hold a bare numeric value for
        ' the WHERE clause to parse.
        sqlStr = "Select PRM_GroupReport.* " _
        & "From PRM_GroupReport" _
        & " Where ID_Company=" & CompanyID

        da_Table.GetDataset(ds_Table, sqlStr, "PRM_GroupReport")

        ' Four slots are used: index 0 holds the combined text and indexes 1 to 3 hold the path
        ' built for each group.
        ReDim P_Name(3)
        For Each dtr In ds_Table.Tables("PRM_GroupReport").Rows

            ' Each group column holds comma-separated items. Each item is passed through getStr
            ' and the results are joined with " -> ", so "a,b" becomes getStr(a) -> getStr(b).
            sp = Split(dtr("Group1"), ",")
            P_Name(0) = ""

            ''ตรวจสอบระดับชั้นต่างๆหากว่างให้ทำการสร้างค่าให้ 
            P_Name(1) = ""
            For i = 0 To sp.Length - 1

                ' The test is on the text built so far, not on the loop index. If getStr returns
                ' "" for the first item, the next item starts the path without a leading arrow.
                If P_Name(1) = "" Then
                    P_Name(1) = getStr(sp(i))
                Else
                    P_Name(1) = P_Name(1) & " -> " & getStr(sp(i))
                End If
            Next
            If Not P_Name(1) = "" Then P_Name(0) = "1. " & P_Name(1)

            sp = Split(dtr("Group2"), ",")
            P_Name(2) = ""
            For i = 0 To sp.Length - 1

                If P_Name(2) = "" Then
                    P_Name(2) = getStr(sp(i))
                Else
                    P_Name(2) = P_Name(2) & " -> " & getStr(sp(i))
                End If
            Next
            ' Later groups are appended after "   || n. ". For example, with two non-empty groups
            ' the result is "1. x -> y   || 2. z". If Group1 is empty, the text starts with the
            ' separator.
            If Not P_Name(2) = "" Then P_Name(0) = P_Name(0) & "   || 2. " & P_Name(2)


            sp = Split(dtr("Group3"), ",")
            P_Name(3) = ""
            For i = 0 To sp.Length - 1

                If P_Name(3) = "" Then
                    P_Name(3) = getStr(sp(i))
                Else
                    P_Name(3) = P_Name(3) & " -> " & getStr(sp(i))
                End If
            Next
            If Not P_Name(3) = "" Then P_Name(0) = P_Name(0) & "   || 3. " & P_Name(3)


            ' The text is written back into the same row that was read, so the loaded table itself
            ' carries the display column.
            dtr("P_Name") = P_Name(0)

        Next

        Return ds_Table

    End Function

    ''' <summary>
    ''' Builds 12 rows where ID i holds the name of month i, so ID 1 is the first month. Lang "T" or
    ''' "t" selects the Thai names; any other value selects English.
    ''' </summary>
    Shared Function PRM_Month(ByVal ds_Table As DataSet) As DataSet
        Dim dtr As DataRow
        Dim dt As New DataTable
        Dim P_Name1() As String = {"มกราคม", "กุมภาพันธ์", "มีนาคม", "เมษายน", "พฤษภาคม", "มิถุนายน", _
        "กรกฏาคม", "สิงหาคม", "กันยายน", "ตุลาคม", "พฤศจิกายน", "ธันวาคม"}

        Dim P_Name2() As String = {"January", "February", "March", "April", "May", "June", _
        "July", "August", "September", "October", "November", "December"}

        Dim P_Name() As String

        If Lang = "T" Then
            P_Name = P_Name1
        Else
            P_Name = P_Name2
        End If

        ' Create a new table with append column 
        dt.TableName = "PRM_Month"
        dt.Columns.Add(New DataColumn("ID", GetType(Integer)))
        dt.Columns.Add(New DataColumn("M_Name", GetType(String)))

        ' As in TAM_SelectGroup, an existing PRM_Month table is reused and the new dt is
        ' discarded.
        If Not ds_Table.Tables.Contains("PRM_Month") Then ds_Table.Tables.Add(dt)

        Try

            'Delete All Data on Dataset
            ds_Table.Tables("PRM_Month").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        For i As Integer = 1 To 12

            dtr = ds_Table.Tables("PRM_Month").NewRow()

            dtr("ID") = i
            dtr("M_Name") = P_Name(i - 1)

            'Add row to the datatable  
            ds_Table.Tables("PRM_Month").Rows.Add(dtr)

        Next
        Return ds_Table
    End Function

    Shared Function PRM_AllowanceSection(ByVal ds_Table As DataSet, ByVal da_Table As Object) As DataSet
        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PRM_AllowanceSection").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        sqlStr = "select *  from PRM_AllowanceSection order by IDAllwSect"
        da_Table.GetDataset(ds_Table, sqlStr, "PRM_AllowanceSection")

        Return ds_Table
    End Function

    ''' <summary>
    ''' Fills SP_Name with period numbers starting at 11. The branch order matters.
    ''' Ck_TypeProgram_Eco = 2 with ChkCust "jumbo" gives 11 to 19. The same flag without jumbo
    ''' falls into the second branch and gives only 11 to 13.
    ''' </summary>
    Shared Function PRM_PeriodSP(ByVal ds_Table As DataSet) As DataSet
        Dim dtr As DataRow
        Dim dt As New DataTable
        Dim P_Name() As String

        ' Create a new table with append column 
        dt.TableName = "PRM_PeriodSP"
        dt.Columns.Add(New DataColumn("SP_Name", GetType(String)))

        If Not ds_Table.Tables.Contains("PRM_PeriodSP") Then ds_Table.Tables.Add(dt)

        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PRM_PeriodSP").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()
        Catch ex As Exception

        End Try

        ' And and Or here evaluate both sides, which is harmless because every operand is a plain
        ' comparison.
        If Ck_TypeProgram_Eco = 2 And ChkCust = "jumbo" Then

            For i As Integer = 11 To 19
                dtr = ds_Table.Tables("PRM_PeriodSP").NewRow()
                ' The Integer is stored as text in a String column, so the row holds "11", not 11.
                dtr("SP_Name") = i

                'Add row to the datatable  
                ds_Table.Tables("PRM_PeriodSP").Rows.Add(dtr)
            Next
            Return ds_Table

        ElseIf Type_CaseProgram3HR = 1 Or Type_CaseProgram3HR = 2 Or Ck_TypeProgram_Eco = 2 Then

            For i As Integer = 11 To 13
                dtr = ds_Table.Tables("PRM_PeriodSP").NewRow()
                dtr("SP_Name") = i

                'Add row to the datatable  
                ds_Table.Tables("PRM_PeriodSP").Rows.Add(dtr)
            Next
            Return ds_Table
        ElseIf Ck_TypeProgram_Eco = 3 Then           ''eco Thai

            ' Only one row, 11, is added in this branch.
            dtr = ds_Table.Tables("PRM_PeriodSP").NewRow()
            dtr("SP_Name") = 11     ''เพื่อให้รู้เป็นบันทึกการ จ่าย รอบที่ 1

            'Add row to the datatable  
            ds_Table.Tables("PRM_PeriodSP").Rows.Add(dtr)

            Return ds_Table
        ElseIf ChkCust = "prilato" Then
            ' Adds thirty rows, 11 through 40.
            For i As Integer = 11 To 40
                dtr = ds_Table.Tables("PRM_PeriodSP").NewRow()
                dtr("SP_Name") = i

                'Add row to the datatable  
                ds_Table.Tables("PRM_PeriodSP").Rows.Add(dtr)
            Next
            Return ds_Table
        Else
            ' The default branch gives nine rows, 11 through 19, the same as the jumbo case.
            For i As Integer = 11 To 19
                dtr = ds_Table.Tables("PRM_PeriodSP").NewRow()
                dtr("SP_Name") = i

                'Add row to the datatable  
                ds_Table.Tables("PRM_PeriodSP").Rows.Add(dtr)
            Next
            Return ds_Table
        End If

    End Function

    ''' <summary>
    ''' Builds ten Gregorian years for the current date's year Y: the rows run from Y - 1 through Y
    ''' + 8.
    ''' </summary>
    Shared Function PRM_Year(ByVal ds_Table As DataSet) As DataSet
        Dim dtr As DataRow
        Dim dt As New DataTable
        Dim startY As Integer

        ' Create a new table with append column 
        dt.TableName = "PRM_Year"
        dt.Columns.Add(New DataColumn("Y_Name", GetType(String)))
        If Not ds_Table.Tables.Contains("PRM_Year") Then ds_Table.Tables.Add(dt)

        Try
            'Delete All Data on Dataset
            ds_Table.Tables("PRM_Year").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()
        Catch ex As Exception

        End Try

        startY = DateAndTime.Year(Now())

        ' A year above 2500 is taken as a Buddhist Era year from the system calendar and moved
        ' back by 543 to Gregorian. The subtraction of 2 combined with a loop starting at 1 puts
        ' the first row one year before the current year.
        If startY > 2500 Then startY = startY - 543
        startY = startY - 2

        For i As Integer = 1 To 10

            dtr = ds_Table.Tables("PRM_Year").NewRow()
            ' Integer arithmetic is stored into a String column, so years appear as text.
            dtr("Y_Name") = startY + i
            ds_Table.Tables("PRM_Year").Rows.Add(dtr)

        Next

        Return ds_Table
    End Function

    ''' <summary>
    ''' Lists ten query operators with IDs 1 to 10. ID i holds P_Name(i - 1), so "=" is 1 and "(  )"
    ''' is 10.
    ''' </summary>
    Shared Function Func_Case(ByVal ds_Table As DataSet) As DataSet
        Dim dtr As DataRow
        Dim dt As New DataTable
        Dim P_Name() As String = {"=", ">", "<", "<>", "OR", "AND", "BETWEEN", "IN", "NOT IN", "(  )"}

        ' Create a new table with append column  
        dt.TableName = "Func_Case"
        dt.Columns.Add(New DataColumn("ID", GetType(Integer)))
        dt.Columns.Add(New DataColumn("P_Name", GetType(String)))

        ' An existing Func_Case table is reused, so the rows below are written into whatever
        ' columns that table already has.
        If Not ds_Table.Tables.Contains("Func_Case") Then ds_Table.Tables.Add(dt)

        Try
            'Delete All Data on Dataset
            ds_Table.Tables("Func_Case").Clear()
            ''Pack Field datebase file 
            FileSystem.Reset()

        Catch ex As Exception

        End Try

        ' The bound 10 matches the length of P_Name. Adding an operator to the array without
        ' raising this bound leaves the new entry out of the table.
        For i As Integer = 1 To 10

            dtr = ds_Table.Tables("Func_Case").NewRow()

            dtr("ID") = i
            dtr("P_Name") = P_Name(i - 1)

            'Add row to the datatable  
            ds_Table.Tables("Func_Case").Rows.Add(dtr)

        Next
        Return ds_Table
    End Function

#End Region

End Class
