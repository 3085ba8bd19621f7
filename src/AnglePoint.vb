''' <summary>
''' Pairs a corner point with its angle around a map's center.
''' </summary>
<Serializable> _
Public Class AnglePoint

  Public Point As Point
  Public Angle As Double

  Sub New(sPoint As Point, sAngle As Double)
    Point = sPoint
    Angle = sAngle
  End Sub

End Class
