''' <summary>
''' Pairs a result string with a string of fixed actors, both set by the constructor.
''' </summary>
Public Structure ReturnRes
    Sub New(ByVal m_result As String, ByVal m_FixedActors As String)
        Me.Result = m_result
        Me.FixedActors = m_FixedActors
    End Sub
    Public Result As String
    Public FixedActors As String
End Structure
