' Loads opening, SU and forest cover geometry through the modal ResultMapEdit dialog, rebuilds the
' matching branch under the tree's first root node with placeholder attribute records, and lets
' the user edit those records on tab pages. Data moves from the in-memory records
' (OpeningAttribute, SUlist, and FClist with its layers, species, non-mappable rows and damage
' rows) into the controls when Tree_AfterSelect handles a node. It moves back from the controls
' into the records when a TabPage Validating handler runs as a page is left. Records are found
' purely by tree position: a node's Index, and its parent's and grandparent's, serve as array
' slots, so nodes and records must be added in the same order. The shared TreeSelectEvent flag
' stops the Validating handlers from saving while the selection handler switches tabs and fills
' controls.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.data
Imports System.Data.OleDb

Partial Public Class RESULTS
    Inherits System.Windows.Forms.Form

#Region " Events used to validation input "
    ''' <summary>
    ''' Flags the address when it has no "@" or still contains a space after its ends are trimmed;
    ''' for example "a b@c" fails on the space, while " a@b " passes. Only the color changes, so the
    ''' text is kept and focus moves on.
    ''' </summary>
    Private Sub txtEmail_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.Leave
        Dim EmailAddress As String
        Dim atIndex As Integer

        EmailAddress = txtEmail.Text

        atIndex = EmailAddress.IndexOf("@")
        If atIndex = -1 Or Not EmailAddress.Trim.IndexOf(" ") = -1 Then
            MsgBox("Make sure it is a valid email", MsgBoxStyle.OkOnly)
            txtEmail.ForeColor = Color.Red
        Else
            txtEmail.ForeColor = Color.Black
        End If
    End Sub
    Private Sub txtPhone_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhone.Leave
        ' 10 digits, should be all numeric
        Dim number As Double
        Dim NotNumeric As Boolean

        NotNumeric = False
        ' A parse failure is caught and turned into the NotNumeric flag, so text that Double.Parse
        ' rejects is reported instead of thrown.
        Try
            number = Double.Parse(txtPhone.Text.Trim)
        Catch
            NotNumeric = True
        End Try
        ' Either condition alone triggers the warning; "5551234567" passes, while "555-123-4567"
        ' fails both tests. The parsed value itself is never used, and invalid input is only
        ' colored and reported.
        If Not txtPhone.Text.Trim.Length = 10 Or NotNumeric Then
            MsgBox("Make sure it is a valid Phone number.  Numeric and 10 digits", MsgBoxStyle.OkOnly)
            txtPhone.ForeColor = Color.Red
        Else
            txtPhone.ForeColor = Color.Black
        End If

    End Sub
    ''' <summary>
    ''' Same check as the phone field, but for 8 characters; the parsed number is discarded and only
    ''' the red or black color records the outcome.
    ''' </summary>
    Private Sub txtClient_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClient.Leave
        ' 8 digits, should be all numeric
        Dim number As Double
        Dim NotNumeric As Boolean

        NotNumeric = False
        Try
            number = Double.Parse(txtClient.Text.Trim)
        Catch
            NotNumeric = True
        End Try
        If Not txtClient.Text.Trim.Length = 8 Or NotNumeric Then
            MsgBox("Make sure it is a valid client number.  Numeric and 8 digits", MsgBoxStyle.OkOnly)
            txtClient.ForeColor = Color.Red
        Else
            txtClient.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Two independent checks: the fore color reports a code longer than 2 characters, and the back
    ''' color reports an empty one. For "ABC" the text turns red on a white background; for blank
    ''' input the text turns black on red and is replaced by "00", so the field never stays empty
    ''' after it is left.
    ''' </summary>
    Private Sub txtClientLoc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientLoc.Leave
        If txtClientLoc.Text.Trim.Length > 2 Then
            MsgBox("Make sure it is a valid Location code.  <= 2 characters", MsgBoxStyle.OkOnly)
            txtClientLoc.ForeColor = Color.Red
        Else
            txtClientLoc.ForeColor = Color.Black
        End If
        If txtClientLoc.Text.Trim.Length = 0 Then
            MsgBox("You must specify a Client location.  Defaulted to 00", MsgBoxStyle.OkOnly)
            txtClientLoc.BackColor = Color.Red
            txtClientLoc.Text = "00"
        Else
            txtClientLoc.BackColor = Color.White
        End If
    End Sub
    ''' <summary>
    ''' Any change in the projection text moves focus straight to btnOpenSub.
    ''' </summary>
    Private Sub cmbProjection_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjection.TextChanged
        Me.btnOpenSub.Select()
    End Sub
#End Region

    ''' <summary>
    ''' SpatialChanged is cleared before the map editor opens and read after it closes, so only a
    ''' change made in the editor rebuilds the Opening node and its record.
    ''' </summary>
    Private Sub btnLoadOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadOpen.Click
        'Make a new opening
        SpatialType = 1
        SpatialChanged = False

        ' Pass through area to map routine. First time should show entire assessment
        ResultMapEdit.map_minX = minX       'Global set in CBs
        ResultMapEdit.map_minY = minY
        ResultMapEdit.map_maxX = maxX
        ResultMapEdit.map_maxY = maxY
        ResultMapEdit.map_center = map_center
        ResultMapEdit.map_width = map_width
        ResultMapEdit.map_height = map_height
        ' ShowDialog blocks until the editor closes, so the check below sees the editor's final
        ' SpatialChanged value.
        ResultMapEdit.ShowDialog()

        ' Once unloaded, check for a spatial change
        ' Add the appropriate control arrays based on the spatial type
        ' Set up the mapping variables to map only the assessment
        If SpatialChanged Then
            ' The old record is dropped and replaced with a fresh placeholder, so earlier opening
            ' edits are lost whenever new opening geometry is captured.
            OpeningAttribute = Nothing
            For Each tn As TreeNode In Tree.Nodes.Item(0).Nodes
                If tn.Text = "Opening" Then
                    tn.Remove()
                End If
            Next
            Dim newKey As New System.Windows.Forms.TreeNode
            newKey.Name = "Opening"
            newKey.Text = "Opening"
            newKey.BackColor = Color.CornflowerBlue
            ' Insert positions keep the Opening, SUs and Forest Cover Polygons order under the root;
            ' the SU and FC positions are capped at the node count, so a node loaded before the
            ' others is appended.
            Tree.Nodes.Item(0).Nodes.Insert(0, newKey)

            ' Placeholder values give each field a string to show when the Opening node is
            ' selected; TabPage2_Validating later replaces them with the trimmed control text.
            Dim opening_att As New OpeningAttr
            OpeningAttribute = opening_att
            OpeningAttribute.GrossArea = "0"
            OpeningAttribute.LicenseeID = " "
            OpeningAttribute.MaxPermAccess = " "
            OpeningAttribute.OpeningCatCode = " "
            OpeningAttribute.OpeningLocationName = " "
            OpeningAttribute.PreviousAgeClass = ""
            OpeningAttribute.PreviousHeightClass = " "
            OpeningAttribute.PreviousSiteIndex = " "
            OpeningAttribute.PreviousSiteSource = " "
            OpeningAttribute.PreviousSpecies1 = "            "
            OpeningAttribute.PreviousSpecies2 = "            "
            OpeningAttribute.PreviousStandType = "MAT    Mature"
            OpeningAttribute.PreviousStockClass = " "
            OpeningAttribute.SitePlanExempt = " "

            ' Resets the view to the whole assessment extent; e.g. minX 100 and maxX 300 give
            ' center X 200 and width 200. The next map editor call starts from this view.
            map_center.X = (maxX + minX) / 2
            map_center.Y = (maxY + minY) / 2
            map_width = (maxX - minX)
            map_height = (maxY - minY)
        End If
        ' Redraws the map picture whether or not anything changed.
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Same flow as btnLoadOpen_Click with SpatialType 2, but the SU branch is rebuilt with one
    ''' child node and one record per SUpoly entry.
    ''' </summary>
    Private Sub btnLoadSU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadSU.Click
        Dim i As Integer

        SpatialType = 2
        SpatialChanged = False

        ' Pass through area to map routine. First time should show entire assessment
        ResultMapEdit.map_minX = minX       'Global set in CBs
        ResultMapEdit.map_minY = minY
        ResultMapEdit.map_maxX = maxX
        ResultMapEdit.map_maxY = maxY
        ResultMapEdit.map_center = map_center
        ResultMapEdit.map_width = map_width
        ResultMapEdit.map_height = map_height
        ResultMapEdit.ShowDialog()

        ' Once unloaded, check for a spatial change
        ' Add the appropriate control arrays based on the spatial type
        ' First remove all old SUs, then add new ones
        If SpatialChanged Then
            ' Entries are set to Nothing rather than the array being resized, so SUlist keeps its
            ' length and must already be large enough for the new SUpoly count.
            For i = 0 To SUlist.Length - 1
                SUlist(i) = Nothing
            Next i
            SUcount = 0
            Tree.BeginUpdate()
            For Each tn As TreeNode In Tree.Nodes.Item(0).Nodes
                If tn.Text = "SUs" Then
                    tn.Remove()
                End If
            Next
            Dim newKey As New System.Windows.Forms.TreeNode
            newKey.Name = "SUs"
            newKey.Text = "SUs"
            ' Example: with Opening, SUs and Forest Cover Polygons under the root, removing SUs
            ' leaves 2 nodes, and the new node goes back to position 1; with an empty root the
            ' count is 0 and it goes to position 0.
            Tree.Nodes.Item(0).Nodes.Insert(Math.Min(1, Tree.Nodes.Item(0).Nodes.Count), newKey)
            Tree.EndUpdate()
            If Not SUpoly Is Nothing Then
                For i = 0 To SUpoly.Count - 1
                    ' Child nodes use the key "SU" and zero-based text ("SU 0", "SU 1", ...). Each
                    ' node's Index equals the slot of its record in SUlist, which Tree_AfterSelect
                    ' and TabPage3_Validating rely on.
                    Tree.Nodes.Item(0).Nodes.Item("SUs").Nodes.Add("SU", "SU " & i.ToString)

                    ' Each SU starts with single-space placeholders; the Standard Unit ID is
                    ' filled in by the user on the SU tab.
                    Dim sup As New SUpolyAttr
                    sup.BGCPhase = " "
                    sup.BGCSiteSeries = " "
                    sup.BGCSiteType = " "
                    sup.BGCZone = " "
                    sup.BGCVariant = " "                'BGC_VARIANT
                    sup.BGCSubZone = " "                'BGC_SUBZONE
                    sup.MaxSoilDisturbance = " "        'MAX_SOIL_DISTURBANCE
                    sup.NetArea = " "                   'NET_AREA
                    sup.StdRegimeID = " "               'STD_REGIME_ID
                    sup.StdUnitID = " "                 'STD_UNIT_ID

                    ' SUcount is incremented before use, so the record for polygon i lands at
                    ' SUlist(i).
                    SUcount += 1
                    SUlist(SUcount - 1) = sup
                Next
            End If

            map_center.X = (maxX + minX) / 2
            map_center.Y = (maxY + minY) / 2
            map_width = (maxX - minX)
            map_height = (maxY - minY)
        End If
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Same flow with SpatialType 3 for forest cover polygons; the branch node is keyed "FCs" but
    ''' matched for removal by its Text.
    ''' </summary>
    Private Sub btnLoadFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFC.Click
        Dim i As Integer

        SpatialType = 3
        SpatialChanged = False

        ' Pass through area to map routine. First time should show entire assessment
        ResultMapEdit.map_minX = minX       'Global set in CBs
        ResultMapEdit.map_minY = minY
        ResultMapEdit.map_maxX = maxX
        ResultMapEdit.map_maxY = maxY
        ResultMapEdit.map_center = map_center
        ResultMapEdit.map_width = map_width
        ResultMapEdit.map_height = map_height
        ResultMapEdit.ShowDialog()

        ' Once unloaded, check for a spatial change
        ' Add the appropriate control arrays based on the spatial type
        ' First remove all old FCs, then add new ones
        If SpatialChanged Then

            ' Clearing entries keeps FClist's length, so it must hold at least FCpoly.Count
            ' records.
            For i = 0 To FClist.Length - 1
                FClist(i) = Nothing
            Next i
            FCcount = 0

            Tree.BeginUpdate()
            For Each tn As TreeNode In Tree.Nodes.Item(0).Nodes
                If tn.Text = "Forest Cover Polygons" Then
                    tn.Remove()
                End If
            Next
            Dim newKey As New System.Windows.Forms.TreeNode
            newKey.Name = "FCs"
            newKey.Text = "Forest Cover Polygons"
            Tree.Nodes.Item(0).Nodes.Insert(Math.Min(2, Tree.Nodes.Item(0).Nodes.Count), newKey)
            Tree.EndUpdate()
            ' With no polygons the empty branch node stays, and the extent reset and picture
            ' refresh below are skipped.
            If FCpoly Is Nothing Then Exit Sub

            For i = 0 To FCpoly.Count - 1
                ' Node text numbers polygons from 1, while the node Index and the FClist slot
                ' start at 0; e.g. "FC Polygon 1" is FClist(0).
                Tree.Nodes.Item(0).Nodes.Item("FCs").Nodes.Add("FC", "FC Polygon " & (i + 1).ToString)

                FCcount += 1
                ' New record with space-padded and year placeholders and no non-mappable entries,
                ' so selecting it shows an empty grid.
                Dim fcp As New FCpolyAttr
                fcp.SUID = " "                          'SU_ID
                fcp.Area = "0"                          'AREA
                fcp.ReferenceYear = "1901"              'REFERENCE_YEAR
                fcp.LicenseeID = " "                    'LICENSEE_ID
                fcp.ReserveType = "          "          'RESERVE_TYPE_CODE
                fcp.ReserveObjective = "           "    'RESERVE_OBJECTIVE_CD
                fcp.StockingStatus = "              "   'STOCKING_STATUS
                fcp.StockingType = "             "      'STOCKING_TYPE
                fcp.SiteIndex = "                 "     'SITE_INDEX
                fcp.SiteIndexSource = " "               'SITE_INDEX_SOURCE
                fcp.TreeCoverPatern = "                           " 'TREE_COVER_PATERN
                fcp.ReEntryYr = "1901"                  'YR_ADDED
                fcp.NonMapableCount = 0
                FClist(FCcount - 1) = fcp
            Next

            map_center.X = (maxX + minX) / 2
            map_center.Y = (maxY + minY) / 2
            map_width = (maxX - minX)
            map_height = (maxY - minY)
        End If
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Loads the record behind the selected node into its tab page. The node Name picks the record
    ''' type, and the node Index, parent Index and grandparent Index pick the array slots.
    ''' </summary>
    Private Sub Tree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tree.AfterSelect
        Dim s As Integer
        Dim index As Integer
        Tree.SelectedNode.BackColor = Color.CornflowerBlue
        Tree.SelectedNode.ForeColor = Color.White

        ' Each selection starts from tab 0 with the add buttons off and the Open, FC, SU and
        ' feature class selections at -1; only the branch matching the node's Name sets a tab,
        ' buttons and indexes, so any other node leaves tab 0 showing.
        TabControl1.SelectTab(0)
        btnAddLayer.Enabled = False     'Default off
        btn8layers.Enabled = False
        btnAddSpecies.Enabled = False
        SelectedOpen = -1               'Global selected Open
        SelectedFC = -1                 'Global selected FC
        SelectedSU = -1                 'Global selected SU
        SelectedFeatureClass = -1       'Global selected spFeature

        ' While this handler runs, a TabPage Validating handler raised by its tab switches clears
        ' the flag and returns without copying the controls into the stored record.
        TreeSelectEvent = True          'Used by the validating events when selecting tree
        If Tree.SelectedNode.Name = "Opening" Then
            TabControl1.SelectTab(1)
            SelectedOpen = 0
            SelectedFeatureClass = 1      ' From CB

            txtGrossArea.Text = OpeningAttribute.GrossArea
            txtLicenseeID.Text = OpeningAttribute.LicenseeID
            txtMaxPermAccess.Text = OpeningAttribute.MaxPermAccess
            cmbOpenCatCode.Text = OpeningAttribute.OpeningCatCode
            txtLocationName.Text = OpeningAttribute.OpeningLocationName
            ' Stored values get two trailing spaces when shown in combo boxes; TabPage2_Validating
            ' trims them off again, so saving does not build up padding.
            cmbPrevAgeClass.Text = OpeningAttribute.PreviousAgeClass & "  "
            cmbPrevHeightClass.Text = OpeningAttribute.PreviousHeightClass & "  "
            txtPrevSiteIndex.Text = OpeningAttribute.PreviousSiteIndex
            cmbPrevSiteSource.Text = OpeningAttribute.PreviousSiteSource & "  "
            cmbPrevSpecies1.Text = OpeningAttribute.PreviousSpecies1 & "  "
            cmbPrevSpecies2.Text = OpeningAttribute.PreviousSpecies2 & "  "
            cmbPrevStandType.Text = OpeningAttribute.PreviousStandType & "  "
            cmbPrevStockClass.Text = OpeningAttribute.PreviousStockClass & "  "
            cmbExempt.Text = OpeningAttribute.SitePlanExempt & "  "
        End If


        If Tree.SelectedNode.Name = "SUs" Then
            ' Selecting a branch node only sets the feature class (2 for SUs, 3 for forest cover)
            ' and keeps tab 0.
            SelectedFeatureClass = 2           ' From CB
        End If

        If Tree.SelectedNode.Name = "SU" Then
            TabControl1.SelectTab(2)
            ' The node Index is the SUlist slot, matched by the order in which btnLoadSU_Click
            ' added nodes and records.
            SelectedSU = Tree.SelectedNode.Index
            SelectedFeatureClass = 2           ' From CB

            txtBGCPhase.Text = SUlist(SelectedSU).BGCPhase
            txtBGCSiteSeries.Text = SUlist(SelectedSU).BGCSiteSeries
            ' The site phase text box shows BGCSiteType; TabPage3_Validating writes it back to the
            ' same field.
            txtBGCSitePhase.Text = SUlist(SelectedSU).BGCSiteType
            txtBGCZone.Text = SUlist(SelectedSU).BGCZone
            txtBGCVariant.Text = SUlist(SelectedSU).BGCVariant
            txtBGCSubZone.Text = SUlist(SelectedSU).BGCSubZone
            txtMaxSoilDisturbance.Text = SUlist(SelectedSU).MaxSoilDisturbance
            txtNetArea.Text = SUlist(SelectedSU).NetArea
            txtStdRegimeID.Text = SUlist(SelectedSU).StdRegimeID
            txtStandardUnitID.Text = SUlist(SelectedSU).StdUnitID
        End If

        If Tree.SelectedNode.Name = "FCs" Then
            SelectedFeatureClass = 3           ' From CB
        End If

        If Tree.SelectedNode.Name = "FC" Then
            Dim len1 As Integer

            TabControl1.SelectTab(3)
            btnAddLayer.Enabled = True
            btn8layers.Enabled = True
            ' The add-layer buttons are enabled only here, so btnAddLayer_Click can treat the
            ' selected node as an FC node.
            SelectedFC = Tree.SelectedNode.Index
            SelectedFeatureClass = 3           ' From CB

            txtFC_SUID.Text = FClist(SelectedFC).SUID
            txtFC_Area.Text = FClist(SelectedFC).Area
            txtFC_RefYear.Text = FClist(SelectedFC).ReferenceYear
            txtFC_LicenseeID.Text = FClist(SelectedFC).LicenseeID
            cmbFC_ReserveTypeCode.Text = FClist(SelectedFC).ReserveType & "  "
            cmbFC_ReserveObjectiveCd.Text = FClist(SelectedFC).ReserveObjective & "  "
            cmbFC_StockingStatus.Text = FClist(SelectedFC).StockingStatus & "  "
            cmbFC_StockingType.Text = FClist(SelectedFC).StockingType & "  "
            txtFCSiteIndex.Text = FClist(SelectedFC).SiteIndex
            cmbFC_SiteIndexSource.Text = FClist(SelectedFC).SiteIndexSource & "  "
            cmbFC_TreeCoverPatern.Text = FClist(SelectedFC).TreeCoverPatern & "  "
            txtFC_ReEntryYr.Text = FClist(SelectedFC).ReEntryYr

            dgvNonMappable.Rows.Clear()
            ' Rebuilds the non-mappable grid from the record: one row per stored entry, with cells
            ' 1 and 2 set by matching codes against the combo items.
            For index = 0 To FClist(SelectedFC).NonMapableCount - 1
                dgvNonMappable.Rows.Add()
                dgvNonMappable.Rows(index).Cells(0).Value = FClist(SelectedFC).NonMapable(index).id
                Dim codecombo As DataGridViewComboBoxCell
                codecombo = dgvNonMappable.Rows(index).Cells(1)
                ' len1 caps the compared prefix at 3 characters without going past a shorter
                ' stored code.
                If FClist(SelectedFC).NonMapable(index).StockingStatus.Length < 3 Then
                    len1 = FClist(SelectedFC).NonMapable(index).StockingStatus.Length
                Else
                    len1 = 3
                End If
                For s = 0 To codecombo.Items.Count - 1
                    ' Items are padded with 3 spaces before taking 3 characters, so short items
                    ' don't throw; both prefixes are trimmed before comparing. E.g. item "AB
                    ' Something" gives "AB", and stored code "AB" gives Substring(0, 2) = "AB", a
                    ' match.
                    If ((codecombo.Items(s).ToString & "   ").Substring(0, 3).Trim = FClist(SelectedFC).NonMapable(index).StockingStatus.Substring(0, len1).Trim) Then
                        codecombo.Value = codecombo.Items(s)
                        Exit For
                    End If
                Next s
                ' When no item matched, the For loop has run past its last value and leaves s
                ' equal to Items.Count, which also holds for an empty item list; the cell then
                ' shows "INVALID VALUE".
                If s = codecombo.Items.Count Then codecombo.Value = "INVALID VALUE"

                codecombo = dgvNonMappable.Rows(index).Cells(2)
                If FClist(SelectedFC).NonMapable(index).StockingType.Length < 3 Then
                    len1 = FClist(SelectedFC).NonMapable(index).StockingType.Length
                Else
                    len1 = 3
                End If
                For s = 0 To codecombo.Items.Count - 1
                    If ((codecombo.Items(s).ToString & "   ").Substring(0, 3).Trim = FClist(SelectedFC).NonMapable(index).StockingType.Substring(0, len1).Trim) Then
                        codecombo.Value = codecombo.Items(s)
                        Exit For
                    End If
                Next s
                If s = codecombo.Items.Count Then codecombo.Value = "INVALID VALUE"

                dgvNonMappable.Rows(index).Cells(3).Value = FClist(SelectedFC).NonMapable(index).Area
            Next
        End If
        If Tree.SelectedNode.Name = "Layer" Then
            TabControl1.SelectTab(4)
            btnAddSpecies.Enabled = True
            ' Layer nodes sit under an FC node, so the parent's Index is the FClist slot and the
            ' node's own Index is the LayerList slot.
            SelectedFC = Tree.SelectedNode.Parent.Index
            SelectedLayer = Tree.SelectedNode.Index
            SelectedFeatureClass = 3           ' From CB

            txtLYR_BasalArea.Text = FClist(SelectedFC).LayerList(SelectedLayer).BasalArea
            cmbLYR_LayerCode.Text = FClist(SelectedFC).LayerList(SelectedLayer).LayerCode & "  "
            txtLYR_TotalStems.Text = FClist(SelectedFC).LayerList(SelectedLayer).TotalStems
            txtLYR_CrownClosure.Text = FClist(SelectedFC).LayerList(SelectedLayer).CrownClosure
            txtLYR_TotalWellSpaced.Text = FClist(SelectedFC).LayerList(SelectedLayer).TotalWellSpaced
            txtLYR_WellSpaced.Text = FClist(SelectedFC).LayerList(SelectedLayer).WellSpaced
            txtLYR_FreeGrowing.Text = FClist(SelectedFC).LayerList(SelectedLayer).FreeGrowing

            grdLYR_Damage.Rows.Clear()
            For index = 0 To FClist(SelectedFC).LayerList(SelectedLayer).damageCount - 1
                grdLYR_Damage.Rows.Add()
                Dim codecombo As DataGridViewComboBoxCell
                codecombo = grdLYR_Damage.Rows(index).Cells(0)

                For s = 0 To codecombo.Items.Count - 1
                    ' Here the stored damage agent is padded with 3 spaces instead of using len1,
                    ' giving the same trimmed 3-character comparison.
                    If ((codecombo.Items(s).ToString & "   ").Substring(0, 3).Trim = (FClist(SelectedFC).LayerList(SelectedLayer).DamageAgent(index) & "   ").Substring(0, 3).Trim) Then
                        codecombo.Value = codecombo.Items(s)
                        Exit For
                    End If
                Next s
                If s = codecombo.Items.Count Then codecombo.Value = "INVALID VALUE"
                grdLYR_Damage.Rows(index).Cells(1).Value = FClist(SelectedFC).LayerList(SelectedLayer).DamageAgentPercent(index)
                grdLYR_Damage.Rows(index).Cells(2).Value = FClist(SelectedFC).LayerList(SelectedLayer).DamageIncidentArea(index)
            Next
        End If
        If Tree.SelectedNode.Name = "Species" Then
            TabControl1.SelectTab(5)
            ' Species nodes sit two levels below an FC node: the grandparent Index is the FC slot
            ' and the parent Index the layer slot.
            SelectedFC = Tree.SelectedNode.Parent.Parent.Index
            SelectedLayer = Tree.SelectedNode.Parent.Index
            SelectedSpecies = Tree.SelectedNode.Index
            SelectedFeatureClass = 3           ' From CB

            cmbSP_Species.Text = FClist(SelectedFC).LayerList(SelectedLayer).SpeciesList(SelectedSpecies).speciesCode & "  "
            txtSP_AverageAge.Text = FClist(SelectedFC).LayerList(SelectedLayer).SpeciesList(SelectedSpecies).AverageAge
            txtSP_AverageHeight.Text = FClist(SelectedFC).LayerList(SelectedLayer).SpeciesList(SelectedSpecies).AverageHeight
            txtSP_SpeciesPercent.Text = FClist(SelectedFC).LayerList(SelectedLayer).SpeciesList(SelectedSpecies).SpeciesPercent

            ' This second assignment replaces the padded text set above, so the species combo ends
            ' up showing the stored code without trailing spaces.
            cmbSP_Species.Text = FClist(SelectedFC).LayerList(SelectedLayer).SpeciesList(SelectedSpecies).speciesCode
        End If
        ' Cleared here, so the edits the user makes next are stored when the tab is left.
        TreeSelectEvent = False
        PictureBox1.Refresh()
    End Sub

    ''' <summary>
    ''' Appends an empty layer to the selected FC record and a matching "Layer" child node. The
    ''' button is enabled only while an FC node is selected, so Tree.SelectedNode is taken to be an
    ''' FC node.
    ''' </summary>
    Private Sub btnAddLayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddLayer.Click
        TreeSelectEvent = True          'Used by the validating events when selecting tree

        Dim NewHeader As New System.Windows.Forms.TreeNode
        NewHeader.Name = "Layer"
        NewHeader.Text = "Layer ID"

        SelectedFC = Tree.SelectedNode.Index                    'Global used to identify selected feature
        ' The current LayerListCount is the new slot, so layers fill LayerList in order and each
        ' slot matches its node Index as long as layers are added only here. LayerList must
        ' already have room for that slot.
        SelectedLayer = FClist(SelectedFC).LayerListCount       'Global used to know which Layer
        Dim layer1 As New LayerAttr
        layer1.BasalArea = "0"                                  'BASAL_AREA
        layer1.LayerCode = "I        Inventory Layer, even-aged stand"                       'LAYER_CODE
        layer1.TotalStems = "0"                                  'TOTAL_STEMS
        layer1.CrownClosure = "0"                               'CROWN_CLOSURE
        layer1.SpeciesCount = 0                                 'Not in FC db.  for internal use
        layer1.TotalWellSpaced = "0"                            'WELL_SPACED_TOTAL
        layer1.WellSpaced = "0"                                 'WELL_SPACED_OTHER
        layer1.FreeGrowing = "0"                                'FREE_GROWING
        layer1.damageCount = 0                                  'Not in FC db.  for internal use
        FClist(SelectedFC).LayerListCount += 1
        FClist(SelectedFC).LayerList(SelectedLayer) = layer1
        Tree.SelectedNode.Nodes.Add(NewHeader)                  'New Header to end of tree
        ' Selecting the new node runs Tree_AfterSelect, which loads the placeholder layer into tab
        ' 4 and enables btnAddSpecies.
        Tree.SelectedNode = NewHeader
        ' Setting SelectedNode raised AfterSelect, which clears the flag when it ends. Clearing it
        ' here too lets the next Validating store this tab's fields.
        TreeSelectEvent = False          'Used by the validating events when selecting tree
        TabControl1.SelectTab(4)

    End Sub
    ''' <summary>
    ''' Same pattern one level down: the selected node must be a Layer node (btnAddSpecies is
    ''' enabled only then), and the new species takes slot SpeciesCount, which must fit in
    ''' SpeciesList.
    ''' </summary>
    Private Sub btnAddSpecies_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSpecies.Click
        Dim NewHeader As New System.Windows.Forms.TreeNode
        NewHeader.Name = "Species"
        NewHeader.Text = "Species ID"

        SelectedFC = Tree.SelectedNode.Parent.Index                 'Global used to identify selected feature
        SelectedLayer = Tree.SelectedNode.Index                     'Global used to identify selected layer
        SelectedSpecies = FClist(SelectedFC).LayerList(SelectedLayer).SpeciesCount  'Global used to know which species
        Dim species1 As New SpeciesAttr
        species1.AverageAge = ""
        species1.AverageHeight = ""
        species1.SpeciesPercent = "0"
        species1.speciesCode = ""
        FClist(SelectedFC).LayerList(SelectedLayer).SpeciesCount += 1
        FClist(SelectedFC).LayerList(SelectedLayer).SpeciesList(SelectedSpecies) = species1
        Tree.SelectedNode.Nodes.Add(NewHeader)                  'New Header to end of tree
        ' Selecting the new node runs Tree_AfterSelect, which loads the empty species into tab 5.
        Tree.SelectedNode = NewHeader
        ' AfterSelect for the new node has just run and cleared the flag when it ended. It stays
        ' cleared, so the next Validating stores the species fields.
        TreeSelectEvent = False
        TabControl1.SelectTab(5)
    End Sub

    ''' <summary>
    ''' Copies the Opening tab's controls back into OpeningAttribute when the page is left, unless
    ''' Tree_AfterSelect caused the leave; then the flag is consumed and nothing is stored.
    ''' </summary>
    Private Sub TabPage2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TabPage2.Validating
        If TreeSelectEvent Then
            TreeSelectEvent = False
            Return
        End If
        ' Trim removes the two-space padding added when the fields were shown.
        OpeningAttribute.GrossArea = txtGrossArea.Text.Trim
        OpeningAttribute.LicenseeID = txtLicenseeID.Text.Trim
        OpeningAttribute.MaxPermAccess = txtMaxPermAccess.Text.Trim
        OpeningAttribute.OpeningCatCode = cmbOpenCatCode.Text.Trim
        OpeningAttribute.OpeningLocationName = txtLocationName.Text.Trim
        OpeningAttribute.PreviousAgeClass = cmbPrevAgeClass.Text.Trim
        OpeningAttribute.PreviousHeightClass = cmbPrevHeightClass.Text.Trim
        OpeningAttribute.PreviousSiteIndex = txtPrevSiteIndex.Text.Trim
        OpeningAttribute.PreviousSiteSource = cmbPrevSiteSource.Text.Trim
        OpeningAttribute.PreviousSpecies1 = cmbPrevSpecies1.Text.Trim
        OpeningAttribute.PreviousSpecies2 = cmbPrevSpecies2.Text.Trim
        OpeningAttribute.PreviousStandType = cmbPrevStandType.Text.Trim
        OpeningAttribute.PreviousStockClass = cmbPrevStockClass.Text.Trim
        OpeningAttribute.SitePlanExempt = cmbExempt.Text.Trim
    End Sub

    Private Sub TabPage3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TabPage3.Validating
        ' Updates the in memory copy (array) of the SU information - One for each record
        If TreeSelectEvent Then
            TreeSelectEvent = False
            Return
        End If
        ' The record is read into a local, edited, and stored back into SUlist(SelectedSU) at the
        ' end, after the node text is updated.
        Dim sui As SUpolyAttr
        sui = SUlist(SelectedSU)

        sui.BGCPhase = txtBGCPhase.Text.Trim
        sui.BGCSiteSeries = txtBGCSiteSeries.Text.Trim
        sui.BGCSiteType = txtBGCSitePhase.Text.Trim
        sui.BGCSubZone = txtBGCSubZone.Text.Trim
        sui.BGCVariant = txtBGCVariant.Text.Trim
        sui.BGCZone = txtBGCZone.Text.Trim
        sui.MaxSoilDisturbance = txtMaxSoilDisturbance.Text.Trim
        sui.NetArea = txtNetArea.Text.Trim
        sui.StdRegimeID = txtStdRegimeID.Text.Trim
        sui.StdUnitID = txtStandardUnitID.Text.Trim
        ' A blank Standard Unit ID is only reported and focused; the record is still saved with
        ' the blank value and the node text becomes blank too.
        If txtStandardUnitID.Text.Trim = "" Then
            MsgBox("You must have a Standard Unit ID")
            txtStandardUnitID.Focus()
        End If
        ' The SU node is renamed to its Standard Unit ID, so after the first save its text no
        ' longer reads "SU n"; lookups still use its Name and Index.
        Tree.SelectedNode.Text = txtStandardUnitID.Text.Trim

        SUlist(SelectedSU) = sui

    End Sub

    Private Sub TabPage4_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles TabPage4.Validating
        ' Updates the in memory copy (array) of the database for the Forest Cover information
        Dim fci As FCpolyAttr
        Dim index As Integer

        If TreeSelectEvent Then
            TreeSelectEvent = False
            Return
        End If
        fci = FClist(SelectedFC)

        FClist(SelectedFC).SUID = txtFC_SUID.Text.Trim
        FClist(SelectedFC).Area = txtFC_Area.Text.Trim
        FClist(SelectedFC).ReferenceYear = txtFC_RefYear.Text.Trim
        FClist(SelectedFC).LicenseeID = txtFC_LicenseeID.Text.Trim
        FClist(SelectedFC).ReserveType = cmbFC_ReserveTypeCode.Text.Trim
        FClist(SelectedFC).ReserveObjective = cmbFC_ReserveObjectiveCd.Text.Trim
        FClist(SelectedFC).StockingStatus = cmbFC_StockingStatus.Text.Trim
        FClist(SelectedFC).StockingType = cmbFC_StockingType.Text.Trim
        FClist(SelectedFC).SiteIndex = txtFCSiteIndex.Text.Trim
        FClist(SelectedFC).SiteIndexSource = cmbFC_SiteIndexSource.Text.Trim
        FClist(SelectedFC).TreeCoverPatern = cmbFC_TreeCoverPatern.Text.Trim
        FClist(SelectedFC).ReEntryYr = txtFC_ReEntryYr.Text.Trim            'YR_ADDED
        'Non mapables in grid.  Must store in array
        FClist(SelectedFC).NonMapableCount = dgvNonMappable.Rows.Count - 1
        For index = 0 To FClist(SelectedFC).NonMapableCount - 1
            ' Entries are created on first use, so the NonMapable array needs only enough length,
            ' not prebuilt entries.
            If FClist(SelectedFC).NonMapable(index) Is Nothing Then FClist(SelectedFC).NonMapable(index) = New NonMapable
            ' Trim of an empty cell's CStr (Nothing) gives "", so blank cells do not throw. A blank
            ' ID is only reported, and the row is still stored.
            If Trim(CStr(dgvNonMappable.Rows(index).Cells(0).Value)).Length = 0 Then
                MsgBox("You must have an id for non mapapble information for row: " & (index + 1).ToString)
            End If
            FClist(SelectedFC).NonMapable(index).id = Trim(CStr(dgvNonMappable.Rows(index).Cells(0).Value))
            FClist(SelectedFC).NonMapable(index).StockingStatus = Trim(CStr(dgvNonMappable.Rows(index).Cells(1).Value))
            FClist(SelectedFC).NonMapable(index).StockingType = Trim(CStr(dgvNonMappable.Rows(index).Cells(2).Value))
            FClist(SelectedFC).NonMapable(index).Area = Trim(CStr(dgvNonMappable.Rows(index).Cells(3).Value))
        Next
        FClist(SelectedFC) = fci
    End Sub

End Class
