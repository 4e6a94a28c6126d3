''' <summary>
''' Employee search dialog of the record screens. The caller sets ChkSearch (which screen),
''' fMe (itself) and Case_; the chosen employee is shown in fMe: the processing screens
''' ("FrmProcess") get the code in txtPersonCode, the others move to the person with _Find(PersonID).
''' Without fMe the choice is only left in ModulClass.PersonCode and PersonID.
''' "FrmPersonOut" searches resigned employees, the others active ones.
''' </summary>
Public Class frmSearchPerson
    Inherits frmSearchPerson2

    Public Case_ As String
    Public fMe As Object

    Protected Overrides Function PersonStatus() As String
        If ChkSearch = "FrmPersonOut" Then Return WherePersonStatus0
        Return WherePersonStatus1
    End Function

    Protected Overrides Sub Choose(ByVal Code As String, ByVal ID As String)
        PersonCode = Code
        PersonID = ID
        If fMe Is Nothing Then Exit Sub
        If ChkSearch = "FrmProcess" Then
            ' txtPersonCode is a Friend field, which late binding cannot reach.
            For Each c As Control In CType(fMe, Form).Controls.Find("txtPersonCode", True)
                c.Text = Code
            Next
        Else
            fMe._Find(ID)
        End If
    End Sub
End Class
