Imports System.Xml.Linq
Imports Xunit
Imports WoodLot_app
Imports Settings = WoodLot_app.My.MySettings

''' <summary>
''' UI tests that drive FTA_Road from the main menu: loading roads, generating and reopening a
''' submission, field checks, saved preferences and map navigation.
''' </summary>
Public Class FTA_RoadTests

    ''' <summary>
    ''' Two roads in UTM 10N, the first in two pieces that meet end to end, read and stitched in
    ''' RoadMapEdit.
    ''' </summary>
    Private Shared Sub LoadRoads(ByVal f As FTA_Road)
        ' The first arc ends at 500100 5450000, where the second starts, so the two can join into
        ' one road; the third arc touches neither.
        Dim file = MakeShapeFile("arc", {"500000 5450000 500100 5450000", "500100 5450000 500200 5450100", "500300 5450300 500400 5450400"}, {"1 1", "2 2", "3 3"})
        Answer(Sub() Click(f.btnZoom), InWindow(Of RoadMapEdit)(Sub(m)
                                                                   Answer(Sub() Click(m.btnLoadShape), FileName(file & ".shp"))
                                                                   ' The viewer still holds three separate records
                                                                   ' before the return click hands them back.
                                                                   Assert.Equal(3, m.SpatialViewer1.SpatialData.Count)
                                                                   Click(m.SpatialViewer1.btnReverse)
                                                                   Click(m.btnReturn)
                                                               End Sub))
    End Sub

    <Fact>
    Public Sub Add_Edit_Spatial_reads_and_stitches_the_roads()
        Opened(Of FTA_Road)(Forms.MainMenu.btnFTA_Road, Sub(f)
                   LoadRoads(f)
                   ' After the join the first road has three vertices, 500000, 500100 and 500200,
                   ' because the shared vertex is kept only once.
                   Assert.Equal(2, f.features.Count)
                   Assert.Equal(3, f.features(0).Count)
                   ' The grid's extra blank new-row is not counted, so two roads show as three
                   ' rows.
                   Assert.Equal(2, f.DataGridView1.Rows.Count - 1)
                   ' The loaded x range is 500000 to 500400, and its midpoint, 500200, is the map
                   ' centre.
                   Assert.Equal(500200.0, f.map_center.X)
               End Sub)
    End Sub

    <Fact>
    Public Sub Generate_Save_and_Open_Submission_go_round_trip_and_RoadMapEdit_shows_the_roads()
        ' A random name keeps this test's output from clashing with any other run.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".xml")
        Dim first As String = Nothing
        Opened(Of FTA_Road)(Forms.MainMenu.btnFTA_Road, Sub(f)
                   LoadRoads(f)
                   ' A fractional x checks that decimals survive the round trip.
                   f.features(1)(0).X = 500300.5
                   f.cmbProjection.Text = "NAD83 / UTM zone 10N               EPSG:26910"
                   f.txtEmail.Text = "roads@example.com"
                   ' The angle brackets and ampersand check that text is escaped in the XML and
                   ' read back unchanged.
                   f.txtAppDesc.Text = "Spur <2> & landing"
                   f.cmbDistrict.Text = ""
                   ' With the district left empty, Generate shows exactly this one message.
                   Assert.Equal({"Please enter a valid district code"}, Answer(Sub() Click(f.btnGenerate), OK))
                   f.cmbDistrict.Text = "DCK                Chilliwack Natural Resource District"
                   f.cmbAppPurpose.Text = "N       New"
                   For r As Integer = 0 To 1
                       ' Names with an ampersand check escaping in the grid's data as well.
                       Type(f.DataGridView1, r, 0, "Road & " & r)
                       Type(f.DataGridView1, r, 1, "S" & r)
                       Type(f.DataGridView1, r, 2, "N    New")
                   Next
                   ' Generating under a culture that uses a decimal comma checks that output does
                   ' not depend on the current culture.
                   InCommaCulture(Sub() first = Preview(f.btnGenerate, path))
               End Sub)
        Dim doc = XDocument.Load(path)
        Dim gml As XNamespace = "http://www.opengis.net/gml"
        Dim rrs As XNamespace = "http://www.for.gov.bc.ca/schema/rrs"
        ' Each grid row's section ID is written, in grid order.
        Assert.Equal({"S0", "S1"}, doc.Descendants(rrs + "roadSectionID").Select(Function(e) e.Value))
        Assert.Equal("EPSG:26910", doc.Descendants(gml + "LineString").First.@srsName)
        ' GML coordinates are written as x,y pairs; this pair is the joined vertex of the first
        ' road.
        Assert.Contains("500200,5450100", doc.Descendants(gml + "coordinates").First.Value)

        Opened(Of FTA_Road)(Forms.MainMenu.btnFTA_Road, Sub(f)
                   ' Reading the file under a decimal-comma culture must still give 500300.5,
                   ' checked below.
                   InCommaCulture(Sub() Answer(Sub() Click(f.btnOpenSub), FileName(path)))
                   Assert.Equal("roads@example.com", f.txtEmail.Text)
                   Assert.Equal("Spur <2> & landing", f.txtAppDesc.Text)
                   Assert.Equal(2, f.features.Count)
                   Assert.Equal(500300.5, f.features(1)(0).X)
                   Assert.Equal("Road & 1", f.DataGridView1.Rows(1).Cells(0).Value)
                   Assert.Equal("N    New", f.DataGridView1.Rows(1).Cells(2).Value)
                   ' The purpose is chosen again so that the preview is built from the same
                   ' choices as the first one.
                   f.cmbAppPurpose.Text = "N       New"
                   ' Regenerating the reopened submission must give the same text as the first
                   ' preview, so nothing was lost on the way.
                   Assert.Equal(first, Preview(f.btnGenerate))

                   Answer(Sub() Click(f.btnZoom), InWindow(Of RoadMapEdit)(Sub(m)
                                                                              Assert.Equal(2, m.SpatialViewer1.SpatialData.Count)
                                                                              ' The x range is still 500000 to 500400 after the
                                                                              ' edit, so the centre stays at 500200.
                                                                              Assert.Equal(500200.0, m.SpatialViewer1.map_center.X)
                                                                              Click(m.btnCancel)
                                                                          End Sub))
               End Sub)
    End Sub

    <Fact>
    Public Sub Open_Submission_keeps_the_work_when_cancelled_or_unreadable_and_reads_each_point_layout()
        Dim bad = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".xml")
        IO.File.WriteAllText(bad, "<not xml")
        Dim sections = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".xml")
        ' One section has x,y,z triples with leading spaces and the other a single x,y pair with a
        ' trailing space; only x and y are expected back.
        IO.File.WriteAllText(sections, "<esf:ESFSubmission xmlns:esf=""e"" xmlns:rrs=""r"" xmlns:gml=""g""><esf:submissionMetadata/><esf:submissionContent>" &
                             "<rrs:RoadSection><gml:coordinates>  1,2,3 4,5,6</gml:coordinates></rrs:RoadSection>" &
                             "<rrs:RoadSection><gml:coordinates>7,8 </gml:coordinates></rrs:RoadSection></esf:submissionContent></esf:ESFSubmission>")
        Opened(Of FTA_Road)(Forms.MainMenu.btnFTA_Road, Sub(f)
                   LoadRoads(f)
                   Type(f.DataGridView1, 0, 0, "Road 0")
                   Answer(Sub() Click(f.btnZoom), InWindow(Of RoadMapEdit)(Sub(m) Click(m.btnCancel)))
                   ' Cancelling the open dialog must leave the form as it was.
                   Answer(Sub() Click(f.btnOpenSub), Sub(d) d.DialogResult = DialogResult.Cancel)
                   ' An unreadable file gives exactly one message and leaves the roads and the
                   ' typed name in place.
                   Assert.Single(Answer(Sub() Click(f.btnOpenSub), FileName(bad), OK))
                   Assert.Equal(2, f.features.Count)
                   Assert.Equal("Road 0", f.DataGridView1.Rows(0).Cells(0).Value)

                   Answer(Sub() Click(f.btnOpenSub), FileName(sections))
                   ' The third value of each triple is dropped, so the six numbers are the x and y
                   ' of the three points.
                   Assert.Equal({1.0, 2.0, 4.0, 5.0, 7.0, 8.0}, f.features.SelectMany(Function(section) section).SelectMany(Function(p) {p.X, p.Y}))
                   Using bmp As New Bitmap(f.PictureBox1.Width, f.PictureBox1.Height), g = Graphics.FromImage(bmp)
                       ' Painting the map with these small coordinates must complete without
                       ' throwing.
                       Raise(f.PictureBox1, "OnPaint", New PaintEventArgs(g, New Rectangle(Point.Empty, bmp.Size)))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Leaving_a_field_checks_it()
        Opened(Of FTA_Road)(Forms.MainMenu.btnFTA_Road, Sub(f)
                   ' Each pair holds an invalid value, shown in red, and then a valid one, shown
                   ' in black: a space in an email address, and an 11-digit phone number against a
                   ' 10-digit one.
                   Assert.Equal({Color.Red, Color.Black}, {Leaving(f.txtEmail, "a b@c"), Leaving(f.txtEmail, "a@b.ca")})
                   Assert.Equal({Color.Red, Color.Black}, {Leaving(f.txtPhone, "25055501000"), Leaving(f.txtPhone, "2505550100")})
                   ' A 3-digit client number is rejected and an 8-digit one accepted; a
                   ' 3-character location code is rejected and a 2-character one accepted.
                   Assert.Equal({Color.Red, Color.Black}, {Leaving(f.txtClient, "123"), Leaving(f.txtClient, "12345678")})
                   Assert.Equal({Color.Red, Color.Black}, {Leaving(f.txtClientLoc, "ABC"), Leaving(f.txtClientLoc, "AB")})
               End Sub)
    End Sub

    <Fact>
    Public Sub Header_values_are_kept_as_preferences()
        ' Typing in the header field stores the value in the settings right away.
        Opened(Of FTA_Road)(Forms.MainMenu.btnFTA_Road, Sub(f) f.txtForestFileID.Text = "R999")
        Assert.Equal("R999", Settings.Default.RoadForestFileID)
        Settings.Default.RoadForestFileID = "R111"
        ' A stored setting fills the field when the form is opened again.
        Opened(Of FTA_Road)(Forms.MainMenu.btnFTA_Road, Sub(f) Assert.Equal("R111", f.txtForestFileID.Text))
    End Sub

    <Fact>
    Public Sub The_map_pans_and_zooms()
        Opened(Of FTA_Road)(Forms.MainMenu.btnFTA_Road, Sub(f)
                   LoadRoads(f)
                   Dim width = f.map_width
                   Dim box = f.PictureBox1
                   Raise(box, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                   Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
                   ' A click without moving zooms in and halves the map width.
                   Assert.Equal(width / 2, f.map_width)
                   Dim y = f.map_center.Y
                   Raise(box, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 100, 100, 0))
                   Raise(box, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 100, 140, 0))
                   Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 100, 140, 0))
                   ' Dragging 40 pixels down moves the centre by 40 pixels' share of the map
                   ' height; with a 400-pixel box and a map height of 1000 that is 100 units,
                   ' checked to 6 decimal places.
                   Assert.Equal(y + 40 / box.Height * f.map_height, f.map_center.Y, 6)
               End Sub)
    End Sub
End Class
