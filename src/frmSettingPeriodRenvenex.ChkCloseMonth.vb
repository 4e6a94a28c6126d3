' Checks whether the chosen year, month and period for the current company already have a row in
' PRT_ClosePeriod, first requiring all three combo boxes to be filled; Option Compare Text makes
' the string comparisons case-insensitive.
Option Compare Text
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Partial Public Class frmSettingPeriodRenvenex
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnDel As System.Windows.Forms.Button

    Function ChkCloseMonth() As Boolean

        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If cmbPeriod.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.งวด & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        TYY = Trim$(cmbYear.Text)
        ' The month comes from the list position rather than the text, so index 0 gives "01" and
        ' index 11 gives "12"; list order must match month numbering.
        TMM = Trim$(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")

        ' A period such as "3" is padded to "03".
        TPP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        ' Quotes in year and period are doubled before being spliced in; month needs none because
        ' it is built from a number.
        sqlStr = "select * from PRT_ClosePeriod where yr = '" & Replace(TYY, "'", "''") & "' and mm = '" & TMM & "' and pp = '" & Replace(TPP, "'", "''") & "' and companyid = " & CompanyID & " "
        Try
            ' Clearing drops rows from an earlier check; any exception here, such as the table not
            ' yet existing, is ignored.
            ds.Tables("CY").Clear()
        Catch ex As Exception

        End Try

        da.GetDataset(ds, sqlStr, "CY")

        If ds.Tables("CY").Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If


    End Function




    Private Sub Label13_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label13.DoubleClick
        btnDel.Visible = True
    End Sub
End Class
