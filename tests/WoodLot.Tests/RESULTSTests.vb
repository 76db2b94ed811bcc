Imports System.Xml.Linq
Imports Xunit
Imports WoodLot_app

Public Class RESULTSTests
    ''' <summary>
    ''' The opening is a 300 by 200 rectangle. West and East split it at X 1200150 into two halves,
    ''' which the tests load as standards units or forest cover polygons.
    ''' </summary>
    Private Const Opening As String = "1200000 470000 1200300 470000 1200300 470200 1200000 470200 1200000 470000"
    Private Const West As String = "1200000 470000 1200150 470000 1200150 470200 1200000 470200 1200000 470000"
    Private Const East As String = "1200150 470000 1200300 470000 1200300 470200 1200150 470200 1200150 470000"

    ''' <summary>
    ''' A load button: ResultMapEdit opens, "Add Shape File" reads the polygons, "Return To
    ''' Attributes" brings them back.
    ''' </summary>
    Private Shared Sub LoadSpatial(ByVal button As Button, ByVal ParamArray polygons() As String)
        ' Builds one attribute record per polygon, made of the polygon's zero-based index followed
        ' by 1.
        Dim file = MakeShapeFile("polygon", polygons, polygons.Select(Function(p, i) i & " 1").ToArray)
        Answer(Sub() Click(button), InWindow(Of ResultMapEdit)(Sub(m)
                                                                  Answer(Sub() Click(m.btnLoadShape), FileName(file & ".shp"))
                                                                  Click(m.btnReturn)
                                                              End Sub))
    End Sub

    Private Shared Function Names(ByVal nodes As TreeNodeCollection) As String
        ' Renders the tree as text, with each node's children in parentheses after it, so a whole
        ' tree can be compared as one string.
        Return String.Join(",", nodes.Cast(Of TreeNode).Select(Function(n) n.Text & If(n.Nodes.Count > 0, "(" & Names(n.Nodes) & ")", "")))
    End Function

    ''' <summary>
    ''' The user clicks a tree node: focus leaves the tab being edited, then the node is selected.
    ''' </summary>
    Private Shared Sub SelectNode(ByVal f As RESULTS, ByVal node As TreeNode)
        MoveFocus(f.Tree)
        f.Tree.SelectedNode = node
        ' DoEvents lets the pending leave and selection handlers run before the test reads the
        ' form.
        Application.DoEvents()
    End Sub

    Private Shared Sub Edit(ByVal box As Control, ByVal value As String)
        ' Focus goes to the box before its text changes, so a later move of focus away from it is
        ' handled as the end of a user's edit.
        MoveFocus(box)
        box.Text = value
    End Sub

    ''' <summary>
    ''' The user clicks a button outside the tab being edited.
    ''' </summary>
    Private Shared Sub Press(ByVal button As Button)
        MoveFocus(button)
        Click(button)
    End Sub

    <Fact>
    Public Sub Load_buttons_fill_the_tree_in_any_order()
        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f)
                      ' The groups are loaded in SU, FC, Opening order, yet the tree lists the
                      ' opening first. SU labels count from 0, while FC polygon labels count from
                      ' 1.
                      LoadSpatial(f.btnLoadSU, West, East)
                      LoadSpatial(f.btnLoadFC, West, East)
                      LoadSpatial(f.btnLoadOpen, Opening)
                      Assert.Equal("Submission(Opening,SUs(SU 0,SU 1),Forest Cover Polygons(FC Polygon 1,FC Polygon 2))", Names(f.Tree.Nodes))
                      Assert.Equal({1, 2, 2}, {f.Openpoly.Count, f.SUpoly.Count, f.FCpoly.Count})
                  End Sub)
    End Sub

    <Fact>
    Public Sub Attributes_typed_in_a_tab_are_kept_when_moving_to_another_node()
        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f)
                      LoadSpatial(f.btnLoadOpen, Opening)
                      LoadSpatial(f.btnLoadSU, West, East)
                      Dim root = f.Tree.Nodes(0)
                      ' Selecting the opening node shows tab 1 and an SU node shows tab 2. A new
                      ' layer later shows tab 4 and a new species tab 5.
                      SelectNode(f, root.Nodes(0))
                      Assert.Equal(1, f.TabControl1.SelectedIndex)
                      Edit(f.txtGrossArea, "6")
                      SelectNode(f, root.Nodes(1).Nodes(0))
                      Assert.Equal(2, f.TabControl1.SelectedIndex)
                      Edit(f.txtStandardUnitID, "SU-A")
                      Edit(f.txtNetArea, "2.5")
                      ' Leaving the first SU renames its node to the typed standards unit ID. The
                      ' second SU then shows its own blank net area, so attributes are stored per
                      ' node and reloaded on return.
                      SelectNode(f, root.Nodes(1).Nodes(1))
                      Assert.Equal("SU-A", root.Nodes(1).Nodes(0).Text)
                      Assert.Equal("", f.txtNetArea.Text.Trim)
                      SelectNode(f, root.Nodes(0))
                      Assert.Equal("6", f.txtGrossArea.Text)
                      SelectNode(f, root.Nodes(1).Nodes(0))
                      Assert.Equal("2.5", f.txtNetArea.Text)
                  End Sub)
    End Sub

    <Fact>
    Public Sub Generate_writes_every_record_and_Open_Submission_restores_it()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".xml")
        Dim first As String = Nothing
        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f)
                      LoadSpatial(f.btnLoadOpen, Opening)
                      LoadSpatial(f.btnLoadSU, West, East)
                      LoadSpatial(f.btnLoadFC, West, East)
                      f.cmbProjection.Text = "NAD83 BC Albers                    EPSG:42102"
                      f.txtEmail.Text = "silv@example.com"
                      f.cmbDistrict.Text = "DCK                Chilliwack Natural Resource District"
                      f.txtOpeningID.Text = "1234567"
                      Dim root = f.Tree.Nodes(0)
                      SelectNode(f, root.Nodes(0))
                      Edit(f.txtGrossArea, "6")
                      ' Each SU gets ID SU0 or SU1 and net area 3 or 4, which gives "3,4" for
                      ' netArea in the output.
                      For i As Integer = 0 To 1
                          SelectNode(f, root.Nodes(1).Nodes(i))
                          Edit(f.txtStandardUnitID, "SU" & i)
                          Edit(f.txtNetArea, (3 + i).ToString)
                      Next
                      Dim fc = root.Nodes(2).Nodes(0)
                      SelectNode(f, fc)
                      Edit(f.txtFC_SUID, "SU0")
                      Edit(f.cmbFC_StockingStatus, "MAT")
                      Type(f.dgvNonMappable, 0, 0, "NM1")
                      Type(f.dgvNonMappable, 0, 1, "NSR")
                      Type(f.dgvNonMappable, 0, 2, "INVALID VALUE")
                      Type(f.dgvNonMappable, 0, 3, "0.4")
                      Press(f.btnAddLayer)
                      Assert.Equal(4, f.TabControl1.SelectedIndex)
                      Edit(f.txtLYR_CrownClosure, "40")
                      ' The damage agent gets a value longer than a code. Only its first three
                      ' characters, INV, are written.
                      Type(f.grdLYR_Damage, 0, 0, "INVALID VALUE")
                      Type(f.grdLYR_Damage, 0, 1, "10")
                      Type(f.grdLYR_Damage, 0, 2, "0.2")
                      Press(f.btnAddSpecies)
                      Assert.Equal(5, f.TabControl1.SelectedIndex)
                      Edit(f.cmbSP_Species, "FDC")
                      Edit(f.txtSP_SpeciesPercent, "100")
                      ' Moving to the other FC commits the species edit, and the species node's
                      ' text now starts with its code and percent.
                      SelectNode(f, root.Nodes(2).Nodes(1))
                      Assert.StartsWith("FDC  100", fc.Nodes(0).Nodes(0).Text)
                      ' Preview also writes the file at path, which is read back below as XML.
                      first = Preview(f.btnGenerate, path)
                  End Sub)

        Dim doc = XDocument.Load(path)
        Dim rst As XNamespace = "http://www.for.gov.bc.ca/schema/results"
        Dim gml As XNamespace = "http://www.opengis.net/gml"
        Dim values = Function(name As String) String.Join(",", doc.Descendants(rst + name).Select(Function(e) e.Value.Trim))
        ' The email is cut from the raw text between "mailto:" and the next tag.
        Assert.Equal("silv@example.com", first.Split({"mailto:"}, StringSplitOptions.None)(1).Split("<"c)(0))
        Assert.Equal("1234567", values("openingID"))
        Assert.Equal("6", values("openingGrossArea"))
        ' Only the first seven characters are compared, which covers the two SU IDs in their
        ' written order.
        Assert.Equal("SU0,SU1", values("standardsUnitID").Substring(0, 7))
        Assert.Equal("3,4", values("netArea"))
        Assert.Equal(2, doc.Descendants(rst + "ForestCoverPolygon").Count)
        ' The single layer made by Add Layer is written with code I.
        Assert.Equal("I", values("layerCode"))
        Assert.Equal("40", values("crownClosure"))
        Assert.Equal("FDC", values("speciesCode"))
        Assert.Equal("100", values("speciesPercent"))
        Assert.Equal("INV", values("damageAgentCode"))
        Assert.Equal("10", values("incidencePercent"))
        Assert.Equal("NM1", values("nmcId"))
        Assert.Equal("0.4", values("nmcArea"))
        ' One polygon for the opening, two for the SUs and two for the FC polygons.
        Assert.Equal(1 + 2 + 2, doc.Descendants(gml + "Polygon").Count)

        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f)
                      ' Reopening the file must restore all three polygon groups and regenerate
                      ' output identical to the first.
                      Answer(Sub() Click(f.btnOpenSub), FileName(path))
                      Assert.Equal("silv@example.com", f.txtEmail.Text)
                      Assert.Equal({1, 2, 2}, {f.Openpoly.Count, f.SUpoly.Count, f.FCpoly.Count})
                      Assert.Equal(first, Preview(f.btnGenerate))
                  End Sub)
    End Sub

    <Fact>
    Public Sub A_non_mappable_row_with_a_blank_cell_is_stored_and_written()
        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f)
                      LoadSpatial(f.btnLoadFC, West, East)
                      ' Group nodes are found by key: "FCs", "SUs" and "Opening".
                      Dim fcs = f.Tree.Nodes(0).Nodes("FCs")
                      SelectNode(f, fcs.Nodes(0))
                      Type(f.dgvNonMappable, 0, 0, "NM1")
                      Type(f.dgvNonMappable, 0, 1, "NSR")
                      ' Column 2 is left untouched. Selecting the second FC afterwards stores the
                      ' first FC's row.
                      Type(f.dgvNonMappable, 0, 3, "0.4")
                      SelectNode(f, fcs.Nodes(1))
                      f.cmbProjection.Text = "NAD83 BC Albers                    EPSG:42102"
                      Dim component = XDocument.Parse(Preview(f.btnGenerate)).Descendants(XName.Get("NonMappableComponent", "http://www.for.gov.bc.ca/schema/results")).Single
                      ' The blank cell still gets its element, written empty, so the component
                      ' keeps all four fields in column order.
                      Assert.Equal({"NM1", "NSR", "", "0.4"}, component.Elements.Select(Function(e) e.Value))
                  End Sub)
    End Sub

    <Fact>
    Public Sub Codes_typed_after_the_blanks_a_new_record_shows_reach_the_submission()
        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f)
                      Click(f.btnOpeningNoSpatial)
                      LoadSpatial(f.btnLoadFC, West)
                      Dim root = f.Tree.Nodes(0)
                      SelectNode(f, root.Nodes("Opening"))
                      ' Each code is appended after whatever text the new record's field already
                      ' shows. The output must hold exactly FDC and 22, so that leading text does
                      ' not reach the submission.
                      Edit(f.cmbPrevSpecies1, f.cmbPrevSpecies1.Text & "FDC")
                      SelectNode(f, root.Nodes("FCs").Nodes(0))
                      Edit(f.cmbFC_StockingStatus, f.cmbFC_StockingStatus.Text & "MAT")
                      Edit(f.txtFCSiteIndex, f.txtFCSiteIndex.Text & "22")
                      ' Returning to the opening commits the FC edits before generating.
                      SelectNode(f, root.Nodes("Opening"))
                      f.cmbProjection.Text = "NAD83 BC Albers                    EPSG:42102"
                      Dim doc = XDocument.Parse(Preview(f.btnGenerate))
                      Dim value = Function(name As String) doc.Descendants(XName.Get(name, "http://www.for.gov.bc.ca/schema/results")).Single.Value
                      Assert.Equal({"FDC", "22"}, {value("previousSpecies1Code"), value("siteIndex")})
                  End Sub)
    End Sub

    <Fact>
    Public Sub Generate_writes_the_chosen_validation_one_access_percentage_and_text_as_typed()
        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f)
                      Click(f.btnOpeningNoSpatial)
                      SelectNode(f, f.Tree.Nodes(0).Nodes("Opening"))
                      Edit(f.txtLocationName, "Creek & <Bend>")
                      ' An emptied maximum access percentage is written as 0. The ampersands and
                      ' brackets typed in the location name and contact are escaped, and they
                      ' parse back exactly as typed.
                      Edit(f.txtMaxPermAccess, "")
                      ' Focus leaves the opening tab so the typed values are stored before
                      ' Generate.
                      MoveFocus(f.btnGenerate)
                      f.cmbActionCode.Text = "I"
                      f.txtClientContact.Text = "Lee & Co"
                      f.cmbValidate.SelectedIndex = 0
                      f.cmbProjection.Text = "NAD83 BC Albers                    EPSG:42102"
                      Dim doc = XDocument.Parse(Preview(f.btnGenerate))
                      Dim values = Function(name As String) doc.Descendants(XName.Get(name, "http://www.for.gov.bc.ca/schema/results")).Select(Function(e) e.Value)
                      Assert.Equal({"true"}, values("validationIndicator"))
                      Assert.Equal({"0"}, values("maximumAllowablePermanentAccessPercentage"))
                      Assert.Equal({"Creek & <Bend>"}, values("openingLocationName"))
                      Assert.Equal({"Lee & Co"}, values("licenseeContact"))
                  End Sub)

        ' A form shown directly, with a blank action code and no node selected, still writes an
        ' Opening element.
        Dim withoutOpening As New RESULTS
        withoutOpening.Show()
        withoutOpening.cmbActionCode.Text = ""
        Assert.Contains("<rst:Opening>", Preview(withoutOpening.btnGenerate))
        withoutOpening.Close()
    End Sub

    <Fact>
    Public Sub Selecting_a_node_highlights_its_polygon()
        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f)
                      LoadSpatial(f.btnLoadSU, West, East)
                      SelectNode(f, f.Tree.Nodes(0).Nodes("SUs").Nodes(1))
                      Using bmp As New Bitmap(f.PictureBox1.Width, f.PictureBox1.Height)
                          f.PictureBox1.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
                          Dim highlighted = From x In Enumerable.Range(0, bmp.Width) From y In Enumerable.Range(0, bmp.Height)
                                            Where bmp.GetPixel(x, y).ToArgb = Color.Turquoise.ToArgb Select x
                          Assert.NotEmpty(highlighted)
                          ' East, the second SU, starts exactly at the 1200150 centre, so its
                          ' outline may reach a few pixels left of the middle. The 5-pixel
                          ' allowance covers that.
                          Assert.True(highlighted.Min > bmp.Width \ 2 - 5)
                      End Using
                  End Sub)
    End Sub

    <Fact>
    Public Sub Layers_and_species_are_added_and_deleted_from_the_tree()
        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f)
                      LoadSpatial(f.btnLoadFC, Opening)
                      Dim fc = f.Tree.Nodes(0).Nodes("FCs").Nodes(0)
                      SelectNode(f, fc)
                      ' Adds eight layers at once. Index 2 is the third of them.
                      Press(f.btn8layers)
                      Assert.Equal(8, fc.Nodes.Count)
                      SelectNode(f, fc.Nodes(2))
                      Press(f.btnAddSpecies)
                      Assert.Equal("Species", fc.Nodes(2).Nodes(0).Name)
                      Edit(f.cmbSP_Species, "PLI")
                      SelectNode(f, fc.Nodes(2).Nodes(0))
                      ' Cancelling the delete confirmation keeps the species. Confirming shows one
                      ' message naming it and then removes it.
                      Answer(Sub() Raise(f.Tree, "OnKeyDown", New KeyEventArgs(Keys.Delete)), Sub(m) m.DialogResult = DialogResult.Cancel)
                      Assert.Single(fc.Nodes(2).Nodes)
                      Assert.Contains("Species PLI", Assert.Single(Answer(Sub() Raise(f.Tree, "OnKeyDown", New KeyEventArgs(Keys.Delete)), OK)))
                      Assert.Empty(fc.Nodes(2).Nodes)
                      SelectNode(f, fc.Nodes(0))
                      ' Deleting the first layer leaves seven. These are written in tree order,
                      ' starting at 1S.
                      Answer(Sub() Raise(f.Tree, "OnKeyDown", New KeyEventArgs(Keys.Delete)), OK)
                      Assert.Equal(7, fc.Nodes.Count)
                      f.cmbProjection.Text = "NAD83 BC Albers                    EPSG:42102"
                      Dim layers = XDocument.Parse(Preview(f.btnGenerate)).Descendants(XName.Get("layerCode", "http://www.for.gov.bc.ca/schema/results"))
                      Assert.Equal({"1S", "2", "2S", "3", "3S", "4", "4S"}, layers.Select(Function(e) e.Value))
                  End Sub)
    End Sub

    <Fact>
    Public Sub An_opening_without_spatial_is_written_without_extent()
        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f)
                      Click(f.btnOpeningNoSpatial)
                      SelectNode(f, f.Tree.Nodes(0).Nodes("Opening"))
                      Edit(f.txtGrossArea, "4")
                      ' Focus leaves the tab so the gross area is stored before Generate.
                      MoveFocus(f.btnGenerate)
                      Dim doc = XDocument.Parse(Preview(f.btnGenerate))
                      Dim definition = doc.Descendants(XName.Get("OpeningDefinition", "http://www.for.gov.bc.ca/schema/results")).Single
                      ' With no polygon behind the opening, its definition carries no extentOf
                      ' element.
                      Assert.Empty(definition.Elements(XName.Get("extentOf", "http://www.for.gov.bc.ca/schema/results")))
                  End Sub)
    End Sub

    <Fact>
    Public Sub Leaving_a_field_checks_it_and_the_header_is_kept_as_preferences()
        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f)
                      ' Each pair is a bad value and then a good one: red on the bad one, black
                      ' again on the good one.
                      Assert.Equal({Color.Red, Color.Black}, {Leaving(f.txtEmail, "nobody"), Leaving(f.txtEmail, "a@b.ca")})
                      Assert.Equal({Color.Red, Color.Black}, {Leaving(f.txtPhone, "phone"), Leaving(f.txtPhone, "2505550100")})
                      Assert.Equal({Color.Red, Color.Black}, {Leaving(f.txtClient, "1234"), Leaving(f.txtClient, "12345678")})
                      Assert.Equal({Color.Red, Color.Black}, {Leaving(f.txtClientLoc, "001"), Leaving(f.txtClientLoc, "01")})
                      f.txtClientContact.Text = "Pat Forester"
                  End Sub)
        ' The contact typed in the form is found in the settings after the form closes. A value
        ' set there fills the next form.
        Assert.Equal("Pat Forester", WoodLot_app.My.MySettings.Default.RsltClientContact)
        WoodLot_app.My.MySettings.Default.RsltClientContact = "Sam"
        Opened(Of RESULTS)(Forms.MainMenu.btnRsltOpn, Sub(f) Assert.Equal("Sam", f.txtClientContact.Text))
    End Sub
End Class
