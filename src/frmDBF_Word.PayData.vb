' Loads one person's payroll data into named tables of the shared dataset ds_Table for this form.
' Each loader clears its table, builds a SQL string for the given person ID, and fills the table
' through da_Table.GetDataset. AllowOther and SumSalary also filter by CompanyID. ckDate stores
' the selected year and month in TYY and TMM, and returns a filtered view of SumSalary. AllowOther
' reads TYY, so ckDate must have run first or the year filter gets an empty value.
Imports System
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CrystalDecisions.Shared
Imports System.Data
Imports Janus.Windows.GridEX
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmDBF_Word
    Inherits System.Windows.Forms.Form
#Region "Dataset"

    Dim TYY As String
    Dim TMM As String
#End Region

    Public Function ckDate(ByVal M As String, ByVal Y As String) As DataView
        TYY = Trim(cmbYear.Text)
        ' SelectedIndex is zero-based, so the third month gives 2+1 = 3, which pads to "03". With
        ' no selection it gives -1+1, which becomes "00".
        TMM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        Dim dtv As New DataView(ds_Table.Tables("SumSalary"))
        With dtv
            ' The filter compares text, so M and Y must match the stored strings exactly, for
            ' example "03" and not "3".
            .RowFilter = " Amountmonth = '" & M & "'" & " and AmountYear = '" & Y & "' "
        End With
        Return dtv

    End Function
    Public Sub SumSalary(ByVal P As Integer)
        Try
            ' The empty Catch lets the first call go on when the table is not yet in the dataset.
            ds_Table.Tables("SumSalary").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "  SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                 " PRT_IncomePosition.IncomeAuto, " & _
                 " PRT_IncomePosition.AmountMoney, " & _
                 " PRT_IncomePosition.PeriodTotal  "

        sqlStr &= " FROM  " & _
                   " PNT_Person "
        sqlStr &= " INNER JOIN " & _
                 "  PRT_IncomePosition ON PNT_Person.PositionID = PRT_IncomePosition.PositionID "
        sqlStr &= " INNER JOIN " & _
                 "  PR_ConfigIncome ON PRT_IncomePosition.IncomeAuto = PR_ConfigIncome.IncomeAuto "
        sqlStr &= " WHERE    " & _
                " (PR_ConfigIncome.IncomeType = 'A') "
        sqlStr &= " AND (PR_ConfigIncome.IncomeCodeFix = '1') AND (PR_ConfigIncome.IncomeFix = 1) "
        sqlStr &= " and  PR_ConfigIncome.incomeshow='1'  and PR_ConfigIncome.Id_company = " & CompanyID & ""
        sqlStr &= " and PNT_Person.PersonID = " & P & " "
        ' Grouping on every selected column collapses identical rows into one.
        sqlStr &= " group by PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT, " & _
                 " PRT_IncomePosition.IncomeAuto, " & _
                 " PRT_IncomePosition.AmountMoney, " & _
                 " PRT_IncomePosition.PeriodTotal "
        da_Table.GetDataset(ds_Table, sqlStr, "SumSalary")


    End Sub
    Public Sub AllowOther(ByVal P As Integer)
        Try
            ds_Table.Tables("AllowOther").Clear()
        Catch ex As Exception
        End Try

        sqlStr = "  SELECT     PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT,PRT_Payment.PayPeriod,PRT_Payment.PayMonth,PRT_Payment.PayYear, SUM(PRT_Payment.Amount) AS Amount"
        sqlStr &= " FROM         PR_ConfigIncome RIGHT OUTER JOIN"
        sqlStr &= "  PRT_Payment ON PR_ConfigIncome.IncomeAuto = PRT_Payment.IncomeAuto RIGHT OUTER JOIN"
        sqlStr &= "   PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID"
        ' These conditions test PR_ConfigIncome and PRT_Payment columns. A person with no matching
        ' payment therefore returns no rows.
        sqlStr &= " WHERE     (PR_ConfigIncome.IncomeType = 'A') AND (PR_ConfigIncome.IncomeShow = '1') AND (PR_ConfigIncome.ID_Company = " & CompanyID & ") AND (PNT_Person.PersonID = " & P & ") AND "
        ' Doubling quotes keeps the year text inside the SQL literal. The year before is read too,
        ' for a look-back that steps back past January.
        sqlStr &= "   (PRT_Payment.PayYear IN ('" & Replace(TYY, "'", "''") & "', '" & (Val(TYY) - 1) & "')) AND (PR_ConfigIncome.IncomeFix = 0) AND (PRT_Payment.IncomeAuto <> 'A1')"
        ' Amounts are summed per period, month and year. Each row is one pay-period total for the
        ' person.
        sqlStr &= " GROUP BY PNT_Person.PersonID, PNT_Person.PersonCode, PNT_Person.FnameT, PNT_Person.LnameT,PRT_Payment.PayPeriod,PRT_Payment.PayMonth,PRT_Payment.PayYear"
        da_Table.GetDataset(ds_Table, sqlStr, "AllowOther")

    End Sub
    Public Sub FindResignDate(ByVal P As Integer)

        Try
            ds_Table.Tables("PNT_Resign").Clear()
        Catch ex As Exception
        End Try
        sqlStr = " select PersonID,ResignDate" & _
                 " from PNT_Resign" & _
                 " where PersonID = " & P & ""
        ' If the person has no resign record, the table stays empty.
        da_Table.GetDataset(ds_Table, sqlStr, "PNT_Resign")
    End Sub


End Class
