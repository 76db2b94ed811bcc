' Loads a saved submission XML file into the RESULTS form so that it can be viewed and edited
' again. The button handler picks a file, splits the root into a header part and a results part,
' and removes their namespace prefixes as text so that plain element names can be used in the
' lookups. It then fills the contact and metadata controls and rebuilds three branches under the
' tree's first root node: the opening, the standards units and the forest cover polygons. As it
' does so it refills the shared polygon lists (Openpoly, SUpoly, FCpoly), the attribute stores
' (OpeningAttribute, SUlist, FClist) with their counters, and the map extent fields. Each polygon
' goes through Form1.formPolygon, which returns its points, bounds and spatial reference name, and
' the picture box is refreshed once everything is loaded.
Imports CommonClasses
Imports System.Xml
Imports System.Xml.XPath
Imports System.IO
Imports System.Xml.Linq
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports System.Collections.Generic

Partial Public Class RESULTS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the open-submission click in order: choose the file, parse it, fill the header
    ''' fields, then the opening, SU and FC sections, and finally repaint. Any early exit (dialog
    ''' cancelled, bad XML) comes after the lists have been emptied, so the old polygons are gone
    ''' even though nothing new was loaded. Optional values are read with the VB axis .Value
    ''' property on element sequences, which returns the first match's value or Nothing when there
    ''' is none. That is why so many fields are checked for Nothing and set to "".
    ''' </summary>
    Private Sub btnOpenSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSub.Click
        ' Used first as the position of the last backslash in the chosen path, then reused as a
        ' loop index when the SU and FC stores are cleared.
        Dim j As Integer
        Dim path1 As String = ""
        Dim xmlDoc As XElement = Nothing
        Dim xel As XElement
        Dim xmlDoc2 As XElement
        Dim emailaddress, telephoneNumber, districtCode, clientCode, clientLocationCode, licenseeContact, batchReferenceDate As String
        Dim validationIndicator As String
        Dim licenceNumber As String
        Dim cuttingPermitID As String
        Dim openingID As String
        Dim cutblockID As String

        ' reset arrays to empty object
        Tree.Nodes(0).Nodes.Clear() ' remove the references to all previous opening and FC polygons 

        ' Each polygon list is created on first use and emptied after that, so the same list
        ' object is kept and any other code holding a reference to it sees the empty list.
        If Openpoly Is Nothing Then
            Openpoly = New List(Of List(Of PointD))
        Else
            Openpoly.Clear()
        End If

        If SUpoly Is Nothing Then
            SUpoly = New List(Of List(Of PointD))
        Else
            SUpoly.Clear()
        End If

        If FCpoly Is Nothing Then
            FCpoly = New List(Of List(Of PointD))
        Else
            FCpoly.Clear()
        End If

        ' If the dialog itself throws, only the message is shown and path1 stays "". The
        ' XElement.Load below then fails on the empty path, and its handler exits.
        Try
            With OpenFileDialog1
                .InitialDirectory = SubmissionDir
                .Filter = "Text files (*.xml)|*.xml|All files|*.*"
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    path1 = OpenFileDialog1.FileName
                    ' SubmissionDir keeps everything up to and including the final backslash, so
                    ' the next dialog opens in the folder the file came from.
                    j = path1.LastIndexOf("\")
                    SubmissionDir = path1.Substring(0, j + 1)
                Else
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Try
            ' A parse failure is reported and the handler stops. The form controls and tree keep
            ' whatever was left after the clearing above.
            xmlDoc = XElement.Load(path1) 'Read the Xml file to get GeoCoords of polygon
        Catch ex As Exception
            MsgBox("The xml file appears to be invalid XML.  Error message = " & ex.Message)
            Exit Sub
        End Try

        ' break into 2 
        Dim XMLstring As String = xmlDoc.Nodes.ElementAtOrDefault(0).ToString
        Dim XMLstring2 As String = XMLstring.Replace("esf:", "")
        xmlDoc2 = XElement.Parse(XMLstring2)

        XMLstring = xmlDoc.Nodes.ElementAtOrDefault(1).ToString
        XMLstring2 = XMLstring.Replace("rst:", "")
        XMLstring2 = XMLstring2.Replace("gml:", "")
        xel = XElement.Parse(XMLstring2)

        ' these details are in ESF tag
        emailaddress = xmlDoc2.Elements("emailAddress").Value
        ' Each metadata value is the first matching element's text, or Nothing when the element is
        ' absent.
        telephoneNumber = xmlDoc2.Elements("telephoneNumber").Value

        'Note: Some attributes are not Null (eg. all FCP.) but if statements are included to protect code 
        ' that initializes those attributes for future reports 
        ' these details are in RST tag
        districtCode = xel.Descendants("SubmissionMetadata").Elements("districtCode").Value
        ' SubmissionMetadata is searched at any depth under the results part, and each field comes
        ' from its first occurrence.
        clientCode = xel.Descendants("SubmissionMetadata").Elements("clientCode").Value
        clientLocationCode = xel.Descendants("SubmissionMetadata").Elements("clientLocationCode").Value
        licenseeContact = xel.Descendants("SubmissionMetadata").Elements("licenseeContact").Value
        batchReferenceDate = xel.Descendants("SubmissionMetadata").Elements("batchReferenceDate").Value
        validationIndicator = xel.Descendants("SubmissionMetadata").Elements("validationIndicator").Value

        ' Load form 
        ' Drops the "mailto:" prefix; a missing or shorter address gives an empty box.
        txtEmail.Text = Mid(emailaddress, 8)
        txtPhone.Text = telephoneNumber
        cmbDistrict.Text = districtCode
        txtClient.Text = clientCode
        txtClientLoc.Text = clientLocationCode
        txtClientContact.Text = licenseeContact
        txtSubDate.Text = batchReferenceDate
        ' Only the exact text "false" selects index 1. Any other value, including a missing
        ' indicator, selects index 0.
        If validationIndicator = "false" Then
            cmbValidate.SelectedIndex = 1
        Else
            cmbValidate.SelectedIndex = 0
        End If


        ' These attributes are optional 
        licenceNumber = xel.Descendants("tenureKey").Elements("licenceNumber").Value
        ' Tenure key parts are optional, so a missing licence number, permit or cutblock becomes
        ' "" and the text boxes get a blank string.
        If licenceNumber Is Nothing Then
            licenceNumber = ""
        End If
        cuttingPermitID = xel.Descendants("tenureKey").Elements("cuttingPermitID").Value
        If cuttingPermitID Is Nothing Then
            cuttingPermitID = ""
        End If
        ' openingID is searched anywhere in the results part, not only under tenureKey, and is
        ' left Nothing when absent so the check below can pick the identification mode.
        openingID = xel.Descendants("openingID").Value
        cutblockID = xel.Descendants("tenureKey").Elements("cutblock").Value
        If cutblockID Is Nothing Then
            cutblockID = ""
        End If
        ' When an opening ID is present it wins and the tenure boxes are cleared. Otherwise the
        ' tenure-key radio is set and its three parts are shown, possibly as blanks.
        If openingID IsNot Nothing Then
            rdoOpeningID.Checked = True
            txtOpeningID.Text = openingID
            txtLicenseNo.Text = ""
            txtCuttingPermit.Text = ""
            txtCutBlockID.Text = ""
        Else
            rdoTenureKey.Checked = True
            txtOpeningID.Text = ""
            txtLicenseNo.Text = licenceNumber
            txtCuttingPermit.Text = cuttingPermitID
            txtCutBlockID.Text = cutblockID
        End If

        ' The opening branch is rebuilt only when at least one OpeningDefinition element exists.
        ' Otherwise no Opening node is added, and the SU and FC inserts shift to lower positions.
        If xel.Descendants("OpeningDefinition").Count > 0 Then       ' an Opening is defined 
            ' remove the existing node opening.remove()
            For Each node As TreeNode In Tree.Nodes(0).Nodes
                ' Removes any earlier node whose text is "Opening" before the new one is inserted,
                ' so only one Opening branch sits under the root.
                If node.Text = "Opening" Then
                    node.Remove()
                End If
            Next

            Dim tnOpening As New TreeNode ' Add root node for Opening polygon
            tnOpening.Name = "Opening"
            tnOpening.Text = "Opening"
            tnOpening.BackColor = Color.CornflowerBlue
            ' The top-level children are kept in the order Opening, SUs, then Forest Cover
            ' Polygons. The SU and FC inserts use positions 1 and 2, capped at the node count.
            Tree.Nodes(0).Nodes.Insert(0, tnOpening)


            ' Each extentOf element under the opening definition is turned into a separate polygon
            ' in Openpoly.
            If xel.Descendants("OpeningDefinition").Elements("extentOf") IsNot Nothing Then
                Dim minXop As Double
                Dim minYop As Double
                Dim maxXop As Double
                Dim maxYop As Double
                For Each xel2 As XElement In xel.Descendants("OpeningDefinition").Elements("extentOf")

                    ' The bounds start at far-out values and are reset for each extentOf, so each
                    ' polygon's extent is reported alone. They are passed to formPolygon together
                    ' with the point list and name, and read back as that polygon's extent.
                    minXop = 999999999.9
                    minYop = 999999999.9
                    maxXop = -999999999.9
                    maxYop = -999999999.9

                    Dim srsNameOp As String = ""
                    Dim pOp As New List(Of PointD)()

                    Form1.formPolygon(xel2, pOp, minXop, minYop, maxXop, maxYop, srsNameOp)
                    ' The shared extent is overwritten for every polygon loaded, so after the
                    ' whole handler it describes the last polygon processed: the last FC polygon
                    ' if there are any, else the last SU, else the last opening extent. For
                    ' example, minX 100 and maxX 300 give map_center.X 200 and map_width 200.
                    minX = minXop
                    minY = minYop
                    maxX = maxXop
                    maxY = maxYop
                    map_center.X = (minX + maxX) / 2
                    map_center.Y = (minY + maxY) / 2
                    map_width = maxX - minX
                    map_height = maxY - minY

                    ' A non-Nothing name is expanded for the projection box. Later polygons set it
                    ' again, so the last one read decides what is shown.
                    If srsNameOp IsNot Nothing Then
                        cmbProjection.Text = Form1.ExpandEPSG(srsNameOp.ToString)
                    Else
                        cmbProjection.Text = ""
                    End If

                    Openpoly.Add(pOp)

                Next
            End If

            ' Every opening attribute that is missing in the file is stored as "", so later code
            ' reading OpeningAttribute gets empty strings rather than Nothing for these fields.
            Dim OPatt As New OpeningAttr
            OPatt.PreviousStandType = xel.Descendants("OpeningDefinition").Elements("previousStandType").Value
            If OPatt.PreviousStandType Is Nothing Then
                OPatt.PreviousStandType = ""
            End If
            OPatt.PreviousSpecies1 = xel.Descendants("OpeningDefinition").Elements("previousSpecies1Code").Value
            If OPatt.PreviousSpecies1 Is Nothing Then
                OPatt.PreviousSpecies1 = ""
            End If
            OPatt.PreviousSpecies2 = xel.Descendants("OpeningDefinition").Elements("previousSpecies2Code").Value
            If OPatt.PreviousSpecies2 Is Nothing Then
                OPatt.PreviousSpecies2 = ""
            End If
            OPatt.PreviousAgeClass = xel.Descendants("OpeningDefinition").Elements("previousAgeClassCode").Value
            If OPatt.PreviousAgeClass Is Nothing Then
                OPatt.PreviousAgeClass = ""
            End If
            OPatt.PreviousHeightClass = xel.Descendants("OpeningDefinition").Elements("previousHeightClassCode").Value
            If OPatt.PreviousHeightClass Is Nothing Then
                OPatt.PreviousHeightClass = ""
            End If
            OPatt.PreviousStockClass = xel.Descendants("OpeningDefinition").Elements("previousStockClassCode").Value
            If OPatt.PreviousStockClass Is Nothing Then
                OPatt.PreviousStockClass = ""
            End If
            OPatt.PreviousSiteIndex = xel.Descendants("OpeningDefinition").Elements("previousSiteIndex").Value
            If OPatt.PreviousSiteIndex Is Nothing Then
                OPatt.PreviousSiteIndex = ""
            End If
            OPatt.PreviousSiteSource = xel.Descendants("OpeningDefinition").Elements("previousSiteIndexSource").Value
            If OPatt.PreviousSiteSource Is Nothing Then
                OPatt.PreviousSiteSource = ""
            End If
            OPatt.GrossArea = xel.Descendants("OpeningDefinition").Elements("openingGrossArea").Value
            If OPatt.GrossArea Is Nothing Then
                OPatt.GrossArea = ""
            End If
            OPatt.MaxPermAccess = xel.Descendants("OpeningDefinition").Elements("maximumAllowablePermanentAccessPercentage").Value
            If OPatt.MaxPermAccess Is Nothing Then
                OPatt.MaxPermAccess = ""
            End If
            OPatt.SitePlanExempt = xel.Descendants("OpeningDefinition").Elements("sitePlanExemption").Value
            If OPatt.SitePlanExempt Is Nothing Then
                OPatt.SitePlanExempt = ""
            End If
            OPatt.OpeningCatCode = xel.Descendants("OpeningDefinition").Elements("openingCategoryCode").Value
            If OPatt.OpeningCatCode Is Nothing Then
                OPatt.OpeningCatCode = ""
            End If
            OPatt.OpeningLocationName = xel.Descendants("OpeningDefinition").Elements("openingLocationName").Value
            If OPatt.OpeningLocationName Is Nothing Then
                OPatt.OpeningLocationName = ""
            End If
            OPatt.LicenseeID = xel.Descendants("OpeningDefinition").Elements("licenseeID").Value
            If OPatt.LicenseeID Is Nothing Then
                OPatt.LicenseeID = ""
            End If


            ' The action code goes straight to the combo box and is not kept in OPatt.
            ' OpeningAttribute is replaced only when an opening definition was found.
            cmbActionCode.Text = xel.Descendants("OpeningDefinition").Elements("actionCode").Value
            OpeningAttribute = OPatt

        End If

        '###########################################################################################
        ' Process Standards Units.
        '###########################################################################################

        If xel.Descendants("Standards").Value IsNot Nothing Then

            ' Clears all SU records from the earlier load. SUcount is then reset, so entries from
            ' index 0 up to SUcount - 1 always belong to this file.
            For j = 0 To SUlist.Length - 1 'set previous data to zero
                SUlist(j) = Nothing
            Next

            SUcount = 0

            ' BeginUpdate and EndUpdate keep the tree from redrawing while old SUs branches are
            ' removed.
            Tree.BeginUpdate()

            For Each node As TreeNode In Tree.Nodes(0).Nodes
                If node.Text = "SUs" Then
                    node.Remove()
                End If
            Next
            Tree.EndUpdate()
            SUcount = 0
            ' The SUs parent node is created only on the first Standards element, so a file with
            ' none adds no empty SUs branch.
            Dim first As Boolean = True

            For Each Commands As XElement In xel.Descendants("Standards") 'Read the Xml file to get GeoCoords of each SU polygons
                If first Then
                    first = False

                    Tree.BeginUpdate()

                    Dim tnSU As New TreeNode ' Add root node for SU polygon
                    tnSU.Name = "SUs"
                    tnSU.Text = "SUs"

                    ' For example, with no Opening node the root has 0 children, so SUs goes in at
                    ' index 0. With an Opening node it goes in at index 1.
                    Tree.Nodes(0).Nodes.Insert(Math.Min(1, Tree.Nodes(0).Nodes.Count), tnSU) ' Add to the second position
                    Tree.EndUpdate()
                End If

                ' The SUs parent is found by its key "SUs". Each child is keyed "SU" and labelled
                ' with its standards regime ID, or just "SU " when that ID is missing.
                Tree.Nodes(0).Nodes("SUs").Nodes.Add("SU", "SU " & Commands.Descendants("standardsRegimeID").Value)

                ' The sentinel bounds are set fresh for each SU, as for the opening extents, so
                ' that each formPolygon call reports only this unit's extent.
                Dim minXSU As Double = 999999999.9
                Dim minYSU As Double = 999999999.9
                Dim maxXSU As Double = -999999999.9
                Dim maxYSU As Double = -999999999.9

                Dim srsNameSU As String = ""
                Dim pSU As New List(Of PointD)()

                Form1.formPolygon(Commands, pSU, minXSU, minYSU, maxXSU, maxYSU, srsNameSU) ' this is a very versatile bit of code

                minX = minXSU
                minY = minYSU
                maxX = maxXSU
                maxY = maxYSU
                map_center.X = (minX + maxX) / 2
                map_center.Y = (minY + maxY) / 2
                map_width = maxX - minX
                map_height = maxY - minY

                ' Unlike the opening case, a Nothing name leaves the projection box unchanged here
                ' instead of blanking it.
                If srsNameSU IsNot Nothing Then
                    cmbProjection.Text = Form1.ExpandEPSG(srsNameSU)

                End If

                ' SUpoly and SUlist are filled in the same order, so index n in one matches index
                ' n in the other.
                SUpoly.Add(pSU)   'add polygon to SUPolygon Array

                ' Only the soil disturbance and regime ID fields are given "" when missing. The
                ' ID, area and BGC fields stay Nothing when their elements are absent.
                Dim SUatt As New SUpolyAttr

                SUatt.StdUnitID = Commands.Descendants("standardsUnitID").Value
                SUatt.NetArea = Commands.Descendants("netArea").Value
                SUatt.BGCZone = Commands.Descendants("bgcZone").Value
                SUatt.BGCSubZone = Commands.Descendants("bgcSubzone").Value
                SUatt.BGCVariant = Commands.Descendants("bgcVariant").Value
                SUatt.BGCPhase = Commands.Descendants("bgcPhase").Value
                SUatt.BGCSiteSeries = Commands.Descendants("bgcSiteSeries").Value
                SUatt.BGCSiteType = Commands.Descendants("bgcSiteType").Value
                SUatt.MaxSoilDisturbance = Commands.Descendants("maximumAllowableSoilDisturbancePercentage").Value
                If SUatt.MaxSoilDisturbance Is Nothing Then
                    SUatt.MaxSoilDisturbance = ""
                End If
                SUatt.StdRegimeID = Commands.Descendants("standardsRegimeID").Value
                If SUatt.StdRegimeID Is Nothing Then
                    SUatt.StdRegimeID = ""
                End If
                ' SUlist is a fixed store indexed by SUcount, so it must hold at least as many
                ' slots as there are Standards elements in the file.
                SUlist(SUcount) = SUatt  'Add SA attribute record to SUattr Array
                SUcount = SUcount + 1
            Next
        End If

        '##########################################################################################
        ' Process Forest Cover
        '###########################################################################################
        If xel.Descendants("ForestCoverPolygon").Value IsNot Nothing Then

            ' Clears the FC records from the earlier load before FCcount restarts at 0, as with
            ' the SU store.
            For j = 0 To FClist.Count - 1 'set previous data to zero
                FClist(j) = Nothing
            Next

            FCcount = 0
            Tree.BeginUpdate()

            For Each node As TreeNode In Tree.Nodes(0).Nodes
                If node.Text = "Forest Cover Polygons" Then
                    node.Remove()
                End If
            Next
            Dim tnFC As New TreeNode ' Add root node for FC polygons
            tnFC.Name = "FCs"
            tnFC.Text = "Forest Cover Polygons"
            ' The Forest Cover Polygons node goes in at index 2, or lower when the Opening or SUs
            ' branch is missing. Its key is "FCs", but earlier copies are found for removal by
            ' their text.
            Tree.Nodes(0).Nodes.Insert(Math.Min(2, Tree.Nodes(0).Nodes.Count), tnFC) ' Add to the third position
            Tree.EndUpdate()
            FCcount = 0 ' global count of polygons
            For Each Commands As XElement In xel.Descendants("ForestCoverPolygon") 'Read the Xml file to get GeoCoords of each FC polygon
                Dim tnFCpoly As New TreeNode ' set object for the polygon
                tnFCpoly.Name = "FC"
                ' Labels are numbered from 1: while FCcount is still 0 the first polygon is shown
                ' as "FC Polygon 1".
                tnFCpoly.Text = "FC Polygon " & (FCcount + 1).ToString
                tnFC.Nodes.Add(tnFCpoly)

                Dim FCatt As New FCpolyAttr

                'read first polygon  's coordinates and assign the current extent&projection values
                Dim minXfc As Double = 999999999.9
                Dim minYfc As Double = 999999999.9
                Dim maxXfc As Double = -999999999.9
                Dim maxYfc As Double = -999999999.9
                Dim srsNamefc As String = ""
                Dim pFC As New List(Of PointD)()

                Form1.formPolygon(Commands, pFC, minXfc, minYfc, maxXfc, maxYfc, srsNamefc) ' this is a very versatile bit of code

                minX = minXfc
                minY = minYfc
                maxX = maxXfc
                maxY = maxYfc

                map_center.X = (minX + maxX) / 2
                map_center.Y = (minY + maxY) / 2
                map_width = maxX - minX
                map_height = maxY - minY

                If srsNamefc IsNot Nothing Then
                    cmbProjection.Text = Form1.ExpandEPSG(srsNamefc.ToString)
                End If

                ' FCpoly and FClist are filled in step, so polygon n and its attribute record
                ' share an index.
                FCpoly.Add(pFC)   'add polygon to FCPolygon Array

                ' The ID, licensee, area and reference year stay Nothing when absent. The reserve,
                ' site, pattern, re-entry and stocking fields below are set to "" instead.
                FCatt.SUID = Commands.Descendants("standardsUnitID").Value
                FCatt.LicenseeID = Commands.Descendants("licenseeID").Value
                FCatt.Area = Commands.Descendants("area").Value
                FCatt.ReferenceYear = Commands.Descendants("referenceYear").Value
                FCatt.ReserveType = Commands.Descendants("reserveTypeCode").Value
                If FCatt.ReserveType Is Nothing Then
                    FCatt.ReserveType = ""
                End If
                FCatt.ReserveObjective = Commands.Descendants("reserveObjectiveCode").Value
                If FCatt.ReserveObjective Is Nothing Then
                    FCatt.ReserveObjective = ""
                End If
                FCatt.SiteIndex = Commands.Descendants("siteIndex").Value
                If FCatt.SiteIndex Is Nothing Then
                    FCatt.SiteIndex = ""
                End If
                FCatt.SiteIndexSource = Commands.Descendants("siteIndexSource").Value
                If FCatt.SiteIndexSource Is Nothing Then
                    FCatt.SiteIndexSource = ""
                End If
                FCatt.TreeCoverPatern = Commands.Descendants("treeCoverPattern").Value
                If FCatt.TreeCoverPatern Is Nothing Then
                    FCatt.TreeCoverPatern = ""
                End If
                FCatt.ReEntryYr = Commands.Descendants("re-entryYear").Value
                If FCatt.ReEntryYr Is Nothing Then
                    FCatt.ReEntryYr = ""
                End If
                FCatt.StockingStatus = Commands.Descendants("stockingStatus").Value
                If FCatt.StockingStatus Is Nothing Then
                    FCatt.StockingStatus = ""
                End If
                FCatt.StockingType = Commands.Descendants("stockingType").Value
                If FCatt.StockingType Is Nothing Then
                    FCatt.StockingType = ""
                End If

                ' Extract the NonPoly information to list in a child tree-node and 
                '    add the information to FC structure
                If Commands.Descendants("nonMappableComponentList") IsNot Nothing Then
                    ' NonMappableComponent elements are gathered from anywhere under this polygon
                    ' into the fixed NonMapable store, with NonMapableCount as the number filled.
                    FCatt.NonMapableCount = 0
                    For Each xelNMC As XElement In Commands.Descendants("NonMappableComponent")
                        Dim theNonMapable As New NonMapable
                        theNonMapable.id = xelNMC.Descendants("nmcId").Value
                        theNonMapable.StockingStatus = xelNMC.Descendants("stockingStatus").Value
                        If theNonMapable.StockingStatus Is Nothing Then
                            theNonMapable.StockingStatus = ""
                        End If
                        theNonMapable.StockingType = xelNMC.Descendants("stockingType").Value
                        If theNonMapable.StockingType Is Nothing Then
                            theNonMapable.StockingType = ""
                        End If
                        theNonMapable.Area = xelNMC.Descendants("nmcArea").Value
                        FCatt.NonMapable(FCatt.NonMapableCount) = theNonMapable
                        FCatt.NonMapableCount += 1
                    Next

                End If


                ' LayerListCount counts the Layer records stored for this polygon. It is reset
                ' here so each FC record starts its own list at index 0.
                FCatt.LayerListCount = 0


                If Commands.Descendants("Layer") IsNot Nothing Then
                    For Each xelLyr As XElement In Commands.Descendants("Layer")

                        Dim ndLayer As New TreeNode
                        ndLayer.Name = "Layer"

                        Dim LayerCode As String = xelLyr.Descendants("layerCode").Value
                        'Note that the cmbLayerCode may not contain the first 2 letters of the code for a particular entry
                        ' the LayerDict is built for the default only. 
                        ' the code below sets the cmbLayerCode to correspond to the Layer
                        For Each cmb As Object In cmbLYR_LayerCode.Items
                            ' Each combo item's first two characters, trimmed, are compared with
                            ' the layer code. For example, an item starting "D " trims to "D" and
                            ' matches code "D". When nothing matches, the layer node keeps an
                            ' empty label. Each item checked must be at least two characters long.
                            If cmb.ToString.Substring(0, 2).Trim = LayerCode Then
                                ndLayer.Text = cmb.ToString
                                Exit For
                            End If
                        Next

                        ' Layer nodes are added under their FC polygon node, and species nodes
                        ' below are added under the layer node, so the tree mirrors the polygon,
                        ' layer, species nesting of the file.
                        tnFCpoly.Nodes.Add(ndLayer)
                        Dim theLayer As New LayerAttr

                        theLayer.LayerCode = xelLyr.Descendants("layerCode").Value
                        theLayer.CrownClosure = xelLyr.Descendants("crownClosure").Value
                        theLayer.TotalStems = xelLyr.Descendants("totalStems").Value

                        theLayer.TotalWellSpaced = xelLyr.Descendants("totalWellSpaced").Value
                        theLayer.WellSpaced = xelLyr.Descendants("wellSpaced").Value

                        theLayer.FreeGrowing = xelLyr.Descendants("freeGrowing").Value

                        theLayer.BasalArea = xelLyr.Descendants("basalArea").Value
                        If theLayer.BasalArea Is Nothing Then
                            theLayer.BasalArea = ""
                        End If

                        If theLayer.BasalArea Is Nothing Then
                            theLayer.BasalArea = ""
                        End If
                        ' SpeciesCount is both the next free slot in SpeciesList and, after the
                        ' loop, the number of species read for this layer.
                        theLayer.SpeciesCount = 0
                        If xelLyr.Descendants("TreeSpecies") IsNot Nothing Then
                            For Each xelSpecies As XElement In xelLyr.Descendants("TreeSpecies")
                                Dim nodeSpecies As New TreeNode
                                nodeSpecies.Name = "Species"

                                Dim theSpp As New SpeciesAttr
                                theSpp.speciesCode = xelSpecies.Descendants("speciesCode").Value
                                theSpp.SpeciesPercent = xelSpecies.Descendants("speciesPercent").Value
                                theSpp.AverageAge = xelSpecies.Descendants("averageAge").Value
                                If theSpp.AverageAge Is Nothing Then
                                    theSpp.AverageAge = ""
                                End If
                                theSpp.AverageHeight = xelSpecies.Descendants("averageHeight").Value
                                If theSpp.AverageHeight Is Nothing Then
                                    theSpp.AverageHeight = ""
                                End If
                                theLayer.SpeciesList(theLayer.SpeciesCount) = theSpp
                                theLayer.SpeciesCount += 1
                                If Not theSpp.speciesCode Is Nothing Then
                                    ' The label is built as columns: the code and 3 spaces, then
                                    ' the percent and 2 spaces, then the age and 2 spaces, then
                                    ' the height. Missing parts are padded with spaces so the
                                    ' later columns stay roughly aligned.
                                    nodeSpecies.Text = theSpp.speciesCode & "   "
                                Else
                                    nodeSpecies.Text = "    "
                                End If

                                If Not theSpp.SpeciesPercent Is Nothing Then
                                    nodeSpecies.Text = nodeSpecies.Text & theSpp.SpeciesPercent.ToString & "  "
                                Else
                                    nodeSpecies.Text = nodeSpecies.Text & "   "
                                End If

                                If Not theSpp.AverageAge Is Nothing Then
                                    nodeSpecies.Text = nodeSpecies.Text & theSpp.AverageAge.ToString & "  "
                                Else
                                    nodeSpecies.Text = nodeSpecies.Text & "   "
                                End If

                                If Not theSpp.AverageHeight Is Nothing Then
                                    nodeSpecies.Text = nodeSpecies.Text & theSpp.AverageHeight.ToString
                                End If

                                ndLayer.Nodes.Add(nodeSpecies)

                            Next
                        End If
                        ' DamageAgent, DamageAgentPercent and DamageIncidentArea are parallel
                        ' stores indexed by damageCount, so entry n in each describes the same
                        ' agent.
                        theLayer.damageCount = 0
                        If xelLyr.Descendants("DamageAgent") IsNot Nothing Then
                            For Each Dmgagnt As XElement In xelLyr.Descendants("DamageAgent")
                                theLayer.DamageAgent(theLayer.damageCount) = Dmgagnt.Descendants("damageAgentCode").Value
                                theLayer.DamageAgentPercent(theLayer.damageCount) = Dmgagnt.Descendants("incidencePercent").Value
                                theLayer.DamageIncidentArea(theLayer.damageCount) = Dmgagnt.Descendants("incidenceArea").Value
                                theLayer.damageCount += 1
                            Next
                        End If

                        ' The finished layer, with its species and damage lists, is stored in the
                        ' FC record at the next layer slot.
                        FCatt.LayerList(FCatt.LayerListCount) = theLayer
                        FCatt.LayerListCount += 1
                    Next
                End If

                ' FClist, like SUlist, is indexed by the running count, so it must have room for
                ' every ForestCoverPolygon in the file.
                FClist(FCcount) = FCatt
                FCcount = FCcount + 1

            Next

        End If

        ' Refresh invalidates the picture box and repaints it at once. This runs after all polygon
        ' lists and the map extent fields have been reloaded.
        PictureBox1.Refresh()

    End Sub

End Class
