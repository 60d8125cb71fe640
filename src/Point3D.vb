''' <summary>
''' Holds three double coordinates. Repair rounds each component to the nearest whole number when
''' its fractional part is nonzero but close to whole: below 0.1 for x, below 0.01 for y and z, or
''' above 0.9 for any of them.
''' </summary>
Public Structure Point3D
    Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        Me.x = x
        Me.y = y
        Me.z = z
    End Sub
    Public x As Double
    Public y As Double
    Public z As Double


    Sub Repair()
        Dim xLeftOver As Double = x - Math.Floor(x)
        Dim yLeftOver As Double = y - Math.Floor(y)
        Dim zLeftOver As Double = z - Math.Floor(z)

        If Not xLeftOver = 0 And (xLeftOver < 0.1 Or xLeftOver > 0.9) Then x = Math.Round(x)
        If Not yLeftOver = 0 And (yLeftOver < 0.01 Or yLeftOver > 0.9) Then y = Math.Round(y)
        If Not zLeftOver = 0 And (zLeftOver < 0.01 Or zLeftOver > 0.9) Then z = Math.Round(z)
    End Sub
End Structure
