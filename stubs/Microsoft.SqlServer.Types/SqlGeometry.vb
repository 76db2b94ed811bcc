' Stand-in for SQL Server's SqlGeometry (its real one needs a Windows-only native DLL): only the
' members the program calls, handing the geometry work on to NetTopologySuite.
Imports System.Data.SqlTypes
Imports NetTopologySuite.Geometries
Imports NetTopologySuite.Geometries.Utilities
Imports NetTopologySuite.IO

Public Class SqlGeometry
    Private ReadOnly geom As Geometry

    Private Sub New(ByVal geom As Geometry)
        Me.geom = geom
    End Sub

    ''' <summary>
    ''' Reads a geometry from its well-known text.
    ''' </summary>
    Public Shared Function Parse(ByVal s As SqlString) As SqlGeometry
        Return New SqlGeometry(New WKTReader().Read(s.Value))
    End Function

    Public Shared Function Point(ByVal x As Double, ByVal y As Double, ByVal srid As Integer) As SqlGeometry
        Dim factory As New GeometryFactory(New PrecisionModel(), srid)
        Return New SqlGeometry(factory.CreatePoint(New Coordinate(x, y)))
    End Function

    ''' <summary>
    ''' True when the other geometry lies inside this one; a point on the boundary is not inside.
    ''' </summary>
    Public Function STContains(ByVal other As SqlGeometry) As SqlBoolean
        Return geom.Contains(other.geom)
    End Function

    Public Function STIsValid() As SqlBoolean
        Return geom.IsValid
    End Function

    ''' <summary>
    ''' A valid geometry covering the same area; this one is left as it is.
    ''' </summary>
    Public Function MakeValid() As SqlGeometry
        Return New SqlGeometry(GeometryFixer.Fix(geom))
    End Function
End Class
