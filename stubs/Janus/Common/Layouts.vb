' Stand-in for Janus.Windows.Common.Layouts (Janus common layout classes): the images a lost
' layout string refers to. Kept, not used.
Namespace Janus.Windows.Common.Layouts

    Public Class JanusLayoutReference
        Public Sub New(referenceName As String, instance As Object)
            Me.ReferenceName = referenceName
            Me.Instance = instance
        End Sub
        Friend ReadOnly Property ReferenceName As String
        Friend ReadOnly Property Instance As Object
    End Class

    Public Class JanusLayoutReferenceCollection
        Private ReadOnly _items As New List(Of JanusLayoutReference)
        Public Sub AddRange(references As JanusLayoutReference())
            _items.AddRange(references)
        End Sub
    End Class

End Namespace
