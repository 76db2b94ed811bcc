Imports System.Text
Imports System.Xml.Linq
Imports Xunit
Imports CommonClasses

Public Class GeometryTests
    ''' <summary>
    ''' Parses space-separated numbers into X/Y pairs, dropping the '+' that separates rings. An odd
    ''' trailing number is left out by the integer halving. Double.Parse follows the current
    ''' culture.
    ''' </summary>
    Friend Shared Function Points(ByVal coordinates As String) As List(Of PointD)
        Dim values = coordinates.Split(" "c).Where(Function(v) v <> "+").Select(AddressOf Double.Parse).ToList
        Return Enumerable.Range(0, values.Count \ 2).Select(Function(i) New PointD With {.X = values(2 * i), .Y = values(2 * i + 1)}).ToList
    End Function

    Private Shared Function Gml(ByVal coordinates As String) As XElement
        Dim text As New StringBuilder
        ' The 'gml:' prefix is stripped so the fragment parses without its namespace declaration
        ' and elements can be found by their plain local names.
        Forms.MainMenu.GeneratePolygonGML(Points(coordinates), "EPSG:26910", text)
        Return XElement.Parse(text.ToString.Replace("gml:", ""))
    End Function

    <Fact>
    Public Sub GeneratePolygonGML_tells_holes_from_second_outer_rings()
        Dim withHole = Gml(TestData.SquareWithHole)
        Assert.Equal("Polygon", withHole.Name.LocalName)
        Assert.Equal("EPSG:26910", withHole.@srsName)
        Assert.Single(withHole.Elements("outerBoundaryIs"))
        Assert.Contains("20,20", withHole.Element("innerBoundaryIs").Value)

        ' These two squares do not nest, so the second ring is taken as a separate polygon. The
        ' result becomes a MultiPolygon with two members, carries the srsName on the outer
        ' element, and has no holes.
        Dim two = Gml("0 0 10 0 10 10 0 10 0 0 50 50 60 50 60 60 50 60 50 50")
        Assert.Equal("MultiPolygon", two.Name.LocalName)
        Assert.Equal("EPSG:26910", two.@srsName)
        Assert.Equal(2, two.Elements("polygonMember").Count)
        Assert.Empty(two.Descendants("innerBoundaryIs"))

        Dim one = Gml("0 0 10 0 10 10 0 10 0 0")
        Assert.Equal("Polygon", one.Name.LocalName)
        Assert.Empty(one.Descendants("innerBoundaryIs"))
    End Sub

    <Fact>
    Public Sub Try_Validate_and_Try_Repair_test_the_selected_feature()
        Dim viewer As New SpatialViewerControl.SpatialViewer
        ' The second ring visits the corners crosswise, so its edges cross at (5,5). The first
        ' ring is a plain square.
        viewer.SpatialData = New List(Of List(Of PointD)) From {Points("0 0 10 0 10 10 0 10 0 0"), Points("0 0 10 10 10 0 0 10 0 0")}
        viewer.SelectedFeature = 0
        Assert.Equal({"Feature is Valid returns: True"}, Answer(Sub() Click(viewer.btnValidate), OK))
        viewer.SelectedFeature = 1
        Assert.Equal({"Feature is Valid returns: False"}, Answer(Sub() Click(viewer.btnValidate), OK))
        ' Try Repair then reports the repaired selected feature as valid.
        Assert.Equal({"Feature valid test returns: True"}, Answer(Sub() Click(viewer.btnFix), OK))
    End Sub
End Class
