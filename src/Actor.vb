' Models one actor parsed from map text: a name, all of its lines collected in a StringBuilder,
' and flags for whether a location was seen and whether the actor was found corrupt. Text replaces
' the whole buffer, while AddText appends to it, so a caller can build up an actor line by line.
' FindXYZ is a shared parser that reads the X=, Y= and Z= values from a line.
Imports System.Text

Public Class Actor 'generic actor class
    Protected m_Name As String
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(value As String)
            m_Name = value
        End Set
    End Property

    'Property Text gives access to a whole text string describing the actor.
    Private m_ActTextSb As New StringBuilder
    Public Property Text() As String 'store all important data in m_ActTextSb
        Get
            Return m_ActTextSb.ToString
        End Get
        Set(value As String)
            m_ActTextSb.Clear()
            m_ActTextSb.Append(value)
        End Set
    End Property
    ''' <summary>
    ''' Appends the input exactly as given, with no line break, so callers add Environment.NewLine
    ''' themselves.
    ''' </summary>
    Sub AddText(ByVal input As String)
        m_ActTextSb.Append(input)
    End Sub
    Protected m_HasLocation As Boolean
    Public Property HasLocation As Boolean 'whether actor has a location.
        Get
            Return m_HasLocation
        End Get
        Set(value As Boolean)
            m_HasLocation = value
        End Set
    End Property
    Protected m_Corrupt As Boolean
    Public Property Corrupt As Boolean 'whether actor is corrupted.
        Get
            Return m_Corrupt
        End Get
        Set(value As Boolean)
            m_Corrupt = value
        End Set
    End Property
    ''' <summary>
    ''' Each later key is searched for only in the text after the previous match. A missing key
    ''' makes IndexOf return -1, so the sum is 1 and that component stays 0. Each number is cut six
    ''' characters past its decimal point, so "X=12.500000,Y=..." yields 12.5.
    ''' </summary>
    Shared Function FindXYZ(ByVal currentLine As String) As Point3D
        Dim FoundXYZ As New Point3D
        Dim currentElement As Integer
        currentElement = currentLine.IndexOf("X=") + 2 'find X Coordinate
        If Not currentElement = 1 Then
            currentLine = currentLine.Substring(currentElement)
            FoundXYZ.x = Double.Parse(currentLine.Remove(currentLine.IndexOf(".") + 7), System.Globalization.CultureInfo.InvariantCulture)
        End If

        currentElement = currentLine.IndexOf("Y=") + 2 'find Y Coordinate
        If Not currentElement = 1 Then
            currentLine = currentLine.Substring(currentElement)
            FoundXYZ.y = Double.Parse(currentLine.Remove(currentLine.IndexOf(".") + 7), System.Globalization.CultureInfo.InvariantCulture)
        End If

        currentElement = currentLine.IndexOf("Z=") + 2 'find Z Coordinate
        If Not currentElement = 1 Then
            currentLine = currentLine.Substring(currentElement)
            FoundXYZ.z = Double.Parse(currentLine.Remove(currentLine.IndexOf(".") + 7), System.Globalization.CultureInfo.InvariantCulture)
        End If

        Return FoundXYZ
    End Function
End Class
