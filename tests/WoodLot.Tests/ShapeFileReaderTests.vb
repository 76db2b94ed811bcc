Imports Xunit

Public Class ShapeFileReaderTests
    <Fact>
    Public Sub Reads_polygons_with_their_attributes_and_closes_open_rings()
        Dim reader As New ShapeFileReader.ShapeFileReader
        ' SquareWithHole becomes one polygon of two five-point rings, and Unclosed a three-point
        ' triangle whose last point differs from its first; the value strings fill ID and AREA for
        ' the two shapes in order.
        Dim file = MakeShapeFile("polygon", {SquareWithHole, Unclosed}, {"1 12.5", "2 7.25"})
        ' The path is typed into the file dialog with its .shp extension, and the reader keeps it
        ' without one, as the next assert shows.
        Answer(Sub() reader.OpenFileDialog(), FileName(file & ".shp"))
        Assert.Equal(file, reader.FileName)
        Dim result As Integer
        ' OK acknowledges the message box that opening raises, and Answer returns its text for the
        ' check below.
        Dim messages = Answer(Sub() result = reader.OpenFile(), OK)

        Assert.Equal(0, result)
        Assert.Equal({"last ring was not closed so additional point added to close the polygon"}, messages)
        Assert.Equal(2, reader.GeometryType)
        ' The bounds span both shapes: x runs from the square's 0 to the triangle's 230, and y
        ' from 0 to the square's 100.
        Assert.Equal({0.0, 0.0, 230.0, 100.0}, {reader.minX, reader.minY, reader.maxX, reader.maxY})
        Assert.Equal(2, reader.features.Count)
        ' Both rings of the holed square sit in one point list (5 + 5 = 10), and the triangle's
        ' three points gain a fourth equal to the first.
        Assert.Equal(10, reader.features(0).Count)
        Dim triangle = reader.features(1)
        Assert.Equal(4, triangle.Count)
        Assert.True(triangle(3) = triangle(0))
        Assert.Equal({"ID", "AREA"}, reader.AttributeNames)
        Assert.Equal(2, reader.AttributeValues.Count)
        Assert.Equal({"1", "12.5"}, reader.AttributeValues(0))
        Assert.Equal({"2", "7.25"}, reader.AttributeValues(1))
    End Sub

    <Fact>
    Public Sub Reads_lines_and_polygons_taken_as_lines()
        Dim reader As New ShapeFileReader.ShapeFileReader
        reader.FileName = MakeShapeFile("arc", {"0 0 10 0 10 10", "10 10 20 10"}, {"1 1", "2 2"})
        Assert.Equal(0, reader.OpenFile())
        Assert.Equal(1, reader.GeometryType)
        Assert.Equal(3, reader.features(0).Count)
        Assert.Equal(20.0, reader.features(1)(1).X)

        Dim asLines As New ShapeFileReader.ShapeFileReader With {.GeometryTypeOverride = 1}
        asLines.FileName = MakeShapeFile("polygon", {Unclosed}, {"1 1"})
        ' With GeometryTypeOverride at 1, the same open triangle is read as a line and keeps its
        ' three points; OpenFile runs here without Answer, as no message box is expected.
        Assert.Equal(0, asLines.OpenFile())
        Assert.Equal(1, asLines.GeometryType)
        Assert.Equal(3, asLines.features(0).Count)
    End Sub

    <Fact>
    Public Sub Reads_points_then_a_null_shape_after_a_holed_polygon_from_a_second_file()
        Dim reader As New ShapeFileReader.ShapeFileReader
        reader.FileName = MakeShapeFile("point", {"5 6", "7 8"}, {"1 1", "2 2"})
        Assert.Equal(0, reader.OpenFile())
        Assert.Equal(0, reader.GeometryType)
        Assert.Equal({5.0, 8.0}, {reader.features(0)(0).X, reader.features(1)(0).Y})

        ' Reusing the reader replaces its features and attributes, so the counts below are 2, not
        ' 4; the empty feature string gives a second shape with no points.
        reader.FileName = MakeShapeFile("polygon", {SquareWithHole, ""}, {"1 1", "2 2"})
        Dim result As Integer
        Assert.Empty(Answer(Sub() result = reader.OpenFile(), OK))
        Assert.Equal(0, result)
        Assert.Equal(2, reader.features.Count)
        Assert.Equal(2, reader.AttributeValues.Count)
        Assert.Empty(reader.features(1))
    End Sub

    <Fact>
    Public Sub A_missing_or_cancelled_file_returns_1_with_a_message()
        Dim reader As New ShapeFileReader.ShapeFileReader
        reader.FileName = "/nonexistent/blocks"
        Dim result As Integer
        Dim messages = Answer(Sub() result = reader.OpenFile(), OK)
        Assert.Equal(1, result)
        Assert.StartsWith("Invalid Shape file name.", Assert.Single(messages))

        Dim cancelled As New ShapeFileReader.ShapeFileReader
        messages = Answer(Sub()
                              cancelled.OpenFileDialog()
                              result = cancelled.OpenFile()
                          End Sub, Sub(f) f.DialogResult = DialogResult.Cancel, OK)
        Assert.Equal(1, result)
        Assert.Single(messages)
    End Sub
End Class
