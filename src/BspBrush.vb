''' <summary>
''' Extends Actor with a flag that is set when a PolyList begins, plus two parsing helpers.
''' FindPolygonXYZ drops the first word of a polygon line and parses the three comma-separated
''' numbers, so "Vertex +00016.000000,-00008.000000,+00000.000000" gives (16, -8, 0).
''' CheckForScaling reads the values through FindXYZ and returns true when any component is nonzero.
''' </summary>
Public Class BspBrush
    Inherits Actor

    Protected m_HasPolylist As Boolean
    Public Property HasPolylist As Boolean
        Get
            Return m_HasPolylist
        End Get
        Set(value As Boolean)
            m_HasPolylist = value
        End Set
    End Property

    Shared Function FindPolygonXYZ(ByVal currentline As String) As Point3D
        currentline = currentline.Trim
        currentline = currentline.Substring(currentline.IndexOf(" ")).Trim
        Dim splitText() As String = currentline.Split(","c)
        Dim result As Point3D
        result.x = Double.Parse(splitText(0), System.Globalization.CultureInfo.InvariantCulture)
        result.y = Double.Parse(splitText(1), System.Globalization.CultureInfo.InvariantCulture)
        result.z = Double.Parse(splitText(2), System.Globalization.CultureInfo.InvariantCulture)
        Return result
    End Function

    Shared Function CheckForScaling(ByVal currentLine As String) As Boolean
        Dim ScalingFactor As Point3D
        ScalingFactor = FindXYZ(currentLine)
        If Not ScalingFactor.x = 0 Or Not ScalingFactor.y = 0 Or Not ScalingFactor.z = 0 Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
