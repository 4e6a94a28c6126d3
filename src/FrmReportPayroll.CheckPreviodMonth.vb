' Sums the PF and company PF amounts stored for the month before the selected pay month, for this
' company and the branch in mccBankName, and returns them, with a year-month key, through ByRef
' arguments.
Option Compare Text
Option Strict Off
Option Explicit On
Imports TA.Helper
Imports Utility
Partial Public Class FrmReportPayroll
    Inherits System.Windows.Forms.Form

    Private Sub CheckPreviodMonth(ByRef PFPreviod As Double, ByRef PF_ComPreviod As Double, ByRef Previod As String)
        Dim mtMonth, mtYear As String
        mtYear = ccmYear.Value.Year
        mtMonth = Trim(mccMonth.Value - 1).PadLeft(2, "0")


        ' Month 1 gives "00", which converts to 0 here, so the year drops by one and the month
        ' becomes 12.
        If mtMonth = 0 Then
            mtYear = mtYear - 1
            mtMonth = "12"
            Previod = mtYear & mtMonth
        Else
            Previod = mtYear & mtMonth
        End If
        sqlStr = "  select Sum(Amount_PF) as PFPreviod,Sum(Amount_PF_Com) as PF_ComPreviod from PRT_TmpPF_MFC where CompanyID  =" & CompanyID & " and  TmpPF_PayMonth='" & mtMonth & "'  and TmpPF_PayYear='" & mtYear & "'  and BranchPFID ='" & Replace(Trim(mccBankName.Text), "'", "''") & "'"

        Try
            ' Clears earlier results; throws, and is ignored, before the table first exists.
            ds.Tables("CheckPreviodMonth").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "CheckPreviodMonth")
        If ds.Tables("CheckPreviodMonth").Rows.Count <> 0 Then
            ' Appending "" makes a null sum read as 0 through Val.
            PFPreviod = Val(ds.Tables("CheckPreviodMonth").Rows(0).Item("PFPreviod") & "")
            PF_ComPreviod = Val(ds.Tables("CheckPreviodMonth").Rows(0).Item("PF_ComPreviod") & "")
        End If

    End Sub
End Class
