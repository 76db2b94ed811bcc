Imports System.Globalization
Imports System.Text
Imports CommonClasses
Imports Microsoft.SqlServer.Types

''' <summary>
''' Turns the program's point lists into SQL Server geometries.
''' </summary>
Public Class SQLGeomBuilder
    ''' <summary>
    ''' geometryType as in SpatialViewer.GeometryType: 0 point, 1 line, 2 polygon. A polygon's rings
    ''' stand back to back in the list, each closed by repeating its first point.
    ''' </summary>
    Public Function Array2SQLGeom(ByVal points As List(Of PointD), ByVal geometryType As Integer) As SqlGeometry
        ' The geometry is built as well-known text and then parsed. Each branch leaves one
        ' parenthesis open, which the shared close below ends, so a line through (1,2) and (3,4)
        ' becomes LINESTRING(1 2,3 4).
        Dim wkt As New StringBuilder
        Select Case geometryType
            Case 0
                wkt.Append("MULTIPOINT(")
                For i As Integer = 0 To points.Count - 1
                    If i > 0 Then wkt.Append(",")
                    ' Each point gets its own parentheses, so two points give MULTIPOINT((1 2),(3
                    ' 4)).
                    wkt.Append("(" & Coordinate(points(i)) & ")")
                Next
            Case 1
                wkt.Append("LINESTRING(" & Coordinates(points, 0, points.Count - 1))
            Case Else
                wkt.Append("POLYGON(")
                Dim start As Integer = 0
                For i As Integer = 1 To points.Count - 1
                    ' A ring closes at the next point equal to its first one. The i > start test
                    ' skips the ring's own first point, so for A,B,C,A,D,E,D the rings run from 0
                    ' to 3 and from 4 to 6.
                    If points(i) = points(start) And i > start Then
                        If start > 0 Then wkt.Append(",")
                        wkt.Append("(" & Coordinates(points, start, i) & ")")
                        start = i + 1
                    End If
                Next
        End Select
        wkt.Append(")")
        Return SqlGeometry.Parse(wkt.ToString)
    End Function

    Private Function Coordinates(ByVal points As List(Of PointD), ByVal first As Integer, ByVal last As Integer) As String
        Dim text As New StringBuilder
        For i As Integer = first To last
            If i > first Then text.Append(",")
            text.Append(Coordinate(points(i)))
        Next
        Return text.ToString
    End Function

    Private Function Coordinate(ByVal point As PointD) As String
        ' The R format with the invariant culture writes a dot as the decimal point and keeps each
        ' double exact.
        Return point.X.ToString("R", CultureInfo.InvariantCulture) & " " & point.Y.ToString("R", CultureInfo.InvariantCulture)
    End Function
End Class
