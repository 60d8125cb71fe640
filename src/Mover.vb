''' <summary>
''' Adds nothing to BspBrush; its type alone marks an actor as a mover.
''' </summary>
Public Class Mover
    Inherits BspBrush
End Class
