Imports System.Xml.Linq
Imports Xunit
Imports WoodLot_app
Imports Settings = WoodLot_app.My.MySettings

Public Class Form1Tests
    Private Const BlockWithHole As String = "1200000 470000 1200100 470000 1200100 470100 1200000 470100 1200000 470000 + 1200020 470020 1200040 470020 1200040 470040 1200020 470040 1200020 470020"
    ''' <summary>
    ''' The second block is a triangle of four points whose first and last points coincide, so point
    ''' 0 and point 3 are the same corner.
    ''' </summary>
    Private Const PlainBlock As String = "1200200 470000 1200300 470000 1200300 470100 1200200 470000"

    ''' <summary>
    ''' Loads both blocks through the zoom window's shape-file button, giving one attribute record
    ''' per polygon. The window must hold two features before Return hands them back to the form, so
    ''' every test that calls this starts from the same two polygons.
    ''' </summary>
    Private Shared Sub LoadBlocks(ByVal f As Form1)
        Dim file = MakeShapeFile("polygon", {BlockWithHole, PlainBlock}, {"1 1", "2 2"})
        Answer(Sub() Click(f.btnZoom), InWindow(Of MapEdit)(Sub(m)
                                                               Answer(Sub() Click(m.btnLoadShape), FileName(file & ".shp"))
                                                               Assert.Equal(2, m.SpatialViewer1.SpatialData.Count)
                                                               Click(m.btnReturn)
                                                           End Sub))
    End Sub

    Private Shared Sub FillHeader(ByVal f As Form1)
        ' The combo boxes get their padded display strings. The round-trip test expects only the
        ' trailing code (EPSG:42102, DCK) in the written XML.
        f.cmbProjection.Text = "NAD83 BC Albers                    EPSG:42102"
        f.txtEmail.Text = "planner@example.com"
        f.txtPhone.Text = "2505550100"
        f.cmbDistrict.Text = "DCK                Chilliwack Natural Resource District"
        f.txtClient.Text = "00012345"
        f.txtClientLoc.Text = "01"
        f.txtForestFileID.Text = "1234"
        f.cmbAppPurpose.Text = "N       New"
        f.txtCPID.Text = "A7"
        f.cmbMarkInst.Text = "H - Hammer"
        f.cmbMarkMethod.Text = "S - Full, Standard Marking"
        ' Fills one grid row per loaded block, with IDs B0 and B1 and purpose New. Generate asks
        ' for a block ID on each row.
        For r As Integer = 0 To 1
            Type(f.DataGridView1, r, 0, "B" & r)
            Type(f.DataGridView1, r, 1, "New")
        Next
    End Sub

    <Fact>
    Public Sub Add_Edit_Spatial_reads_the_blocks_into_the_map_and_grid()
        Opened(Of Form1)(Forms.MainMenu.btnFTA_CP, Sub(f)
                    LoadBlocks(f)
                    ' The blocks span X from 1200000 to 1200300, so the map centre lands on their
                    ' midpoint, 1200150.
                    Assert.Equal(2, f.polygons.Count)
                    Assert.Equal(2, f.DataGridView1.Rows.Count)
                    Assert.Equal(1200150.0, f.map_center.X)

                    ' Selecting row 1 picks the second block, which starts at X 1200200, right of
                    ' the 1200150 centre. Its turquoise highlight must therefore begin in the
                    ' right half of the picture.
                    f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
                    Using bmp As New Bitmap(f.PictureBox1.Width, f.PictureBox1.Height)
                        f.PictureBox1.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
                        ' Collects the x of every turquoise pixel. Each assert re-runs the query,
                        ' which gives the same answer because the bitmap does not change.
                        Dim highlighted = From x In Enumerable.Range(0, bmp.Width) From y In Enumerable.Range(0, bmp.Height)
                                          Where bmp.GetPixel(x, y).ToArgb = Color.Turquoise.ToArgb Select x
                        Assert.NotEmpty(highlighted)
                        Assert.True(highlighted.Min > bmp.Width \ 2)
                    End Using

                    ' The zoom window must receive the very same list object, and cancelling must
                    ' leave the form holding it. Edits made in the window are therefore shared
                    ' with the form.
                    Dim blocks = f.polygons
                    Answer(Sub() Click(f.btnZoom), InWindow(Of MapEdit)(Sub(m)
                                                                           Assert.Same(blocks, m.SpatialViewer1.SpatialData)
                                                                           Assert.Equal(2, m.SpatialViewer1.GeometryType)
                                                                           Click(m.btnCancel)
                                                                       End Sub))
                    Assert.Same(blocks, f.polygons)
                End Sub)
    End Sub

    <Fact>
    Public Sub Generate_Save_and_Open_Submission_go_round_trip()
        ' Uses a unique temporary file so repeated or parallel runs do not collide. The file's
        ' text is compared below with the text the preview returned.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".xml")
        Dim first As String = Nothing
        Opened(Of Form1)(Forms.MainMenu.btnFTA_CP, Sub(f)
                    LoadBlocks(f)
                    FillHeader(f)
                    ' Points 0 and 3 are the triangle's opening and closing corner, so both get
                    ' the fractional X to keep the ring closed. The .5 checks that decimals
                    ' survive writing and reading while the comma culture is in effect.
                    f.polygons(1)(0).X = 1200200.5
                    f.polygons(1)(3).X = 1200200.5
                    ' The angle brackets and ampersands here and in the grid cell must be escaped
                    ' on write and come back unchanged on open.
                    f.txtAppDesc.Text = "Cut <2> & haul"
                    Type(f.DataGridView1, 0, 2, "Block & spur")
                    InCommaCulture(Sub() first = Preview(f.btnGenerate, path))
                End Sub)
        Dim doc = XDocument.Load(path)
        ' Carriage returns are stripped from both sides, so line-ending differences between the
        ' returned text and the file cannot fail the test.
        Assert.Equal(first.Replace(vbCr, ""), IO.File.ReadAllText(path).Replace(vbCr, ""))
        Dim gml As XNamespace = "http://www.opengis.net/gml"
        Dim fta As XNamespace = "http://www.for.gov.bc.ca/schema/fta"
        Assert.Equal({"B0", "B1"}, doc.Descendants(fta + "cutBlockID").Select(Function(e) e.Value))
        ' Only the first block has a hole, so exactly one inner boundary is written.
        Assert.Equal(1, doc.Descendants(gml + "innerBoundaryIs").Count)
        Assert.Equal("EPSG:42102", doc.Descendants(gml + "Polygon").First.@srsName)
        Assert.Equal("DCK", doc.Descendants(fta + "districtCode").Single.Value)

        Opened(Of Form1)(Forms.MainMenu.btnFTA_CP, Sub(f)
                    ' Blanking the email and the grid first means the values asserted after
                    ' opening can only have come from the file.
                    f.txtEmail.Text = ""
                    f.DataGridView1.Rows.Clear()
                    InCommaCulture(Sub() Answer(Sub() Click(f.btnOpenSub), FileName(path)))
                    Assert.Equal("planner@example.com", f.txtEmail.Text)
                    Assert.Equal("Cut <2> & haul", f.txtAppDesc.Text)
                    Assert.Equal("Block & spur", f.DataGridView1.Rows(0).Cells(2).Value)
                    Assert.Equal(1200200.5, f.polygons(1)(0).X)
                    Assert.Equal("1234", f.txtForestFileID.Text)
                    Assert.Equal(2, f.polygons.Count)
                    ' Ten points for the first block: five for the outer ring and five for the
                    ' hole. The '+' marker is not kept as a point.
                    Assert.Equal(10, f.polygons(0).Count)
                    Assert.Equal("B1", f.DataGridView1.Rows(1).Cells(0).Value)
                    Assert.Contains("EPSG:42102", f.cmbProjection.Text)
                    ' Regenerating from the reopened data must reproduce the first output exactly.
                    ' A later edit must also show up in a fresh preview, so Generate reads the
                    ' current fields on every call.
                    Assert.Equal(first, Preview(f.btnGenerate))
                    f.txtLocation.Text = "Elsewhere"
                    Assert.Contains("<fta:location>Elsewhere</fta:location>", Preview(f.btnGenerate))
                End Sub)
    End Sub

    <Fact>
    Public Sub A_cancelled_open_keeps_the_blocks_and_an_invalid_block_purpose_becomes_New()
        Opened(Of Form1)(Forms.MainMenu.btnFTA_CP, Sub(f)
                    LoadBlocks(f)
                    FillHeader(f)
                    ' The open dialog is cancelled, and the blocks already loaded must be left
                    ' untouched.
                    Answer(Sub() Click(f.btnOpenSub), Sub(d) d.DialogResult = DialogResult.Cancel)
                    Assert.Equal(2, f.polygons.Count)
                    f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(0)
                    f.DataGridView1.Rows(1).Cells(1).Value = "Bogus"
                    ' DataGridView.OnDataError is protected, so it is reached by reflection. True
                    ' asks for the default error dialog when no handler is attached, and the args
                    ' point at row 1, column 1, the cell just set to Bogus.
                    Dim raiseError = GetType(DataGridView).GetMethod("OnDataError", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    Dim args As New DataGridViewDataErrorEventArgs(New FormatException, 1, 1, DataGridViewDataErrorContexts.Formatting)
                    ' Exactly one message must appear for the bad purpose. The cell then reads
                    ' New, while row 0's block ID stays B0.
                    Assert.Single(Answer(Sub() raiseError.Invoke(f.DataGridView1, {True, args})))
                    Assert.Equal({"B0", "New"}, {f.DataGridView1.Rows(0).Cells(0).Value, f.DataGridView1.Rows(1).Cells(1).Value})
                End Sub)
    End Sub

    <Fact>
    Public Sub A_missing_required_field_stops_Generate_with_its_message()
        Opened(Of Form1)(Forms.MainMenu.btnFTA_CP, Sub(f)
                    LoadBlocks(f)
                    FillHeader(f)
                    f.txtCPID.Text = ""
                    ' Each failed check gives exactly one message. Row numbers in the message are
                    ' one-based, so grid row index 1 is reported as row 2.
                    Assert.Equal({"You must specify a CP ID"}, Answer(Sub() Click(f.btnGenerate), OK))
                    f.txtCPID.Text = "A7"
                    f.DataGridView1.Rows(1).Cells(0).Value = Nothing
                    Assert.Equal({"Please enter a Cut Block ID for row 2"}, Answer(Sub() Click(f.btnGenerate), OK))
                End Sub)
    End Sub

    <Fact>
    Public Sub Leaving_a_field_checks_it()
        Opened(Of Form1)(Forms.MainMenu.btnFTA_CP, Sub(f)
                    ' Each pair puts a bad value and then a good one through the leave check: red
                    ' on the bad one, black again on the good one. An email needs an at sign, six
                    ' phone digits fail where ten pass, a client number with a letter fails where
                    ' eight digits pass, a three-character location code fails where two pass, and
                    ' a forest file ID of 12 fails where 12345 passes.
                    Assert.Equal(Color.Red, Leaving(f.txtEmail, "no at sign"))
                    Assert.Equal(Color.Black, Leaving(f.txtEmail, "a@b.ca"))
                    Assert.Equal(Color.Red, Leaving(f.txtPhone, "250555"))
                    Assert.Equal(Color.Black, Leaving(f.txtPhone, "2505550100"))
                    Assert.Equal(Color.Red, Leaving(f.txtClient, "1234567x"))
                    Assert.Equal(Color.Black, Leaving(f.txtClient, "12345678"))
                    Assert.Equal(Color.Red, Leaving(f.txtClientLoc, "123"))
                    Assert.Equal(Color.Black, Leaving(f.txtClientLoc, "12"))
                    Assert.Equal(Color.Red, Leaving(f.txtForestFileID, "12"))
                    Assert.Equal(Color.Black, Leaving(f.txtForestFileID, "12345"))
                    ' An empty CP ID on leave produces one message as well as turning the box red.
                    f.txtCPID.Text = ""
                    Assert.Single(Answer(Sub() Raise(f.txtCPID, "OnLeave", EventArgs.Empty), OK))
                    Assert.Equal(Color.Red, f.txtCPID.BackColor)
                End Sub)
    End Sub

    <Fact>
    Public Sub Header_values_are_kept_as_preferences()
        ' The typed location is read from the settings after the form has closed. A value put into
        ' the settings then fills the next form, so the preference is checked in both directions.
        Opened(Of Form1)(Forms.MainMenu.btnFTA_CP, Sub(f) f.txtLocation.Text = "Upper Creek")
        Assert.Equal("Upper Creek", Settings.Default.Location)
        Settings.Default.Location = "Lower Creek"
        Opened(Of Form1)(Forms.MainMenu.btnFTA_CP, Sub(f) Assert.Equal("Lower Creek", f.txtLocation.Text))
    End Sub

    <Fact>
    Public Sub The_map_pans_and_zooms()
        Opened(Of Form1)(Forms.MainMenu.btnFTA_CP, Sub(f)
                    LoadBlocks(f)
                    ' A left click at the centre with no drag halves the map width. A right click
                    ' brings it back to the original width.
                    Dim width = f.map_width
                    Dim box = f.PictureBox1
                    Raise(box, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, box.Width \ 2, box.Height \ 2, 0))
                    Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, box.Width \ 2, box.Height \ 2, 0))
                    Assert.Equal(width / 2, f.map_width)
                    Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, box.Width \ 2, box.Height \ 2, 0))
                    Assert.Equal(width, f.map_width)
                    ' Dragging 50 pixels right moves the centre west by 50/box.Width of the map
                    ' width. For instance, a 400-pixel box showing a 300-unit width moves it 37.5
                    ' units. Six decimals absorb floating-point error.
                    Dim x = f.map_center.X
                    Raise(box, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 100, 100, 0))
                    Raise(box, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 150, 100, 0))
                    Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 150, 100, 0))
                    Assert.Equal(x - 50 / box.Width * width, f.map_center.X, 6)
                End Sub)
    End Sub
End Class
