''' <summary>
''' Carries the input text and four option flags into WorkManager. FixOffGrid enables snapping,
''' FixOffset shifts locations by -32, FindNonTransformed reports a nonzero PostScale, and
''' SkipMetadata drops the listed metadata lines.
''' </summary>
Public Structure WorkParams
    Sub New(ByVal m_ActorText As String, ByVal m_FixOffGrid As Boolean, _
            ByVal m_FixOffset As Boolean, ByVal m_FindNonTransformed As Boolean, ByVal m_SkipMetadata As Boolean)
        Me.ActorText = m_ActorText
        Me.FixOffGrid = m_FixOffGrid
        Me.FixOffset = m_FixOffset
        Me.FindNonTransformed = m_FindNonTransformed
        Me.SkipMetadata = m_SkipMetadata
    End Sub

    Public ActorText As String
    Public FixOffGrid As Boolean
    Public FixOffset As Boolean
    Public FindNonTransformed As Boolean
    Public SkipMetadata As Boolean
End Structure
