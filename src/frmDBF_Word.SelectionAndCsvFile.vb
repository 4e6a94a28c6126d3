' Loads the employee and group lookups behind the start and end range pickers, rebinds the first
' group pickers to whichever group level is chosen, and writes the heading row of an employee CSV
' under C:\Lanvavia that is deleted when the form closes. Load_DataSelect must run before a group
' is chosen, because the CloseUp handler binds to the CM1–CM6 tables it puts in the shared
' ds_Table. openfile writes one heading line and then closes the file.
Option Compare Text
#Region "#Import Namespace#"
Imports Janus.Windows.GridEX
Imports System.Windows.Forms
Imports System.IO
Imports Janus.Windows.GridEX.EditControls

#End Region


Partial Public Class frmDBF_Word
    Inherits System.Windows.Forms.Form

#Region "#Database#"
    ''' <summary>
    ''' Every query result is stored here under its own table name, and the combo controls bind to
    ''' those names.
    ''' </summary>
    Dim ds_Table As New DataSet
    Dim da_Table As New Mydata(adoConn)
    Dim LoadTableMaster As ConnLoadTableMaster

    Dim SumSalaryAndWelfare As Double
    Dim OtherWelfare As Double
    Dim Total As Double
    Dim TotalText As String
    Dim ResignDate As String

#End Region


#Region "#Load Master#"

    ''' <summary>
    ''' Reloads every lookup, applying the same L_Wh filter to each query, so it can be called again
    ''' to refresh the pickers.
    ''' </summary>
    Sub Load_DataSelect()

        'ลบค่า Combobox Data before load data again
        Try
            ' On the first load the table does not exist yet, so the indexer returns Nothing and
            ' Clear throws; the empty Catch swallows that and Reset is skipped. On later loads the
            ' table is emptied before it is filled again.
            ds_Table.Tables("Rdb_IDEmp").Clear()
            Reset()
        Catch ex As Exception
        End Try
        'Table Master Employees
        sqlStr = "SELECT PNT_Person.PersonID ,PNT_Person.PersonCode  " & LoadSQLPayroll.sqlForm _
                 & L_Wh & "  Order by PNT_Person.PersonCode"
        da_Table.GetDataset(ds_Table, sqlStr, "Rdb_IDEmp")

        ' The start and end pickers share one table, so both list the same codes in PersonCode
        ' order.
        mccS_Emp.SetDataBinding(ds_Table, "Rdb_IDEmp")
        mccE_Emp.SetDataBinding(ds_Table, "Rdb_IDEmp")

        'Table NameGroup
        Try
            ds_Table.Tables("CM1").Clear()
            Reset()
        Catch ex As Exception
        End Try
        ' Each group level N gets its own table named CMN; the group picker's value is later
        ' turned into this name.
        sqlStr = LoadSQLPayroll.sqlDistinctCm1 + L_Wh
        da_Table.GetDataset(ds_Table, sqlStr, "CM1")

        Try
            ds_Table.Tables("CM2").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlDistinctCm2 + L_Wh
        da_Table.GetDataset(ds_Table, sqlStr, "CM2")

        Try
            ds_Table.Tables("CM3").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlDistinctCm3 + L_Wh
        da_Table.GetDataset(ds_Table, sqlStr, "CM3")

        Try
            ds_Table.Tables("CM4").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlDistinctCm4 + L_Wh
        da_Table.GetDataset(ds_Table, sqlStr, "CM4")

        Try
            ds_Table.Tables("CM5").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlDistinctCm5 + L_Wh
        da_Table.GetDataset(ds_Table, sqlStr, "CM5")

        Try
            ds_Table.Tables("CM6").Clear()
            Reset()
        Catch ex As Exception
        End Try
        sqlStr = LoadSQLPayroll.sqlDistinctCm6 + L_Wh
        da_Table.GetDataset(ds_Table, sqlStr, "CM6")


        LoadTableMaster.TAM_SelectGroup(ds_Table)
        mcc_SelectGroup.SetDataBinding(ds_Table, "TAM_SelectGroup")


    End Sub

#End Region

    ''' <summary>
    ''' A missing or locked file is ignored, so the form still closes.
    ''' </summary>
    Private Sub frmDBF_Word_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Try
            File.Delete("C:\Lanvavia\tmp.doc")
        Catch ex As Exception

        End Try
        Try
            File.Delete("C:\LanvaVia\Emp.CSV")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub mcc_SelectGroup_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles mcc_SelectGroup.CloseUp

        ' The first group option is checked even when nothing was picked.
        rdb_Cm1.Checked = True

        If mcc_SelectGroup.Text = "" Then
            Exit Sub
        End If

        ' The picked value becomes the table name. For example, 3 binds both Cm1 pickers to CM3.
        ' The old text and bindings are cleared first so no entry from the previous level remains.
        If mcc_SelectGroup.Value > 0 Then
            mccS_Cm1.Text = ""
            mccE_Cm1.Text = ""

            mccS_Cm1.DataBindings.Clear()
            mccE_Cm1.DataBindings.Clear()

            mccS_Cm1.SetDataBinding(ds_Table, "CM" & mcc_SelectGroup.Value)
            mccE_Cm1.SetDataBinding(ds_Table, "CM" & mcc_SelectGroup.Value)

        End If


    End Sub

    Sub openfile()
        Try
            ' MkDir throws when the folder already exists, and that is ignored.
            FileSystem.MkDir("C:\Lanvavia")
        Catch ex As Exception

        End Try
        Try
            File.Delete("C:\Lanvavia\Emp.CSV")
        Catch ex As Exception

        End Try

        ' FileShare.Read lets other programs read the file while it is being written.
        file1 = New FileStream("C:\Lanvavia\Emp.CSV", FileMode.Create, FileAccess.Write, FileShare.Read)
        W1 = New StreamWriter(file1)
        ' Option Compare Text makes this check ignore case. Other customers get the heading the Load
        ' writes, without the allowance, total and resign columns.
        If ChkCust = "obnedor" Then
            W1.WriteLine("InitialT,PositionNameT,Cmb1NameT,Cmb2NameT,Cmb3NameT,Cmb4NameT,Cmb5NameT,Cmb6NameT,PersonCardID,FnameT,LnameT,ID_Emp,salary,salaryText" & _
                         ",CurrentAddress,CurrentBuilding,CurrentSoi,CurrentRoad,District,Amphur,ProveName,CardAddress,CardBuilding,CardSoi,CardRoad,CardDistrict,CardAmphur,CardProveName,StartDate,PassDate,InitialE,FNameE,LNameE," & _
                         "Cmb1NameE,Cmb2NameE,Cmb3NameE,Cmb4NameE,Cmb5NameE,Cmb6NameE,PositionNameE,DateEnd,IdentityID,BirthDate,PFDatestart,Work_Age,Age,TypeProcessSalary,SumSalaryAndWelfare,OtherWelfare,Total,TotalText,ResignDate,Company_NameT,Company_NameE")
        Else
            W1.WriteLine("InitialT,PositionNameT,Cmb1NameT,Cmb2NameT,Cmb3NameT,Cmb4NameT,Cmb5NameT,Cmb6NameT,PersonCardID,FnameT,LnameT,ID_Emp,salary,salaryText,CurrentAddress,CurrentBuilding,CurrentSoi,CurrentRoad,District,Amphur,ProveName,CardAddress,CardBuilding,CardSoi,CardRoad,CardDistrict,CardAmphur,CardProveName,StartDate,PassDate,InitialE,FNameE,LNameE,Cmb1NameE,Cmb2NameE,Cmb3NameE,Cmb4NameE,Cmb5NameE,Cmb6NameE,PositionNameE,DateEnd,IdentityID,BirthDate,PFDatestart,Work_Age,Age,TypeProcessSalary,Company_NameT,Company_NameE")
        End If
        ' Closing the writer flushes the heading, so the file holds only this one line.
        W1.Close()
        file1.Close()
    End Sub
End Class
