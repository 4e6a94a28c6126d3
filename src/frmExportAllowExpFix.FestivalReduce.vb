' Loads rows of PR_ConfigReduceFestival for the current CompanyID into the shared dataset table
' ConfigReduceFestival.
Option Compare Text
Imports ClosedXML.Excel
Partial Public Class frmExportAllowExpFix
    Inherits System.Windows.Forms.Form

    Private Sub getfestivalRe()
        sqlStr = " SELECT  *" _
        & " FROM  PR_ConfigReduceFestival  where ID_company = " & CompanyID & ""
        Try
            ' Existing rows are emptied before reloading, and any failure here, such as the table
            ' not yet being in the dataset, is ignored.
            ds.Tables("ConfigReduceFestival").Clear()
        Catch ex As Exception

        End Try
        da.GetDataset(ds, sqlStr, "ConfigReduceFestival")
    End Sub
End Class
