''' <summary>
''' Plain data holder for two coordinate pairs, X, Y and X2, Y2, with no behaviour.
''' </summary>
Public Class TDLine
    Public X As Double
    Public Y As Double
    Public X2 As Double
    Public Y2 As Double

End Class
