Namespace Global.Tiger.Common
    ''' <summary>Form helpers of the welfare-loan and accident screens.</summary>
    Public Module Forms
        ''' <summary>The value of the column in the row the form's binding of the table stands on.</summary>
        Public Function DS_GetColumn(ByVal M As System.Windows.Forms.Form, ByVal Ds As System.Data.DataSet, ByVal Column As String, ByVal TableName As String) As Object
            Return CType(M.BindingContext(Ds, TableName).Current, System.Data.DataRowView)(Column)
        End Function
    End Module
End Namespace
