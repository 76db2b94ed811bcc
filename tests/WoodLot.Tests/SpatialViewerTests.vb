Imports Xunit
Imports CommonClasses
Imports WoodLot_app
Imports SpatialViewerControl

Public Class SpatialViewerTests
    ''' <summary>
    ''' A closed ring of side 100 from the origin, five points with the last equal to the first.
    ''' </summary>
    Private Const Square As String = "0 0 100 0 100 100 0 100 0 0"

    ''' <summary>
    ''' Opens MapEdit on Form1's blocks, as "Add/Edit Spatial" does, and hands back its viewer.
    ''' </summary>
    Private Shared Function PolygonViewer(ByVal ParamArray features() As String) As SpatialViewer
        ' The features go on the default Form1 instance before MapEdit is shown, which is where
        ' these tests expect the viewer's features to come from.
        Forms.Form1.polygons = features.Select(AddressOf GeometryTests.Points).ToList
        Dim edit As New MapEdit
        edit.Show()
        Return edit.SpatialViewer1
    End Function

    Private Shared Function Steps(ByVal viewer As SpatialViewer, ByVal count As Integer) As List(Of String)
        Dim shown As New List(Of String)
        For i As Integer = 1 To count
            Click(viewer.btnSelSeg)
            ' Val reads the boxes with a period as the decimal point, and rounding to two places
            ' keeps entries short, so a distance of 100 and an angle of 90 give "100 90".
            shown.Add(Math.Round(Val(viewer.txtNodeDist.Text), 2) & " " & Math.Round(Val(viewer.txtNodeAngle.Text), 2))
        Next
        Return shown
    End Function

    ''' <summary>
    ''' The map coordinates the viewer shows for the mouse at a pixel of the map.
    ''' </summary>
    Private Shared Function Hover(ByVal viewer As SpatialViewer, ByVal x As Integer, ByVal y As Integer) As Double()
        ' The move is raised with no button held, unlike the drag built with Mouse, and the
        ' position boxes are read back at once.
        Raise(viewer.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        Return {Val(viewer.txtEasting.Text), Val(viewer.txtNorthing.Text)}
    End Function

    Private Shared Sub Mouse(ByVal viewer As SpatialViewer, ByVal action As String, ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        Raise(viewer.PictureBox1, action, New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    <Fact>
    Public Sub Go_centres_the_map_a_drag_pans_it_and_clicks_zoom_in_and_out()
        Dim viewer = PolygonViewer(Square)
        viewer.txtEasting.Text = "30"
        viewer.txtNorthing.Text = "70"
        Click(viewer.btnGo)
        Assert.Equal({30.0, 70.0}, {viewer.map_center.X, viewer.map_center.Y})

        Dim cx = viewer.PictureBox1.Width \ 2
        Dim cy = viewer.PictureBox1.Height \ 2
        Dim centre = Hover(viewer, cx, cy)
        ' unit is the map width of ten pixels at the current zoom, the yardstick for the zoom
        ' checks below.
        Dim unit = Hover(viewer, cx + 10, cy)(0) - centre(0)
        Mouse(viewer, "OnMouseDown", MouseButtons.Left, cx, cy)
        Mouse(viewer, "OnMouseMove", MouseButtons.Left, cx + 10, cy + 10)
        Mouse(viewer, "OnMouseUp", MouseButtons.Left, cx + 10, cy + 10)
        ' After a drag of (10, 10) pixels, the map point that was under the centre should lie
        ' under the pointer, to six decimals.
        Dim dragged = Hover(viewer, cx + 10, cy + 10)
        Assert.Equal(centre(0), dragged(0), 6)
        Assert.Equal(centre(1), dragged(1), 6)

        ' This is read before the click, because a click without movement recentres on this point
        ' and zooms in by two, halving the width of ten pixels; the right click then restores
        ' unit.
        Dim clicked = Hover(viewer, cx + 20, cy)
        Mouse(viewer, "OnMouseDown", MouseButtons.Left, cx + 20, cy)
        Mouse(viewer, "OnMouseUp", MouseButtons.Left, cx + 20, cy)
        Assert.Equal(clicked(0), viewer.map_center.X, 6)
        Assert.Equal(unit / 2, Hover(viewer, cx + 10, cy)(0) - Hover(viewer, cx, cy)(0), 6)
        Mouse(viewer, "OnMouseDown", MouseButtons.Right, cx, cy)
        Mouse(viewer, "OnMouseUp", MouseButtons.Right, cx, cy)
        Assert.Equal(unit, Hover(viewer, cx + 10, cy)(0) - Hover(viewer, cx, cy)(0), 6)
    End Sub

    <Fact>
    Public Sub Show_Attributes_lists_the_selected_features_own_names_and_values()
        Dim file = MakeShapeFile("polygon", {Square, TestData.SquareWithHole}, {"1 12.5", "2 7.25"})
        Dim viewer = PolygonViewer()
        ' Loading through MapEdit's button answers its file dialog with the .shp path, so the
        ' viewer gets both polygons and their ID and AREA values.
        Answer(Sub() Click(CType(viewer.ParentForm, MapEdit).btnLoadShape), FileName(file & ".shp"))
        ' Two clicks leave the second feature selected, whose attributes are ID 2 and AREA 7.25.
        Click(viewer.btnSelect)
        Click(viewer.btnSelect)
        viewer.rdbAttrib.Checked = True
        Dim rows = viewer.grdCoords.Rows.Cast(Of DataGridViewRow).Take(2)
        Assert.Equal({"ID 2", "AREA 7.25"}, rows.Select(Function(row) row.Cells(0).Value & " " & row.Cells(1).Value))
    End Sub

    <Fact>
    Public Sub Paints_outline_fill_hole_and_selected_ring()
        Dim viewer = PolygonViewer(TestData.SquareWithHole)
        Click(viewer.btnSelect)
        Click(viewer.btnSelectRing)
        viewer.chkFillSel.Checked = True
        viewer.AutoCenterMap()
        Dim box = viewer.PictureBox1
        ' scale is map units per pixel when the 100-unit square fills the box's shorter side, and
        ' pixel flips y because screen rows grow downward; with a 400 by 300 box, scale is 1/3 and
        ' map (0, 50) lands on pixel (50, 150).
        Dim scale = 100 / Math.Min(box.Width, box.Height)
        Dim pixel = Function(x As Double, y As Double) As Color
                        Using bmp As New Bitmap(box.Width, box.Height)
                            box.DrawToBitmap(bmp, New Rectangle(0, 0, box.Width, box.Height))
                            Return bmp.GetPixel(CInt(box.Width / 2 + (x - 50) / scale), CInt(box.Height / 2 - (y - 50) / scale))
                        End Using
                    End Function

        ' (0, 50) lies on the selected outer ring and (20, 30) on the hole's edge, while (70, 70)
        ' is inside the fill; a point in the hole matches one outside the square, so the hole
        ' stays unfilled.
        Assert.Equal(Color.Turquoise.ToArgb, pixel(0, 50).ToArgb)
        Assert.Equal(Color.Black.ToArgb, pixel(20, 30).ToArgb)
        Dim filled = pixel(70, 70)
        Assert.True(filled.G > filled.R And filled.G > filled.B)
        Assert.Equal(pixel(-10, 50), pixel(30, 30))
    End Sub

    <Fact>
    Public Sub Segment_step_shows_each_node_distance_and_angle_once()
        Dim viewer = PolygonViewer(Square, "0 0 40 0 0 30 0 0")
        Click(viewer.btnSelect)
        ' Every step along the square shows 100 and 90; the triangle's sides of 40, 50 and 30 form
        ' a 3-4-5 triangle, whose acute angles are 36.87 and 53.13 degrees.
        Assert.Equal({"100 90", "100 90", "100 90", "100 90", "100 90"}, Steps(viewer, 5))
        Click(viewer.btnSelect)
        Assert.Equal({"40 90", "50 36.87", "30 53.13"}, Steps(viewer, 3))
    End Sub

    <Fact>
    Public Sub Delete_takes_a_node_a_ring_or_a_feature_and_the_clipboard_adds_it_back()
        Dim viewer = PolygonViewer(TestData.SquareWithHole, Square)
        Click(viewer.btnSelect)
        Click(viewer.btnSelectRing)
        ' The second ring click selects the hole, so Delete leaves the outer ring's five points.
        Click(viewer.btnSelectRing)
        Click(viewer.btnDel)
        Assert.Equal(5, viewer.SpatialData(0).Count)

        Click(viewer.btnSelect)
        ' Append puts the deleted hole after the square's five points, so index 5 holds the hole's
        ' first point, at x 20.
        Click(viewer.btnAppend)
        Assert.Equal(10, viewer.SpatialData(1).Count)
        Assert.Equal(20.0, viewer.SpatialData(1)(5).X)

        Click(viewer.btnSelSeg)
        Click(viewer.btnDel)
        Assert.Equal(9, viewer.SpatialData(1).Count)

        Click(viewer.btnSelect)
        Click(viewer.btnSelect)
        Click(viewer.btnDel)
        Assert.Single(viewer.SpatialData)
        ' With no feature selected, Append adds the clipboard as a new feature after the remaining
        ' one.
        viewer.SelectedFeature = -1
        Click(viewer.btnAppend)
        Assert.Equal(5, viewer.SpatialData(1).Count)
    End Sub

    <Fact>
    Public Sub Deleting_a_last_node_ring_or_feature_keeps_the_rest_in_step()
        Dim viewer = PolygonViewer(Square, TestData.SquareWithHole, Square)
        ' Append with nothing deleted yet leaves the three features as they are.
        Click(viewer.btnAppend)
        Assert.Equal(3, viewer.SpatialData.Count)
        viewer.AttributeValues = New ArrayList From {New List(Of String) From {"1"}, New List(Of String) From {"2"}, New List(Of String) From {"3"}}
        Click(viewer.btnSelect)
        Click(viewer.btnDel)
        Assert.Equal({"2", "3"}, viewer.AttributeValues.Cast(Of List(Of String)).Select(Function(a) a(0)))
        Click(viewer.btnSelect)
        Click(viewer.btnSelectRing)
        ' Deleting the only ring of the last square removes that feature together with its
        ' attribute row, leaving the holed square with "2".
        Click(viewer.btnDel)
        Assert.Single(viewer.SpatialData)
        Assert.Equal({"2"}, viewer.AttributeValues.Cast(Of List(Of String)).Select(Function(a) a(0)))

        Forms.FTA_Road.features = {"0 0 10 0 20 0"}.Select(AddressOf GeometryTests.Points).ToList
        Dim edit As New RoadMapEdit
        edit.Show()
        Dim line = edit.SpatialViewer1
        Click(line.btnSelect)
        Steps(line, 3)
        ' After three steps, the two deletions remove the nodes at x 20 and x 10, leaving only the
        ' first.
        Click(line.btnDel)
        Click(line.btnDel)
        Assert.Equal({0.0}, line.SpatialData(0).Select(Function(p) p.X))
    End Sub

    <Fact>
    Public Sub Reverse_Ring_reverses_the_selected_ring_only()
        Dim viewer = PolygonViewer(TestData.SquareWithHole)
        Click(viewer.btnSelect)
        Click(viewer.btnSelectRing)
        Click(viewer.btnSelectRing)
        Click(viewer.btnReverse)
        Dim pts = viewer.SpatialData(0)
        ' The outer ring is untouched at index 1; after reversal the hole, at indices 5 to 9, runs
        ' 20 20, 20 40, 40 40, 40 20, 20 20.
        Assert.Equal({100.0, 0.0, 20.0, 40.0, 40.0, 20.0}, {pts(1).X, pts(1).Y, pts(6).X, pts(6).Y, pts(8).X, pts(8).Y})
    End Sub

    <Fact>
    Public Sub Stitch_Line_joins_lines_that_meet_end_to_end()
        Forms.FTA_Road.features = {"0 0 10 0", "20 5 10 0", "50 50 60 60"}.Select(AddressOf GeometryTests.Points).ToList
        Dim edit As New RoadMapEdit
        edit.Show()
        Dim viewer = edit.SpatialViewer1
        Assert.Equal("Stitch Line", viewer.btnReverse.Text)
        Dim messages = Answer(Sub() Click(viewer.btnReverse), OK)
        Assert.Empty(messages)
        ' The second line ends at (10, 0), where the first ends, so it is turned and joined with
        ' that point kept once; the third line touches neither and stays apart.
        Assert.Equal(2, viewer.SpatialData.Count)
        Assert.Equal({0.0, 10.0, 20.0}, viewer.SpatialData(0).Select(Function(p) p.X))
    End Sub
End Class
