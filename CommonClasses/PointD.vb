''' <summary>
''' A map coordinate in double precision, shared by every part of the program.
''' </summary>
Public Class PointD
    Public X As Double
    Public Y As Double

    ''' <summary>
    ''' The point as a PointF, for drawing.
    ''' </summary>
    Public ReadOnly Property ptF() As PointF
        Get
            Return New PointF(CSng(X), CSng(Y))
        End Get
    End Property

    Public Shared Operator =(ByVal a As PointD, ByVal b As PointD) As Boolean
        Return a.X = b.X And a.Y = b.Y
    End Operator

    Public Shared Operator <>(ByVal a As PointD, ByVal b As PointD) As Boolean
        Return Not a = b
    End Operator
End Class
