''' <summary>
''' Thrown when a brush-only line (PolyList, PostScale or PrePivot) turns up in a generic actor.
''' </summary>
Public Class BrushPropertyOnGenericActorException
    Inherits Exception

    Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
